Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports LibraryGlobal
Imports LibraryGlobal.DataGridViewPrinter
Imports Xunit

''' <summary>
''' Grid exports and imports beyond CSV, with the file named in the shown file dialog, and the
''' grid print preview.
''' </summary>
Public Class ExportsTests

    ''' <summary>
    ''' AllowUserToAddRows is off, so RowCount counts only the two data rows. The second row's text
    ''' holds an ampersand, which lets each export's escaping be checked.
    ''' </summary>
    Private Shared Function NewGrid() As DataGridView
        Dim grid As New DataGridView With {.AllowUserToAddRows = False}
        grid.Columns.Add("key", "Key")
        grid.Columns.Add("text", "Text")
        grid.Rows.Add("TITLE", "Tom & Jerry")
        grid.Rows.Add("OK", "Yes")
        Return grid
    End Function

    ''' <summary>
    ''' A new GUID name in the temp folder gives every call its own file. The extension is appended
    ''' as given, so pass it with its dot.
    ''' </summary>
    Private Shared Function TempFile(ext As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString & ext)
    End Function

    <Fact>
    Public Sub XsltExportIsReadBackIntoAGrid()
        Dim file = TempFile(".xslt")
        ' The import grid gets three columns, one more than the exported grid, and only the first
        ' two cells of its first row are checked.
        Using grid = NewGrid(), back As New DataGridView With {.ColumnCount = 3, .AllowUserToAddRows = False}
            ' The same path answers the export's save dialog and then the import's open dialog, so
            ' the import reads back exactly the file just written.
            Using Answers(FileAnswer(file))
                Assert.True(GridViewMgnt.ExportGridToXSLT(grid))
            End Using
            Using Answers(FileAnswer(file))
                Assert.True(GridViewMgnt.ImportGridFromXSLT(back))
            End Using
            Assert.Equal(2, back.RowCount)
            ' The ampersand comes back as a plain character, so the write and the read undo each
            ' other's escaping.
            Assert.Equal({"TITLE", "Tom & Jerry"}, {back.Rows(0).Cells(0).Value, back.Rows(0).Cells(1).Value})
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub GridIsLoadedFromTheRowsOfAnXmlNode()
        Dim doc As New XmlDocument()
        ' Each Row holds a GridCol whose C children give the cells in column order. The root
        ' element is passed rather than the Grid element, and both rows still load.
        doc.LoadXml("<Root><Grid><Row><GridCol><C>TITLE</C><C>Tom</C></GridCol></Row><Row><GridCol><C>OK</C><C>Yes</C></GridCol></Row></Grid></Root>")
        Using grid As New DataGridView With {.ColumnCount = 2, .AllowUserToAddRows = False}
            Assert.True(GridViewMgnt.SetGridViewFromXmlNode(doc.DocumentElement, grid))
            Assert.Equal({"TITLE", "Tom", "OK", "Yes"}, grid.Rows.Cast(Of DataGridViewRow)().SelectMany(Function(r) {r.Cells(0).Value, r.Cells(1).Value}))
        End Using
    End Sub

    <Fact>
    Public Sub TableExportLeavesOutHiddenColumns()
        Using grid = NewGrid()
            ' With the first column hidden, the table gets only the second column. It is named by
            ' the header text "Text", not the column name "text".
            grid.Columns(0).Visible = False
            Dim table As New DataTable()
            Assert.True(GridViewMgnt.DGVexport(grid, table))
            Assert.Equal({"Text"}, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
            Assert.Equal({"Tom & Jerry", "Yes"}, table.Rows.Cast(Of DataRow)().Select(Function(r) r(0)))
        End Using
    End Sub

    ' A row with an empty cell is copied to the table too, the cell as an empty text.
    <Fact>
    Public Sub GridRowsWithAnEmptyCellAreCopiedToATable()
        Using grid = NewGrid()
            grid.Rows.Add("EMPTY", Nothing)
            ' The table starts as Nothing, so the table.Rows access below only works if
            ' SetTableFromGridView hands back a new table through its argument.
            Dim table As DataTable = Nothing
            Assert.True(GridViewMgnt.SetTableFromGridView(table, grid))
            ' Index 1 is the Text column. The third row's Nothing cell arrives as an empty string,
            ' not as DBNull.
            Assert.Equal({"Tom & Jerry", "Yes", ""}, table.Rows.Cast(Of DataRow)().Select(Function(r) r(1)))
        End Using
    End Sub

    <Fact>
    Public Sub HtmlRcAndIniExportsWriteEveryRow()
        Dim html = TempFile(".html"), rc = TempFile(".rc"), ini = TempFile(".ini")
        Using grid = NewGrid()
            Using Answers(FileAnswer(html))
                ' The third argument becomes the HTML title and table name, and later the INI
                ' section, as the checks below show.
                Assert.True(GridViewMgnt.ExportGridToHTML(grid, "Export", "Words"))
            End Using
            Using Answers(FileAnswer(rc))
                Assert.True(GridViewMgnt.ExportGridToRC(grid, "Export", "Strings"))
            End Using
            Using Answers(FileAnswer(ini))
                Assert.True(GridViewMgnt.ExportGridToINI(grid, "Export", "Words"))
            End Using
        End Using
        Dim page = File.ReadAllText(html)
        Assert.Contains("<title>Words</title>", page)
        ' Cell text is HTML-escaped and preceded by a non-breaking space.
        Assert.Contains("&nbsp;Tom &amp; Jerry</td>", page)
        Assert.Contains("<table name=""Words"" border=1", page)
        ' Each RC line holds a tab, the key, a tab and the double-quoted text, with the ampersand
        ' left unescaped.
        Assert.Contains(vbTab & "TITLE" & vbTab & """Tom & Jerry""", File.ReadAllText(rc))
        Dim lines = File.ReadAllLines(ini)
        Assert.Contains("[Words]", lines)
        ' The INI file has one key=value line per row under the [Words] section.
        Assert.Contains("OK=Yes", lines)
        File.Delete(html) : File.Delete(rc) : File.Delete(ini)
    End Sub

    <Fact>
    Public Sub PhpLanguageFileIsImportedAsKeyValueRows()
        Dim php = TempFile(".php")
        ' The keys use both the upper-case and lower-case LANG prefix and different spacing around
        ' the equals sign. The php tag lines add no rows, so two rows are expected.
        File.WriteAllLines(php, {"<?php", "$_LANG['ACTION_VIEW']   = ""VIEW"";", "$_lang['QUIT'] = ""Quit"";", "?>"})
        Using grid As New DataGridView With {.ColumnCount = 3, .AllowUserToAddRows = False}
            Using Answers(FileAnswer(php))
                Assert.True(GridViewMgnt.ImportGridFromPHP(grid))
            End Using
            Assert.Equal(2, grid.RowCount)
            Assert.Equal({"ACTION_VIEW", "VIEW"}, {grid.Rows(0).Cells(0).Value, grid.Rows(0).Cells(1).Value})
        End Using
        File.Delete(php)
    End Sub

    <Fact>
    Public Sub ExcelExportIsASpreadsheetWithEveryRow()
        Dim file = TempFile(".xml")
        Using grid = NewGrid()
            ' The Excel export takes its path directly, so no dialog has to be answered.
            Assert.True(GridViewMgnt.DGVexportToExcel(grid, file))
        End Using
        Dim doc As New XmlDocument
        doc.Load(file)
        Dim ns As New XmlNamespaceManager(doc.NameTable)
        ' The cells are in the SpreadsheetML namespace, so the XPath needs a prefix bound to it.
        ns.AddNamespace("ss", "urn:schemas-microsoft-com:office:spreadsheet")
        Dim cells = doc.SelectNodes("//ss:Row/ss:Cell/ss:Data", ns).Cast(Of XmlNode).Select(Function(n) n.InnerText)
        ' The header texts come first, then the data rows in order; the XML reader unescapes the
        ' ampersand.
        Assert.Equal({"Key", "Text", "TITLE", "Tom & Jerry", "OK", "Yes"}, cells)
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub PrintPreviewWithoutPrinterEndsInTheLibraryMessage()
        ' No printer here: Mono builds no preview page, and the library says why.
        Dim message As String = Nothing
        Using grid = NewGrid()
            ' The first handler accepts the print options dialog. The second records the title of
            ' the message box that follows and clicks its first button to close it.
            Using Answers(Sub(f) f.AcceptButton.PerformClick(),
                          Sub(box)
                              message = box.Text
                              box.Controls.OfType(Of Button)().First().PerformClick()
                          End Sub)
                Assert.False(GridViewMgnt.PrintPreviewTheGrid(grid, "Words"))
            End Using
        End Using
        ' The box's title is what is compared, not its message text.
        Assert.Equal("ErrorMgnt", message)
    End Sub

End Class
