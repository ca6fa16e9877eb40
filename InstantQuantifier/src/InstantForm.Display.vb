' Fills the main form's panels from tree nodes and handles the form's lifecycle and its File and
' Display menu events. Nodes are found in TreeViewActivity, TreeViewDatabase or a tree loaded from
' a file by their image keys (cIcoMain, cIcoOwn, cIcoRadio). Their contents are pushed into
' DataGridActivity, ListViewAccount or the option controls, and then the matching tab of
' TabControlMain is brought forward. Every method catches its own exceptions and reports them
' through ErrorListMgnt instead of throwing. Shared state runs between methods:
' currentActivityNode is set by the display methods and read by the statistics update, and
' stopTimer keeps the Deactivate handler from starting the auto-close timer while a key or dialog
' is being handled.
Option Explicit On
Option Infer Off

Imports LibraryGlobal
Imports LibraryGlobal.cLanguage

Partial Public Class InstantForm
    Inherits Form

    ''' <summary>
    ''' Loads the user data file named in the node's Tag into a temporary tree and replaces the
    ''' node's children with read-only copies of that file's own activities, adding their rows to
    ''' the grid. Returns True only when the file loaded and its cIcoMain node was found. A missing
    ''' Tag, a failed load, a missing node or an exception all return False, and an exception may
    ''' leave the tree and grid partly changed.
    ''' </summary>
    Private Function DisplayUserActivities(theUserNode As TreeNode, Optional readOnlyMode As Boolean = True, Optional deleteBeforeAdding As Boolean = True, Optional displayTab As Boolean = True) As Boolean
        Dim theTreeView As TreeView = Nothing
        Dim theTreeViewMgnt As TreeViewXmlMgnt.TreeXmlMgnt = Nothing

        Dim resultLoad As Boolean = False
        Try
            ' This Return runs before Busy is shown, but the Finally still calls NotBusy.
            If theUserNode.Tag Is Nothing Then
                Return False
            End If
            Dim theFileName As String = theUserNode.Tag.ToString
            BusyMgnt.Busy("Data loading from file... " & theFileName,,)

            ' theTreeView starts as Nothing and is read right after this call, so the helper must
            ' fill it on success; if it does not, the NullReferenceException lands in the Catch
            ' and False is returned.
            If LoadUserDataFromFileInTempTree(theTreeView, theTreeViewMgnt, theFileName) Then
                Dim theFoundNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoMain, theTreeView.Nodes(0), False, True)
                If theFoundNode IsNot Nothing Then
                    ' Delete user activities from theUserNode
                    TreeMgnt.DeleteChildrenTreeNode(theUserNode)
                    If deleteBeforeAdding Then DataGridActivity.Rows.Clear()

                    ' Title Text and Tag both get the node text, the same way DisplayActivities
                    ' sets them.
                    TextActivityTitle.Text = theUserNode.Text
                    TextActivityTitle.Tag = theUserNode.Text

                    ' Duplicate selected activities 
                    Dim theSubNode As TreeNode
                    For Each theSubNode In theFoundNode.Nodes

                        ' An exact key match is needed here, unlike the substring test with InStr
                        ' used by the statistics methods.
                        If theSubNode.ImageKey = cIcoOwn Then ' nb subnode is a user => cIcoOwn
                            ' The copy is re-iconed cIcoOwnRead so it can be told apart from the
                            ' user's own activities.
                            TreeMgnt.DuplicateTreeNode(theUserNode, theSubNode, True, cIcoOwnRead) ' display
                            ' False is passed so each subnode appends to the rows already in the
                            ' grid; a failure is recorded and the loop goes on with the next
                            ' subnode.
                            If Not GridViewMgnt.SetDGVrowsFromTVnode(DataGridActivity, theSubNode, cIcoUser, cIcoCustom, False, cIcoInfo) Then
                                ErrorListMgnt.addError("Instant- pushing activities to table operation failed." & "|" & theSubNode.Text,,)
                            End If
                        End If

                    Next theSubNode
                    ' Expands only when at least one cIcoOwn subnode was copied, so an empty user
                    ' node stays collapsed.
                    If theUserNode.Nodes.Count > 0 Then theUserNode.Expand()

                    ' Display
                    GUIactivitiesReadOnly(readOnlyMode, displayTab)
                    LabelActivityTitle.Visible = False

                    resultLoad = True
                Else
                    ' The same "not found" message (form message 23) is only logged in replace
                    ' mode and shown in a dialog in add mode.
                    If deleteBeforeAdding Then
                        logIt(LanguageMgnt.GetFormMessage(theFormName, 23, Nothing) & " - " & theFileName)
                    Else
                        DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 23, Nothing) & "[BR][BR]" & theFileName)
                    End If
                End If

            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display external user activities data operation failed." & "|" & ex.Message,,)
        Finally
            ' Only the local references are dropped here; the temporary tree is never attached to
            ' the form.
            theTreeViewMgnt = Nothing
            theTreeView = Nothing
            BusyMgnt.NotBusy()
        End Try
        Return resultLoad
    End Function

    ''' <summary>
    ''' Shows one activity node in DataGridActivity, setting which optional columns appear from the
    ''' node's Tag. With deleteBeforeAdding set to False, several calls can fill the grid one after
    ''' another, as DisplayUserTopStatistic does.
    ''' </summary>
    Private Sub DisplayActivities(Optional theNode As System.Windows.Forms.TreeNode = Nothing,
                                  Optional displayTab As Boolean = True,
                                  Optional readOnlyMode As Boolean = False,
                                  Optional deleteBeforeAdding As Boolean = True)
        Try
            If theNode IsNot Nothing Then
                SetSettingValuesFromTree(Nothing, cIcoSetting)

                ' Set before any step that can fail, so currentActivityNode points to theNode even
                ' when the grid could not be filled.
                currentActivityNode = theNode

                ActivityBaseButtonDelete.Enabled = Not readOnlyMode
                ActivityBaseButtonOption.Enabled = displayTab

                ' Display
                GUIactivitiesReadOnly(readOnlyMode, displayTab)

                TextActivityTitle.Text = theNode.Text
                TextActivityTitle.Tag = theNode.Text

                ' All five options default to checked, so a node with no Tag or a malformed one
                ' shows every column.
                ButtonActivityOptionCustomer.Checked = True
                ButtonActivityOptionPartner.Checked = True
                ButtonActivityOptionProject.Checked = True
                ButtonActivityOptionStatus.Checked = True
                ButtonActivityOptionNote.Checked = True
                If theNode.Tag IsNot Nothing Then
                    ' The Tag holds five Boolean texts joined by "]|["; e.g.
                    ' "True]|[False]|[True]|[True]|[False" hides the Partner and Note columns.
                    Dim parameters() As String = Split(theNode.Tag.ToString, "]|[")
                    ' Any other count of parts leaves the defaults in place; a part that CBool
                    ' cannot convert throws, and the grid is then left unfilled.
                    If parameters.Length = 5 Then
                        ButtonActivityOptionCustomer.Checked = CBool(parameters(0))
                        ButtonActivityOptionPartner.Checked = CBool(parameters(1))
                        ButtonActivityOptionProject.Checked = CBool(parameters(2))
                        ButtonActivityOptionStatus.Checked = CBool(parameters(3))
                        ButtonActivityOptionNote.Checked = CBool(parameters(4))
                    End If
                End If

                ' Grid columns 3 to 7 are tied by position to Customer, Partner, Project, Status
                ' and Note, so reordering the grid's columns breaks this mapping.
                DataGridActivity.Columns(3).Visible = ButtonActivityOptionCustomer.Checked
                DataGridActivity.Columns(4).Visible = ButtonActivityOptionPartner.Checked
                DataGridActivity.Columns(5).Visible = ButtonActivityOptionProject.Checked
                DataGridActivity.Columns(6).Visible = ButtonActivityOptionStatus.Checked
                DataGridActivity.Columns(7).Visible = ButtonActivityOptionNote.Checked

                ' deleteBeforeAdding is passed straight through, so with False the node's rows are
                ' added after those already shown.
                If Not GridViewMgnt.SetDGVrowsFromTVnode(DataGridActivity, theNode, cIcoUser, cIcoCustom, deleteBeforeAdding, cIcoInfo) Then
                    ErrorListMgnt.addError("Instant- pushing activities to table operation failed." & "|" & theNode.Text,,)
                Else
                    If displayTab Then EnableToolBarActivity()
                    ' Freshly loaded rows have no pending change, so Save starts disabled.
                    ButtonActivitySave.Enabled = False
                End If

                GridViewMgnt.UnselectedRowsToFalse(DataGridActivity)

                EnableToolBarActivity()

            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display database activities operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub DisplayAdminOptions(Optional theNode As TreeNode = Nothing,
                                    Optional displayTab As Boolean = True)
        Try

            ' Admin backup options are read from TreeViewDatabase, while the display options below
            ' come from TreeViewActivity.
            SetBackupOptionValuesFromTree(TreeViewDatabase, theNode)

            ' Directory.Exists returns False for an empty or invalid path instead of throwing, so
            ' icon 0 also covers a blank folder box; icon 1 means the folder exists.
            If Not IO.Directory.Exists(AdminOptionBackupFolderText.Text) Then
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(0)
            Else
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(1)
            End If

            If displayTab Then DirectCast(TabControlMain, Windows.Forms.TabControl).SelectedTab = TabPageAdminOption

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display database options operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub DisplayDisplayOptions(Optional theNode As TreeNode = Nothing,
                                 Optional displayTab As Boolean = True)
        Try

            SetDisplayOptionValuesFromTree(TreeViewActivity, theNode)

            ' Bring involved Tab front
            If displayTab Then DirectCast(TabControlMain, Windows.Forms.TabControl).SelectedTab = TabPageDatabaseOption

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display activity database options operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub DisplaySettings(Optional theNode As TreeNode = Nothing,
                                 Optional forceDisplay As Boolean = True)

        Try
            SetSettingValuesFromTree(theNode, cIcoSetting)

            ' Bring involved Tab front
            If forceDisplay Then
                ' Not binds tighter than And, so this reads (Not modeAdministrator) And
                ' isRightToChangeList(). Because And does not short-circuit, isRightToChangeList
                ' is called even in administrator mode.
                If Not modeAdministrator And isRightToChangeList() Then GUIenableSettingsTab(True) ' active settings tab
                DirectCast(TabControlMain, Windows.Forms.TabControl).SelectedTab = TabPageSetting
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display database setting operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the accounts list from theNode and returns True only when every step succeeds. The
    ''' False set at the start is what a failed list fill (Exit Function) or a caught exception
    ''' returns.
    ''' </summary>
    Private Function DisplayAccount(theNode As TreeNode,
                           Optional moveToTab As Boolean = True) As Boolean

        DisplayAccount = False

        Try

            CheckAccessWithPassword.Checked = False

            ' Display
            If Not ListViewMgnt.SetLVitemsFromTVnode(ListViewAccount, theNode, cIcoUser, cIcoCustom, True) Then
                ErrorListMgnt.addError("Instant- setting accounts list from Node operation failed.",,)
                Exit Function
            End If

            Dim theNodeFound As TreeNode
            ' The password box is checked when theNode has any cIcoRadio child; otherwise it stays
            ' unchecked from the reset above.
            theNodeFound = TreeMgnt.SearchNodeChildImage(cIcoRadio, theNode, False, True)
            If theNodeFound IsNot Nothing Then
                CheckAccessWithPassword.Checked = True
            End If

            If moveToTab Then DirectCast(TabControlMain, Windows.Forms.TabControl).SelectedTab = TabPageAccount

            EnableToolBarAccount()
            ' Runs after EnableToolBarAccount so a freshly shown list never starts with Save
            ' enabled.
            ButtonAccountSave.Enabled = False

            Return True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display database accounts operation failed." & "|" & ex.Message,,)
        End Try

    End Function

    ''' <summary>
    ''' Value only shows or hides the activity picker and refresh controls; the list is always
    ''' emptied and its Tag cleared either way.
    ''' </summary>
    Private Sub InitializeStatisticCommand(Optional Value As Boolean = True)
        Try

            LabelUserStatActivities.Visible = Value
            ListUserStatActivities.Items.Clear()
            ListUserStatActivities.Tag = Nothing
            ListUserStatActivities.Visible = Value
            ButtonUserStatOptionSeparator3.Visible = Value
            ButtonUserStatOptionRefresh.Visible = Value

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- initializing statistics command operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub UpdateUserStatisticFromTab(theChartTitle As String)
        Try
            ' Dispatches on the selected tab's Name, so renaming a tab or selecting any other tab
            ' silently skips the update. The numbers passed match the DataGridActivity column
            ' indexes used for the same fields in DisplayActivities (3 Customer, 4 Partner, 5
            ' Project).
            Select Case TabUserStatActivitiesResult.SelectedTab.Name
                Case "TabStatActivitiesType"
                    UpdateUserStatistic(ListUserStatType, ChartUserStatType, 2, ListSetDefaultType, theChartTitle)
                Case "TabStatActivitiesCustomer"
                    UpdateUserStatistic(ListUserStatCustomer, ChartUserStatCustomer, 3, ListSetDefaultCustomer, theChartTitle)
                Case "TabStatActivitiesPartner"
                    UpdateUserStatistic(ListUserStatPartner, ChartUserStatPartner, 4, ListSetDefaultPartner, theChartTitle)
                Case "TabStatActivitiesProject"
                    UpdateUserStatistic(ListUserStatProject, ChartUserStatProject, 5, ListSetDefaultProject, theChartTitle)
            End Select

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating user statistic from selected tab operation failed: " & theChartTitle & "|" & ex.Message, True,)
        End Try
    End Sub

    ''' <summary>
    ''' Shows statistics over all users' activities, with the per-user picker hidden. The Type
    ''' result tab is selected first so that UpdateUserStatisticFromTab computes the type statistic.
    ''' </summary>
    Private Sub DisplayAdminStatistic()
        Try
            BusyMgnt.Busy("All statistics of all users...",,)
            InitializeStatisticCommand(False)
            DirectCast(TabStatisticActivity, Windows.Forms.TabControl).SelectedTab = TabStatActivitiesUser

            DirectCast(TabControlMain, Windows.Forms.TabControl).SelectedTab = TabPageStat
            TabUserStatActivitiesResult.SelectedTab = TabStatActivitiesType

            ' Find current user daa
            Dim theUserNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoActivities, TreeMgnt.SearchNodeChildImage(cIcoMain, TreeViewActivity.Nodes(0), False, True), False, True)
            ' currentActivityNode and the chart change only when DisplayAllUsersActivities reports
            ' success.
            If DisplayAllUsersActivities(theUserNode, True, False) Then
                currentActivityNode = theUserNode
                UpdateUserStatisticFromTab(currentActivityNode.Text)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- displaying admin database statistics operation failed." & "|" & ex.Message,,)
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the statistics tab and lists the user's own activity tables in the picker; theNode is
    ''' used only for the busy text.
    ''' </summary>
    Private Sub DisplayUserStatistic(theNode As TreeNode)
        Try
            BusyMgnt.Busy(theNode.Text & "...",,)
            InitializeStatisticCommand(True)
            DirectCast(TabStatisticActivity, Windows.Forms.TabControl).SelectedTab = TabStatActivitiesUser

            DirectCast(TabControlMain, Windows.Forms.TabControl).SelectedTab = TabPageStat
            TabUserStatActivitiesResult.SelectedTab = TabStatActivitiesType

            ' Fill combo with our activity tables.
            Dim activityNode As TreeNode
            activityNode = TreeMgnt.SearchNodeChildImage(cIcoMain, TreeViewActivity.Nodes(0), False, True)
            If activityNode IsNot Nothing Then
                ' Items.Add returns the new index, so after the loop rowSelected is the last table
                ' added, or -1 when there is none, which leaves nothing selected.
                Dim rowSelected As Integer = -1
                Dim subNode As TreeNode
                For Each subNode In activityNode.Nodes
                    ' InStr > 0 matches any SelectedImageKey that contains the cIcoOwn text, not
                    ' only an exact match.
                    If InStr(subNode.SelectedImageKey, cIcoOwn) > 0 Then
                        rowSelected = ListUserStatActivities.Items.Add(subNode.Text)
                    End If
                Next
                ListUserStatActivities.SelectedIndex = rowSelected
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display user database statistics operation failed." & "|" & ex.Message,,)
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' Pools all of the user's own activity tables into the grid and computes the selected
    ''' statistic over them, with the picker hidden. Unlike the other statistics views, it shows no
    ''' busy indicator.
    ''' </summary>
    Private Sub DisplayUserTopStatistic(theNode As TreeNode)
        Try
            InitializeStatisticCommand(False)
            DirectCast(TabStatisticActivity, Windows.Forms.TabControl).SelectedTab = TabStatActivitiesUser

            DirectCast(TabControlMain, Windows.Forms.TabControl).SelectedTab = TabPageStat

            ' Fill combo with our activity tables.
            Dim activityNode, subNode As TreeNode
            activityNode = TreeMgnt.SearchNodeChildImage(cIcoMain, TreeViewActivity.Nodes(0), False, True)
            If activityNode IsNot Nothing Then
                ' Cleared once here because each DisplayActivities call below is made with
                ' deleteBeforeAdding False and only appends.
                DataGridActivity.Rows.Clear()
                For Each subNode In activityNode.Nodes
                    If InStr(subNode.SelectedImageKey, cIcoOwn) > 0 Then
                        ' Each call also sets currentActivityNode to the subnode; it is
                        ' overwritten with the parent node once the loop ends.
                        DisplayActivities(subNode, False, True, False) ' no tab, read only mode, not delete
                    End If
                Next
                currentActivityNode = activityNode
                UpdateUserStatisticFromTab(currentActivityNode.Text)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- displaying user Top statistics operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub InstantForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            ' The auto-close timer runs only while the form is inactive; regaining focus stops it
            ' and resets its Tag to 1, as the Deactivate handler does when starting it.
            If TimerInstant.Enabled Then
                logIt("Form is activated: autoclose timer stopping...")
                TimerInstant.Enabled = False
                TimerInstant.Tag = 1
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- activating window operation failed." & "|" & ex.Message, True,)
        End Try
    End Sub

    Private Sub InstantForm_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        Try
            ' Reads (Not TimerInstant.Enabled) And (Not stopTimer). stopTimer is True while a key
            ' press or the language dialog is being handled, so a focus loss caused by them does
            ' not start the auto-close timer.
            If Not TimerInstant.Enabled And Not stopTimer Then
                logIt("Form is desactivated: autoclose timer starting...")
                TimerInstant.Enabled = True
                TimerInstant.Tag = 1
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- desactivating window operation failed." & "|" & ex.Message, True,)
        End Try
    End Sub

    Private Sub InstantForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            logIt("Asking to close main window...")
            ' EndProgram returning False cancels the close, so the form stays open.
            If Not EndProgram() Then
                e.Cancel = True ' we preserve the program
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- closing Form operation failed." & "|" & ex.Message, True,)
        End Try
    End Sub

    Private Sub InstantForm_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Set so any dialog raised during the language key check does not start the auto-close
            ' timer; the Finally resets it even on error.
            stopTimer = True
            ' When the key changed the display language, the first database node is selected
            ' again.
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, True, False) Then
                ' Display first node
                If TreeViewDatabase.GetNodeCount(False) > 0 Then TreeViewDatabase.SelectedNode = TreeViewDatabase.Nodes(0)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- checking language display operation failed." & "|" & ex.Message, True,)
        Finally
            stopTimer = False
        End Try
    End Sub

    Private Sub InstantForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Load order matters: the error button is linked first so later failures can be shown
            ' on it, and size, splitter and recent-file preferences are applied before the GUI is
            ' disabled and the welcome page is shown.
            logIt("Loading main window... v" & Application.ProductVersion)

            ' Display form name
            Text = Application.ProductName & " v" & Application.ProductVersion

            ' transfert pointor
            ErrorListMgnt.errorButtonDisplay = ButtonStatusError

            ' Display windows information
            PreferencesMgnt.LoadFormSizePrefs(Me)

            ' Set splitters
            SplitMain.SplitterDistance = PreferencesMgnt.GetPreferences(SplitMain.Name.ToString, SplitMain.SplitterDistance, "Global")

            ' Recent files
            PreferencesMgnt.LoadRecentFiles(Me)

            ' windows management
            GUImainEnable(False)

            ' Display Welcome
            DisplayAbout(True)

            ' Display last database
            If ButtonStatusOpenLastFile.Checked AndAlso Len(defaultDataBase) > 0 Then
                ' The form is activated before opening, which also stops any auto-close timer
                ' through the Activated handler.
                Activate()
                OpenDataBase(defaultDataBase)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- loading Form operation failed." & "|" & ex.Message, True,)
        Finally
            ' NotBusy runs even if OpenDataBase threw, so the busy indicator is never left on
            ' after load.
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub FileMenuItemNew_Click(sender As Object, e As EventArgs) Handles FileMenuItemNew.Click
        Try
            ' A failed or cancelled new database is followed by CloseDataBase so the form does not
            ' stay half initialized.
            If Not NewDataBase() Then CloseDataBase()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- new database operation failed." & "|" & ex.Message,,)
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub FileMenuItemOpen_Click(sender As Object, e As EventArgs) Handles FileMenuItemOpen.Click
        Try
            OpenDataBase()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- opening database operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub FileMenuItemClose_Click(sender As Object, e As EventArgs) Handles FileMenuItemClose.Click
        Try
            CloseDataBase()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- closing database operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    ''' <summary>
    ''' Each recent-file entry's Text is passed as the path to open; the five handlers differ only
    ''' in the number written in the error message.
    ''' </summary>
    Private Sub FileMenuRecentFile1_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile1.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile1.Text)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- opening recent database operation failed: 1" & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub FileMenuRecentFile2_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile2.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile2.Text)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- opening recent database operation failed: 2" & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub FileMenuRecentFile3_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile3.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile3.Text)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- opening recent database operation failed: 3" & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub FileMenuRecentFile4_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile4.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile4.Text)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- opening recent database operation failed: 4" & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub FileMenuRecentFile5_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile5.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile5.Text)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- opening recent database operation failed: 5" & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub FileMenuItemExit_Click(sender As Object, e As EventArgs) Handles FileMenuItemExit.Click
        Try
            ' Exit question
            EndProgram()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- ending program operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub DisplayMenuItemMainIcon_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemMainIcon.Click
        Try
            ' The menu check state is toggled by hand and then drives the toolbar's visibility and
            ' the saved "Global" preference.
            DisplayMenuItemMainIcon.Checked = Not DisplayMenuItemMainIcon.Checked
            ToolMain.Visible = DisplayMenuItemMainIcon.Checked
            PreferencesMgnt.SetPreferences(DisplayMenuItemMainIcon.Name.ToString, DisplayMenuItemMainIcon.Checked, "Global")
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting display main icon bar operation failed." & "|" & ex.Message,,)
        End Try
    End Sub

    Private Sub DisplayMenuItemLanguage_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemLanguage.Click
        Try

            ' Held True for the whole dialog so that losing focus to the language editor does not
            ' start the auto-close timer.
            stopTimer = True
            If LanguageMgnt.currentLanguage IsNot Nothing Then
                LanguageMgnt.currentLanguage.SetBusy(LabelStatusInfo, "Displaying Language database...")
                ' Only OK saves the chosen country, relabels the form and refreshes the language
                ' list; any other result leaves everything as it was.
                If LanguageMgnt.currentLanguage.Display(Nothing, True, True, Name, True) = DialogResult.OK Then
                    PreferencesMgnt.SetPreferences("Language", LanguageMgnt.currentLanguage.currentCountry, "Global")
                    If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                        ErrorListMgnt.addError("Instant- Unable to set labels' language." & "|" & LanguageMgnt.currentLanguage.currentCountry,,)
                    End If
                    ' Update language list
                    UpdateLanguageList(False)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- opening language editor operation failed." & "|" & ex.Message,,)
        Finally
            stopTimer = False
            ' NotBusy is given LabelStatusInfo to clear the status text that SetBusy wrote on it.
            BusyMgnt.NotBusy(LabelStatusInfo)
        End Try
    End Sub

End Class
