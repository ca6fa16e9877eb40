' Restores option and setting panels from nodes of the database tree, and reacts to clicks in that
' tree and on the activity buttons. Each Set...FromTree function takes a node, or finds one by its
' icon key through SelectRightRootNode. It then walks that node's children, matching each child's
' Text to a control Name and copying the child's Tag into the control; a node with no children is
' handed to the matching Add...InTree function instead. The AfterSelect handler clears the shared
' currentActivityNode and routes the selected database node to a display routine chosen by its
' ImageKey. The activity buttons work on currentActivityNode and save through
' SaveDatabaseActivity. Exceptions are caught in each routine and logged through ErrorListMgnt
' instead of being passed on.
Imports LibraryGlobal

Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

    '========================================================================================
    '========================================================================================
    '========================================================================================
    '========================================================================================

#Region "Form Option Management"
    ''' <summary>
    ''' Returns True only when an existing option node with children has been copied into the
    ''' controls. For an option node with no children it returns the result of
    ''' AddDisplayOptionValuesInTree(True). It returns False when no node is found, when the node's
    ''' icon is wrong, or when an exception occurs. theTree is used only when mainNode is Nothing.
    ''' </summary>
    Private Function SetDisplayOptionValuesFromTree(ByRef theTree As TreeView, Optional ByVal mainNode As TreeNode = Nothing) As Boolean
        SetDisplayOptionValuesFromTree = False
        Try
            Dim tempNode As TreeNode
            tempNode = mainNode
            '------------------------------------------------------------------------------------
            InitDisplayOptionsValue()
            DatabaseOptionBackcolorView.BackColor = TreeViewActivity.BackColor
            TreeViewDatabase.Font = New Font(TreeViewDatabase.Font.Name, 9)
            TreeViewActivity.Font = New Font(TreeViewActivity.Font.Name, 9)
            '------------------------------------------------------------------------------------
            If tempNode Is Nothing Then
                ' With no node passed in, the root node carrying the option icon is looked up in
                ' the given tree.
                tempNode = SelectRightRootNode(theTree, cIcoOption)
            End If
            '------------------------------------------------------------------------------------
            If Not tempNode Is Nothing Then
                ' A node with any other selected icon is skipped silently, and the function
                ' returns False.
                If tempNode.SelectedImageKey = cIcoOption Then

                    ' An option node with no children has no stored values, so the work is passed
                    ' to the Add function and its result is returned unchanged.
                    If tempNode.Nodes.Count <= 0 Then
                        SetDisplayOptionValuesFromTree = AddDisplayOptionValuesInTree(True)
                    Else
                        '----------------------------------------------------------------------------------------
                        'flush data
                        For Each thisControl As Control In TabPageDatabaseOption.Controls
                            ' The test compares the exact type name, so only plain CheckBox
                            ' controls are unchecked here. Radio buttons, track bars and text
                            ' boxes keep their current values unless a child node sets them below.
                            Select Case thisControl.GetType.ToString
                                Case "System.Windows.Forms.CheckBox"
                                    CTypeDynamic(Of CheckBox)(thisControl).Checked = False
                                Case Else

                            End Select
                        Next
                        '----------------------------------------------------------------------------------------
                        For Each childNode As TreeNode In tempNode.Nodes
                            ' The child's SelectedImageKey decides which control type is expected,
                            ' its Text must equal a control Name on the tab page, and its Tag
                            ' carries the value. Children with no matching control are ignored. If
                            ' a name matches a control of another type, the CTypeDynamic cast
                            ' throws, the remaining children are not applied, and the function
                            ' returns False.
                            Select Case childNode.SelectedImageKey
                                Case cIcoColor
                                    If childNode.Tag IsNot Nothing Then
                                        ' Tag holds a packed ARGB integer. For example, a Tag of
                                        ' -1 gives 0xFFFFFFFF, which is opaque white. Both trees
                                        ' and the preview panel are set to the same colour.
                                        TreeViewDatabase.BackColor = Color.FromArgb(CInt(childNode.Tag))
                                        TreeViewActivity.BackColor = TreeViewDatabase.BackColor
                                        DatabaseOptionBackcolorView.BackColor = TreeViewActivity.BackColor
                                    End If
                                Case cIcoCustom
                                    For Each thisControl As Control In TabPageDatabaseOption.Controls
                                        If thisControl.Name = childNode.Text Then
                                            CTypeDynamic(Of CheckBox)(thisControl).Checked = True
                                        End If
                                    Next
                                Case cIcoRadio
                                    For Each thisControl As Control In TabPageDatabaseOption.Controls
                                        If thisControl.Name = childNode.Text Then
                                            ' Checking a radio button unchecks the others in the
                                            ' same container, so when several radio children
                                            ' belong to one group, the last one in node order
                                            ' wins.
                                            CTypeDynamic(Of RadioButton)(thisControl).Checked = True
                                            ' Radio buttons whose name contains "Font" carry a
                                            ' point size in Tag. A missing Tag is written back
                                            ' into the node as 9. For example, a Tag of 11 while
                                            ' the activity tree is at 9 points rebuilds both tree
                                            ' fonts at 11 points and keeps the font name.
                                            If InStr(childNode.Text, "Font") > 0 Then
                                                If childNode.Tag Is Nothing Then
                                                    childNode.Tag = 9
                                                End If
                                                If CInt(childNode.Tag) <> TreeViewActivity.Font.Size Then
                                                    TreeViewDatabase.Font = New Font(TreeViewDatabase.Font.Name, CInt(childNode.Tag))
                                                    TreeViewActivity.Font = New Font(TreeViewActivity.Font.Name, CInt(childNode.Tag))
                                                End If
                                            End If
                                        End If
                                    Next
                                Case cIcoInfo
                                    For Each thisControl As Control In TabPageDatabaseOption.Controls
                                        If thisControl.Name = childNode.Text Then
                                            ' Setting TrackBar.Value outside its Minimum..Maximum
                                            ' range throws. The catch below then logs the error,
                                            ' and any later children are left unapplied.
                                            CTypeDynamic(Of TrackBar)(thisControl).Value = CInt(childNode.Tag)
                                        End If
                                    Next
                                Case cIcoQuote
                                    For Each thisControl As Control In TabPageDatabaseOption.Controls
                                        If thisControl.Name = childNode.Text Then
                                            CTypeDynamic(Of TextBox)(thisControl).Text = CStr(childNode.Tag)
                                        End If
                                    Next
                                Case Else

                            End Select
                        Next
                        ' The OK button is disabled right after loading, because the controls now
                        ' reflect the stored values.
                        DatabaseOptionButtonOk.Enabled = False
                        SetDisplayOptionValuesFromTree = True
                    End If
                End If
            End If
            '-----------------------------------------------------------------------------------
        Catch ex As Exception
            ' The function then returns the False it was given on entry.
            ErrorListMgnt.addError("Instant- setting display option values operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Backup counterpart of the display loader, working on TabPageAdminOption and handling only
    ''' the checkbox, track bar and text box keys. Once the option node is found, it also pushes the
    ''' backup settings into LanguageMgnt.currentLanguage, whether the node had children or was
    ''' passed to AddAdminOptionValuesInTree.
    ''' </summary>
    Private Function SetBackupOptionValuesFromTree(ByRef theTree As TreeView, Optional ByVal mainNode As TreeNode = Nothing) As Boolean
        SetBackupOptionValuesFromTree = False
        ' Records the last kind of child handled (4, 6 or 7) so the error message shows where the
        ' failure happened; 0 means it failed before any child was processed.
        Dim currentStep As Integer = 0
        Try
            Dim tempNode As TreeNode
            tempNode = mainNode
            '------------------------------------------------------------------------------------
            InitBackupOptionsValue()
            '------------------------------------------------------------------------------------
            If tempNode Is Nothing Then
                tempNode = SelectRightRootNode(theTree, cIcoOption)
            End If
            '------------------------------------------------------------------------------------
            If Not tempNode Is Nothing Then
                If tempNode.SelectedImageKey = cIcoOption Then

                    If tempNode.Nodes.Count <= 0 Then
                        ' The backup folder and currentLanguage updates below still run after this
                        ' call, so they read whatever state the Add function leaves in the
                        ' controls.
                        SetBackupOptionValuesFromTree = AddAdminOptionValuesInTree()
                    Else
                        '----------------------------------------------------------------------------------------
                        'flush data
                        For Each thisControl As Control In TabPageAdminOption.Controls
                            Select Case thisControl.GetType.ToString
                                Case "System.Windows.Forms.CheckBox"
                                    CTypeDynamic(Of CheckBox)(thisControl).Checked = False
                                Case Else

                            End Select
                        Next
                        '----------------------------------------------------------------------------------------
                        For Each childNode As TreeNode In tempNode.Nodes
                            Select Case childNode.SelectedImageKey
                                Case cIcoCustom
                                    currentStep = 4
                                    For Each thisControl As Control In TabPageAdminOption.Controls
                                        If thisControl.Name = childNode.Text Then
                                            CTypeDynamic(Of CheckBox)(thisControl).Checked = True
                                        End If
                                    Next
                                Case cIcoInfo
                                    currentStep = 6
                                    For Each thisControl As Control In TabPageAdminOption.Controls
                                        If thisControl.Name = childNode.Text Then
                                            CTypeDynamic(Of TrackBar)(thisControl).Value = CInt(childNode.Tag)
                                        End If
                                    Next
                                Case cIcoQuote
                                    currentStep = 7
                                    For Each thisControl As Control In TabPageAdminOption.Controls
                                        If thisControl.Name = childNode.Text Then
                                            CTypeDynamic(Of TextBox)(thisControl).Text = CStr(childNode.Tag)
                                        End If
                                    Next
                                Case Else

                            End Select
                        Next
                        AdminOptionButtonOk.Enabled = False
                        SetBackupOptionValuesFromTree = True
                    End If
                    ' When the folder box is empty, the default is defaultMainDir with "Backup"
                    ' appended directly. No separator is inserted, so the result is a subfolder
                    ' only if defaultMainDir already ends with one.
                    If Len(AdminOptionBackupFolderText.Text) <= 0 Then
                        AdminOptionBackupFolderText.Text = defaultMainDir & "Backup"
                    End If
                    If LanguageMgnt.currentLanguage IsNot Nothing Then
                        ' Defaults are written first: rotation 1 and no backup before saving. Only
                        ' a checked file-backup box turns on backup before saving and takes the
                        ' rotation from AdminOptionNumberAutoBackup. For example, with the box
                        ' unchecked and the number control at 5, the rotation stays at 1.
                        LanguageMgnt.currentLanguage.backupRotation = 1
                        LanguageMgnt.currentLanguage.backupBeforeSaving = False
                        LanguageMgnt.currentLanguage.backupFolderTarget = AdminOptionBackupFolderText.Text
                        If AdminOptionCheckFileBackup.Checked Then
                            LanguageMgnt.currentLanguage.backupBeforeSaving = True
                            LanguageMgnt.currentLanguage.backupRotation = AdminOptionNumberAutoBackup.Value
                        End If
                        ' backupMonth is reset and then mirrors the monthly checkbox, so an
                        ' unchecked box always clears a previously set flag.
                        LanguageMgnt.currentLanguage.backupMonth = False
                        If AdminOptionCheckAutoBackupMonth.Checked Then
                            LanguageMgnt.currentLanguage.backupMonth = True
                        End If
                    End If
                End If
            End If
            '-----------------------------------------------------------------------------------
        Catch ex As Exception
            ' currentStep is added to the message so the failing child kind can be told apart.
            ErrorListMgnt.addError("Instant- setting backup option values operation failed: " & CStr(currentStep) & "|" & ex.Message, False, False)
        End Try
    End Function

#End Region

#Region "Form Setting Management"
    ''' <summary>
    ''' Unlike the option loaders, this one always searches TreeViewDatabase. iconNode chooses which
    ''' root icon to accept. The branch for a node with no children always passes cIcoSetting to
    ''' AddSettingValuesInTree, whatever iconNode was given.
    ''' </summary>
    Private Function SetSettingValuesFromTree(Optional ByVal mainNode As TreeNode = Nothing, Optional ByVal iconNode As String = cIcoSetting) As Boolean
        SetSettingValuesFromTree = False
        Try
            Dim tempNode, typeNode, settingNode As TreeNode
            tempNode = mainNode
            '----------------------------------------------------------------------------------
            ListSetDefaultType.Items.Clear()
            ListSetDefaultCustomer.Items.Clear()
            ListSetDefaultPartner.Items.Clear()
            ListSetDefaultProject.Items.Clear()
            '----------------------------------------------------------------------------------
            If tempNode Is Nothing Then
                tempNode = SelectRightRootNode(TreeViewDatabase, iconNode)
            End If
            '----------------------------------------------------------------------------------
            If Not tempNode Is Nothing Then
                If tempNode.SelectedImageKey = iconNode Then

                    If tempNode.Nodes.Count <= 0 Then
                        SetSettingValuesFromTree = AddSettingValuesInTree(True, cIcoSetting)
                    Else
                        ' Category children are dispatched by icon. The type, customer, partner
                        ' and project nodes each fill their list through SetLVitemsFromTVnode with
                        ' cIcoCustom as the item icon. A failed fill is only logged, so the other
                        ' lists still load.
                        For Each typeNode In tempNode.Nodes()
                            Select Case typeNode.SelectedImageKey
                                Case cIcoType
                                    If Not ListViewMgnt.SetLVitemsFromTVnode(ListSetDefaultType, typeNode, cIcoType, cIcoCustom, True) Then
                                        ErrorListMgnt.addError("Instant- setting types list from Node operation failed.", False, False)
                                    End If
                                Case cIcoCustomer
                                    If Not ListViewMgnt.SetLVitemsFromTVnode(ListSetDefaultCustomer, typeNode, cIcoCustomer, cIcoCustom, True) Then
                                        ErrorListMgnt.addError("Instant- setting customers list from Node operation failed.", False, False)
                                    End If
                                Case cIcoPartner
                                    If Not ListViewMgnt.SetLVitemsFromTVnode(ListSetDefaultPartner, typeNode, cIcoPartner, cIcoCustom, True) Then
                                        ErrorListMgnt.addError("Instant- setting partners list from Node operation failed.", False, False)
                                    End If
                                Case cIcoProject
                                    If Not ListViewMgnt.SetLVitemsFromTVnode(ListSetDefaultProject, typeNode, cIcoProject, cIcoCustom, True) Then
                                        ErrorListMgnt.addError("Instant- setting projects list from Node operation failed.", False, False)
                                    End If
                                Case "Note"
                                    ' Status texts 2 to 7 are matched by control name, and the
                                    ' text is replaced only when the child has a Tag. These text
                                    ' boxes are not cleared first, so a missing entry keeps
                                    ' whatever text is already there.
                                    For Each settingNode In typeNode.Nodes
                                        Select Case settingNode.Text
                                            Case ActivityStatus2Text.Name
                                                If settingNode.Tag IsNot Nothing Then ActivityStatus2Text.Text = CStr(settingNode.Tag)
                                            Case ActivityStatus3Text.Name
                                                If settingNode.Tag IsNot Nothing Then ActivityStatus3Text.Text = CStr(settingNode.Tag)
                                            Case ActivityStatus4Text.Name
                                                If settingNode.Tag IsNot Nothing Then ActivityStatus4Text.Text = CStr(settingNode.Tag)
                                            Case ActivityStatus5Text.Name
                                                If settingNode.Tag IsNot Nothing Then ActivityStatus5Text.Text = CStr(settingNode.Tag)
                                            Case ActivityStatus6Text.Name
                                                If settingNode.Tag IsNot Nothing Then ActivityStatus6Text.Text = CStr(settingNode.Tag)
                                            Case ActivityStatus7Text.Name
                                                If settingNode.Tag IsNot Nothing Then ActivityStatus7Text.Text = CStr(settingNode.Tag)
                                            Case Else
                                        End Select
                                    Next
                                Case Else
                            End Select
                        Next
                        ' The OK button is disabled once the settings are loaded, the same as in
                        ' the option loaders.
                        ButtonOkSetting.Enabled = False
                        SetSettingValuesFromTree = True
                    End If
                Else
                    ' The node was found but has the wrong icon; this is logged, and the function
                    ' returns False.
                    logIt("Unable to use node without right icon: " & tempNode.SelectedImageKey, False)
                End If
            Else
                ' No node was passed in and none could be found in TreeViewDatabase; this is
                ' logged, and the function returns False.
                logIt("Unable to find the right setting node to display his content.", False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting configuration values operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

#End Region

#Region "Form TreeView Database Management"
    ''' <summary>
    ''' Dispatches on ImageKey, while the Set...FromTree functions test SelectedImageKey. Before
    ''' dispatching, the activity tree selection and currentActivityNode are cleared and the four
    ''' activity buttons are disabled, so the activity handlers do nothing until an activity node is
    ''' chosen again.
    ''' </summary>
    Private Sub TreeViewDatabase_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeViewDatabase.AfterSelect
        Try
            If e.Node IsNot Nothing Then
                BusyMgnt.Busy("Click... " & e.Node.Text, False, False)
                logIt("Click on data tree view: " & e.Node.ImageKey, False)
                TreeViewActivity.SelectedNode = Nothing
                currentActivityNode = Nothing
                ActivityBaseButtonAdd.Enabled = False
                ActivityBaseButtonDelete.Enabled = False
                ActivityBaseButtonOption.Enabled = False
                ActivityBaseButtonUserAdd.Enabled = False
                Select Case e.Node.ImageKey
                    Case "Root"
                        DisplayHelp()
                    Case cIcoProperty
                        DisplayProperties(e.Node, cIcoProperty, True)
                    Case cIcoOption
                        DisplayAdminOptions(e.Node, True)
                    Case cIcoStat
                        ' A non-administrator sees statistics for the clicked node; an
                        ' administrator gets the global statistics view, which takes no node.
                        If Not modeAdministrator Then
                            DisplayUserTopStatistic(e.Node)
                        Else
                            DisplayAdminStatistic()
                        End If
                    Case cIcoSetting
                        DisplaySettings(e.Node, True)
                    Case cIcoUser
                        If modeAdministrator Then
                            DisplayAccount(e.Node, True)
                        Else
                            ' A non-administrator cannot open an account node. Moving the
                            ' selection to its parent raises AfterSelect again, so this handler
                            ' runs a second time for the parent node.
                            TreeViewDatabase.SelectedNode = e.Node.Parent
                        End If
                    ' A node with an empty ImageKey opens the About view.
                    Case ""
                        DisplayAbout(False)
                    Case Else

                End Select
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting tree node database operation failed." & "|" & ex.Message, False, False)
        Finally
            ' Runs whether or not Busy was called, so the busy state is cleared even after a null
            ' node or an exception.
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Root and main nodes cannot be collapsed, so the top levels of the database tree always stay
    ''' open.
    ''' </summary>
    Private Sub TreeViewDatabase_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs) Handles TreeViewDatabase.BeforeCollapse
        Try
            If e.Node IsNot Nothing Then
                Select Case e.Node.ImageKey
                    Case "Root", cIcoMain
                        e.Cancel = True
                    Case Else

                End Select
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- collapsing tree node operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only main and Root nodes may expand; expansion of every other node is cancelled. This
    ''' includes Expand() calls made from code, since those raise the same event.
    ''' </summary>
    Private Sub TreeViewDatabase_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles TreeViewDatabase.BeforeExpand
        Try
            If e.Node IsNot Nothing Then
                Select Case e.Node.ImageKey
                    Case cIcoMain
                    Case "Root"
                    Case Else
                        e.Cancel = True
                End Select
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- expanding tree node operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Label editing is allowed only on the Root node; all other nodes have the edit cancelled.
    ''' </summary>
    Private Sub TreeViewDatabase_BeforeLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles TreeViewDatabase.BeforeLabelEdit
        Try
            If e.Node IsNot Nothing Then
                Select Case e.Node.ImageKey
                    Case "Root"

                    Case Else
                        e.CancelEdit = True
                End Select
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing tree node label operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TreeViewDatabase_DragDrop(sender As Object, e As DragEventArgs) Handles TreeViewDatabase.DragDrop
    End Sub

    Private Sub TreeViewDatabase_DragEnter(sender As Object, e As DragEventArgs) Handles TreeViewDatabase.DragEnter
    End Sub

    Private Sub TreeViewDatabase_DragOver(sender As Object, e As DragEventArgs) Handles TreeViewDatabase.DragOver
    End Sub

    Private Sub TreeViewDatabase_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles TreeViewDatabase.ItemDrag
    End Sub

    ''' <summary>
    ''' When the plus/minus glyphs are hidden, a click on a trash node toggles it open or closed
    ''' instead. Because And is used rather than AndAlso, both conditions are always evaluated.
    ''' </summary>
    Private Sub TreeViewDatabase_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeViewDatabase.NodeMouseClick
        Try
            If e.Node IsNot Nothing And
                Not TreeViewDatabase.ShowPlusMinus Then
                Select Case e.Node.SelectedImageKey
                    Case cIcoTrash
                        If e.Node.IsExpanded Then
                            e.Node.Collapse()
                        Else
                            e.Node.Expand()
                        End If
                    Case Else

                End Select
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- clicking tree node operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

#End Region

#Region "Form TreeView Activity Management"
    ''' <summary>
    ''' Adds a list only when the selected activity node is the main node. The name is asked for
    ''' with form message 20, and it must be non-empty and not already used by a child of the main
    ''' node. The new node gets the cIcoOwn icon and becomes the selection. Unlike delete and the
    ''' privacy toggle, this handler does not save.
    ''' </summary>
    Private Sub ActivityBaseButtonAdd_Click(sender As Object, e As EventArgs) Handles ActivityBaseButtonAdd.Click
        Try
            If Not currentActivityNode Is Nothing Then
                If currentActivityNode.ImageKey = cIcoMain Then
                    Dim newActivityName As String
                    newActivityName = DialogMgnt.DialogText(LanguageMgnt.GetFormMessage(theFormName, 20, Nothing), Nothing, Nothing, False, Nothing, True, False, False)
                    ' Both sides of the And are evaluated, so the child search also runs when the
                    ' entered name is empty.
                    If Len(newActivityName) > 0 And
                    TreeMgnt.SearchNodeChild(newActivityName, currentActivityNode, False, True, TreeMgnt.CompareType.StringCompare) Is Nothing Then
                        TreeViewActivity.SelectedNode = TreeMgnt.AddTreeNode(newActivityName, currentActivityNode, cIcoOwn, Nothing, Nothing)
                    Else
                        logIt("Activity title already exists or is empty. Unable to add new list", False)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding activity list operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation with form message 21 followed by the node's text. It then removes the
    ''' node, clears currentActivityNode, selects the first root and saves. A failed save is only
    ''' logged, and the node stays removed from the tree.
    ''' </summary>
    Private Sub ActivityBaseButtonDelete_Click(sender As Object, e As EventArgs) Handles ActivityBaseButtonDelete.Click
        Try
            If Not currentActivityNode Is Nothing Then
                If DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(theFormName, 21, Nothing) & vbNewLine & vbNewLine & "[TAB]" & currentActivityNode.Text, Nothing) Then
                    currentActivityNode.Remove()
                    currentActivityNode = Nothing
                    TreeViewActivity.SelectedNode = TreeViewActivity.Nodes(0)
                    If Not SaveDatabaseActivity() Then
                        logIt("Activities List is deleted in DataTree but not saved in File.", False)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- deleting activity list operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the node's ImageKey and SelectedImageKey between cIcoOwn and cIcoOwnPrivate, and
    ''' sets the button's checked state to show whether the list is private. Any other icon disables
    ''' the button and exits without saving, so only an actual toggle is written through
    ''' SaveDatabaseActivity.
    ''' </summary>
    Private Sub ActivityBaseButtonOptionPublic_Click(sender As Object, e As EventArgs)
        Try
            If Not currentActivityNode Is Nothing Then
                Select Case currentActivityNode.ImageKey
                    Case cIcoOwn
                        currentActivityNode.ImageKey = cIcoOwnPrivate
                        currentActivityNode.SelectedImageKey = cIcoOwnPrivate
                        ActivityBaseButtonOptionPublic.Checked = True
                    Case cIcoOwnPrivate
                        currentActivityNode.ImageKey = cIcoOwn
                        currentActivityNode.SelectedImageKey = cIcoOwn
                        ActivityBaseButtonOptionPublic.Checked = False
                    Case Else
                        ActivityBaseButtonOptionPublic.Enabled = False
                        Exit Sub
                End Select
                If Not SaveDatabaseActivity() Then
                    logIt("Recording Folder status to private operation failed.", False)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing activity private status operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

#End Region

End Class
