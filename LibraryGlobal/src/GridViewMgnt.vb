#Region " Imports "

Imports System.ComponentModel
Imports System.Text
Imports System.Web
Imports System.Xml

#End Region ' Imports 

Public Module GridViewMgnt

#Region " Constants "

    ''' <summary>
    ''' The dotted forms are appended to file labels to build default names: "Import" &amp;
    ''' cCsvExt gives "Import.csv".
    ''' </summary>
    Public Const cIni As String = "ini"
    Public Const cIniExt As String = ".ini"
    Public Const cLang As String = "lng"
    Public Const cLangExt As String = ".lng"
    Public Const cPhp As String = "php"
    Public Const cPhpExt As String = ".php"
    Public Const cRc As String = "rc"
    Public Const cRcExt As String = ".rc"
    Public Const cCsv As String = "csv"
    Public Const cCsvExt As String = ".csv"
    Public Const cTsv As String = "tsv"
    Public Const cTsvExt As String = ".tsv"

    ''' <summary>
    ''' Node names for grid data. PushDGVrowsToTVnode appends the row or column index, giving
    ''' for example GridRow0 and GridCol2.
    ''' </summary>
    Public Const XmlGrid As String = "Grid"
    Public Const XmlGridRow As String = "GridRow"
    Public Const XmlGridRows As String = "GridRows"
    Public Const XmlGridCol As String = "GridCol"
    Public Const XmlGridHeaders As String = "Headers"

#End Region ' Constants

#Region " Variables "

    ''' <summary>
    ''' Created on demand by the print functions and reset to Nothing at the end of each call.
    ''' </summary>
    Public MyDataGridViewPrinter As DataGridViewPrinter.GridView_Printer

    Const InfoLabel As String = "DGViewMgnt"

#End Region ' Variables

#Region " Form Labels "

    ''' <summary>
    ''' Force loading labels & tips of sub-Forms that are dynamic Loaded
    ''' Just before displaying them, in order to download labels that doesn't exist
    ''' </summary>
    ''' <param name="logActivity"></param>
    ''' <returns></returns>
    ''' <remarks> Caution: it is normal that types don't exist, because only generic Form and Modules exist in Library </remarks>
    Public Function LoadFormLabelsDGV(Optional ByVal logActivity As Boolean = False) As Boolean
        ' Each dialog is created only so that its constructor runs, then disposed at once. The
        ' result is True if at least one dialog could be created.
        Dim theResult As Boolean = False

        Try
            Dim theForm As Form = Nothing

            ' > 1st level Dialog Forms
            ' GridViewMgnt Dialogs
            theForm = New GridViewDialog(logActivity, True)
            If theForm IsNot Nothing Then

                theForm.Dispose()
                theForm = Nothing
                theResult = True
            End If

            theForm = New GridViewSearchDialog(logActivity, True)
            If theForm IsNot Nothing Then
                theForm.Dispose()
                theForm = Nothing
                theResult = True
            End If

            theForm = New DataGridViewPrinter.GridViewPrinterOptionsDialog(logActivity, True)
            If theForm IsNot Nothing Then
                theForm.Dispose()
                theForm = Nothing
                theResult = True
            End If

        Catch e As Exception
            ErrorListMgnt.addError(InfoLabel & "- force loading Labels & Tips operation failed." & errSeparator & e.Message, True)
        End Try
        Return theResult
    End Function

#End Region ' Form Label

#Region " Public Dialogs "

#Region " Search and Replace "

    ''' <summary>
    ''' Display Search and Replace Dialog, to replace current selected content
    ''' </summary>
    ''' <param name="theGrid">source GridView to operate replacing</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DialogReplaceDGV(ByRef theGrid As DataGridView, Optional ByVal searchCol As Integer = -1, Optional ByVal addTitleInfo As String = Nothing) As Boolean
        ' Replaces text in place across the grid and selects each changed cell. Returns True
        ' only when at least one cell changed.
        Dim theResult As Boolean = False

        Try
            If theGrid Is Nothing Then Exit Try
            ' EndEdit commits the cell being typed in, so the replace also sees its new value.
            theGrid.EndEdit()

            If theGrid.Rows.Count > 0 Then
                Dim oldValue As String = Nothing
                Dim newValue As String = Nothing

                ' The proposed search text comes from a single selected cell, or else from the
                ' first cell of the first selected row.
                If theGrid.SelectedCells.Count = 1 Then ' a cell is selected
                    oldValue = theGrid(theGrid.SelectedCells.Item(0).ColumnIndex, theGrid.SelectedCells.Item(0).RowIndex).Value.ToString()

                ElseIf theGrid.SelectedRows.Count > 0 Then ' a row is selected
                    oldValue = theGrid.SelectedRows(0).Cells(0).Value.ToString() ' first cell of 1st selected row
                    ' When that first cell is empty and searchCol is a valid column, the row's
                    ' searchCol cell is proposed instead.
                    If Len(oldValue) <= 0 And (searchCol >= 0 And searchCol < theGrid.ColumnCount) Then oldValue = theGrid.SelectedRows(0).Cells(searchCol).Value.ToString()
                End If

                newValue = oldValue
                If DialogMgnt.DialogTextTextResult(oldValue, newValue, LanguageMgnt.GetMessage(48), LanguageMgnt.GetMessage(49), Nothing, LanguageMgnt.GetMessage(59), addTitleInfo) Then
                    BusyMgnt.Busy("Searching and replacing...")

                    ' Clear selection in grid
                    UnselectedRowsToFalse(theGrid)

                    ' Search and replace
                    Dim NumReplacing As Integer = 0
                    ' searchCol -1 scans every column. Any other value limits the scan to that
                    ' column index.
                    For i As Integer = 0 To theGrid.RowCount - 1
                        For j As Integer = 0 To theGrid.ColumnCount - 1
                            If searchCol >= 0 And j <> searchCol Then Continue For

                            If theGrid(j, i).Value IsNot Nothing AndAlso StringMgnt.StrIn(theGrid(j, i).Value.ToString(), oldValue) Then
                                ' Replace changes every occurrence in the cell, but the
                                ' counter goes up once per cell: "abab" with "ab" replaced by
                                ' "x" gives "xx" and counts 1.
                                theGrid(j, i).Value = Replace(theGrid(j, i).Value.ToString(), oldValue, newValue)

                                ' The selection was cleared above, so afterwards exactly the
                                ' changed cells are selected, and the view ends on the last
                                ' changed row.
                                theGrid.Rows(i).Cells(j).Selected = True
                                theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows(i).Index
                                NumReplacing = NumReplacing + 1
                            End If

                        Next j
                    Next i
                    BusyMgnt.NotBusy("End replacing: " & NumReplacing)

                    If NumReplacing > 0 Then theResult = True
                End If
            End If


        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- replacing Grid label operation failed: " & searchCol & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' Display search Dialog for current table
    ''' </summary>
    ''' <param name="theGrid">any DataGridView</param>
    ''' <param name="defaultSearch">optionnal first value</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function DialogSearchDGV(ByRef theGrid As DataGridView,
                                              Optional ByVal defaultSearch As String = Nothing,
                                              Optional ByVal addTitleInfo As String = Nothing,
                                              Optional ByVal includeIdCol As Boolean = False) As Boolean
        Dim theResult As Boolean = False
        Try
            Using theSearch As New GridViewSearchDialog(False, False)
                LogEventManagement.WriteTheLog(InfoLabel & "- Ask to search in Grid: " & defaultSearch, LogEventManagement.TypeOfLog.LogDefault)
                With theSearch
                    If includeIdCol Then .theIdCol = ""
                    .ReadOnlyStrict = False
                    .theGrid = theGrid

                    '> Window Title
                    If Len(Trim(addTitleInfo)) > 0 Then
                        .Text += " [" & addTitleInfo & "]"
                    End If

                    '> Set defaut value: none, active row or active cell
                    If Len(defaultSearch) > 0 Then
                        ' Direct call: we want to use what the user gave
                        .TextBoxSearched.Text = defaultSearch
                    Else
                        ' Not from menu click: we want to use current gridview content
                        If theGrid.SelectedRows.Count > 0 Then
                            ' Order of the proposed text: defaultSearch first, then a single
                            ' selected cell, then the first cell of the first selected row,
                            ' then the first cell of the first row. A grid without rows throws
                            ' on that last check, and False is returned.
                            If theGrid.SelectedRows(0).Cells(0).Value IsNot Nothing Then .TextBoxSearched.Text = theGrid.SelectedRows(0).Cells(0).Value.ToString()
                        ElseIf theGrid.Rows(0).Cells(0).Value IsNot Nothing Then
                            .TextBoxSearched.Text = theGrid.Rows(0).Cells(0).Value.ToString()
                        End If
                        ' Runs after the row checks so that a single selected cell wins over
                        ' them.
                        If theGrid.SelectedCells.Count = 1 AndAlso theGrid(theGrid.SelectedCells.Item(0).ColumnIndex, theGrid.SelectedCells.Item(0).RowIndex).Value IsNot Nothing Then
                            .TextBoxSearched.Text = theGrid(theGrid.SelectedCells.Item(0).ColumnIndex, theGrid.SelectedCells.Item(0).RowIndex).Value.ToString()
                        End If
                    End If

                    '> Result: set id corresponding to new display
                    If .ShowDialog() = DialogResult.OK AndAlso .selectIndex >= 0 AndAlso .DataGVresult.Columns.Contains("id") Then
                        ' Both the result grid and this grid need an "id" column. The chosen
                        ' result is found again here by comparing that id as text.
                        Dim theId As String = .DataGVresult.Rows(.selectIndex).Cells("id").Value.ToString()
                        LogEventManagement.WriteTheLog(InfoLabel & "- Selected row from search result: [" & theId & "] " & .selectIndex, LogEventManagement.TypeOfLog.LogDefault)

                        ' Clear cell selection in grid
                        For Each oneCell As DataGridViewCell In theGrid.SelectedCells
                            ' The old selection is cleared so that only the found row stays
                            ' selected.
                            oneCell.Selected = False
                        Next
                        For Each oneRow As DataGridViewRow In theGrid.SelectedRows
                            oneRow.Selected = False
                        Next

                        ' Select, if found, the wanted cell id
                        For Each oneRow As DataGridViewRow In theGrid.Rows
                            If oneRow.Cells("id").Value.ToString() = theId Then
                                theResult = True
                                oneRow.Selected = True
                                ' Only the first row with that id is selected and scrolled
                                ' into view.
                                theGrid.FirstDisplayedScrollingRowIndex = oneRow.Index
                                Exit For
                            End If
                        Next
                    End If
                End With
            End Using

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- searching in table operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' Search and Replace

#Region " List "

    ''' <summary>
    ''' Display list content according to the list of values of a DataGridView
    ''' macro function
    ''' </summary>
    ''' <param name="theData">expected list</param>
    ''' <param name="theTitle">Dialog Title</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks> content is string of values separated by char separator </remarks>
    Public Function DialogListDGV(ByRef theData As Collection, Optional ByVal theTitle As String = Nothing) As Boolean
        ' Each string becomes a row of the list grid's single column. AddRow drops the row
        ' without a log if the grid does not have exactly one column.
        Dim theResult As Boolean = False
        Try
            If theData Is Nothing Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to display table without data: " & theTitle)
                Exit Try
            End If

            Using theList As New GridViewDialogList(False, False)

                If theList IsNot Nothing Then

                    If Len(Trim(theTitle)) > 0 Then theList.Text = theTitle

                    For Each oneRow As String In theData
                        AddRow(theList.DataGridListInfo, {oneRow})
                    Next
                    theList.DataGridListInfo.AutoResizeColumns()

                    ' Result?
                    If theList.ShowDialog() = DialogResult.OK Then
                        ' theData is cleared only after OK. On cancel the caller's collection
                        ' stays as it was.
                        theData.Clear()
                        For Each oneRow As DataGridViewRow In theList.DataGridListInfo.Rows
                            If Not oneRow.IsNewRow Then theData.Add(CStr(oneRow.Cells(0).Value))
                        Next
                        theResult = True

                    End If

                End If

            End Using

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- editing list from table operation failed: " & ex.Message & errSeparator & theTitle, False)

        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' display grid view content and return selected line (only one)
    ''' </summary>
    ''' <param name="theData">table to view</param>
    ''' <returns>return selected line (only one)</returns>
    ''' <remarks>default columns separator is " ||| "</remarks>
    Public Function DialogDGV(ByVal theData As DataTable, Optional ByVal theTitle As String = Nothing, Optional ByVal hideCol As String = "id", Optional ByVal onlyDisplay As Boolean = False) As String
        ' "]|[" is both the result when nothing is chosen and the separator between the chosen
        ' row's cells. A row "7", "Bob" returns "7]|[Bob", and a two-column row with both
        ' cells empty also gives "]|[".
        Dim theResult As String = "]|["

        Try
            If theData Is Nothing Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to display table without data: " & theTitle)
                Exit Try
            End If

            Using theGridDialog As New GridViewDialog(False, False)

                If theGridDialog IsNot Nothing Then

                    If Len(Trim(theTitle)) > 0 Then theGridDialog.Text = theTitle

                    If onlyDisplay Then
                        theGridDialog.ToolDataGVlistLabel.Visible = False
                        theGridDialog.ToolDataGVlistSearch.Visible = False
                        theGridDialog.OK_Button.Visible = False
                    End If

                    For Each oneCol As DataColumn In theData.Columns
                        Dim theNewCol As New DataGridViewTextBoxColumn
                        theNewCol.HeaderText = oneCol.Caption
                        theNewCol.Name = oneCol.ColumnName

                        theGridDialog.DataGVlist.Columns.Add(theNewCol)
                    Next

                    ' Sized to the table's column count. The loop below walks the grid
                    ' columns, which were all created from the table just above.
                    Dim theRow(theData.Columns.Count - 1) As String
                    For Each oneRow As DataRow In theData.Rows
                        For n As Integer = 0 To theGridDialog.DataGVlist.Columns.Count - 1
                            theRow(n) = oneRow(n).ToString
                        Next
                        AddRow(theGridDialog.DataGVlist, theRow)
                    Next

                    ' By default the "id" column is hidden. It still stays in the row and in
                    ' the returned text.
                    If Len(hideCol) > 0 AndAlso theGridDialog.DataGVlist.Columns.Contains(hideCol) Then theGridDialog.DataGVlist.Columns(hideCol).Visible = False
                    ' The search button is shown only when the grid has an "id" column,
                    ' whatever onlyDisplay set above.
                    theGridDialog.ToolDataGVlistSearch.Visible = theGridDialog.DataGVlist.Columns.Contains("id")
                    theGridDialog.DataGVlist.AutoResizeColumns()

                    ' Result?
                    If theGridDialog.ShowDialog() = DialogResult.OK Then
                        ' Only the first selected row is returned, even when several are
                        ' selected.
                        For Each oneRow As DataGridViewRow In theGridDialog.DataGVlist.SelectedRows
                            theResult = GetContentRow(oneRow, "]|[")
                            Exit For
                        Next
                    End If

                End If

            End Using
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- selecting item from table operation failed: " & ex.Message & errSeparator & theTitle, False)
        End Try
        Return theResult
    End Function

#End Region ' List

#Region " Import "

    ''' <summary>
    ''' display grid view for grid to view
    ''' </summary>
    ''' <returns>return selected line (only one)</returns>
    ''' <remarks>default columns separator is " ||| "</remarks>
    Public Function DialogDGVimport(Optional ByVal theTitle As String = Nothing, Optional ByVal onlyDisplay As Boolean = False) As String
        Dim theResult As String = "]|["

        Dim theDialogImport As ImportOptionDialog
        Dim theGridDialog As GridViewDialog = Nothing
        theDialogImport = Nothing
        Try
            theDialogImport = New ImportOptionDialog(False, False)
            If theDialogImport IsNot Nothing AndAlso theDialogImport.ShowDialog() = DialogResult.OK Then

                theGridDialog = New GridViewDialog(False, False)
                If theGridDialog IsNot Nothing Then

                    If Len(Trim(theTitle)) > 0 Then theGridDialog.Text = theTitle

                    If onlyDisplay Then
                        theGridDialog.ToolDataGVlistLabel.Visible = False
                        theGridDialog.ToolDataGVlistSearch.Visible = False
                        theGridDialog.OK_Button.Visible = False
                    End If

                    ' The CSV option splits on the separator typed in the dialog. The other
                    ' option splits on a tab.
                    If DGVimport(theGridDialog.DataGVlist, theDialogImport.TextSourceFile.Text, IIf(theDialogImport.RadioButtonCSV.Checked, theDialogImport.TextCSVvalue.Text, ControlChars.Tab), theDialogImport.CheckBoxHeader.Checked, theDialogImport.CheckBoxMultiLine.Checked, True) Then

                        ' free ressource for Dialog
                        theDialogImport.Dispose()
                        ' Set to Nothing so the Finally block does not dispose it a second
                        ' time.
                        theDialogImport = Nothing

                        theGridDialog.DataGVlist.AutoResizeColumns()

                        ' Result?
                        If theGridDialog.ShowDialog() = DialogResult.OK Then
                        End If
                    End If

                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- dialog grid import operation failed: " & ex.Message & errSeparator & theTitle, False)

        Finally
            ' After a failed import or an exception either dialog may still be held here. Both
            ' are disposed on every path.
            If theDialogImport IsNot Nothing Then
                theDialogImport.Dispose()
            End If
            theDialogImport = Nothing
            If theGridDialog IsNot Nothing Then
                theGridDialog.Dispose()
            End If
            theGridDialog = Nothing
        End Try
        Return theResult
    End Function

#End Region ' Import

#Region " Print "

    ''' <summary>
    ''' Printing the Dtagrid
    ''' </summary>
    ''' <param name="theGrid">DataGrid to print</param>
    ''' <param name="theTitle">Print page header</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function PrintTheGrid(ByVal theGrid As DataGridView, ByVal theTitle As String, Optional ByVal exportUnvisible As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            ' The printer is created per call and dropped in Finally, so each call starts from
            ' a new printer object.
            If MyDataGridViewPrinter Is Nothing Then MyDataGridViewPrinter = New DataGridViewPrinter.GridView_Printer(False)

            ' Nothing is printed when setup fails, and the result stays False.
            If MyDataGridViewPrinter.setupThePrinting(theGrid, theTitle, exportUnvisible) Then
                MyDataGridViewPrinter.Print()
                theResult = True
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- print operation failed: " & ex.Message & errSeparator & theTitle, False)

        Finally
            MyDataGridViewPrinter = Nothing
        End Try
        Return theResult
    End Function

    Public Function PrintPreviewTheGrid(ByVal theGrid As DataGridView, ByVal theTitle As String) As Boolean
        Dim theResult As Boolean = False

        Try
            If MyDataGridViewPrinter Is Nothing Then MyDataGridViewPrinter = New DataGridViewPrinter.GridView_Printer(False)

            If MyDataGridViewPrinter.setupThePrinting(theGrid, theTitle, False) Then
                theResult = MyDataGridViewPrinter.PrintPreview()
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- preview print operation failed: " & ex.Message & errSeparator & theTitle, False)

        Finally
            MyDataGridViewPrinter = Nothing
        End Try
        Return theResult
    End Function

#End Region ' Print

#Region " Set Property "

    Public Function SetCellBackColor(ByRef gridEvent As DataGridViewCellFormattingEventArgs) As Boolean
        Dim theResult As Boolean = False
        Try
            If gridEvent Is Nothing Then Exit Try

            'Do color Backs here, some cells lost back colors after sort by columns
            If gridEvent.RowIndex Mod 2 = 0 Then
                ' RowIndex is the row's current display position, so after a sort the bands
                ' follow the new order: rows 0, 2, 4 get LightGray and rows 1, 3, 5 get
                ' WhiteSmoke. Setting the color on each formatting event overrides colors
                ' stored in the cell styles.
                gridEvent.CellStyle.BackColor = Color.LightGray
            Else
                gridEvent.CellStyle.BackColor = Color.WhiteSmoke
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting Cell Backcolor operation failed." & errSeparator & ex.Message)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' set view of a Grid
    ''' </summary>
    ''' <param name="theGrid">Grid to modify</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function SetGridViewStyle(ByRef theGrid As DataGridView) As Boolean
        Dim theResult As Boolean = False
        Try
            If theGrid Is Nothing Then Exit Try
            theGrid.ColumnHeadersDefaultCellStyle.Font = New Drawing.Font("Courrier", 9, FontStyle.Bold, GraphicsUnit.Point)
            theGrid.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.ButtonFace
            theGrid.ColumnHeadersDefaultCellStyle.ForeColor = SystemColors.ControlText
            theGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            theGrid.DefaultCellStyle.Font = New Drawing.Font("Courrier", 8, FontStyle.Regular, GraphicsUnit.Point)
            theGrid.DefaultCellStyle.BackColor = Color.Empty

            theGrid.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.ControlLight

            theGrid.CellBorderStyle = DataGridViewCellBorderStyle.Single
            theGrid.GridColor = SystemColors.ControlDarkDark

            theGrid.AllowUserToResizeColumns = True
            theGrid.AllowUserToResizeRows = True
            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting Grid display: " & theGrid.Parent.Name & errSeparator & ex.Message)
        End Try
        Return theResult
    End Function

#End Region ' Set Property

#Region " Specific Import "

#Region " from PHP "

    ''' <summary>
    ''' Import Grid content from PHP file
    ''' </summary>
    ''' <param name="theGrid">Grid to import</param>
    ''' <param name="theFileLabel">label of file to import</param>
    ''' <param name="clearGridBefore">flag to clean Grid before extracting data</param>
    ''' <param name="activateLog">flag to activate more log</param>
    ''' <returns>succeed</returns>
    ''' <remarks></remarks>
    Public Function ImportGridFromPHP(ByRef theGrid As DataGridView, Optional ByVal theFileLabel As String = "ImportPHP", Optional ByVal clearGridBefore As Boolean = True, Optional ByVal activateLog As Boolean = False) As Boolean
        ' Fills the grid with one key/value row per $_LANG line. The key is taken between ['
        ' and '] left of the "=", and the value between double quotes right of it.
        Dim theResult As Boolean = False

        Dim theFilename As String = Nothing
        Dim theFileStream As IO.StreamReader = Nothing
        Dim theList As Dictionary(Of String, String)
        Try
            If theGrid Is Nothing Then
                If activateLog Then LogEventManagement.WriteTheLog(InfoLabel & "- Unable to import Php data in null grid.", InfoLabel)
                Exit Try
            End If

            theFilename = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(64), cPhp, theFileLabel & cPhpExt, LanguageMgnt.GetMessage(10))
            If Len(theFilename) > 0 Then

                BusyMgnt.Busy("PHP import... " & theFilename)

                theList = New Dictionary(Of String, String)

                Dim theVar As String, theLine As String
                Dim theFileStreamObject As IO.Stream
                Dim lstSplit() As String = Nothing
                theLine = Nothing
                theVar = Nothing
                theFileStreamObject = IO.File.OpenRead(theFilename)
                ' Encoding.Default reads the file in the system ANSI code page.
                theFileStream = New IO.StreamReader(theFileStreamObject, System.Text.Encoding.Default)
                theFileStream.BaseStream.Seek(0, IO.SeekOrigin.Begin)

                While (theFileStream.Peek() > -1)
                    theLine = Trim(theFileStream.ReadLine())

                    '$_LANG['ACTION_VIEW']   = "VIEW";
                    If InStr(theLine.ToUpper(), "$_LANG", CompareMethod.Binary) > 0 Then
                        ' The marker test upper-cases the line, so $_lang matches too. The
                        ' line is split on every "=", so only the text between the first and
                        ' second "=" is searched for the quoted value.
                        lstSplit = Split(theLine, "=")
                        If lstSplit.Length > 1 Then
                            theVar = StringMgnt.StrBetween(lstSplit(0), "['", "']")

                            ' A repeated key keeps the value from its last line.
                            If Not theList.ContainsKey(theVar) Then
                                theList.Add(theVar, StringMgnt.StrBetween(lstSplit(1), """", """"))
                            Else
                                theList(theVar) = StringMgnt.StrBetween(lstSplit(1), """", """")
                            End If
                        End If
                    End If
                End While

                ' Keys go to the first column and values to the second.
                theResult = SetGridFromList(theGrid, theList, clearGridBefore)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- importing PHP file operation failed: " & ex.Message & errSeparator & theFilename, False)

        Finally
            theList = Nothing
            If theFileStream IsNot Nothing Then
                theFileStream.Close()
                theFileStream = Nothing
            End If
            BusyMgnt.NotBusy()
        End Try
        Return theResult
    End Function

#End Region ' from PHP

#Region " from HTML "

    Public Function ImportGridFromHTML(ByRef theGrid As DataGridView, Optional ByVal theFileLabel As String = "ImportHTML", Optional ByVal clearGridBefore As Boolean = True, Optional ByVal activateLog As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Dim myXML As XmlDataMgnt.XmlMgnt
        Dim theFilename As String = Nothing
        myXML = Nothing
        Dim theList As Dictionary(Of String, String)
        Try
            If theGrid Is Nothing Then
                If activateLog Then LogEventManagement.WriteTheLog(InfoLabel & "- Unable to import Html data in null grid.", InfoLabel)
                Exit Try
            End If

            theFilename = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(61), "html", theFileLabel & ".html", LanguageMgnt.GetMessage(10))
            If Len(theFilename) > 0 Then

                BusyMgnt.Busy("HTML import... " & theFilename)
                Dim oHTMLdata As New HtmlDataMgnt.HtmlTable(theFilename, HtmlDataMgnt.HtmlDataProcess.TableData)
                If oHTMLdata Is Nothing Then Exit Try
                ' The flags are polled with DoEvents so window messages keep being handled
                ' while waiting. The loop ends only when isLoaded or isError becomes True.
                Do
                    If oHTMLdata.isLoaded Or oHTMLdata.isError Then Exit Do
                    System.Windows.Forms.Application.DoEvents()
                Loop

                theList = New Dictionary(Of String, String)

                ' Rows change only if SetListFromTable returns True. Otherwise the grid is
                ' left as it was, even with clearGridBefore set.
                If oHTMLdata.SetListFromTable(1, theList) Then
                    theResult = SetGridFromList(theGrid, theList, clearGridBefore)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- importing HTML file operation failed: " & ex.Message & errSeparator & theFilename, False)

        Finally
            myXML = Nothing
            theList = Nothing
            BusyMgnt.NotBusy()
        End Try
        Return theResult
    End Function

#End Region ' from HTML

#Region " from XSLT "

    Public Function ImportGridFromXSLT(ByRef theGrid As DataGridView, Optional ByVal theFileLabel As String = "ImportXSLT", Optional ByVal clearGridBefore As Boolean = True, Optional ByVal activateLog As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Dim myXML As XmlDataMgnt.XmlMgnt
        Dim theFilename As String = Nothing
        myXML = Nothing
        Dim theList As Dictionary(Of String, String)
        Try
            If theGrid Is Nothing Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to import Xslt data in null grid.", InfoLabel)
                Exit Try
            End If

            theFilename = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(60), "xslt", theFileLabel & ".xslt", LanguageMgnt.GetMessage(10))
            If Len(theFilename) > 0 Then

                myXML = New XmlDataMgnt.XmlMgnt(False, False, Nothing) ' if silent, it stops the process when end message received
                theList = New Dictionary(Of String, String)
                If myXML IsNot Nothing And theList IsNot Nothing Then
                    ' A file that fails to load ends the import with False, and the grid is
                    ' not touched.
                    If Not myXML.LoadTheFile(theFilename, Nothing) Then Exit Try

                    ' The arguments name the same stylesheet, variable element and name
                    ' attribute that DGVExportToXSLT writes, so an exported file can be read
                    ' back.
                    If myXML.GetValueList("xsl", "stylesheet", theList, "variable", "name") Then
                        theResult = SetGridFromList(theGrid, theList, clearGridBefore)
                    End If

                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- importing XSLT file operation failed: " & ex.Message & errSeparator & theFilename, False)

        Finally
            myXML = Nothing
            theList = Nothing
        End Try
        Return theResult
    End Function

#End Region ' from XSLT

#End Region ' Specific Import

#Region " from File "

    ''' <summary>
    ''' open and load data to a DataGridView from a Comma Separator Value file
    ''' </summary>
    ''' <param name="theGrid">DataGridView to receive data</param>
    ''' <param name="theFileLabel">Label of file, used for to-ask-to-open dialog messages </param>
    ''' <param name="existHeader">flag which indicates if data source has pre-existing headers</param>
    ''' <param name="separatorValue">separator used</param>
    ''' <returns> succeed or not </returns>
    ''' <remarks> insert all values in one line </remarks>
    Public Function ImportGridFromCSV(ByVal theGrid As DataGridView, Optional ByVal theFileLabel As String = "Import", Optional ByVal existHeader As Boolean = True, Optional ByVal separatorValue As String = ";", Optional ByVal multiLine As Boolean = False) As Boolean
        ' No Try here: DGVimport logs its own errors and returns False for an empty path.
        Dim testFile As String = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(23), cCsv, theFileLabel & cCsvExt, LanguageMgnt.GetMessage(10))
        Return DGVimport(theGrid, testFile, separatorValue, existHeader, multiLine)
    End Function

    ''' <summary>
    ''' open and load data to a DataGridView from a Comma Separator Value file
    ''' </summary>
    ''' <param name="theGrid">DataGridView to receive data</param>
    ''' <param name="thePath">path to open source</param>
    ''' <param name="theFilename">name of file used</param>
    ''' <param name="theFileLabel">Label of file, used for to-ask-to-open dialog messages </param>
    ''' <param name="existHeader">flag which indicates if data source has pre-existing headers</param>
    ''' <returns> succeed or not </returns>
    ''' <remarks> better to use input as DialogMgnt.cImport </remarks>
    Public Function ImportGridFromCSV(ByVal theGrid As DataGridView, ByVal thePath As String, ByRef theFilename As String,
                                                Optional ByVal theFileLabel As String = "Import",
                                                Optional ByVal existHeader As Boolean = True, Optional ByVal separatorValue As String = ";",
                                                Optional ByVal multiLine As Boolean = False, Optional ByVal displaySelectFile As Boolean = True) As Boolean
        ' With displaySelectFile False no dialog is shown and theFilename is used as passed.
        ' With True the path picked in the dialog is written back to theFilename.
        Dim theResult As Boolean = False

        Try
            If displaySelectFile Then
                Dim curDir As String = thePath
                ' A missing or empty start folder falls back to My Documents.
                If Not IO.Directory.Exists(curDir) Then
                    curDir = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                End If

                theFilename = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(23), cCsv, theFileLabel & cCsvExt, LanguageMgnt.GetMessage(10),
                                                        curDir)
            End If

            ' An empty filename returns False without importing.
            If Len(theFilename) > 0 Then theResult = DGVimport(theGrid, theFilename, separatorValue, existHeader, multiLine)

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- opening to import CSV file operation failed: " & theFileLabel & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' open and load data to a DataGridView from a Tabulation Separator Value file
    ''' </summary>
    ''' <param name="theGrid">DataGridView to receive data</param>
    ''' <param name="theFileLabel">file label, used for to-ask-to-open dialog messages</param>
    ''' <param name="existHeader">flag which indicates if data source has pre-existing headers</param>
    ''' <returns> succeed or not </returns>
    ''' <remarks> insert all values in one line </remarks>
    Public Function ImportGridFromTSV(ByVal theGrid As DataGridView, ByVal theFileLabel As String, Optional ByVal existHeader As Boolean = True, Optional ByVal multiLine As Boolean = False) As Boolean
        Dim theFilename As String = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(19), cTsv, theFileLabel & cTsvExt, LanguageMgnt.GetMessage(10))
        Return DGVimport(theGrid, theFilename, ControlChars.Tab, existHeader, multiLine)
    End Function

    ''' <summary>
    ''' open and load data to a DataGridView from a Tabulation Separator Value file
    ''' </summary>
    ''' <param name="theGrid">DataGridView to receive data</param>
    ''' <param name="thePath">path to open source</param>
    ''' <param name="theFilename">name of file used</param>
    ''' <param name="theFileLabel">file label, used for to-ask-to-open dialog messages </param>
    ''' <param name="existHeader">flag which indicates if data source has pre-existing headers</param>
    ''' <param name="displaySelectFile">flag for displaying or not the dialog to open</param>
    ''' <returns> succeed or not </returns>
    ''' <remarks> better to use input as DialogMgnt.cImport, ControlChars.Tab </remarks>
    Public Function ImportGridFromTSV(ByVal theGrid As DataGridView, ByVal thePath As String, ByRef theFilename As String, Optional ByVal theFileLabel As String = "ImportTSV", Optional ByVal existHeader As Boolean = True, Optional ByVal multiLine As Boolean = False, Optional ByVal displaySelectFile As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If displaySelectFile Then
                Dim curDir As String = thePath
                If Not IO.Directory.Exists(curDir) Then
                    curDir = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                End If

                theFilename = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(19), cTsv, theFileLabel & cTsvExt, LanguageMgnt.GetMessage(10),
                                                        curDir)
            End If

            If Len(theFilename) > 0 Then theResult = DGVimport(theGrid, theFilename, ControlChars.Tab, existHeader, multiLine)

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- open and import TSV file operation failed: " & theFileLabel & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' open and load data to a DataGridView from a Comma Separator Value file
    ''' </summary>
    ''' <param name="theGrid">DataGridView to receive data</param>
    ''' <param name="thePath">path to open source</param>
    ''' <param name="theFilename">name of file used</param>
    ''' <param name="importCSV">flag which shows if file is CVS or TSV</param>
    ''' <param name="separatorValue">separator used (for CSV)</param>
    ''' <param name="theFileLabel">file label, used for to-ask-to-open dialog messages</param>
    ''' <param name="existHeader">flag which indicates if data source has pre-existing headers</param>
    ''' <param name="displaySelectFile">flag for displaying or not the dialog to open</param>
    ''' <returns> succeed or not </returns>
    ''' <remarks> better to use input as DialogMgnt.cImport, ControlChars.Tab </remarks>
    Public Function ImportCSVorTSV(ByVal theGrid As DataGridView, ByVal thePath As String, ByRef theFilename As String, Optional ByVal importCSV As Boolean = True, Optional ByVal theFileLabel As String = "Import", Optional ByVal existHeader As Boolean = True, Optional ByVal separatorValue As String = ";", Optional ByVal multiLine As Boolean = False, Optional ByVal displaySelectFile As Boolean = True) As Boolean
        Dim theResult As Boolean = False
        Try
            ' Only the CSV path uses separatorValue. TSV always splits on a tab.
            If importCSV Then
                theResult = ImportGridFromCSV(theGrid, thePath, theFilename, theFileLabel, existHeader, separatorValue, multiLine, displaySelectFile)
            Else
                theResult = ImportGridFromTSV(theGrid, thePath, theFilename, theFileLabel, existHeader, multiLine, displaySelectFile)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- open and import CSV/TSV file operation failed: " & theFileLabel & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' from File

#End Region ' Public Dialogs

#Region " Generic Grid "

    ''' <summary>
    ''' import a data file to a table
    ''' </summary>
    ''' <param name="theDataGridView">grid to import</param>
    ''' <param name="theFile">file path</param>
    ''' <param name="theSeparator">char separator</param>
    ''' <returns>succeed or not</returns>
    Public Function DGVimport(ByVal theDataGridView As DataGridView, ByVal theFile As String, Optional ByVal theSeparator As String = ";", Optional ByVal existHeader As Boolean = True, Optional ByVal multiLine As Boolean = False, Optional ByVal clearBefore As Boolean = True) As Boolean
        ' Clears existing rows when clearBefore is set but always keeps the columns, because
        ' the column count decides how many fields each line may fill. With existHeader the
        ' first line only names the columns. A data line without the separator is skipped, so
        ' a one-column file adds no rows. Returns True once the file has been read, even if no
        ' row was added.
        Dim theResult As Boolean = False

        Dim theFileStream As IO.StreamReader = Nothing
        Try
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unknow to import data: " & theFile, "GridImport")
                Exit Try
            End If
            If Len(theSeparator) <= 0 Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unknow to import without separator: " & theFile, "GridImport")
                Exit Try
            End If

            BusyMgnt.Busy("Import: " & theFile)
            ' Finally calls NotBusy on every exit, including the early exits above that happen
            ' before Busy.
            If Not IO.File.Exists(theFile) Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to import without existing file: " & theFile, "GridImport")
                Exit Try
            End If

            Dim theLine As String = Nothing
            Dim fileReader As IO.Stream = IO.File.OpenRead(theFile)
            ' Encoding.Default is the system ANSI code page, the same one DGVexport writes
            ' with, so exported text decodes the same way here.
            theFileStream = New IO.StreamReader(fileReader, System.Text.Encoding.Default)
            theFileStream.BaseStream.Seek(0, IO.SeekOrigin.Begin)

            ' Clear all items before inserting new items
            If clearBefore And theDataGridView.Rows.Count > 0 Then theDataGridView.Rows.Clear()

            Dim theSplit() As String
            If existHeader Then
                theLine = theFileStream.ReadLine()
                theSplit = Split(theLine, theSeparator)

                ' Set header
                If theDataGridView.ColumnCount <= 0 And theSplit.Length > 0 Then
                    ' A grid without columns gets one generic column per header field: three
                    ' fields give "item #1" to "item #3".
                    For itemN As Integer = 1 To theSplit.Length
                        AddColumn(theDataGridView, "item #" & itemN)
                    Next
                End If

                ' Header texts are applied only when the field count equals the column count.
                ' Otherwise the existing headers stay.
                If theSplit.Length = theDataGridView.ColumnCount Then
                    For itemN As Integer = 0 To theDataGridView.ColumnCount - 1
                        theDataGridView.Columns(itemN).HeaderText = theSplit(itemN)
                    Next
                End If
            End If

            While (theFileStream.Peek() > -1)
                theLine = theFileStream.ReadLine()
                ' A line without the separator, including an empty line, adds nothing.
                If theLine.Contains(theSeparator) Then
                    theSplit = Split(theLine, theSeparator)

                    ' Set header
                    If theDataGridView.ColumnCount <= 0 And theSplit.Length > 0 Then
                        ' With no header line and no columns, the first data line decides the
                        ' column count.
                        For itemN As Integer = 1 To theSplit.Length
                            AddColumn(theDataGridView, "item #" & itemN)
                        Next
                    End If

                    If theSplit.Length > theDataGridView.ColumnCount Then
                        ' ReDim takes the upper bound, so this keeps exactly ColumnCount
                        ' fields. With 3 columns, "a;b;c;d" becomes a, b, c.
                        ReDim Preserve theSplit(theDataGridView.ColumnCount - 1)
                    ElseIf theSplit.Length < theDataGridView.ColumnCount Then
                        ' A short line can be a quoted field broken across lines. Only in
                        ' multiLine mode are the following lines merged into it.
                        If multiLine Then
                            While theSplit.Length < theDataGridView.ColumnCount
                                If ProcessDoubleQuoteRecord(theFileStream, theSplit, theSeparator) Then
                                Else
                                    Exit While
                                End If
                            End While
                        End If
                    End If

                    ' A row with fewer fields than columns is still added, and its missing
                    ' cells stay empty.
                    If theSplit.Length <= theDataGridView.ColumnCount Then theDataGridView.Rows.Add(theSplit)
                End If
            End While
            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- import file operation failed: " & ex.Message & errSeparator & theFile, False)
        Finally
            If theFileStream IsNot Nothing Then
                theFileStream.Close()
                theFileStream = Nothing
            End If
            BusyMgnt.NotBusy()
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' extract data from double quote record, and to merge first part of first line
    ''' </summary>
    ''' <param name="theFileLine">stream reader to read line</param>
    ''' <param name="theLine">array to complete</param>
    ''' <returns>succeed</returns>
    ''' <remarks>http://support.microsoft.com/kb/291236/fr </remarks>
    Private Function ProcessDoubleQuoteRecord(ByRef theFileLine As IO.StreamReader, ByRef theLine() As String, theSeparator As String) As Boolean
        ' Acts only when the last field read so far starts with a double quote. Otherwise it
        ' returns False without reading anything, which ends the caller's merge loop. Later
        ' lines are taken from the same reader, so the caller carries on after the merged
        ' record. If no closing quote turns up, reading goes on to the end of the file and all
        ' the rest ends up in that one field.
        Dim theResult As Boolean = False

        Try
            If Left(theLine(theLine.GetUpperBound(0)), 1) = """" Then
                ' The opening quote is removed, so the field keeps only the text after it.
                theLine(theLine.GetUpperBound(0)) = Right(theLine(theLine.GetUpperBound(0)), Len(theLine(theLine.GetUpperBound(0))) - 1)
                ' read until the end of the file
                While theFileLine.Peek > -1
                    Dim currLine As String = theFileLine.ReadLine
                    ' Only a line that holds the separator or ends with a quote can close the
                    ' field. Any other line is plain continuation text.
                    If currLine.Contains(theSeparator) Or Right(currLine, 1) = """" Then
                        Dim temp() As String = Split(currLine, theSeparator)
                        Dim tempstring As String = Nothing
                        For i As Integer = 0 To temp.Length - 1
                            tempstring &= temp(i)
                            ' A piece ending in a quote closes the field. The pieces gathered
                            ' so far, minus that quote, are appended after a CrLf. Pieces
                            ' before it get the separator back, because inside quotes the
                            ' separator is part of the value.
                            If Right(temp(i), 1) = """" Then
                                ' last element, add the split of this as above
                                theLine(theLine.GetUpperBound(0)) &= ControlChars.CrLf & Left(tempstring, tempstring.Length - 1)
                                ReDim Preserve theLine(theLine.GetUpperBound(0) + (temp.Length - 1 - i))
                                For j As Integer = i + 1 To temp.Length - 1 ' and the unprocessed line to the last value we took from the last line
                                    theLine(theLine.GetUpperBound(0) - (temp.Length - 1) + j) = temp(j)
                                Next
                                Exit While
                            Else
                                'Not last element, assume delimeter is in output, add it and continue
                                If i <> temp.Length - 1 Then tempstring &= theSeparator
                            End If
                        Next
                    End If
                    ' A line that did not close the field is appended whole after a CrLf, so
                    ' the cell keeps the original line breaks.
                    theLine(theLine.GetUpperBound(0)) &= ControlChars.CrLf & currLine
                End While
                theResult = True
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- processing double quote record operation failed." & errSeparator & ex.Message)
        End Try
        Return theResult
    End Function

#End Region ' Generic Grid

#Region " Specific Export "

#Region " to HTML "

    Public Function ExportGridToHTML(ByVal theGrid As DataGridView, Optional ByVal theFileLabel As String = "LabelExport",
                                     Optional ByVal theTitle As String = "Export",
                                     Optional ByVal existHeader As Boolean = True, Optional ByVal exportUnvisible As Boolean = False,
                                     Optional ByVal headerColor As String = Nothing, Optional ByVal rowColor1 As String = Nothing, Optional ByVal rowColor2 As String = Nothing,
                                     Optional ByVal usingColAsId As Integer = -1) As Boolean

        Return DGVExportToHTML(theGrid, DialogMgnt.DialogFileSave(LanguageMgnt.GetMessage(61), "html", theFileLabel & ".html", LanguageMgnt.GetMessage(5)), theTitle, existHeader, exportUnvisible,
                               Color.LightGray.Name, Color.WhiteSmoke.Name, Color.White.Name, usingColAsId)
    End Function

#End Region ' to HTML

#Region " to XSLT "

    Public Function ExportGridToXSLT(ByVal theGrid As DataGridView, Optional ByVal theFileLabel As String = "ExportXSLT",
                                     Optional ByVal usingColAsId As Integer = 0, Optional ByVal usingColAsValue As Integer = 1) As Boolean

        Return DGVExportToXSLT(theGrid, DialogMgnt.DialogFileSave(LanguageMgnt.GetMessage(60), "xslt", theFileLabel & ".xslt", LanguageMgnt.GetMessage(5)), usingColAsId, usingColAsValue)
    End Function

#End Region ' to XSLT

#Region " to RC "

    Public Function ExportGridToRC(ByVal theGrid As DataGridView, Optional ByVal theFileLabel As String = "ExportRC", Optional ByVal lablInfo As String = Nothing,
                                    Optional ByVal usingColAsId As Integer = 0, Optional ByVal usingColAsValue As Integer = 1) As Boolean

        Return DGVExportToRC(theGrid, DialogMgnt.DialogFileSave(LanguageMgnt.GetMessage(62), cRc, theFileLabel & cRcExt, LanguageMgnt.GetMessage(5)), lablInfo, usingColAsId, usingColAsValue)
    End Function

    Public Function ExportGridToINI(ByVal theGrid As DataGridView, Optional ByVal theFileLabel As String = "ExportINI", Optional ByVal lablSection As String = "SectionINI",
                                    Optional ByVal usingColAsId As Integer = 0, Optional ByVal usingColAsValue As Integer = 1) As Boolean

        Return DGVExportToINI(theGrid, DialogMgnt.DialogFileSave(LanguageMgnt.GetMessage(63), cIni, theFileLabel & cIniExt, LanguageMgnt.GetMessage(5)), lablSection, usingColAsId, usingColAsValue)
    End Function

#End Region ' to RC

#Region " to CSV "

    ''' <summary>
    ''' export and save the Grid content to a CVS file
    ''' </summary>
    ''' <param name="theGrid">table to save</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function ExportGridToCSV(ByVal theGrid As DataGridView, ByVal theFileLabel As String, Optional ByVal existHeader As Boolean = True, Optional exportUnvisible As Boolean = False) As Boolean
        Return DGVexport(theGrid, DialogMgnt.DialogFileSave(LanguageMgnt.GetMessage(23), cCsv, theFileLabel & cCsvExt, LanguageMgnt.GetMessage(5)), ";", existHeader, exportUnvisible)
    End Function

#End Region ' to CSV

#End Region ' Specific Export

#Region " Generic Export "

    ''' <summary>
    ''' exports and saves a file separated by.
    ''' </summary>
    ''' <param name="theDataGridView">Grid to export</param>
    ''' <param name="theFile">Full pathname to save the file</param>
    ''' <param name="theSeparator">separator for data items</param>
    ''' <param name="exportHeader">flag for exporting or not Grid headers</param>
    ''' <returns>succeed</returns>
    ''' <remarks></remarks>
    Private Function DGVexport(ByVal theDataGridView As DataGridView, ByVal theFile As String, Optional ByVal theSeparator As String = ";", Optional ByVal exportHeader As Boolean = True, Optional exportUnvisible As Boolean = False) As Boolean
        ' Writes one line per row with fields joined by theSeparator and no quoting, so a
        ' value holding the separator or a line break reads back as extra fields or lines.
        ' Null cells become empty fields, the new-record row is skipped, and the file is
        ' overwritten.
        Dim theResult As Boolean = False
        Try
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to export data grid: " & theFile, "GridExport")
                Exit Try
            End If
            If Len(theSeparator) <= 0 Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to export grid without separator: " & theFile, "GridExport")
                Exit Try
            End If
            ' EndEdit commits the cell being edited so its new value is exported.
            theDataGridView.EndEdit()


            Dim sb As New StringBuilder
            Dim tempItem As String = String.Empty
            If exportHeader Then
                Dim tempHeader As String = String.Empty
                For i As Integer = 0 To theDataGridView.Columns.Count - 1
                    If theDataGridView.Columns(i).Visible Or exportUnvisible Then tempHeader = tempHeader & theDataGridView.Columns(i).HeaderText & theSeparator
                Next
                ' Removes the separator left after the last header: "A;B;" becomes "A;B". With
                ' no exported column, LastIndexOf gives -1, Remove throws, and no file is
                ' written.
                tempHeader = tempHeader.Remove(tempHeader.LastIndexOf(theSeparator), 1)

                sb.AppendLine(tempHeader)
            End If

            For iR As Integer = 0 To theDataGridView.Rows.Count - 1
                tempItem = String.Empty
                If Not theDataGridView.Rows(iR).IsNewRow Then
                    For iI As Integer = 0 To theDataGridView.Rows(iR).Cells.Count - 1
                        If theDataGridView.Rows(iR).Cells(iI).Visible Or exportUnvisible Then
                            If theDataGridView.Rows(iR).Cells(iI).Value IsNot Nothing Then
                                tempItem = tempItem & theDataGridView.Rows(iR).Cells(iI).Value.ToString & theSeparator
                            Else
                                tempItem = tempItem & theSeparator
                            End If
                        End If
                    Next
                    ' Same trailing-separator cut for each row. A row with no exported cell
                    ' throws here.
                    tempItem = tempItem.Remove(tempItem.LastIndexOf(theSeparator), 1)
                    sb.AppendLine(tempItem)
                End If
            Next

            ' Encoding.Default is the system ANSI code page, which DGVimport also reads with.
            IO.File.WriteAllText(theFile, sb.ToString(), Encoding.Default)
            sb = Nothing

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- exporting to file operation failed: " & ex.Message & errSeparator & theFile, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' Exports Grid content to a Datatable
    ''' </summary>
    ''' <param name="theDataGridView">Grid to export</param>
    ''' <param name="theDataTable">datatable to extract grid values</param>
    ''' <param name="exportHeader">flag for exporting or not Grid header in the datatable</param>
    ''' <returns>succeed</returns>
    ''' <remarks>could be improved with RowState for updating</remarks>
    Public Function DGVexport(ByVal theDataGridView As DataGridView, ByRef theDataTable As DataTable, Optional ByVal exportHeader As Boolean = True, Optional ByVal exportUnvisible As Boolean = False) As Boolean
        ' Rebuilds theDataTable from scratch: rows and columns are cleared, then one text
        ' column is added per exported grid column.
        Dim theResult As Boolean = False

        Dim iI, iR As Integer
        Dim dr As DataRow
        Try
            If theDataGridView Is Nothing Or theDataTable Is Nothing Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to export data grid to table.", "GridExport")
                Exit Try
            End If
            theDataTable.Rows.Clear()
            theDataTable.Columns.Clear()

            For i As Integer = 0 To theDataGridView.ColumnCount - 1
                ' Without exportHeader each column is added with an empty name, which
                ' DataTable replaces with Column1, Column2 and so on. Duplicate header texts
                ' make DataTable throw, and False is returned.
                If theDataGridView.Columns(i).Visible Or exportUnvisible Then theDataTable.Columns.Add(IIf(exportHeader, theDataGridView.Columns(i).HeaderText, "").ToString)
            Next

            ' Committing the pending edit before reading means a cell still being edited is
            ' exported with its new value.
            theDataGridView.EndEdit()

            LogEventManagement.WriteTheLog(InfoLabel & "- Starting to export data grid to table: " & theDataGridView.Rows.Count, "GridExport")
            For iR = 0 To theDataGridView.Rows.Count - 1
                dr = theDataTable.NewRow

                If Not theDataGridView.Rows(iR).IsNewRow And Not dr Is Nothing Then

                    ' The table holds only the exported columns, so its index counts them apart.
                    Dim iT As Integer = 0
                    For iI = 0 To theDataGridView.Rows(iR).Cells.Count - 1
                        If theDataGridView.Rows(iR).Cells(iI).Visible Or exportUnvisible Then
                            If theDataGridView.Rows(iR).Cells(iI).Value IsNot Nothing Then
                                dr(iT) = theDataGridView.Rows(iR).Cells(iI).Value.ToString
                            Else
                                dr(iT) = Nothing
                            End If
                            iT += 1
                        End If
                    Next

                    theDataTable.Rows.Add(dr)
                End If
            Next

            If theDataTable.Rows IsNot Nothing Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Ending data grid export to table: " & theDataTable.Rows.Count, "GridExport")
                theResult = True
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- exporting to table operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#Region " to HTML "

    ''' <summary>
    ''' exports Grid content to a HTML file
    ''' cell tag is <TD></TD>
    ''' Row tag is <TR></TR>
    ''' these 2 tags doesn't accept attributes
    ''' </summary>
    ''' <param name="theDataGridView">Grid to export</param>
    ''' <param name="theFile">target file to create</param>
    ''' <param name="titlePage">title of HTML page</param>
    ''' <param name="exportHeader">flag to export header</param>
    ''' <param name="exportUnvisible">flag to export hidden columns</param>
    ''' <param name="headerColor">color to use for headers</param>
    ''' <param name="rowColor1">color to use for alternate rows</param>
    ''' <param name="rowColor2">color to use for other alternate rows</param>
    ''' <param name="usingColAsId">column index to use as Id attribute for rows</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks>tag must be closed, attributes are not handled by XSLT standards</remarks>
    Public Function DGVExportToHTML(ByVal theDataGridView As DataGridView, ByVal theFile As String, Optional ByVal titlePage As String = "Export", Optional ByVal exportHeader As Boolean = True, Optional ByVal exportUnvisible As Boolean = False,
                                              Optional ByVal headerColor As String = Nothing, Optional ByVal rowColor1 As String = Nothing, Optional ByVal rowColor2 As String = Nothing, Optional ByVal usingColAsId As Integer = -1) As Boolean
        ' The whole page is built in memory and written once, so a failure before WriteAllText
        ' leaves any existing file as it was.
        Dim theResult As Boolean = False

        Dim theHTMLbody As String
        Dim sb As StringBuilder = Nothing
        Try
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to export data grid: " & theFile, "GridExport")
                Exit Try
            End If
            theDataGridView.EndEdit()

            sb = New StringBuilder
            Dim lineHTML As String = "<html>" & ControlChars.CrLf &
                                     "<head>" & ControlChars.CrLf &
                                     "<title>" & HttpUtility.HtmlEncode(titlePage) & "</title>" & ControlChars.CrLf &
                                     "</head>" & ControlChars.CrLf &
                                     "<body>" & ControlChars.CrLf &
                                     "<table name=""" & titlePage & """ border=1 cellspacing=0 cellpadding=0 width=""100%"">" & ControlChars.CrLf
            sb.AppendLine(lineHTML)

            If exportHeader Then
                theHTMLbody = ControlChars.Tab & "<tr" & If(usingColAsId <> -1, " name=""" & theDataGridView.Columns(usingColAsId).HeaderText & """", "").ToString & ">" & ControlChars.CrLf
                For Each colHTML As DataGridViewColumn In theDataGridView.Columns
                    If (colHTML.Visible Or exportUnvisible) And usingColAsId <> colHTML.Index Then theHTMLbody &= ControlChars.Tab & ControlChars.Tab & String.Format("<td bgcolor={0} align=center>&nbsp;{1}</td>", headerColor, HttpUtility.HtmlEncode(colHTML.HeaderText)) & ControlChars.CrLf
                Next
                theHTMLbody &= ControlChars.Tab & "</tr>" & ControlChars.CrLf
                sb.AppendLine(theHTMLbody)
            End If

            ' lineHTML is reused as the current row color. It starts as rowColor2 and flips
            ' before each row, so the first data row gets rowColor1, the second rowColor2, and
            ' so on.
            lineHTML = rowColor2
            For Each rowDTV As DataGridViewRow In theDataGridView.Rows
                theHTMLbody = Nothing

                If Not rowDTV.IsNewRow Then

                    theHTMLbody &= ControlChars.Tab & "<tr" & If(usingColAsId <> -1, " name=""" & rowDTV.Cells(usingColAsId).Value.ToString & """", "").ToString & ">" & ControlChars.CrLf
                    lineHTML = IIf(lineHTML = rowColor2, rowColor1, rowColor2).ToString
                    For Each oneCell As DataGridViewCell In rowDTV.Cells
                        ' The usingColAsId column becomes the row's name attribute and is not
                        ' written as a cell.
                        If (oneCell.Visible Or exportUnvisible) And usingColAsId <> oneCell.ColumnIndex Then
                            theHTMLbody &= ControlChars.Tab & ControlChars.Tab
                            If oneCell.Value IsNot Nothing Then
                                ' Cell text is HTML-encoded and starts with &nbsp;, so even an
                                ' empty value gives the cell some content.
                                theHTMLbody &= String.Format("<td bgcolor={0}>&nbsp;{1}</td>", lineHTML, HttpUtility.HtmlEncode(oneCell.Value.ToString))
                            Else
                                theHTMLbody &= String.Format("<td bgcolor={0}>&nbsp;</td>", lineHTML)
                            End If
                            theHTMLbody &= ControlChars.CrLf
                        End If
                    Next
                    theHTMLbody &= ControlChars.Tab & "</tr>" & ControlChars.CrLf
                    sb.AppendLine(theHTMLbody)
                End If
            Next

            lineHTML = "</table>" & ControlChars.CrLf &
                       "</body>" & ControlChars.CrLf &
                       "</html>"
            sb.AppendLine(lineHTML)

            System.IO.File.WriteAllText(theFile, sb.ToString(), Encoding.Default)
            sb = Nothing

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- exporting to HTML operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' to HTML

#Region " to XSLT "

    ''' <summary>
    ''' exports Grid content to a XSLT file
    ''' </summary>
    ''' <param name="theDataGridView">grid to export</param>
    ''' <param name="theFile">target file to create</param>
    ''' <param name="usingColAsId">column index for Id value in pairs Key/Value</param>
    ''' <param name="usingColAsValue">column index for Value value in pairs Key/Value</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function DGVExportToXSLT(ByVal theDataGridView As DataGridView, ByVal theFile As String, Optional ByVal usingColAsId As Integer = 0, Optional ByVal usingColAsValue As Integer = 1) As Boolean
        ' Writes one xsl:variable per row, named by the usingColAsId cell and holding the
        ' usingColAsValue cell HTML-encoded and trimmed. A row TITLE / Tom & Jerry gives
        ' <xsl:variable name="TITLE">Tom &amp; Jerry</xsl:variable>. A Nothing value in either
        ' cell throws, and no file is written.
        Dim theResult As Boolean = False

        Dim sb As StringBuilder = Nothing
        Dim theXSLTbody, theXSLTheader, theXSLTfooter As String
        Try
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to export data grid: " & theFile, "GridExport")
                Exit Try
            End If
            theDataGridView.EndEdit()
            sb = New StringBuilder

            theXSLTheader = "<?xml version=""1.0"" encoding=""UTF-8""?>" & ControlChars.CrLf &
                            "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform"">" & ControlChars.CrLf &
                            ControlChars.Tab & "<xsl:output method=""html"" indent=""yes""/>" & ControlChars.CrLf
            sb.AppendLine(theXSLTheader)

            For Each rowDTV As DataGridViewRow In theDataGridView.Rows
                theXSLTbody = Nothing
                If Not rowDTV.IsNewRow Then
                    theXSLTbody = ControlChars.Tab & "<xsl:variable" &
                                  IIf(usingColAsId >= 0, " name=""" & rowDTV.Cells(usingColAsId).Value.ToString & """", "").ToString & ">" &
                                  IIf(usingColAsValue >= 0, HttpUtility.HtmlEncode(rowDTV.Cells(usingColAsValue).Value.ToString).Trim, Nothing).ToString &
                                  "</xsl:variable>"
                    sb.AppendLine(theXSLTbody)
                End If
            Next

            theXSLTfooter = "</xsl:stylesheet>"
            sb.AppendLine(theXSLTfooter)

            System.IO.File.WriteAllText(theFile, sb.ToString(), Encoding.Default)
            sb = Nothing

            theResult = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- exporting to XSLT operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' to XSLT

#Region " to RC "

    ''' <summary>
    ''' exports Grid content to a RC file
    ''' </summary>
    ''' <param name="theDataGridView">grid to export</param>
    ''' <param name="theFile">file to create</param>
    ''' <param name="labelInfo">label section</param>
    ''' <param name="usingColAsId">column index for id value</param>
    ''' <param name="usingColAsValue">column index for value</param>
    ''' <returns></returns>
    ''' <remarks>like: "P"<TAB>"S"</remarks>
    Public Function DGVExportToRC(ByVal theDataGridView As DataGridView, ByVal theFile As String, Optional ByVal labelInfo As String = Nothing, Optional ByVal usingColAsId As Integer = 0, Optional ByVal usingColAsValue As Integer = 1) As Boolean
        ' Writes a STRINGTABLE block with one entry per row. Both cells of every row must be
        ' non-Nothing, or the export fails before anything is written.
        Dim theResult As Boolean = False

        Dim sb As StringBuilder = Nothing
        Try
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to export data grid: " & theFile, "GridExport")
                Exit Try
            End If
            theDataGridView.EndEdit()

            sb = New StringBuilder
            If sb Is Nothing Then Exit Try
            ' The header comment holds the current date in the current culture's long date
            ' format.
            sb.AppendLine("//" & ControlChars.CrLf & "// " & labelInfo & ControlChars.CrLf & "// " & Date.Now.ToLongDateString() & ControlChars.CrLf & "// " & ControlChars.CrLf)
            sb.AppendLine("//" & ControlChars.CrLf & "// " & ControlChars.CrLf & "STRINGTABLE DISCARDABLE" & ControlChars.CrLf & "BEGIN" & ControlChars.CrLf)

            For Each rowDTV As DataGridViewRow In theDataGridView.Rows
                ' Each entry is a tab, the id, a tab, then the value in double quotes: IDS_OK
                ' and OK give a tab-indented line IDS_OK "OK".
                If Not rowDTV.IsNewRow Then sb.AppendLine(ControlChars.Tab & rowDTV.Cells(usingColAsId).Value.ToString & ControlChars.Tab & """" & rowDTV.Cells(usingColAsValue).Value.ToString & """")
            Next

            sb.AppendLine("END" & ControlChars.CrLf)

            IO.File.WriteAllText(theFile, sb.ToString(), Encoding.Default)
            sb = Nothing

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- exporting to RC operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' to RC

#Region " to INI "

    Public Function DGVExportToINI(ByVal theDataGridView As DataGridView, ByVal theFile As String, Optional ByVal labelSection As String = Nothing,
                                         Optional ByVal usingColAsId As Integer = 0, Optional ByVal usingColAsValue As Integer = 1) As Boolean
        ' All rows go under the single [labelSection] section. Both cells of each row must be
        ' non-Nothing, or nothing is written.
        Dim theResult As Boolean = False

        Dim sb As StringBuilder = Nothing
        Try
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to export data grid: " & theFile, "GridExport")
                Exit Try
            End If
            theDataGridView.EndEdit()

            sb = New StringBuilder
            If sb Is Nothing Then Exit Try
            sb.AppendLine(ControlChars.CrLf & "; " & Date.Now.ToLongDateString() & ControlChars.CrLf & ControlChars.CrLf & "[" & labelSection & "]")

            For Each rowDTV As DataGridViewRow In theDataGridView.Rows
                ' Each row becomes key=value, for example "Title=Main".
                If Not rowDTV.IsNewRow Then sb.AppendLine(rowDTV.Cells(usingColAsId).Value.ToString & "=" & rowDTV.Cells(usingColAsValue).Value.ToString)
            Next

            IO.File.WriteAllText(theFile, sb.ToString(), Encoding.Default)
            sb = Nothing

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- exporting to INI file operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' to INI

#End Region ' Generic Export

#Region " Misc "

#Region " Save to Excel "

    ''' <summary>
    ''' Exports DataGridView content to an Excel file
    ''' </summary>
    ''' <param name="theDataGridView">DataGridView to export</param>
    ''' <param name="theFile">file pathname</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function DGVexportToExcel(ByVal theDataGridView As DataGridView, ByVal theFile As String) As Boolean
        ' Writes SpreadsheetML, the XML workbook format Excel opens, with one sheet whose
        ' header row uses bold style 1. StreamWriter with append False replaces the file and
        ' writes UTF-8, which matches the default of the XML declaration.
        Dim theResult As Boolean = False

        Dim theStream As System.IO.StreamWriter
        Try
            theStream = New System.IO.StreamWriter(theFile, False)
            theStream.WriteLine("<?xml version=""1.0""?>")
            theStream.WriteLine("<?mso-application progid=""Excel.Sheet""?>")
            theStream.WriteLine("<ss:Workbook xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
            theStream.WriteLine("    <ss:Styles>")
            theStream.WriteLine("        <ss:Style ss:ID=""1"">")
            theStream.WriteLine("           <ss:Font ss:Bold=""1""/>")
            theStream.WriteLine("        </ss:Style>")
            theStream.WriteLine("    </ss:Styles>")
            theStream.WriteLine("    <ss:Worksheet ss:Name=""Sheet1"">")
            theStream.WriteLine("        <ss:Table>")

            For i As Integer = 0 To theDataGridView.Columns.Count - 1
                ' Column widths are copied from the grid's pixel widths as plain ss:Width
                ' numbers.
                theStream.WriteLine("            <ss:Column ss:Width=""{0}""/>", theDataGridView.Columns(i).Width)
            Next

            theStream.WriteLine("            <ss:Row ss:StyleID=""1"">")
            For i As Integer = 0 To theDataGridView.Columns.Count - 1
                theStream.WriteLine("                <ss:Cell>")
                theStream.WriteLine(String.Format("                   <ss:Data ss:Type=""String"">{0}</ss:Data>", HttpUtility.HtmlEncode(theDataGridView.Columns(i).HeaderText)))
                theStream.WriteLine("                </ss:Cell>")
            Next
            theStream.WriteLine("            </ss:Row>")

            ' The new-record row of a grid with AllowUserToAddRows on is left out.
            For iR As Integer = 0 To theDataGridView.RowCount - 1
                If theDataGridView.Rows(iR).IsNewRow Then Continue For
                theStream.WriteLine(String.Format("            <ss:Row ss:Height =""{0}"">", theDataGridView.Rows(iR).Height))
                For iI As Integer = 0 To theDataGridView.Columns.Count - 1
                    theStream.WriteLine("                <ss:Cell>")
                    ' Every cell is written with ss:Type String, so numbers reach Excel as
                    ' text.
                    theStream.WriteLine(String.Format("                   <ss:Data ss:Type=""String"">{0}</ss:Data>", HttpUtility.HtmlEncode(theDataGridView(iI, iR).Value.ToString)))
                    theStream.WriteLine("                </ss:Cell>")
                Next
                theStream.WriteLine("            </ss:Row>")
            Next
            theStream.WriteLine("        </ss:Table>")
            theStream.WriteLine("    </ss:Worksheet>")
            theStream.WriteLine("</ss:Workbook>")
            theStream.Close()

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- exporting to Excel operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' Save to Excel

#Region " Xml operations "

    ''' <summary>
    ''' Set Grip from a Xml Node and its children
    ''' </summary>
    ''' <param name="theNode">Document to process</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function SetGridViewFromXmlNode(ByVal theNode As XmlNode, ByRef theGrid As DataGridView) As Boolean
        Dim theResult As Boolean = False

        Try
            ' Nodes to Grid
            If theNode Is Nothing Or theGrid Is Nothing Then
                LogEventManagement.WriteTheLog(InfoLabel & "- unable to load Xml grid view from null Node.")
                Exit Try
            End If

            ' Without a Grid child the method returns False and logs nothing.
            If theNode.SelectSingleNode(XmlGrid) Is Nothing Then Exit Try
            LogEventManagement.WriteTheLog(InfoLabel & "- loading Xml data grid: " & XmlGrid)

            For Each curXmlNode As XmlNode In theNode.SelectSingleNode(XmlGrid).ChildNodes
                If curXmlNode.SelectSingleNode(XmlGridCol) IsNot Nothing Then
                    Dim itemContent(curXmlNode.SelectSingleNode(XmlGridCol).ChildNodes.Count - 1) As String
                    Dim j As Integer = 0
                    For Each curSubNode As XmlNode In curXmlNode.SelectSingleNode(XmlGridCol).ChildNodes
                        itemContent(j) = curSubNode.InnerText
                        j += 1
                    Next

                    If AddRow(theGrid, itemContent) < 0 Then LogEventManagement.WriteTheLog(InfoLabel & "- unable to add new Xml row: " & j)
                End If
            Next

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting grid view from Xml Nodes operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' Xml operations

#Region " Combo Box "

    ''' <summary>
    ''' determine index of string among DGV combo items
    ''' </summary>
    ''' <param name="theList">combo grid to check</param>
    ''' <param name="theValue">value to search</param>
    ''' <returns>index or -1</returns>
    ''' <remarks></remarks>
    Public Function DGVgetComboBoxIndex(ByVal theList As DataGridViewComboBoxCell, ByVal theValue As String) As Integer
        ' Matching uses UCase on both sides, so case is ignored, and the first match wins.
        Dim theResult As Integer = -1
        Try
            If theList Is Nothing Then Exit Try
            If theList.Items Is Nothing Then Exit Try
            If theList.Items.Count <= 0 Then Exit Try

            For n As Integer = 0 To theList.Items.Count - 1
                If UCase(theList.Items(n).ToString()) = UCase(theValue) Then
                    theResult = n
                    Exit Try
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- getting DGV Combo index operation failed: " & theValue & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' select visualy string and return if it exists already
    ''' </summary>
    ''' <param name="theList">combo grid to check</param>
    ''' <param name="theValue">value to check</param>
    ''' <param name="selectIt">flag for action to select item value</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function DGVcomboBoxCheckValue(ByRef theList As DataGridViewComboBoxCell, ByVal theValue As String, Optional ByVal selectIt As Boolean = True) As Boolean
        Dim theResult As Boolean = False
        Try
            If theList Is Nothing Then Exit Try
            If theList.Items Is Nothing Then Exit Try
            If theList.Items.Count <= 0 Then Exit Try

            For n As Integer = 0 To theList.Items.Count - 1
                If UCase(theList.Items(n).ToString()) = UCase(theValue) Then
                    theResult = True
                    ' With selectIt False the value is only tested, and the cell is left as it
                    ' is.
                    If Not selectIt Then Exit For

                    ' The cell takes the list item's own text, so "yes" with items Yes and No
                    ' sets "Yes".
                    theList.Value = theList.Items(n).ToString
                    Exit Try
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- checking DGV Combo value operation failed: " & theValue & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' Combo Box

#End Region ' Misc

#Region " Search "

    ''' <summary>
    ''' Searching inside a Grid, lines containing searched string
    ''' </summary>
    ''' <param name="theValue">Value to searched</param>
    ''' <param name="theGrid">DataGridView to search</param>
    ''' <param name="theColumn">Index/name of column to search</param>
    ''' <param name="searchStrict">whole content, or part</param>
    ''' <param name="searchUcase">with searching case sensitive</param>
    ''' <returns>succeed or not</returns>
    Public Function SearchInColumn(ByVal theValue As String, ByVal theGrid As DataGridView, ByVal theColumn As Integer, Optional ByVal searchStrict As Boolean = False, Optional ByVal searchUcase As Boolean = True, Optional ByVal searchUnvisible As Boolean = False) As Boolean
        Dim theResult As Boolean = False
        Try
            If theGrid Is Nothing Then Exit Try
            If theGrid.Columns.Count <= 0 Then Exit Try
            If theColumn < 0 Or theColumn > (theGrid.Columns.Count - 1) Then Exit Try

            ' theResults is local, so callers learn only whether some row matched, not which
            ' one.
            Dim theColumns As New List(Of String)
            Dim theResults As New List(Of Integer)
            ' The column is passed by Name, with HeaderText as the fallback. SearchInColumns
            ' accepts either.
            If theGrid.Columns(theColumn).Name IsNot Nothing Then
                theColumns.Add(theGrid.Columns(theColumn).Name)
            Else
                theColumns.Add(theGrid.Columns(theColumn).HeaderText)
            End If

            theResult = SearchInColumns(theValue, theGrid, theColumns, theResults, searchStrict, searchUcase, searchUnvisible)

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- content search operation failed: " & theValue & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' Searching inside a Grid, lines containing searched string
    ''' </summary>
    ''' <param name="theValue">Value to searched</param>
    ''' <param name="theGrid">DataGridView to search</param>
    ''' <param name="theColumns">List of index/name of columns to search in</param>
    ''' <param name="searchStrict">whole content, or part</param>
    ''' <param name="searchUcase">with searching case sensitive</param>
    ''' <returns>succeed or not</returns>
    Public Function SearchInColumns(ByVal theValue As String, ByVal theGrid As DataGridView,
                                    ByVal theColumns As List(Of String), ByRef theResult As List(Of Integer),
                                    Optional ByVal searchStrict As Boolean = False, Optional ByVal searchUcase As Boolean = True, Optional ByVal searchUnvisible As Boolean = False) As Boolean
        ' Fills theResult with the indexes of rows where one of the named columns matches.
        ' Each row appears at most once, in grid order. theResult is created if Nothing and
        ' always cleared first. Returns True when at least one row matched.
        Dim bResult As Boolean = False
        Try
            If theGrid Is Nothing Then Exit Try
            If theGrid.Columns.Count <= 0 Then Exit Try
            If theGrid.Rows.Count <= 0 Then Exit Try

            If theColumns Is Nothing Then Exit Try
            If theColumns.Count <= 0 Then Exit Try

            If theResult Is Nothing Then theResult = New List(Of Integer)
            theResult.Clear()

            Dim strToSearch As String = Nothing
            ' With searchUcase True both sides are upper-cased, so the comparison ignores
            ' case. IIf evaluates both branches, so a Nothing theValue always throws here and
            ' the search returns False.
            Dim strSearched As String = IIf(searchUcase, theValue.ToUpper, theValue).ToString
            For iR As Integer = 0 To theGrid.Rows.Count - 1
                ' search in content: we don't want to delete last row
                If Not theGrid.Rows(iR).IsNewRow Then

                    For iI As Integer = 0 To theGrid.Columns.Count - 1
                        If Not theGrid.Columns(iI).Visible And Not searchUnvisible Then Continue For

                        ' A column counts when either its Name or its HeaderText is in
                        ' theColumns.
                        If theColumns.Contains(theGrid.Columns(iI).Name) Or theColumns.Contains(theGrid.Columns(iI).HeaderText) Then
                            strToSearch = Nothing
                            If theGrid(iI, iR).Value IsNot Nothing Then
                                strToSearch = theGrid(iI, iR).Value.ToString
                                If searchUcase Then strToSearch = strToSearch.ToUpper
                            End If

                            If searchStrict Then
                                ' VB string comparison treats Nothing as "", so in strict mode
                                ' an empty cell matches an empty search value.
                                If strToSearch <> strSearched Then
                                    Continue For
                                End If
                                ' warning: more in the cell than the wanted value
                                theResult.Add(iR)
                                ' Leaving the column loop after the first match keeps each row
                                ' index unique in theResult.
                                Exit For
                            Else
                                If StringMgnt.StrIn(strToSearch, strSearched) Then
                                    ' warning: it is not EXACTLY the wanted value
                                    theResult.Add(iR)
                                    Exit For
                                End If
                            End If

                        End If
                    Next iI

                End If
            Next iR

            If theResult.Count > 0 Then bResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- content search operation failed: " & theValue & errSeparator & ex.Message, False)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' search if a string is already contained in a table
    ''' </summary>
    ''' <param name="theGrid">table to search string</param>
    ''' <param name="searchAllItem">flag which insert to not stop at the first item found</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function SearchInTable(ByRef theGrid As DataGridView, Optional ByVal searchAllItem As Boolean = False, Optional ByVal selectOnlyCell As Boolean = True, Optional ByVal addTitleInfo As String = Nothing) As Boolean
        ' theResult is declared Integer but gets Boolean values: False is 0 and True is -1,
        ' and the final assignment turns any nonzero value into True. theRowPos is the row the
        ' search starts from.
        Dim theResult As Integer = False, theRowPos As Integer = 0
        Try
            If theGrid Is Nothing Then Exit Try
            If theGrid.Rows.Count <= 0 Then Exit Try

            Dim theValue As String = Nothing
            If theGrid.SelectedRows.Count > 0 Then
                ' A selected row offers its second cell, column 1, as the default search text.
                theValue = theGrid.SelectedRows(0).Cells(1).Value.ToString()
                theRowPos = theGrid.SelectedRows(0).Index
            End If

            ' A single selected cell outside column 0 replaces the row's proposal and moves
            ' the start row to that cell's row.
            If theGrid.SelectedCells.Count = 1 AndAlso theGrid.SelectedCells(0).ColumnIndex > 0 Then
                theValue = theGrid(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value.ToString()
                theRowPos = theGrid.SelectedCells(0).RowIndex
            End If

            If DialogMgnt.DialogTextResult(theValue, LanguageMgnt.GetMessage(48), , , LanguageMgnt.GetMessage(39), addTitleInfo) Then
                ' clear all selection
                UnselectedRowsToFalse(theGrid)

                ' The search only runs downward from the start row. Rows above it are never
                ' visited.
                If theRowPos > (theGrid.Rows.Count - 1) Then theRowPos = 0
                For iRow As Integer = theRowPos To theGrid.Rows.Count - 1
                    For iCol As Integer = 0 To theGrid.Rows(iRow).Cells.Count - 1
                        If theGrid(iCol, iRow).Value IsNot Nothing AndAlso StringMgnt.StrIn(theGrid(iCol, iRow).Value.ToString(), theValue) Then
                            If Not selectOnlyCell Then
                                theGrid.Rows(iRow).Selected = True
                            Else : theGrid(iCol, iRow).Selected = True
                            End If

                            theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows(iRow).Index
                            theResult = True

                            If Not searchAllItem Then Exit For
                        End If
                    Next iCol
                    If theResult AndAlso Not searchAllItem Then Exit For
                Next iRow

            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- simple searching label operation failed." & errSeparator & ex.Message, False)
        End Try

        SearchInTable = theResult
    End Function

#End Region ' Search

#Region " Selection "

    ''' <summary>
    ''' exports Grid content to a Datatable
    ''' </summary>
    ''' <param name="theGrid">Grid to export</param>
    ''' <returns>table result</returns>
    ''' <remarks></remarks>
    Public Function GetFirstSelectedRowToTable(ByVal theGrid As DataGridView) As String()
        Dim theResult As String() = Nothing

        Try
            If theGrid IsNot Nothing AndAlso (theGrid.SelectedRows.Count > 0 And theGrid.Columns.Count > 0) Then
                theResult = GetRowToTable(theGrid.SelectedRows(0))
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting to table from first row operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' Collect content of the selected row(s)
    ''' </summary>
    ''' <param name="theGrid">DataGridView source</param>
    ''' <param name="includeHidenCells">with cells visible property set to false</param>
    ''' <param name="firstSelectedRow">stops at the first selected row or not</param>
    ''' <returns>line(s) built with VBTab as separator</returns>
    ''' <remarks></remarks>
    Public Function GetSelectedRowsContent(ByVal theGrid As DataGridView, Optional ByVal includeHidenCells As Boolean = True, Optional ByVal firstSelectedRow As Boolean = False, Optional ByVal fieldsSeparator As String = " ", Optional ByVal includeIndex As Boolean = True) As String
        ' Each selected row adds a line break, then its index and ")", then each cell preceded
        ' by fieldsSeparator. Row 3 with cells a and b adds CrLf and "3) a b", so the text
        ' always starts with a line break. Rows follow the SelectedRows order.
        Dim result As String = Nothing

        Try
            If theGrid IsNot Nothing AndAlso theGrid.SelectedRows.Count > 0 Then
                Dim theString As String = Nothing
                For Each dtRows As DataGridViewRow In theGrid.SelectedRows
                    theString &= ControlChars.CrLf
                    If includeIndex Then theString &= dtRows.Index & ")"
                    For Each dtColumn As DataGridViewCell In dtRows.Cells
                        If Not dtColumn.Visible And Not includeHidenCells Then Continue For
                        ' Writes "" into empty cells of the grid itself, not only into the
                        ' text.
                        If dtColumn.Value Is Nothing Then dtColumn.Value = ""
                        theString &= fieldsSeparator & dtColumn.Value.ToString.Trim
                    Next
                    If firstSelectedRow Then Exit For
                Next
                result = theString
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- collecting selected rows operation failed." & errSeparator & ex.Message, False)
        End Try
        Return result
    End Function

    Public Sub UnselectedRowsToFalse(ByRef theDataGVlist As DataGridView)
        Try
            ' Clear all selection
            For Each oneRow As DataGridViewRow In theDataGVlist.SelectedRows
                oneRow.Selected = False
            Next

            For Each oneCell As DataGridViewCell In theDataGVlist.SelectedCells
                oneCell.Selected = False
            Next
            Exit Sub
        Catch e As Exception
            ErrorListMgnt.addError(InfoLabel & "- unselecting selected rows operation failed." & errSeparator & e.Message, False)
        End Try
    End Sub

#End Region ' Selection

#Region " Add Row "

    ''' <summary>
    '''  add specified row to DataGridView
    ''' </summary>
    ''' <param name="theGrid">grid to which row is to be aded</param>
    ''' <param name="theRow">row who's values are to be added to the table</param>
    ''' <returns>row index or -1</returns>
    ''' <remarks></remarks>
    Public Function AddRow(ByRef theGrid As DataGridView, ByVal theRow As DataRow) As Integer
        Dim theResult As Integer = -1
        Try
            If theGrid Is Nothing Then Exit Try
            ' The item count must equal ColumnCount exactly. Otherwise the method returns -1
            ' with no log.
            If theRow.ItemArray.Length <> theGrid.ColumnCount Then Exit Try

            For iI As Integer = 0 To theRow.ItemArray.Length - 1
                If theRow(iI) Is Nothing Then theRow(iI) = ""
            Next iI

            ' Exceptions other than the three caught below reach the caller.
            theResult = theGrid.Rows.Add(theRow.ItemArray)

        Catch ex As ArgumentNullException
            ErrorListMgnt.addError(InfoLabel & "- grid is nothing." & errSeparator & ex.Message, False)
        Catch ex As ArgumentException
            ErrorListMgnt.addError(InfoLabel & "- there is more cells in added data row than grid's columns." & errSeparator & ex.Message, False)
        Catch ex As InvalidOperationException
            ErrorListMgnt.addError(InfoLabel & "- adding data row to grid operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    '''  add specified array of values to a DataGridView
    ''' </summary>
    ''' <param name="theGrid">Grid to which row is to be added</param>
    ''' <param name="theCols">array of string</param>
    ''' <returns>row index or -1</returns>
    ''' <remarks> Insert simples quotes around the string to avoid trouble with comma inside the content </remarks>
    Public Function AddRow(ByRef theGrid As DataGridView, ByVal theCols() As String) As Integer
        ' Returns the new row index, or -1 when the array length differs from ColumnCount.
        ' That case is not logged.
        Dim theResult As Integer = -1
        Try
            If theGrid Is Nothing Then Exit Try
            If theCols.Length <> theGrid.ColumnCount Then Exit Try

            For iI As Integer = 0 To theCols.Length - 1
                ' The array is a reference, so putting "" in place of Nothing changes the
                ' caller's array too.
                If theCols(iI) Is Nothing Then theCols(iI) = ""
            Next iI

            ' ArgumentNullException derives from ArgumentException, so its Catch has to stay
            ' above the ArgumentException one. Other exception types reach the caller.
            theResult = theGrid.Rows.Add(theCols)

        Catch ex As ArgumentNullException
            ErrorListMgnt.addError(InfoLabel & "- grid is nothing." & errSeparator & ex.Message, False)
        Catch ex As ArgumentException
            ErrorListMgnt.addError(InfoLabel & "- there is more cells in added row than grid's columns." & errSeparator & ex.Message, False)
        Catch ex As InvalidOperationException
            ErrorListMgnt.addError(InfoLabel & "- adding row to grid operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    '''  add specified grid row to a DataTable, as the main datatable structure
    ''' </summary>
    ''' <param name="theTable">table to which row is to be added</param>
    ''' <param name="theRowSource">row who's values are to be added to the table</param>
    ''' <returns>row or nothing</returns>
    ''' <remarks></remarks>
    Public Function AddRow(ByRef theTable As DataTable, ByVal theRowSource As DataGridViewRow) As DataRow
        ' Adds the row's cell values as text. Creates the table when it is Nothing, and when
        ' it has no columns adds one per grid column, named by its header text. A table with a
        ' different column count is rejected and logged. Returns the added DataRow, or
        ' Nothing.
        Dim theResult As DataRow = Nothing

        Try
            If theRowSource Is Nothing Then Exit Try
            If theRowSource.Cells Is Nothing Then Exit Try
            If theRowSource.Cells.Count <= 0 Then Exit Try
            If theTable Is Nothing Then theTable = New DataTable

            ' Define Header
            If theTable.Columns.Count = 0 Then
                For iI As Integer = 0 To theRowSource.Cells.Count - 1
                    ' Two grid columns with the same header text make DataTable throw. The
                    ' error is logged and Nothing returned.
                    theTable.Columns.Add(theRowSource.Cells.Item(iI).OwningColumn.HeaderText)
                Next
            End If

            ' check is the Grid and the table structures are the same
            If theRowSource.Cells.Count <> theTable.Columns.Count Then
                ErrorListMgnt.addError(InfoLabel & "- testing original grid and destination columns count: " & theTable.Columns.Count & errSeparator & theRowSource.Cells.Count, False)
                Exit Try
            End If

            Dim dtItem(theRowSource.Cells.Count - 1) As String
            For iI As Integer = 0 To theRowSource.Cells.Count - 1
                If theRowSource.Cells.Item(iI).Value Is Nothing Then
                    dtItem(iI) = ""
                Else : dtItem(iI) = theRowSource.Cells.Item(iI).Value.ToString
                End If
            Next iI
            theResult = theTable.Rows.Add(dtItem)

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- adding grid row to data table operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' add sorted columns to Grid
    ''' </summary>
    ''' <param name="theGrid">Grid to add columns</param>
    ''' <param name="theHeaders">List of Sorted headers name to add</param>
    ''' <param name="unVisible">flag for adding this column while being not visible</param>
    ''' <param name="checkBoxType">flag to insert checkbox visual item</param>
    ''' <param name="clearAllBefore">flag to clear before any pre-existing data in the table</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function AddColumns(ByRef theGrid As DataGridView, ByVal theHeaders As SortedDictionary(Of Integer, String), Optional ByVal unVisible As Boolean = False, Optional ByVal checkBoxType As Boolean = False, Optional ByVal clearAllBefore As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If theGrid Is Nothing Or theHeaders Is Nothing Then Exit Try
            If theHeaders.Count <= 0 Then Exit Try

            If clearAllBefore Then
                theGrid.Rows.Clear()
                theGrid.Columns.Clear()
            End If

            ' Columns are added in ascending key order, and the header text is also used as
            ' the column Name.
            For Each curHeader As String In theHeaders.Values
                AddColumn(theGrid, curHeader, curHeader, unVisible, checkBoxType)
            Next

            theResult = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- adding sorted columns to table operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' add columns to Grid
    ''' </summary>
    ''' <param name="theGrid">Grid to add columns</param>
    ''' <param name="theHeaders">list of headers name to add</param>
    ''' <param name="unVisible">flag for adding this column while being not visible</param>
    ''' <param name="checkBoxType">flag to insert checkbox visual item</param>
    ''' <param name="clearAllBefore">flag to clear before any pre-existing data in the table</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function AddColumns(ByRef theGrid As DataGridView, ByVal theHeaders As Collection, Optional ByVal unVisible As Boolean = False, Optional ByVal checkBoxType As Boolean = False, Optional ByVal clearAllBefore As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If theGrid Is Nothing Or theHeaders Is Nothing Then Exit Try
            If theHeaders.Count <= 0 Then Exit Try

            If clearAllBefore Then
                theGrid.Rows.Clear()
                theGrid.Columns.Clear()
            End If

            ' Collection is 1-based. The Name is the header passed through ReplaceExtraChar
            ' with "_", while the header text stays as given.
            For iCol As Integer = 1 To theHeaders.Count
                AddColumn(theGrid, theHeaders(iCol).ToString, StringMgnt.ReplaceExtraChar(theHeaders(iCol).ToString, "_"), unVisible, checkBoxType)
            Next

            theResult = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- adding columns to table operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' add column to Grid
    ''' </summary>
    ''' <param name="theGrid">Grid to add column</param>
    ''' <param name="theHeader">text to add for the column header and name</param>
    ''' <param name="unVisible">flag for adding this column while not being visible</param>
    ''' <param name="checkBoxType">flag to insert checkbox visual item</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddColumn(ByRef theGrid As DataGridView, ByVal theHeader As String, Optional ByVal theName As String = Nothing, Optional ByVal unVisible As Boolean = False, Optional ByVal checkBoxType As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            ' An empty header adds nothing and returns False.
            If theGrid Is Nothing Or Len(theHeader) <= 0 Then Exit Try

            Dim theColumn As DataGridViewColumn, theCell As DataGridViewCell = Nothing

            ' Creating specific Cell type
            If checkBoxType Then
                theCell = New DataGridViewCheckBoxCell
            Else : theCell = New DataGridViewTextBoxCell
            End If

            theColumn = New DataGridViewColumn(theCell)
            ' Name falls back to the header text when theName is empty.
            theColumn.Name = IIf(Len(theName) > 0, theName, theHeader).ToString()
            theColumn.HeaderText = theHeader
            ' AllCells sizes the column to fit its header and every row's content.
            theColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            theColumn.Visible = Not unVisible
            theColumn.SortMode = DataGridViewColumnSortMode.Automatic

            theGrid.Columns.Add(theColumn)

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- adding view column operation failed: " & theHeader & errSeparator & theGrid.Name & "- " & ex.Message, False)
        End Try
        Return theResult
    End Function

    Public Function AddIdRowByUser(ByRef theGrid As DataGridView, ByVal DGVevent As DataGridViewRowEventArgs, Optional ByVal parentForm As String = Nothing) As Boolean
        Dim theResult As Boolean = False

        ' Gives the row just above DGVevent.Row, when it has none, an id in column 0 that no other
        ' row uses (under Mono the event is also raised when the new-entry row is entered). The
        ' candidate starts at 1 and jumps past each used value met in row order, so a gap can
        ' be reused: ids 1, 2, 3 give 4, while ids 1, 5 give 2. Column 0 must hold integers. A
        ' value CInt cannot convert throws, and the error is logged with False returned.
        Dim id As Integer = 1
        Try
            If theGrid Is Nothing Then Exit Try
            LogEventManagement.WriteTheLog(InfoLabel & "- Row index and New Row are: " & DGVevent.Row.Index & ":" & DGVevent.Row.IsNewRow, "GridMgt " & parentForm)
            LogEventManagement.WriteTheLog(InfoLabel & "- Rows number: " & theGrid.Rows.Count, "GridMgt " & parentForm)
            If Not String.IsNullOrEmpty(CStr(theGrid.Rows(DGVevent.Row.Index - 1).Cells(0).Value)) Then Exit Try
            ' Zero is written first so the row being numbered holds a known value during the
            ' scan. For the first row the index is -1, which throws and returns False.
            theGrid.Rows(DGVevent.Row.Index - 1).Cells(0).Value = 0

            For iRow As Integer = 0 To theGrid.Rows.Count - 1
                If theGrid.Rows(iRow).Cells(0).Value IsNot Nothing Then

                    ' check if the current id already exists in the rows before
                    For jRow As Integer = (theGrid.Rows.Count - 1) To 0 Step -1
                        ' The whole column is checked, not only earlier rows, so the chosen id
                        ' is unique in the grid.
                        If theGrid.Rows(jRow).Cells(0).Value IsNot Nothing AndAlso id = CInt(theGrid.Rows(jRow).Cells(0).Value) Then
                            id = 0
                            Exit For
                        End If
                    Next jRow

                    ' id doesn't exist, thus we add it
                    If id <> 0 Then
                        theGrid.Rows(DGVevent.Row.Index - 1).Cells(0).Value = id
                        Exit For
                    End If

                    ' After a clash id is 0, so any positive value here moves the candidate to
                    ' that value plus one.
                    Select Case CInt(theGrid.Rows(iRow).Cells(0).Value)
                        Case Is < id
                            id = id
                        Case id
                            id = CInt(theGrid.Rows(iRow).Cells(0).Value) + 1
                        Case Is > id
                            id = CInt(theGrid.Rows(iRow).Cells(0).Value) + 1
                    End Select

                End If
            Next iRow

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to add message: " & id & " (" & parentForm & ")" & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' Add Row

#Region " Node to Grid "

    ''' <summary>
    ''' Set rows of a DataGridView from a TreeNode and its children
    ''' accepted items are:
    ''' - Nodes that has at least 1 child
    ''' - each node must be of type "icoMain"
    ''' - child node: color of the font defines if it's the column number or the text to set; first column is accessed by color black
    ''' - if Tag of child node is defined, first color code defined by "icoItem", then defined by "icoTag
    ''' </summary>
    ''' <param name="theGrid">DataGridView to set values</param>
    ''' <param name="theNode">Node to extract child values</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks>Caution: it doesn't set the grid header</remarks>
    Public Function SetDGVrowsFromTVnode(ByVal theGrid As DataGridView, ByRef theNode As TreeNode, ByVal icoMain As String, ByVal icoItem As String, Optional ByVal deleteBeforeAdding As Boolean = True, Optional ByVal icoTag As String = "") As Boolean
        ' Each child of theNode with image key icoMain and at least one child becomes a row.
        ' Its children need a Tag and children of their own. Among those, icoItem nodes give a
        ' cell value (Tag is the column index, Text is the value), and icoTag nodes set that
        ' cell's Tag. A row that got no accepted icoItem value is removed again.
        Dim theResult As Boolean = False

        Try
            If theGrid Is Nothing Or theNode Is Nothing Then Exit Try
            If theGrid.ColumnCount <= 0 Then Exit Try

            ' Only rows are cleared. Columns must already exist, as the check above requires.
            If deleteBeforeAdding Then theGrid.Rows.Clear()
            LogEventManagement.WriteTheLog(InfoLabel & "- Setting DGV from Tree Node: " & theNode.Text)

            ' Enumerate Server added node: each is a new row
            For Each curXmlNode As TreeNode In theNode.Nodes
                If curXmlNode.Nodes.Count > 0 And curXmlNode.ImageKey = icoMain Then

                    ' The row is added before its content is known, so it can be removed below
                    ' if nothing was set.
                    Dim newRow As DataGridViewRow = theGrid.Rows(theGrid.Rows.Add())
                    If newRow Is Nothing Then Continue For

                    ' Add values to remote value
                    Dim n As Integer = 0                                        ' index of cell
                    For Each curSubNode As TreeNode In curXmlNode.Nodes         ' the subNode of row values
                        If curSubNode.Tag Is Nothing Or Not curSubNode.Nodes.Count > 0 Then Continue For

                        For Each curItemNode As TreeNode In curSubNode.Nodes                ' the subNode of cell values
                            Select Case curItemNode.ImageKey
                                Case icoItem
                                    ' Add styling according to Xml data cell type
                                    Dim theGridIndex As Integer = CInt(curItemNode.Tag.ToString)
                                    If theGridIndex <= newRow.Cells.Count Then
                                        n = n + 1

                                        ' Combo cells go through DGVcomboBoxCheckValue, so
                                        ' only a value in the cell's item list is taken,
                                        ' matched without regard to case.
                                        Select Case newRow.Cells(theGridIndex).EditType.ToString
                                            Case "System.Windows.Forms.DataGridViewComboBoxEditingControl"
                                                DGVcomboBoxCheckValue(CType(newRow.Cells(theGridIndex), DataGridViewComboBoxCell), curItemNode.Text, True)

                                            Case Else
                                                newRow.Cells(theGridIndex).Value = curItemNode.Text
                                        End Select
                                    End If
                                Case icoTag
                                    ' Add specificaly cell Tag
                                    Dim theGridIndex As Integer = CInt(curItemNode.Tag.ToString)
                                    If theGridIndex <= newRow.Cells.Count Then newRow.Cells(theGridIndex).Tag = curItemNode.Text
                            End Select
                        Next
                    Next curSubNode

                    ' Delete if no cell content
                    If n = 0 Then
                        LogEventManagement.WriteTheLog(InfoLabel & "- There is no data in Cells. Row is deleted.")
                        theGrid.Rows.Remove(newRow)
                    End If

                End If
            Next curXmlNode

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting Grid from Node operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' Pushes rows of a DataGridView in a Node Xml Node
    ''' </summary>
    ''' <param name="theGrid">Xml document as source</param>
    ''' <param name="theNode">TreeNode to build from source</param>
    ''' <param name="icoMain">string to insert as code to identify this kind of Node</param>
    ''' <param name="icoItem">string to insert as code to identify this kind of Node</param>
    ''' <param name="deleteBeforeAdding">flag to clear pre-existing Nodes in the TreeView</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function PushDGVrowsToTVnode(ByVal theGrid As DataGridView, ByRef theNode As TreeNode, ByVal icoMain As String, ByVal icoItem As String, Optional ByVal deleteBeforeAdding As Boolean = True, Optional ByVal icoTag As String = Nothing) As Boolean
        ' Node names are XmlGridRow or XmlGridCol plus the index, for example GridRow0 and
        ' GridCol2. The column index is also passed to AddTreeNode for every cell-level node.
        Dim theResult As Boolean = False

        Try
            If theGrid Is Nothing Or theNode Is Nothing Then Exit Try
            ' Children are removed before the empty-grid check, so an empty grid still leaves
            ' theNode without children and returns False.
            If deleteBeforeAdding Then TreeMgnt.DeleteChildrenTreeNode(theNode)
            If theGrid.Rows.Count <= 0 Then Exit Try

            LogEventManagement.WriteTheLog(InfoLabel & "- Pushing DGV to Tree Node: " & theNode.Text)
            Dim theNodeRoot As TreeNode = Nothing
            ' Rows are not filtered, so the new-record row, if present, still gets a row node,
            ' but no column nodes.
            For Each curRow As DataGridViewRow In theGrid.Rows

                ' Add new Node with main ID
                theNodeRoot = TreeMgnt.AddTreeNode(XmlGridRow & curRow.Index.ToString, theNode, icoMain)

                ' Add children for every cell of the Row
                For Each curCell As DataGridViewCell In curRow.Cells
                    If curCell.Value IsNot Nothing Then
                        Dim theColumnNode As TreeNode = TreeMgnt.AddTreeNode(XmlGridCol & curCell.ColumnIndex.ToString, theNodeRoot, icoItem, icoItem, curCell.ColumnIndex.ToString())
                        If theColumnNode IsNot Nothing Then
                            If curCell.Value Is Nothing Then curCell.Value = ""
                            Dim sw As String = curCell.Value.ToString
                            TreeMgnt.AddTreeNode(sw, theColumnNode, icoItem, icoItem, curCell.ColumnIndex.ToString())

                            ' Add specific Tag if necessary
                            If curCell.Tag IsNot Nothing And Len(icoTag) > 0 Then
                                ' When the Tag equals the value, the tag node's text gets
                                ' icoTag and "_" in front, so the two sibling nodes differ.
                                If sw = curCell.Tag.ToString Then
                                    sw = icoTag & "_" & curCell.Tag.ToString
                                Else : sw = curCell.Tag.ToString
                                End If
                                TreeMgnt.AddTreeNode(sw, theColumnNode, icoTag, icoTag, curCell.ColumnIndex.ToString())
                            End If
                        End If
                    End If
                Next


            Next

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- pushing Grid to Node operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' Node to Grid

#Region " Grid to Collection "

    ''' <summary>
    ''' count the number of characters for all strings in a Grid
    ''' </summary>
    ''' <param name="theDataGridView">DGV to get data</param>
    ''' <param name="dontAddColumn">column index to avoid</param>
    ''' <param name="dontIncludeReadOnly">flag which indicates to exclude or not ReadOnly rows</param>
    ''' <returns>number of characters, or 0</returns>
    ''' <remarks></remarks>
    Public Function DGVcountCharaters(ByVal theDataGridView As DataGridView, Optional ByVal dontAddColumn As Integer = -1, Optional ByVal dontIncludeReadOnly As Boolean = False) As Long
        ' Sums the text length of every cell outside column dontAddColumn, skipping the
        ' new-record row and, when asked, read-only rows. -1 excludes no column. Cells "ab"
        ' and "cde" give 5.
        Dim theResult As Long = 0

        Try
            If theDataGridView Is Nothing Then Exit Try
            If theDataGridView.ColumnCount = 0 Then Exit Try
            If theDataGridView.RowCount = 0 Then Exit Try

            For jCol As Integer = 0 To theDataGridView.ColumnCount - 1
                If jCol = dontAddColumn Then Continue For
                For iRow As Integer = 0 To theDataGridView.RowCount - 1
                    If theDataGridView.Rows(iRow).IsNewRow Then Continue For
                    If dontIncludeReadOnly And theDataGridView.Rows(iRow).ReadOnly Then Continue For

                    ' in Grid, cell size is independant of cell format (STRING size)
                    If theDataGridView(jCol, iRow).Value IsNot Nothing Then theResult += Len(theDataGridView(jCol, iRow).Value.ToString())
                Next
            Next

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- counting DGV characters operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' convert Selected cells content into collection
    ''' </summary>
    ''' <param name="theList">resulting Collection</param>
    ''' <param name="theDataGridView">DataGridView to convert</param>
    ''' <param name="dontAddColumn">column index to avoid</param>
    ''' <param name="dontAddReadOnly">flag which indicates to avoid adding readOnly value</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function DGVselectedToCollection(ByRef theList As Collection, ByVal theDataGridView As DataGridView, Optional ByVal dontAddColumn As Integer = -1, Optional ByVal dontAddReadOnly As Boolean = False) As Boolean
        ' Adds one String array per selected cell, holding the value, the column index and the
        ' row index as text, for example {"abc", "2", "5"}. With dontAddReadOnly, a read-only
        ' cell keeps its entry but gets Nothing as value. Returns False when no cell is
        ' selected.
        Dim theResult As Boolean = False
        Try
            If theDataGridView Is Nothing Then Exit Try
            If theList Is Nothing Then Exit Try
            If theDataGridView.ColumnCount = 0 Then Exit Try
            If theDataGridView.RowCount = 0 Then Exit Try

            If theDataGridView.SelectedCells.Count >= 1 Then
                For Each selectedDGVcell As DataGridViewCell In theDataGridView.SelectedCells
                    Dim iCol As Integer = selectedDGVcell.ColumnIndex
                    Dim iRow As Integer = selectedDGVcell.RowIndex

                    If dontAddColumn <> iCol Then
                        ' Empty cells are set to "" in the grid itself.
                        If selectedDGVcell.Value Is Nothing Then selectedDGVcell.Value = ""
                        Dim theListLine() As String = {selectedDGVcell.Value.ToString(), iCol.ToString(), iRow.ToString()}
                        If dontAddReadOnly AndAlso selectedDGVcell.ReadOnly Then theListLine(0) = Nothing
                        ' The key is Nothing, so items are added without a key and duplicates
                        ' are allowed.
                        theList.Add(theListLine, Nothing)
                    End If
                Next
                theResult = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- exporting selected cell to Collection operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' export values from grid into remote collection object
    ''' </summary>
    ''' <param name="theList">Collection object to feed</param>
    ''' <param name="theDataGridView">DataGridView to extract from</param>
    ''' <param name="dontAddColumn">column index to avoid</param>
    ''' <param name="dontAddReadOnly">flag which indicates to avoid adding readOnly value</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function DGVtoCollection(ByRef theList As Collection, ByVal theDataGridView As DataGridView, Optional ByVal dontAddColumn As Integer = -1, Optional ByVal dontAddReadOnly As Boolean = False) As Boolean
        ' Works by column: one List(Of String) per column, in column order, holding that
        ' column's rows from top to bottom. A grid of 3 rows and 2 columns gives 2 lists of 3
        ' items. The new-record row is skipped. With dontAddReadOnly, read-only cells add
        ' Nothing, so list positions still match row numbers.
        Dim theResult As Boolean = False

        Try
            If theDataGridView Is Nothing Then Exit Try
            If theList Is Nothing Then Exit Try
            If theDataGridView.ColumnCount = 0 Then Exit Try
            If theDataGridView.RowCount = 0 Then Exit Try

            For jCol As Integer = 0 To theDataGridView.ColumnCount - 1
                If jCol = dontAddColumn Then Continue For

                ' Feed column into temporary table
                Dim theColList As New List(Of String)
                If theColList Is Nothing Then Continue For
                For iRow As Integer = 0 To theDataGridView.RowCount - 1
                    If Not theDataGridView.Rows(iRow).IsNewRow Then
                        Dim theContent As String = Nothing
                        If theDataGridView(jCol, iRow).Value IsNot Nothing Then theContent = theDataGridView(jCol, iRow).Value.ToString()
                        If dontAddReadOnly AndAlso theDataGridView(jCol, iRow).ReadOnly Then
                            theContent = Nothing
                        End If
                        theColList.Add(theContent)
                    End If
                Next
                theList.Add(theColList, Nothing)
            Next

            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- exporting to Collection operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' Grid to Collection

#Region " Grid to Table "

    ''' <summary>
    ''' Fill a DataGridView based on content of a table
    ''' </summary>
    ''' <param name="theTable">table source</param>
    ''' <param name="theGrid">DataGrid destination</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function SetGridViewFromTable(ByRef theGrid As DataGridView, ByVal theTable As DataTable) As Boolean
        Dim theResult As Boolean = False
        Try
            If theGrid Is Nothing Or theTable Is Nothing Then Exit Try
            ' Only rows are cleared. The columns stay, and each DataRow must have exactly as
            ' many items as there are columns, or AddRow skips it. Returns True if at least
            ' one row was added.
            theGrid.Rows.Clear()

            ' Insert Table content into the Grid
            For Each row As DataRow In theTable.Rows
                If AddRow(theGrid, row) >= 0 Then theResult = True
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting grid from table operation failed." & errSeparator & ex.Message, True)
        End Try
        Return theResult
    End Function

    ''' <summary>
    '''  import all lines contained in a Grid to a datatable
    ''' </summary>
    ''' <param name="theTable">destination datatable</param>
    ''' <param name="theGrid">source GridView</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function SetTableFromGridView(ByRef theTable As DataTable, ByVal theGrid As DataGridView) As Boolean
        Dim theResult As Boolean = False
        Try
            If theGrid Is Nothing Then Exit Try
            If theTable Is Nothing Then theTable = New DataTable
            ' Clear removes rows but keeps columns, so a table from an earlier call keeps its
            ' structure and must match the grid's column count.
            theTable.Clear()
            ' An unnamed table is named after InfoLabel.
            If Len(theTable.TableName) <= 0 Then theTable.TableName = InfoLabel

            For Each curRow As DataGridViewRow In theGrid.Rows
                If AddRow(theTable, curRow) Is Nothing Then
                    LogEventManagement.WriteTheLog(InfoLabel & "- Unable to add DGVrow to Table: " & theTable.TableName)
                End If
            Next
            ' Rows that cannot be added are only logged, and the result is still True.
            theResult = True

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting table from grid operation failed." & errSeparator & ex.Message, True)
        End Try
        Return theResult
    End Function

#End Region ' Grid to Table

#Region " Button Bar "

    Public Function EnableToolButtonFromGrid(ByVal theGrid As DataGridView, ByVal theCollButtons As Collection) As Boolean
        ' The buttons are enabled when any cell holds a non-Nothing value, and that same flag
        ' is returned.
        Dim theResult As Boolean = False

        Try
            If theGrid Is Nothing Or theCollButtons Is Nothing Then Exit Try

            For Each theRow As DataGridViewRow In theGrid.Rows
                For Each theCell As DataGridViewCell In theRow.Cells
                    If theCell.Value IsNot Nothing Then
                        theResult = True
                        Exit For
                    End If
                Next
                If theResult Then Exit For
            Next

            Dim toolB As ToolStripButton = Nothing
            For w As Integer = 1 To theCollButtons.Count
                ' Collection is 1-based. An item that does not convert to ToolStripButton
                ' throws, leaving the earlier buttons already set.
                toolB = CTypeDynamic(Of ToolStripButton)(theCollButtons(w))
                toolB.Enabled = theResult
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- enable Buttons list operation failed: " & theResult & errSeparator & ex.Message, True)
        End Try
        Return theResult
    End Function

    Public Function EnableToolButtonFromSelectedGrid(ByVal theGrid As DataGridView, ByVal theCollButtons As Collection) As Boolean
        Dim theResult As Boolean = False

        Try
            If theGrid Is Nothing Or theCollButtons Is Nothing Then Exit Try

            ' Any selected row or cell enables the buttons.
            If theGrid.SelectedRows.Count > 0 Or theGrid.SelectedCells.Count > 0 Then theResult = True

            Dim toolB As ToolStripButton = Nothing
            For w As Integer = 1 To theCollButtons.Count
                toolB = CTypeDynamic(Of ToolStripButton)(theCollButtons(w))
                toolB.Enabled = theResult
            Next
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- enabling Buttons list operation failed: " & theResult & errSeparator & ex.Message, True)
        End Try
        Return theResult
    End Function

#End Region ' Button Bar

#Region " from Collection to Grid  "

    ''' <summary>
    ''' Set Grid from a List collection of values
    ''' </summary>
    ''' <param name="theGrid">Grid to fill</param>
    ''' <param name="theList">List to feed</param>
    ''' <param name="clearGridBefore">flag for deleting pre-existing data</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function SetGridFromList(ByRef theGrid As DataGridView, ByVal theList As Dictionary(Of String, String), Optional ByVal clearGridBefore As Boolean = True) As Boolean
        Dim theResult As Boolean = False
        Try
            If theGrid Is Nothing Or theList Is Nothing Then Exit Try

            ' Three slots for a two-value row: the key goes to column 0, the value to column
            ' 1, and the third slot stays Nothing. The same array is reused for every row.
            Dim items(2) As String
            If clearGridBefore Then theGrid.Rows.Clear()
            ' Dictionary does not promise an order, so the row order is not tied to the order
            ' in which keys were read.
            For Each curKey As String In theList.Keys
                items(0) = curKey
                items(1) = theList(curKey)
                theGrid.Rows.Add(items)
            Next

            theResult = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting grid from list operation failed." & errSeparator & ex.Message, True)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' List properties and content to a Dictionary collection linking 2 columns
    ''' </summary>
    ''' <param name="theGrid">GridView to browse</param>
    ''' <param name="theList">collection designated</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function SetListFromTwoCols(ByVal theGrid As DataGridView, ByRef theList As Dictionary(Of String, String)) As Boolean
        ' Column 0 gives the keys and column 1 the values. Rows whose first cell is Nothing
        ' are skipped. A repeated key makes Dictionary.Add throw, so the method returns False
        ' with the list filled only up to that row. An empty result also returns False.
        Dim theResult As Boolean = False

        Try
            If theList Is Nothing Then theList = New Dictionary(Of String, String)
            theList.Clear()

            For i As Integer = 0 To theGrid.Rows.Count - 1
                If theGrid.Rows(i).Cells(0).Value IsNot Nothing Then
                    ' An empty value is stored as " " in the grid cell itself, not only in the
                    ' list.
                    If theGrid.Rows(i).Cells(1).Value Is Nothing Then theGrid.Rows(i).Cells(1).Value = " "
                    theList.Add(theGrid.Rows(i).Cells(0).Value.ToString, theGrid.Rows(i).Cells(1).Value.ToString)
                End If
            Next

            If theList.Count <= 0 Then
                theResult = False
                Exit Try
            End If
            theResult = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting list from grid2cols operation failed." & errSeparator & ex.Message, True)
        End Try
        Return theResult
    End Function

#End Region ' from Collection to Grid  

#Region " from Row to Table "

    ''' <summary>
    ''' exports Grid content to a Datatable
    ''' </summary>
    ''' <param name="theRow">row to export</param>
    ''' <returns>table result</returns>
    ''' <remarks></remarks>
    Public Function GetRowToTable(ByVal theRow As DataGridViewRow) As String()
        Dim theResult As String() = Nothing

        Try
            If theRow IsNot Nothing Then
                If theRow.DataGridView.Columns.Count <= 0 Then Exit Try

                Dim curColumn As Integer = 0
                ' VB Dim takes the upper bound, so with 3 columns the array has 4 slots and
                ' the last one stays Nothing.
                Dim itemN(theRow.DataGridView.ColumnCount) As String
                For Each curCell As DataGridViewCell In theRow.Cells
                    itemN(curColumn) = ""
                    ' Values are trimmed, and empty cells give "".
                    If curCell.Value IsNot Nothing Then itemN(curColumn) = curCell.Value.ToString.Trim
                    curColumn += 1
                Next

                theResult = itemN
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting to table from row operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' from Row to Table 

#Region " Misc "

    ''' <summary>
    ''' geting the column number from its name
    ''' </summary>
    ''' <param name="theGrid">DataGridView to process</param>
    ''' <param name="theNameOrHeader">text to search</param>
    ''' <returns>index of found column, or -1</returns>
    ''' <remarks></remarks>
    Public Function GetCellFromNameOrHeader(ByVal theGrid As DataGridView, ByVal theNameOrHeader As String) As Integer
        ' On each column the header text is tested before the Name, and the first column
        ' matching either wins. A grid without rows returns -1 even when the column exists.
        Dim theResult As Integer = -1

        Try
            If theGrid Is Nothing Then Exit Try
            If theGrid.Columns.Count <= 0 Then Exit Try
            If theGrid.Rows.Count <= 0 Then Exit Try

            For Each oneColumn As DataGridViewColumn In theGrid.Columns
                If oneColumn.HeaderText = theNameOrHeader Then
                    theResult = oneColumn.Index
                    Exit Try
                ElseIf oneColumn.Name = theNameOrHeader Then
                    theResult = oneColumn.Index
                    Exit Try
                End If
            Next

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- getting id cell by Name-Header ooperation failed: " & theNameOrHeader & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' Misc

#Region " Copy to New Grid "

    ''' <summary>
    ''' clone 1 row and its content
    ''' </summary>
    ''' <param name="aRow">row to clone</param>
    ''' <returns> new row or null </returns>
    ''' <remarks></remarks>
    Public Function CloneRow(ByVal aRow As DataGridViewRow) As DataGridViewRow
        Dim theResult As DataGridViewRow = Nothing

        Try
            If aRow Is Nothing Then Exit Try

            ' Clone copies the row's cells and settings but not their values, hence the copy
            ' loop. The clone belongs to no grid until it is added.
            theResult = CType(aRow.Clone, DataGridViewRow)
            For index As Integer = 0 To aRow.Cells.Count - 1
                theResult.Cells(index).Value = aRow.Cells(index).Value
            Next

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- cloning rows and content operation failed." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' returns an array of system.String based on items already existing in a list of rows numbers
    ''' </summary>
    ''' <param name="theGrid">the source Grid to copy values</param>
    ''' <param name="theGridTarget">the destination Grid to receive values</param>
    ''' <param name="theRowsId">List of rows to copy</param>
    ''' <returns>array of strings</returns>
    ''' <remarks> Beware, the grid must be sorted according to the insert of ids' list,
    ''' i.e. rows are added to the final array in the same order as their respective ids 
    ''' were added to the list argument</remarks>
    Public Function CopyRows(ByVal theGrid As DataGridView, ByRef theGridTarget As DataGridView, ByVal theRowsId As List(Of Integer)) As Boolean
        ' Clears the target, then adds one row per index in theRowsId, in list order. Each
        ' source cell goes to the target column with the same Name, or else to the first
        ' target column whose header text or Name equals the source header text. Cells with no
        ' match are dropped. An index outside the source rows throws, keeps the rows copied so
        ' far and returns False.
        Dim theResult As Boolean = False

        Try
            If theGrid Is Nothing Then Exit Try
            If theGrid.Columns.Count <= 0 Then Exit Try
            If theGrid.Rows.Count <= 0 Then Exit Try
            If theGridTarget Is Nothing Then Exit Try
            If theGridTarget.Columns.Count <= 0 Then Exit Try
            If theRowsId Is Nothing Then Exit Try
            If theRowsId.Count <= 0 Then Exit Try

            theGridTarget.Rows.Clear()
            For Each rowCounter As Integer In theRowsId

                Dim newRow As Integer = theGridTarget.Rows.Add()
                For Each curCell As DataGridViewCell In theGrid.Rows(rowCounter).Cells
                    If theGridTarget.Columns.Contains(theGrid.Columns(curCell.ColumnIndex).Name) Then
                        theGridTarget.Rows(newRow).Cells.Item(theGrid.Columns(curCell.ColumnIndex).Name).Value = theGrid.Rows(rowCounter).Cells(curCell.ColumnIndex).Value
                    Else
                        Dim cellN As Integer = GetCellFromNameOrHeader(theGridTarget, theGrid.Columns(curCell.ColumnIndex).HeaderText)
                        If cellN >= 0 Then
                            theGridTarget.Rows(newRow).Cells.Item(cellN).Value = theGrid.Rows(rowCounter).Cells(curCell.ColumnIndex).Value
                        End If
                    End If
                Next

            Next

            theResult = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- copying rows to new grid operation failed: " & theGrid.Name & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' add every headers to another grid
    ''' </summary>
    ''' <param name="gridDst">new grid to receive header columns</param>
    ''' <param name="gridSrc">source grid</param>
    ''' <returns>succeed or not</returns>
    ''' <remarks></remarks>
    Public Function CopyColumnHeaders(ByRef gridDst As DataGridView, ByVal gridSrc As DataGridView, Optional ByVal clearBefore As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If gridDst Is Nothing Or gridSrc Is Nothing Then Exit Try
            If gridSrc.Columns.Count <= 0 Then Exit Try
            ' Without clearBefore, the cloned columns are appended after the existing ones.
            If clearBefore And gridDst.Columns.Count > 0 Then gridDst.Columns.Clear()

            For Each curRowCol As DataGridViewColumn In gridSrc.Columns
                ' Each column is cloned because a column object can belong to only one grid.
                ' Only column settings are copied, no rows.
                gridDst.Columns.Add(CType(curRowCol.Clone(), DataGridViewColumn))
            Next
            theResult = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- copying headers to new grid operation failed: " & gridSrc.Name & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#Region " DGVcombo "

    ''' <summary>
    ''' returns a collection based on combo items already existing in a specifi column
    ''' </summary>
    ''' <param name="theList">DGVcombo destination to get info</param>
    ''' <returns>collection of strings</returns>
    ''' <remarks></remarks>
    Public Function GetCollFromDGVcombo(ByVal theList As DataGridViewComboBoxColumn) As Collection
        Dim theResult As Collection = Nothing

        Try
            If theList Is Nothing Then Exit Try
            theResult = New Collection
            If theResult Is Nothing Then Exit Try

            ' Items must be strings. Any other item type throws, and the collection is
            ' returned as filled so far.
            For Each curValue As String In theList.Items
                theResult.Add(curValue)
            Next

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to get collection content from DGVcombo." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' DGVcombo

#Region " Copy Content "

    ''' <summary>
    ''' returns a collection based on combo items already existing in a specifi column
    ''' </summary>
    ''' <param name="theRow">Document to process</param>
    ''' <param name="theSep">separator between cells value</param>
    ''' <returns>collection of strings</returns>
    ''' <remarks></remarks>
    Public Function GetContentRow(ByVal theRow As DataGridViewRow, ByVal theSep As String) As String
        ' Joins cell values with theSep between cells, not after the last one: "7" and "Bob"
        ' with "]|[" give "7]|[Bob". A row without cells returns Nothing.
        Dim theResult As String = Nothing
        Try
            If theRow Is Nothing Then Exit Try
            For Each curCell As DataGridViewCell In theRow.Cells
                ' Empty cells are set to "" in the grid itself.
                If curCell.Value Is Nothing Then curCell.Value = ""
                theResult &= curCell.Value.ToString

                If curCell.ColumnIndex <> (theRow.Cells.Count - 1) Then theResult &= theSep
            Next

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to get row content." & errSeparator & ex.Message, False)
        End Try
        Return theResult
    End Function

#End Region ' Copy Content


#End Region ' Grid to Collection

End Module
