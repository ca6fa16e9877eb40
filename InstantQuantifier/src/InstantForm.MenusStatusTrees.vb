' Handles the main form's language and help menus, toolbar icons and status-strip buttons, and
' builds the activity tree. Each handler wraps its work in Try/Catch and reports failures through
' addError with an "Instant-" prefix and a "|" before the detail. Handlers that call Busy or raise
' stopTimer undo it in Finally, so the undo also runs on early exit or exception. Status toggles
' flip their own Checked state first and then store it with SetPreferences under the button's Name
' in the "Global" section, so the stored key follows the control name. AddDefaultDataTreeActivity
' rebuilds the activity tree and, in admin mode, calls AddUserDataInTree, which lists one node per
' Activity-*.xml file in defaultMainDir and checks each against ListViewAccount.
Imports System.IO
Imports LibraryGlobal.FileSystem
Imports LibraryGlobal.ListViewMgnt
Imports LibraryGlobal.AppMgnt
Imports LibraryGlobal.TreeMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.TreeViewXmlMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.PreferencesMgnt


Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form


    '************************************************************************************************************************************
    '*************************************               FORM MAIN MENUS  HANDELES                  *************************************
    '************************************************************************************************************************************
#Region "FORM MAIN MENUS  HANDELES"
    'AFFECTE UNE LANGUE PAR MENU
    Private Sub DisplayMenuItemListLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisplayMenuItemListLanguage.SelectedIndexChanged
        ' Every Exit Sub below still passes through Finally, so NotBusy(False) runs even when
        ' nothing was changed.
        Try
            Dim currentTitle As String
            ' With no language object nothing is done; an empty menu text is only logged, and the
            ' current country stays in force.
            If currentLanguage Is Nothing Then Exit Sub
            If Len(DisplayMenuItemListLanguage.Text) <= 0 Then
                'option annulé
                Call logIt("Set to empty Language. Use current: " & currentLanguage.currentCountry, False)
                Exit Sub
            End If
            ' Both trees have their selection moved to their first root node before relabelling;
            ' this indexes Nodes(0), so it relies on each tree having a root whenever a node is
            ' selected.
            If TreeViewDatabase.SelectedNode IsNot Nothing Then
                'first user data selection cleared
                TreeViewDatabase.SelectedNode = TreeViewDatabase.Nodes(0)
            End If
            If TreeViewActivity.SelectedNode IsNot Nothing Then
                'second activity selection cleared
                TreeViewActivity.SelectedNode = TreeViewActivity.Nodes(0)
            End If
            Busy(LabelStatusInfo, "Changing current language: " & DisplayMenuItemListLanguage.Text, False)
            ' The caption is saved here and restored after the reload, because ReadLabelWindow
            ' reloads every label in the window and the title would otherwise change with it.
            currentTitle = Me.Text
            ' On success the drop-down is closed and the stored "Language" value is
            ' currentLanguage.currentCountry as read after the call, not the raw menu text.
            If currentLanguage.SetCountryUsing(DisplayMenuItemListLanguage.Text, False) Then
                DisplayMenuItem.HideDropDown()
                Call SetPreferences("Language", currentLanguage.currentCountry, "Global")
                'reload all labels in this window
                If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                    Call addError("Instant- Unable to read new labels' language.|" & currentLanguage.currentCountry, False, False)
                End If
            Else
                Call addError("Instant- Unable to set new labels' language with: [" & DisplayMenuItemListLanguage.Text & "]|" & currentLanguage.currentCountry, True, False)
            End If
            Me.Text = currentTitle
        Catch ex As Exception
            Call addError("Instant- selecting language operation failed.|" & ex.Message, False, False)
        Finally
            NotBusy(False)
        End Try
    End Sub

    Private Sub HelpMenuItemInternetVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpMenuItemInternetVersion.Click
        Try
            Dim CheckVersion As String
            CheckVersion = "http://" & GetMessage(100, Nothing) & cWebProgramRelease
            ' A True result loads the history page in the embedded browser, switches to the info
            ' tab and shows the new-release label; otherwise the label is hidden and the running
            ' version is shown.
            If CheckNewVersionProgram(CheckVersion, Nothing, False) Then
                WebBrowserInfo.Navigate("http://" & GetMessage(100, Nothing) & cWebProgramHistory)
                CType(TabControlMain, TabControl).SelectedTab = TabPageInfo
                LabelNewRelease.Visible = True
                Call DialogMessage(GetFormMessage(theFormName, 40, Nothing), Nothing)
            Else
                LabelNewRelease.Visible = False
                Call DialogMessage(GetFormMessage(theFormName, 41, Nothing) & vbCrLf & String.Format("Version {0}.{1:00}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision), Nothing)
            End If
        Catch ex As Exception
            Call addError("Instant- opening release web page operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub HelpMenuItemInternetWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpMenuItemInternetWeb.Click
        Try
            ' Unlike the Help menu item, this opens the page in the system's default handler for
            ' http URLs rather than in the embedded browser.
            System.Diagnostics.Process.Start("http://" & GetMessage(100, Nothing) & cWebProgramLink)
        Catch ex As Exception
            Call addError("Instant- opening main web page operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub HelpMenuItemSystem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpMenuItemSystem.Click
        Try
            Busy(HelpMenuItemSystem.Text, False, False)
            ' The three system lookups are joined with line breaks, and the dialog title is the
            ' application title and version labels separated by a space.
            Call DialogMessageLong(GetSystemInformation() & vbCrLf & GetSystemMainBoardCard() & vbCrLf & GetSystemProcessor(), ApplicationTitle.Text & " " & ApplicationVersion.Text)
        Catch ex As Exception
            Call addError("Instant- display system information operation failed.|" & ex.Message, False, False)
        Finally
            NotBusy(False)
        End Try
    End Sub

    Private Sub HelpMenuItemHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpMenuItemHelp.Click
        Try
            ' Same three steps as the toolbar help icon: load the page, select the user-help
            ' sub-tab, then bring the info tab to the front.
            WebBrowserInfo.Navigate("http://" & GetMessage(100, Nothing) & cWebProgramLink)
            TabPageInfoManual.SelectedTab = TabPageUserHelp
            CType(TabControlMain, TabControl).SelectedTab = TabPageInfo
        Catch ex As Exception
            Call addError("Instant- opening help web page operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub HelpMenuItemAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpMenuItemAbout.Click
        Try
            DisplayAbout(True)
        Catch ex As Exception
            Call addError("Instant- opening about tab operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

#End Region


    '************************************************************************************************************************************
    '*************************************                IMAGE ICON MAIN MENUS  HANDELES           *************************************
    '************************************************************************************************************************************
#Region "IMAGE ICON MAIN MENU HANDELES"

    Private Sub ToolMainExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolMainExit.Click
        Try
            EndProgram()
        Catch ex As Exception
            Call addError("Instant- from icon exit program operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ToolMainNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolMainNew.Click
        Try
            ' A False result from NewDataBase is always followed by CloseDataBase, so a failed
            ' creation ends with the close routine.
            If Not NewDataBase() Then CloseDataBase()
        Catch ex As Exception
            Call addError("Instant- new database operation failed.|" & ex.Message, False, False)
        Finally
            ' NotBusy runs after both success and failure, clearing any busy state set during the
            ' database routines.
            NotBusy(False)
        End Try
    End Sub

    Private Sub ToolMainOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolMainOpen.Click
        Try
            ' Open also ends with NotBusy in Finally, so the busy display is cleared even if
            ' OpenDataBase throws.
            Call OpenDataBase()
        Catch ex As Exception
            Call addError("Instant- open database operation failed.|" & ex.Message, False, False)
        Finally
            NotBusy(False)
        End Try
    End Sub

    Private Sub ToolMainClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolMainClose.Click
        Try
            Call CloseDataBase()
        Catch ex As Exception
            Call addError("Instant- close database operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ToolMainHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolMainHelp.Click
        Try
            WebBrowserInfo.Navigate("http://" & GetMessage(100, Nothing) & cWebProgramLink)
            TabPageInfoManual.SelectedTab = TabPageUserHelp
            CType(TabControlMain, TabControl).SelectedTab = TabPageInfo
        Catch ex As Exception
            Call addError("Instant- opening information tab operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ToolMainAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolMainAbout.Click
        Try
            DisplayAbout(True)
        Catch ex As Exception
            Call addError("Instant- opening about tab operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

#End Region


    '************************************************************************************************************************************
    '*************************************               STATUS BOTTOM BUTTONS HANDELles            *************************************
    '************************************************************************************************************************************
#Region "STATUS BUTTON HANDELES"

    '-------------------------------CHECK TIMERS-------------------------------------------
    Private Sub TimerInstant_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerInstant.Tick
        Try
            ' Time parts are not zero-padded, so nine past five seconds after eight logs as
            ' "8:9:5".
            logIt("Timer checking: " & Now.Hour & ":" & Now.Minute & ":" & Now.Second, False)
            ' The timer's Tag is the tick counter; a Tag of Nothing converts to 0, so the first
            ' tick sets it to 1.
            TimerInstant.Tag = CType(TimerInstant.Tag, Integer) + 1
            ' With auto-close checked and a duration of 5, a counter starting at 1 reaches 5 on
            ' the fourth tick; the timer is then disabled, the counter reset to 1 and the database
            ' closed.
            If DatabaseOptionCheckAutoClose.Checked AndAlso CType(TimerInstant.Tag, Integer) >= DatabaseOptionDurationAutoClose.Value Then
                Call logIt("Database autoclosing due over time program inactivation: " & TimerInstant.Tag.ToString, False)
                TimerInstant.Enabled = False
                TimerInstant.Tag = 1
                Call CloseDataBase()
            End If
        Catch ex As Exception
            Call addError("Instant- checking time status operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonStatusAlert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStatusAlert.Click
        Try
            Call DialogMessage(GetFormMessage(theFormName, 42, Nothing), Nothing)
        Catch ex As Exception
            Call addError("Instant- status alert displaying operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonStatusError_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStatusError.Click
        Try
            ' stopTimer is raised for as long as the error list is displayed and cleared in
            ' Finally; the button afterwards stays enabled only while stateErrorList is True.
            stopTimer = True
            theErrorList.Display()
            ButtonStatusError.Enabled = theErrorList.stateErrorList
        Catch ex As Exception
            Call addError("Instant- displaying status Error operation failed.|" & ex.Message, False, False)
        Finally
            stopTimer = False
        End Try
    End Sub

    Private Sub ButtonStatusOpenLastFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStatusOpenLastFile.Click
        Try
            ' The new state is saved first under the button's name; the folder of defaultDataBase
            ' is saved after it.
            ButtonStatusOpenLastFile.Checked = Not ButtonStatusOpenLastFile.Checked
            Call SetPreferences(ButtonStatusOpenLastFile.Name.ToString, ButtonStatusOpenLastFile.Checked, "Global")
            ' The current database folder is stored on every toggle, whichever way the option is
            ' set.
            Call SetPreferences(cTagLastDatabase, IO.Path.GetDirectoryName(defaultDataBase), "Global")
        Catch ex As Exception
            Call addError("Instant- setting open last password file operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonStatusMyDocuments_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStatusMyDocuments.Click
        Try
            ' The Checked state before the click picks the branch: checked asks for a folder,
            ' starting at the current database folder when one is set and otherwise at the status
            ' label's folder.
            If ButtonStatusMyDocuments.Checked Then
                Dim myDir As String = LabelStatusDir.Text
                If Len(defaultDataBase) > 0 Then myDir = IO.Path.GetDirectoryName(defaultDataBase)
                myDir = DialogFolderSelect(Nothing, Environment.SpecialFolder.Desktop, myDir, True, logActivity)
                ' A cancelled dialog returns an empty string and leaves without changing the
                ' folder, the Checked state or the preferences.
                If Len(myDir) <= 0 Then Exit Sub
                defaultMainDir = CheckPath(myDir, False, Nothing)
            Else
                ' Unchecked resets the main folder to the user's Personal folder followed by the
                ' application title.
                defaultMainDir = CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.Personal), False, Nothing) & My.Application.Info.Title
            End If
            ' The result of either branch goes through CheckPath again before "Log" is appended to
            ' form the log folder.
            defaultMainDir = CheckPath(defaultMainDir, False, Nothing)
            'change log dir
            Call ChangeLogDirectory(defaultMainDir & "Log", False, Nothing)
            ' The Checked state is flipped only after the new folder is in place, then both the
            ' state and the folder are stored and the status label shows the folder.
            ButtonStatusMyDocuments.Checked = Not ButtonStatusMyDocuments.Checked
            Call SetPreferences(ButtonStatusMyDocuments.Name.ToString, ButtonStatusMyDocuments.Checked, "Global")
            Call SetPreferences("DefaultMainDirectory", defaultMainDir, "Global")
            LabelStatusDir.Text = defaultMainDir
        Catch ex As Exception
            Call addError("Instant- setting MyDocuments operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonStatusTraceActivate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStatusTraceActivate.Click
        Try
            ' logActivity mirrors the new state; the trace display button is enabled only while
            ' tracing, and StartOrStopLog receives the inverse flag.
            ButtonStatusTraceActivate.Checked = Not ButtonStatusTraceActivate.Checked
            logActivity = ButtonStatusTraceActivate.Checked
            ButtonStatusTraceDisplay.Enabled = logActivity
            Call StartOrStopLog(Not logActivity)
            Call SetPreferences(ButtonStatusTraceActivate.Name.ToString, ButtonStatusTraceActivate.Checked, "Global")
        Catch ex As Exception
            Call addError("Instant- setting trace activity operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonStatusTraceDisplay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStatusTraceDisplay.Click
        Try
            ' The timer is flagged off while the log is displayed and flagged back on in Finally,
            ' whether or not DisplayLog throws.
            stopTimer = True
            Call DisplayLog(False)
        Catch ex As Exception
            Call addError("Instant- display log status operation failed.|" & ex.Message, False, False)
        Finally
            stopTimer = False
        End Try
    End Sub

    Private Sub ButtonStatusBrowser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStatusBrowser.Click
        Try
            Dim BrowserPath As String = ""
            Dim defaultFileName As String
            ' After the flip, unchecked means a browser must be chosen; the dialog starts at the
            ' path kept in Tag and uses message 25 as the filter, or an all-files filter when that
            ' message is empty.
            ButtonStatusBrowser.Checked = Not ButtonStatusBrowser.Checked
            If Not ButtonStatusBrowser.Checked Then
                defaultFileName = GetMessage(25, Nothing)
                If ButtonStatusBrowser.Tag IsNot Nothing Then BrowserPath = ButtonStatusBrowser.Tag.ToString
                BrowserPath = DialogFileOpen(IIf(Len(defaultFileName) > 0, defaultFileName, "Internet Application (*.*)|*.*"), ".*", BrowserPath, GetMessage(10, Nothing), Nothing, False, False, True, True)
                ' A cancelled or missing file sets Checked back to True and clears the path, so
                ' the unchecked state is only kept with an existing file.
                If Not System.IO.File.Exists(BrowserPath) Then
                    ButtonStatusBrowser.Checked = True
                    BrowserPath = ""
                End If
            End If
            ' Tag is written on every click, so a click that ends checked stores an empty browser
            ' path.
            ButtonStatusBrowser.Tag = BrowserPath
            Call SetPreferences(ButtonStatusBrowser.Name.ToString, ButtonStatusBrowser.Checked, "Global")
            Call SetPreferences(cTagBrowser, ButtonStatusBrowser.Tag.ToString, "Global")
        Catch ex As Exception
            Call addError("Instant- setting default browser operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonStatusCheckRelease_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStatusCheckRelease.Click
        Try
            ButtonStatusCheckRelease.Checked = Not ButtonStatusCheckRelease.Checked
            Call SetPreferences(ButtonStatusCheckRelease.Name.ToString, ButtonStatusCheckRelease.Checked, "Global")
            ' The current date is stored on every toggle; in this custom format "/" is replaced by
            ' the current culture's date separator.
            Call SetPreferences(cTagCheckRelease, Format(Date.Now, "yyyy/MM/dd"), "Global")
        Catch ex As Exception
            Call addError("Instant- setting automatic release check operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub LabelStatusDir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LabelStatusDir.Click
        Try
            ' The status label's folder is opened through the shell only when it exists; otherwise
            ' the click does nothing.
            If IO.Directory.Exists(LabelStatusDir.Text) Then System.Diagnostics.Process.Start(LabelStatusDir.Text)
        Catch ex As Exception
            Call addError("Instant- opening default folder link operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

#End Region


    ' *********************************************************************************************************
    ' **********************************   TREEVIEW AND LISTVIEW FUNCTIONS ************************************
    ' *********************************************************************************************************
#Region "LOAD AND UPDATE TREEVIEW AND LISTVIEW"

    '-------------------------------TREEVIEWS LOADING-------------------------------------------
    Private Function LoadUserDataFromFileInTempTree(ByRef tempTreeView As TreeView, ByRef tempXmlDataTree As TreeXmlMgnt, ByVal theFile As String) As Boolean
        ' Returns True only when the file exists and both SetFile and LoadDataToTree succeed; a
        ' missing file is only logged, not added to the error list.
        LoadUserDataFromFileInTempTree = False
        Try
            If Not File.Exists(theFile) Then
                Call logIt("Unable to open user activities, data file does not exist: " & theFile, False)
                Exit Function
            End If
            'make sure is rebuild
            tempTreeView = New TreeView
            ' Both ByRef arguments are replaced with new objects on every call, and the new tree
            ' shares the form's ImageListTree so node image keys resolve.
            tempTreeView.ImageList = ImageListTree
            tempXmlDataTree = New TreeXmlMgnt(tempTreeView, logActivity)
            'add data to tree
            If tempXmlDataTree IsNot Nothing Then
                If tempXmlDataTree.SetFile(theFile, True, Nothing) Then
                    If tempXmlDataTree.LoadDataToTree(True) Then
                        LoadUserDataFromFileInTempTree = True
                    Else
                        Call addError("Instant- loading user activites file operation failed." & theFile & theFile, False, False)
                    End If
                Else
                    Call addError("Instant- setting user activites file operation failed." & theFile & theFile, False, False)
                End If
            Else
                Call addError("Instant- allocating data object operation failed." & theFile & theFile, False, False)
            End If
        Catch ex As Exception
            Call addError("Instant- loading user data in temporary tree operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Returns False when the root is Nothing, the activities node can't be found or created, or
    ''' the file listing returns Nothing.
    ''' </summary>
    Private Function AddUserDataInTree(ByRef theRoot As TreeNode) As Boolean
        Dim listFiles() As String
        Dim theNode, otherNode As TreeNode
        Dim theFile, theAccount As String
        Dim itemPos As Integer
        'add only user data in the tree
        AddUserDataInTree = False
        Try
            If theRoot Is Nothing Then Exit Function
            ' The activities node is found by its image key among the root's children and created
            ' only when missing.
            theNode = SearchNodeChildImage(cIcoActivities, theRoot, False, True)
            If theNode Is Nothing Then theNode = AddTreeNode(GetFormMessage(theFormName, 6, Nothing), theRoot, cIcoActivities, cIcoActivities, Nothing)
            If theNode Is Nothing Then Exit Function
            ' Children are cleared first so repeated calls rebuild the list instead of adding
            ' duplicates; a Nothing listing then leaves the node empty.
            Call DeleteChildrenTreeNode(theNode)
            listFiles = GetDirectoryFiles(defaultMainDir, "Activity-*.xml")
            If listFiles Is Nothing Then Exit Function
            'complete tree node
            For Each theFile In listFiles
                ' The account name drops the first Len(ActivityLabel) characters of the file name;
                ' with a 9-character label, "Activity-sales.xml" gives "sales", and any backslash
                ' is removed.
                theAccount = Replace(Mid(Path.GetFileNameWithoutExtension(theFile), Len(ActivityLabel) + 1), "\", "")
                otherNode = AddTreeNode(theAccount, theNode, cIcoUser, cIcoUser, theFile)
                If otherNode IsNot Nothing Then
                    ' The account list is filled on first need from the first user node under the
                    ' database tree's root.
                    If ListViewAccount.Items.Count <= 0 Then DisplayAccount(SearchNodeChildImage(cIcoUser, TreeViewDatabase.Nodes(0), False, True), False)
                    ' The account is searched in column 2 of the list; -1 marks the node with the
                    ' error icon, otherwise a non-empty item text is appended, giving "sales -
                    ' Sales team".
                    itemPos = SearchListVPositionValue(ListViewAccount, theAccount, 2, True, True, -1)
                    If itemPos = -1 Then
                        otherNode.ImageKey = cIcoUserError
                        otherNode.SelectedImageKey = cIcoUserError
                    Else
                        If Len(ListViewAccount.Items(itemPos).Text) > 0 Then otherNode.Text &= " - " & ListViewAccount.Items(itemPos).Text
                    End If
                End If
            Next
            ' The activities node is expanded and True returned only after every file has been
            ' added.
            theNode.Expand()
            AddUserDataInTree = True
        Catch ex As Exception
            Call addError("Instant- adding user data list in tree operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    Private Function AddDefaultDataTreeActivity(Optional ByVal adminMode As Boolean = False) As Boolean
        Dim rootNode, theNode As TreeNode
        AddDefaultDataTreeActivity = False
        Try
            'load user activities
            TreeViewActivity.Nodes.Clear()
            ' BeginUpdate follows the Clear and is paired with EndUpdate in Finally, so drawing
            ' resumes even after an early exit or exception.
            TreeViewActivity.BeginUpdate()

            'head node
            rootNode = TreeViewActivity.Nodes.Add(GetFormMessage(theFormName, 8, Nothing))
            ' A Nothing root leaves with False and an empty tree.
            If rootNode Is Nothing Then Exit Function
            rootNode.ImageKey = "Root"
            rootNode.SelectedImageKey = "Root"

            'profile activity label
            If Not adminMode Then AddTreeNode(GetFormMessage(theFormName, 10, Nothing), rootNode, cIcoProfile, Nothing, Nothing)
            'option activity label
            AddTreeNode(GetFormMessage(theFormName, 3, Nothing), rootNode, cIcoOption, Nothing, Nothing)
            'info activity label
            AddTreeNode(GetFormMessage(theFormName, 2, Nothing), rootNode, cIcoStat, Nothing, Nothing)
            'trash label
            AddTreeNode(GetFormMessage(theFormName, 5, Nothing), rootNode, cIcoTrash, Nothing, Nothing)

            'user accounts
            theNode = AddTreeNode(GetFormMessage(theFormName, IIf(adminMode, 8, 6), Nothing), rootNode, cIcoMain, Nothing, Nothing)
            ' Both modes add the own-data node under the main node; only admin mode also lists the
            ' per-user activity files under it.
            If theNode IsNot Nothing Then
                'STANDARD MODE TOUS USER DATA, ADMIN, OU PAR COMPTE
                If adminMode Then
                    AddTreeNode(GetFormMessage(theFormName, 7, Nothing), theNode, cIcoOwn, Nothing, Nothing)
                    'insert liste users data
                    AddUserDataInTree(theNode)
                Else
                    AddTreeNode(GetFormMessage(theFormName, 7, Nothing), theNode, cIcoOwn, Nothing, Nothing)
                End If
                theNode.Expand()
            End If

            If adminMode Then

            Else
                '---------------------------CREATION TOUS LES COMPTES DONC PROFILE-----------------------------------------
                'standard mode current login
                If Len(currentCredential) <= 0 Then currentCredential = GetUserName() & "]|[]|[" & System.Environment.MachineName & ":" & System.Environment.UserDomainName & "/" & System.Environment.UserName
                'create datas for profile
                LabelDateInfoCreateProfile.Text = Now.ToShortDateString
                LabelDateInfoChangeProfile.Text = Now.ToShortDateString
                ' currentCredential holds login, password and user separated by "]|["; the default
                ' "op]|[]|[PC1:DOM/op" gives login "op", an empty password and user "PC1:DOM/op".
                TextProfileUser.Text = Split(currentCredential, "]|[")(2).ToString
                TextProfileLogin.Text = Split(currentCredential, "]|[")(0).ToString
                TextProfilePassword.Text = Split(currentCredential, "]|[")(1).ToString
                ' Confirmation is set to the password so both fields match when the profile is
                ' first shown.
                TextProfileConfirm.Text = TextProfilePassword.Text
                'display profile information
                Call AddProfileValuesInTree(TreeViewActivity, Nothing, False)
            End If
            '---------------------------------------------------------------
            'al everything
            rootNode.Expand()
            ' True is returned only after the whole tree is built and the root expanded.
            AddDefaultDataTreeActivity = True
        Catch ex As Exception
            Call addError("Instant- building default activity data tree operation failed.|" & ex.Message, False, False)
        Finally
            ' EndUpdate runs on every path, including the early exit when no root node was
            ' created.
            TreeViewActivity.EndUpdate()
        End Try
    End Function

#End Region

End Class
