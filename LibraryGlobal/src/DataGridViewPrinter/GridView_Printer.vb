Imports System.Drawing.Printing

Namespace DataGridViewPrinter
''' <summary>
''' Prints a DataGridView page by page. setupThePrinting asks the user for the choices through
''' GridViewPrinterOptionsDialog and keeps that dialog: its PrintDocument raises the pages, and
''' its PrintPage handler calls DrawDataGridView for each one.
''' </summary>
Public Class GridView_Printer
    ''' <summary>
    ''' Tag written with every log entry from this class.
    ''' </summary>
    Const InfoLabel As String = "DGViewPrinter"
    ''' <summary>
    ''' Space kept around the page and inside each cell, in the Graphics' units (1/100 inch on a
    ''' printer page).
    ''' </summary>
    Const cPageMargin As Single = 50
    Const cCellPadding As Single = 2

    Public Property logActivity As Boolean = False

    Private theGrid As DataGridView = Nothing
    Private theOptions As GridViewPrinterOptionsDialog = Nothing
    ''' <summary>
    ''' Columns and rows chosen in the dialog, in display order.
    ''' </summary>
    Private theColumns As New List(Of DataGridViewColumn)
    Private theRows As New List(Of DataGridViewRow)
    ''' <summary>
    ''' Index in theRows of the next row to draw, and number of the page being drawn. Both go
    ''' back to 0 after the last page, so a preview can be printed again.
    ''' </summary>
    Private currentRow As Integer = 0
    Private pageNumber As Integer = 0

    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    Public Sub New(Optional ByVal traceActivity As Boolean = False)
        logActivity = traceActivity
    End Sub

    ''' <summary>
    ''' Shows the print options for the grid (title, columns, fonts, rows, centring, row colours)
    ''' and keeps the choices.
    ''' </summary>
    ''' <param name="aGrid">grid to print</param>
    ''' <param name="theTitle">title proposed for the pages</param>
    ''' <param name="exportUnvisible">True to offer the hidden columns too</param>
    ''' <returns>True when the user validated the options</returns>
    Public Function setupThePrinting(ByVal aGrid As DataGridView, ByVal theTitle As String, Optional ByVal exportUnvisible As Boolean = False) As Boolean
        Dim theResult As Boolean = False
        Dim gridColumns As New List(Of DataGridViewColumn)
        Dim printAll As Boolean

        Try
            If aGrid Is Nothing Then Exit Try
            theGrid = aGrid
            ' The dialog lists the columns by header, in display order; its checked indices are
            ' positions in gridColumns.
            For Each theCol As DataGridViewColumn In aGrid.Columns
                If theCol.Visible Or exportUnvisible Then gridColumns.Add(theCol)
            Next
            gridColumns.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))

            ' Selected rows are offered, and proposed, only when the user selected more than one.
            printAll = aGrid.SelectedRows.Count <= 1
            If theOptions IsNot Nothing Then theOptions.Dispose()
            theOptions = New GridViewPrinterOptionsDialog(theTitle, gridColumns.Select(Function(c) c.HeaderText).ToList(), printAll, logActivity)
            theOptions.gboxRowsToPrint.Visible = Not printAll
            If theOptions.ShowDialog() <> DialogResult.OK Then
                logIt("Printing cancelled: " & theTitle)
                Exit Try
            End If

            theColumns.Clear()
            For Each i As Integer In theOptions.chklst.CheckedIndices
                theColumns.Add(gridColumns(i))
            Next
            theRows.Clear()
            For Each theRow As DataGridViewRow In aGrid.Rows
                If theRow.IsNewRow OrElse Not (theRow.Visible Or exportUnvisible) Then Continue For
                If theOptions.PrintAllRows OrElse theRow.Selected Then theRows.Add(theRow)
            Next
            currentRow = 0
            pageNumber = 0
            theResult = theColumns.Count > 0
            logIt("Printing set: " & theColumns.Count & " columns, " & theRows.Count & " rows")
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting printing options failed: " & theTitle & "|" & ex.Message, False)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' Prints the grid on the default printer; without a printer the error list shows why.
    ''' </summary>
    Public Sub Print()
        Try
            currentRow = 0
            pageNumber = 0
            theOptions.ThePrintDocument.DocumentName = theOptions.PrintTitle
            theOptions.ThePrintDocument.Print()
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- print operation failed: " & theOptions.PrintTitle & "|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the pages in a print preview window, from which they can be printed.
    ''' </summary>
    Public Function PrintPreview() As Boolean
        Dim theResult As Boolean = False
        Try
            currentRow = 0
            pageNumber = 0
            Using thePreview As New PrintPreviewDialog
                theOptions.ThePrintDocument.DocumentName = theOptions.PrintTitle
                ' Mono builds no page without a printer: that case ends in the error below.
                If Not theOptions.ThePrintDocument.PrinterSettings.IsValid Then Throw New InvalidPrinterException(theOptions.ThePrintDocument.PrinterSettings)
                thePreview.Document = theOptions.ThePrintDocument
                thePreview.WindowState = FormWindowState.Maximized
                thePreview.ShowDialog()
            End Using
            theResult = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- print preview operation failed: " & theOptions.PrintTitle & "|" & ex.Message, True)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' Draws the next page: the title, the column headers and as many rows as the page holds.
    ''' </summary>
    ''' <param name="g">page to draw on; its visible area is the page</param>
    ''' <returns>True while rows remain for another page</returns>
    Public Function DrawDataGridView(ByVal g As Graphics) As Boolean
        Dim morePages As Boolean = False
        Dim page As RectangleF
        Dim widths() As Single
        Dim tableWidth As Single
        Dim x, y As Single
        Dim rowHeight As Single
        Dim rowsOnPage As Integer = 0

        Try
            pageNumber += 1
            page = g.VisibleClipBounds
            page.Inflate(-cPageMargin, -cPageMargin)

            ' Column widths follow the grid, shrunk to the page width when the grid is wider.
            ReDim widths(theColumns.Count - 1)
            For i As Integer = 0 To theColumns.Count - 1
                widths(i) = theColumns(i).Width
                tableWidth += widths(i)
            Next
            If tableWidth > page.Width Then
                For i As Integer = 0 To widths.Length - 1
                    widths(i) = widths(i) * page.Width / tableWidth
                Next
                tableWidth = page.Width
            End If
            x = page.Left
            If theOptions.PrintCenterReportOnPage Then x += (page.Width - tableWidth) / 2

            Using headerFont As New Font(theOptions.PrintFont, FontStyle.Bold),
                  textBrush As New SolidBrush(theOptions.PrintFontColor),
                  titleBrush As New SolidBrush(theOptions.PrintTitleFontColor),
                  titleFormat As New StringFormat With {.Alignment = StringAlignment.Center},
                  footFormat As New StringFormat With {.Alignment = StringAlignment.Far}
                y = page.Top
                If Not String.IsNullOrEmpty(theOptions.PrintTitle) Then
                    Dim titleSize As SizeF = g.MeasureString(theOptions.PrintTitle, theOptions.PrintTitleFont, CInt(page.Width))
                    g.DrawString(theOptions.PrintTitle, theOptions.PrintTitleFont, titleBrush,
                                 New RectangleF(page.Left, y, page.Width, titleSize.Height), titleFormat)
                    y += titleSize.Height + theOptions.PrintTitleFont.GetHeight(g) / 2
                End If

                rowHeight = headerFont.GetHeight(g) + 2 * cCellPadding
                DrawRow(g, Nothing, widths, x, y, rowHeight, headerFont, textBrush)
                y += rowHeight

                ' Rows go on while they fit above the footer; a page takes at least one row.
                rowHeight = theOptions.PrintFont.GetHeight(g) + 2 * cCellPadding
                Do While currentRow < theRows.Count
                    If rowsOnPage > 0 AndAlso y + rowHeight > page.Bottom - rowHeight Then
                        morePages = True
                        Exit Do
                    End If
                    DrawRow(g, theRows(currentRow), widths, x, y, rowHeight, theOptions.PrintFont, textBrush)
                    y += rowHeight
                    rowsOnPage += 1
                    currentRow += 1
                Loop

                g.DrawString(CStr(pageNumber), theOptions.PrintFont, textBrush,
                             New RectangleF(page.Left, page.Bottom - rowHeight, page.Width, rowHeight), footFormat)
            End Using
            logIt("Page " & pageNumber & " drawn, " & rowsOnPage & " rows")
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- drawing page " & pageNumber & " failed.|" & ex.Message, False)
            morePages = False
        End Try
        If Not morePages Then
            currentRow = 0
            pageNumber = 0
        End If
        Return morePages
    End Function

    ''' <summary>
    ''' Draws one line of cells with their borders: the column headers when theRow is Nothing.
    ''' The back colour is the cell's own when row colours are printed.
    ''' </summary>
    Private Sub DrawRow(ByVal g As Graphics, ByVal theRow As DataGridViewRow, ByVal widths() As Single, ByVal x As Single, ByVal y As Single,
                        ByVal rowHeight As Single, ByVal theFont As Font, ByVal textBrush As Brush)
        Dim theStyle As DataGridViewCellStyle
        Dim theValue As Object
        Dim cellRect As RectangleF

        For i As Integer = 0 To theColumns.Count - 1
            cellRect = New RectangleF(x, y, widths(i), rowHeight)
            If theRow Is Nothing Then
                theStyle = theColumns(i).HeaderCell.InheritedStyle
                theValue = theColumns(i).HeaderText
            Else
                theStyle = theRow.Cells(theColumns(i).Index).InheritedStyle
                theValue = theRow.Cells(theColumns(i).Index).FormattedValue
            End If
            If theOptions.PrintRowColors AndAlso Not theStyle.BackColor.IsEmpty Then
                Using backBrush As New SolidBrush(theStyle.BackColor)
                    g.FillRectangle(backBrush, cellRect)
                End Using
            End If
            g.DrawRectangle(Pens.Gray, cellRect.X, cellRect.Y, cellRect.Width, cellRect.Height)
            cellRect.Inflate(-cCellPadding, -cCellPadding)
            If TypeOf theValue Is Image Then
                g.DrawImage(CType(theValue, Image), cellRect.X, cellRect.Y, Math.Min(cellRect.Width, cellRect.Height), cellRect.Height)
            ElseIf theValue IsNot Nothing Then
                Using cellFormat As New StringFormat(StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.EllipsisCharacter, .LineAlignment = StringAlignment.Center}
                    Select Case theStyle.Alignment
                        Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                            cellFormat.Alignment = StringAlignment.Center
                        Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                            cellFormat.Alignment = StringAlignment.Far
                    End Select
                    g.DrawString(theValue.ToString, theFont, textBrush, cellRect, cellFormat)
                End Using
            End If
            x += widths(i)
        Next
    End Sub

End Class
End Namespace
