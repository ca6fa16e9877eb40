' Manages the activity grid on this form. Toolbar buttons and grid events add, change, duplicate,
' move, delete, clear, search, import, export and show or hide activity rows and columns. Adding
' and changing share one path: BuildActivityChoiceList prepares an ActivityForm, the user confirms
' it with OK, and UpdateActivityRowFromDialog writes its values into a grid row. Duplicating and
' moving copy rows with CopyActivityRow and open no dialog. Most edits then persist the grid
' through SaveActivityRecords(False). Add, change, search, export and import raise the shared
' stopTimer flag for their whole run and lower it in a Finally block, while moving uses the busy
' indicator instead.
Imports LibraryGlobal
Imports LibraryOffice
Imports LibraryOffice.OutlookLib

Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

    'Variables:

    'Specific constants:
    'Imagekey categories (TreeView):

    'Change an activity when dialog
    Private Function ChangeThisActivity(ByRef theRow As DataGridViewRow) As Boolean
        ' ff is passed to BuildActivityChoiceList and checked afterwards; if it is still Nothing,
        ' no dialog opens and the method just refreshes the toolbar.
        Dim ff As ActivityForm = Nothing
        ' The result stays False only when theRow is Nothing or an exception is thrown. A
        ' cancelled dialog or a failed row update still returns True once the Try body reaches its
        ' end.
        ChangeThisActivity = False

        Try
            If theRow Is Nothing Then Exit Try
            ' The flag is raised before the dialog is built and lowered only in Finally, so it
            ' covers the dialog, the row update and the save together.
            stopTimer = True
            logIt("Changing one activity... " & theRow.Index, False)

            'Build list
            BuildActivityChoiceList(ff, theRow)

            'Open
            If (Not ff Is Nothing) Then

                'Open dialog
                If ff.ShowDialog = Windows.Forms.DialogResult.OK Then

                    'Record the row
                    If Not UpdateActivityRowFromDialog(ff, theRow) Then
                        ' When the update reports failure nothing is saved and the row stays in
                        ' the grid, unlike the add path, which removes its new row.
                        ErrorListMgnt.addError("Unable to change activity record", True, False)
                    Else
                        'Save table to database
                        SaveActivityRecords(False)
                    End If

                End If

            End If

            'Prevent repeat
            ChangeThisActivity = True

            ' Reached after OK and Cancel alike, so the toolbar is refreshed after every change
            ' attempt that does not throw.
            EnableToolBarActivity()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing activity by dialog operation failed.|" & ex.Message, False, False)
        Finally
            stopTimer = False
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' on every exit path, including the early exit for a Nothing row.
            If (Not ff Is Nothing) Then ff.Dispose()
            ff = Nothing
        End Try

    End Function

    'Change current activity title upon Enter
    Private Sub TextActivityTitle_KeyDown(sender As Object, e As KeyEventArgs) Handles TextActivityTitle.KeyDown

        Try
            'React if return key
            If e.KeyCode = Keys.Enter Then

                ' Only the Enter key triggers the save; the busy indicator brackets
                ' SaveActivitiesTitle(True).
                BusyMgnt.Busy(Nothing, False, False)
                SaveActivitiesTitle(True)
                BusyMgnt.NotBusy(False)

            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing activities title operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Detect if an actual change
    Private Sub TextActivityTitle_TextChanged(sender As Object, e As EventArgs) Handles TextActivityTitle.TextChanged

        Try

            logIt("Checking activity title... ", False)
            ' This handler only disables the save button when the title is empty; nothing in it
            ' enables the button again.
            If Len(TextActivityTitle.Text) <= 0 Then ButtonActivitySave.Enabled = False 'Disable save button

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing activity title operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Add Button click
    Private Sub ButtonActivityAdd_Click(sender As Object, e As EventArgs) Handles ButtonActivityAdd.Click

        Dim ff As ActivityForm = Nothing
        ' Snapshot of the save button's state before the add, compared after the save below to
        ' decide whether to show message 65.
        Dim had As Boolean = ButtonActivitySave.Enabled

        Try
            stopTimer = True
            logIt("Adding activity... ", False)

            'Build list
            BuildActivityChoiceList(ff, Nothing)

            'Open
            If (Not ff Is Nothing) Then

                'Open dialog
                If ff.ShowDialog = Windows.Forms.DialogResult.OK Then

                    'Add one row to grid
                    With DataGridActivity.Rows(DataGridActivity.Rows.Add)

                        'Record the row
                        If Not UpdateActivityRowFromDialog(ff, DataGridActivity.Rows(.Index)) Then
                            ' Rows.Add returns the new row's index, which the With block exposes
                            ' as .Index. If recording fails, that freshly added row is removed so
                            ' no blank activity stays in the grid.
                            DataGridActivity.Rows.RemoveAt(.Index)
                            ErrorListMgnt.addError("Unable to add new activity record.", True, False)
                        Else
                            'Save table to database
                            SaveActivityRecords(False)
                            ' Both sides of And are evaluated. For example, a button that was
                            ' disabled before the add (had = False) and is visible now shows the
                            ' message; if it was already enabled, no message appears.
                            If Not had And ButtonActivitySave.Visible Then
                                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 65, Nothing), Nothing)
                            End If

                            'Setting as current row
                            DataGridActivity.Rows(.Index).Selected = True

                            'Make sure it's visible
                            If Not DataGridActivity.Rows(.Index).Displayed Then _
                                DataGridActivity.FirstDisplayedScrollingRowIndex = .Index
                        End If

                    End With

                End If

            End If


        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding activity operation failed.|" & ex.Message, False, False)
        Finally
            ' Lowered on every exit path, including after an exception in the dialog or the save.
            stopTimer = False
            If (Not ff Is Nothing) Then ff.Dispose()
            ff = Nothing
        End Try

    End Sub

    'Change Button click
    Private Sub ButtonActivityChange_Click(sender As Object, e As EventArgs) Handles ButtonActivityChange.Click

        ' With no selected row, SelectedRows(0) throws and the Catch logs it; with several
        ' selected, only the first is changed.
        Try
            'Change activity
            ChangeThisActivity(DataGridActivity.SelectedRows(0))

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing activity operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Duplicate Button click
    Private Sub ButtonActivityDuplicate_Click(sender As Object, e As EventArgs) Handles ButtonActivityDuplicate.Click

        Try
            ' Only the first selected row is duplicated, even when several rows are selected.
            If DataGridActivity.SelectedRows.Count <= 0 Then Exit Sub

            'Add one row to grid with same informations
            With DataGridActivity.Rows(DataGridActivity.Rows.Add)

                'Record the row
                If CopyActivityRow(DataGridActivity.Rows(.Index), DataGridActivity.SelectedRows(0)) Then

                    'Force the update of the selected row
                    GridViewMgnt.UnselectedRowsToFalse(DataGridActivity)
                    ' Selection flags are reset before the toolbar refresh and the save, and the
                    ' new copy is selected only afterwards.
                    EnableToolBarActivity()
                    'Save table to database
                    SaveActivityRecords(False)
                    'Setting as current row
                    DataGridActivity.Rows(.Index).Selected = True
                    'Make sure it's visible
                    If Not DataGridActivity.Rows(.Index).Displayed Then _
                        DataGridActivity.FirstDisplayedScrollingRowIndex = .Index

                Else
                    ' A failed copy removes the row added for it, leaving the grid as it was.
                    DataGridActivity.Rows.RemoveAt(.Index)
                    ErrorListMgnt.addError("Unable to duplicate activity record.", True, False)
                End If

            End With

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- duplicating activity operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Move Button click
    Private Sub ButtonActivityMove_Click(sender As Object, e As EventArgs) Handles ButtonActivityMove.Click

        Try
            ' The busy indicator covers the whole move and is released in Finally, including when
            ' Exit Try leaves early.
            BusyMgnt.Busy(Nothing, False, False)

            'Checks
            If DataGridActivity.SelectedRows.Count > 0 And Not currentActivityNode Is Nothing Then

                'Build list of possible destinations (Main>Own> nodes)
                Dim ownNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoMain, TreeViewActivity.Nodes(0), False, True)
                ' When no such node is found, the move does nothing and shows no message.
                If Not ownNode Is Nothing Then

                    'Build the list
                    Dim tc As Collection = New Collection
                    ' Candidates are the direct children of the found node whose image key marks
                    ' an own or own-private folder, minus the folder currently shown.
                    For Each nodeOwn As TreeNode In ownNode.Nodes
                        'Check different node
                        Select Case nodeOwn.ImageKey
                            Case cIcoOwn, cIcoOwnPrivate 'Checking node within own
                                ' The comparison is by text, so any sibling whose name equals the
                                ' current folder's name is excluded too.
                                If Not currentActivityNode.Text = nodeOwn.Text Then tc.Add(nodeOwn.Text)
                        End Select
                    Next

                    'Build a dialog list
                    If tc.Count > 0 Then
                        ' DropDown is the editable combo style, so newTxt may be a typed name. The
                        ' loop below moves rows only if it equals the text of some child of
                        ' ownNode, whatever that child's image key.
                        Dim newTxt As String = DialogMgnt.DialogList(LanguageMgnt.GetFormMessage(theFormName, 44, Nothing), tc, Nothing, Nothing, ComboBoxStyle.DropDown, Nothing)

                        'Does nothing when Cancel
                        If Len(newTxt) > 0 Then

                            'Confirm the list
                            If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(theFormName, 48, Nothing) & "[BR][BR][TAB]" & newTxt, Nothing, MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                                ' Reached only on Yes; No and Cancel both end at the "not
                                ' confirmed" log.
                                BusyMgnt.Busy("Data moving to: " & newTxt, False, False)

                                'Get target node
                                Dim ownItemNode As TreeNode
                                ' The destination is the first child whose text equals newTxt, and
                                ' Exit For stops there. If none matches, nothing is moved and no
                                ' message is shown.
                                For Each ownItemNode In ownNode.Nodes
                                    If newTxt = ownItemNode.Text Then

                                        'Copy full folder records to temporary table
                                        Dim tempDGV As DataGridView = New DataGridView
                                        ' tempDGV takes the grid's column layout so
                                        ' CopyActivityRow can fill its rows. A failure leaves
                                        ' through Exit Try, which still releases the busy state in
                                        ' Finally.
                                        If Not GridViewMgnt.CopyColumnHeaders(tempDGV, DataGridActivity, True) Then
                                            ErrorListMgnt.addError("Instant- unable to copy headers list to temporary table.", True, False)
                                            Exit Try
                                        End If
                                        ' The destination folder's records are loaded first; the
                                        ' selected rows are appended after them, and the whole
                                        ' table is pushed back to that node below.
                                        If Not GridViewMgnt.SetDGVrowsFromTVnode(tempDGV, ownItemNode, cIcoUser, cIcoCustom, True, cIcoInfo) Then
                                            ErrorListMgnt.addError("Instant- Getting activities to temporary table operation failed.|" & newTxt, False, False)
                                        Else

                                            'Prepare for move
                                            Dim counter As Integer = 0
                                            ' The selection count is read before the loop, because
                                            ' each successful copy removes its source row from the
                                            ' grid.
                                            Dim maxConut As Integer = DataGridActivity.SelectedRows.Count

                                            'Move each row
                                            For Each dgvR As DataGridViewRow In DataGridActivity.SelectedRows
                                                Dim tempIdx As Integer = tempDGV.Rows.Add()
                                                ' A row that fails to copy has its blank temporary
                                                ' row removed and stays in the source grid, so it is
                                                ' neither moved nor dropped.
                                                If Not CopyActivityRow(tempDGV.Rows(tempIdx), dgvR) Then
                                                    tempDGV.Rows.RemoveAt(tempIdx)
                                                    ErrorListMgnt.addError("Instant- Copying activity row operation failed: " & dgvR.Index & "|" & dgvR.Cells(0).Value.ToString, False, False)
                                                Else
                                                    logIt("Instant- Removing original row after copy: " & dgvR.Index, False)
                                                    DataGridActivity.Rows.Remove(dgvR)
                                                    counter += 1 'record destination row in tempDGV
                                                End If
                                            Next

                                            'Save table
                                            If counter > 0 And maxConut > 0 Then
                                                ' Order matters: the source grid is saved first,
                                                ' then the destination node is updated from tempDGV,
                                                ' and only then is SaveDatabaseActivity called.
                                                SaveActivitiesGrid()
                                                'Save update to destination node
                                                If GridViewMgnt.PushDGVrowsToTVnode(tempDGV, ownItemNode, cIcoUser, cIcoCustom, True, cIcoInfo) Then
                                                    'Save to database
                                                    If Not SaveDatabaseActivity() Then
                                                        ' At this point the rows already sit under the
                                                        ' destination node; only the database save reported
                                                        ' failure.
                                                        ErrorListMgnt.addError("Instant- activities are moved in destination Folder, but not saved in database File: " & counter & "|" & newTxt, True, False)
                                                    Else
                                                        ' The ratio is rounded to one decimal. Example: 2 of
                                                        ' 3 selected rows moved gives Math.Round(2 / 3 *
                                                        ' 100, 1) = 66.7%, and 4 of 4 gives 100%.
                                                        DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 47, Nothing) & "[BR][BR][TAB]" & counter & " / " & maxConut & " = " & Math.Round(counter / maxConut * 100, 1) & "%", Nothing)
                                                    End If
                                                Else
                                                    ErrorListMgnt.addError("Instant- recording selected activities in destination Folder operation failed: " & counter & "|" & newTxt, True, False)
                                                End If
                                            Else
                                                logIt("Instant- There is no record to move to Folder: " & newTxt, False)
                                            End If

                                        End If

                                        'Conclusion
                                        tempDGV.Rows.Clear()
                                        ' The temporary grid is never placed on a form; clearing
                                        ' it and dropping the reference ends its use.
                                        tempDGV = Nothing
                                        EnableToolBarActivity()
                                        Exit For
                                    End If
                                Next

                            Else
                                logIt("Instant- Activity moving is not confirmed.", False)
                            End If

                        Else
                            logIt("Instant- Activity moving is cancelled.", False)
                        End If

                    Else
                        ' Shown when the current folder is the only own folder, leaving no
                        ' destination.
                        DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 49, Nothing), Nothing)
                    End If

                    tc.Clear()
                    tc = Nothing
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- moving activity operation failed.|" & ex.Message, False, False)
        Finally
            BusyMgnt.NotBusy(False)
        End Try

    End Sub

    'Delete Button click
    Private Sub ButtonActivityDelete_Click(sender As Object, e As EventArgs) Handles ButtonActivityDelete.Click

        ' Only an explicit Yes to message 15 deletes; No and Cancel exit with the grid unchanged.
        ' The toolbar refresh and the save run once, after all rows are removed.
        Try
            'None is selected
            If DataGridActivity.SelectedRows.Count <= 0 Then Exit Sub

            'Ask for delete all records or not
            If Not DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(theFormName, 15, Nothing), Nothing, MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then Exit Sub

            'Delete
            For Each dgvR As DataGridViewRow In DataGridActivity.SelectedRows
                DataGridActivity.Rows.Remove(dgvR)
            Next
            EnableToolBarActivity()
            'Save table to database
            SaveActivityRecords(False)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- deleting activity operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Clear Button click
    Private Sub ButtonActivityClear_Click(sender As Object, e As EventArgs) Handles ButtonActivityClear.Click

        ' After a Yes to message 16, every row is removed and the now empty table is saved.
        Try
            'None in the list:
            If DataGridActivity.Rows.Count <= 0 Then Exit Sub

            'Ask for clear all records or not
            If Not DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(theFormName, 16, Nothing), Nothing, MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then Exit Sub

            'Clear all records:
            DataGridActivity.Rows.Clear()
            EnableToolBarActivity()
            'Save table to database
            SaveActivityRecords(False)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- clearing activity operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Calendar click
    Private Sub ButtonActivityCalendarVue_Click(sender As Object, e As EventArgs) Handles ButtonActivityCalendarVue.Click

        Dim cal As CalendarDialog = Nothing

        Try
            ' Shown modally with both constructor flags False; nothing is read back from it, and
            ' it is disposed in Finally.
            cal = New CalendarDialog(False, False)

            If Not cal Is Nothing Then cal.ShowDialog()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- loading calendar dialog operation failed.|" & ex.Message, False, False)
        Finally
            If (Not cal Is Nothing) Then cal.Dispose()
            cal = Nothing
        End Try

    End Sub

    'Search event click
    Private Sub ButtonActivitySearch_Click(sender As Object, e As EventArgs) Handles ButtonActivitySearch.Click

        Dim ff As GridViewSearchDialog = Nothing
        Try

            ' The flag is raised before the early exits below, so it is Finally, not the normal
            ' path, that lowers it.
            stopTimer = True

            'Execute only if grid is not empty
            If DataGridActivity.Rows.Count <= 0 Then Exit Sub

            'Check presence of id col:
            If Not DataGridActivity.Columns.Contains("id") Then Exit Sub

            'Load the search dialog
            ff = New GridViewSearchDialog
            If ff Is Nothing Then Exit Sub
            ' The dialog searches DataGridActivity itself; its pick comes back as selectIndex into
            ' its own DataGVresult grid, whose id column identifies the row.
            ff.theGrid = DataGridActivity : ff.theIdCol = "id"
            ' A dialog closed without OK leaves the grid's selection untouched.
            If ff.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            'Incoming data begin by id column (tab) {id, var}
            If Not (ff.selectIndex >= 0 And ff.DataGVresult.Columns.Contains("id")) Then Exit Sub
            ' Ids are compared as text, so an id 12 stored as a number in one grid and as "12" in
            ' the other still match.
            Dim gotID As String = ff.DataGVresult.Rows(ff.selectIndex).Cells("id").Value.ToString 'first element is id (read only)
            LogIt("Selected row from search result: [" & gotID & "] " & ff.selectIndex)

            'Remove focus
            For Each c As DataGridViewCell In DataGridActivity.SelectedCells
                ' Cell and row selections are both cleared so that only the found row ends up
                ' selected.
                c.Selected = False
            Next
            For Each r As DataGridViewRow In DataGridActivity.SelectedRows
                r.Selected = False
            Next

            'Take existing id
            For Each r As DataGridViewRow In DataGridActivity.Rows
                ' The first row with that id is selected and the scan stops. If no row matches,
                ' the grid is left with nothing selected.
                If r.Cells("id").Value.ToString = gotID Then
                    r.Selected = True
                    Exit For
                End If
            Next

            'Conclude
            EnableToolBarActivity()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- searching activity operation failed.|" & ex.Message)
        Finally
            stopTimer = False
            If (Not ff Is Nothing) Then ff.Dispose()
            ff = Nothing
        End Try

    End Sub

    'Export event click
    Private Sub ToolActivityExport_Click(sender As Object, e As EventArgs) Handles ButtonActivityExport.Click

        Try
            'Prevent
            stopTimer = True

            ' The answer to the yes/no question (message 13) becomes the export's third argument;
            ' the flag stays raised while both the question and the export run.
            GridViewMgnt.ExportGridToCSV(DataGridActivity, "ExportInstant", DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(13, Nothing), Nothing), False)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- exporting activity table operation failed.|" & ex.Message, False, False)
        Finally
            stopTimer = False
        End Try

    End Sub

    'Import event click
    Private Sub ToolActivityImport_Click(sender As Object, e As EventArgs) Handles ButtonActivityImport.Click

        ' The grid is saved only when the import reports success; this handler saves nothing after
        ' a cancelled or failed import.
        Try
            'Prevent
            stopTimer = True

            'Import function:
            If ImportCSCMgnt.DialogImportCSVtoGrid(DataGridActivity) Then
                'Save table to database
                SaveActivityRecords(False)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- importing activity table operation failed.|" & ex.Message, False, False)
        Finally
            stopTimer = False
        End Try

    End Sub

    'Option select Customer column click
    Private Sub ButtonActivityOptionCustomer_Click(sender As Object, e As EventArgs) Handles ButtonActivityOptionCustomer.Click

        ' Each option button flips its own Checked state, copies it onto one fixed column index (3
        ' here, 4 to 7 for the buttons below), then saves. Each index must match the grid's column
        ' order.
        Try
            'Toggle
            ButtonActivityOptionCustomer.Checked = Not ButtonActivityOptionCustomer.Checked
            'Visibility according to toggle
            DataGridActivity.Columns(3).Visible = ButtonActivityOptionCustomer.Checked
            'Save collection:
            SaveActivityRecords(False)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting display customer column operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Option select Partner column click
    Private Sub ButtonActivityOptionPartner_Click(sender As Object, e As EventArgs) Handles ButtonActivityOptionPartner.Click

        Try
            'Toggle
            ButtonActivityOptionPartner.Checked = Not ButtonActivityOptionPartner.Checked
            'Visibility according to toggle
            DataGridActivity.Columns(4).Visible = ButtonActivityOptionPartner.Checked
            'Save collection:
            SaveActivityRecords(False)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting display partner column operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Option select Project column click
    Private Sub ButtonActivityOptionProject_Click(sender As Object, e As EventArgs) Handles ButtonActivityOptionProject.Click

        Try
            'Toggle
            ButtonActivityOptionProject.Checked = Not ButtonActivityOptionProject.Checked
            'Visibility according to toggle
            DataGridActivity.Columns(5).Visible = ButtonActivityOptionProject.Checked
            'Save collection:
            SaveActivityRecords(False)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting display project column operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Option select Status column click
    Private Sub ButtonActivityOptionStatus_Click(sender As Object, e As EventArgs) Handles ButtonActivityOptionStatus.Click

        Try
            'Toggle
            ButtonActivityOptionStatus.Checked = Not ButtonActivityOptionStatus.Checked
            'Visibility according to toggle
            DataGridActivity.Columns(6).Visible = ButtonActivityOptionStatus.Checked
            'Save collection:
            SaveActivityRecords(False)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting display status column operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Option select Note column click
    Private Sub ButtonActivityOptionNote_Click(sender As Object, e As EventArgs) Handles ButtonActivityOptionNote.Click

        ' Column 7 is also one of the three columns CellBeginEdit allows editing, so hiding it
        ' hides an editable column.
        Try
            'Toggle
            ButtonActivityOptionNote.Checked = Not ButtonActivityOptionNote.Checked
            'Visibility according to toggle
            DataGridActivity.Columns(7).Visible = ButtonActivityOptionNote.Checked
            'Save collection:
            SaveActivityRecords(False)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting display note column operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    '-----------------
    'Editing activity content grid
    '-----------------

    'See if content editing is allowed
    Private Sub DataGridActivity_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridActivity.CellBeginEdit
        Try

            Select Case e.ColumnIndex
                ' Only columns 0, 1 and 7 accept in-place edits; any other column has its edit
                ' cancelled before the editor opens.
                Case 0, 1, 7 'editable columns

                Case Else
                    e.Cancel = True

            End Select

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing content cell operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Selecting column (not used yet!)
    'one single clic only if row is selected
    Private Sub DataGridActivity_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridActivity.CellContentClick

        Try

            Exit Sub

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting cell content operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'End editing cell event detailed
    'Clear the warning icon on error parsing message
    Private Sub DataGridActivity_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridActivity.CellEndEdit

        ' Clearing the row's ErrorText removes the error glyph the grid draws in that row's header
        ' once an edit ends.
        Try
            'Successful editing of the cell, clear the error message, if any.
            DataGridActivity.Rows(e.RowIndex).ErrorText = String.Empty

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing activity cell operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Used to make custom cell formatting.
    'Format according to activity status color
    Private Sub DataGridActivity_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridActivity.CellFormatting
        ' Header cells have index -1 and are skipped before any color is set.
        Try

            'skips the formatting for header rows and column
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub

            'Assign color for each row upon status item number in column 6
            e.CellStyle.BackColor = colorNoColor
            'Assign color according to column tag (DB representation)
            If CType(sender, DataGridView).Rows(e.RowIndex).Cells(6).Tag Is Nothing Then Exit Sub
            ' Each cell takes its color from the integer in the same row's column 6 Tag, so a
            ' whole row shares one status color. A missing Tag keeps the colorNoColor set just
            ' above. Example: Tag 5 gives colorWaiting, while Tag 9 falls to Case Else and keeps
            ' colorNoColor. A Tag that CInt cannot convert throws and is logged by the Catch.
            Select Case CInt(CType(sender, DataGridView).Rows(e.RowIndex).Cells(6).Tag) 'refers to column "status" as integer coding
                Case 0   '"Non-starter"
                    e.CellStyle.BackColor = colorNoColor
                Case 1   '"Failed"
                    e.CellStyle.BackColor = colorFailed
                Case 2   '"Finished"
                    e.CellStyle.BackColor = colorFinish
                Case 3   '"Not started"
                    e.CellStyle.BackColor = colorNotStarted
                Case 4   '"Deferred"
                    e.CellStyle.BackColor = colorDeferred
                Case 5   '"Waiting for input"
                    e.CellStyle.BackColor = colorWaiting
                Case 6   '"Working"
                    e.CellStyle.BackColor = colorRunning
                Case Else '(this should not happen)
            End Select

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- formating Cell content operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    'Double clic activity row to move in forms click
    Private Sub DataGridActivity_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridActivity.CellMouseDoubleClick

        ' Opens the same change dialog as the Change button, but only for an editable grid and a
        ' real data row. Read-only grids, header clicks (RowIndex -1) and the new-row placeholder
        ' are ignored.
        Try
            'Prevent if saved data already loaded in form
            If DataGridActivity.ReadOnly Then Exit Sub

            'Header row
            If e.RowIndex < 0 Then Exit Sub

            'If new row:
            If DataGridActivity.Rows(e.RowIndex).IsNewRow Then Exit Sub

            'Change activity
            ChangeThisActivity(DataGridActivity.Rows(e.RowIndex))


        Catch ex As Exception
            ErrorListMgnt.addError("Instant- double-clicking Cell content operation failed.|" & ex.Message, False, False)
        End Try


    End Sub


End Class
