' Event handlers for a translation dialog's two grids: DataGridMessage, holding messages, and
' DataGridControl, holding control labels. Each button handler passes its grid to shared helpers
' for search, replace, translation, character counting, printing, export and import. Every handler
' wraps its work in Try/Catch and reports failures through addError with a context prefix, so no
' exception leaves a handler. Edits, user row changes and successful imports all share one path:
' they set dataGridWindowChanged and enable ButtonRecord and ButtonApplyWindow. Imports and
' exports need a window selected in WindowList, whose text names the export files.
Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

#Region "Message management"

    ''' <summary>
    ''' The third argument is True here and False in the control grid's advanced search. Otherwise
    ''' both pass the grid and their tab page text.
    ''' </summary>
    Private Sub ButtonSearchAdvanceMessage_Click(sender As Object, e As EventArgs) Handles ButtonSearchAdvanceMessage.Click

        Try
            AdvancedSearch(DataGridMessage, TabPageMessage.Text, True)

        Catch ex As Exception
            ' The current CountryDisplay text goes into the error so the log shows which language
            ' was being searched.
            addError("LanguageDialog- advanced searching Message label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonSearchReplaceMessage_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceMessage.Click

        Try
            ' The column argument is -1 for the message grid and 2 for the control grid.
            ReplaceSearch(DataGridMessage, -1, TabPageMessage.Text)

        Catch ex As Exception
            addError("LanguageDialog- replacing Message label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' Sends one selected cell's text to the WordReference translator dialog and writes the
    ''' returned text back into that cell.
    ''' </summary>
    Private Sub ButtonWRTranslateMessage_Click(sender As Object, e As EventArgs) Handles ButtonWRTranslateMessage.Click

        Try
            Dim theCellText As String = Nothing
            ' col and row start at 1 and 0 and are passed to SelectedCellGrid together with the
            ' text. The write-back below uses whatever they hold after the call. The body runs
            ' only when SelectedCellGrid returns True.
            Dim col As Integer = 1
            Dim row As Integer = 0
            If SelectedCellGrid(theCellText, col, row, DataGridMessage, False) Then

                theCellText = DisplayTranslatorWR(theCellText)

                ' An empty result, such as a closed dialog, leaves the cell unchanged. Setting
                ' Value raises CellValueChanged, which marks the grid as changed.
                If Len(theCellText) > 0 Then DataGridMessage.Rows(row).Cells(col).Value = theCellText

            End If

        Catch ex As Exception
            addError("LanguageDialog- opening Message Translator dialog operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' Busy is called first and NotBusy sits in Finally. The busy state is therefore cleared after
    ''' an exception and after a click with no cells selected.
    ''' </summary>
    Private Sub ButtonBingTranslateMessage_ButtonClick(sender As Object, e As EventArgs) Handles ButtonBingTranslateMessage.ButtonClick
        Try
            Busy(Nothing, False, False)

            Dim theCellText As String = Nothing
            Dim col As Integer = 1
            Dim row As Integer = 0

            ' The number of selected cells picks the path. One cell is translated in place, more
            ' than one goes to the bulk helper, and zero does nothing.
            Select Case DataGridMessage.SelectedCells.Count
                Case 1
                    If SelectedCellGrid(theCellText, col, row, DataGridMessage, False) Then
                        ' A blank cell is skipped, so no translation request is made for empty
                        ' text.
                        If Len(theCellText) > 0 Then DataGridMessage.Rows(row).Cells(col).Value = BingTranslateText(theCellText)
                    End If
                Case Is > 1
                    BingTranslateSelectedCells(DataGridMessage)
            End Select

        Catch ex As Exception
            addError("LanguageDialog- Bing translating Message operation failed." & "|" & ex.Message, False, False)
        Finally
            NotBusy(False)
        End Try
    End Sub
    Private Sub ButtonBingTranslateAllMessage_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateAllMessage.Click

        Try
            ' Translates every row of the message grid in one call. Unlike the single-cell path,
            ' no Busy/NotBusy pair surrounds it here.
            BingTranslateGrid(DataGridMessage)

        Catch ex As Exception
            addError("LanguageDialog- MS Bing translating of all Messages operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonBingTranslateCountMessage_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateCountMessage.Click

        Try
            ' Builds the text from form message 15, a space, then the count from DGVcountCharaters
            ' for column 0. The last argument is False here and True in the control grid's count.
            DialogMessage(GetFormMessage(Me.Name, 15, Nothing) & " " & DGVcountCharaters(DataGridMessage, 0, False), TabPageMessage.Text)

        Catch ex As Exception
            addError("LanguageDialog- calculing count characters operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonPreviewMessage_Click(sender As Object, e As EventArgs) Handles ButtonPreviewMessage.Click

        Try
            ' The tool label text is passed with the grid, so the print preview uses the label's
            ' current caption.
            PrintPreviewTheGrid(DataGridMessage, ToolLabelMessage.Text)

        Catch ex As Exception
            addError("LanguageDialog- preview printing Message data operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonPrintMessage_Click(sender As Object, e As EventArgs) Handles ButtonPrintMessage.Click

        Try
            PrintTheGrid(DataGridMessage, ToolLabelMessage.Text, False)

        Catch ex As Exception
            addError("LanguageDialog- printing Message data operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' The file name is "Message-" plus the selected window, so window "MainForm" gives
    ''' "Message-MainForm". The yes/no question from message 11 is an argument, so the user answers
    ''' it before the export starts.
    ''' </summary>
    Private Sub ButtonExportMessage_ButtonClick(sender As Object, e As EventArgs) Handles ButtonExportMessage.ButtonClick

        Try
            ExportGridToCSV(DataGridMessage, "Message-" & WindowList.Text, DialogTrueFalse(GetMessage(11, Nothing), Nothing), False)

        Catch ex As Exception
            addError("LanguageDialog- exporting Message data operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonExportMessageHTML_Click(sender As Object, e As EventArgs) Handles ButtonExportMessageHTML.Click

        Try
            ' Same name and prompt as the CSV export. The last argument is -1 here and 0 in the
            ' control grid's HTML export.
            ExportGridToHTML(DataGridMessage, "Message-" & WindowList.Text, "Export", DialogTrueFalse(GetMessage(11, Nothing), Nothing), False, Nothing, Nothing, Nothing, -1)

        Catch ex As Exception
            addError("LanguageDialog- exporting HTML Message data operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonExportMessageRC_Click(sender As Object, e As EventArgs) Handles ButtonExportMessageRC.Click

        Try
            ' Trim removes the joining space when a part is empty. An empty window title with
            ' country "French" gives "French" rather than " French". Columns 0 and 1 are passed as
            ' the source columns.
            ExportGridToRC(DataGridMessage, "Message-" & WindowList.Text, Trim(WindowTitle.Text & " " & CountryDisplay.Text), 0, 1)

        Catch ex As Exception
            addError("LanguageDialog- exporting RC Message data operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonExportMessageINI_Click(sender As Object, e As EventArgs) Handles ButtonExportMessageINI.Click

        Try
            ' The window name is used twice: in the file name and as the third argument.
            ExportGridToINI(DataGridMessage, "Message-" & WindowList.Text, WindowList.Text, 0, 1)

        Catch ex As Exception
            addError("LanguageDialog- exporting Ini Message data operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonImportMessage_ButtonClick(sender As Object, e As EventArgs) Handles ButtonImportMessage.ButtonClick

        Try
            ' Imports a semicolon-separated file. The message 13 prompt is answered before the
            ' import runs. The changed flag and buttons are set only when ImportGridFromCSV
            ' returns True, so a cancelled or failed import leaves the dialog as it was.
            If ImportGridFromCSV(DataGridMessage, "MessageImport", DialogTrueFalse(GetMessage(13, Nothing), Nothing), ";", False) Then
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If

        Catch ex As Exception
            addError("LanguageDialog- importing Message data operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the message grid from the same window in a language the user picks. The list comes
    ''' from theLanguageDB.GetCountries, with the current country preselected.
    ''' </summary>
    Private Sub ButtonImportMessageOtherLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportMessageOtherLanguage.Click

        Try
            If Len(WindowList.Text) > 0 Then

                Dim dialogLanguage As String = Nothing

                dialogLanguage = DialogList(GetFormMessage(Me.Name, 2, Nothing), theLanguageDB.GetCountries,
                                            Nothing, Nothing, ComboBoxStyle.DropDownList, CountryDisplay.Text)
                ' An empty result from the list dialog means nothing was chosen, and the handler
                ' ends without changes.
                If Len(dialogLanguage) > 0 Then

                    ' Confirmation is asked only when the grid already has rows. Answering no
                    ' leaves through Exit Sub before the database is touched.
                    If DataGridMessage.RowCount > 0 Then
                        If Not DialogTrueFalse(GetMessage(12, Nothing) & "[BR][BR][TAB]" & WindowList.Text, Nothing) Then Exit Sub
                    End If

                    ' The push runs only when CheckCountryAndForm returns True for the chosen
                    ' language and window. The removeEmptyRow field is passed through to the push.
                    If theLanguageDB.CheckCountryAndForm(dialogLanguage, WindowList.Text, False, False) Then
                        theLanguageDB.PushMessagesFormToWindow(Me, dialogLanguage, WindowList.Text, removeEmptyRow, True)
                        dataGridWindowChanged = True
                        ButtonApplyWindow.Enabled = True
                        ButtonRecord.Enabled = True
                    End If

                End If

            End If

        Catch ex As Exception
            addError("LanguageDialog- importing other language Control-Tip operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub DataGridMessage_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridMessage.CellContentClick
    End Sub

    ''' <summary>
    ''' Any cell change marks the window dirty. This includes values written by the translate and
    ''' import paths, not only typing.
    ''' </summary>
    Private Sub DataGridMessage_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridMessage.CellValueChanged

        Try
            dataGridWindowChanged = True
            ButtonRecord.Enabled = True
            ' The flag was set to True just above, so this always enables the apply button.
            ButtonApplyWindow.Enabled = dataGridWindowChanged

        Catch ex As Exception
            addError("LanguageDialog- changing Control-Message row by user failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' Each add refreshes the row count label and the message grid's button states.
    ''' </summary>
    Private Sub DataGridMessage_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridMessage.RowsAdded

        Try
            ' When the grid allows user additions, RowCount includes the empty new-entry row,
            ' which the minus one leaves out. Three data rows plus that row give RowCount 4 and
            ' the label "3".
            ToolMessageNb.Text = (DataGridMessage.RowCount - 1).ToString
            CheckEnableMessageGrid()

        Catch ex As Exception
            addError("LanguageDialog- updating count value from removing row Control-Message failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub DataGridMessage_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridMessage.RowsRemoved

        Try
            ' Same count and refresh as for added rows, so the label stays right after deletions
            ' too.
            ToolMessageNb.Text = (DataGridMessage.RowCount - 1).ToString
            CheckEnableMessageGrid()

        Catch ex As Exception
            addError("LanguageDialog- updating count value from adding row Control-Message failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub DataGridMessage_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridMessage.UserAddedRow

        Try
            ' Changes are flagged only when AddIdRowByUser returns True for the new row.
            If AddIdRowByUser(DataGridMessage, e, Me.Name) Then
                dataGridWindowChanged = True
                ButtonRecord.Enabled = True
                ButtonApplyWindow.Enabled = dataGridWindowChanged
            End If

        Catch ex As Exception
            addError("LanguageDialog- adding Control-Message row by user failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' A row deleted by the user always marks the window changed. Rows cleared by code do not raise
    ''' this event.
    ''' </summary>
    Private Sub DataGridMessage_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridMessage.UserDeletedRow

        Try
            dataGridWindowChanged = True
            ButtonRecord.Enabled = True
            ButtonApplyWindow.Enabled = dataGridWindowChanged

        Catch ex As Exception
            addError("LanguageDialog- deleting Control-Message row by user failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

#End Region

#Region "Control management"

    ''' <summary>
    ''' Sets the control grid's main buttons from its row count. Buttons not named here keep their
    ''' state, such as the INI, HTML and PHP imports and the XSLT export.
    ''' </summary>
    Private Sub CheckEnableControlGrid()

        Try
            ' Everything is disabled first and import stays enabled. An empty grid can therefore
            ' still be filled, and the early exit leaves the rest disabled.
            ButtonSearchControl.Enabled = False
            ButtonWRTranslateControl.Enabled = False
            ButtonBingTranslateControl.Enabled = False
            ButtonPreviewControl.Enabled = False
            ButtonPrintControl.Enabled = False
            ButtonExportControl.Enabled = False
            ButtonImportControl.Enabled = True

            ' RowCount 1, only the new-entry row, gives 0 and exits with the buttons disabled.
            ' RowCount 2 gives 1 and enables them.
            If DataGridControl.RowCount - 1 <= 0 Then Exit Sub

            ButtonSearchControl.Enabled = True
            ButtonWRTranslateControl.Enabled = True
            ButtonBingTranslateControl.Enabled = True
            ButtonPreviewControl.Enabled = True
            ButtonPrintControl.Enabled = True
            ButtonExportControl.Enabled = True

        Catch ex As Exception
            addError("LanguageDialog- enabling Control Buttons operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub


    Private Sub ButtonSearchControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonSearchControl.ButtonClick

        Try
            ' Simple search looks in column 2, the same column the control grid's replace uses.
            SimpleSearch(DataGridControl, 2, TabPageControl.Text)

        Catch ex As Exception
            addError("LanguageDialog- searching Control label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonSearchAdvanceControl_Click(sender As Object, e As EventArgs) Handles ButtonSearchAdvanceControl.Click

        Try
            AdvancedSearch(DataGridControl, TabPageControl.Text, False)

        Catch ex As Exception
            addError("LanguageDialog- advanced searching Control label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonSearchControlID_Click(sender As Object, e As EventArgs) Handles ButtonSearchControlID.Click

        Try
            ' Searches by ID on the control grid. Unlike the label searches, no column is given.
            SearchID(DataGridControl, TabPageControl.Text)

        Catch ex As Exception
            addError("LanguageDialog- searching Control ID operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonSearchReplaceControl_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceControl.Click

        Try
            ReplaceSearch(DataGridControl, 2, TabPageControl.Text)

        Catch ex As Exception
            addError("LanguageDialog- replacing Control label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonSearchReplaceControlID_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceControlID.Click

        Try
            ' Replaces within column 0. The dialog title joins the tab text and that column's
            ' header, for example "Controls - ID".
            DialogReplaceDGV(DataGridControl, 0, TabPageControl.Text & " - " & DataGridControl.Columns(0).HeaderText)

        Catch ex As Exception
            addError("LanguageDialog- replacing Control ID operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonWRTranslateControl_Click(sender As Object, e As EventArgs) Handles ButtonWRTranslateControl.Click

        Try
            Dim theCellText As String = Nothing
            Dim col As Integer = 1
            Dim row As Integer = 0
            ' Same selection and write-back as the message grid's WordReference handler. Here a
            ' failed selection is also logged.
            If SelectedCellGrid(theCellText, col, row, DataGridControl, False) Then

                theCellText = DisplayTranslatorWR(theCellText)

                If Len(theCellText) > 0 Then DataGridControl.Rows(row).Cells(col).Value = theCellText

            Else
                ' theCellText may still be Nothing here, so the log line can end with no text.
                logIt("Unable to get text value and send it to WordReference translator: " & theCellText, False, False)
            End If

        Catch ex As Exception
            addError("LanguageDialog- opening Label & Tip WordRef Translator dialog operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonBingTranslateControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonBingTranslateControl.ButtonClick
        Try
            ' Busy and NotBusy are paired through Finally, as in the message grid's Bing handler.
            Busy(Nothing, False, False)

            Dim theCellText As String = Nothing
            Dim col As Integer = 1
            Dim row As Integer = 0
            ' One selected cell is translated in place, several go to the bulk helper, and none
            ' does nothing.
            Select Case DataGridControl.SelectedCells.Count
                Case 1
                    If SelectedCellGrid(theCellText, col, row, DataGridControl, False) Then
                        If Len(theCellText) > 0 Then DataGridControl.Rows(row).Cells(col).Value = BingTranslateText(theCellText)
                    Else
                        ' The log notes when no usable cell could be read for a single selection.
                        logIt("Unable to get text value and send it to Bing translator: " & theCellText, False, False)
                    End If
                Case Is > 1
                    BingTranslateSelectedCells(DataGridControl)
            End Select

        Catch ex As Exception
            addError("LanguageDialog- Bing translating label operation failed." & "|" & ex.Message, False, False)
        Finally
            NotBusy(False)
        End Try
    End Sub
    Private Sub ButtonBingTranslateAllControl_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateAllControl.Click

        Try
            ' Translates every row of the control grid in one call.
            BingTranslateGrid(DataGridControl)

        Catch ex As Exception
            addError("LanguageDialog- MS Bing translation of all texts operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonBingTranslateCountControl_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateCountControl.Click

        Try
            ' The last argument is True here, where the message grid passes False. Both count
            ' column 0.
            DialogMessage(GetFormMessage(Me.Name, 15, Nothing) & " " & DGVcountCharaters(DataGridControl, 0, True), TabPageControl.Text)

        Catch ex As Exception
            addError("LanguageDialog- calculing count characters operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonPreviewControl_Click(sender As Object, e As EventArgs) Handles ButtonPreviewControl.Click

        Try
            ' The control tool label supplies the caption for the print preview.
            PrintPreviewTheGrid(DataGridControl, ToolLabelControl.Text)

        Catch ex As Exception
            addError("LanguageDialog- printing overview Control-Label operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonPrintControl_Click(sender As Object, e As EventArgs) Handles ButtonPrintControl.Click

        Try
            ' Prints the control grid with its tool label text.
            PrintTheGrid(DataGridControl, ToolLabelControl.Text, False)

        Catch ex As Exception
            addError("LanguageDialog- printing Control-Label operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonExportControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonExportControl.ButtonClick

        Try
            ' The file name is "Label-" plus the window name, which keeps control exports apart
            ' from "Message-" files.
            ExportGridToCSV(DataGridControl, "Label-" & WindowList.Text, DialogTrueFalse(GetMessage(11, Nothing), Nothing), False)

        Catch ex As Exception
            addError("LanguageDialog- exporting Csv Control-Label operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonExportControlXSLT_Click(sender As Object, e As EventArgs) Handles ButtonExportControlXSLT.Click

        Try
            ' Exports columns 0 and 1 of the control grid through XSLT.
            ExportGridToXSLT(DataGridControl, "Label-" & WindowList.Text, 0, 1)

        Catch ex As Exception
            addError("LanguageDialog- exporting Xslt Control-Label operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonExportControlHTML_Click(sender As Object, e As EventArgs) Handles ButtonExportControlHTML.Click

        Try
            ' Same prompt as the CSV export. The final argument is 0, where the message grid's
            ' HTML export passes -1.
            ExportGridToHTML(DataGridControl, "Label-" & WindowList.Text, "Export", DialogTrueFalse(GetMessage(11, Nothing), Nothing), False, Nothing, Nothing, Nothing, 0)

        Catch ex As Exception
            addError("LanguageDialog- exporting Html Control-Label operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonExportControlINI_Click(sender As Object, e As EventArgs) Handles ButtonExportControlINI.Click

        Try
            ' Same INI export as the message grid, but with the "Label-" file prefix.
            ExportGridToINI(DataGridControl, "Label-" & WindowList.Text, WindowList.Text, 0, 1)

        Catch ex As Exception
            addError("LanguageDialog- exporting Ini Control-Label operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonImportControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonImportControl.ButtonClick

        Try
            ' Without a selected window the import does nothing, so imported rows always belong to
            ' a named window.
            If Len(WindowList.Text) <= 0 Then Exit Sub

            If ImportGridFromCSV(DataGridControl, "LabelImport", DialogTrueFalse(GetMessage(13, Nothing), Nothing), ";", False) Then
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If

        Catch ex As Exception
            addError("LanguageDialog- importing Csv Control-Label operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub


    ''' <summary>
    ''' Imports labels from an INI file straight into the language database, then rebuilds the
    ''' window list and empties both grids.
    ''' </summary>
    Private Sub ButtonImportControlINI_Click(sender As Object, e As EventArgs) Handles ButtonImportControlINI.Click

        Try
            ' The window name is captured before the list is cleared, because clearing the items
            ' can reset the list's text. UpdateFormList receives the saved name.
            Dim windowText As String = WindowList.Text
            Dim theInifile As String = Nothing

            theInifile = DialogFileOpen(GetMessage(63, Nothing), "ini", "ImportINI.ini", GetMessage(10, Nothing), Nothing, False, False, True, True)

            ' A True result only sets the changed flag. Record and apply buttons are not enabled
            ' here, and failure or cancel is just logged.
            If theLanguageDB.ImportLabelFromINI(theInifile, False, Nothing) Then
                dataGridWindowChanged = True
            Else
                logIt("Data INI import is cancelled or failed: " & theInifile, False, False)
            End If

            ' These clears run whatever the import's result, so both grids are empty until a
            ' window is loaded again.
            WindowList.Items.Clear()
            DataGridMessage.Rows.Clear()
            DataGridControl.Rows.Clear()

            UpdateFormList(windowText)
            ' The count label follows the rebuilt list, for example "12" when UpdateFormList adds
            ' twelve windows.
            WindowNameLabelCount.Text = WindowList.Items.Count.ToString

        Catch ex As Exception
            addError("LanguageDialog- importing INI labels operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonImportControlHTML_Click(sender As Object, e As EventArgs) Handles ButtonImportControlHTML.Click

        Try
            If Len(WindowList.Text) <= 0 Then Exit Sub

            Dim confirmOverwrite As Boolean = False
            ' confirmOverwrite stays False for an empty grid, so the message 12 question appears
            ' only when rows exist.
            If DataGridControl.RowCount > 0 Then confirmOverwrite = DialogTrueFalse(GetMessage(12, Nothing), Nothing)
            ' logActivity is passed through. Flags and buttons change only when ImportGridFromHTML
            ' returns True.
            If ImportGridFromHTML(DataGridControl, "ImportHTML", confirmOverwrite, logActivity) Then
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If

        Catch ex As Exception
            addError("LanguageDialog- importing Html Control-Label operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonImportControlPHP_Click(sender As Object, e As EventArgs) Handles ButtonImportControlPHP.Click

        Try
            If Len(WindowList.Text) <= 0 Then Exit Sub

            Dim confirmOverwrite As Boolean = False
            ' Same overwrite question as the HTML import: asked only when the grid has rows,
            ' otherwise False.
            If DataGridControl.RowCount > 0 Then confirmOverwrite = DialogTrueFalse(GetMessage(12, Nothing), Nothing)
            ' On success the window is marked changed and both buttons are enabled.
            If ImportGridFromPHP(DataGridControl, "ImportPHP", confirmOverwrite, logActivity) Then
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If

        Catch ex As Exception
            addError("LanguageDialog- importing Php Control-Label operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

#End Region

End Class
