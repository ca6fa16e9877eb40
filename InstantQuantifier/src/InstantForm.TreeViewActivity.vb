' Handles the activity tree of the main form and the activity grid behind it. Selecting a tree
' node resets the activity buttons and then, by the node's image key, shows help, profile,
' options, statistics, trash or a set of activities. The expand, collapse and label-edit handlers
' use the same keys to keep the top nodes open and to allow renaming of own activity nodes only. A
' user node marked with the error icon enables the import button. Its handler registers that user
' in the account list and main database, renames the user's activity file and saves the activity
' database. The grid helpers fill rows from ActivityForm, copy rows, colour them by status index,
' and push the grid, its title and its column options into the node held in currentActivityNode
' before saving.
Imports System.ComponentModel
Imports LibraryGlobal
Imports LibraryOffice


Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports the selected user node as a registered account. The node must carry the error icon
    ''' and a Tag holding the path of its activity file. Defaults come from the machine and domain
    ''' name and from the node text. They are then overridden from the profile in that file, loaded
    ''' into a temporary tree. The account must be new, the administrator must confirm, and a
    ''' password is asked for when passwords are required. Only then is the account saved, the file
    ''' renamed and the node turned into a normal user node.
    ''' </summary>
    Private Sub ActivityBaseButtonUserAdd_Click(sender As Object, e As EventArgs) Handles ActivityBaseButtonUserAdd.Click
        Dim theDialog As AccountForm = Nothing
        Dim theXmlMgnt As TreeViewXmlMgnt.TreeXmlMgnt = Nothing
        Dim theStringLogin As String
        Dim theIndex As Integer
        Dim theNode, theNodeProfile, theNodeCustom, theNodePwd As TreeNode
        Dim theTreeView As TreeView

        Try
            ' Only administrators may import. The checks below also turn the button off again when
            ' the selection no longer fits, because AfterSelect is the only place that enables it.
            If Not modeAdministrator Then Exit Sub
            If TreeViewActivity.SelectedNode.ImageKey <> cIcoUserError Or TreeViewActivity.SelectedNode.Tag Is Nothing Then
                ActivityBaseButtonUserAdd.Enabled = False
                Exit Sub
            End If

            theDialog = New AccountForm(Nothing, logActivity, False)
            If theDialog IsNot Nothing Then
                theNode = TreeViewActivity.SelectedNode
                ' These values are fallbacks, used when the activity file has no profile entries
                ' for them.
                theDialog.TextUser.Text = Environment.MachineName + ":" + Environment.UserDomainName
                theDialog.TextLogin.Text = theNode.Text
                theTreeView = Nothing
                theXmlMgnt = Nothing
                theStringLogin = theNode.Tag.ToString
                ' theNode.Tag is the activity file path. On success the temporary tree's first
                ' node is searched for the profile, then for the custom name, "Login" and password
                ' children, each of which may be missing.
                If LoadUserDataFromFileInTempTree(theTreeView, theXmlMgnt, theStringLogin) Then
                    theNodeProfile = TreeMgnt.SearchNodeChildImage(cIcoProfile, theTreeView.Nodes(0), False, True)
                    theNodeCustom = TreeMgnt.SearchNodeChildImage(cIcoCustom, theNodeProfile, False, True)
                    If theNodeCustom IsNot Nothing Then theDialog.TextUser.Text = theNodeCustom.Text
                    theNodeCustom = TreeMgnt.SearchNodeChildImage("Login", theNodeProfile, False, True)
                    If theNodeCustom IsNot Nothing Then theDialog.TextLogin.Text = theNodeCustom.Tag.ToString

                    theNodePwd = TreeMgnt.SearchNodeChildImage(cIcoPassword, theNodeProfile, False, True)
                    If theNodePwd IsNot Nothing AndAlso theNodePwd.Tag IsNot Nothing Then theDialog.TextPassword.Text = theNodePwd.Tag.ToString
                End If
                theXmlMgnt = Nothing
                theTreeView = Nothing

                ' data in main screen
                DisplayAccount(TreeMgnt.SearchNodeChildImage(cIcoUser, TreeViewDatabase.Nodes(0), False, True), False)
                ' Searches column 2 of the account list for the login. Any hit other than -1 means
                ' the account already exists, and the import stops with a message.
                theIndex = ListViewMgnt.SearchListVPositionValue(ListViewAccount, theDialog.TextLogin.Text, 2, True, True, -1)
                If theIndex <> -1 Then
                    DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 25, Nothing), Nothing)
                    Exit Sub
                End If
                ' Anything but Yes, including Cancel, ends the import before any change is made.
                If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(theFormName, 43, Nothing), Nothing, MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then Exit Sub
                BusyMgnt.Busy("User import...", False, False)
                ' when creating only we have new value
                If CheckAccessWithPassword.Checked And Len(Trim(theDialog.TextPassword.Text)) <= 0 Then
                    theDialog.TextPassword.Text = DialogMgnt.DialogText(LanguageMgnt.GetFormMessage(theFormName, 19, Nothing), Nothing, Nothing, False, Nothing, True, False, False)
                    If Len(Trim(theDialog.TextPassword.Text)) <= 0 Then
                        DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 17, Nothing), Nothing)
                        Exit Sub
                    End If
                End If

                ' In the Temp tree
                ' the create a folder name with the activity user login
                theStringLogin = LibraryGlobal.FileSystem.CheckPath(System.IO.Path.GetDirectoryName(theNode.Tag.ToString), False, Nothing) +
                    ActivityLabel + theDialog.TextLogin.Text + ".xml"
                ' The new file name is the current file's directory, then ActivityLabel, then the
                ' login, then ".xml". For login "jdoe" that gives ActivityLabel + "jdoe.xml"
                ' beside the old file. When the name is unchanged, no existence check is needed.
                If theNode.Tag.ToString <> theStringLogin AndAlso System.IO.File.Exists(theStringLogin) Then
                    ErrorListMgnt.addError("Unable to import User, activity file already exists: " + theStringLogin, False, False)
                    Exit Sub
                End If
                ' The list item is created with the user name as its text, and
                ' SetAccountFromDialog fills in the rest from the dialog.
                If Not SetAccountFromDialog(theDialog, ListViewAccount.Items.Add(theDialog.TextUser.Text)) Then
                    Call logIt("Unable to import User in main database: " + theNode.Text, False)
                    Exit Sub
                End If
                AddAccountListInTree(True)
                ' The account is recorded in the main database before the activity file is renamed
                ' below. A target name that already exists is refused above, before the account is
                ' added, so the rename does not meet an existing file here.
                If Not SaveDatabaseAdmin(Nothing) Then
                    ' A failed admin save is only logged; the import carries on with the file
                    ' rename.
                    Call logIt("Unable to record main database.", False)
                End If

                ' Changing the file XML name from old to new one...
                If theNode.Tag.ToString <> theStringLogin Then System.IO.File.Move(theNode.Tag.ToString, theStringLogin)

                ' The Tag must follow the moved file, so that later selection and saving read the
                ' new path.
                theNode.Tag = theStringLogin
                ' record in the treeview
                If Not SaveDatabaseActivity() Then
                    Call logIt("Imported Activities Folder are not saved in database File.", False)
                Else
                    ' The node switches to the normal user icon only once the activity database is
                    ' written. If the save fails it stays marked as an error, and the import can
                    ' be tried again.
                    theNode.ImageKey = cIcoUser
                    theNode.SelectedImageKey = cIcoUser
                End If

                ' Need this to refresh the List
                TreeViewActivity.SelectedNode = Nothing
                ' Clearing and then re-setting the selection raises AfterSelect again, which
                ' redraws the node with its new icon and state.
                TreeViewActivity.SelectedNode = theNode
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- integrating user operation failed.|" + ex.Message, False, False)
        Finally
            ' This runs on every Exit Sub as well, so the dialog is always disposed and the busy
            ' state cleared, even when Busy was never set.
            If theDialog IsNot Nothing Then theDialog.Dispose()
            theDialog = Nothing
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

#Region "TreeViewActivity"
    ''' <summary>
    ''' Resets the shared state first: the database tree selection, currentActivityNode, and every
    ''' activity button and label. Only the case chosen by the node's image key turns its own
    ''' controls back on. currentActivityNode is set only for the main node, so the grid save
    ''' helpers have no node to work on after any other selection.
    ''' </summary>
    Private Sub TreeViewActivity_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeViewActivity.AfterSelect
        Try
            If e.Node Is Nothing Then Exit Try
            BusyMgnt.Busy("Click... " + e.Node.Text, False, False)
            ' Clear all
            Call logIt("Select on activity tree view: " + e.Node.ImageKey, False)
            TreeViewDatabase.SelectedNode = Nothing
            currentActivityNode = Nothing
            ActivityBaseButtonAdd.Enabled = False
            ActivityBaseButtonDelete.Enabled = False
            ActivityBaseButtonOption.Enabled = False
            ActivityBaseButtonUserAdd.Enabled = False
            LabelInfoActivity.Visible = False
            ActivityBaseButtonOptionPublic.Enabled = False
            ActivityBaseButtonOptionPublic.Checked = False
            ' click
            Select Case e.Node.ImageKey
                Case "Root" : DisplayHelp()
                Case cIcoProfile : DisplayProfile(e.Node, cIcoProfile)
                Case cIcoOption : DisplayDisplayOptions(e.Node, True)
                Case cIcoStat : DisplayUserStatistic(e.Node)
                Case cIcoTrash
                    ' Emptying the trash is offered only when the trash node has children.
                    If e.Node.Nodes IsNot Nothing AndAlso e.Node.Nodes.Count > 0 Then
                        TrashButtonEmpty.Enabled = True
                    Else
                        TrashButtonEmpty.Enabled = False
                    End If
                    TabControlMain.SelectedTab = TabPageTrash
                Case cIcoMain
                    ActivityBaseButtonAdd.Enabled = True
                    currentActivityNode = e.Node
                    DisplayAbout(False)
                Case cIcoOwn
                    ActivityBaseButtonOptionPublic.Enabled = True
                    DisplayActivities(e.Node, True, False, True)
                ' A private own node shows the same activities as an own node but with the public
                ' option checked. Read-only own nodes get the third DisplayActivities flag set and
                ' no public option.
                Case cIcoOwnPrivate
                    ActivityBaseButtonOptionPublic.Checked = True
                    ActivityBaseButtonOptionPublic.Enabled = True
                    DisplayActivities(e.Node, True, False, True)
                Case cIcoOwnRead
                    DisplayActivities(e.Node, True, True, True)
                Case cIcoGroup
                    ' NOT used
                Case cIcoActivities
                    If Not DisplayAllUsersActivities(e.Node, True, True) Then
                        DisplayAbout(False)
                    End If
                Case cIcoUser
                    If Not DisplayUserActivities(e.Node, True, True, True) Then
                        DisplayAbout(False)
                    End If
                ' A user node with the error icon is a user not yet registered. When its
                ' activities display, the info message and the import button are offered;
                ' ActivityBaseButtonUserAdd_Click then carries out the import.
                Case cIcoUserError
                    If Not DisplayUserActivities(e.Node, True, True, True) Then
                        DisplayAbout(False)
                    Else
                        LabelInfoActivity.Text = LanguageMgnt.GetFormMessage(theFormName, 24, Nothing)
                        LabelInfoActivity.Visible = True
                        ActivityBaseButtonUserAdd.Enabled = True
                    End If
                ' Nodes with no image key show the about page.
                Case "" : DisplayAbout(False)
            End Select
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting tree node activity operation failed.|" + ex.Message, False, False)
        Finally
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' The root, main and activities nodes cannot be collapsed, so the top levels always stay open.
    ''' </summary>
    Private Sub TreeViewActivity_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs) Handles TreeViewActivity.BeforeCollapse
        Try
            If e.Node Is Nothing Then Exit Try
            Select Case e.Node.ImageKey
                Case "Root", cIcoMain, cIcoActivities : e.Cancel = True
            End Select
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- collapsing tree node activity operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only the main, root, activities and user nodes can expand; every other node is kept closed.
    ''' </summary>
    Private Sub TreeViewActivity_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles TreeViewActivity.BeforeExpand
        Try
            If e.Node Is Nothing Then Exit Try
            Select Case e.Node.ImageKey
                Case cIcoMain, "Root", cIcoActivities, cIcoUser
                Case Else : e.Cancel = True
            End Select
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- expanding tree node activity operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only own activity nodes can be renamed in place; edits on any other node are cancelled.
    ''' </summary>
    Private Sub TreeViewActivity_BeforeLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles TreeViewActivity.BeforeLabelEdit
        Try
            If e.Node Is Nothing Then Exit Try
            Select Case e.Node.ImageKey
                Case cIcoOwn
                Case Else : e.CancelEdit = True
            End Select
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing tree node label activity operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub TreeViewActivity_DragDrop(sender As Object, e As DragEventArgs) Handles TreeViewActivity.DragDrop
    End Sub

    Private Sub TreeViewActivity_DragEnter(sender As Object, e As DragEventArgs) Handles TreeViewActivity.DragEnter
    End Sub

    Private Sub TreeViewActivity_DragOver(sender As Object, e As DragEventArgs) Handles TreeViewActivity.DragOver
    End Sub

    Private Sub TreeViewActivity_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles TreeViewActivity.ItemDrag
    End Sub

    Private Sub TreeViewActivity_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeViewActivity.NodeMouseClick
    End Sub
#End Region

    ' ROW
    Private Function SetRowColor(ByRef theRow As DataGridViewRow) As Boolean
        SetRowColor = False
        Try
            If theRow Is Nothing Then Exit Try
            Dim Color = OutlookLib.colorNoColor
            If theRow.Cells(6).Tag Is Nothing Then Exit Function
            Select Case CType(theRow.Cells(6).Tag, Integer)
                Case 0 : Color = OutlookLib.colorNoColor
                Case 1 : Color = OutlookLib.colorFailed
                Case 2 : Color = OutlookLib.colorFinish
                Case 3 : Color = OutlookLib.colorNotStarted
                Case 4 : Color = OutlookLib.colorDeferred
                Case 5 : Color = OutlookLib.colorWaiting
                Case 6 : Color = OutlookLib.colorRunning
            End Select
            For Each Cell As DataGridViewCell In theRow.Cells
                Cell.Style.BackColor = Color
            Next
            SetRowColor = True
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting status row color operation failed.|" + ex.Message, False, False)
        End Try
    End Function

    ' TITLE
    Private Function SaveActivitiesTitle(Optional ByVal recordDataInFile As Boolean = False) As Boolean
        SaveActivitiesTitle = False
        Dim theNode As TreeNode
        Dim formerText As String
        Try
            theNode = currentActivityNode
            If theNode Is Nothing Then Exit Try
            Call logIt("Changing activities title... " + TextActivityTitle.Text, False)
            If Len(TextActivityTitle.Text) <= 0 Then
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 27, Nothing), Nothing)
                TextActivityTitle.Focus()
                Exit Try
            End If

            If TreeMgnt.SearchNodeChild(TextActivityTitle.Text, theNode.Parent, theNode, True, False, TreeMgnt.CompareType.StringCompare) Then
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 22, Nothing), Nothing)
                TextActivityTitle.Focus()
                Exit Try
            End If

            formerText = Nothing
            ' TextActivityTitle.Tag keeps the last title applied, so the node text is rewritten
            ' only when the box really changed.
            If TextActivityTitle.Tag IsNot Nothing Then formerText = TextActivityTitle.Tag.ToString
            If formerText <> TextActivityTitle.Text Then
                theNode.Text = TextActivityTitle.Text
                TextActivityTitle.Tag = TextActivityTitle.Text
            End If
            If recordDataInFile Then
                ' record in the treeview
                If Not SaveDatabaseActivity() Then
                    Call logIt("Activities title is changed in DataTree but not saved in File.", False)
                End If
            End If

            SaveActivitiesTitle = True
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing activities title operation failed.|" + ex.Message, False, False)
        End Try
    End Function

    Private Function SaveActivitiesGrid() As Boolean
        SaveActivitiesGrid = False
        Try
            ' Copied before the calls below, because the field is assigned back from this local
            ' once the save is done.
            Dim theNode = currentActivityNode

            If theNode Is Nothing Then Exit Try
            ' display setting
            If Not SaveActivitiesTitle(False) Then
                Exit Try
            End If
            GridViewMgnt.UnselectedRowsToFalse(DataGridActivity)

            ' Setting Row value in Data Tree
            theNode.Tag = ButtonActivityOptionCustomer.Checked & "]|[" _
                        & ButtonActivityOptionPartner.Checked & "]|[" _
                        & ButtonActivityOptionProject.Checked & "]|[" _
                         & ButtonActivityOptionStatus.Checked & "]|[" _
                        & ButtonActivityOptionNote.Checked

            ' The Tag just set holds the five column options in a fixed order (customer, partner,
            ' project, status, note) joined by "]|[", e.g. "True]|[False]|[True]|[True]|[False".
            ' Whatever reads it back must split and order it the same way. The function returns
            ' True only when the rows reach the tree and the file is written; an emptied grid
            ' has no rows to push and its emptied node is written as it is.
            If GridViewMgnt.PushDGVrowsToTVnode(DataGridActivity, theNode, cIcoUser, cIcoCustom, True, cIcoInfo) Or DataGridActivity.Rows.Count = 0 Then
                ' record in the treeview
                If Not SaveDatabaseActivity() Then
                    Call logIt("Activities are recorded in DataTree but not saved in File.", False)
                Else
                    SaveActivitiesGrid = True
                End If
            End If
            ' Assigns the node the save worked on back to the shared field, whatever the calls
            ' above left in it.
            currentActivityNode = theNode
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- saving activities table operation failed.|" + ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Makes dstRow a copy of srcRow. All nine cells are blanked first, then cells 0 to 7 and the
    ''' Tags of cells 1 and 6 (start time and status index) are copied. Cell 8 gets the
    ''' destination's own index, not the source's. Copying row 2 onto row 5 leaves 5 in cell 8.
    ''' </summary>
    Private Function CopyActivityRow(ByRef dstRow As DataGridViewRow, srcRow As DataGridViewRow) As Boolean
        CopyActivityRow = False
        Try
            If srcRow Is Nothing Or dstRow Is Nothing Then Exit Try
            logIt("Instant- Copying row (" & srcRow.Index & ") to row (" & dstRow.Index & ")...", False)
            For i As Integer = 0 To 8
                dstRow.Cells(i).Value = ""
            Next
            dstRow.Cells(0).Value = srcRow.Cells(0).Value
            dstRow.Cells(1).Value = srcRow.Cells(1).Value
            dstRow.Cells(1).Tag = srcRow.Cells(1).Tag
            dstRow.Cells(2).Value = srcRow.Cells(2).Value
            dstRow.Cells(3).Value = srcRow.Cells(3).Value
            dstRow.Cells(4).Value = srcRow.Cells(4).Value
            dstRow.Cells(5).Value = srcRow.Cells(5).Value
            dstRow.Cells(6).Value = srcRow.Cells(6).Value
            dstRow.Cells(6).Tag = srcRow.Cells(6).Tag
            dstRow.Cells(7).Value = srcRow.Cells(7).Value
            dstRow.Cells(8).Value = dstRow.Index
            CopyActivityRow = True
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- copying activity row operation failed.|" + ex.Message, False, False)
        End Try
    End Function

    Private Sub EnableToolBarActivity()
        Try
            ' A read-only grid keeps its edit buttons as they are.
            If DataGridActivity.ReadOnly Then Exit Try
            ' Change, duplicate, move, delete and clear are handed to GridViewMgnt, which sets
            ' their enabled state from the grid's current selection.
            Dim Context = New Collection
            If Context IsNot Nothing Then
                Context.Add(ButtonActivityChange)
                Context.Add(ButtonActivityDuplicate)
                Context.Add(ButtonActivityMove)
                Context.Add(ButtonActivityDelete)
                Context.Add(ButtonActivityClear)
                GridViewMgnt.EnableToolButtonFromSelectedGrid(DataGridActivity, Context)
                Context.Clear()
            End If
            Context = Nothing
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- enabling activity buttons operation failed.|" + ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the dialog fields into cells 0 to 8 of the row. The date is kept as yyyy/MM/dd. Hour
    ''' and minute are joined as "h:m", so "1" and "30" give FormatDuration("1:30"). The start time
    ''' goes into cell 1's Tag, the status index as text into cell 6's Tag, and the row index into
    ''' cell 8.
    ''' </summary>
    Private Function UpdateActivityRowFromDialog(theWindow As ActivityForm, ByRef theRow As DataGridViewRow) As Boolean
        UpdateActivityRowFromDialog = False
        Dim rightToChange, isDefaultChange As Boolean
        Try
            If theWindow Is Nothing Or theRow Is Nothing Then Exit Try
            rightToChange = isRightToChangeList()
            isDefaultChange = False
            logIt("Updating activity row... " & theRow.Index, False)
            ' Ok
            theRow.Cells(0).Value = Format(theWindow.DateTimeActivity.Value, "yyyy/MM/dd")
            theRow.Cells(1).Value = StringMgnt.FormatDuration(theWindow.TextActivityHour.Text.Trim + ":" + theWindow.TextActivityMinute.Text.Trim)
            theRow.Cells(1).Tag = theWindow.TextActivityStart.Text
            theRow.Cells(2).Value = theWindow.ListActivityType.Text
            theRow.Cells(3).Value = theWindow.ListActivityCustomer.Text
            ' A customer not yet in the default list is added there, but only when the user may
            ' change lists and the name is not empty. The partner and project blocks below follow
            ' the same rule.
            If rightToChange And Len(theWindow.ListActivityCustomer.Text) > 0 _
            AndAlso Not ListViewMgnt.IsExistItemString(ListSetDefaultCustomer, theWindow.ListActivityCustomer.Text, -1) Then
                isDefaultChange = True
                logIt("Adding new Customer item: " + theWindow.ListActivityCustomer.Text, False)
                ListSetDefaultCustomer.Items.Add(theWindow.ListActivityCustomer.Text)
            End If

            theRow.Cells(4).Value = theWindow.ListActivityPartner.Text
            If rightToChange And Len(theWindow.ListActivityPartner.Text) > 0 _
            AndAlso Not ListViewMgnt.IsExistItemString(ListSetDefaultPartner, theWindow.ListActivityPartner.Text, -1) Then
                isDefaultChange = True
                logIt("Adding new Partner item: " + theWindow.ListActivityPartner.Text, False)
                ListSetDefaultPartner.Items.Add(theWindow.ListActivityPartner.Text)
            End If

            theRow.Cells(5).Value = theWindow.ListActivityProject.Text
            If rightToChange And Len(theWindow.ListActivityProject.Text) > 0 _
               AndAlso Not ListViewMgnt.IsExistItemString(ListSetDefaultProject, theWindow.ListActivityProject.Text, -1) Then
                isDefaultChange = True
                logIt("Adding new Project item: " + theWindow.ListActivityProject.Text, False)
                ListSetDefaultProject.Items.Add(theWindow.ListActivityProject.Text)
            End If

            theRow.Cells(6).Value = theWindow.ListActivityStatus.Text
            theRow.Cells(6).Tag = theWindow.ListActivityStatus.SelectedIndex.ToString
            theRow.Cells(7).Value = theWindow.TextActivityNote.Text
            theRow.Cells(8).Value = theRow.Index
            GridViewMgnt.UnselectedRowsToFalse(DataGridActivity)
            EnableToolBarActivity()
            ' Settings are pushed into the tree once, and only when at least one new default value
            ' was added.
            If isDefaultChange Then AddSettingValuesInTree(True, cIcoSetting)
            UpdateActivityRowFromDialog = True
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating activity to Row operation failed.|" + ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Builds the choice lists for an ActivityForm and creates the form in theWindow, for the given
    ''' row or for a new one when theRow is Nothing. A list that cannot be read from column 1 of its
    ''' default list view is logged, and the form is built anyway. The result is True only once the
    ''' form exists; on an exception it keeps its default of False.
    ''' </summary>
    Private Function BuildActivityChoiceList(ByRef theWindow As ActivityForm, Optional theRow As DataGridViewRow = Nothing) As Boolean
        Try
            Dim ListCustomer, ListPartner, ListProject, ListStatus As Collection
            Dim ListType = New Collection
            If Not ListViewMgnt.GetListVColumns(ListType, ListSetDefaultType, 1, True) Then ErrorListMgnt.addError("Unable to build Activity Type List", False, False)
            ListCustomer = New Collection
            If Not ListViewMgnt.GetListVColumns(ListCustomer, ListSetDefaultCustomer, 1, True) Then ErrorListMgnt.addError("Unable to build Activity Customer List", False, False)
            ListPartner = New Collection
            If Not ListViewMgnt.GetListVColumns(ListPartner, ListSetDefaultPartner, 1, True) Then ErrorListMgnt.addError("Unable to build Activity Partner List", False, False)
            ListProject = New Collection
            If Not ListViewMgnt.GetListVColumns(ListProject, ListSetDefaultProject, 1, True) Then ErrorListMgnt.addError("Unable to build Activity Project List", False, False)
            ListStatus = New Collection
            If ListStatus IsNot Nothing Then
                ' The status list is a blank entry followed by the six status labels, seven
                ' entries in all. Positions 0 to 6 match the status indexes that SetRowColor turns
                ' into colours.
                ListStatus.Add("")
                ListStatus.Add(ActivityStatus2Text.Text)
                ListStatus.Add(ActivityStatus3Text.Text)
                ListStatus.Add(ActivityStatus4Text.Text)
                ListStatus.Add(ActivityStatus5Text.Text)
                ListStatus.Add(ActivityStatus6Text.Text)
                ListStatus.Add(ActivityStatus7Text.Text)
            Else
                ErrorListMgnt.addError("Unable to build Activity Status List", False, False)
            End If


            theWindow = New ActivityForm(ListType, ListCustomer, ListPartner, ListProject, ListStatus, logActivity, theRow, isRightToChangeList())
            BuildActivityChoiceList = True
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- building activity choice list operation failed.|" + ex.Message, False, False)
        End Try
    End Function

End Class
