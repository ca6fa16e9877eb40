' A dialog for entering or editing an account: user, login, password, email, group name, and two
' check boxes for group read and base admin. The first constructor opens blank fields. The second
' copies a ListViewItem's columns into the controls. Both run InitializeForm, which loads the
' language labels. The OK button is enabled only while user and login are non-empty. The caller
' reads the choice from DialogResult. Each handler records its exceptions through ErrorListMgnt
' instead of letting them escape.
Imports LibraryGlobal

Public Class AccountForm

    ' local constant(s)
    Private Const InfoLabel As String = "AccountDlg"

    ' local banner and log control
    Public Property logActivity As Boolean = False
    ''' <summary>
    ''' Passed to the language key check in KeyUp. Nothing in this class changes it from False.
    ''' </summary>
    Public Property addTitleInfo As Boolean = False

    '
    ' create a new item
    Public Sub New(Optional ByVal activateLog As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' This call is required by the designer.

        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            InitializeForm(activateLog, forceLabels)
        Catch theException As Exception
            ' A failure here, even in the designer setup, is recorded and swallowed, so the caller
            ' still receives a form that may be only partly built.
            ErrorListMgnt.addError("AccountDlg- unable to create new dialog.|" & theException.Message, False, False)
        End Try

    End Sub

    '
    ' update an existing item
    Public Sub New(ByVal theItem As ListViewItem, ByVal activateLog As Boolean, ByVal forceLabels As Boolean)

        ' This call is required by the designer.

        Try
            InitializeComponent()
            InitializeForm(activateLog, forceLabels)

            ' Add any initialization after the InitializeComponent() call.
            If theItem IsNot Nothing Then
                ' Columns are read by fixed position: 0 user, 1 login, 2 password, 3 email, 4
                ' group name, 5 group read, 6 base admin. An item with fewer columns throws into
                ' the Catch, and the later fields stay as the designer left them.
                TextUser.Text = theItem.Text
                TextLogin.Text = theItem.SubItems(1).Text
                TextPassword.Text = theItem.SubItems(2).Text
                TextEmail.Text = theItem.SubItems(3).Text
                TextGroupName.Text = theItem.SubItems(4).Text
                ' Any non-blank text in the column checks the box, so "x" and "No" both count as
                ' set. Blank or space-only text leaves the box untouched rather than unchecking
                ' it.
                If Len(Trim(theItem.SubItems(5).Text)) > 0 Then CheckGroupRead.Checked = True

                If Len(Trim(theItem.SubItems(6).Text)) > 0 Then CheckBaseAdmin.Checked = True

            End If
        Catch theException As Exception
            ErrorListMgnt.addError("AccountDlg- unable to create new dialog.|" & theException.Message, False, False)
        End Try

    End Sub

    '
    ' initialize form            
    Private Sub InitializeForm(Optional ByVal activateLog As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try
            ' Set before anything else so that the logIt calls below already follow the caller's
            ' choice.
            logActivity = activateLog

            If forceLabels Then
                ' The forced load is tried first, and a False result is only logged. The normal
                ' label read below runs either way.
                logIt("Force loading Labels from Form: " & Me.Name)

                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True) Then _
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If

            ' load text front language
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then _
                logIt("Unable to read labels' Text dialog: " & Me.Name)

        Catch theException As Exception
            ErrorListMgnt.addError("AccountDlg- initializing Account form operation failed.|" & theException.Message, False, False)
        End Try

    End Sub

    '
    ' record activity in the log
    Private Sub logIt(ByVal theInformation As String, Optional ByVal forceIt As Boolean = False)

        Try
            ' log the activity
            If logActivity Or forceIt Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch theException As Exception
            ' A logging failure goes to the error list and never propagates to the caller.
            ErrorListMgnt.addError("AccountDlg- unable to log information: " & theInformation & "|" & theException.Message, False, False)
        End Try

    End Sub

    '
    ' respond to the display language if requested
    Private Sub AccountForm_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        Try

            ' The inner Try reports failures. The outer Finally clears the busy state on every key
            ' release, even when the key was not the language key and Busy was never set.
            Try
                ' open language window
                If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, addTitleInfo, False) Then

                    BusyMgnt.Busy("Reload Windows' Labels: " & Me.Name, False, False)

                    ' manage language display
                    If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then _
                        logIt("Unable to update Window's labels and messages: " & Me.Name)
                End If
            Catch theException As Exception
                ErrorListMgnt.addError("AccountDlg- opening language window operation failed.|" & theException.Message, False, False)
            End Try

        Finally
            BusyMgnt.NotBusy(False)
        End Try

    End Sub

    '
    ' form load event
    Private Sub AccountForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
        Catch theException As Exception
            ErrorListMgnt.addError("AccountDlg- loading account window operation failed.|" & theException.Message, False, False)
        End Try

    End Sub

    '
    ' manage text changes in the user field
    Private Sub TextUser_TextChanged(sender As Object, e As EventArgs) Handles TextUser.TextChanged

        Try
            ' manage the OK button
            OK_Button.Enabled = True
            ' The button starts enabled and is switched off if either required field is empty.
            ' When an existing item is loaded, setting TextUser first fires this check while
            ' TextLogin is still empty, so OK stays disabled until TextLogin is set on the next
            ' line.
            If TextUser.Text.Length <= 0 Then OK_Button.Enabled = False
            If TextLogin.Text.Length <= 0 Then OK_Button.Enabled = False

        Catch theException As Exception
            ErrorListMgnt.addError("AccountDlg- changing user value operation failed.|" & theException.Message, False, False)
        End Try

    End Sub

    '
    ' manage text changes in the login field
    Private Sub TextLogin_TextChanged(sender As Object, e As EventArgs) Handles TextLogin.TextChanged

        Try
            ' manage the OK button
            OK_Button.Enabled = True
            ' Same rule as the user handler, so the button state matches whichever field changed
            ' last.
            If TextUser.Text.Length <= 0 Then OK_Button.Enabled = False
            If TextLogin.Text.Length <= 0 Then OK_Button.Enabled = False

        Catch theException As Exception
            ErrorListMgnt.addError("AccountDlg- changing login value operation failed.|" & theException.Message, False, False)
        End Try

    End Sub

    '
    ' dialog box - ok button
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            ' On a dialog shown with ShowDialog, setting DialogResult closes the form and returns
            ' OK to the caller.
            DialogResult = DialogResult.OK
        Catch theException As Exception
            ErrorListMgnt.addError("AccountDlg- Ok button operation failed.|" & theException.Message, True, False)
        End Try

    End Sub

    '
    ' dialog box - cancel button
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Try
            ' Closes the dialog with Cancel, and the caller is expected to ignore the field
            ' values.
            DialogResult = DialogResult.Cancel
        Catch theException As Exception
            ErrorListMgnt.addError("AccountDlg- Cancel button operation failed.|" & theException.Message, True, False)
        End Try

    End Sub

End Class
