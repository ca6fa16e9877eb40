' A modal Windows Forms dialog that gathers the settings for sending an email. It takes either the
' Outlook choice or SMTP server, port, timeout, login, password and sender, plus a recipient, a
' subject and an optional attachment path. Each edit to a watched text box, and each toggle of the
' Outlook checkbox, re-runs CheckOk, which enables OK only when the required fields pass. Labels
' are loaded through LanguageMgnt when the dialog is built, and a key release can reload them.
' Exceptions are recorded in ErrorListMgnt rather than rethrown.
Imports System.Windows.Forms
Imports LibraryStrings
Imports LibraryDialogs

Public Class EmailDialog

    Private Const InfoLabel As String = "EmailDlg"
    Public Property logActivity As Boolean = False

    ''' <summary>
    ''' Log a specific message into EventLog System.
    ''' </summary>
    ''' <param name="theInformation">The message to log.</param>
    ''' <remarks>Relies on <see cref="logActivity"/></remarks>
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Nothing is written unless logActivity is set; a failed write is recorded with the
            ' message it tried to log.
            If (logActivity) Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("EmailDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub
    Private Sub CheckOk()
        Try
            ' OK is disabled first, so any early Exit Sub or exception leaves it disabled; only
            ' passing every check enables it.
            OK_Button.Enabled = False
            If Not CheckOutlook.Checked Then
                If Len(TextSMTP.Text) <= 0 Or Not IsNumeric(TextPort.Text) Then Exit Sub
                If Not IsNumeric(TextPort.Text) Then Exit Sub
                If Not IsNumeric(TextTimeOut.Text) Then Exit Sub
                ' Both login and password must be non-empty in SMTP mode.
                If Len(TextLogin.Text) <= 0 Or Len(TextPassword.Text) <= 0 Then Exit Sub
                If Len(TextFrom.Text) <= 0 Then Exit Sub
                If Not EmailMgnt.IsEmail(TextFrom.Text) Then Exit Sub
            End If

            If Len(TextTo.Text) <= 0 Then Exit Sub
            If Not EmailMgnt.IsEmail(TextTo.Text) Then Exit Sub
            If Len(TextSubject.Text) <= 0 Then Exit Sub
            OK_Button.Enabled = True
        Catch ex As Exception
            ErrorListMgnt.addError("EmailDlg- checking values operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        Try
            InitializeComponent()
            ' logActivity is set before any logIt call below, so constructor messages follow
            ' traceActivity.
            Me.logActivity = traceActivity

            ' forceLabels runs GetObjectForm before the normal ReadLabelWindow; a failure of
            ' either is only logged and construction continues.
            If (forceLabels) Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' Email dialog.")
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("EmailDlg- allocating window dialog operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub
    Private Sub OK_Button_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub EmailDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Every key release is passed to CheckDisplayLanguageKeyPress; the Finally block calls
            ' BusyMgnt.NotBusy whether or not that succeeds.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("EmailDlg- opening language window operation failed." & "|" & ex.Message, False, False)
        Finally
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    Private Sub MailDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception
            ErrorListMgnt.addError("EmailDlg- loading Form operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub ButtonAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddFile.Click
        Try
            Dim nameFile As String
            ' The current path is passed in as the starting value, and an empty result leaves the
            ' existing path unchanged; CheckOk does not examine the attachment.
            nameFile = DialogMgnt.DialogFileOpen("", "", TextAttachedFile.Text, Nothing, Nothing, False, False, True, True)
            If Len(nameFile) > 0 Then TextAttachedFile.Text = nameFile
        Catch ex As Exception
            ErrorListMgnt.addError("EmailDlg- selecting attached file operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves eight text boxes; the attachment box is not among them, so changing it
    ''' does not re-run validation.
    ''' </summary>
    Private Sub Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextSubject.TextChanged, TextPassword.TextChanged, TextTo.TextChanged, TextSMTP.TextChanged, TextLogin.TextChanged, TextFrom.TextChanged, TextPort.TextChanged, TextTimeOut.TextChanged
        Try
            CheckOk()
        Catch ex As Exception
            ErrorListMgnt.addError("EmailDlg- text changing operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub CheckOutlook_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckOutlook.CheckedChanged
        Try
            ' The seven SMTP-related controls always take the inverse of the checkbox, and CheckOk
            ' then runs again because the set of required fields has changed.
            TextSMTP.Enabled = Not CheckOutlook.Checked
            CheckSSL.Enabled = Not CheckOutlook.Checked
            TextPort.Enabled = Not CheckOutlook.Checked
            TextTimeOut.Enabled = Not CheckOutlook.Checked
            TextLogin.Enabled = Not CheckOutlook.Checked
            TextPassword.Enabled = Not CheckOutlook.Checked
            TextFrom.Enabled = Not CheckOutlook.Checked
            CheckOk()
        Catch ex As Exception
            ErrorListMgnt.addError("EmailDlg- changing Outlook choice operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub
End Class
