Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports InstantQuantifier
Imports Xunit

''' <summary>
''' The activity jobs run from the program: a database is built in a temp folder by NewDataBase
''' (its folder and password dialogs answered), then the activity handlers are called as the
''' buttons call them, each modal dialog answered by a timer.
''' </summary>
Public Class ActivityTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder under the temp path, unique per test-class instance, so tests never share a
    ''' database. It ends with the separator so file names can be appended directly, as in dir &amp;
    ''' "Activities.xml".
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "iq-act-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' Every form built by NewProgram is recorded here so Dispose can hide and dispose it, even
    ''' when a test fails halfway.
    ''' </summary>
    Private ReadOnly opened As New List(Of InstantForm)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In opened
            f.Hide()
            f.Dispose()
        Next
        ' Any failure to delete the folder is swallowed, so cleanup never turns a finished test
        ' into a failure.
        Try
            Directory.Delete(dir, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Invokes a member by name, including non-public ones, on the runtime type of target. It takes
    ''' the first method that has at least as many parameters as args. With no args, it takes only a
    ''' method whose parameters are all optional, which includes a parameterless one. First throws
    ''' if nothing matches.
    ''' </summary>
    Friend Shared Function Run(target As Object, name As String, ParamArray args() As Object) As Object
        Dim m = target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
            First(Function(x) x.Name = name AndAlso x.GetParameters().Length >= args.Length AndAlso
                      (args.Length > 0 OrElse x.GetParameters().All(Function(a) a.IsOptional)))
        Dim full(m.GetParameters().Length - 1) As Object
        For i As Integer = 0 To full.Length - 1
            ' Trailing parameters not supplied take their declared defaults. For example, a
            ' three-parameter method called with (True, "Setting") receives True, "Setting" and
            ' the third parameter's default.
            full(i) = If(i < args.Length, args(i), m.GetParameters()(i).DefaultValue)
        Next
        Return m.Invoke(target, full)
    End Function

    Friend Shared Sub Click(f As Form, text As String)
        ' The controls named OK_Button come first in the sequence, and a control with that name
        ' satisfies the predicate. So whenever an OK_Button exists it is clicked, whatever text
        ' was asked for; the text is matched only when no such button is present.
        f.Controls.Find("OK_Button", True).Concat(AllControls(f)).
            OfType(Of Button)().First(Function(b) b.Text = text OrElse b.Name = "OK_Button").PerformClick()
    End Sub

    ''' <summary>New database in dir with no password, as File/New does; two types in the settings.</summary>
    Friend Function NewProgram() As InstantForm
        ' The folder must exist before NewDataBase runs, because defaultMainDir below points at
        ' it.
        Directory.CreateDirectory(dir)
        Dim p As New InstantForm()
        opened.Add(p)
        p.Show()
        p.defaultMainDir = dir
        ' The first dialog is confirmed with OK and the second is cancelled; the summary above
        ' relies on that cancel to give a database without a password.
        Using Answers(Sub(f) Click(f, "OK"), Cancel)
            Assert.True(CBool(Run(p, "NewDataBase")))
        End Using
        ' The type list gets two entries, each with a short code in its sub-item. Fill later
        ' selects "Meeting" and "Dev", so both types must exist before any activity is added.
        p.ListSetDefaultType.Items.Add("Meeting").SubItems.Add("M")
        p.ListSetDefaultType.Items.Add("Dev").SubItems.Add("D")
        Run(p, "AddSettingValuesInTree", True, "Setting")
        Return p
    End Function

    Friend Shared Function OwnTable(p As InstantForm, Optional text As String = Nothing) As TreeNode
        ' Looks under the first root for the child whose image key is "Main", then returns its
        ' first child whose image key starts with "Own". When text is given, that child's text
        ' must also match. It throws when no node fits.
        Dim main = p.TreeViewActivity.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "Main")
        Return main.Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey.StartsWith("Own") AndAlso (text Is Nothing OrElse n.Text = text))
    End Function

    ''' <summary>Fills the activity dialog: date, duration h:m, start, type, note.</summary>
    Friend Shared Function Fill(day As Date, h As String, m As String, start As String, type As String, note As String, Optional status As Integer = 0) As Action(Of Form)
        ' Returns a closure rather than acting directly, so it can be handed over as a dialog
        ' answer. It runs only once the activity dialog is up. OK is clicked last so every field
        ' is set before the dialog checks them.
        Return Sub(f)
                   Dim a = CType(f, ActivityForm)
                   a.DateTimeActivity.Value = day
                   a.TextActivityHour.Text = h
                   a.TextActivityMinute.Text = m
                   a.TextActivityStart.Text = start
                   a.ListActivityType.SelectedItem = type
                   a.ListActivityStatus.SelectedIndex = status
                   a.TextActivityNote.Text = note
                   a.OK_Button.PerformClick()
               End Sub
    End Function

    Friend Shared Sub AddActivity(p As InstantForm, fillIt As Action(Of Form))
        Using Answers(fillIt, Ok)
            ' The handler receives Nothing as its sender, so it must not depend on which button
            ' raised it.
            Run(p, "ButtonActivityAdd_Click", Nothing, EventArgs.Empty)
        End Using
    End Sub

    <Fact>
    Public Sub ActivityAddedThroughTheDialogIsSavedAndReadBackAfterReopening()
        Dim p = NewProgram()
        p.TreeViewActivity.SelectedNode = OwnTable(p)
        ' the customer list is empty: "+" adds the typed customer and selects it
        AddActivity(p, Sub(f)
                           ' This inner answer handles the customer dialog opened by "+". The
                           ' customer therefore exists in the list before Fill sets the other
                           ' fields and clicks OK on the same form.
                           Using Answers(Sub(d)
                                             Find(Of TextBox)(d, "TextInfo").Text = "Acme"
                                             d.DialogResult = DialogResult.OK
                                         End Sub)
                               CType(f, ActivityForm).ButtonAddCustomer.PerformClick()
                           End Using
                           ' Fill is applied straight to the open form here, not queued as an
                           ' answer; status index 2 is expected back as the Tag "2" in column 6.
                           Fill(#2024-03-04#, "1", "30", "09:30", "Meeting", "first meeting", 2)(f)
                       End Sub)

        Assert.Equal(1, p.DataGridActivity.Rows.Count)
        Dim row = p.DataGridActivity.Rows(0)
        ' Column 0 shows the date as yyyy/MM/dd, and column 1 shows the duration zero-padded: 1 h
        ' 30 min gives "01:30".
        Assert.Equal(Format(#2024-03-04#, "yyyy/MM/dd"), row.Cells(0).Value)
        Assert.Equal("01:30", row.Cells(1).Value)
        Assert.Equal("Meeting", row.Cells(2).Value)
        Assert.Equal("Acme", row.Cells(3).Value)
        Assert.Equal("2", row.Cells(6).Tag)
        Assert.Equal("1", p.LabelActivityCount.Text)
        ' The note is already in Activities.xml right after the dialog closes, without any
        ' explicit save.
        Assert.Contains("first meeting", File.ReadAllText(dir & "Activities.xml"))

        ' File/Close, then open the folder again and log in as the administrator
        Using Answers(Yes)
            Run(p, "CloseDataBase")
        End Using
        Dim q = p
        Using Answers(Sub(f)
                          ' The user name typed is message 75 of the language manager. No password
                          ' is typed, since the database was made without one.
                          f.Controls.Find("UsernameTextBox", True)(0).Text = LibraryGlobal.LanguageMgnt.GetMessage(75, Nothing)
                          f.DialogResult = DialogResult.OK
                      End Sub)
            Assert.True(CBool(Run(q, "OpenDataBase", dir)))
        End Using
        q.TreeViewActivity.SelectedNode = OwnTable(q)
        Assert.Equal(1, q.DataGridActivity.Rows.Count)
        Assert.Equal("first meeting", q.DataGridActivity.Rows(0).Cells(7).Value)
        ' After reopening, column 7 holds the note and column 1's Tag keeps the start time, while
        ' its value shows the duration.
        Assert.Equal("09:30", q.DataGridActivity.Rows(0).Cells(1).Tag)
    End Sub

    ''' <summary>
    ''' Flattens each statistics row into its sub-item texts joined by "|", so a row compares as one
    ''' string such as "Meeting|2|02:30|83.3%".
    ''' </summary>
    Private Shared Function StatRows(p As InstantForm) As List(Of String)
        Return p.ListUserStatType.Items.Cast(Of ListViewItem)().
            Select(Function(x) String.Join("|", x.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(y) y.Text))).ToList()
    End Function

    <Fact>
    Public Sub StatisticsSumHoursAndPercentsPerTypeAndFollowThePeriodAndAmPmFilters()
        Dim p = NewProgram()
        p.TreeViewActivity.SelectedNode = OwnTable(p)
        AddActivity(p, Fill(#2024-03-04#, "1", "30", "09:30", "Meeting", "a"))
        AddActivity(p, Fill(#2024-03-05#, "0", "30", "14:00", "Dev", "b"))
        AddActivity(p, Fill(#2024-03-10#, "1", "0", "15:00", "Meeting", "c"))

        ' the Stat node of the activity tree: the table is chosen, the type tab is filled
        p.TreeViewActivity.SelectedNode = p.TreeViewActivity.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "Stat")
        Dim rows = StatRows(p)
        ' Meeting is 1:30 + 1:00 = 150 min and Dev is 30 min, out of 180 in all. 150/180 gives
        ' 83.3% and 30/180 gives 16.7%, and the total row reads 3|03:00|100%.
        Assert.Equal("Meeting|2|02:30|83.3%", rows(0))
        Assert.Equal("Dev|1|00:30|16.7%", rows(1))
        Assert.Contains(rows, Function(r) r.EndsWith("|3|03:00|100%"))
        Assert.Equal(2, p.ChartUserStatType.Series(0).Points.Count)
        Assert.Equal("Meeting", p.ChartUserStatType.Series(0).Points(0).LegendText)
        ' hiding the data, then the chart, shows the data again: one panel always shows, as the marks say
        p.ButtonUserStatOptionHideData.PerformClick()
        p.ButtonUserStatOptionHideChart.PerformClick()
        Assert.False(p.SplitContainerUserStatType.Panel1Collapsed)
        Assert.True(p.SplitContainerUserStatType.Panel2Collapsed)
        Assert.False(p.ButtonUserStatOptionHideData.Checked)

        ' PM only: the 09:30 meeting leaves
        Run(p, "ButtonUserStatOptionPeriodAM_Click", Nothing, EventArgs.Empty)
        rows = StatRows(p)
        Assert.Contains("Meeting|1|01:00|66.7%", rows)
        Assert.Contains("Dev|1|00:30|33.3%", rows)
        ' AM only: unchecking PM turns AM back on
        Run(p, "ButtonUserStatOptionPeriodPM_Click", Nothing, EventArgs.Empty)
        Assert.True(p.ButtonUserStatOptionPeriodAM.Checked)
        Assert.Equal("Meeting|1|01:30|100%", StatRows(p)(0))
        ' PM is clicked back on, so the 14:00 entry can count in the period check below.
        Run(p, "ButtonUserStatOptionPeriodPM_Click", Nothing, EventArgs.Empty)

        ' a period from the 5th to the 6th, bounds included, then refresh
        p.ButtonUserStatOptionPeriodAll.Checked = False
        ' With "All" unchecked, the period bounds are read from the Tag of the start and end
        ' buttons. Only the Dev entry on the 5th falls inside them.
        p.ButtonUserStatOptionPeriodStart.Tag = #2024-03-05#
        p.ButtonUserStatOptionPeriodEnd.Tag = #2024-03-06#
        Run(p, "ButtonUserStatOptionRefresh_Click", Nothing, EventArgs.Empty)
        rows = StatRows(p)
        Assert.Equal("Dev|1|00:30|100%", rows(0))
        Assert.DoesNotContain(rows, Function(r) r.StartsWith("Meeting"))
    End Sub

    <Fact>
    Public Sub TableAddedThenSelectedRowMovedToItAndEmptyCellsValidated()
        Dim p = NewProgram()
        ' The parent of the own tables is selected, so the new table is added as their sibling.
        p.TreeViewActivity.SelectedNode = OwnTable(p).Parent
        Using Answers(Sub(f)
                          f.Controls.Find("TextBoxEnter", True).Concat(AllControls(f).OfType(Of TextBox)()).First().Text = "Other"
                          f.DialogResult = DialogResult.OK
                      End Sub)
            Run(p, "ActivityBaseButtonAdd_Click", Nothing, EventArgs.Empty)
        End Using
        Dim other = OwnTable(p, "Other")
        p.TreeViewActivity.SelectedNode = OwnTable(p)
        AddActivity(p, Fill(#2024-03-04#, "1", "0", "09:00", "Meeting", "stays"))
        AddActivity(p, Fill(#2024-03-05#, "2", "0", "10:00", "Dev", "moves"))

        ' what is typed in a date or hour cell is checked; an emptied date becomes today, an emptied
        ' hour 00:00
        Dim grid = p.DataGridActivity
        ' EndEdit returns False when the grid's validation rejects the text. The edit is then
        ' cancelled and ended again so the cell leaves edit mode before the next call moves
        ' CurrentCell. DoEvents lets pending grid messages run before the value is read.
        Dim typeIn = Function(col As Integer, text As String) As Boolean
                         grid.CurrentCell = grid.Rows(0).Cells(col)
                         grid.BeginEdit(True)
                         grid.EditingControl.Text = text
                         grid.NotifyCurrentCellDirty(True)
                         Dim accepted As Boolean = grid.EndEdit()
                         If Not accepted Then grid.CancelEdit() : grid.EndEdit()
                         Application.DoEvents()
                         Return accepted
                     End Function
        Assert.False(typeIn(0, "notadate"))
        Assert.True(typeIn(0, ""))
        Assert.Equal(Format(Now, "yyyy/MM/dd"), grid.Rows(0).Cells(0).Value)
        Assert.False(typeIn(1, "abc"))
        Assert.True(typeIn(1, "7:30"))
        Assert.True(typeIn(1, ""))
        Assert.Equal("00:00", grid.Rows(0).Cells(1).Value)

        For Each r As DataGridViewRow In grid.Rows
            ' Only the second row, the "moves" activity, is selected for the move.
            r.Selected = (r.Index = 1)
        Next
        Using Answers(Sub(f)
                          ' The first combo box names the target table; Yes and Ok answer the two
                          ' dialogs that come after it.
                          AllControls(f).OfType(Of ComboBox)().First().Text = "Other"
                          f.DialogResult = DialogResult.OK
                      End Sub, Yes, Ok)
            Run(p, "ButtonActivityMove_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(1, grid.Rows.Count)
        Assert.Equal("stays", grid.Rows(0).Cells(7).Value)
        p.TreeViewActivity.SelectedNode = other
        ' The moved row now shows under "Other" and is gone from the first table, and its note is
        ' written to the same Activities.xml.
        Assert.Equal(1, grid.Rows.Count)
        Assert.Equal("moves", grid.Rows(0).Cells(7).Value)
        Assert.Contains("moves", File.ReadAllText(dir & "Activities.xml"))
    End Sub

End Class
