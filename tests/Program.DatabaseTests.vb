Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports InstantQuantifier
Imports LibraryGlobal
Imports Xunit

''' <summary>
''' The database jobs run from the program: new database, open with login, accounts, property,
''' profile, options, close. Each test builds its database in a temp folder through NewDataBase
''' and calls the handlers as the menus, buttons and tree nodes call them; every modal dialog is
''' answered by a timer. The program's preferences and log are moved to the temp folder once the
''' form is built (PreferencesMgnt.ChangePrefsDirectory, ChangeLogDirectory), and the last
''' database read from the preferences is dropped before the form is shown.
''' </summary>
Public Class DatabaseTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "iq-db-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
    Private ReadOnly forms As New List(Of InstantForm)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In forms
            f.Hide()
            f.Dispose()
        Next
        Try
            Directory.Delete(dir, True)
        Catch
        End Try
    End Sub

    Private Shared Function Run(target As Object, name As String, ParamArray args() As Object) As Object
        Return ActivityTests.Run(target, name, args)
    End Function

    Private Shared Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Private Shared Function Typed(text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.Find("TextInfo", True)(0).Text = text
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    Private Shared Function Login(user As String, password As String, Optional admin As Boolean = False) As Action(Of Form)
        Return Sub(f)
                   CType(f.Controls.Find("CheckAdminMode", True)(0), CheckBox).Checked = admin
                   If Not admin Then f.Controls.Find("UsernameTextBox", True)(0).Text = user
                   f.Controls.Find("PasswordTextBox", True)(0).Text = password
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    Private Shared Function Account(user As String, login As String, password As String, Optional baseAdmin As Boolean = False) As Action(Of Form)
        Return Sub(f)
                   Dim a = CType(f, AccountForm)
                   a.TextUser.Text = user
                   a.TextLogin.Text = login
                   a.TextPassword.Text = password
                   a.CheckBaseAdmin.Checked = baseAdmin
                   a.OK_Button.PerformClick()
               End Sub
    End Function

    ''' <summary>File/New: the folder dialog's OK takes dir, the password is typed twice.</summary>
    Private Function NewDatabase(password As String) As InstantForm
        Directory.CreateDirectory(dir)
        Dim p As New InstantForm()
        forms.Add(p)
        PreferencesMgnt.ChangePrefsDirectory(dir)
        LogEventManagement.ChangeLogDirectory(dir & "Log")
        p.defaultDataBase = Nothing
        p.Show()
        p.defaultMainDir = dir
        Dim clickOk As Action(Of Form) = Sub(f) AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
        Using Answers(clickOk, Typed(password), Typed(password))
            Assert.True(CBool(Run(p, "NewDataBase")))
        End Using
        Return p
    End Function

    Private Shared Function UserNode(p As InstantForm) As TreeNode
        Return p.TreeViewDatabase.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "User")
    End Function

    Private Function Reopen(p As InstantForm, answer As Action(Of Form), ParamArray more() As Action(Of Form)) As Boolean
        Assert.True(CBool(Run(p, "CloseDataBase")))
        Using Answers({answer}.Concat(more).ToArray())
            Return CBool(Run(p, "OpenDataBase", dir))
        End Using
    End Function

    <Fact>
    Public Sub NewDatabaseIsWrittenAndOpenLetsOnlyTheRightAdministratorPasswordIn()
        Dim p = NewDatabase("Pw1234")
        Assert.Equal(dir & "Instant.xml", p.defaultDataBase)
        Assert.True(File.Exists(dir & "Activities.xml"))
        Assert.Contains("Tag=""Pw1234""", File.ReadAllText(dir & "Instant.xml"))

        ' A new database in the same folder whose confirmation differs keeps the existing one.
        Dim clickOk As Action(Of Form) = Sub(f) AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
        Using Answers(clickOk, Typed("Other1"), Typed("Other2"), Ok)
            Assert.False(CBool(Run(p, "NewDataBase")))
        End Using
        Assert.Contains("Tag=""Pw1234""", File.ReadAllText(dir & "Instant.xml"))
        Assert.True(p.TabControlMain.Visible)

        ' Wrong password: the program's message is answered and the database stays closed.
        Assert.False(Reopen(p, Login(Nothing, "wrong", True), Ok))
        Assert.Equal(0, p.TreeViewDatabase.Nodes.Count)

        Using Answers(Login(Nothing, "Pw1234", True))
            Assert.True(CBool(Run(p, "OpenDataBase", dir)))
        End Using
        Assert.True(CBool(Field(p, "modeAdministrator")))
        Assert.True(p.TreeViewActivity.Nodes.Count > 0)
        ' Opening made the automatic backups into the default backup folder.
        Assert.True(File.Exists(dir & "Backup" & Path.DirectorySeparatorChar & "1_Instant_bak.xml"))
        Assert.True(File.Exists(dir & "Backup" & Path.DirectorySeparatorChar & "Instant_bak_" & Format(Now.Month, "00") & ".xml"))
    End Sub

    <Fact>
    Public Sub RecentFileMenuReopensTheNewDatabase()
        Dim p = NewDatabase("")
        Assert.True(p.FileMenuRecentFile1.Available)
        Using Answers(Login(Nothing, "x", True))
            p.FileMenuRecentFile1.PerformClick()
        End Using
        Assert.Equal(dir & "Instant.xml", p.defaultDataBase)
        Assert.True(p.TreeViewActivity.Nodes.Count > 0)
    End Sub

    <Fact>
    Public Sub OpenLastFileOptionReopensTheDatabaseAtTheNextStart()
        Dim p = NewDatabase("")
        ' Each click toggles the option and stores the open database's folder.
        Run(p, "ButtonStatusOpenLastFile_Click", Nothing, EventArgs.Empty)
        If Not p.ButtonStatusOpenLastFile.Checked Then Run(p, "ButtonStatusOpenLastFile_Click", Nothing, EventArgs.Empty)
        Assert.Equal(dir.TrimEnd(Path.DirectorySeparatorChar), PreferencesMgnt.GetPreferences("LastDatabase", "").TrimEnd(Path.DirectorySeparatorChar))

        Dim p2 As New InstantForm()
        forms.Add(p2)
        PreferencesMgnt.ChangePrefsDirectory(dir)
        Using Answers(Login(Nothing, "x", True))
            p2.Show()
        End Using
        Assert.Equal(dir & "Instant.xml", p2.defaultDataBase)
        Assert.True(p2.TreeViewActivity.Nodes.Count > 0)
    End Sub

    <Fact>
    Public Sub AccountsNeedAPasswordAndGiveTheUserHisOwnActivityFileAndRights()
        Dim p = NewDatabase("Pw1234")
        Run(p, "DisplayAccount", UserNode(p), True)

        ' Added through AccountForm without a password: saving is refused with the program's message.
        Using Answers(Account("Bob Smith", "bob", ""), Ok)
            Run(p, "ButtonAccountAdd_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(1, p.ListViewAccount.Items.Count)
        Using Answers(Ok)
            Run(p, "ButtonAccountSave_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.DoesNotContain("bob", File.ReadAllText(dir & "Instant.xml"))

        ' Changed through AccountForm with a password, duplicated, then saved.
        p.ListViewAccount.Items(0).Selected = True
        Using Answers(Account("Bob Smith", "bob", "secret"))
            Run(p, "ButtonAccountChange_Click", Nothing, EventArgs.Empty)
        End Using
        Run(p, "ButtonAccountDuplicate_Click", Nothing, EventArgs.Empty)
        Assert.Equal("bob double", p.ListViewAccount.Items(1).SubItems(1).Text)
        p.ListViewAccount.Items(0).Selected = False
        p.ListViewAccount.Items(1).Selected = True
        Using Answers(Yes)
            Run(p, "ButtonAccountDelete_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(1, p.ListViewAccount.Items.Count)
        ' A second user gets the base administration flag.
        Using Answers(Account("Ann", "ann", "pw", True))
            Run(p, "ButtonAccountAdd_Click", Nothing, EventArgs.Empty)
        End Using
        Run(p, "ButtonAccountSave_Click", Nothing, EventArgs.Empty)
        Assert.Contains("secret", File.ReadAllText(dir & "Instant.xml"))

        ' A wrong user password is refused; the right one opens the user's own activity file.
        Assert.False(Reopen(p, Login("bob", "nope"), Ok))
        Using Answers(Login("bob", "secret"))
            Assert.True(CBool(Run(p, "OpenDataBase", dir)))
        End Using
        Assert.False(CBool(Field(p, "modeAdministrator")))
        Assert.Equal(dir & "Activity-bob.xml", p.defaultActivityBase)
        Assert.True(File.Exists(dir & "Activity-bob.xml"))
        Assert.False(CBool(Run(p, "isRightToChangeList")))

        ' Profile page: a new name is saved in the user's file, a new password also in his account.
        Run(p, "DisplayProfile")
        ' Without a login, a matching confirmation still leaves OK off.
        p.TextProfileLogin.Text = ""
        p.TextProfilePassword.Text = "secret2"
        p.TextProfileConfirm.Text = "secret2"
        Assert.False(p.ButtonOkProfile.Enabled)
        p.TextProfileLogin.Text = "bob"
        p.TextProfileUser.Text = "Robert"
        p.TextProfilePassword.Text = "secret2"
        p.TextProfileConfirm.Text = "secret2"
        Run(p, "ButtonOkProfile_Click", Nothing, EventArgs.Empty)
        Assert.Contains("Robert", File.ReadAllText(dir & "Activity-bob.xml"))
        Assert.Contains("secret2", File.ReadAllText(dir & "Instant.xml"))

        ' The user with the flag may change the lists, still without the administrator's mode.
        Assert.True(Reopen(p, Login("ann", "pw")))
        Assert.False(CBool(Field(p, "modeAdministrator")))
        Assert.True(CBool(Run(p, "isRightToChangeList")))
    End Sub

    <Fact>
    Public Sub PropertyPageSavesTheTitleAndRefusesAMismatchedConfirmation()
        Dim p = NewDatabase("Pw1234")
        Run(p, "DisplayProperties")
        p.TextPropertyTitle.Text = "Team base"
        Run(p, "ToolNotePropertyDate_Click", Nothing, EventArgs.Empty)
        Assert.True(p.ButtonOkProperty.Enabled)
        Run(p, "ButtonOkProperty_Click", Nothing, EventArgs.Empty)
        Assert.Contains(">Team base<", File.ReadAllText(dir & "Instant.xml"))
        Assert.Contains(Now.ToShortDateString, File.ReadAllText(dir & "Instant.xml"))

        ' A confirmation that differs keeps OK off, and saving anyway shows the program's message.
        p.TextPropertyPassword.Text = "NewPass9"
        Assert.False(p.ButtonOkProperty.Enabled)
        p.TextPropertyTitle.Text = "Other"
        Using Answers(Ok)
            Run(p, "ButtonOkProperty_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.DoesNotContain("NewPass9", File.ReadAllText(dir & "Instant.xml"))
    End Sub

    <Fact>
    Public Sub PasswordStrengthGrowsWithLengthAndCharacterKinds()
        Assert.Equal(CryptMgt.PasswordAdvisor.PasswordScore.Blank, CryptMgt.PasswordAdvisor.CheckStrength(""))
        Assert.Equal(CryptMgt.PasswordAdvisor.PasswordScore.VeryWeak, CryptMgt.PasswordAdvisor.CheckStrength("abc"))
        Assert.Equal(CryptMgt.PasswordAdvisor.PasswordScore.Weak, CryptMgt.PasswordAdvisor.CheckStrength("abcd"))
        Assert.Equal(CryptMgt.PasswordAdvisor.PasswordScore.Strong, CryptMgt.PasswordAdvisor.CheckStrength("abcdef12"))
        Assert.Equal(CryptMgt.PasswordAdvisor.PasswordScore.VeryVeryStrong, CryptMgt.PasswordAdvisor.CheckStrength("Abcdef12!x"))
        ' Twelve characters count twice as much as six, and the scale still ends at VeryVeryStrong.
        Assert.Equal(CryptMgt.PasswordAdvisor.PasswordScore.VeryStrong, CryptMgt.PasswordAdvisor.CheckStrength("Abcdefghijkl"))
        Assert.Equal(CryptMgt.PasswordAdvisor.PasswordScore.VeryVeryStrong, CryptMgt.PasswordAdvisor.CheckStrength("Abcdef12!xyz"))
    End Sub

    <Fact>
    Public Sub AdminOptionsAreSavedAndOpeningRotatesThatManyBackups()
        Dim p = NewDatabase("")
        Run(p, "DisplayAdminOptions", Nothing, True)
        p.AdminOptionCheckAutoBackup.Checked = True
        ' Monthly backups switched on and then off again are off.
        p.AdminOptionCheckAutoBackupMonth.Checked = True
        Run(p, "AdminOptionButtonOk_Click", Nothing, EventArgs.Empty)
        Assert.True(LanguageMgnt.currentLanguage.backupMonth)
        p.AdminOptionNumberAutoBackup.Value = 2
        p.AdminOptionCheckAutoBackupMonth.Checked = False
        p.AdminOptionBackupFolderText.Text = dir & "bk"
        Run(p, "AdminOptionButtonOk_Click", Nothing, EventArgs.Empty)
        Assert.False(LanguageMgnt.currentLanguage.backupMonth)
        Dim saved = File.ReadAllText(dir & "Instant.xml")
        Assert.Contains("<AdminOptionNumberAutoBackup", saved)
        Assert.Contains("Tag=""" & dir & "bk""", saved)

        ' No password: the administrator gets in with any password.
        For i As Integer = 1 To 3
            Assert.True(Reopen(p, Login(Nothing, "x", True)))
        Next
        Dim bk = dir & "bk" & Path.DirectorySeparatorChar
        Assert.True(File.Exists(bk & "1_Instant_bak.xml"))
        Assert.True(File.Exists(bk & "2_Instant_bak.xml"))
        Assert.False(File.Exists(bk & "3_Instant_bak.xml"))
        Assert.Empty(Directory.GetFiles(bk, "Instant_bak_*"))
    End Sub

    <Fact>
    Public Sub DisplayOptionsAreSavedAndTheTimerClosesTheDatabase()
        Dim p = NewDatabase("")
        p.DatabaseOptionFontLarge.Checked = True
        p.DatabaseOptionCheckAutoClose.Checked = True
        p.DatabaseOptionDurationAutoClose.Value = 2
        Run(p, "DatabaseOptionButtonOk_Click", Nothing, EventArgs.Empty)
        Assert.Contains("<DatabaseOptionFontLarge", File.ReadAllText(dir & "Activities.xml"))
        Assert.Equal(14, CInt(p.TreeViewActivity.Font.Size))

        p.TimerInstant.Tag = 0
        Run(p, "TimerInstant_Tick", Nothing, EventArgs.Empty)
        Assert.True(p.TreeViewDatabase.Nodes.Count > 0)
        Run(p, "TimerInstant_Tick", Nothing, EventArgs.Empty)
        Assert.Equal(0, p.TreeViewDatabase.Nodes.Count)
        Assert.Null(p.defaultDataBase)
    End Sub

    <Fact>
    Public Sub CloseAndExitAskFirstWhenSomethingIsUnsaved()
        Dim p = NewDatabase("")
        p.ButtonStatusAlert.Enabled = True
        ' Exit answered No asks once and keeps the program and its database
        Dim asked As Integer = 0
        Dim answerNo As Action(Of Form) = Sub(f)
                                              asked += 1
                                              f.DialogResult = DialogResult.No
                                          End Sub
        Using Answers(answerNo, answerNo)
            Assert.False(CBool(Run(p, "EndProgram")))
        End Using
        Assert.Equal(1, asked)
        Assert.False(p.IsDisposed)
        Assert.True(p.TreeViewDatabase.Nodes.Count > 0)
        Using Answers(Yes)
            Assert.True(CBool(Run(p, "CloseDataBase")))
        End Using
        Assert.Equal(0, p.TreeViewDatabase.Nodes.Count)
    End Sub

End Class
