Public Class DialogEnterFile

    ' *** OBJET: affichage d'un formulaire de saisie d'un fichier avec recherche
    Private Const InfoLabel As String = "FileDlg"

    Public Property logActivity As Boolean = False
    Public Property addTitleInfo As Boolean = False

    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' *** affichage initial du formulaire
        Try

            ' *** initialisation
            InitializeComponent()

            ' *** log des actions définies
            logActivity = traceActivity

            ' *** chargement des labels si ceux-ci n'existent pas
            If forceLabels Then
                ' This trace depends on logActivity being assigned just above; moved earlier, it
                ' would always be skipped.
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' *** chargement des labels du formulaire
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If

        Catch ex As Exception
            ' Failures are recorded, not rethrown, so the caller still gets a usable form,
            ' possibly showing the designer's default texts.
            addError("FileDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try


    End Sub


    ' *** log des identifications de méthodes et traces
    Private Sub logIt(ByVal theInformation As String)

        Try

            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If

        Catch ex As Exception
            ' A logging failure is reported but never interrupts the dialog.
            addError("FileDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' KeyPreview is True in the designer, so this also fires while TextInfo has focus.
    ''' </summary>
    Private Sub DialogEnterFile_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' *** affichage de l'aide en ligne avec la combinaison des touches CTRL SHIFT ?
        ' *** permet d'effectuer un test sur le positionnement des labels (très utile
        ' *** pour le multilingues) si l'alignement est défini pour le bas.

        Try

            If Not CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                LogIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            addError("FileDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            ' *** remise à jour du pointeur souris
            NotBusy(False)
        End Try

    End Sub

    Private Sub DialogEnterFile_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

        Catch ex As Exception
            addError("FileDlg- loading Form operation failed.|" & ex.Message, True, False)
        End Try

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            addError("FileDlg- Ok button operation failed.|" & ex.Message, True, False)
        End Try

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            addError("FileDlg- Cancel button operation failed.|" & ex.Message, True, False)
        End Try

    End Sub

    Private Sub ButtonSelectFile_Click(sender As Object, e As EventArgs) Handles ButtonSelectFile.Click
        ' *** sélectionne un fichier via une fenêtre spécialisée

        Try
            ' The current text is passed in as the browser's starting value.
            Dim selectedFile As String = DialogFileOpen("", "", TextInfo.Text, Nothing, Nothing, False, False, True, True)
            ' Len treats Nothing as 0, so an empty or Nothing result from the browser keeps the
            ' current text instead of clearing it, which would read as a delete request.
            If Len(selectedFile) > 0 Then
                TextInfo.Text = selectedFile
            End If
        Catch ex As Exception
            addError("FileDlg- selecting file operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

End Class
