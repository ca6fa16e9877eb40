Imports System.Drawing
Imports System.Windows.Forms
Imports LibraryGlobal
Imports LibraryGlobal.DataGridViewPrinter
Imports Xunit

Public Class PrinterCalendarTests

    <Fact>
    Public Sub GridPrinterDrawsSeveralPagesThenNoPageLeft()
        Using grid As New DataGridView With {.ColumnCount = 3}
            For i As Integer = 1 To 200
                grid.Rows.Add("Row " & i, i, "text")
            Next
            ' The options dialog is modal: validate it as the user would.
            Dim printer As New GridView_Printer(False)
            Using Answers(Sub(f) f.AcceptButton.PerformClick())
                ' setupThePrinting opens the options dialog modally, so its accept click has to be
                ' queued before the call.
                Assert.True(printer.setupThePrinting(grid, "Title", False))
            End Using

            ' The count starts at 1 because the first DrawDataGridView call draws page one; each
            ' True return means another page follows.
            Dim pages As Integer = 1
            ' An 850 by 1100 bitmap is the drawing surface. Two hundred rows do not fit on it, so
            ' more than one page must be drawn.
            Using page As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(page)
                Do While printer.DrawDataGridView(g)
                    pages += 1
                    ' This cap makes a printer that never reports its last page fail the test
                    ' instead of looping forever.
                    Assert.True(pages < 20)
                Loop
            End Using
            Assert.True(pages > 1)
        End Using
    End Sub

    <Fact>
    Public Sub CalendarWeekViewHasOneRowPerHour()
        ' Load builds the hour view as the program does: BuildHourView(7, 19, 0, 23, 50, 25).
        Using cal As New CalendarDialog(False, False)
            cal.Show()
            Dim week As Control = cal.Controls.Find("PanelCalendarWeek", True)(0)
            ' Each hour row is a TableLayoutPanel with its hour in Tag. Sorting ignores control
            ' order, and Range(0, 24) demands exactly the hours 0 to 23, once each.
            Dim hours = week.Controls.OfType(Of TableLayoutPanel)().Select(Function(r) CInt(r.Tag)).OrderBy(Function(h) h)
            Assert.Equal(Enumerable.Range(0, 24), hours)
        End Using
    End Sub

End Class
