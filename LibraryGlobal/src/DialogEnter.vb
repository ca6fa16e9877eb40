''' <summary>
''' Obsolete with new InputDialog
''' </summary>
Public Class DialogEnter

    '*** Constants definition
    Private Const InfoLabel As String = "EnterDlg"

    '*** Properties
    ''' <summary>
    ''' A la lecture, renvoie TRUE si on doit tracer l'activité
    ''' A l'écriture, valide l'état pour tracer 
    ''' </summary>
    ''' <remarks>Valeur FALSE par défaut</remarks>
    Public Property logActivity As Boolean = False

    ''' <summary>
    ''' A la lecture, idique si on doit ajouter le titre de la boite de dialogue au message 
    ''' A l'écriture, définit si le titre de la boite de dialogue doit être ajouté au message
    ''' </summary>
    ''' <remarks>Valeur FALSE par défaut</remarks>
    Public Property addTitleInfo As Boolean = False

    ''' <summary>
    ''' Indique si une valeur vide peut être validée
    ''' </summary>
    ''' <remarks>Valeur FALSE par défaut</remarks>
    Public Property acceptEmptyValue As Boolean = False

    ''' <summary>
    ''' Write a trace log
    ''' </summary>
    ''' <param name="theInformation">Information to log</param>
    Private Sub logIt(theInformation As String)
        Try
            ' Logging failures are reported through addError and never reach the caller, but the
            ' reported message includes the information text.
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If

        Catch ex As Exception
            addError("EnterDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Instancie la boite de dialogue et définit l'état d'activité
    ''' </summary>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' Cet appel est requis par le concepteur.
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

            'activer le tracage d'activité
            logActivity = traceActivity

            'Initialize values and reset controls and variables
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' The forced load runs before the regular label read. A failure in either one is
                ' only logged and construction continues.
                If Not GetObjectForm(Me, Me.components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            'Lire et charger les libellés
            If Not ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If

        Catch ex As Exception
            ' Exceptions from InitializeComponent are also caught here, so the constructor can
            ' return with the form only partly built.
            addError("EnterDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Change les labels du formulaires en fonction de la langue active lorsqu'un événement est levé
    ''' </summary>
    ''' <param name="sender">Objet concerné par l'évènement</param>
    ''' <param name="e">Argument de l'évènement</param>
    Private Sub DialogEnter_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            ' KeyPreview is set on the form, so key releases typed into TextInfo also reach this
            ' handler.
            If Not CheckDisplayLanguageKeyPress(Me, Me.components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            addError("EnterDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            'Forcer le témoin d'activité
            NotBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' This handler sets the initial state of the OK button.
    ''' </summary>
    Private Sub DialogEnter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.OK_Button.Enabled = acceptEmptyValue OrElse TextInfo.Text.Length > 0
        Catch ex As Exception
            addError("EnterDlg- loading window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged
        ' OK starts disabled in the designer; its state is set at load and updated here on
        ' each text change.
        Try
            'Verifier si on accepte les valeurs vides
            If acceptEmptyValue Then
                'On accepte la validation avec n'importe quelle valeurs si c'est activé
                Me.OK_Button.Enabled = True
            Else
                'Ajuster l'état du bouton OK suivant la coninuté de la valeur
                Me.OK_Button.Enabled = CBool(IIf(TextInfo.Text.Length > 0, True, False))
            End If

            'Vérifier le niveau de sécurité du mot de passe suggéré
            Select Case PasswordAdvisor.CheckStrength(TextInfo.Text)
                ' Indexes 0 to 6 follow the Level0 to Level6 keys in ImageListIcon, so the image
                ' list order must match the score order. A score outside these cases leaves the
                ' previous image.
                Case PasswordAdvisor.PasswordScore.Blank
                    PicturePasswordStrength.Image = ImageListIcon.Images(0)

                Case PasswordAdvisor.PasswordScore.VeryWeak
                    PicturePasswordStrength.Image = ImageListIcon.Images(1)

                Case PasswordAdvisor.PasswordScore.Weak
                    PicturePasswordStrength.Image = ImageListIcon.Images(2)

                Case PasswordAdvisor.PasswordScore.Medium
                    PicturePasswordStrength.Image = ImageListIcon.Images(3)

                Case PasswordAdvisor.PasswordScore.Strong
                    PicturePasswordStrength.Image = ImageListIcon.Images(4)

                Case PasswordAdvisor.PasswordScore.VeryStrong
                    PicturePasswordStrength.Image = ImageListIcon.Images(5)

                Case PasswordAdvisor.PasswordScore.VeryVeryStrong
                    PicturePasswordStrength.Image = ImageListIcon.Images(6)

            End Select

        Catch ex As Exception
            addError("EnterDlg- changing text operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Cacher le mot de passe saisi ou pas
    ''' </summary>
    ''' <param name="sender">Objet concerné par l'évènement</param>
    ''' <param name="e">Argument de l'évènement</param>
    Private Sub CheckHideChar_CheckedChanged(sender As Object, e As EventArgs) Handles CheckHideChar.CheckedChanged
        Try
            ' Clearing PasswordChar to Nothing shows the typed characters again.
            If CheckHideChar.Checked Then
                'Masquer le mot de passe
                TextInfo.PasswordChar = "*"c
            Else
                'Afficher le mot de passe
                TextInfo.PasswordChar = Nothing
            End If
        Catch ex As Exception
            addError("EnterDlg- changing visible or not field's characters operation failed.|" & ex.Message, True, False)
        End Try


    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' OK_Button has no DialogResult in the designer, so this assignment is what closes the
            ' modal dialog with OK.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            addError("EnterDlg- Ok button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            ' Cancel_Button already carries DialogResult.Cancel and is the form's CancelButton, so
            ' Escape closes the dialog without reaching this handler.
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            addError("EnterDlg- Cancel button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
End Class
