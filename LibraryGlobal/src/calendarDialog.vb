' Runs a week planner dialog: a row of day buttons whose order can be rotated and whose weekend
' span is colored, an hour grid, and movable activity blocks created by double-clicking an hour
' label. Dates flow from the month calendar or the previous/next buttons into SetWeekDayDate,
' which stores each column's date as that button's tooltip; navigation and column rotation later
' read those tooltips back, so SetWeekDayDate must have run first. Weekend span, work hours and
' colors live in control Tag values that the context-menu handlers update and SetBackColorWeekEnd
' and SetActivityColor read. Activity blocks snap to GridCalendarPoint through NearMagneticValue,
' so the grid is rebuilt on load, resize, scroll and before each new block. Every method catches
' its own exceptions and reports them through addError instead of raising them.
Option Strict On
Option Explicit On
Option Infer On

Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.LogEventManagement

'Window to display a week planer
''' <summary>
''' Week planner window. Day buttons carry their state in Tag as
''' "weekendStart]|[weekendEnd]|[dayIndex": two 0/1 flags, then 0 = Monday through 6 = Sunday.
''' TableWeekDay.Tag holds "startColumn]|[endColumn" for the weekend, as column positions rather
''' than day indices.
''' </summary>
Public Class CalendarDialog
    ''' <summary>
    ''' Passed to WriteTheLog as the label for every entry this dialog writes.
    ''' </summary>
    Private Const InfoLabel As String = "WeekDlg"

    ''' <summary>
    ''' Replaced by the constructor's traceActivity argument, so the True here holds only until New
    ''' runs.
    ''' </summary>
    Public Property logActivity As Boolean = True
    ''' <summary>
    ''' Forwarded to CheckDisplayLanguageKeyPress when the language key handler reloads the labels.
    ''' </summary>
    Public Property addTitleInfo As Boolean = False

    ''' <summary>
    ''' Button that opened the day context menu; ContextMenuDay_Opening sets it and the MenuDay
    ''' handlers act on it, so they rely on the menu having opened from a day button.
    ''' </summary>
    Private tmpButtonDay As Button = Nothing
    ''' <summary>
    ''' Background given to day columns outside the weekend span by SetBackColorWeekEnd.
    ''' </summary>
    Private defaultColor As Color = Color.Transparent

    ''' <summary>
    ''' Snap targets for activity blocks: NearMagneticValue takes X candidates from first index 1
    ''' across the second dimension and Y candidates from second index 0 down the first dimension,
    ''' and MouseMove uses element (0,0) as the left limit.
    ''' </summary>
    Private GridCalendarPoint(,) As Point
    ''' <summary>
    ''' Hour label and its parent table from the latest double-click that created an activity block.
    ''' </summary>
    Private TmpLabel As Label = Nothing
    ''' <summary>
    ''' Activity text box that currently has focus, or Nothing once focus leaves it or Escape is
    ''' pressed.
    ''' </summary>
    Private TmpTxt As TextBox = Nothing
    Private TmpPanel As TableLayoutPanel = Nothing

    ''' <summary>
    ''' Writes only while logActivity is True; a failure while logging is reported through addError,
    ''' so logging never raises out of a handler.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        Try
            If logActivity Then
                Call WriteTheLog(theInformation, InfoLabel, False, False, False) 'flush information once made
            End If
        Catch ex As Exception
            Call addError("WeekDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the designer layout first, because the label loaders below read the controls and
    ''' components it creates. Failures to load labels are logged and the dialog still opens.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        ' This call is required by the designer.
        Try
            InitializeComponent()
            'Initialize is using the Language Manager
            logActivity = traceActivity
            ' When forceLabels is set, the labels are loaded through GetObjectForm before the
            ' normal ReadLabelWindow pass.
            If forceLabels Then
                'to force the label when loading form
                Call logIt("Force loading Labels from Form: " & Me.Name)
                If Not GetObjectForm(Me, components, Nothing, True) Then
                    Call logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            If Not ReadLabelWindow(CType(Me, System.Windows.Forms.Form), components, Nothing, True, False) Then
                Call logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If
            ' Add any initialization after the InitializeComponent() call.
        Catch ex As Exception
            Call addError("WeekDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Passes each direct TableLayoutPanel child of the week panel to BuildGridLocation. The match
    ''' is on the exact type name, so a subclass of TableLayoutPanel would be skipped.
    ''' </summary>
    Private Sub SetGridLocation()

        Dim theControl As Control

        Try

            For Each theControl In Me.PanelCalendarWeek.Controls()
                Select Case theControl.GetType().ToString
                    Case "System.Windows.Forms.TableLayoutPanel"
                        Call BuildGridLocation(CType(theControl, TableLayoutPanel))
                End Select
            Next
        Catch ex As Exception
            Call addError("WeekDlg- setting Layout grid location operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Snaps a point to the nearest grid line on each axis separately. Candidates are scanned in
    ''' order until one exceeds the input; the input then goes to the previous candidate if it lies
    ''' at or below their midpoint, otherwise to the larger one. Example with X candidates 0, 50,
    ''' 100: 70 is compared with 50 + Int(50 / 2) = 75 and snaps to 50, while 80 snaps to 100.
    ''' </summary>
    Private Function NearMagneticValue(ByVal xValue As Integer, ByVal yValue As Integer) As Point
        Dim result As New Point(xValue, yValue)
        Dim i As Integer
        Dim j As Integer
        Dim tmpValue As Integer
        Try
            ' -1 marks that no candidate has been passed yet, so an input left of the first
            ' candidate takes that first candidate.
            tmpValue = -1
            ' An input beyond the last candidate leaves result.X on the last candidate, since the
            ' loop ends without an Exit For.
            For j = GridCalendarPoint.GetLowerBound(1) To GridCalendarPoint.GetUpperBound(1)
                result.X = GridCalendarPoint(1, j).X
                If xValue < GridCalendarPoint(1, j).X Then
                    If tmpValue = -1 Then Exit For
                    'determine when it is closer
                    If xValue <= (tmpValue + Int((result.X - tmpValue) / 2)) Then
                        'closest magnetic
                        result.X = tmpValue
                    End If
                    Exit For
                Else
                    tmpValue = result.X
                End If
            Next
            ' Same scan for the vertical axis, reset so the X result has no effect on it.
            tmpValue = -1
            For i = GridCalendarPoint.GetLowerBound(0) To GridCalendarPoint.GetUpperBound(0)
                result.Y = GridCalendarPoint(i, 0).Y
                If yValue < GridCalendarPoint(i, 0).Y Then
                    If tmpValue = -1 Then Exit For
                    'determine when it is closer
                    If yValue <= (tmpValue + Int((result.Y - tmpValue) / 2)) Then
                        'closest magnetic
                        result.Y = tmpValue
                    End If
                    Exit For
                Else
                    tmpValue = result.Y
                End If
            Next
        Catch ex As Exception
            Call addError("WeekDlg- setting magnetic location mouse move operation failed: (" & xValue & "," & _
                          yValue & ")|" & ex.Message, False, False)
        End Try
        ' If the grid has not been filled, the exception is caught and whatever result holds at
        ' that point is returned, starting from the unsnapped input.
        Return result
    End Function

    ''' <summary>
    ''' Clearing TmpTxt here keeps it limited to a text box that actually has focus.
    ''' </summary>
    Private Sub TmpTxt_LostFocusManager(sender As Object, e As EventArgs)
        Try
            'nobody is focused
            TmpTxt = Nothing
        Catch ex As Exception
            Call addError("WeekDlg- txt lost focus event operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TmpTxt_GotFocusManager(sender As Object, e As EventArgs)
        Try
            TmpTxt = CType(sender, TextBox)
        Catch ex As Exception
            Call addError("WeekDlg- txt got focus event operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TmpTxt_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        Try
            Call MsgBox("Double click" & vbCrLf & CType(sender, TextBox).Text)
        Catch ex As Exception
            Call addError("WeekDlg- txt mouse double click event operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Escape drops the reference to the focused text box without changing its content.
    ''' </summary>
    Private Sub TmpTxt_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    TmpTxt = Nothing
            End Select
        Catch ex As Exception
            Call addError("WeekDlg- txt keydown event operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the grab point in the panel's own Tag so MouseMove can keep it under the cursor; any
    ''' button other than Left clears it, which stops dragging.
    ''' </summary>
    Private Sub TmpPanel_MouseDown(sender As Object, e As MouseEventArgs)
        Try
            CType(sender, Panel).Tag = Nothing
            If e.Button = Windows.Forms.MouseButtons.Left Then
                CType(sender, Panel).Tag = e.Location
            End If
        Catch ex As Exception
            Call addError("WeekDlg- panel mouse down click event operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' On release of the left button the panel's current position is snapped to the nearest grid
    ''' point.
    ''' </summary>
    Private Sub TmpPanel_MouseUp(sender As Object, e As MouseEventArgs)
        Dim thePanel As Panel

        Try
            thePanel = CType(sender, Panel)
            If e.Button = Windows.Forms.MouseButtons.Left Then
                thePanel.Cursor = Cursors.Default
                thePanel.Location = NearMagneticValue(thePanel.Location.X, thePanel.Location.Y)
            End If
        Catch ex As Exception
            Call addError("WeekDlg- panel mouse up click event operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Mouse coordinates are relative to the panel, so adding the difference from the stored grab
    ''' point moves the panel with the cursor. Example: grabbed at (10,5), mouse now at (14,5), so
    ''' Left grows by 4.
    ''' </summary>
    Private Sub TmpPanel_MouseMove(sender As Object, e As MouseEventArgs)
        Dim tmpPt As Point
        Dim thePanel As Panel

        Try
            thePanel = CType(sender, Panel)
            If thePanel.Tag IsNot Nothing Then
                tmpPt = CType(thePanel.Tag, Point)
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    thePanel.Cursor = Cursors.NoMove2D
                    thePanel.Left = thePanel.Location.X + e.X - tmpPt.X
                    thePanel.Top = thePanel.Location.Y + e.Y - tmpPt.Y
                    ' Keeps the block from being dragged left of the first grid column; no other
                    ' edge is limited here.
                    If thePanel.Left < GridCalendarPoint(0, 0).X Then
                        thePanel.Left = GridCalendarPoint(0, 0).X
                    End If
                End If
            End If
        Catch ex As Exception
            Call addError("WeekDlg- panel mouse move click event operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TmpPanel_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        Try
            Call MsgBox("Double click Panel")
        Catch ex As Exception
            Call addError("WeekDlg- panel mouse double click event operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The delete button sits inside the activity panel, so its Parent is the block to remove;
    ''' disposing the panel also removes it from the week panel along with its button and text box.
    ''' </summary>
    Private Sub TmpButton_Click(sender As Object, e As EventArgs)
        Dim tmpBtn As Panel

        Try
            tmpBtn = CType(CType(sender, Button).Parent, Panel)
            If DialogTrueFalse("Confirmez-vous la suppression ?", Nothing) Then
                tmpBtn.Dispose()
            End If
        Catch ex As Exception
            Call addError("WeekDlg- button click event operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the snap grid whenever an hour table changes size, so snapping matches the new
    ''' layout.
    ''' </summary>
    Private Sub HourContent_SizeChanged(sender As Object, e As EventArgs)
        Try
            Call BuildGridLocation(CType(sender, TableLayoutPanel))
        Catch ex As Exception
            Call addError("WeekDlg- resizing Layout operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Creates an activity block over the double-clicked hour label: a blue panel at the snapped
    ''' label position, a small red delete button at its top right, and a text box filling the rest,
    ''' then gives the text box focus.
    ''' </summary>
    Private Sub theDay_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        Dim tmpButton As Button
        Dim newPanel As Panel
        Dim newTxt As TextBox

        Try
            'only the hour content panel could have built the time if double click happenned
            TmpLabel = CType(sender, Label)
            TmpPanel = CType(TmpLabel.Parent, TableLayoutPanel)
            ' The grid is rebuilt before snapping so the new block uses the table's current
            ' layout.
            Call BuildGridLocation(TmpPanel)

            newPanel = New Panel
            newPanel.BackColor = Color.Blue
            newPanel.BorderStyle = BorderStyle.FixedSingle
            ' The label's Left is relative to its table, so the table's Left is added to get a
            ' position in the week panel's coordinates; Top comes from the table alone.
            newPanel.Location = NearMagneticValue(TmpLabel.Left + TmpLabel.Parent.Left, TmpLabel.Parent.Top)
            newPanel.Size = New Size(TmpLabel.Width, TmpLabel.Height)
            ' The block is added to the week panel itself, not to the hour table, so it can be
            ' dragged freely over the grid.
            Me.PanelCalendarWeek.Controls.Add(newPanel)

            AddHandler newPanel.MouseDown, AddressOf TmpPanel_MouseDown
            AddHandler newPanel.MouseUp, AddressOf TmpPanel_MouseUp
            AddHandler newPanel.MouseMove, AddressOf TmpPanel_MouseMove
            AddHandler newPanel.MouseDoubleClick, AddressOf TmpPanel_MouseDoubleClick

            tmpButton = New Button
            If tmpButton IsNot Nothing Then
                newPanel.Controls.Add(tmpButton)
                tmpButton.Text = ""
                tmpButton.BackColor = Color.Red
                tmpButton.FlatStyle = FlatStyle.Popup
                tmpButton.Cursor = Cursors.Hand
                tmpButton.Width = 10
                tmpButton.Height = 5
                tmpButton.Top = 0
                ' Right and Top anchoring keeps the delete button on the top-right corner if the
                ' panel is resized.
                tmpButton.Left = newPanel.Width - tmpButton.Width
                tmpButton.Anchor = AnchorStyles.Right Or AnchorStyles.Top
                Me.ToolTipLanguage.SetToolTip(tmpButton, "Supprime l'activité")
                AddHandler tmpButton.Click, AddressOf TmpButton_Click
            End If

            newTxt = New TextBox
            If newTxt IsNot Nothing Then
                newPanel.Controls.Add(newTxt)
                newTxt.Font = New Font(newTxt.Font.Name, 7)
                newTxt.Multiline = True
                newTxt.ScrollBars = ScrollBars.Vertical
                newTxt.BorderStyle = BorderStyle.None
                ' Starts below the 5-pixel-high delete button so the button stays clickable.
                newTxt.Top = 5
                newTxt.Left = 0
                newTxt.Width = newPanel.Width
                newTxt.Height = newPanel.Height - newTxt.Top
                newTxt.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom

                newPanel.Show()
                newPanel.BringToFront()
                newTxt.Focus()
                newTxt.SelectAll()

                AddHandler newTxt.PreviewKeyDown, AddressOf TmpTxt_PreviewKeyDown
                AddHandler newTxt.MouseDoubleClick, AddressOf TmpTxt_MouseDoubleClick
                AddHandler newTxt.LostFocus, AddressOf TmpTxt_LostFocusManager
                AddHandler newTxt.GotFocus, AddressOf TmpTxt_GotFocusManager
            End If
        Catch ex As Exception
            Call addError("WeekDlg- clicking label content to edit it operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
    'Set the date for each day from the week (Default: Monday)
    Private Sub SetWeekDayDate(ByVal theDayDate As Date)
        ' Places the given date in the column whose button carries the same weekday index and
        ' fills the other columns from it, stores each date as that button's tooltip, borders
        ' today's button, and builds the week label and previous/next tooltips from the first and
        ' last columns.
        Dim tmpDate As Date
        Dim tmpButton As Button = Nothing
        Dim tmpDtLoop As Integer = 0
        Dim tmpDtBtn As Integer = 0
        Dim tmpDtInit As Integer = 0
        Dim I As Integer
        Dim firstDay As Date
        Dim lastDay As Date
        Try
            tmpDate = theDayDate
            LabelWeekInfo.Tag = tmpDate 'store the last day di plan
            ' Fallback start column if no button matches the weekday.
            tmpDtInit = theDayDate.DayOfWeek
            For I = 0 To (Me.TableWeekDay.ColumnCount - 1)
                tmpDtBtn = I
                tmpButton = CType(Me.TableWeekDay.GetControlFromPosition(I, 0), Button)
                If tmpButton IsNot Nothing Then
                    'check if object is not yet Nothing
                    If (CInt(theDayDate.DayOfWeek) + 6) Mod 7 = CInt(Split(tmpButton.Tag.ToString, "]|[")(2)) Then
                        'the refernce start date
                        tmpDtInit = I
                        ' After this exit, tmpDtBtn equals the matching column and is reused below
                        ' as the day offset for the leftmost column.
                        Exit For
                    End If
                End If
            Next
            ' Example with Monday in column 0 and a Wednesday date: the start column is 2, columns
            ' 0 and 1 get the date minus 2 and minus 1, and columns 3 to 6 get plus 1 to plus 4.
            For I = 0 To (Me.TableWeekDay.ColumnCount - 1)
                tmpButton = CType(Me.TableWeekDay.GetControlFromPosition(I, 0), Button)
                ' Resets every column's border so only today's column keeps one.
                tmpButton.FlatAppearance.BorderSize = 0
                Select Case I
                    Case tmpDtInit
                        tmpDate = theDayDate
                    Case Is > tmpDtInit
                        'calculte after
                        tmpDtLoop += 1
                        tmpDate = theDayDate.AddDays(tmpDtLoop)
                    Case Is < tmpDtInit
                        ' do a line break and calculate before
                        tmpDate = theDayDate.AddDays(-tmpDtBtn)
                        tmpDtBtn -= 1
                End Select
                Me.ToolTipLanguage.SetToolTip(tmpButton, tmpDate.ToLongDateString)
                ' Compares short date strings so the time of day plays no part.
                If tmpDate.ToShortDateString = Now().ToShortDateString Then
                    tmpButton.FlatAppearance.BorderSize = 1
                End If
            Next

            ' The first and last dates are read back from the tooltips just set, so this depends
            ' on the long date text parsing with CDate under the current culture.
            firstDay = CDate(ToolTipLanguage.GetToolTip(CType(Me.TableWeekDay.GetControlFromPosition(0, 0), Button)))
            lastDay = CDate(ToolTipLanguage.GetToolTip(CType(Me.TableWeekDay.GetControlFromPosition(Me.TableWeekDay.ColumnCount - 1, 0), Button)))
            Me.LabelWeekInfo.Text = firstDay.Day & " - " & lastDay.ToString("m") & " " & lastDay.Year

            ' The previous and next tooltips are the current range shifted by 7 days each way;
            ' adding 14 here undoes the -7 applied just before.
            firstDay = firstDay.AddDays(-7)
            lastDay = lastDay.AddDays(-7)
            Me.ToolTipLanguage.SetToolTip(Me.ButtonWeekPrevious, firstDay.Day & " - " & lastDay.ToString("m") & " " & lastDay.Year)

            firstDay = firstDay.AddDays(14)
            lastDay = lastDay.AddDays(14)
            Me.ToolTipLanguage.SetToolTip(Me.ButtonWeekNext, firstDay.Day & " - " & lastDay.ToString("m") & " " & lastDay.Year)
        Catch ex As Exception
            Call addError("WeekDlg- setting weekday date operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Colors the columns from the start to the end column held in TableWeekDay.Tag, wrapping past
    ''' the last column when the start is greater than the end, and gives every other column
    ''' defaultColor. Returns True unless an exception stopped it.
    ''' </summary>
    Private Function SetBackColorWeekEnd(newColor As Color) As Boolean
        Dim result As Boolean = False
        Dim retIterationOk As Boolean
        Dim J As Integer
        Dim tmpCtrl As Control
        Dim K As Integer
        Dim tmpCtrl2 As Control
        Try
            retIterationOk = False
            ' The chosen color is kept in the menu Tag so later weekend changes reuse it.
            MenuDayColorWeekEnd.Tag = newColor
            If TableWeekDay.Tag Is Nothing Then
                ' Default span when no Tag was set: start column 6 and end column 0, which wraps
                ' around the row.
                TableWeekDay.Tag = "6]|[0"
            End If
            For J = 0 To (TableWeekDay.ColumnCount - 1)
                tmpCtrl = TableWeekDay.GetControlFromPosition(J, 0)
                If tmpCtrl IsNot Nothing Then
                    'set the first and end week day
                    If J = CInt(Split(TableWeekDay.Tag.ToString, "]|[")(0)) Then
                        retIterationOk = True
                    End If
                    If retIterationOk Then
                        tmpCtrl.BackColor = newColor
                    Else
                        tmpCtrl.BackColor = defaultColor
                    End If
                    If CInt(Split(TableWeekDay.Tag.ToString, "]|[")(1)) = J Then
                        retIterationOk = False
                    End If
                End If
            Next

            ' Example for Tag 6 and 0: the first loop colors column 6 and is still switched on at
            ' the end, so this loop colors columns 0 up to the end column 0.
            If retIterationOk Then ' this means that the start of the week has lower index value that the end of the week
                'in this case update the end of the week with the week start index value
                For K = 0 To CInt(Split(TableWeekDay.Tag.ToString, "]|[")(1))
                    tmpCtrl2 = TableWeekDay.GetControlFromPosition(K, 0)
                    If tmpCtrl2 IsNot Nothing Then
                        tmpCtrl2.BackColor = newColor
                        If CInt(Split(TableWeekDay.Tag.ToString, "]|[")(0)) = K Then 'can stop
                            Exit For
                        End If
                    End If
                Next
            End If

            result = True
        Catch ex As Exception
            Call addError("WeekDlg- setting background weekend color operation failed.|" & ex.Message, False, False)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Colors direct Label and TableLayoutPanel children of the week panel by their Tag read as an
    ''' integer: inside the inclusive start to end range, or outside it when workOut is True. With 7
    ''' and 19, Tags 7 and 19 count as inside and 6 and 20 as outside.
    ''' </summary>
    Private Function SetActivityColor(ByVal theColor As Color, ByVal startWork As Integer, ByVal endWork As Integer, _
                                     Optional ByVal workOut As Boolean = False) As Boolean
        Dim result As Boolean = False
        Dim tmpCtrl As Control
        Try
            ' Returns False when the panel has no children; a Tag that does not convert to an
            ' integer ends the loop in the catch, also returning False.
            If PanelCalendarWeek.Controls.Count > 0 Then
                For Each tmpCtrl In PanelCalendarWeek.Controls
                    If tmpCtrl.Tag IsNot Nothing Then
                        Select Case tmpCtrl.GetType().ToString
                            Case "System.Windows.Forms.Label", "System.Windows.Forms.TableLayoutPanel"
                                If Not workOut Then
                                    If CInt(tmpCtrl.Tag) >= startWork And CInt(tmpCtrl.Tag) <= endWork Then tmpCtrl.BackColor = theColor
                                Else
                                    If CInt(tmpCtrl.Tag) < startWork Or CInt(tmpCtrl.Tag) > endWork Then tmpCtrl.BackColor = theColor
                                End If
                        End Select
                    End If
                Next
                result = True
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting activity color operation failed.|" & ex.Message, False, False)
        End Try
        Return result
    End Function
    'EVENT FUNCTION
    Private Sub CalendarDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
        Catch ex As Exception
            Call addError("WeekDlg- closing window operation failed: " & Me.Name & "|" & ex.Message, False, False)
        End Try
    End Sub
    'Handle Language Change
    Private Sub CalendarDialog_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Any key release goes to the language check, and NotBusy runs in Finally whether it
        ' succeeded or not.
        Try
            If Not CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                'Screen text to check
                Call logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            Call addError("WeekDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            Call NotBusy(False)
        End Try
    End Sub
    'Window loading
    Private Sub CalendarDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Sets up the initial state: the two weekend day buttons, weekend columns 5 and 6, work
        ' hours 7 to 19 and the starting colors, then fills dates, builds the hour view and the
        ' snap grid in that order, since the grid is read from the layout the hour view creates.
        Try
            theMonthCalendar.SetDate(Now())

            ' Each Tag is weekend-start flag, weekend-end flag, weekday index; ButtonDay6 is
            ' flagged as weekend start and ButtonDay7 as weekend end.
            ButtonDay1.Tag = "0]|[0]|[0"
            ButtonDay2.Tag = "0]|[0]|[1"
            ButtonDay3.Tag = "0]|[0]|[2"
            ButtonDay4.Tag = "0]|[0]|[3"
            ButtonDay5.Tag = "0]|[0]|[4"
            ButtonDay6.Tag = "1]|[0]|[5"
            ButtonDay7.Tag = "0]|[1]|[6"
            TableWeekDay.Tag = "5]|[6"
            ' Work hours are kept as text and converted with CInt wherever they are used.
            MenuHourWorkStart.Tag = "7"
            MenuHourWorkEnd.Tag = "19"

            MenuDayColorWeekEnd.Tag = ButtonDay6.BackColor
            MenuHourColorIn.Tag = PanelCalendarWeek.BackColor
            MenuHourColorOut.Tag = ButtonDay6.BackColor

            Call SetBackColorWeekEnd(CType(MenuDayColorWeekEnd.Tag, Color))
            Call SetWeekDayDate(Now())
            'set the hour content'
            BuildHourView(7, 19, 0, 23, 50, 25)
            Call SetGridLocation()
        Catch ex As Exception
            Call addError("WeekDlg- loading weekday calendar operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Records which day button opened the menu and sets the check marks: First when it sits in
    ''' column 0, and the weekend marks from the first two flags of its Tag.
    ''' </summary>
    Private Sub ContextMenuDay_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MenuContextDay.Opening
        Dim mnContextMenu As ContextMenuStrip
        Dim arrayTag() As String
        Try
            mnContextMenu = DirectCast(sender, ContextMenuStrip)
            tmpButtonDay = CType(mnContextMenu.SourceControl, Button)
            If tmpButtonDay.Equals(TableWeekDay.GetControlFromPosition(0, 0)) Then
                MenuDayFirst.Checked = True
            Else
                MenuDayFirst.Checked = False
            End If
            MenuDayStartWeekEnd.Checked = False
            MenuDayEndWeekEnd.Checked = False
            If tmpButtonDay.Tag IsNot Nothing Then
                arrayTag = Split(Me.tmpButtonDay.Tag.ToString, "]|[")
                If arrayTag(0) = "1" Then
                    MenuDayStartWeekEnd.Checked = True
                End If
                If arrayTag(1) = "1" Then
                    MenuDayEndWeekEnd.Checked = True
                End If
            End If
        Catch ex As Exception
            Call addError("WeekDlg- opening context menu day operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Rotates the row so the chosen button moves to column 0 while keeping the order of the
    ''' others; each later column is swapped leftward into the next free slot. Example with columns
    ''' A to G and C chosen: the row becomes C D E F G A B.
    ''' </summary>
    Private Sub MenuDayFirst_Click(sender As Object, e As EventArgs) Handles MenuDayFirst.Click
        Dim tmpFirstCell As Integer
        Dim I, J, K As Integer

        Dim orgControl As Control
        Dim destControl As Control

        Try
            ' Does nothing when the chosen button is already first, since the menu item is then
            ' checked.
            If MenuDayFirst.Checked = False And tmpButtonDay IsNot Nothing Then
                tmpFirstCell = Me.TableWeekDay.GetCellPosition(Me.tmpButtonDay).Column
                ' Move control
                J = 0
                For I = tmpFirstCell To (Me.TableWeekDay.ColumnCount - 1)
                    K = I - 1
                    orgControl = TableWeekDay.GetControlFromPosition(I, 0)
                    Do While K >= J
                        destControl = TableWeekDay.GetControlFromPosition(K, 0)
                        TableWeekDay.SetColumn(orgControl, K)
                        TableWeekDay.SetColumn(destControl, K + 1)
                        K -= 1
                    Loop
                    J += 1
                Next
                ' Weekend columns shift left by tmpFirstCell, wrapping past column 0.
                If TableWeekDay.Tag IsNot Nothing Then
                    ' Example with weekend columns 5 and 6 and the chosen button in column 2 of 7:
                    ' (5 - 2 + 7) Mod 7 = 3 and (6 - 2 + 7) Mod 7 = 4. Adding the column count
                    ' keeps the value from going negative before Mod.
                    TableWeekDay.Tag = ((CInt(Split(TableWeekDay.Tag.ToString, "]|[")(0)) - tmpFirstCell + TableWeekDay.ColumnCount) Mod TableWeekDay.ColumnCount) & "]|[" & _
                                       ((CInt(Split(TableWeekDay.Tag.ToString, "]|[")(1)) - tmpFirstCell + TableWeekDay.ColumnCount) Mod TableWeekDay.ColumnCount)
                End If
                ' Column 0 now holds the chosen button, whose tooltip still has its old date, so
                ' every button keeps the date it had.
                Call SetWeekDayDate(CDate(ToolTipLanguage.GetToolTip(Me.TableWeekDay.GetControlFromPosition(0, 0))))
                BuildHourView(CInt(MenuHourWorkStart.Tag), CInt(MenuHourWorkEnd.Tag), 0, 23, 50, 25)
                'set theMonthCalendar
                Me.theMonthCalendar.FirstDayOfWeek = CType(Split(tmpButtonDay.Tag.ToString, "]|[")(2), Day)
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting first day week operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the chosen button as weekend start, clears the start flag of the button at the old
    ''' start column, moves the start column in TableWeekDay.Tag to the chosen button's column, and
    ''' repaints the weekend.
    ''' </summary>
    Private Sub MenuDayStartWeekEnd_Click(sender As Object, e As EventArgs) Handles MenuDayStartWeekEnd.Click
        Dim P_tmpBtn As Button
        Try
            'Only one cell should be working for starting weekend, find the lastone that is set to 1
            If tmpButtonDay IsNot Nothing Then
                tmpButtonDay.Tag = "1]|[" & Split(tmpButtonDay.Tag.ToString, "]|[")(1) & "]|[" & Split(tmpButtonDay.Tag.ToString, "]|[")(2)
                If TableWeekDay.Tag IsNot Nothing Then
                    ' The previous start button has to be found before TableWeekDay.Tag is
                    ' overwritten on the next lines.
                    P_tmpBtn = CType(TableWeekDay.GetControlFromPosition(CInt(Split(TableWeekDay.Tag.ToString, "]|[")(0)), 0), Button)
                    If P_tmpBtn IsNot tmpButtonDay Then P_tmpBtn.Tag = "0]|[" & Split(P_tmpBtn.Tag.ToString, "]|[")(1) & "]|[" & Split(P_tmpBtn.Tag.ToString, "]|[")(2)
                    TableWeekDay.Tag = Me.TableWeekDay.GetCellPosition(Me.tmpButtonDay).Column & "]|[" & Split(TableWeekDay.Tag.ToString, "]|[")(1)
                    'background color start date
                    If MenuDayColorWeekEnd.Tag Is Nothing Then
                        MenuDayColorWeekEnd.Tag = Color.Indigo
                    End If
                    Call SetBackColorWeekEnd(CType(MenuDayColorWeekEnd.Tag, Color))
                End If
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting start day weekend operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the start handler for the end of the weekend: sets the end flag on the chosen
    ''' button, clears it on the button at the old end column, stores the new end column and
    ''' repaints.
    ''' </summary>
    Private Sub MenuDayEndWeekEnd_Click(sender As Object, e As EventArgs) Handles MenuDayEndWeekEnd.Click
        Dim P_tmpBtn As Button
        Try
            'Only one cell should be working for ending weekend, find the lastone that is set to 1
            If tmpButtonDay IsNot Nothing Then
                tmpButtonDay.Tag = Split(tmpButtonDay.Tag.ToString, "]|[")(0) & "]|[1]|[" & Split(tmpButtonDay.Tag.ToString, "]|[")(2)
                If TableWeekDay.Tag IsNot Nothing Then
                    P_tmpBtn = CType(TableWeekDay.GetControlFromPosition(CInt(Split(TableWeekDay.Tag.ToString, "]|[")(1)), 0), Button)
                    If P_tmpBtn IsNot tmpButtonDay Then P_tmpBtn.Tag = Split(P_tmpBtn.Tag.ToString, "]|[")(0) & "]|[0]|[" & Split(P_tmpBtn.Tag.ToString, "]|[")(2)
                    TableWeekDay.Tag = Split(TableWeekDay.Tag.ToString, "]|[")(0) & "]|[" & Me.TableWeekDay.GetCellPosition(Me.tmpButtonDay).Column
                    'background color start date
                    If MenuDayColorWeekEnd.Tag Is Nothing Then
                        MenuDayColorWeekEnd.Tag = Color.Indigo
                    End If
                    Call SetBackColorWeekEnd(CType(MenuDayColorWeekEnd.Tag, Color))
                End If
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting end day weekend operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the color dialog on the current weekend color; when it returns True, tmpColor is
    ''' applied and SetBackColorWeekEnd stores it in the menu Tag.
    ''' </summary>
    Private Sub MenuDayColorWeekEnd_Click(sender As Object, e As EventArgs) Handles MenuDayColorWeekEnd.Click
        Dim tmpColor As Color
        Try
            If MenuDayColorWeekEnd.Tag Is Nothing Then
                MenuDayColorWeekEnd.Tag = Color.Indigo
            End If
            tmpColor = CType(MenuDayColorWeekEnd.Tag, Color)
            If DialogColorSelection(tmpColor, False) Then
                'set the new color
                Call SetBackColorWeekEnd(tmpColor)
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting weekend color operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The font of the column 0 button seeds the dialog and, once accepted, is given to every day
    ''' button.
    ''' </summary>
    Private Sub MenuDayFont_Click(sender As Object, e As EventArgs) Handles MenuDayFontTitle.Click
        Dim P_tmpFont As Font
        Dim I As Integer
        Try
            P_tmpFont = CType(TableWeekDay.GetControlFromPosition(0, 0), Button).Font
            If DialogFontSelection(P_tmpFont) Then
                'set the same font for all
                For I = 0 To (TableWeekDay.ColumnCount - 1)
                    CType(TableWeekDay.GetControlFromPosition(I, 0), Button).Font = P_tmpFont
                Next
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting weekend font operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog's upper bound is one below the work end hour, so start stays below end; with end
    ''' 19 the start can be 0 to 18. The hour view is rebuilt only when the dialog returns True.
    ''' </summary>
    Private Sub MenuHourWorkStart_Click(sender As Object, e As EventArgs) Handles MenuHourWorkStart.Click
        Dim tmpValue As Integer
        Try
            If MenuHourWorkStart.Tag Is Nothing Then MenuHourWorkStart.Tag = "7"
            If MenuHourWorkEnd.Tag Is Nothing Then MenuHourWorkEnd.Tag = "19"
            tmpValue = CInt(MenuHourWorkStart.Tag)
            If DialogValue(tmpValue, Nothing, Nothing, tmpValue, 0, CInt(MenuHourWorkEnd.Tag) - 1) Then
                MenuHourWorkStart.Tag = tmpValue.ToString
                BuildHourView(CInt(MenuHourWorkStart.Tag), CInt(MenuHourWorkEnd.Tag), 0, 23, 50, 25)
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting work start hour operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The lower bound is one above the work start hour and the upper bound is 23, so end stays
    ''' after start; with start 7 the end can be 8 to 23.
    ''' </summary>
    Private Sub MenuHourWorkEnd_Click(sender As Object, e As EventArgs) Handles MenuHourWorkEnd.Click
        Dim tmpValue As Integer
        Try

            If MenuHourWorkStart.Tag Is Nothing Then MenuHourWorkStart.Tag = "7"
            If MenuHourWorkEnd.Tag Is Nothing Then MenuHourWorkEnd.Tag = "19"
            tmpValue = CInt(MenuHourWorkEnd.Tag)
            If DialogValue(tmpValue, Nothing, Nothing, tmpValue, CInt(MenuHourWorkStart.Tag) + 1, 23) Then
                MenuHourWorkEnd.Tag = tmpValue.ToString
                BuildHourView(CInt(MenuHourWorkStart.Tag), CInt(MenuHourWorkEnd.Tag), 0, 23, 50, 25)
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting work end hour operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen color and applies it to controls whose hour Tag lies within the work
    ''' hours.
    ''' </summary>
    Private Sub MenuHourColorIn_Click(sender As Object, e As EventArgs) Handles MenuHourColorIn.Click
        Dim tmpColor As Color
        Try
            If MenuHourColorIn.Tag Is Nothing Then MenuHourColorIn.Tag = Color.White
            tmpColor = CType(MenuHourColorIn.Tag, Color)
            If DialogColorSelection(tmpColor, False) Then
                MenuHourColorIn.Tag = tmpColor
                Call SetActivityColor(tmpColor, CInt(MenuHourWorkStart.Tag), CInt(MenuHourWorkEnd.Tag))
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting high work color period operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen color and applies it to controls whose hour Tag lies outside the work
    ''' hours.
    ''' </summary>
    Private Sub MenuHourColorOut_Click(sender As Object, e As EventArgs) Handles MenuHourColorOut.Click
        Dim tmpColor As Color
        Try
            If MenuHourColorOut.Tag Is Nothing Then MenuHourColorOut.Tag = Color.LightBlue
            tmpColor = CType(MenuHourColorOut.Tag, Color)
            If DialogColorSelection(tmpColor, False) Then
                MenuHourColorOut.Tag = tmpColor
                Call SetActivityColor(tmpColor, CInt(MenuHourWorkStart.Tag), CInt(MenuHourWorkEnd.Tag), True)
            End If
        Catch ex As Exception
            Call addError("WeekDlg- setting low work color period operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The first direct Label child of the week panel seeds the font dialog; if it is cancelled the
    ''' loop ends with nothing changed, otherwise that label and every later one get the chosen
    ''' font.
    ''' </summary>
    Private Sub MenuHourFontTitle_Click(sender As Object, e As EventArgs) Handles MenuHourFontTitle.Click
        Dim tmpFont As Font
        Dim tmpCtrl As Control
        Dim retIterationOk As Boolean
        Try
            tmpFont = Nothing
            retIterationOk = False
            For Each tmpCtrl In PanelCalendarWeek.Controls()
                Select Case tmpCtrl.GetType().ToString
                    Case "System.Windows.Forms.Label"
                        If Not retIterationOk Then
                            'Initialisation
                            retIterationOk = True
                            tmpFont = tmpCtrl.Font
                            If Not DialogFontSelection(tmpFont) Then
                                'Nobody allow to change font through dialog: exit
                                Exit For
                            End If
                        End If
                        'except instruction run only for the remaining control
                        If retIterationOk Then 'for all the label controls
                            'set the same font for all
                            tmpCtrl.Font = tmpFont
                        End If
                End Select
            Next
        Catch ex As Exception
            Call addError("WeekDlg- setting font hour list operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The day before column 0 is the last day of the previous week; SetWeekDayDate places it in
    ''' its own weekday column, so the whole previous week is shown, and the month calendar is moved
    ''' to match.
    ''' </summary>
    Private Sub ButtonWeekPrevious_Click(sender As Object, e As EventArgs) Handles ButtonWeekPrevious.Click
        Dim firstDay As Date
        Try
            firstDay = CDate(ToolTipLanguage.GetToolTip(CType(Me.TableWeekDay.GetControlFromPosition(0, 0), Button)))
            Call SetWeekDayDate(firstDay.AddDays(-1))
            theMonthCalendar.SetDate(firstDay.AddDays(-1))
        Catch ex As Exception
            Call addError("WeekDlg- moving to previous week operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The day after the last column starts the next week and is placed in its own column, and the
    ''' month calendar follows it.
    ''' </summary>
    Private Sub ButtonWeekNext_Click(sender As Object, e As EventArgs) Handles ButtonWeekNext.Click
        Dim lastDay As Date
        Try
            lastDay = CDate(ToolTipLanguage.GetToolTip(CType(Me.TableWeekDay.GetControlFromPosition(Me.TableWeekDay.ColumnCount - 1, 0), Button)))
            Call SetWeekDayDate(lastDay.AddDays(1))
            theMonthCalendar.SetDate(lastDay.AddDays(1))
        Catch ex As Exception
            Call addError("WeekDlg- moving to next week operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' 255 is the expanded splitter distance; any other distance is taken as collapsed, so a click
    ''' expands it back to 255 and shows the calendar, while a click at 255 shrinks it to the
    ''' button's width and hides the calendar.
    ''' </summary>
    Private Sub ButtonCollapseExpandCalendar_Click(sender As Object, e As EventArgs) Handles ButtonCollapseExpandCalendar.Click
        Try
            Select Case SplitCalendar.SplitterDistance
                Case 255
                    ButtonCollapseExpandCalendar.ImageKey = "SplitRight"
                    SplitCalendar.SplitterDistance = ButtonCollapseExpandCalendar.Width
                    theMonthCalendar.Visible = False
                Case Else
                    ButtonCollapseExpandCalendar.ImageKey = "SplitLeft"
                    SplitCalendar.SplitterDistance = 255
                    theMonthCalendar.Visible = True
            End Select
        Catch ex As Exception
            Call addError("WeekDlg- setting month calendar view operation failed: " & _
                          ButtonCollapseExpandCalendar.ImageKey & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the week that holds the first selected date.
    ''' </summary>
    Private Sub theMonthCalendar_DateSelected(sender As Object, e As DateRangeEventArgs) Handles theMonthCalendar.DateSelected
        Try
            Call SetWeekDayDate(e.Start)
        Catch ex As Exception
            Call addError("WeekDlg- selecting calendar month operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Scrolling moves the hour tables inside the panel, so the snap grid is rebuilt to keep
    ''' dragged blocks aligned.
    ''' </summary>
    Private Sub PanelCalendarWeek_Scroll(sender As Object, e As ScrollEventArgs) Handles PanelCalendarWeek.Scroll
        Try
            Call SetGridLocation()
        Catch ex As Exception
            Call addError("WeekDlg- scrolling week view operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
End Class
