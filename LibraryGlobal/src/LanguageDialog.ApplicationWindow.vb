' Handles the Application tab of the language dialog, the window selector that chooses which
' window's labels are being edited, and the first buttons of the Message tab. On the Application
' tab, any edit, import or row change sets dataGridApplicationChanged and enables ButtonRecord and
' ButtonApplyApplicationChange, and Apply stores the grid through StoreApplicationLabel. For
' windows, selecting an entry in WindowList loads its labels through
' theLanguageDB.PushLabelsFormToWindow and records the loaded name in WindowList.Tag.
' dataGridWindowChanged tracks unsaved window edits, and StoreFormLabel writes them back under the
' Tag name. Before a switch or an import, the user chooses to save, discard or cancel. Handlers
' log exceptions through ErrorListMgnt.addError instead of letting them escape.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Web
Imports Microsoft.Win32
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.InternetMgnt
Imports LibraryGlobal.WordReferenceMgnt
Imports LibraryGlobal.Microsoft.Translator

Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

    ' Sub Components Windows - APPLICATION
    Private Sub ButtonSearchAdvanceApplication_Click(sender As Object, e As EventArgs) Handles ButtonSearchAdvanceApplication.Click
        Try
            ' The tab caption goes to the shared AdvancedSearch together with the grid, so the
            ' same search routine serves every tab; failures are only logged, with the current
            ' country appended.
            Me.AdvancedSearch(DataGridApplication, Me.TabPageApplication.Text)
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- advanced searching Application label operation failed: " & Me.CountryDisplay.Text & "|" & ex.Message)
        End Try
    End Sub


    Private Sub ButtonSearchReplaceApplication_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceApplication.Click
        Try
            ' The -1 argument is the same value the Message tab passes to SimpleSearch, so both
            ' tabs call the shared search helpers in the same way.
            Me.ReplaceSearch(DataGridApplication, -1, Me.TabPageApplication.Text)
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- replacing Application label operation failed: " & Me.CountryDisplay.Text & "|" & ex.Message)
        End Try
    End Sub


    Private Sub ButtonWRTranslateApplication_Click(sender As Object, e As EventArgs) Handles ButtonWRTranslateApplication.Click
        Try
            ' The column and row start at 1 and 0 and are passed to SelectedCellGrid with theText.
            ' The cell written below is addressed by whatever these variables hold after
            ' SelectedCellGrid returns True.
            Dim theText As String = Nothing
            Dim theColumn As Integer = 1
            Dim theRow As Integer = 0
            If SelectedCellGrid(theText, theColumn, theRow, DataGridApplication) Then
                theText = DisplayTranslatorWR(theText)
                ' An empty string from DisplayTranslatorWR leaves the cell untouched, so the
                ' existing text is never blanked out.
                If Len(theText) > 0 Then
                    DataGridApplication.Rows(theRow).Cells(theColumn).Value = theText
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- opening Application Translator dialog operation failed: " & Me.CountryDisplay.Text & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonBingTranslateApplication_ButtonClick(sender As Object, e As EventArgs) Handles ButtonBingTranslateApplication.ButtonClick
        Try
            ' Busy is paired with NotBusy in the Finally block, so the indicator is cleared even
            ' when a translation throws.
            BusyMgnt.Busy()
            Dim theText As String = Nothing
            Dim theColumn As Integer = 1
            Dim theRow As Integer = 0

            ' The number of selected cells chooses the path. Exactly one cell is translated in
            ' place, two or more go to BingTranslateSelectedCells, and zero matches no Case, so
            ' nothing happens.
            Select Case Me.DataGridApplication.SelectedCells.Count
                Case 1
                    If SelectedCellGrid(theText, theColumn, theRow, DataGridApplication) Then
                        If Len(theText) > 0 Then
                            ' Item takes column first and then row, the reverse of the
                            ' Rows(row).Cells(column) form used by the other translate button;
                            ' both address the same cell.
                            DataGridApplication.Item(theColumn, theRow).Value = BingTranslateText(theText)
                        End If
                    End If
                Case Is > 1
                    Me.BingTranslateSelectedCells(DataGridApplication)
            End Select
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- Bing translating Application operation failed." & "|" & ex.Message)
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonBingTranslateAllApplication_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateAllApplication.Click
        Try
            ' Translates the whole grid regardless of the selection; unlike the selection button,
            ' this handler sets no busy indicator itself.
            Me.BingTranslateGrid(DataGridApplication)
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- MS Bing translating Application operation failed." & "|" & ex.Message)
        End Try

    End Sub

    Private Sub ButtonBingTranslateCountApplication_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateCountApplication.Click
        Try
            ' The text of form message 15 is joined directly to the character total from
            ' DGVcountCharaters. The result is shown in a message box captioned with the tab name.
            DialogMgnt.DialogMessage(GetFormMessage(Me.Name, 15) & GridViewMgnt.DGVcountCharaters(DataGridApplication), Me.TabPageApplication.Text)

        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- calculing count characters operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonPreviewApplication_Click(sender As Object, e As EventArgs) Handles ButtonPreviewApplication.Click
        Try
            ' The ToolLabelApplication text is passed with the grid, so the preview and the print
            ' button below use the same heading.
            GridViewMgnt.PrintPreviewTheGrid(DataGridApplication, Me.ToolLabelApplication.Text)
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- preview printing Application-Label operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonPrintApplication_Click(sender As Object, e As EventArgs) Handles ButtonPrintApplication.Click
        Try
            GridViewMgnt.PrintTheGrid(DataGridApplication, Me.ToolLabelApplication.Text)
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- printing Application-Label operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonExportApplication_ButtonClick(sender As Object, e As EventArgs) Handles ButtonExportApplication.ButtonClick
        Try
            ' The yes/no answer to message 11 is collected before the export starts, because
            ' arguments are evaluated first. The file name is built from the country, so a
            ' CountryDisplay of "French" gives "Application-French".
            GridViewMgnt.ExportGridToCSV(DataGridApplication, "Application-" & Me.CountryDisplay.Text, DialogMgnt.DialogTrueFalse(GetMessage(11)))
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- exporting Csv Application-Label operation failed." & "|" & ex.Message)
        End Try

    End Sub

    Private Sub ButtonExportApplicationHTML_Click(sender As Object, e As EventArgs) Handles ButtonExportApplicationHTML.Click
        Try
            GridViewMgnt.ExportGridToHTML(DataGridApplication, "Application-" & Me.CountryDisplay.Text, "Export", DialogMgnt.DialogTrueFalse(GetMessage(11)))
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- exporting Html Application-Label operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonExportApplicationRC_Click(sender As Object, e As EventArgs) Handles ButtonExportApplicationRC.Click
        Try
            ' Trim drops the joining space when CountryTitle is empty, so "" and "French" give
            ' "French" and not " French"; the INI export builds its title the same way.
            GridViewMgnt.ExportGridToRC(DataGridApplication, "Application-" & Me.CountryDisplay.Text, Trim(Me.CountryTitle.Text & " " & Me.CountryDisplay.Text))
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- exporting Rc Application-Label operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonExportApplicationINI_Click(sender As Object, e As EventArgs) Handles ButtonExportApplicationINI.Click
        Try
            GridViewMgnt.ExportGridToINI(DataGridApplication, "Application-" & Me.CountryDisplay.Text, Trim(Me.CountryTitle.Text & " " & Me.CountryDisplay.Text))
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- exporting Ini Application Label operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonImportApplication_ButtonClick(sender As Object, e As EventArgs) Handles ButtonImportApplication.ButtonClick
        Try
            ' Only a True result from ImportGridFromCSV marks the grid changed and enables Record
            ' and Apply. A False result leaves the dirty state and buttons as they were.
            If GridViewMgnt.ImportGridFromCSV(DataGridApplication, "ApplicationImport", DialogMgnt.DialogTrueFalse(GetMessage(13))) Then
                dataGridApplicationChanged = True
                Me.ButtonRecord.Enabled = True
                Me.ButtonApplyApplicationChange.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- importing Application-Label operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonImportApplicationOtherLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportApplicationOtherLanguage.Click
        Try
            ' The current country is passed as the last argument of DialogList. An empty return
            ' means no country was chosen, and the handler then does nothing.
            Dim theCountry As String = DialogList(GetFormMessage(Me.Name, 2), theLanguageDB.GetCountries, , , , Me.CountryDisplay.Text)
            If Len(theCountry) > 0 Then
                ' The overwrite confirmation (message 12) is asked only when the grid already has
                ' rows. An empty grid is filled without asking, and declining leaves the grid as
                ' it is.
                If DataGridApplication.RowCount > 0 Then
                    If Not DialogTrueFalse(GetMessage(12)) Then Exit Sub
                End If
                ' SetApplicationTable runs only for a country that CheckCountry accepts. The grid
                ' is then marked changed, so the copied rows must still be applied or recorded.
                If theLanguageDB.CheckCountry(theCountry) Then
                    SetApplicationTable(theCountry)
                    dataGridApplicationChanged = True
                    Me.ButtonRecord.Enabled = True
                    Me.ButtonApplyApplicationChange.Enabled = True
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- importing other language Control-Tip operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonApplyApplicationChange_Click(sender As Object, e As EventArgs) Handles ButtonApplyApplicationChange.Click
        Try

            ' Passes False, as the window Apply button does for StoreFormLabel, where False skips
            ' the question about writing the database to file.
            StoreApplicationLabel(False)
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- storing Application-Label operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridApplication_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridApplication.CellContentClick
    End Sub

    Private Sub DataGridApplication_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridApplication.CellValueChanged
        Try

            ' Any cell edit marks the grid dirty. Nothing in this file's Application handlers
            ' clears the flag.
            dataGridApplicationChanged = True
            Me.ButtonRecord.Enabled = True
            Me.ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing application Application-Message row by user failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridApplication_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridApplication.RowsAdded
        Try
            ' RowCount minus one leaves out the grid's new-row line. For example, four data rows
            ' plus the new-row line give a RowCount of 5, and the label shows 4.
            ToolApplicationNb.Text = (Me.DataGridApplication.RowCount - 1).ToString
            ' Button availability is recomputed after every row count change, in the same way as
            ' CheckEnableMessageGrid does for the Message tab.
            CheckEnableApplicationGrid()
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- updating count value from removing row Application-Message Application failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridApplication_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridApplication.RowsRemoved
        Try
            ToolApplicationNb.Text = (Me.DataGridApplication.RowCount - 1).ToString
            CheckEnableApplicationGrid()
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- updating count value from removing row Application-Message Application failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridApplication_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridApplication.UserAddedRow
        Try
            ' AddIdRowByUser decides whether a row added by the user counts as a change; only a
            ' True result marks the grid dirty.
            If AddIdRowByUser(DataGridApplication, e, Me.Name) Then
                dataGridApplicationChanged = True
                Me.ButtonRecord.Enabled = True
                Me.ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- adding application Application-Message row by user failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DataGridApplication_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridApplication.UserDeletedRow
        Try
            ' A deleted row always counts as a change, with no further check.
            dataGridApplicationChanged = True
            Me.ButtonRecord.Enabled = True
            Me.ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- deleting application Application-Message row by user failed." & "|" & ex.Message)
        End Try
    End Sub

    ' Sub Components Windows - TOP ONE
    Private Function StoreFormLabel(Optional askingFileStore As Boolean = True) As Boolean
        ' The function returns False by default. It is set to True only after a successful store
        ' and the counter refresh that follows.
        StoreFormLabel = False
        Try

            ' Tag holds the name of the window last loaded into the grids. If no window has been
            ' loaded yet, the typed text is used, so a newly entered window can still be stored.
            If Me.WindowList.Tag Is Nothing Then Me.WindowList.Tag = Me.WindowList.Text
            ' An empty window name stores nothing and returns False. The Finally block still
            ' updates Apply and clears the busy state.
            If Len(Me.WindowList.Tag.ToString) > 0 Then
                BusyMgnt.Busy()
                logIt("Recording Tip-Label from [" & Me.WindowList.Tag.ToString & "]")
                ' Labels are stored under the Tag name and not under the current list text. When
                ' the selection changes, this function runs after the list has already moved to
                ' the new entry, while Tag still names the window whose edits are in the grids.
                If theLanguageDB.StoreLabelsForm(Me, Me.CountryDisplay.Text, Me.WindowList.Tag.ToString, True) Then
                    If askingFileStore Then
                        ' The write-to-file prompt (form message 9) appears only when
                        ' askingFileStore is True; every call in this file passes False.
                        If DialogYesNo(GetFormMessage(Me.Name, 9)) = DialogResult.Yes Then
                            BusyMgnt.Busy("Writing language database to Source file...")
                            ' DisableMainButton receives the negation of WriteToFile's result.
                            DisableMainButton(Not theLanguageDB.WriteToFile)
                        End If
                    End If
                Else
                    ErrorListMgnt.addError("LanguageDialog- storing Label's Form operation failed." & "|" & Me.WindowList.Tag.ToString)
                    ' Exit Function inside Try still runs the Finally block, so Apply follows the
                    ' flag, which is still set, and the busy indicator is cleared.
                    Exit Function
                End If
                ' The three counters are re-read from the database after the store, so they
                ' include any labels just added or removed.
                Me.LabelNbMessage.Text = theLanguageDB.CountryMsgFormCount(Me.CountryList.Text).ToString
                Me.LabelNbControl.Text = theLanguageDB.CountryControlCount(Me.CountryList.Text).ToString
                Me.LabelNbTip.Text = theLanguageDB.CountryTipCount(Me.CountryList.Text).ToString
                ' True here means the labels were stored. A failed StoreLabelsForm is logged and
                ' returns False, leaving the flag set so the edits still count as pending.
                dataGridWindowChanged = False
                StoreFormLabel = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- storing Tip-Label operation failed: " & Me.WindowList.Tag.ToString & "|" & ex.Message)
        Finally
            ' Apply mirrors the dirty flag on every exit path: disabled after a successful store,
            ' enabled while edits are still pending.
            Me.ButtonApplyWindow.Enabled = dataGridWindowChanged
            BusyMgnt.NotBusy()
        End Try

    End Function


    Private Sub ButtonDeleteForm_Click(sender As Object, e As EventArgs) Handles ButtonDeleteWindow.Click
        Try
            ' The confirmation shows the window name in upper case on its own indented line, below
            ' form message 12.
            If DialogTrueFalse(GetFormMessage(Me.Name, 12) & vbCrLf & vbCrLf & vbTab & Me.WindowList.Text.ToUpper) Then
                If Not theLanguageDB.DeleteForm(Me.CountryDisplay.Text, Me.WindowList.Text) Then
                    ' A failed delete is only logged through logIt, and the list is left
                    ' unchanged.
                    logIt("Deleting Window operation failed: " & Me.WindowList.Text, True)
                Else
                    BusyMgnt.Busy()
                    ' The entry is removed from the list only after the database delete succeeds,
                    ' so the list and the database stay in step.
                    Me.WindowList.Items.Remove(Me.WindowList.SelectedItem)

                    Me.LabelNbMessage.Text = theLanguageDB.CountryMsgFormCount(Me.CountryList.Text).ToString
                    Me.LabelNbControl.Text = theLanguageDB.CountryControlCount(Me.CountryList.Text).ToString
                    Me.LabelNbTip.Text = theLanguageDB.CountryTipCount(Me.CountryList.Text).ToString

                    ' Setting SelectedIndex to 0 raises SelectedIndexChanged when the index
                    ' actually changes, which loads the first remaining window.
                    If Me.WindowList.Items.Count > 0 Then Me.WindowList.SelectedIndex = 0
                    Me.WindowNameLabelCount.Text = Me.WindowList.Items.Count.ToString
                    ' The deletion marks the language data as a whole as changed
                    ' (dataLanguageChanged), not the window grid flag.
                    dataLanguageChanged = True
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- unable to delete Window language: " & Me.WindowList.Text & "|" & ex.Message, True)
        Finally
            BusyMgnt.NotBusy()
        End Try

    End Sub

    Private Sub ButtonChangeWindow_Click(sender As Object, e As EventArgs) Handles ButtonChangeWindow.Click
        Dim theResult As String
        Try

            theResult = DialogText(GetFormMessage(Me.Name, 14), , Me.WindowList.Text)

            ' A rename happens only for a non-empty name that differs from the current one, so a
            ' cancelled or unchanged entry does nothing.
            If Len(theResult) > 0 And theResult <> Me.WindowList.Text Then
                If theLanguageDB.ChangeWindowName(Me.CountryDisplay.Text, Me.WindowList.Text, theResult) Then
                    ' The old entry is removed and the new name is appended at the end of the
                    ' list, so a renamed window moves to the last position.
                    Me.WindowList.Items.Remove(Me.WindowList.SelectedItem)
                    Me.WindowList.Items.Add(theResult)
                    Me.WindowList.Text = theResult
                    ' The rename counts as a pending window change and enables Apply.
                    dataGridWindowChanged = True
                    ButtonApplyWindow.Enabled = True
                    Me.WindowNameLabelCount.Text = Me.WindowList.Items.Count.ToString
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Tip-Label Window name operation failed: " & Me.WindowList.Tag.ToString & "|" & ex.Message)
        End Try

    End Sub

    Private Sub ButtonAddWindow_Click(sender As Object, e As EventArgs) Handles ButtonAddWindow.Click
        Dim theResult As String
        Try

            theResult = DialogText(GetFormMessage(Me.Name, 14))

            If Len(theResult) > 0 Then
                ' A False result from CheckCountryAndForm with True as the last argument is
                ' logged, and the list is not touched.
                If Not theLanguageDB.CheckCountryAndForm(Me.CountryDisplay.Text, theResult, True) Then
                    logIt("Adding Window operation failed: " & theResult, True)
                Else
                    Me.WindowList.Enabled = True
                    Me.WindowTitle.Enabled = True
                    Me.WindowList.Items.Add(theResult)
                    Me.WindowList.Text = theResult
                    ' The title box is filled with the window name and focused. Apply refuses an
                    ' empty title.
                    Me.WindowTitle.Text = theResult
                    dataGridWindowChanged = True
                    Me.ButtonApplyWindow.Enabled = True
                    Me.WindowNameLabelCount.Text = Me.WindowList.Items.Count.ToString
                    Me.WindowTitle.Focus()
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- adding Label-Tip Window name operation failed: " & Me.WindowList.Tag.ToString & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonImportWindowLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportWindowLanguage.Click
        Try
            ' This is the same save, discard or cancel prompt that a selection change shows, so
            ' pending edits are never silently replaced by an import.
            If dataGridWindowChanged Then
                Select Case DialogYesNo(GetFormMessage(Me.Name, 7) & vbCrLf & vbCrLf & vbTab & Me.CountryDisplay.Text & " / " & Me.WindowList.Tag.ToString)
                    Case DialogResult.Yes : StoreFormLabel(False)
                    Case DialogResult.No : dataGridWindowChanged = False
                    Case DialogResult.Cancel : Exit Sub
                End Select
            End If
            Dim theCountry As String = DialogList(GetFormMessage(Me.Name, 2), theLanguageDB.GetCountries, , , , Me.CountryDisplay.Text)
            If Len(theCountry) > 0 Then
                Dim theForms As Collection = theLanguageDB.GetForms(theCountry)
                If theForms IsNot Nothing Then
                    ' The collection of windows already in the list is passed as the third
                    ' argument of DialogList, alongside the source country's forms.
                    Dim theForm As String = DialogList(Me.WindowNameLabel.Text, theForms, GetCollFromCombo(Me.WindowList))
                    ' AndAlso skips the second check when the source country lacks the form. The
                    ' second call, with True, checks the form for the current country.
                    If theLanguageDB.CheckCountryAndForm(theCountry, theForm) AndAlso theLanguageDB.CheckCountryAndForm(Me.CountryDisplay.Text, theForm, True) Then
                        ' Items.Add returns the new index. Assigning it to SelectedIndex raises
                        ' SelectedIndexChanged, which loads the current country's labels and
                        ' clears the flag. Only after that does the next line push the source
                        ' country's labels over them. In the reverse order, the selection handler
                        ' would overwrite the imported labels.
                        Me.WindowList.SelectedIndex = Me.WindowList.Items.Add(theForm)
                        theLanguageDB.PushLabelsFormToWindow(Me, theCountry, theForm, removeEmptyRow, True, CheckReadOnlyRow)
                        ' Marks the imported labels as pending so that they must still be applied
                        ' or recorded.
                        dataGridWindowChanged = True
                        Me.ButtonApplyWindow.Enabled = True
                        Me.ButtonRecord.Enabled = True
                        Me.WindowNameLabelCount.Text = Me.WindowList.Items.Count.ToString
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- importing full Window Message-Label-Tip operation failed." & "|" & ex.Message)
        End Try
    End Sub
    Private Sub ButtonApplyWindow_Click(sender As Object, e As EventArgs) Handles ButtonApplyWindow.Click
        Try
            ' An empty title blocks Apply and moves focus to the title box instead of storing.
            If Len(Me.WindowTitle.Text) <= 0 Then
                Me.WindowTitle.Focus()
                Exit Sub
            End If
            StoreFormLabel(False)
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- applying Tip-Label operation failed: " & Me.WindowList.Tag.ToString & "|" & ex.Message)
        End Try
    End Sub
    Private Sub WindowList_Click(sender As Object, e As EventArgs) Handles WindowList.Click
    End Sub

    Private Sub WindowList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WindowList.SelectedIndexChanged
        Try
            ' The window buttons are disabled and adding message rows is switched off first. They
            ' are turned back on only at the end of a completed load.
            Me.ButtonDeleteWindow.Enabled = False
            Me.ButtonChangeWindow.Enabled = False
            Me.ButtonImportMessage.Enabled = False
            Me.ButtonImportControl.Enabled = False
            Me.DataGridMessage.AllowUserToAddRows = False
            ' With an empty list nothing is loaded, and only the Finally block runs.
            If Me.WindowList.Items.Count > 0 Then
                ' Store before loading the next one if changed
                If dataGridWindowChanged Then
                    Select Case DialogYesNo(GetFormMessage(Me.Name, 7) & vbCrLf & vbCrLf & vbTab & Me.CountryDisplay.Text & " / " & Me.WindowList.Tag.ToString)
                        Case DialogResult.Yes : StoreFormLabel(False)
                        Case DialogResult.No : dataGridWindowChanged = False
                        Case DialogResult.Cancel
                            ' The handler is detached while Text is reset so that the change does
                            ' not re-enter it and reload the old window over the edits. The flag
                            ' stays True so the edits still count as pending and the Finally block
                            ' keeps Apply enabled.
                            If Me.WindowList.Tag IsNot Nothing Then
                                RemoveHandler Me.WindowList.SelectedIndexChanged, AddressOf WindowList_SelectedIndexChanged
                                Me.WindowList.Text = Me.WindowList.Tag.ToString
                                AddHandler Me.WindowList.SelectedIndexChanged, AddressOf WindowList_SelectedIndexChanged
                            End If
                            dataGridWindowChanged = True
                            Exit Sub
                    End Select
                End If
                BusyMgnt.Busy("Loading labels from [" & Me.CountryDisplay.Text & "/" & Me.WindowList.SelectedItem.ToString & "]")
                ' The labels of the newly selected window for the displayed country are pushed
                ' into the dialog's grids.
                theLanguageDB.PushLabelsFormToWindow(Me, Me.CountryDisplay.Text, Me.WindowList.SelectedItem.ToString, removeEmptyRow, True, CheckReadOnlyRow)
                ' Tag is updated only after the load, so it always names the window whose labels
                ' are in the grids.
                Me.WindowList.Tag = Me.WindowList.SelectedItem.ToString
                Me.ButtonDeleteWindow.Enabled = True
                Me.ButtonChangeWindow.Enabled = True
                Me.ButtonImportControl.Enabled = True
                Me.ButtonImportMessage.Enabled = True
                ' Adding message rows is allowed only when the grid already allows deleting rows.
                Me.DataGridMessage.AllowUserToAddRows = Me.DataGridMessage.AllowUserToDeleteRows
                ' The flag is cleared after the push, so the freshly loaded labels start out as
                ' unchanged.
                dataGridWindowChanged = False
                ' If the Message tab is showing and the message grid holds at most the new-row
                ' line, the Control tab is shown instead.
                If Me.TabPageScreen.SelectedIndex = 0 And Me.DataGridMessage.RowCount <= 1 Then Me.TabPageScreen.SelectedTab = Me.TabPageControl
                If Me.TabPageScreen.SelectedIndex = 0 Then Me.DataGridMessage.Focus() Else Me.DataGridControl.Focus()
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- unable to update messages list from." & "|" & ex.Message)
        Finally
            ' Runs even after an exception, so Apply never stays enabled for a clean window or
            ' disabled for a dirty one.
            Me.ButtonApplyWindow.Enabled = dataGridWindowChanged
            BusyMgnt.NotBusy()
        End Try

    End Sub

    Private Sub WindowTitle_Click(sender As Object, e As EventArgs) Handles WindowTitle.Click
    End Sub

    Private Sub WindowTitle_TextChanged(sender As Object, e As EventArgs) Handles WindowTitle.TextChanged
        Try
            Me.ButtonRecord.Enabled = True
            ' An empty title disables Record, and Apply follows Record, so neither button can
            ' store a window without a title.
            If Len(Me.WindowTitle.Text) <= 0 Then Me.ButtonRecord.Enabled = False
            Me.ButtonApplyWindow.Enabled = Me.ButtonRecord.Enabled
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- unable to change Window title." & "|" & ex.Message)
        End Try

    End Sub


    ' Sub Components MESSAGE
    Private Sub CheckEnableMessageGrid()


        Try
            ' Every button is disabled first. The data buttons are enabled again only when at
            ' least one data row exists, while Import stays enabled so an empty grid can be
            ' filled.
            ButtonSearchMessage.Enabled = False
            ButtonWRTranslateMessage.Enabled = False
            ButtonBingTranslateMessage.Enabled = False
            ButtonPreviewMessage.Enabled = False
            ButtonPrintMessage.Enabled = False
            ButtonExportMessage.Enabled = False
            ButtonImportMessage.Enabled = True

            ' RowCount minus one leaves out the new-row line. A grid showing only that line gives
            ' 0, and the data buttons stay disabled.
            If (Me.DataGridMessage.RowCount - 1) <= 0 Then Exit Sub
            ButtonSearchMessage.Enabled = True
            ButtonWRTranslateMessage.Enabled = True
            ButtonBingTranslateMessage.Enabled = True
            ButtonPreviewMessage.Enabled = True
            ButtonPrintMessage.Enabled = True
            ButtonExportMessage.Enabled = True
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- enabling Message Buttons operation failed." & "|" & ex.Message)
        End Try
    End Sub


    Private Sub ButtonSearchMessage_ButtonClick(sender As Object, e As EventArgs) Handles ButtonSearchMessage.ButtonClick
        Try
            ' The simple search uses the same -1 argument and the tab caption, as the Application
            ' replace search does.
            Me.SimpleSearch(DataGridMessage, -1, Me.TabPageMessage.Text)
        Catch ex As Exception

            ErrorListMgnt.addError("LanguageDialog- searching Message label operation failed: " & Me.CountryDisplay.Text & "|" & ex.Message)
        End Try
    End Sub

End Class
