Imports System.IO
Imports LibraryGlobal.AppMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.FileSystem
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.TreeMgnt
Imports LibraryGlobal.TreeViewXmlMgnt
Imports LibraryGlobal.CipherMgnt
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.StringMgnt

Partial Public Class InstantForm
    Inherits Form

#Region "Database management"
    ''' <summary>
    ''' Returns True only when a row of ListViewAccount matches both the login and the password. The
    ''' rows are scanned only after DisplayAccount returns True for the first user-icon node under
    ''' the root of TreeViewDatabase. On a match it fills currentCredential and currentRights, which
    ''' CheckDatabaseAccess relies on for non-administrator logins. A blank login, a failed
    ''' DisplayAccount, no matching row, or an exception all leave the result False.
    ''' </summary>
    Private Function CheckUserCredentials(ByVal theLogin As String, Optional ByVal thePassword As String = Nothing) As Boolean

        CheckUserCredentials = False
        Try

            ' A blank or whitespace-only login skips the lookup and returns False without logging
            ' anything.
            If Len(Trim(theLogin)) > 0 Then
                If DisplayAccount(SearchNodeChildImage(cIcoUser, TreeViewDatabase.Nodes(0), False), False) Then
                    Dim theListViewItem As ListViewItem
                    For Each theListViewItem In ListViewAccount.Items
                        ' Rows with fewer than three subitems have no password column, so they are
                        ' skipped rather than failing on Item(2).
                        If theListViewItem.SubItems.Count >= 3 Then
                            ' With VB string equality, a password left as Nothing compares equal
                            ' to an empty password cell. Calling without a password therefore
                            ' matches accounts whose password column is empty.
                            If theListViewItem.SubItems.Item(1).Text = theLogin And theListViewItem.SubItems.Item(2).Text = thePassword Then
                                ' Credential layout is login]|[password]|[row text, so login u1
                                ' with password pw on row R gives u1]|[pw]|[R. CheckDatabaseAccess
                                ' and NewDataBase build the same three-part layout.
                                currentCredential = theLogin & "]|[" & thePassword & "]|[" & theListViewItem.Text
                                currentRights = Nothing
                                If theListViewItem.SubItems.Count >= 4 Then
                                    Dim i As Integer
                                    ' Rights are read from subitem 4 upward. With exactly four
                                    ' subitems the loop does not run and currentRights stays
                                    ' Nothing. Each right is followed by the separator, so
                                    ' subitems 4 and 5 holding r1 and r2 build r1]|[r2]|[ before
                                    ' RemoveLastStr is applied with that separator.
                                    For i = 4 To theListViewItem.SubItems.Count - 1            'set ownership of activity according to user rights
                                        currentRights &= theListViewItem.SubItems.Item(i).Text & "]|["
                                    Next
                                    currentRights = RemoveLastStr(currentRights, "]|[")
                                End If
                                CheckUserCredentials = True
                                Exit Function
                            End If
                        End If
                    Next
                    ' Reached when no row matched; the function still returns False.
                    logIt("Unable to find user account in list: " & theLogin)
                    Exit Function
                End If

                ' Reached when DisplayAccount returned False, so no row was compared.
                logIt("Unable to access user account list: " & theLogin)
                Exit Function
            End If
        Catch ex As Exception
            addError("Instant- checking current user credentials operation failed: " & theLogin & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Decides whether the database in databaseDir may be opened and in which mode.
    ''' DisplayProperties must first succeed for the property node, because the stored password and
    ''' title are then read from TextPropertyPassword and TextPropertyTitle. The login dialog starts
    ''' with the current system user name. The administrator path enables admin widgets, while the
    ''' account path goes through CheckUserCredentials and disables them. Any refusal shows or logs
    ''' a message and returns False; OpenDataBase then closes the database.
    ''' </summary>
    Private Function CheckDatabaseAccess(Optional ByVal databaseDir As String = Nothing) As Boolean

        CheckDatabaseAccess = False
        Try
            logIt("Instant- Checking database access: " & databaseDir)
            If DisplayProperties(SearchNodeChildImage(cIcoProperty, TreeViewDatabase.Nodes(0), False), cIcoProperty) Then
                Dim theUser As String = GetUserName()
                Dim thePassword As String = Nothing
                ' cancelled starts True. If it is still True after the dialog, the administrator
                ' branch below is taken, just as when the administrator name from GetMessage(75)
                ' is typed.
                Dim cancelled As Boolean = True
                If DialogTextLogin(theUser, thePassword, databaseDir, , , cancelled) Then
                    ' Credentials and rights are cleared before either branch, so a refused
                    ' attempt leaves none set from an earlier login.
                    currentCredential = Nothing
                    currentRights = Nothing
                    If cancelled Or theUser = GetMessage(75) Then           'default administrator 
                        ' An empty stored password admits any typed password on the administrator
                        ' path.
                        If TextPropertyPassword.Text = thePassword Or Len(TextPropertyPassword.Text) <= 0 Then       'checking password
                            GUIadminEnable(True)                               'Enable administrator widgets
                            ' For the administrator the third credential field is the database
                            ' title, not an account row text.
                            currentCredential = theUser & "]|[" & thePassword & "]|[" & TextPropertyTitle.Text
                            CheckDatabaseAccess = True
                            Exit Function
                        Else                            'wrong password
                            DialogMessage(GetFormMessage(theFormName, 30) & "[BR][TAB]" &
                                          databaseDir & "[BR][BR]" &
                                          GetFormMessage(theFormName, 31))
                        End If
                    Else
                        If CheckUserCredentials(theUser, thePassword) Then
                            GUIadminEnable(False) 'Disable administrator widgets
                            CheckDatabaseAccess = True
                            Exit Function
                        Else
                            DialogMessage(GetFormMessage(theFormName, 30) & "[BR][TAB]" &                 'error on data base file
                                          databaseDir & "[BR][BR]" &
                                          GetFormMessage(theFormName, 32) & "[BR][TAB]" &
                                          theUser)
                        End If
                    End If
                Else
                    ' DialogTextLogin returned False: the refusal is only logged and no message
                    ' box is shown.
                    logIt(GetFormMessage(theFormName, 30) & "[BR][TAB]" &
                          databaseDir & "[BR][BR]" &
                          GetFormMessage(theFormName, 33))
                End If

            Else
                ' The property node could not be displayed, so no login was attempted. The
                ' directory is appended after | for the error list.
                addError(GetFormMessage(theFormName, 30) & "[BR][TAB]" &
                              databaseDir & "[BR][BR]" &
                              GetFormMessage(theFormName, 34) &
                              "|" & databaseDir)
            End If
        Catch ex As Exception
            addError("Instant- checking database access operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Creates a fresh database in a chosen folder. It deletes any Instant.xml there, builds the
    ''' default tree with the chosen password and saves it as administrator. It then registers the
    ''' folder as recent and rebuilds and saves the activity file. The result is the outcome of the
    ''' activity save; cancelling the folder dialog, a password mismatch or a failed admin save all
    ''' return False.
    ''' </summary>
    Private Function NewDataBase() As Boolean
        NewDataBase = False
        Try
            Dim selectedDir As String = DialogFolderSelect(GetFormMessage(theFormName, 12), Environment.SpecialFolder.Desktop, defaultMainDir, traceActivity:=logActivity)

            Dim theNewFile As String
            If Len(selectedDir) > 0 Then
                ' Unlike OpenDataBase, CheckPath is not applied here, so selectedDir must already
                ' end with a path separator for the file to land inside the folder.
                theNewFile = selectedDir & "Instant.xml"

                ' An empty password skips confirmation. A non-empty one must be typed twice
                ' identically, otherwise message 19 is shown and the function exits before any
                ' file is deleted.
                Dim thePassword = DialogText(GetFormMessage(theFormName, 18), selectedDir, , True, , True, , False)
                If Len(thePassword) > 0 Then
                    If DialogText(GetFormMessage(theFormName, 19), selectedDir,, True,, True,, False) <> thePassword Then
                        DialogMessage(GetFormMessage(theFormName, 19))
                        Exit Function
                    End If
                End If
                ' The tab control is shown again only at the end of the success path.
                TabControlMain.Visible = False
                ' File.Delete does not throw when the file is absent, so a brand-new folder goes
                ' straight through.
                File.Delete(theNewFile)                                         'delete file if exist

                Busy("Building new Main Database... " & selectedDir)
                DefaultDataTree(True, thePassword)
                ' Administrator credential for a new database: machine PC1, domain D and user u
                ' give a third field of PC1:D/u.
                currentCredential = GetMessage(75) & "]|[" & thePassword & "]|[" & Environment.MachineName & ":" & Environment.UserDomainName & "/" & Environment.UserName
                ' The new file name is passed explicitly because defaultDataBase is only pointed
                ' at it afterwards, by AddRecentDatabase.
                If SaveDatabaseAdmin(theNewFile) Then
                    defaultMainDir = selectedDir
                    SplitTreeData.Visible = True
                    AddRecentDatabase(theNewFile)
                    SetActivityButtons()

                    Dim defaultActivityFile As String = defaultActivityBase
                    ' The existing default activity file is removed so the activity tree is
                    ' rebuilt and saved from scratch by the next two calls.
                    File.Delete(defaultActivityFile)                             'delete existing default activity file
                    AddUserDataInTree(SearchNodeChildImage(cIcoMain, TreeViewActivity.Nodes(0), False))
                    NewDataBase = SaveDatabaseActivity()

                    GUImainEnable(True)
                    TabControlMain.Visible = True
                End If
            Else
                logIt("Building new database operation cancelled.")
            End If
        Catch ex As Exception
            addError("Instant- building new database operation failed." & "|" & ex.Message)
        Finally
            ' Runs on every path, including a cancelled folder selection, so the status label and
            ' busy state are always reset.
            LabelStatusDir.Text = defaultMainDir
            logIt("End of database building.")
            NotBusy()
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the recent entry can be used. In the directory case that means the
    ''' directory exists. In the file case the check is reversed: True means the file does not
    ''' exist. On every other outcome the user is told, and the entry is removed from the recent
    ''' list and the list reloaded.
    ''' </summary>
    Private Function CheckExistRecentDatabase(theRecentFile As String, Optional ByVal isDirectory As Boolean = False) As Boolean
        CheckExistRecentDatabase = False
        Try
            Dim theFile As String = GetRecentFile(theRecentFile)            'get full recent file path
            Select Case isDirectory
                Case True
                    If Directory.Exists(theFile) Then                         'directory exists
                        CheckExistRecentDatabase = True
                        Exit Function
                    End If
                Case False
                    If Not File.Exists(theFile) Then                         'file does not exist
                        CheckExistRecentDatabase = True                         'no database to open
                        Exit Function
                    End If
            End Select
            ' Reached when the directory is missing, or when the file exists in the file case. IIf
            ' yields an Object, hence the ToString.
            logIt("Unable to open non existing " & IIf(isDirectory, "dir: ", "file/dir: ").ToString() & theRecentFile)
            DialogMessage(GetFormMessage(theFormName, 36) & ControlChars.CrLf & ControlChars.CrLf & GetRecentFile(theRecentFile, False))
            RemoveRecentFile(theRecentFile)                                 'suppress non-existent recent file
            LoadRecentFiles(Me)                                             'update list of recent files
        Catch ex As Exception
            addError("Instant- checking exist recent database operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Opens a database from a recent-files entry, whose first three characters are dropped before
    ''' every use. The recent list holds directories (see AddRecentDatabase), hence isDirectory
    ''' True. If CloseDataBase refuses because the user declined to discard, nothing is opened.
    ''' </summary>
    Private Function OpenDataBaseRecent(theRecentFile As String) As Boolean
        OpenDataBaseRecent = False
        Try
            If CheckExistRecentDatabase(theRecentFile.Substring(3), True) Then              'recentfile nvolves full data path
                If CloseDataBase() Then
                    Dim theRecentDir As String = GetRecentFile(theRecentFile.Substring(3))            'get full recent file path
                    If Not OpenDataBase(theRecentDir) Then
                        logIt("Unable to get the recent database path and file information: " & theRecentFile.Substring(3))
                        ' A failed open is followed by a second close so the form returns to its
                        ' empty state.
                        CloseDataBase()
                    Else
                        logIt("Successful opening recent database: " & theRecentFile.Substring(3))
                        OpenDataBaseRecent = True
                    End If
                Else
                    logIt("Unable to close correctly the current database")
                End If
            End If
        Catch ex As Exception
            addError("Instant- opening recent database operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Records a database file as most recent. Its folder, normalised by CheckPath, becomes
    ''' defaultMainDir, and the file becomes defaultDataBase. Only the folder is added to the recent
    ''' list and stored in the Global preferences under cTagLastDatabase, which is why recent
    ''' entries are checked as directories.
    ''' </summary>
    Private Sub AddRecentDatabase(recentDB As String)
        Try
            Dim mainDir As String = CheckPath(Path.GetDirectoryName(recentDB))
            defaultMainDir = mainDir
            defaultDataBase = recentDB
            AddRecentFile(mainDir, Me)
            SetPreferences(cTagLastDatabase, mainDir, "Global")             'store  Top of Main directory in Global
        Catch ex As Exception
            addError("Instant- adding recent database operation failed: " & recentDB & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only constructs a TreeXmlMgnt bound to TreeViewDatabase when defaultDataBase exists. No
    ''' SetFile or LoadDataToTree call is made here, so True means the file exists and construction
    ''' did not throw.
    ''' </summary>
    Private Function LoadMainDatabaseToTree() As Boolean
        LoadMainDatabaseToTree = False

        Dim TreeFile As TreeXmlMgnt = Nothing
        Try
            If File.Exists(defaultDataBase) Then
                TreeFile = New TreeXmlMgnt(TreeViewDatabase, logActivity)       'load databases to tree 
                If TreeFile IsNot Nothing Then LoadMainDatabaseToTree = True
            End If
        Catch ex As Exception
            addError("Instant- loading database operation failed." & "|" & ex.Message)
        Finally
            TreeFile = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Binds theTree to databaseFile, then runs SetFile and LoadDataToTree. It returns the
    ''' TreeXmlMgnt when both succeed and Nothing when the tree is Nothing, the file is absent, or
    ''' either step fails. The Busy state started here is ended by the caller; OpenDataBase does so
    ''' in its Finally.
    ''' </summary>
    Private Function LoadDatabaseToTree(ByRef theTree As TreeView, databaseFile As String) As TreeXmlMgnt
        LoadDatabaseToTree = Nothing

        Dim TreeFile As TreeXmlMgnt = Nothing
        Try
            If theTree Is Nothing Then                          'error tree was not created
                Exit Function
            End If

            If File.Exists(databaseFile) Then
                logIt("Instant- Opening database: " & databaseFile)
                TreeFile = New TreeXmlMgnt(theTree, logActivity)       'load databases to tree 
                If TreeFile IsNot Nothing Then
                    Busy(GetFormMessage(theFormName, 55))
                    ' A SetFile failure is shown to the user; a LoadDataToTree failure below only
                    ' goes to the error list.
                    If Not TreeFile.SetFile(databaseFile, True) Then
                        DialogMessage(GetFormMessage(theFormName, 35))
                        TreeFile = Nothing
                        Exit Function
                    End If

                    If Not TreeFile.LoadDataToTree() Then
                        addError("Instant- opening database operation failed." & "|" & databaseFile)
                        TreeFile = Nothing
                        Exit Function
                    End If
                End If
            End If

        Catch ex As Exception
            addError("Instant- loading database operation failed: " & databaseFile & "|" & ex.Message)
        Finally
            ' Every exit, including the Exit Function branches, passes through here. The function
            ' therefore returns whatever TreeFile holds, and the failure branches clear it first.
            LoadDatabaseToTree = TreeFile
        End Try
    End Function
    ''' <summary>
    ''' Opens the Instant.xml of theDir. It loads the file into TreeViewDatabase, records it as
    ''' recent and checks the login. On refusal it closes everything again; on success it ensures an
    ''' activity file exists and loads it into TreeViewActivity. It then restores backup and display
    ''' options from the trees, runs the configured backups and selects the default project node. It
    ''' returns True once the login has been accepted, even if later steps report errors.
    ''' </summary>
    Private Function OpenDataBase(ByVal theDir As String) As Boolean
        OpenDataBase = False
        Dim TreeFile As TreeXmlMgnt = Nothing
        Try

            Dim mainNode As TreeNode

            ' An empty or missing directory stops before any widget or error list is touched.
            If Len(theDir) <= 0 Then
                addError("Instant- unable to open empty database filename.")
                Exit Function
            End If

            If Not Directory.Exists(theDir) Then
                addError("Instant- opening this database operation failed. Directory does not exist." & "|" & theDir)
                Exit Function
            End If

            TabControlMain.Visible = False
            ' The error list is reset here so ButtonStatusError at the end reflects only errors
            ' raised while opening.
            theErrorList.initErrorList()             '------------------- reinit error list
            ButtonStatusError.Enabled = False

            Dim databaseFile As String = CheckPath(theDir) & "Instant.xml"
            TreeFile = LoadDatabaseToTree(TreeViewDatabase, databaseFile)    'load database to Main tree & Activity tree
            If TreeFile Is Nothing Then
                DialogMessage(GetFormMessage(theFormName, 37) & databaseFile)        'unable to load data from file
            Else
                If TreeViewDatabase.Nodes.Count > 0 Then

                    GUIadminEnable(False)                               'force mode user ----> must be done before checking user credential 

                    ' Done before the login check so defaultDataBase and defaultMainDir already
                    ' point at this database; CloseDataBase clears defaultDataBase again if access
                    ' is refused.
                    AddRecentDatabase(databaseFile)                     'update recent database file

                    If Not CheckDatabaseAccess(theDir) Then             'check user credential
                        CloseDataBase()
                        Exit Function
                    End If

                    OpenDataBase = True

                    GUImainEnable(True)
                    TreeViewDatabase.Nodes(0).Expand()
                    ' The administrator branch always saves a newly created default activity file,
                    ' while the user branch saves only if adding the default activity data
                    ' succeeded. Both branches create the file only when it does not exist yet.
                    If modeAdministrator Then                       'load Activity tree
                        SetActivityButtons()                        'enable button in Activity tree

                        If Not File.Exists(defaultActivityBase) Then
                            If Not AddDefaultDataTreeActivity(True) Then                    'add default activity data to tree
                                addError("Instant- adding default nodes Activity to tree operation failed." & "|" & defaultActivityBase)
                            End If
                            If Not SaveDatabaseActivity() Then
                                addError("Instant- saving Activities Database operation failed." & "|" & defaultActivityBase)
                            End If
                        End If
                    Else                                                    'modeUser
                        ' File dates of the main database are taken into datesDatabase here, as
                        ' SaveDatabaseAdmin does after a save.
                        GetFileDates(datesDatabase, defaultDataBase)        'get the date of file who will be modified to authorize saving
                        SetActivityButtons()                                'enable button in Activity tree

                        If Not File.Exists(defaultActivityBase) Then
                            If AddDefaultDataTreeActivity() Then                            'default data activity to be saved if no file exist (under a specified string to locate them easely) 
                                If Not SaveDatabaseActivity() Then                          'current user default experiments to save
                                    addError("Instant- saving User Activities Database operation failed." & "|" & defaultActivityBase)
                                End If
                            Else
                                addError("Instant- adding default data Activities to tree operation failed." & "|" & defaultActivityBase)
                            End If
                        End If
                    End If

                    ' TreeFile is reused for the activity file; a load failure is shown but does
                    ' not change the result.
                    TreeFile = LoadDatabaseToTree(TreeViewActivity, defaultActivityBase)    'load activity database file
                    If TreeFile Is Nothing Then
                        DialogMessage(GetFormMessage(theFormName, 37) & defaultActivityBase)            'unable to load data to tree
                    Else
                        TreeViewActivity.Nodes(0).Expand()
                        ' Only in administrator mode is user data added under the main activity
                        ' node.
                        If modeAdministrator Then AddUserDataInTree(SearchNodeChildImage(cIcoMain, TreeViewActivity.Nodes(0), False))
                    End If

                    SplitTreeData.Visible = True                    'display tree to the user

                    'recover option values
                    If SetBackupOptionValuesFromTree(TreeViewDatabase) Then
                        ' Backups run only when backup options were read from the tree; an empty
                        ' destination folder is recorded as an error instead.
                        If Len(AdminOptionBackupFolderText.Text) > 0 Then                   'backup menu

                            Busy("Backup...")
                            'auto backups
                            If AdminOptionCheckAutoBackup.Checked Then                     'option automatic backup ?
                                ' Rotating backups of both the main and activity files, keeping
                                ' the number set in AdminOptionNumberAutoBackup.
                                RotaBackupFile(defaultDataBase, AdminOptionNumberAutoBackup.Value, AdminOptionBackupFolderText.Text)
                                RotaBackupFile(defaultActivityBase, AdminOptionNumberAutoBackup.Value, AdminOptionBackupFolderText.Text)
                            End If
                            If AdminOptionCheckAutoBackupMonth.Checked Then               'option automatic backup at the end of the month ?
                                ' Month suffix is two digits: in March Format(3, "0#") gives 03,
                                ' so the suffix is _03.
                                BackupFile(defaultDataBase, "bak", True, False, AdminOptionBackupFolderText.Text, "_" & Format(Now.Month, "0#"))
                                BackupFile(defaultActivityBase, "bak", True, False, AdminOptionBackupFolderText.Text, "_" & Format(Now.Month, "0#"))   'backup at the end of each month
                            End If
                        Else
                            addError("Instant- unable to backup database files." & "|" & "Destination folder is empty.")
                        End If
                    End If

                    SetDisplayOptionValuesFromTree(TreeViewActivity)

                End If
            End If
            ' Also reached when the main file failed to load, so the tab control is never left
            ' hidden by this function except on an exception.
            TabControlMain.Visible = True                       'display the tree

            'Activate default project 
            mainNode = SearchNodeChildImage(cIcoMain, TreeViewActivity.Nodes(0), False)
            If mainNode IsNot Nothing Then
                ' Clearing the selection first means the assignment below is always a change of
                ' selection. The first project under the main node is chosen, or the main node
                ' itself when it has no children.
                TreeViewActivity.SelectedNode = Nothing
                If mainNode.Nodes.Count > 0 Then
                    TreeViewActivity.SelectedNode = mainNode.Nodes(0)
                Else
                    TreeViewActivity.SelectedNode = mainNode
                End If

                TreeViewActivity.Focus()
            End If
            LabelStatusDir.Text = defaultMainDir
            ' Enabled when errors were collected since the reset at the start of the open.
            ButtonStatusError.Enabled = theErrorList.stateErrorList()
        Catch ex As Exception
            addError("Instant- opening this database operation failed." & "|" & ex.Message)
        Finally
            TreeFile = Nothing
            ' Ends the busy state started here or in LoadDatabaseToTree, whatever path was taken.
            NotBusy(LabelStatusInfo)
        End Try
    End Function
    ''' <summary>
    ''' Asks for a folder, starting from defaultMainDir, and delegates to the overload. An empty
    ''' selection reaches the overload's empty-name check and is recorded as an error.
    ''' </summary>
    Private Function OpenDataBase() As Boolean
        OpenDataBase = False
        Try
            Dim selectedDir As String = DialogFolderSelect(GetFormMessage(theFormName, 12), Environment.SpecialFolder.Desktop, defaultMainDir, traceActivity:=logActivity)
            OpenDataBase = OpenDataBase(selectedDir)
        Catch ex As Exception
            addError("Instant- opening selected database operation failed." & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes theTree to theFile. It first stamps the hidden date node under the property root, or
    ''' under the profile root when no property root exists, with today's short date. The write runs
    ''' between StartOrStopLog(True) and StartOrStopLog(False). ButtonStatusAlert is enabled when
    ''' SaveUnderFile returns False, and CloseDataBase later asks before discarding in that state.
    ''' True means the write was attempted, not that it succeeded; an empty file name or an empty
    ''' tree returns False without writing.
    ''' </summary>
    Private Function SaveDataBase(ByRef theTree As TreeView, theFile As String) As Boolean
        SaveDataBase = False

        Dim TreeFile As TreeXmlMgnt = Nothing
        Try
            If theTree Is Nothing Then                          'error tree was not created
                Exit Function
            End If

            If Len(theFile) > 0 And theTree.Nodes.Count > 0 Then
                Busy()

                Dim Rootproperty As TreeNode = SelectRightRootNode(theTree, cIcoProperty)
                If Rootproperty Is Nothing Then Rootproperty = SelectRightRootNode(theTree, cIcoProfile)           'Profile (but for compatibility with older files (before 201507-1.0)

                If Rootproperty IsNot Nothing Then
                    Dim dateNode As TreeNode = SearchNodeChildImage(cIcoDate, Rootproperty, False)                  'search the date node (not visible)

                    If dateNode IsNot Nothing Then
                        ' Only the part before the first ]|[ is kept: a tag sig]|[old becomes
                        ' sig]|[ followed by today's date in the current culture's short pattern.
                        ' A tag without a separator is kept whole and gets the date appended after
                        ' a separator.
                        Dim sep() As String = Split(dateNode.Tag.ToString, "]|[")         'extract date signature
                        dateNode.Tag = sep(0) & "]|[" & Format(Now, Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern)       'update date
                    End If
                End If

                ' The error list is reset so the error button set in Finally reflects only this
                ' save.
                theErrorList.initErrorList()                                                                        '---- init error list
                ButtonStatusError.Enabled = False

                TreeFile = New TreeXmlMgnt(theFile, theTree, False)                                                 'save tree
                logIt("Start database saving: " & theFile)
                StartOrStopLog(True)                                                                                'start macro register
                ButtonStatusAlert.Enabled = Not TreeFile.SaveUnderFile()
                StartOrStopLog(False)                                                                               'stop macro register
                SaveDataBase = True
            End If

        Catch ex As Exception
            addError("Instant- saving database operation failed: " & theFile & "|" & ex.Message)
        Finally
            TreeFile = Nothing
            ButtonStatusError.Enabled = theErrorList.stateErrorList()
            NotBusy()
        End Try
    End Function
    ''' <summary>
    ''' Saves TreeViewDatabase to theFile when it is not blank, otherwise to defaultDataBase. After
    ''' a save, datesDatabase is refreshed from defaultDataBase.
    ''' </summary>
    Private Function SaveDatabaseAdmin(Optional ByVal theFile As String = Nothing) As Boolean

        SaveDatabaseAdmin = False
        Try
            If SaveDataBase(TreeViewDatabase, IIf(Len(Trim(theFile)) > 0, theFile, defaultDataBase).ToString) Then                   'Save data are transfered to activity tree
                GetFileDates(datesDatabase, defaultDataBase)

                SaveDatabaseAdmin = True
            Else
                logIt("Data are not saved in Admin Database file.")
            End If
        Catch ex As Exception
            addError("Instant- saving admin database operation failed: " & defaultDataBase & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Saves TreeViewActivity to defaultActivityBase through SaveDataBase, so the same date
    ''' stamping and alert handling apply.
    ''' </summary>
    Private Function SaveDatabaseActivity() As Boolean

        SaveDatabaseActivity = False
        Try
            Busy("Saving Activity Database...")
            If SaveDataBase(TreeViewActivity, defaultActivityBase) Then
                SaveDatabaseActivity = True
            Else
                logIt("Data are not saved in Admin Database file.")
            End If
        Catch ex As Exception
            addError("Instant- saving activity database operation failed: " & defaultActivityBase & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the form to its no-database state. If ButtonStatusAlert is enabled, meaning the last
    ''' save reported a failure, the user must confirm; declining returns False and leaves
    ''' everything loaded. Otherwise it clears paths, credentials, rights and file dates, disables
    ''' the activity and admin widgets, resets property, profile and option panels, and empties both
    ''' trees before showing the About view.
    ''' </summary>
    Private Function CloseDataBase() As Boolean
        CloseDataBase = False
        Try
            If ButtonStatusAlert.Enabled Then            'THERE is ALREADY a database loaded
                If Not DialogTrueFalse(GetFormMessage(theFormName, 14)) Then
                    Exit Function
                Else
                    ButtonStatusAlert.Enabled = False
                End If
            End If

            SplitTreeData.Visible = False

            defaultDataBase = Nothing
            defaultActivityBase = Nothing
            currentActivityNode = Nothing
            currentCredential = Nothing
            currentRights = Nothing
            ' Three default DateTime entries, matching the slots GetFileDates fills for the main
            ' database.
            datesDatabase = New DateTime() {Nothing, Nothing, Nothing}              'init modified date file

            ActivityBaseLabel.Text = Nothing
            ActivityBaseLabel.Enabled = False
            ActivityBaseButtonAdd.Enabled = False
            ActivityBaseButtonDelete.Enabled = False
            ActivityBaseButtonOption.Enabled = False
            ActivityBaseButtonUserAdd.Enabled = False
            ActivityBaseSeparator2.Visible = False
            ActivityBaseButtonUserAdd.Visible = False

            GUIadminEnable(False)
            'property nothing
            InitProperties()
            InitProfile()

            InitDisplayOptionsValue()
            InitBackupOptionsValue()

            'default about
            TreeViewDatabase.Nodes.Clear()
            ' Font size goes back to 11 while the current font family is kept.
            TreeViewDatabase.Font = New Font(TreeViewDatabase.Font.Name, 11)
            TreeViewDatabase.BackColor = Color.FromName("Window")

            'reinit activity
            TreeViewActivity.Nodes.Clear()
            TreeViewActivity.Font = New Font(TreeViewActivity.Font.Name, 11)
            TreeViewActivity.BackColor = Color.FromName("Window")

            GUImainEnable(False)
            DisplayAbout(True)
            ' With no database open, the status label shows the user's Documents folder instead of
            ' defaultMainDir.
            LabelStatusDir.Text = CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))

            CloseDataBase = True
        Catch ex As Exception
            addError("Instant- closing database operation failed." & "|" & ex.Message)
        End Try
    End Function

#End Region

End Class
