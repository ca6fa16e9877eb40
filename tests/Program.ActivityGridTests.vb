Imports System.IO
Imports System.Windows.Forms
Imports InstantQuantifier
Imports Xunit
Imports A = Tests.ActivityTests

''' <summary>
''' The activity grid, table and statistics jobs run from the program, on a database built by
''' ActivityTests.NewProgram in a temp folder; modal dialogs are answered by a timer.
''' </summary>
Public Class ActivityGridTests
    Implements IDisposable

    ''' <summary>
    ''' This provides the program builder and its temp folder; both are released in Dispose.
    ''' </summary>
    Private ReadOnly act As New ActivityTests()
    ''' <summary>
    ''' The "N" format gives 32 hex digits without hyphens for a unique CSV name.
    ''' </summary>
    Private ReadOnly csv As String = Path.Combine(Path.GetTempPath(), "iq-grid-" & Guid.NewGuid().ToString("N") & ".csv")

    Public Sub Dispose() Implements IDisposable.Dispose
        act.Dispose()
        File.Delete(csv)
    End Sub

    ''' <summary>A database with one table holding a 09:30 meeting (finished) and a 14:00 dev task.</summary>
    Private Function TwoActivities() As InstantForm
        Dim p = act.NewProgram()
        ' Selecting the user's own table loads its grid, so the activities added next land in that
        ' table.
        p.TreeViewActivity.SelectedNode = A.OwnTable(p)
        A.AddActivity(p, A.Fill(#2024-03-04#, "1", "30", "09:30", "Meeting", "budget review", 2))
        A.AddActivity(p, A.Fill(#2024-03-05#, "0", "45", "14:00", "Dev", "parser fix"))
        Return p
    End Function

    Private Shared Function Saved(p As InstantForm) As String
        ' defaultMainDir is concatenated directly, so it must already end with a path separator.
        Return File.ReadAllText(p.defaultMainDir & "Activities.xml")
    End Function

    ''' <summary>
    ''' Exactly one row is left selected, because the duplicate, delete and search handlers act on
    ''' the selection.
    ''' </summary>
    Private Shared Sub Select1(grid As DataGridView, index As Integer)
        For Each r As DataGridViewRow In grid.Rows
            r.Selected = (r.Index = index)
        Next
    End Sub

    <Fact>
    Public Sub GridExportedAsCsvIsImportedBackThroughTheOptionsAndSaved()
        Dim p = TwoActivities()
        ' Yes answers the first prompt, then the CSV path answers the save dialog.
        Using Answers(Yes, FileAnswer(csv))
            A.Run(p, "ToolActivityExport_Click", Nothing, EventArgs.Empty)
        End Using
        Dim lines = File.ReadAllLines(csv)
        Assert.Equal("Date;Time;Type;Customer;Partner;Project;Status;Note", lines(0))
        ' One header line plus one line per activity gives three lines.
        Assert.Equal(3, lines.Length)

        ' Emptying the grid first proves that the rows come back from the file.
        p.DataGridActivity.Rows.Clear()
        Using Answers(Sub(f)
                          Assert.IsType(Of LibraryGlobal.ImportOptionDialog)(f)
                          Find(Of TextBox)(f, "TextSourceFile").Text = csv
                          Find(Of RadioButton)(f, "RadioButtonCSV").Checked = True
                          Find(Of TextBox)(f, "TextCSVvalue").Text = ";"
                          Find(Of CheckBox)(f, "CheckBoxHeader").Checked = True
                          Find(Of Button)(f, "ButtonOK").Enabled = True
                          Find(Of Button)(f, "ButtonOK").PerformClick()
                      End Sub)
            A.Run(p, "ToolActivityImport_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(2, p.DataGridActivity.Rows.Count)
        ' Column 7 holds the note, and the rows keep the file's order.
        Assert.Equal("budget review", p.DataGridActivity.Rows(0).Cells(7).Value)
        ' Column 1 shows the duration built from the hour and minute fields, "0" and "45" here, as
        ' hh:mm.
        Assert.Equal("00:45", p.DataGridActivity.Rows(1).Cells(1).Value)
        ' The import also writes the activity file.
        Assert.Contains("parser fix", Saved(p))
    End Sub

    <Fact>
    Public Sub SearchSelectsTheRowPickedInTheResults()
        Dim p = TwoActivities()
        ' Row 0 is selected first, so the final check shows the search moved the selection to the
        ' other row.
        Select1(p.DataGridActivity, 0)
        Using Answers(Sub(f)
                          Dim s = CType(f, LibraryGlobal.GridViewSearchDialog)
                          Find(Of TextBox)(f, "TextBoxSearched").Text = "parser"
                          Find(Of Button)(f, "OK_Button").PerformClick()
                          ' Only the Dev row's note contains "parser".
                          Assert.Equal(1, s.DataGVresult.Rows.Count)
                          ' This simulates a left double-click on the first cell of the first
                          ' result row.
                          A.Run(s, "DataGVresult_CellMouseDoubleClick", s.DataGVresult, New DataGridViewCellMouseEventArgs(0, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
                      End Sub)
            A.Run(p, "ButtonActivitySearch_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(1, p.DataGridActivity.SelectedRows.Count)
        Assert.Equal("parser fix", p.DataGridActivity.SelectedRows(0).Cells(7).Value)
    End Sub

    <Fact>
    Public Sub CalendarViewOpensOnTheCurrentWeek()
        Dim p = TwoActivities()
        Dim week As String = Nothing
        Using Answers(Sub(f)
                          week = Find(Of Label)(f, "LabelWeekInfo").Text
                          f.DialogResult = DialogResult.OK
                      End Sub)
            A.Run(p, "ButtonActivityCalendarVue_Click", Nothing, EventArgs.Empty)
        End Using
        ' DayOfWeek counts from Sunday as 0, so (d + 6) Mod 7 gives the days since Monday:
        ' Wednesday (3) gives 2, Sunday (0) gives 6.
        Dim monday = Today.AddDays(-((Today.DayOfWeek + 6) Mod 7))
        ' The label shows Monday's day number, a dash, Sunday's month-day text and Sunday's year.
        Assert.Equal(monday.Day & " - " & monday.AddDays(6).ToString("m") & " " & monday.AddDays(6).Year, week)
    End Sub

    <Fact>
    Public Sub HiddenColumnIsKeptInTheTableNodeAndShownAgainOnReturn()
        Dim p = TwoActivities()
        Dim table = A.OwnTable(p)
        ' at the window's default size a click on the Columns arrow opens its drop-down
        Dim arrow As Drawing.Rectangle = p.ButtonActivityOption.Bounds
        ' The point is 3 pixels inside the right edge, halfway down, which is on the split
        ' button's arrow.
        Dim onArrow As New MouseEventArgs(MouseButtons.Left, 1, arrow.Right - 3, arrow.Top + arrow.Height \ 2, 0)
        ' The move comes before the press so the tool strip registers the hover before the press
        ' arrives.
        A.Run(p.ToolActivity, "OnMouseMove", onArrow)
        A.Run(p.ToolActivity, "OnMouseDown", onArrow)
        Assert.True(p.ButtonActivityOption.DropDown.Visible)
        p.ButtonActivityOption.HideDropDown()
        A.Run(p, "ButtonActivityOptionNote_Click", Nothing, EventArgs.Empty)
        A.Run(p, "ButtonActivityOptionPartner_Click", Nothing, EventArgs.Empty)
        Assert.False(p.DataGridActivity.Columns(7).Visible)
        ' The table node's Tag keeps five column-visibility flags joined by "]|[", two of them now
        ' False.
        Assert.Equal("True]|[False]|[True]|[True]|[False", table.Tag)

        ' Selecting the parent and then the table again reloads the grid, so visibility must come
        ' back from the Tag.
        p.TreeViewActivity.SelectedNode = table.Parent
        p.TreeViewActivity.SelectedNode = table
        Assert.False(p.DataGridActivity.Columns(4).Visible)
        Assert.False(p.DataGridActivity.Columns(7).Visible)
        Assert.True(p.DataGridActivity.Columns(3).Visible)
        Assert.Equal(2, p.DataGridActivity.Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateDeleteAndClearChangeTheRowsTheCountAndTheSavedFile()
        Dim p = TwoActivities()
        Dim grid = p.DataGridActivity
        Select1(grid, 0)
        A.Run(p, "ButtonActivityDuplicate_Click", Nothing, EventArgs.Empty)
        ' The copy is appended at the end, so it is row 2, and the count label follows.
        Assert.Equal(3, grid.Rows.Count)
        Assert.Equal("3", p.LabelActivityCount.Text)
        Assert.Equal("budget review", grid.Rows(2).Cells(7).Value)
        ' The duration cell's Tag keeps the start time of the copied activity.
        Assert.Equal("09:30", grid.Rows(2).Cells(1).Tag)

        ' the finished status colours every cell of its row; the row without a status keeps none
        Dim colour = Function(r As Integer)
                         ' The event is for column 2 of row r with a fresh style, so any BackColor
                         ' it ends up with was set by the handler.
                         Dim e As New DataGridViewCellFormattingEventArgs(2, r, "", GetType(String), New DataGridViewCellStyle())
                         A.Run(p, "DataGridActivity_CellFormatting", grid, e)
                         Return e.CellStyle.BackColor
                     End Function
        ' Row 2 is the copy of the finished meeting, so it gets the finished colour.
        Assert.Equal(LibraryOffice.OutlookLib.colorFinish, colour(2))
        Assert.Equal(LibraryOffice.OutlookLib.colorNoColor, colour(1))

        ' Index 1 is now the Dev row.
        Select1(grid, 1)
        Using Answers(Yes)
            A.Run(p, "ButtonActivityDelete_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(2, grid.Rows.Count)
        Assert.Equal("2", p.LabelActivityCount.Text)
        ' The deletion reaches the saved file without a separate save.
        Assert.DoesNotContain("parser fix", Saved(p))

        ' No leaves the rows, Yes clears them
        Using Answers(Sub(f) f.DialogResult = DialogResult.No)
            A.Run(p, "ButtonActivityClear_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(2, grid.Rows.Count)
        Using Answers(Yes)
            A.Run(p, "ButtonActivityClear_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(0, grid.Rows.Count)
        Assert.Equal("0", p.LabelActivityCount.Text)
        Assert.DoesNotContain("budget review", Saved(p))
    End Sub

    <Fact>
    Public Sub TableRenamedMadePrivateThenDeletedInTheTreeAndTheFile()
        Dim p = TwoActivities()
        Dim table = A.OwnTable(p)
        p.TextActivityTitle.Text = "Renamed table"
        A.Run(p, "TextActivityTitle_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
        Assert.Equal("Renamed table", table.Text)
        ' Enter in the title box renames the tree node and writes the new name to the file.
        Assert.Contains("Renamed table", Saved(p))

        ' The option toggles: the first click marks the table private and checks the button, and
        ' the second click restores the plain image key.
        A.Run(p, "ActivityBaseButtonOptionPublic_Click", Nothing, EventArgs.Empty)
        Assert.Equal("OwnPrivate", table.ImageKey)
        Assert.True(p.ActivityBaseButtonOptionPublic.Checked)
        Assert.Contains("OwnPrivate", Saved(p))
        A.Run(p, "ActivityBaseButtonOptionPublic_Click", Nothing, EventArgs.Empty)
        Assert.Equal("Own", table.ImageKey)

        Using Answers(Yes)
            A.Run(p, "ActivityBaseButtonDelete_Click", Nothing, EventArgs.Empty)
        End Using
        ' A node removed from its tree has no TreeView.
        Assert.Null(table.TreeView)
        Assert.DoesNotContain("Renamed table", Saved(p))
        ' Deleting the table also removes its activities from the file.
        Assert.DoesNotContain("budget review", Saved(p))
    End Sub

    <Fact>
    Public Sub EmptyTitleOrTakenTitleIsRefusedWithTheProgramsMessage()
        Dim p = TwoActivities()
        Dim table = A.OwnTable(p)
        Dim said As New List(Of String)
        ' Each form shown has its title recorded and is closed with OK.
        Dim say As Action(Of Form) = Sub(f)
                                         said.Add(f.Text)
                                         f.DialogResult = DialogResult.OK
                                     End Sub
        p.TextActivityTitle.Text = ""
        Using Answers(say)
            A.Run(p, "TextActivityTitle_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
        End Using
        ' The empty title produces exactly one message, and the table keeps its name.
        Assert.Single(said)
        Assert.NotEqual("", table.Text)

        ' the title of another table is taken
        p.TreeViewActivity.SelectedNode = table.Parent
        Using Answers(Sub(f)
                          Find(Of TextBox)(f, "TextInfo").Text = "Other"
                          f.DialogResult = DialogResult.OK
                      End Sub)
            A.Run(p, "ActivityBaseButtonAdd_Click", Nothing, EventArgs.Empty)
        End Using
        p.TreeViewActivity.SelectedNode = table
        p.TextActivityTitle.Text = "Other"
        Using Answers(say)
            A.Run(p, "TextActivityTitle_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
        End Using
        ' One more message, and the name is kept, so a title taken by a sibling is refused too.
        Assert.Equal(2, said.Count)
        Assert.NotEqual("Other", table.Text)
    End Sub

    <Fact>
    Public Sub UnknownUsersFileIsShownReadOnlyThenRegisteredAsAnAccount()
        Dim p = TwoActivities()
        ' The copy is an activity file for a user who has no account.
        File.Copy(p.defaultMainDir & "Activities.xml", p.defaultMainDir & "Activity-bob.xml")
        Dim main = A.OwnTable(p).Parent
        A.Run(p, "AddUserDataInTree", main)
        Dim bob = main.Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "ActivityRecord").Nodes(0)
        ' UserError marks a file whose user has no account.
        Assert.Equal("UserError", bob.ImageKey)

        p.TreeViewActivity.SelectedNode = bob
        Assert.Equal(2, p.DataGridActivity.Rows.Count)
        ' The unregistered user's table opens read-only, with no Add button shown.
        Assert.True(p.DataGridActivity.ReadOnly)
        Assert.False(p.ButtonActivityAdd.Visible)
        Assert.Equal("OwnRead", bob.Nodes(0).ImageKey)
        Assert.True(p.ActivityBaseButtonUserAdd.Enabled)

        Using Answers(Yes)
            A.Run(p, "ActivityBaseButtonUserAdd_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal("User", bob.ImageKey)
        ' SubItems(1) of an account item holds the user name.
        Assert.Contains(p.ListViewAccount.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(1).Text = "bob")
        ' The account file is the XML file whose name does not start with "Activit", which rules
        ' out both kinds of activity file.
        Assert.Contains("bob", File.ReadAllText(Directory.GetFiles(p.defaultMainDir, "*.xml").First(Function(f) Not Path.GetFileName(f).StartsWith("Activit"))))

        ' the administrator's statistics count every user's activities
        p.TreeViewDatabase.SelectedNode = p.TreeViewDatabase.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "Stat")
        ' Selecting the database tree's Stat node switches to the statistics tab.
        Assert.Same(p.TabPageStat, p.TabControlMain.SelectedTab)
        Assert.Contains(p.ListUserStatType.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "Meeting" AndAlso i.SubItems(1).Text = "1")
    End Sub

    <Fact>
    Public Sub WithoutAutoSaveChangesWaitForSaveAfterTheUnsavedAlert()
        Dim p = act.NewProgram()
        p.DatabaseOptionCheckAutoSaving.Checked = False
        ' The option change only takes effect through the OK handler.
        A.Run(p, "DatabaseOptionButtonOk_Click", Nothing, EventArgs.Empty)
        p.TreeViewActivity.SelectedNode = A.OwnTable(p)
        Assert.True(p.ButtonActivitySave.Visible)

        Dim alerts As Integer = 0
        ' The first answer fills the add dialog; the second counts the unsaved-changes alert and
        ' closes it.
        Using Answers(A.Fill(#2024-03-04#, "1", "0", "09:00", "Meeting", "not yet saved"), Sub(f)
                                                                                                alerts += 1
                                                                                                f.DialogResult = DialogResult.OK
                                                                                            End Sub)
            A.Run(p, "ButtonActivityAdd_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(1, alerts)
        ' The change is only pending: Save is enabled and the file does not have the new entry
        ' yet.
        Assert.True(p.ButtonActivitySave.Enabled)
        Assert.DoesNotContain("not yet saved", Saved(p))

        A.Run(p, "ButtonActivityRecord_Click", Nothing, EventArgs.Empty)
        Assert.Contains("not yet saved", Saved(p))
    End Sub

    <Fact>
    Public Sub StatisticsTabsFillTheirListsAndExportTheShownOne()
        Dim p = TwoActivities()
        ' This is the Stat node of the activity tree, not the one in the database tree.
        p.TreeViewActivity.SelectedNode = p.TreeViewActivity.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "Stat")
        p.TabUserStatActivitiesResult.SelectedTab = p.TabStatActivitiesTop
        ' Two activity types give two top-list entries, and no activity has a customer.
        Assert.Equal(2, p.ListTopTen.Items.Count)
        p.TabUserStatActivitiesResult.SelectedTab = p.TabStatActivitiesCustomer
        Assert.Equal(0, p.ListUserStatCustomer.Items.Count)
        p.TabUserStatActivitiesResult.SelectedTab = p.TabStatActivitiesType

        Using Answers(FileAnswer(csv))
            A.Run(p, "ButtonUserStatExport_Click", Nothing, EventArgs.Empty)
        End Using
        Dim lines = File.ReadAllLines(csv)
        ' Each line holds type, count, hh:mm total and share. The meeting's 90 minutes out of 135
        ' in all give 66.7%, and Dev's 45 give 33.3%.
        Assert.Contains("Meeting;1;01:30;66.7%", lines)
        Assert.Contains("Dev;1;00:45;33.3%", lines)

        ' hide data collapses the list, hide chart then brings it back and collapses the chart
        A.Run(p, "ButtonUserStatOptionHideData_Click", Nothing, EventArgs.Empty)
        Assert.True(p.SplitContainerUserStatType.Panel1Collapsed)
        A.Run(p, "ButtonUserStatOptionHideChart_Click", Nothing, EventArgs.Empty)
        Assert.True(p.SplitContainerUserStatType.Panel2Collapsed)
        Dim legend = p.ChartUserStatType.Series(0).IsVisibleInLegend
        A.Run(p, "ButtonUserStatOptionLegend_Click", Nothing, EventArgs.Empty)
        ' Each Legend click flips whether the first series appears in the legend.
        Assert.NotEqual(legend, p.ChartUserStatType.Series(0).IsVisibleInLegend)
    End Sub

End Class
