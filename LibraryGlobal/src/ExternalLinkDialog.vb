''' <summary>
''' The caller reads the chosen type and the text boxes after a DialogResult of OK; this class does
''' not store the link itself.
''' </summary>
Public Class ExternalLinkDialog
    ' ------------------------------------------------------------------------------------------------
    '   Display an input choice window to change library external information's link
    '
    '   History:
    '       V1.0.7119   Added the collect of the new Notes from Date & Time or from a file
    '       V1.0.6305   Add the possibility to log the activity in the current Sub
    '
    ' ------------------------------------------------------------------------------------------------

    Private Const InfoLabel As String = "LinkDlg"    ' Current Class Name for Logging information

    Private Property logActivity As Boolean
    ''' <summary>
    ''' A failure while logging is reported and never thrown to the caller.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        Try
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            addError("LinkDlg- unable to log information: " + theInformation + "|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Logging starts off so nothing is written while InitializeComponent sets up the controls,
    ''' including the default File choice raising CheckedChanged. The requested setting is applied
    ''' only afterwards.
    ''' </summary>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' --- Set the local variables
        Me.logActivity = False

        ' Errors are reported through addError and not rethrown, so the caller still gets the
        ' dialog object.
        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' if Log Activity is set to True, then change the Property value from Form's level
            logActivity = traceActivity

            ' Activate default labels in case of the language table is not available
            If forceLabels Then
                ' Default labels are loaded from the form before the language table is read, so
                ' the labels are not left blank if that table cannot be used.
                logIt("Force loading Labels from Form: " + Me.Name)
                If Not GetObjectForm(Me, Me.components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " + Me.Name)
                End If
            End If

            ' Read the current language label for labels after the Form's Initialization
            If Not ReadLabelWindow(Me, Me.components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " + Me.Name)

        Catch ex As Exception
            addError("LinkDlg- unable to create new dialog.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Every type radio button calls this on CheckedChanged, so it runs for both the button being
    ''' cleared and the one being set. It first resets every state, which makes repeated calls give
    ''' the same result.
    ''' </summary>
    Public Sub checkSelectData()
        ' ------------------------------------------------------------------------------------------------
        '   Check if the required information could be asked depending of the type of link that has been
        '   selected
        ' ------------------------------------------------------------------------------------------------
        Try
            ' Disable the OK button until the link is not checked
            OK_Button.Enabled = False
            ' Everything starts disabled, and each type below only turns on what it needs. Email
            ' and Undefined therefore keep both the browse button and the parameters box disabled.
            ButtonSelectData.Enabled = False
            TextBoxParameters.Enabled = False
            If TextBoxLink.Text = "http://" Then TextBoxLink.Text = ""

            If SelectButtonFile.Checked Or SelectButtonFolder.Checked Or SelectButtonImage.Checked Then
                logIt("Choose File, Image or Folder...")
                ' Allow the directory selection button
                ButtonSelectData.Enabled = True
            End If

            If SelectButtonProgram.Checked Then
                logIt("Choose Program...")
                ButtonSelectData.Enabled = True
                TextBoxParameters.Enabled = True
            End If

            ' Web types allow parameters but no browsing, and ButtonSelectData_Click has no branch
            ' for them.
            If SelectButtonImageWeb.Checked Or SelectButtonWeb.Checked Then
                logIt("Choose Web...")
                TextBoxParameters.Enabled = True
                If Len(TextBoxLink.Text) <= 0 Then TextBoxLink.Text = "http://"
            End If

            If Len(TextBoxLink.Text) > 0 And TextBoxLink.Text <> "http://" Then
                OK_Button.Enabled = True
            End If
        Catch ex As Exception
            addError("LinkDlg- unable to check selection status|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' OK is the AcceptButton, so Enter closes the dialog this way only while OK is enabled.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Valid the form and export the result from the dialog box
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel is also the form's CancelButton, so Escape gives the same Cancel result.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel the form and export the result from the dialog box
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ExternalLinkDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Check the KeyPress to change the local language
        Try
            ' Check for language selection and refresh
            If Not CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then logIt("Unable to reload Windows' Labels: " + Me.Name)
        Catch ex As Exception
            addError("LinkDlg- opening language window operation failed.|" + ex.Message, False, False)
        Finally
            ' NotBusy runs whether the language check succeeded, failed or threw.
            NotBusy(False)
        End Try
    End Sub

    Private Sub ExternalLinkDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ------------------------------------------------------------------------------------------------
        ' Nothing for now
        ' ------------------------------------------------------------------------------------------------
    End Sub

    Private Sub ButtonSelectData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectData.Click
        ' Select a File or folder path
        Try
            ' Check first for object to be search regarding the rules
            If SelectButtonFile.Checked Then
                ' Search for a file with potential filter
                logIt("Select file...")
                Dim fileName As String = DialogMgnt.DialogFileOpen(currentLanguage.GetMessage(22, Nothing, False), "", Nothing, currentLanguage.GetMessage(16, Nothing, False), Nothing, False, False, True, True)
                ' An empty result, such as a cancelled dialog, leaves the current link unchanged.
                If Len(fileName) > 0 Then TextBoxLink.Text = fileName
            ElseIf SelectButtonImage.Checked Then
                ' Search for a file with potential filter
                logIt("Select image...")
                ' Image and Program put their own filter message first and then append the File
                ' filter message 22, joined by "|".
                Dim fileName As String = DialogMgnt.DialogFileOpen(currentLanguage.GetMessage(21, Nothing, False) + "|" + currentLanguage.GetMessage(22, Nothing, False), "", Nothing, currentLanguage.GetMessage(16, Nothing, False), Nothing, False, False, True, True)
                If Len(fileName) > 0 Then TextBoxLink.Text = fileName
            ElseIf SelectButtonFolder.Checked Then
                logIt("Select folder...")
                ' Folder browsing always starts from the Desktop.
                Dim fileName As String = DialogMgnt.DialogFolderSelect(currentLanguage.GetMessage(14, Nothing, False), System.Environment.SpecialFolder.Desktop, Nothing, True, False)
                If Len(fileName) > 0 Then TextBoxLink.Text = fileName
            ElseIf SelectButtonProgram.Checked Then
                logIt("Select application...")
                ' Search for a file with potential filter
                Dim fileName As String = DialogMgnt.DialogFileOpen(currentLanguage.GetMessage(25, Nothing, False) + "|" + currentLanguage.GetMessage(22, Nothing, False), "", Nothing, currentLanguage.GetMessage(16, Nothing, False), Nothing, False, False, True, True)
                If Len(fileName) > 0 Then TextBoxLink.Text = fileName
            End If

        Catch ex As Exception
            addError("LinkDlg- unable to select information|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub SelectButtonFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButtonFile.CheckedChanged
        ' Check if the required information could be asked depending of the type of link that has been
        ' selected
        checkSelectData()
    End Sub

    Private Sub SelectButtonFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButtonFolder.CheckedChanged
        ' Check if the required information could be asked depending of the type of link that has been
        ' selected
        checkSelectData()
    End Sub

    Private Sub SelectButtonUndefined_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButtonUndefined.CheckedChanged
        ' Check if the required information could be asked depending of the type of link that has been
        ' selected
        checkSelectData()
    End Sub

    Private Sub SelectButtonWeb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButtonWeb.CheckedChanged
        ' Check if the required information could be asked depending of the type of link that has been
        ' selected
        checkSelectData()
    End Sub

    Private Sub SelectButtonEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButtonEmail.CheckedChanged
        ' Check if the required information could be asked depending of the type of link that has been
        ' selected
        checkSelectData()
    End Sub

    Private Sub SelectButtonProgram_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButtonProgram.CheckedChanged
        ' Check if the required information could be asked depending of the type of link that has been
        ' selected
        checkSelectData()
    End Sub

    Private Sub SelectButtonImageWeb_CheckedChanged(sender As Object, e As EventArgs) Handles SelectButtonImageWeb.CheckedChanged
        ' Check if the required information could be asked depending of the type of link that has been
        ' selected
        checkSelectData()
    End Sub

    Private Sub SelectButtonImage_CheckedChanged(sender As Object, e As EventArgs) Handles SelectButtonImage.CheckedChanged
        ' Check if the required information could be asked depending of the type of link that has been
        ' selected
        checkSelectData()
    End Sub

    ''' <summary>
    ''' This handler keeps OK enabled only while the link holds more than the bare web prefix.
    ''' </summary>
    Private Sub TextBoxLink_TextChanged(sender As Object, e As EventArgs) Handles TextBoxLink.TextChanged
        ' ------------------------------------------------------------------------------------------------
        ' Display Apply button if a text is found within the LINK
        ' ------------------------------------------------------------------------------------------------

        ' Check if something has been added as a valid link and enable the control buttons
        OK_Button.Enabled = Len(TextBoxLink.Text) > 0 And TextBoxLink.Text <> "http://"
    End Sub

    ''' <summary>
    ''' The date and time are added to the notes text box through the shared helper.
    ''' </summary>
    Private Sub ToolNotesDate_Click(sender As Object, e As EventArgs) Handles ToolNotesDate.Click
        ' ------------------------------------------------------------------------------------------------
        '   V1.0.7119   Add the date at the end of the text area
        ' ------------------------------------------------------------------------------------------------
        DialogMgnt.InsertNotesFromDate(TextNotes)
    End Sub

    ''' <summary>
    ''' The text file contents are added to the notes text box through the shared helper.
    ''' </summary>
    Private Sub ToolNotesFile_Click(sender As Object, e As EventArgs) Handles ToolNotesFile.Click
        ' ------------------------------------------------------------------------------------------------
        '   V1.0.7119   Add a text file at the end of the text area
        ' ------------------------------------------------------------------------------------------------
        DialogMgnt.InsertNotesFromFile(TextNotes)
    End Sub

End Class
