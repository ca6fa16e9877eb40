' Handles the activity grid's editing and row events, the activity save buttons, and the display,
' backup and setting option panels of the form. Grid cells are checked as they are edited: an
' empty date or time column gets a default value, and a bad value keeps the user in the cell. Row
' changes and selection changes refresh the row count label and the activity toolbar. Most option
' controls only enable their panel's Ok button, and each check box is kept in step with its
' slider. The settings Ok button checks that all six status texts are filled in, rebuilds the
' settings branch of the database tree view from the setting lists, and can also write the
' database file.
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Imports System.Environment
Imports LibraryGlobal
Imports LibraryOffice

Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the date in column 0 and the hours in column 1, and checks nothing in columns 2 to 6.
    ''' Setting e.Cancel keeps focus in the cell until its value is accepted. Any exception is
    ''' logged and not rethrown, so the edit then goes ahead.
    ''' </summary>
    Private Sub DataGridActivity_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridActivity.CellValidating
        Try
            ' Starts as the text the user typed. It changes only when an empty column 0 or 1 gets
            ' a default. Comparing it with FormattedValue at the end shows whether a default was
            ' put in.
            Dim typedValue As Object = e.FormattedValue
            Select Case e.ColumnIndex
                Case 0
                    ' An empty date gets row error text (form message 28) and today's date as
                    ' "yyyy/MM/dd". The IsDate test below then accepts it, so an empty entry never
                    ' blocks the user.
                    If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
                        CType(sender, DataGridView).Rows(e.RowIndex).ErrorText = LanguageMgnt.GetFormMessage(theFormName, 28)
                        typedValue = Format(Now, "yyyy/MM/dd")
                        CType(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).Value = typedValue
                    End If
                    ' The test reads the typed text, or today's date that replaced an empty
                    ' entry. Cancelling keeps the user in the cell until the value parses as a date.
                    If Not IsDate(typedValue) Then
                        e.Cancel = True
                    End If
                Case 1
                    ' An empty time gets row error text (form message 29) and "00:00". That
                    ' default passes the split test below.
                    If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
                        CType(sender, DataGridView).Rows(e.RowIndex).ErrorText = LanguageMgnt.GetFormMessage(theFormName, 29)
                        typedValue = "00:00" ' default value
                        CType(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).Value = typedValue
                    End If
                    Dim hourSplit As String()
                    ' The split must give exactly two numeric parts. For example, "9:30" gives "9"
                    ' and "30" and is accepted. "9.30" gives one part and "1:2:3" gives three, so
                    ' both are cancelled. Only numeric form is checked, not ranges, so "25:99" is
                    ' accepted.
                    hourSplit = typedValue.ToString.Split(":"c)
                    If hourSplit.Length <> 2 Then
                        e.Cancel = True
                    Else
                        If Not IsNumeric(hourSplit(0)) Then
                            e.Cancel = True
                        End If
                        If Not IsNumeric(hourSplit(1)) Then
                            e.Cancel = True
                        End If
                    End If
                ' These columns are not checked. typedValue still equals FormattedValue, so
                ' nothing is written back below.
                Case 2, 3, 4, 5, 6
            End Select
            ' The edited text is written to the cell after this check, so an emptied cell that is
            ' being edited gets its default again once the edit has ended.
            If CType(sender, DataGridView).IsCurrentCellInEditMode AndAlso Not typedValue.Equals(e.FormattedValue) Then CType(sender, DataGridView).BeginInvoke(Sub() CType(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).Value = typedValue)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing activity cell operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub DataGridActivity_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridActivity.CellValueChanged
        Try
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing activity cell operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Logs a line for the commit, cell change, parsing and leave-control contexts. Each test
    ''' matches one context value exactly. Constraint violations are then shown on the grid rather
    ''' than raised.
    ''' </summary>
    Private Sub DataGridActivity_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridActivity.DataError
        Try
            Dim msgText As String
            msgText = "Error happened " + e.Context.ToString()

            If e.Context = DataGridViewDataErrorContexts.Commit Then
                ErrorListMgnt.addError(msgText & ": Commit error", True)
            End If
            If e.Context = DataGridViewDataErrorContexts.CurrentCellChange _
            Then
                ErrorListMgnt.addError(msgText & ": Cell change", True)
            End If
            If e.Context = DataGridViewDataErrorContexts.Parsing _
            Then
                ErrorListMgnt.addError(msgText & ": parsing error", True)

            End If
            If e.Context = DataGridViewDataErrorContexts.LeaveControl _
            Then
                ErrorListMgnt.addError(msgText & ": leave control error", True)
            End If

            ' For a constraint violation, the row and the cell both get error text, so the grid
            ' shows its error marker. ThrowException is set to False so the exception is not
            ' rethrown from the grid.
            If TypeOf (e.Exception) Is ConstraintException Then
                Dim view As DataGridView = CType(sender, DataGridView)
                view.Rows(e.RowIndex).ErrorText = "an error"
                view.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "an error"

                e.ThrowException = False
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- data table operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs after rows are added, whether by the user or by code. It refreshes the toolbar and puts
    ''' the grid's current RowCount in the count label.
    ''' </summary>
    Private Sub DataGridActivity_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridActivity.RowsAdded
        Try
            logIt("Activity row is added")
            EnableToolBarActivity()
            LabelActivityCount.Text = DataGridActivity.RowCount.ToString
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding activity row operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the RowsAdded handler, so the count label and toolbar stay correct after deletions
    ''' too.
    ''' </summary>
    Private Sub DataGridActivity_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridActivity.RowsRemoved
        Try
            logIt("Activity row is removed")
            EnableToolBarActivity()
            LabelActivityCount.Text = DataGridActivity.RowCount.ToString
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- removing activity row operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The toolbar state depends on the selection, so it is refreshed on every selection change.
    ''' </summary>
    Private Sub DataGridActivity_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridActivity.SelectionChanged
        Try
            logIt("Activity row selection is changed.")
            EnableToolBarActivity()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting activity operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' When the save button is hidden, or when forceRecording is True, the grid is saved at once
    ''' and the toolbar is refreshed. Otherwise the button is only enabled, and the user saves by
    ''' clicking it. Both operands of Or are always evaluated, which is harmless here since both are
    ''' plain values.
    ''' </summary>
    Private Sub SaveActivityRecords(ByVal Optional forceRecording As Boolean = False)
        Try
            If Not ButtonActivitySave.Visible Or forceRecording Then
                SaveActivitiesGrid()
                EnableToolBarActivity()
            Else
                ButtonActivitySave.Enabled = True
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- recording activities table operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The button click always forces the save, whether or not the button is visible.
    ''' </summary>
    Private Sub ButtonActivityRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonActivitySave.Click
        Try
            SaveActivityRecords(True)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- asking to save activities table operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' This handler applies nothing itself. It only enables the display Ok button, which calls
    ''' AddDisplayOptionValuesInTree.
    ''' </summary>
    Private Sub DatabaseOptionCheckAutoSaving_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatabaseOptionCheckAutoSaving.CheckedChanged
        Try
            DatabaseOptionButtonOk.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting auto saving activities value operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub DatabaseOptionCheckAutoClose_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseOptionCheckAutoClose.CheckedChanged
        Try
            DatabaseOptionButtonOk.Enabled = True
            ' The duration slider is usable only while auto close is checked. Checking the box
            ' while the duration is 0 or less sets it to 5. That fires ValueChanged, which shows
            ' "5" in the label and leaves the box checked because 5 is above 0.
            DatabaseOptionDurationAutoClose.Enabled = DatabaseOptionCheckAutoClose.Checked
            If DatabaseOptionCheckAutoClose.Checked And
                DatabaseOptionDurationAutoClose.Value <= 0 Then
                DatabaseOptionDurationAutoClose.Value = 5
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting duration autoclose check operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub DatabaseOptionDurationAutoClose_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatabaseOptionDurationAutoClose.Scroll

    End Sub
    Private Sub DatabaseOptionDurationAutoClose_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatabaseOptionDurationAutoClose.ValueChanged
        Try
            DatabaseOptionButtonOk.Enabled = True
            ' Keeps the value label in step with the slider. Dragging to 0 or below unchecks auto
            ' close, and that CheckedChanged then disables the slider. So a checked box with a
            ' zero duration cannot last.
            DatabaseOptionDurationAutoCloseValue.Text = DatabaseOptionDurationAutoClose.Value.ToString
            If DatabaseOptionDurationAutoClose.Value <= 0 Then
                DatabaseOptionCheckAutoClose.Checked = False
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating duration autoclose value operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The color button and its preview are enabled together with the check box, so a color can be
    ''' picked only while the custom back color is on.
    ''' </summary>
    Private Sub DatabaseOptionCheckBackcolor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseOptionCheckBackcolor.CheckedChanged
        Try
            DatabaseOptionButtonOk.Enabled = True
            DatabaseOptionButtonBackcolor.Enabled = DatabaseOptionCheckBackcolor.Checked
            DatabaseOptionBackcolorView.Enabled = DatabaseOptionCheckBackcolor.Checked
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting backcolor selection operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub DatabaseOptionButtonBackcolor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatabaseOptionButtonBackcolor.Click
        Dim RetVal As Boolean
        Try

            With DatabaseOptionBackcolorView
                ' Passes the preview's current BackColor to the color dialog. The Ok button is
                ' enabled only when the dialog returns True.
                RetVal = DialogMgnt.DialogColorSelection(.BackColor)
                If RetVal Then DatabaseOptionButtonOk.Enabled = True
            End With

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- operation failed of setting background color of data tree.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Like the medium and large handlers below, this only enables the display Ok button. The
    ''' chosen size is read elsewhere.
    ''' </summary>
    Private Sub DatabaseOptionFontSmall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatabaseOptionFontSmall.CheckedChanged
        Try
            DatabaseOptionButtonOk.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting small font selection operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub DatabaseOptionFontMedium_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatabaseOptionFontMedium.CheckedChanged
        Try
            DatabaseOptionButtonOk.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting medium font selection operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub DatabaseOptionFontLarge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatabaseOptionFontLarge.CheckedChanged
        Try
            DatabaseOptionButtonOk.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting large font selection operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub DatabaseOptionButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseOptionButtonOk.Click
        Try
            AddDisplayOptionValuesInTree(True)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- validating display option operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only enables the admin Ok button. AddAdminOptionValuesInTree applies the value when Ok is
    ''' clicked.
    ''' </summary>
    Private Sub AdminOptionCheckEncrypt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdminOptionCheckEncrypt.CheckedChanged
        Try
            AdminOptionButtonOk.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating encrypt file configuration value operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub AdminOptionCheckFileBackup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdminOptionCheckFileBackup.CheckedChanged
        Try
            ' Shows icon 0 of ImageListIcon when the backup folder text is not an existing
            ' directory, and icon 1 when it is. The same test is repeated in the other backup
            ' handlers, so the icon always reflects the current text.
            If Not Directory.Exists(AdminOptionBackupFolderText.Text) Then
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(0)
            Else
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(1)
            End If
            AdminOptionButtonOk.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating backup file configuration value operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub AdminOptionCheckAutoBackup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdminOptionCheckAutoBackup.CheckedChanged
        Try
            If Not Directory.Exists(AdminOptionBackupFolderText.Text) Then
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(0)
            Else
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(1)
            End If
            AdminOptionButtonOk.Enabled = True
            ' The backup count slider is usable only while auto backup is checked. Checking the
            ' box with a count of 0 or less sets the count to 3. The ValueChanged handler then
            ' shows "3".
            AdminOptionAutoBackupValue.Enabled = AdminOptionCheckAutoBackup.Checked
            If AdminOptionCheckAutoBackup.Checked And AdminOptionNumberAutoBackup.Value <= 0 Then
                AdminOptionNumberAutoBackup.Value = 3
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting backup number check operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub AdminOptionNumberAutoBackup_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdminOptionNumberAutoBackup.Scroll

    End Sub
    Private Sub AdminOptionNumberAutoBackup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdminOptionNumberAutoBackup.ValueChanged
        Try
            AdminOptionButtonOk.Enabled = True
            AdminOptionAutoBackupValue.Text = AdminOptionNumberAutoBackup.Value.ToString
            ' A count of 0 or less unchecks auto backup. Its CheckedChanged handler then disables
            ' the slider again.
            If AdminOptionNumberAutoBackup.Value <= 0 Then
                AdminOptionCheckAutoBackup.Checked = False
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating backup number value operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub AdminOptionCheckAutoBackupMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdminOptionCheckAutoBackupMonth.CheckedChanged
        Try
            If Not Directory.Exists(AdminOptionBackupFolderText.Text) Then
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(0)
            Else
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(1)
            End If

            AdminOptionButtonOk.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating monthly auto backup value operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every text change, so the folder icon follows each partial path as it is typed.
    ''' </summary>
    Private Sub AdminOptionBackupFolderText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdminOptionBackupFolderText.TextChanged
        Try
            If Not Directory.Exists(AdminOptionBackupFolderText.Text) Then
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(0)
            Else
                AdminOptionPictureBackupDirConfirm.Image = ImageListIcon.Images(1)
            End If

            AdminOptionButtonOk.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing backup directory value operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub AdminOptionBackupFolderButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdminOptionBackupFolderButton.Click
        Dim locString As String
        Try
            ' An empty folder text is first set to defaultMainDir followed by "Backup", and the
            ' dialog opens there. That assignment fires TextChanged, so the icon and Ok button
            ' update even if the dialog is then cancelled.
            If Len(AdminOptionBackupFolderText.Text) <= 0 Then
                AdminOptionBackupFolderText.Text = defaultMainDir & "Backup"
            End If
            ' The dialog title is form message 13, rooted at the desktop and starting from the
            ' current text. An empty result leaves the text box unchanged. Any other result
            ' replaces the text and enables Ok.
            locString = DialogMgnt.DialogFolderSelect(LanguageMgnt.GetFormMessage(theFormName, 13), Environment.SpecialFolder.Desktop, AdminOptionBackupFolderText.Text, True, logActivity)
            If Len(locString) > 0 Then
                AdminOptionButtonOk.Enabled = True
                AdminOptionBackupFolderText.Text = locString
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting backup folder operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub AdminOptionButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdminOptionButtonOk.Click
        Try
            AddAdminOptionValuesInTree()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- validating backup option operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The unsaved-settings label and the settings Ok button are shown and enabled together.
    ''' Passing False hides the label and disables the button once the settings have been stored.
    ''' </summary>
    Private Sub SetSaveSetting(ByVal Optional aValue As Boolean = True)
        Try
            LabelInfoSetting.Visible = aValue
            ButtonOkSetting.Enabled = aValue

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting save configuration button operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the settings branch of TreeViewDatabase and can also write the file. Returns True
    ''' once the tree is rebuilt, even if the file save fails, since that failure is only logged.
    ''' Returns False if no root node is found for iconNode or if an exception occurs.
    ''' </summary>
    Private Function AddSettingValuesInTree(Optional ByVal saveInDatabase As Boolean = True,
                                            Optional ByVal iconNode As String = "Setting") As Boolean
        Dim Retval As Boolean = False
        Try
            logIt("Recording setting values in database tree view: " & saveInDatabase)
            ' Add Setting values in database tree
            Dim rootSetNode As TreeNode
            ' The settings root is found by its icon name. With no such node, nothing is changed
            ' and False is returned.
            rootSetNode = SelectRightRootNode(TreeViewDatabase, iconNode)
            If rootSetNode IsNot Nothing Then
                Dim rootChildNode As TreeNode = Nothing
                ' The old children are removed first, so repeated calls replace the branch rather
                ' than adding duplicates.
                TreeMgnt.DeleteChildrenTreeNode(rootSetNode)

                ' Add Default Types if any
                If ListSetDefaultType.Items.Count > 0 Then
                    ' Adds a child node only for a list that has items. It is labelled with the
                    ' toolbar label text, and each list item is copied under it. A failed copy is
                    ' only logged, and the remaining lists are still processed.
                    rootChildNode = TreeMgnt.AddTreeNode(ToolSetDefaultListTypeLabel.Text,
                                                        rootSetNode, cIcoType)
                    If rootChildNode IsNot Nothing AndAlso
                        Not ListViewMgnt.PushLVitemsToTVnode(ListSetDefaultType, rootChildNode, cIcoType, cIcoCustom, False) Then
                        logIt("Unable to add Type list in data tree.")
                    End If
                End If
                ' Add Default Customers if any
                If ListSetDefaultCustomer.Items.Count > 0 Then
                    rootChildNode = TreeMgnt.AddTreeNode(ToolSetDefaultListCustomerLabel.Text,
                                                        rootSetNode, cIcoCustomer)
                    If rootChildNode IsNot Nothing AndAlso
                        Not ListViewMgnt.PushLVitemsToTVnode(ListSetDefaultCustomer, rootChildNode, cIcoCustomer, cIcoCustom, False) Then
                        logIt("Unable to add Customer list in data tree.")
                    End If
                End If
                ' Add Default Partners if any
                If ListSetDefaultPartner.Items.Count > 0 Then
                    rootChildNode = TreeMgnt.AddTreeNode(ToolSetDefaultListPartnerLabel.Text,
                                                        rootSetNode, cIcoPartner)
                    If rootChildNode IsNot Nothing AndAlso
                        Not ListViewMgnt.PushLVitemsToTVnode(ListSetDefaultPartner, rootChildNode, cIcoPartner, cIcoCustom, False) Then
                        logIt("Unable to add Partner list in data tree.")
                    End If
                End If
                ' Add Default Projects if any
                If ListSetDefaultProject.Items.Count > 0 Then
                    rootChildNode = TreeMgnt.AddTreeNode(ToolSetDefaultListProjectLabel.Text,
                                                        rootSetNode, cIcoProject)
                    If rootChildNode IsNot Nothing AndAlso
                        Not ListViewMgnt.PushLVitemsToTVnode(ListSetDefaultProject, rootChildNode, cIcoProject, cIcoCustom, False) Then
                        logIt("Unable to add Project list in data tree.")
                    End If
                End If
                ' Add Description of Status Qualification
                rootChildNode = TreeMgnt.AddTreeNode(TabPageSettingStatus.Text,
                                                    rootSetNode, "Note")
                If rootChildNode IsNot Nothing Then
                    TreeMgnt.AddTreeNode(ActivityStatus2Text.Name, rootChildNode, "Note",
                                                    "Note", ActivityStatus2Text.Text)
                    TreeMgnt.AddTreeNode(ActivityStatus3Text.Name, rootChildNode, "Note",
                                                    "Note", ActivityStatus3Text.Text)
                    TreeMgnt.AddTreeNode(ActivityStatus4Text.Name, rootChildNode, "Note",
                                                    "Note", ActivityStatus4Text.Text)
                    TreeMgnt.AddTreeNode(ActivityStatus5Text.Name, rootChildNode, "Note",
                                                    "Note", ActivityStatus5Text.Text)
                    TreeMgnt.AddTreeNode(ActivityStatus6Text.Name, rootChildNode, "Note",
                                                    "Note", ActivityStatus6Text.Text)
                    TreeMgnt.AddTreeNode(ActivityStatus7Text.Name, rootChildNode, "Note",
                                                    "Note", ActivityStatus7Text.Text)
                End If

                ' Save db file
                If saveInDatabase AndAlso Not SaveDatabaseAdmin(Nothing) Then
                    logIt("Settings are recorded in DataTree but not saved in File.")
                End If
                ' Clears the unsaved-settings indicator once the tree holds the current values,
                ' whether or not the file was written.
                SetSaveSetting(False)
                Retval = True
            Else
                logIt("Unable to store settings to data tree.")
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding Setting values operation failed.|" & ex.Message)
        Finally
            ' Runs on success, on failure and on exception, so the Type list toolbar always
            ' matches the list afterwards.
            EnableSettingTypeGUI()
        End Try

        Return Retval
    End Function
    ''' <summary>
    ''' Disables all three Type list tools, then enables Change and Delete only when an item is
    ''' selected, and Clear only when the list has any item. For example, three items with none
    ''' selected leave only Clear enabled. Returns False only if an exception occurs.
    ''' </summary>
    Private Function EnableSettingTypeGUI() As Boolean
        Dim Retval As Boolean = False
        Try
            ToolSetDefaultListTypeChange.Enabled = False
            ToolSetDefaultListTypeDelete.Enabled = False
            ToolSetDefaultListTypeClear.Enabled = False
            If ListSetDefaultType.SelectedItems.Count > 0 Then
                ToolSetDefaultListTypeChange.Enabled = True
                ToolSetDefaultListTypeDelete.Enabled = True
            End If
            If ListSetDefaultType.Items.Count > 0 Then
                ToolSetDefaultListTypeClear.Enabled = True
            End If
            Retval = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- enabling GUI Setting Type view operation failed.|" & ex.Message)
        End Try
        Return Retval
    End Function
    ''' <summary>
    ''' Same rule as the Type list, applied to the Customer list tools.
    ''' </summary>
    Private Function EnableSettingCustomerGUI() As Boolean
        Dim Retval As Boolean = False
        Try
            ToolSetDefaultListCustomerChange.Enabled = False
            ToolSetDefaultListCustomerDelete.Enabled = False
            ToolSetDefaultListCustomerClear.Enabled = False
            If ListSetDefaultCustomer.SelectedItems.Count > 0 Then
                ToolSetDefaultListCustomerChange.Enabled = True
                ToolSetDefaultListCustomerDelete.Enabled = True
            End If
            If ListSetDefaultCustomer.Items.Count > 0 Then
                ToolSetDefaultListCustomerClear.Enabled = True
            End If
            Retval = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- enabling GUI Setting Customer view operation failed.|" & ex.Message)
        End Try
        Return Retval
    End Function
    ''' <summary>
    ''' Same rule as the Type list, applied to the Partner list tools.
    ''' </summary>
    Private Function EnableSettingPartnerGUI() As Boolean
        Dim Retval As Boolean = False
        Try
            ToolSetDefaultListPartnerChange.Enabled = False
            ToolSetDefaultListPartnerDelete.Enabled = False
            ToolSetDefaultListPartnerClear.Enabled = False
            If ListSetDefaultPartner.SelectedItems.Count > 0 Then
                ToolSetDefaultListPartnerChange.Enabled = True
                ToolSetDefaultListPartnerDelete.Enabled = True
            End If
            If ListSetDefaultPartner.Items.Count > 0 Then
                ToolSetDefaultListPartnerClear.Enabled = True
            End If
            Retval = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- enabling GUI Setting Partner view operation failed.|" & ex.Message)
        End Try
        Return Retval
    End Function
    ''' <summary>
    ''' Same rule as the Type list, applied to the Project list tools.
    ''' </summary>
    Private Function EnableSettingProjectGUI() As Boolean
        Dim Retval As Boolean = False
        Try
            ToolSetDefaultListProjectChange.Enabled = False
            ToolSetDefaultListProjectDelete.Enabled = False
            ToolSetDefaultListProjectClear.Enabled = False
            If ListSetDefaultProject.SelectedItems.Count > 0 Then
                ToolSetDefaultListProjectChange.Enabled = True
                ToolSetDefaultListProjectDelete.Enabled = True
            End If
            If ListSetDefaultProject.Items.Count > 0 Then
                ToolSetDefaultListProjectClear.Enabled = True
            End If
            Retval = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- enabling GUI Setting Project view operation failed.|" & ex.Message)
        End Try
        Return Retval
    End Function
    Private Sub ButtonOkSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOkSetting.Click
        Try
            ' Each of the checks below overwrites this variable, so it ends as the last blank
            ' status box in order 2 to 7. For example, if boxes 3 and 5 are blank, box 5 gets the
            ' focus. Text made only of spaces counts as blank because of Trim.
            Dim foundTextBox As TextBox = Nothing

            ' Check each Status text definition
            If Len(Trim(ActivityStatus2Text.Text)) <= 0 Then foundTextBox = ActivityStatus2Text
            If Len(Trim(ActivityStatus3Text.Text)) <= 0 Then foundTextBox = ActivityStatus3Text
            If Len(Trim(ActivityStatus4Text.Text)) <= 0 Then foundTextBox = ActivityStatus4Text
            If Len(Trim(ActivityStatus5Text.Text)) <= 0 Then foundTextBox = ActivityStatus5Text
            If Len(Trim(ActivityStatus6Text.Text)) <= 0 Then foundTextBox = ActivityStatus6Text
            If Len(Trim(ActivityStatus7Text.Text)) <= 0 Then foundTextBox = ActivityStatus7Text
            ' Stop if empty found
            If foundTextBox IsNot Nothing Then
                ' Switches to the status tab before focusing the box, so the blank field is
                ' visible. Form message 66 is shown, and the method returns without touching the
                ' tree or the file.
                TabControlSetting.SelectedTab = TabPageSettingStatus
                foundTextBox.Focus()
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 66))
                Exit Sub
            End If

            ' Save Option values in tree database
            AddSettingValuesInTree(True, cIcoSetting)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- validating option operation failed.|" & ex.Message)
        End Try
    End Sub
End Class
