''' <summary>
''' A dialog for choosing a second language XML database to merge. It previews that database's
''' country count, version, change date and, optionally, its total label count, then returns OK or
''' Cancel to the caller. The caller passes a start directory and the path of the database already
''' open. The file picker uses the first as its starting folder and the second to refuse a
''' self-merge. A chosen file is loaded into a temporary Language object only to fill the preview
''' labels, and the OK button follows whether the path exists and whether any countries were read.
''' </summary>
Public Class LanguageMergeDialog

    Private Const InfoLabel As String = "LanguageMergeDlg"
    Public Property logActivity As Boolean = False
    Public Property addTitleInfo As Boolean = False
    Public Property defaultMainDir As String = Nothing
    Public Property currentFile As String = Nothing

    'logging
    Private Sub logIt(ByVal theInformation As String)
        ' A failure in the log writer is passed to addError instead of propagating, so logging
        ' problems never stop the dialog code that called logIt.
        Try
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch ex As Exception
            addError("LanguageMergeDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Labels are read only after InitializeComponent, because ReadLabelWindow works on the form's
    ''' controls and components, which must already exist.
    ''' </summary>
    Public Sub New(ByVal directorySrc As String, Optional ByVal currentDBfile As String = Nothing,
                   Optional ByVal traceActivity As Boolean = False)

        Try
            'Cet appel est requis par le concepteur.
            InitializeComponent()

            logActivity = traceActivity
            defaultMainDir = directorySrc
            currentFile = currentDBfile

            ' A label-loading failure is only logged, so the dialog still opens with its designer
            ' texts.
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)

        Catch ex As Exception
            addError("LanguageMergeDlg- unable to build new dialog.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' This constructor leaves defaultMainDir and currentFile as Nothing, so the picker gets no
    ''' start folder and the self-merge check never matches.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try
            'Cet appel est requis par le concepteur.
            InitializeComponent()

            logActivity = traceActivity
            'normally labels should be loaded
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' Forced loading runs before the normal ReadLabelWindow call, so the labels it
                ' gathers are in place when the window is read.
                If Not GetObjectForm(Me, components, Nothing, True) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If

            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)

        Catch ex As Exception
            addError("LanguageMergeDlg- unable to build new dialog.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub PasswordFusion_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' The Finally block calls NotBusy even when the key handling throws, so the busy state
            ' is always cleared.
            If Not CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)

        Catch ex As Exception
            addError("LanguageMergeDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            NotBusy(False)
        End Try
    End Sub

    Private Sub LanguageMerge_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

        Catch ex As Exception
            addError("LanguageMergeDlg- loading Form operation failed.|" & ex.Message, True, False)
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Setting DialogResult on a modal form closes it and returns this value from
            ' ShowDialog.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            addError("LanguageMergeDlg- validating Form operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            addError("LanguageMergeDlg- cancelling Form operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub DisplayDatabaseToLoad(ByVal theFile As String)

        Dim tmpdataXML As LanguageMgnt.Language = Nothing

        Try
            ' Len of Nothing is 0, so an empty path exits here; Exit Sub inside Try still runs the
            ' Finally block and its NotBusy call.
            If Len(theFile) <= 0 Then Exit Sub
            Busy(Nothing, False, False)

            'read values in XML file
            If CheckBoxCountLabel.Checked Then
                tmpdataXML = New LanguageMgnt.Language(theFile, Nothing, logActivity, False, Nothing, False, False)
            Else
                tmpdataXML = New LanguageMgnt.Language(theFile, logActivity)
            End If

            If tmpdataXML Is Nothing Then
                addError("LanguageMergeDlg- unable to allocate language database.|" & theFile, False, False)
                Exit Sub
            End If

            'show file values in case OK
            LabelCountCountryValue.Text = tmpdataXML.CountryCount.ToString
            LabelCountAllValue.Text = tmpdataXML.CountryAllLabelCount.ToString
            ' For example, Major 2 and Minor 5 display as "2.5".
            LabelVersionNumber.Text = tmpdataXML.Major & "." & tmpdataXML.Minor
            LabelDateChanged.Text = tmpdataXML.Changed.ToLongDateString
            ' Setting the text fires TextChanged, which turns OK on for an existing file. The
            ' check below must come after it to turn OK off again when no country was read.
            DatabaseMergeFileText.Text = theFile

            If tmpdataXML.CountryCount <= 0 Then
                logIt("Unable to check candidate merging language database: " & theFile)
                OK_Button.Enabled = False
            End If
        Catch ex As Exception
            addError("LanguageMergeDlg- selecting file operation failed.|" & ex.Message, True, False)
        Finally
            tmpdataXML = Nothing
            NotBusy(False)
        End Try

    End Sub

    Private Sub DatabaseMergeFileText_TextChanged(sender As Object, e As EventArgs) Handles DatabaseMergeFileText.TextChanged
        Try
            OK_Button.Enabled = False
            ' OK is switched off first and turned on only for an existing path, so typing a
            ' partial or wrong path leaves it off.
            If System.IO.File.Exists(DatabaseMergeFileText.Text) Then OK_Button.Enabled = True
        Catch ex As Exception
            addError("LanguageMergeDlg- editing label operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub DatabaseMergeFileButton_Click(sender As Object, e As EventArgs) Handles DatabaseMergeFileButton.Click

        Dim tmpFileName As String = Nothing
        Dim description As String = Application.ProductName & " (*.xml)|*.xml"
        Dim extension As String = "xml"

        Try
            'select File in dialog box if possible
            tmpFileName = DialogFileOpen(description, extension, defaultMainDir, My.Application.Info.Title, Nothing, False, False, True, True)
            If Len(tmpFileName) <= 0 Then
                logIt("Unable to merge empty database filename.")
                Exit Sub
            End If
            If Not System.IO.File.Exists(tmpFileName) Then
                addError("LanguageMergeDlg- merging this database operation failed. File does not exist.|" & tmpFileName, False, False)
                Exit Sub
            End If
            ' With currentFile Nothing, VB compares it as an empty string, which never equals the
            ' non-empty tmpFileName.
            If currentFile = tmpFileName Then
                addError("LanguageMergeDlg- unable to merge current database itselft.|" & tmpFileName, False, False)
                Exit Sub
            End If

            'display count
            DisplayDatabaseToLoad(tmpFileName)

        Catch ex As Exception
            addError("LanguageMergeDlg- selecting file operation failed.|" & ex.Message, True, False)
        End Try

    End Sub

    Private Sub CheckBoxCountLabel_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCountLabel.CheckedChanged
        Try
            ' Ticking the box reloads the current path so the label total is computed. Unticking
            ' only hides the value without reloading, and an empty path makes
            ' DisplayDatabaseToLoad return at once.
            If CheckBoxCountLabel.Checked Then DisplayDatabaseToLoad(DatabaseMergeFileText.Text)
            LabelCountAllValue.Visible = CheckBoxCountLabel.Checked
        Catch ex As Exception
            addError("LanguageMergeDlg- selecting option to display labels count operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
End Class
