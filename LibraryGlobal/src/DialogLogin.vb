''' <summary>
''' application's login form. 
''' </summary>
Public Class DialogLogin

    ''' <summary>
    ''' Tag passed with every log entry and error message from this dialog, so its entries can be
    ''' told apart from other windows.
    ''' </summary>
    Const InfoLabel As String = "LoginDlg"

    ''' <summary>
    ''' log this object activity (false by default)
    ''' </summary>
    Public Property logActivity() As Boolean = False

    ''' <summary>
    ''' add the object name to the title window's windows (false by default)
    ''' </summary>
    Public Property addTitleInfo() As Boolean = False

    ''' <summary>
    ''' accept or not logging with empty password (false by default)
    ''' </summary>
    Public Property acceptEmptyPassword() As Boolean = False

    ''' <summary>
    ''' Writes to the event log only when logActivity is set. A failure while logging is recorded in
    ''' the error list and is not rethrown, so logging can never interrupt the dialog.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        If Not logActivity Then
            Exit Sub
        Else
            Try
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- unable to log information: " & theInformation & _
                                       "|" & ex.Message, False, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Any exception here is recorded, not rethrown, so the caller still gets a form even if label
    ''' loading fails.
    ''' </summary>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
        Try

            ' Cet appel est requis par le concepteur.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            logActivity = traceActivity
            ' logActivity is assigned just above so that these logIt calls already honour
            ' traceActivity.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Name)
                ' A failed forced load is only logged. The normal label read below still runs
                ' either way.
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Name)
                End If
            End If
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' Text dialog: " & Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- allocating window dialog operation failed." & _
                                   "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a form shown with ShowDialog closes it, and the caller reads OK to
    ''' accept the entered credentials.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Try
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- Ok button operation failed." & "|" & ex.Message, True, False)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the dialog with Cancel, which the caller treats as an abandoned login.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Try
            DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- Cancel button operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every key release so the language check can react to the key that was pressed.
    ''' addTitleInfo is passed through to control the window title.
    ''' </summary>
    Private Sub DialogLogin_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- opening language window operation failed." & "|" & ex.Message, False, False)
        Finally
            ' In Finally, so the busy state is cleared after every key release, whether the check
            ' succeeded, failed or threw.
            BusyMgnt.NotBusy(False)
        End Try

    End Sub

    Private Sub DialogLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' apply the Validate rule to the initial text, as the text changed handlers do
            UsernameTextBox_TextChanged(UsernameTextBox, System.EventArgs.Empty)
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- loading login window operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' OK is enabled only when a username is present and either a password is present or
    ''' acceptEmptyPassword is true. For example, user "bob" with an empty password leaves OK
    ''' disabled unless acceptEmptyPassword is true.
    ''' </summary>
    Private Sub UsernameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsernameTextBox.TextChanged
        Try
            ' Disable first so every path that does not meet the rule leaves OK off.
            OK.Enabled = False
            If UsernameTextBox.Text.Length > 0 Then
                ' acceptEmptyPassword is read only here, so a change to it takes effect at the
                ' next text change or load.
                If Not acceptEmptyPassword Then
                    If PasswordTextBox.Text.Length > 0 Then
                        OK.Enabled = True
                    End If
                Else
                    OK.Enabled = True
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing login text operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the username handler, so editing either field re-evaluates OK. Both copies must
    ''' be kept identical.
    ''' </summary>
    Private Sub PasswordTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.TextChanged
        Try
            OK.Enabled = False
            If UsernameTextBox.Text.Length > 0 Then
                If Not acceptEmptyPassword Then
                    If PasswordTextBox.Text.Length > 0 Then
                        OK.Enabled = True
                    End If
                Else
                    OK.Enabled = True
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing password text operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub CheckHideChar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckHideChar.CheckedChanged
        Try
            If CheckHideChar.Checked Then
                PasswordTextBox.PasswordChar = "*"c
            Else
                ' NullChar turns masking off, so the password is shown as typed.
                PasswordTextBox.PasswordChar = ControlChars.NullChar
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing visible or not field's characters operation failed." & _
                                    "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub CheckAdminMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAdminMode.CheckedChanged
        Try
            If CheckAdminMode.Checked Then
                ' Assigning Text raises UsernameTextBox.TextChanged, which re-evaluates the OK
                ' button for the admin name.
                UsernameTextBox.Text = LanguageMgnt.GetMessage(EN_Messages.m_AdminLogin, Nothing)
            End If
            ' The username is locked while admin mode is on. Unchecking it re-enables editing but
            ' keeps the admin name in the box.
            UsernameTextBox.Enabled = Not CheckAdminMode.Checked
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- checking administrator mode operation failed." & _
                                    "|" & ex.Message, True, False)
        End Try
    End Sub

End Class
