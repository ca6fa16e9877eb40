Option Strict On
Option Explicit On
Option Infer On

Imports LibraryGlobal.ErrorListMgnt

''' <summary>
''' Hour view of the week planner: one hour label and one hour row per hour, both with the hour
''' in Tag. A row is a TableLayoutPanel with one label per day column, lined up under TableWeekDay.
''' </summary>
Partial Public Class CalendarDialog

    ''' <summary>
    ''' First hour of the view: the row tagged with it is row 0 of GridCalendarPoint.
    ''' </summary>
    Private firstHourView As Integer = 0

    ''' <summary>
    ''' Writes the cell corners of one hour row into the snap grid, in PanelCalendarWeek
    ''' coordinates: its top line in grid row (hour - first hour), its bottom line in the next one,
    ''' one point per column line, the right edge included.
    ''' </summary>
    Private Sub BuildGridLocation(ByVal panel As TableLayoutPanel)
        Dim rowIndex As Integer
        Dim columnWidths() As Integer
        Dim xValue As Integer
        Dim J As Integer

        Try
            If panel.Tag Is Nothing OrElse GridCalendarPoint Is Nothing Then Exit Try
            rowIndex = CInt(panel.Tag) - firstHourView
            If rowIndex < 0 OrElse rowIndex >= GridCalendarPoint.GetUpperBound(0) Then Exit Try
            columnWidths = panel.GetColumnWidths()
            ' Each cell starts after its one-pixel border line.
            xValue = panel.Left + 1
            For J = 0 To GridCalendarPoint.GetUpperBound(1)
                GridCalendarPoint(rowIndex, J) = New Point(xValue, panel.Top)
                GridCalendarPoint(rowIndex + 1, J) = New Point(xValue, panel.Bottom)
                If J < columnWidths.Length Then xValue += columnWidths(J) + 1
            Next
        Catch ex As Exception
            Call addError("WeekDlg- building Layout grid location operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the hour labels and rows from firstHour to lastHour inside PanelCalendarWeek.
    ''' Activity notes are kept. Hours from workStart to workEnd take MenuHourColorIn's colour,
    ''' the others MenuHourColorOut's.
    ''' </summary>
    ''' <param name="width">width of the hour labels, where the rows start</param>
    ''' <param name="height">height of one hour</param>
    Private Sub BuildHourView(ByVal workStart As Integer, ByVal workEnd As Integer, ByVal firstHour As Integer, ByVal lastHour As Integer,
                              ByVal width As Integer, ByVal height As Integer)
        Dim hourLabel As Label
        Dim hourRow As TableLayoutPanel
        Dim dayLabel As Label
        Dim tmpCtrl As Control
        Dim topHour As Integer
        Dim I, J As Integer

        Try
            PanelCalendarWeek.SuspendLayout()
            For I = PanelCalendarWeek.Controls.Count - 1 To 0 Step -1
                tmpCtrl = PanelCalendarWeek.Controls(I)
                If TypeOf tmpCtrl Is Label OrElse TypeOf tmpCtrl Is TableLayoutPanel Then tmpCtrl.Dispose()
            Next

            firstHourView = firstHour
            ReDim GridCalendarPoint(lastHour - firstHour + 1, TableWeekDay.ColumnCount)
            For I = firstHour To lastHour
                ' Scrolled content starts above the panel's top.
                topHour = PanelCalendarWeek.AutoScrollPosition.Y + (I - firstHour) * height

                hourLabel = New Label
                hourLabel.Tag = I
                hourLabel.Text = I.ToString("00") & ":00"
                hourLabel.TextAlign = ContentAlignment.TopRight
                hourLabel.ContextMenuStrip = MenuContextHour
                hourLabel.SetBounds(0, topHour, width, height)
                PanelCalendarWeek.Controls.Add(hourLabel)

                hourRow = New TableLayoutPanel
                hourRow.Tag = I
                hourRow.ColumnCount = TableWeekDay.ColumnCount
                hourRow.RowCount = 1
                hourRow.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0F))
                hourRow.CellBorderStyle = TableLayoutPanelCellBorderStyle.Single
                hourRow.ContextMenuStrip = MenuContextHour
                For J = 0 To hourRow.ColumnCount - 1
                    hourRow.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F / hourRow.ColumnCount))
                    dayLabel = New Label
                    dayLabel.Dock = DockStyle.Fill
                    dayLabel.Margin = New Padding(0)
                    dayLabel.BackColor = Color.Transparent
                    dayLabel.ContextMenuStrip = MenuContextHour
                    AddHandler dayLabel.MouseDoubleClick, AddressOf theDay_MouseDoubleClick
                    hourRow.Controls.Add(dayLabel, J, 0)
                Next
                hourRow.SetBounds(width, topHour, TableWeekDay.Width, height)
                PanelCalendarWeek.Controls.Add(hourRow)
                AddHandler hourRow.SizeChanged, AddressOf HourContent_SizeChanged
            Next

            If MenuHourColorIn.Tag Is Nothing Then MenuHourColorIn.Tag = Color.White
            If MenuHourColorOut.Tag Is Nothing Then MenuHourColorOut.Tag = Color.LightBlue
            Call SetActivityColor(CType(MenuHourColorIn.Tag, Color), workStart, workEnd)
            Call SetActivityColor(CType(MenuHourColorOut.Tag, Color), workStart, workEnd, True)
            PanelCalendarWeek.ResumeLayout()
            Call SetGridLocation()
        Catch ex As Exception
            Call addError("WeekDlg- building hour view operation failed: " & firstHour & "-" & lastHour & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the hour rows as wide as the day buttons above them. The rows are not anchored: the
    ''' week panel's scroll bar would shift their right edge.
    ''' </summary>
    Private Sub TableWeekDay_SizeChanged(sender As Object, e As EventArgs) Handles TableWeekDay.SizeChanged
        Try
            For Each hourRow In PanelCalendarWeek.Controls.OfType(Of TableLayoutPanel)()
                hourRow.Width = TableWeekDay.Width
            Next
        Catch ex As Exception
            Call addError("WeekDlg- resizing hour view operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

End Class
