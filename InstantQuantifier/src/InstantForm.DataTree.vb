' Each Add...InTree routine keeps the form's settings as child nodes of a TreeView, so the tree
' works as an in-memory database that is then written to a file. Each routine finds its section
' node by image key with SelectRightRootNode, deletes that section's children and rebuilds them
' from the current control values. DefaultDataTree must run first: it creates the root and the
' five section nodes that these lookups search for. Two pieces of form state link the profile code
' to the files: currentCredential holds "login]|[password]|[user", and defaultActivityBase holds
' the activity file path built from the login. Every routine catches its own exceptions, reports
' them through addError and returns a Boolean result instead of throwing.
Imports LibraryGlobal

Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

#Region "Enumeration & Structure"

#End Region

#Region "Constantes"
#End Region

#Region "Variables"

#End Region

#Region "Controls"
#End Region

#Region "TREEVIEW Add & Modify"
    ''' <summary>
    ''' Closes the open database, then builds a new root captioned with the application title and
    ''' five sections captioned by form messages 1, 3, 2, 4 and 9. Later lookups identify each
    ''' section by its image key, not its caption. Returns True only when the root node was added.
    ''' </summary>
    Private Function DefaultDataTree(Optional ByVal adminMode As Boolean = False, Optional ByVal thePassword As String = Nothing) As Boolean
        Dim bRes As Boolean = False
        Try
            CloseDataBase()
            ' BeginUpdate is paired with EndUpdate in the Finally block, so the tree redraws again
            ' even when an exception is raised while it is being built.
            TreeViewDatabase.BeginUpdate()
            Dim theTreeNode As TreeNode
            theTreeNode = TreeViewDatabase.Nodes.Add(ApplicationTitle.Text)

            If theTreeNode IsNot Nothing Then
                ' The "Root" image key marks the top node. SelectRightRootNode falls back to
                ' searching beneath Nodes(0), so this root must remain the first node.
                theTreeNode.ImageKey = "Root"
                theTreeNode.SelectedImageKey = "Root"
                TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 1), theTreeNode, cIcoProperty)
                TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 3), theTreeNode, cIcoOption)
                TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 2), theTreeNode, cIcoStat)
                TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 4), theTreeNode, cIcoSetting)
                TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 9), theTreeNode, cIcoUser)

                ' Both dates start as today. AddPropertyValuesInTree reads these labels back with
                ' CDate, so they must keep a parseable date format.
                LabelDateInfoCreate.Text = Now.ToShortDateString
                LabelDateInfoChange.Text = Now.ToShortDateString

                TextPropertyUser.Text = My.User.Name
                ' The confirm box copies the password so that the mismatch check in
                ' AddPropertyValuesInTree passes and the initial save is not aborted.
                TextPropertyPassword.Text = thePassword
                TextPropertyConfirm.Text = TextPropertyPassword.Text
                ' AddPropertyValuesInTree ends by calling SaveDataBase on defaultDataBase, so the
                ' default tree is written to disk at this point.
                Call AddPropertyValuesInTree(TreeViewDatabase)
                AddSettingValuesInTree(False, cIcoSetting)
                ' Len of Nothing is 0 in VB, so a call without a password leaves password access
                ' unchecked and adds no account list.
                If Len(thePassword) > 0 Then
                    CheckAccessWithPassword.Checked = True
                    Call AddAccountListInTree(True)
                End If
                GUIadminEnable(True)
                theTreeNode.Expand()
                theTreeNode = Nothing
                bRes = True
            End If
            ' This runs whether or not the root was created; only an exception skips building the
            ' activity tree.
            Call AddDefaultDataTreeActivity(adminMode)
        Catch ex As Exception
            Call addError("Instant- building default data tree operation failed.|" _
                        & ex.Message)
        Finally
            TreeViewDatabase.EndUpdate()
        End Try
        Return bRes
    End Function
    ''' <summary>
    ''' Returns the section node whose image key is theIco. With nothing selected, it searches under
    ''' the first root node. If the selected node has a different SelectedImageKey, it searches
    ''' beneath the selected node. If the keys match, the selected node is returned as is. When a
    ''' search returns Nothing, it searches again from Nodes(0). For example, with the Property
    ''' section selected and cIcoOption requested, the search under Property comes first and the
    ''' root search follows if it fails. A null or empty tree gives Nothing.
    ''' </summary>
    Private Function SelectRightRootNode(ByVal theTree As TreeView, ByVal theIco As String) As TreeNode
        ' The function name serves as the result variable, so every exit path, including Exit Try,
        ' returns whatever was assigned last, starting from Nothing.
        SelectRightRootNode = Nothing
        Try
            If theTree Is Nothing Then Exit Try
            If theTree.Nodes.Count > 0 Then
                If theTree.SelectedNode Is Nothing Then
                    SelectRightRootNode = TreeMgnt.SearchNodeChildImage(theIco, theTree.Nodes(0),, True)
                    If SelectRightRootNode Is Nothing Then
                        logIt("Unable to access Node: " & theIco, False)
                    End If
                ElseIf theTree.SelectedNode.SelectedImageKey <> theIco Then
                    SelectRightRootNode = TreeMgnt.SearchNodeChildImage(theIco, theTree.SelectedNode,, True)
                    If SelectRightRootNode Is Nothing Then
                        logIt("Unable to access Node: " & theIco, False)
                    End If
                Else
                    SelectRightRootNode = theTree.SelectedNode
                End If
                If SelectRightRootNode Is Nothing Then
                    SelectRightRootNode = TreeMgnt.SearchNodeChildImage(theIco, theTree.Nodes(0),, True)
                End If
            End If
        Catch ex As Exception
            Call addError("Instant- selecting right node from tree operation failed.|" _
                            & ex.Message)
        End Try
    End Function

#Region "Properties maganement in DataTree"
    ''' <summary>
    ''' Rebuilds the Property section from the property controls, then saves the whole tree to
    ''' defaultDataBase. Returns the save result, or False when the passwords differ or no section
    ''' is found.
    ''' </summary>
    Private Function AddPropertyValuesInTree(ByRef theTree As TreeView, Optional ByVal theChangeDate As String = Nothing) As Boolean
        Dim bRes As Boolean = False
        Try
            Dim theMainNode As TreeNode = SelectRightRootNode(theTree, cIcoProperty)
            Dim theNode As TreeNode
            If theMainNode IsNot Nothing Then
                ' The mismatch is checked before any children are deleted, so the section keeps
                ' its previous nodes when the save is refused.
                If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then
                    Call DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 11))
                    ButtonOkProperty.Enabled = False
                    Exit Try
                End If
                ' Children are cleared before they are re-added, so repeated saves replace the
                ' section's nodes instead of duplicating them.
                TreeMgnt.DeleteChildrenTreeNode(theMainNode)
                ' A Nothing or empty change date keeps the date already shown in the label.
                If Len(theChangeDate) > 0 Then
                    LabelDateInfoChange.Text = theChangeDate
                End If
                theNode = TreeMgnt.AddTreeNode(cIcoDate, theMainNode, cIcoDate)
                ' The Tag holds both dates joined by "]|[". CDate raises an exception on a label
                ' that is not a date, and the handler below catches it after the children have
                ' already been deleted.
                If theNode IsNot Nothing Then theNode.Tag = CDate(LabelDateInfoCreate.Text) & "]|[" & CDate(LabelDateInfoChange.Text)
                If TextPropertyTitle.Text.Length > 0 Then TreeMgnt.AddTreeNode(TextPropertyTitle.Text, theMainNode, cIcoCustom)
                If TextPropertyUser.Text.Length > 0 Then
                    TreeMgnt.AddTreeNode(TextPropertyUser.Text, theMainNode, "Login")
                End If
                If TextPropertyPassword.Text.Length > 0 Then
                    ' The node text is the literal "Password"; the actual password goes in the
                    ' extra AddTreeNode argument.
                    TreeMgnt.AddTreeNode("Password", theMainNode, cIcoPassword, cIcoPassword, TextPropertyPassword.Text)
                End If
                If TextPropertyNote.Text.Trim().Length > 0 Then
                    ' A note made only of whitespace is not stored.
                    TreeMgnt.AddTreeNodeTextBox(TextPropertyNote, theMainNode, "Note", cIcoQuote, ToolPropertyLabelNote.Text)
                End If
                ButtonOkProperty.Enabled = False
                bRes = SaveDataBase(theTree, defaultDataBase)
            Else
                logIt("Unable to find property node: Property", False)
            End If
        Catch ex As Exception
            Call addError("Instant- saving properties operation failed.|" _
                        & ex.Message)
        End Try
        Return bRes
    End Function
#End Region
#Region "Profile/Account management in DataTree"
    ''' <summary>
    ''' Rebuilds the Profile section in the given tree. When the login or password differs from
    ''' currentCredential, it first updates the matching account row, writes the account list back
    ''' to the main tree and switches to an activity file named after the new login. Passing
    ''' saveDataToFile False lets the caller delay the file write; the function then returns True
    ''' after rebuilding.
    ''' </summary>
    Private Function AddProfileValuesInTree(ByRef theTree As TreeView, Optional ByVal theChangeDate As String = Nothing, Optional ByVal saveDataToFile As Boolean = True) As Boolean
        Dim bRes As Boolean = False
        Try
            Dim theMainNode As TreeNode = SelectRightRootNode(theTree, cIcoProfile)
            Dim theNode As TreeNode
            If theMainNode IsNot Nothing Then
                If TextProfilePassword.Text <> TextProfileConfirm.Text Then
                    Call DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 11))
                    TextProfilePassword.Focus()
                    ButtonOkProfile.Enabled = False
                    Exit Try
                End If
                ' Fields 0 and 1 of currentCredential are the stored login and password. If the
                ' string has fewer than two "]|[" separators, the index raises an exception and
                ' the handler below reports it.
                If TextProfileLogin.Text <> Split(currentCredential, "]|[")(0).ToString _
                    Or TextProfilePassword.Text <> Split(currentCredential, "]|[")(1).ToString Then
                    ' Continues only when DisplayAccount succeeds for the user section; otherwise
                    ' the function returns False before any data is changed.
                    If DisplayAccount(SelectRightRootNode(TreeViewDatabase, cIcoUser), False) Then
                        ' When password access is on, an empty or whitespace-only password is
                        ' rejected, because Trim runs before the length test.
                        If CheckAccessWithPassword.Checked And Len(Trim(TextProfilePassword.Text)) <= 0 Then
                            Call DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 17))
                            TextProfilePassword.Focus()
                            ButtonOkProfile.Enabled = False
                            Exit Try
                        Else
                            Dim bFound As Boolean = False
                            ' Finds the account row whose login and password subitems equal the
                            ' old credential; rows with fewer than three subitems are skipped. For
                            ' example, with currentCredential "u1]|[p1]|[Name" and a new login
                            ' "u2", the row holding "u1" and "p1" is rewritten with "u2" and the
                            ' trimmed password. Only the first matching row is updated.
                            For Each theAccount As ListViewItem In ListViewAccount.Items
                                If theAccount.SubItems.Count >= 3 Then
                                    If theAccount.SubItems(1).Text = Split(currentCredential, "]|[")(0).ToString _
                                        And theAccount.SubItems(2).Text = Split(currentCredential, "]|[")(1).ToString Then
                                        theAccount.Text = TextProfileUser.Text
                                        theAccount.SubItems(1).Text = Trim(TextProfileLogin.Text)
                                        theAccount.SubItems(2).Text = Trim(TextProfilePassword.Text)
                                        If AddAccountListInTree(True) Then
                                            bFound = True
                                            Exit For
                                        Else
                                            Call addError("Unable to record account values in main database tree.")
                                            Exit Try
                                        End If
                                    End If
                                End If
                            Next
                            ' No matching row means the account list and the main tree were not
                            ' changed, so the function stops before touching the profile section.
                            If Not bFound Then
                                Call addError("Unable to find account in main database with login value.")
                                Return False
                            End If
                        End If
                    Else
                        Call addError("Unable to update main database with new values.[BR]Account data list is null...")
                        Return False
                    End If
                    ' The login and password are stored trimmed and the user name as typed,
                    ' keeping the three-field order that the comparisons above depend on.
                    currentCredential = Trim(TextProfileLogin.Text) & "]|[" & Trim(TextProfilePassword.Text) & "]|[" & TextProfileUser.Text
                    ' The old activity file is backed up to the admin backup folder and then
                    ' deleted. The new path is defaultMainDir & ActivityLabel & login & ".xml", so
                    ' a login of "u2" gives a file ending in "u2.xml".
                    If IO.File.Exists(defaultActivityBase) Then
                        Call LibraryGlobal.FileSystem.BackupFile(defaultActivityBase, "bak", True, False, AdminOptionBackupFolderText.Text, "_previous")
                        IO.File.Delete(defaultActivityBase)
                    End If
                    defaultActivityBase = defaultMainDir & ActivityLabel & Split(currentCredential, "]|[")(0).ToString & ".xml"
                End If
                TreeMgnt.DeleteChildrenTreeNode(theMainNode)
                If Len(theChangeDate) > 0 Then
                    LabelDateInfoChangeProfile.Text = theChangeDate
                End If
                theNode = TreeMgnt.AddTreeNode(cIcoDate, theMainNode, cIcoDate)
                If theNode IsNot Nothing Then theNode.Tag = CDate(LabelDateInfoCreateProfile.Text) & "]|[" & CDate(LabelDateInfoChangeProfile.Text)
                If TextProfileUser.Text.Length > 0 Then
                    TreeMgnt.AddTreeNode(TextProfileUser.Text, theMainNode, cIcoCustom)
                End If
                ' Trimmed values are written back to the text boxes so the controls match what is
                ' stored. A Login node is always added, even when the login is empty.
                TextProfileLogin.Text = Trim(TextProfileLogin.Text)
                TextProfilePassword.Text = Trim(TextProfilePassword.Text)
                TreeMgnt.AddTreeNode("Login", theMainNode, "Login", "Login", TextProfileLogin.Text)
                If TextProfilePassword.Text.Length > 0 Then
                    TreeMgnt.AddTreeNode("Password", theMainNode, cIcoPassword, cIcoPassword, TextProfilePassword.Text)
                End If
                If TextProfileNote.Text.Trim().Length > 0 Then
                    TreeMgnt.AddTreeNodeTextBox(TextProfileNote, theMainNode, "Note", cIcoQuote, ToolProfileLabelNote.Text)
                End If
                ButtonOkProfile.Enabled = False
                If saveDataToFile Then
                    bRes = SaveDataBase(theTree, defaultActivityBase)
                Else
                    bRes = True
                End If
            End If
        Catch ex As Exception
            Call addError("Instant- saving profile operation failed.|" _
                        & ex.Message)
        End Try
        Return bRes
    End Function
#End Region
#Region "Interface Options management in DataTree"
    ''' <summary>
    ''' Works on the option section of the activity tree. A checked box is recorded by a node named
    ''' after the control's Name, so the node's presence means True. Numbers and colors are stored
    ''' in the node Tag. The options are also applied at once to both tree views. Returns True once
    ''' the section is rebuilt, even if saving the activity file fails, which is only logged.
    ''' </summary>
    Private Function AddDisplayOptionValuesInTree(Optional ByVal saveDataToFile As Boolean = True) As Boolean
        Dim bRes As Boolean = False
        Try
            Dim theMainNode As TreeNode = SelectRightRootNode(TreeViewActivity, cIcoOption)
            Dim theNode As TreeNode
            Dim theIntervalNode As TreeNode
            If theMainNode IsNot Nothing Then
                theIntervalNode = Nothing
                TreeMgnt.DeleteChildrenTreeNode(theMainNode)
                If DatabaseOptionCheckAutoSaving.Checked Then
                    TreeMgnt.AddTreeNode(DatabaseOptionCheckAutoSaving.Name.ToString, theMainNode, cIcoCustom)
                End If
                If DatabaseOptionCheckAutoClose.Checked Then
                    TreeMgnt.AddTreeNode(DatabaseOptionCheckAutoClose.Name.ToString, theMainNode, cIcoCustom)
                    ' The auto-close duration is stored only while auto-close is checked; without
                    ' it no interval node exists.
                    theIntervalNode = TreeMgnt.AddTreeNode(DatabaseOptionDurationAutoClose.Name.ToString, theMainNode, cIcoInfo)
                    If theIntervalNode IsNot Nothing Then theIntervalNode.Tag = DatabaseOptionDurationAutoClose.Value
                End If
                If DatabaseOptionCheckBackcolor.Checked Then
                    TreeMgnt.AddTreeNode(DatabaseOptionCheckBackcolor.Name.ToString, theMainNode, cIcoCustom)
                    theNode = TreeMgnt.AddTreeNode(DatabaseOptionBackcolorView.Name.ToString, theMainNode, cIcoColor)
                    If theNode IsNot Nothing Then
                        TreeViewDatabase.BackColor = DatabaseOptionBackcolorView.BackColor
                        TreeViewActivity.BackColor = DatabaseOptionBackcolorView.BackColor
                        ' The color is stored as an ARGB integer string, which Color.FromArgb can
                        ' turn back into the same color.
                        theNode.Tag = DatabaseOptionBackcolorView.BackColor.ToArgb.ToString
                    End If
                Else
                    ' With no custom color, both trees get the system "Window" color from
                    ' Color.FromName.
                    TreeViewDatabase.BackColor = System.Drawing.Color.FromName("Window")
                    TreeViewActivity.BackColor = System.Drawing.Color.FromName("Window")
                End If
                ' Exactly one font node is written. Large is used whenever neither Small nor
                ' Medium is checked. The Tag keeps the size, 9, 11 or 14 points, and each tree
                ' keeps its current font family.
                If DatabaseOptionFontSmall.Checked Then
                    theNode = TreeMgnt.AddTreeNode(DatabaseOptionFontSmall.Name.ToString, theMainNode, cIcoRadio)
                    If theNode IsNot Nothing Then
                        theNode.Tag = 9
                        TreeViewDatabase.Font = New Drawing.Font(TreeViewDatabase.Font.Name, CInt(theNode.Tag))
                        TreeViewActivity.Font = New Drawing.Font(TreeViewActivity.Font.Name, CInt(theNode.Tag))
                    End If
                ElseIf DatabaseOptionFontMedium.Checked Then
                    theNode = TreeMgnt.AddTreeNode(DatabaseOptionFontMedium.Name.ToString, theMainNode, cIcoRadio)
                    If theNode IsNot Nothing Then
                        theNode.Tag = 11
                        TreeViewDatabase.Font = New Drawing.Font(TreeViewDatabase.Font.Name, CInt(theNode.Tag))
                        TreeViewActivity.Font = New Drawing.Font(TreeViewActivity.Font.Name, CInt(theNode.Tag))
                    End If
                Else
                    theNode = TreeMgnt.AddTreeNode(DatabaseOptionFontLarge.Name.ToString, theMainNode, cIcoRadio)
                    If theNode IsNot Nothing Then
                        theNode.Tag = 14
                        TreeViewDatabase.Font = New Drawing.Font(TreeViewDatabase.Font.Name, CInt(theNode.Tag))
                        TreeViewActivity.Font = New Drawing.Font(TreeViewActivity.Font.Name, CInt(theNode.Tag))
                    End If
                End If
                DatabaseOptionButtonOk.Enabled = False
                If saveDataToFile Then
                    If Not SaveDatabaseActivity() Then
                        logIt("Display Options are recorded in DataTree but not saved in Activity File.", False)
                    End If
                End If
                bRes = True
            End If
        Catch ex As Exception
            Call addError("Instant- adding display options values operation failed.|" _
                        & ex.Message)
        End Try
        Return bRes
    End Function
#End Region
#Region "Backup Options management in DataTree"
    ''' <summary>
    ''' Rebuilds the option section of the database tree, not the activity tree, even though both
    ''' use the cIcoOption key. It then copies the backup settings to theAppPrefs, theAppLogs and
    ''' currentLanguage and saves through SaveDatabaseAdmin. Returns True even when that save fails,
    ''' which is only logged.
    ''' </summary>
    Private Function AddAdminOptionValuesInTree() As Boolean
        Dim bREs As Boolean = False
        Try
            Dim theMainNode As TreeNode = SelectRightRootNode(TreeViewDatabase, cIcoOption)
            Dim theNode As TreeNode
            Dim theIntervalNode As TreeNode
            If theMainNode IsNot Nothing Then
                theIntervalNode = Nothing
                TreeMgnt.DeleteChildrenTreeNode(theMainNode)
                If AdminOptionCheckEncrypt.Checked Then
                    TreeMgnt.AddTreeNode(AdminOptionCheckEncrypt.Name.ToString, theMainNode, cIcoCustom)
                End If
                If AdminOptionCheckFileBackup.Checked Then
                    TreeMgnt.AddTreeNode(AdminOptionCheckFileBackup.Name.ToString, theMainNode, cIcoCustom)
                End If
                ' Each target object is null-checked, because any of them may not have been
                ' created yet.
                If theAppPrefs IsNot Nothing Then theAppPrefs.backupBeforeSaving = AdminOptionCheckFileBackup.Checked
                If currentLanguage IsNot Nothing Then currentLanguage.backupBeforeSaving = AdminOptionCheckFileBackup.Checked
                If AdminOptionCheckAutoBackup.Checked Then
                    TreeMgnt.AddTreeNode(AdminOptionCheckAutoBackup.Name.ToString, theMainNode, cIcoCustom)
                    theIntervalNode = TreeMgnt.AddTreeNode(AdminOptionNumberAutoBackup.Name.ToString, theMainNode, cIcoInfo)
                    If theIntervalNode IsNot Nothing Then theIntervalNode.Tag = AdminOptionNumberAutoBackup.Value
                End If
                If AdminOptionCheckAutoBackupMonth.Checked Then
                    TreeMgnt.AddTreeNode(AdminOptionCheckAutoBackupMonth.Name.ToString, theMainNode, cIcoCustom)
                End If
                ' The backup folder node is always written, even when the folder text is empty, so
                ' the section always holds the folder setting.
                theNode = TreeMgnt.AddTreeNode(AdminOptionBackupFolderText.Name.ToString, theMainNode, cIcoQuote)
                If theNode IsNot Nothing Then theNode.Tag = AdminOptionBackupFolderText.Text
                If theAppPrefs IsNot Nothing Then theAppPrefs.backupFolderTarget = AdminOptionBackupFolderText.Text
                If theAppLogs IsNot Nothing Then theAppLogs.backupFolderTarget = AdminOptionBackupFolderText.Text
                If currentLanguage IsNot Nothing Then currentLanguage.backupFolderTarget = AdminOptionBackupFolderText.Text
                AdminOptionButtonOk.Enabled = False
                If Not SaveDatabaseAdmin(Nothing) Then
                    logIt("Backup Options are recorded in DataTree but not saved in Main Database.", False)
                End If
                ' The currentLanguage backup settings are reset and then recomputed. Rotation is 1
                ' with no backup before saving unless file backup is checked, in which case
                ' rotation takes the auto-backup number. For example, checked with 3 gives a
                ' rotation of 3, and unchecked gives 1.
                If currentLanguage IsNot Nothing Then
                    currentLanguage.backupRotation = 1
                    currentLanguage.backupBeforeSaving = False
                    currentLanguage.backupFolderTarget = AdminOptionBackupFolderText.Text
                    If AdminOptionCheckFileBackup.Checked Then
                        currentLanguage.backupBeforeSaving = True
                        currentLanguage.backupRotation = AdminOptionNumberAutoBackup.Value
                    End If
                    If AdminOptionCheckAutoBackupMonth.Checked Then
                        currentLanguage.backupMonth = True
                    Else
                        currentLanguage.backupMonth = False
                    End If
                End If
                bREs = True
            End If
        Catch ex As Exception
            Call addError("Instant- adding backup options values operation failed.|" _
                        & ex.Message)
        End Try
        Return bREs
    End Function
#End Region
#Region "Init values"
    ''' <summary>
    ''' Sets the controls to the default display options: auto-save on, auto-close on with a
    ''' duration of 6, the default back color and the medium font. Nothing reaches the tree until
    ''' AddDisplayOptionValuesInTree runs.
    ''' </summary>
    Private Sub InitDisplayOptionsValue()
        Try
            DatabaseOptionCheckAutoSaving.Checked = True
            DatabaseOptionCheckAutoClose.Checked = True
            DatabaseOptionDurationAutoClose.Value = 6
            DatabaseOptionCheckBackcolor.Checked = False
            DatabaseOptionFontMedium.Checked = True
        Catch ex As Exception
            Call addError("Instant- init database display options values operation failed.|" _
                        & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the default backup options: encryption on, file backup off, auto-backup with a value of
    ''' 3, monthly backup on and an empty folder. Every control is enabled, and the command panel
    ''' shown, only in administrator mode, so other users see the values but cannot change them.
    ''' </summary>
    Private Sub InitBackupOptionsValue()
        Try
            AdminOptionCheckEncrypt.Checked = True
            AdminOptionCheckEncrypt.Enabled = modeAdministrator
            AdminOptionCheckFileBackup.Checked = False
            AdminOptionCheckFileBackup.Enabled = modeAdministrator
            AdminOptionCheckAutoBackup.Checked = True
            AdminOptionCheckAutoBackup.Enabled = modeAdministrator
            AdminOptionNumberAutoBackup.Value = 3
            AdminOptionNumberAutoBackup.Enabled = modeAdministrator
            AdminOptionCheckAutoBackupMonth.Checked = True
            AdminOptionCheckAutoBackupMonth.Enabled = modeAdministrator
            AdminOptionBackupFolderText.Text = ""
            AdminOptionBackupFolderText.Enabled = modeAdministrator
            AdminOptionBackupFolderButton.Enabled = modeAdministrator
            AdminOptionPanelCommand.Visible = modeAdministrator
        Catch ex As Exception
            Call addError("Instant- init database backup options values operation failed.|" _
                        & ex.Message)
        End Try
    End Sub
#End Region

#End Region


End Class
