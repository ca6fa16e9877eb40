' Handles the account list and the user statistics views of the form. Account rows are edited in
' place with a temporary text box, copied into the account branch of the database tree and then
' saved to file, with a check that every account has a value in its third column when password
' access is on. Statistics come from one pass over the activity grid, filtered by date range and
' by morning or afternoon. That pass fills a per-activity list, running totals, the set of
' distinct dates and a top-ten list. UpdateUserStatistic then adds summary rows and turns each
' activity's share of the total minutes into a chart point through CalculateAndAddUserStatRatio.
Imports LibraryGlobal

Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

#Region "Account panel & List"

    Private Sub ListViewAccount_AfterLabelEdit(
            sender As Object,
            e As System.Windows.Forms.LabelEditEventArgs) _
            Handles ListViewAccount.AfterLabelEdit
        Try
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- after editing account item operation failed." _
                                        & "|" & ex.Message, False, False)
        End Try
    End Sub


    Private Sub ListViewAccount_MouseDoubleClick(
            sender As Object,
            e As System.Windows.Forms.MouseEventArgs) _
            Handles ListViewAccount.MouseDoubleClick
        Try
            Dim tmpTxtAccount As System.Windows.Forms.TextBox
            Dim mLVitem() As Integer

            ' mLVitem(0) is used as the row index and mLVitem(1) as the column index of the point
            ' under the mouse.
            mLVitem = ListViewMgnt.GetLVrowColumn(Me.ListViewAccount, New Point(e.X, e.Y))

            ' Columns 0, 1, 3 and 4 are edited in place. A double-click on column 2, or on any
            ' column from 5 up, falls through to UpdateAccountItem, but only when a row is
            ' selected.
            If mLVitem(1) < 5 And mLVitem(1) <> 2 Then
                ' A new text box is created on every double-click and laid over the list at the
                ' click point. What happens to its text is left to the PreviewKeyDown and
                ' LostFocus handlers attached below.
                tmpTxtAccount = New System.Windows.Forms.TextBox()
                Me.ListViewAccount.Controls.Add(tmpTxtAccount)
                tmpTxtAccount.Location = New Point(e.X, e.Y)
                tmpTxtAccount.Size = New Size(100, 23)

                ' Column 0 is the item's own Text, and other columns are SubItems. This is why the
                ' two branches read the starting value differently.
                If mLVitem(1) = 0 Then
                    tmpTxtAccount.Text = Me.ListViewAccount.Items(mLVitem(0)).Text
                Else
                    tmpTxtAccount.Text = Me.ListViewAccount.Items(mLVitem(0)).SubItems(mLVitem(1)).Text
                End If

                tmpTxtAccount.Show()
                tmpTxtAccount.BringToFront()
                tmpTxtAccount.Focus()
                tmpTxtAccount.SelectAll()

                AddHandler tmpTxtAccount.PreviewKeyDown, AddressOf TmpTxtAccount_PreviewKeyDown
                AddHandler tmpTxtAccount.LostFocus, AddressOf TmpTxtAccount_LostFocus
            Else
                If Me.ListViewAccount.SelectedItems.Count > 0 Then UpdateAccountItem()
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- double-clicking account item operation failed." _
                                        & "|" & ex.Message, False, False)
        End Try
    End Sub


    Private Sub ListViewAccount_SelectedIndexChanged(
            sender As Object,
            e As System.EventArgs) _
            Handles ListViewAccount.SelectedIndexChanged
        Try
            EnableToolBarAccount()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing selecting account item operation failed." _
                                        & "|" & ex.Message, False, False)
        End Try
    End Sub


    Private Sub CheckAccessWithPassword_CheckedChanged(
            sender As Object,
            e As System.EventArgs) _
            Handles CheckAccessWithPassword.CheckedChanged
        Try
            ' Any change to the check box marks the account list as unsaved, even if the user
            ' ticks it back.
            Me.ButtonAccountSave.Enabled = True

            ' if credential not set
            If Len(currentCredential) > 0 AndAlso (Me.CheckAccessWithPassword.Checked _
                    And Len(Split(currentCredential, "]|[")(1)) <= 0) Then
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 39, Nothing) _
                                         & LanguageMgnt.GetFormMessage(theFormName, 1, Nothing), Nothing)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- checking password account item operation failed." _
                                        & "|" & ex.Message, False, False)
        End Try
    End Sub


    Private Function AddAccountListInTree(
            Optional saveInDatabase As Boolean = True) _
            As Boolean

        ' The result stays False when saveInDatabase is False, even though the tree has been
        ' updated. It becomes True only when SaveDatabaseAdmin succeeds.
        AddAccountListInTree = False

        Try
            ' Locates the tree root marked with the user icon. Every list item is pushed under
            ' this node.
            Dim vNode As System.Windows.Forms.TreeNode = SelectRightRootNode(Me.TreeViewDatabase, cIcoUser)

            ' A failed push is only logged. The checkbox node, the file save and the button reset
            ' still run afterwards.
            If Not ListViewMgnt.PushLVitemsToTVnode(Me.ListViewAccount, vNode, cIcoUser, cIcoCustom, True) Then
                logIt("Error on recording Accounts in DataTree.", False)
            End If

            ' The password setting is stored as a child node named after the check box. Its
            ' presence is what records that access needs a password.
            If Me.CheckAccessWithPassword.Checked Then
                TreeMgnt.AddTreeNode(Me.CheckAccessWithPassword.Name.ToString, vNode, cIcoRadio, Nothing, Nothing)
            End If

            If saveInDatabase Then
                AddAccountListInTree = SaveDatabaseAdmin(Nothing)
                If Not AddAccountListInTree Then
                    logIt("Accounts are recorded in DataTree but not saved in File.", False)
                End If
            End If

            ' Done after the save attempt whatever its outcome, so the save button is disabled
            ' even when writing the file failed.
            Me.ButtonAccountSave.Enabled = False
            EnableToolBarAccount()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- saving account list to file operation failed." _
                                        & "|" & ex.Message, False, False)
        End Try
    End Function


    Private Sub ButtonAccountSave_Click(
            sender As Object,
            e As System.EventArgs) _
            Handles ButtonAccountSave.Click
        Try
            ' With password access on, every account must have a non-blank third column (index 2).
            ' The first row that lacks one shows message 26 and stops before anything is written
            ' to the tree or the file.
            If Me.CheckAccessWithPassword.Checked Then
                Dim oneSignificantPZ As Boolean = False
                For Each theItem As System.Windows.Forms.ListViewItem In ListViewAccount.Items
                    If theItem.SubItems.Count < 3 Then
                        oneSignificantPZ = True
                        Exit For
                    End If
                    If theItem.SubItems(2) Is Nothing Then
                        oneSignificantPZ = True
                        Exit For
                    End If
                    If Len(Trim(theItem.SubItems(2).Text)) <= 0 Then
                        oneSignificantPZ = True
                        Exit For
                    End If
                Next
                If oneSignificantPZ Then
                    DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 26, Nothing), Nothing)
                    Exit Sub
                End If
            End If

            AddAccountListInTree(True)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- saving account list operation failed." _
                                        & "|" & ex.Message, False, False)
        End Try
    End Sub

#End Region

#Region "User Statistic"

    ''' <summary>
    ''' Adds one pie point for an item and returns its percentage rounded to one decimal. For
    ''' example, 90 of 360 minutes gives Math.Round(25.0, 1) = 25.
    ''' </summary>
    Private Function CalculateAndAddUserStatRatio(
            ByRef theChart As System.Windows.Forms.DataVisualization.Charting.Chart,
            ByRef theItem As System.Windows.Forms.ListViewItem,
            ByVal currentMn As Long,
            ByVal allMn As Long) As Double
        CalculateAndAddUserStatRatio = 0
        Try
            Dim tmpPoint As System.Windows.Forms.DataVisualization.Charting.DataPoint = Nothing
            Dim ratio As Double = Math.Round(currentMn / allMn * 100, 1)
            tmpPoint = theChart.Series(0).Points.Add(ratio)
            tmpPoint.LegendText = theItem.Text
            ' Each point gets its own legend, named from the selected tab text plus the item
            ' index, so names differ between items. UpdateUserStatistic clears all legends before
            ' rebuilding.
            Dim tmpLegend As System.Windows.Forms.DataVisualization.Charting.Legend _
                    = theChart.Legends.Add(Me.TabUserStatActivitiesResult.SelectedTab.Text _
                                           & theItem.Index.ToString)
            theChart.Series(0).Legend = tmpLegend.Name
            ' Follows the legend toolbar button, so new points respect the last toggle made in
            ' ButtonUserStatOptionLegend_Click.
            theChart.Series(0).IsVisibleInLegend = Me.ButtonUserStatOptionLegend.Checked
            ' The Tag comes from the configuration list in GetUserStatisticFromGrid. A non-blank
            ' Tag turns the label into "tag = 25%", and a blank or missing one leaves just "25%".
            If theItem.Tag IsNot Nothing Then
                tmpPoint.AxisLabel = IIf(Len(theItem.Tag.ToString.Trim) > 0,
                        theItem.Tag.ToString() & " = ", "").ToString() & ratio.ToString() & "%"
            Else
                tmpPoint.AxisLabel = ratio.ToString & "%"
            End If
            ' Copies the chart point's Color onto the list row.
            theItem.BackColor = tmpPoint.Color
            CalculateAndAddUserStatRatio = ratio
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding ratio in user statistic graph operation failed." _
                                   & "|" & ex.Message, True, False)
        End Try
    End Function


    ''' <summary>
    ''' Scans every row of DataGridActivity and adds to the ByRef totals without resetting them, so
    ''' callers must pass zeroed counters. fullMinutes and fullRecord count every row that passes
    ''' the date and AM/PM filters. allMinutes and allRecord count only the rows that also have a
    ''' non-blank value in activityGridColumn.
    ''' </summary>
    Private Sub GetUserStatisticFromGrid(
            ByRef theList As System.Windows.Forms.ListView,
            ByRef dateList As Dictionary(Of String, Integer),
            ByRef fullMinutes As Long,
            ByRef fullRecord As Integer,
            ByRef allMinutes As Long,
            ByRef allRecord As Integer,
            ByVal activityGridColumn As Integer,
            ByVal theListConf As System.Windows.Forms.ListView,
            Optional ByVal startDate As String = Nothing,
            Optional ByVal endDate As String = Nothing,
            Optional ByVal addAM As Boolean = True,
            Optional ByVal addPM As Boolean = True)

        Try
            Dim theItem As System.Windows.Forms.ListViewItem = Nothing
            ' Keyed by duration in minutes, so it keeps only one row per distinct duration and
            ' stays ordered from shortest to longest.
            Dim topActivities As New SortedDictionary(Of Long, System.Windows.Forms.DataGridViewRow)
            ' The caller may pass Nothing. Because dateList is ByRef, the dictionary created here
            ' goes back to the caller.
            If dateList Is Nothing Then dateList = New Dictionary(Of String, Integer)

            logIt("Setting statistic...", False)

            For Each row As System.Windows.Forms.DataGridViewRow In Me.DataGridActivity.Rows()
                If row.Cells(0).Value Is Nothing Then Continue For
                If Not IsDate(row.Cells(0).Value) Then Continue For
                If row.Cells(1).Value Is Nothing Then Continue For
                ' Both date bounds are inclusive, and an unparsable or missing bound means no
                ' limit on that side.
                If IsDate(startDate) Then
                    If CType(row.Cells(0).Value, Date) _
                            .CompareTo(CType(startDate, Date)) < 0 Then Continue For
                End If
                If IsDate(endDate) Then
                    If CType(row.Cells(0).Value, Date) _
                            .CompareTo(CType(endDate, Date)) > 0 Then Continue For
                End If
                ' The hour check only runs when exactly one of AM or PM is excluded and the
                ' duration cell carries a Tag. The Tag must contain a colon, or indexing tmp(1)
                ' raises and the Catch ends the whole scan.
                If row.Cells(1).Tag IsNot Nothing And Not (addAM And addPM) Then
                    Dim tmp() As String = Split(row.Cells(1).Tag.ToString(), ":")
                    tmp(0) = Format(Val(tmp(0)) Mod 24, "00")
                    tmp(1) = Format(Val(tmp(1)) Mod 60, "00")
                    ' The hour is reduced modulo 24 before the test. A Tag of "25:10" counts as
                    ' hour 1 (AM), and "14:30" as hour 14 (PM).
                    Dim hour As Integer = Format(Val(tmp(0)) Mod 24, "00")
                    If hour < 12 Then
                        If Not addAM Then Continue For
                    ElseIf hour >= 12 Then
                        If Not addPM Then Continue For
                    End If
                End If
                ' Counts rows per distinct date string. Its Count later gives the number of days
                ' shown in the summary.
                If Not dateList.ContainsKey(row.Cells(0).Value.ToString()) Then
                    dateList.Add(row.Cells(0).Value.ToString(), 1)
                Else
                    dateList(row.Cells(0).Value.ToString()) += 1
                End If

                If row.Cells(1).Value Is Nothing Then
                    row.Cells(1).Value = "00:00"
                End If
                ' Writes the normalised duration back into the grid cell. The minute totals below,
                ' and any later reader of the grid, therefore see the formatted value.
                row.Cells(1).Value _
                        = StringMgnt.FormatDuration(row.Cells(1).Value.ToString())
                Dim duration As Long = StringMgnt.TimeToMinutes(row.Cells(1).Value.ToString())
                fullMinutes += duration
                fullRecord += 1

                If topActivities IsNot Nothing Then
                    ' Rows with equal durations replace one another, so the latest row scanned
                    ' wins. With durations 5, 30, 30 and 90, the keys are 5, 30 and 90, and 30
                    ' maps to the second row.
                    If topActivities.ContainsKey(duration) Then
                        topActivities.Remove(duration)
                    End If
                    topActivities.Add(duration, GridViewMgnt.CloneRow(row))
                End If

                ' Rows with a blank activity column have already been counted in the full totals
                ' and the top-ten list. Here they are left out of the per-activity list and the
                ' allMinutes/allRecord totals.
                If row.Cells(activityGridColumn).Value Is Nothing Then Continue For
                If Len(Trim(row.Cells(activityGridColumn).Value.ToString())) <= 0 Then Continue For

                theItem = ListViewMgnt.GetExistItemString(theList, row.Cells(activityGridColumn).Value.ToString())
                ' A new activity row starts with count "0", time "00:00" and "0%" so the
                ' increments below can parse them. It goes into group 0, which UpdateUserStatistic
                ' later charts.
                If theItem Is Nothing Then
                    theItem = theList.Items.Add(row.Cells(activityGridColumn).Value.ToString())
                    theItem.Group = theList.Groups(0)
                    theItem.SubItems.Add("0")
                    theItem.SubItems.Add("00:00")
                    theItem.SubItems.Add("0%")

                    Dim confItem As System.Windows.Forms.ListViewItem
                    confItem = ListViewMgnt.GetExistItemString(theListConf, theItem.Text)
                    ' Column 1 of the matching configuration item becomes the Tag, which
                    ' CalculateAndAddUserStatRatio prefixes to the chart label.
                    If confItem IsNot Nothing Then
                        If confItem.SubItems.Count > 1 Then theItem.Tag = confItem.SubItems(1).Text
                    End If
                End If

                theItem.SubItems(1).Text = CInt(theItem.SubItems(1).Text) + 1
                ' Times are summed as minutes and converted back. For example, "01:30" plus
                ' "00:45" gives 90 + 45 = 135 minutes, stored as MinutesToTime(135).
                theItem.SubItems(2).Text =
                        StringMgnt.MinutesToTime(
                        StringMgnt.TimeToMinutes(theItem.SubItems(2).Text) +
                        StringMgnt.TimeToMinutes(row.Cells(1).Value.ToString()))

                allMinutes += StringMgnt.TimeToMinutes(row.Cells(1).Value.ToString())
                allRecord += 1
            Next

            ' Create top 10 activities
            If ListViewMgnt.DGVcolumnsToLV(Me.ListTopTen, Me.DataGridActivity, False) Then
                ' Removes the first, and so smallest, key until ten remain. The list therefore
                ' ends up with the ten longest distinct durations, shown from shortest to longest.
                While topActivities.Count > 10
                    For Each idKey As Long In topActivities.Keys
                        topActivities.Remove(idKey)
                        Exit For
                    Next
                End While
                For Each theRow As System.Windows.Forms.DataGridViewRow In topActivities.Values
                    Dim lvIndex As Integer = ListViewMgnt.CopyDGVrowToLV(Me.ListTopTen, theRow, False)
                    If lvIndex <> -1 Then
                        Me.ListTopTen.Items(lvIndex).Group = Me.ListTopTen.Groups(0)
                    End If

                Next
                ' Auto-sizing is only allowed to widen a column. If the content is narrower than
                ' the current width, the old width is put back.
                For Each theColumn As System.Windows.Forms.ColumnHeader In ListTopTen.Columns
                    Dim width As Integer = theColumn.Width
                    theColumn.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                    If width > theColumn.Width Then
                        theColumn.Width = width
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- getting grid user statistic operation failed." _
                                   & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub UpdateUserStatistic(
            ByRef theList As System.Windows.Forms.ListView,
            ByRef theChart As System.Windows.Forms.DataVisualization.Charting.Chart,
            ByVal activityGridColumn As Integer,
            ByVal theListConf As System.Windows.Forms.ListView,
            ByVal theChartTitle As String)

        Try
            ' Each refresh starts from an empty list, no legends, no points and a blank title, so
            ' the rebuild below never adds to a previous run.
            theList.Items.Clear()
            theChart.Legends.Clear()
            theChart.Series(0).Points.Clear()
            theChart.Titles(0).Text = ""

            ' With only one of AM or PM checked, the title is prefixed with the other button's
            ' text. If both are unchecked, the second test overwrites the first and the AM text
            ' wins.
            If Not Me.ButtonUserStatOptionPeriodAM.Checked _
                    Then theChart.Titles(0).Text = Me.ButtonUserStatOptionPeriodPM.Text & " - "
            If Not Me.ButtonUserStatOptionPeriodPM.Checked _
                    Then theChart.Titles(0).Text = Me.ButtonUserStatOptionPeriodAM.Text & " - "
            theChart.Titles(0).Text &= theChartTitle & " : " & Me.TabUserStatActivitiesResult.SelectedTab.Text
            logIt("Updating statistic view: " & theChart.Titles(0).Text, False)

            Dim allMinutes As Long = 0 ' for all activities
            Dim allRecord As Integer = 0 ' for all activities  
            Dim curAllMinutes As Long = 0 ' for current activities
            Dim curAllRecord As Integer = 0 ' for current activities   
            Dim dateList As Dictionary(Of String, Integer) = Nothing
            Dim startDate As String = Nothing
            Dim endDate As String = Nothing

            ' Dates come from the menu Tags that ChoosePeriodDate sets. With "All" checked, both
            ' bounds stay Nothing and no date filter applies.
            If Not Me.ButtonUserStatOptionPeriodAll.Checked Then
                If Me.ButtonUserStatOptionPeriodStart.Tag IsNot Nothing Then
                    startDate = Me.ButtonUserStatOptionPeriodStart.Tag.ToString
                End If
                If Me.ButtonUserStatOptionPeriodEnd.Tag IsNot Nothing Then
                    endDate = Me.ButtonUserStatOptionPeriodEnd.Tag.ToString
                End If
                If IsDate(startDate) Then
                    theChart.Titles(0).Text &= vbCrLf _
                            & Me.ButtonUserStatOptionPeriodStart.Text.Replace("&", "")
                End If
                If IsDate(endDate) Then
                    theChart.Titles(0).Text &= vbCrLf _
                            & Me.ButtonUserStatOptionPeriodEnd.Text.Replace("&", "")
                End If
                logIt("Adding activitry period: " & theChart.Titles(0).Text, False)

            End If

            ' The argument order is deliberate. The callee's full totals land in
            ' allMinutes/allRecord (every filtered row), while its activity-only totals land in
            ' curAllMinutes/curAllRecord.
            GetUserStatisticFromGrid(
                    theList,
                    dateList,
                    allMinutes,
                    allRecord,
                    curAllMinutes,
                    curAllRecord,
                    activityGridColumn,
                    theListConf,
                    startDate,
                    endDate,
                    Me.ButtonUserStatOptionPeriodAM.Checked,
                    Me.ButtonUserStatOptionPeriodPM.Checked)

            ' The three summary rows go into group 1, so the charting loop below skips them. They
            ' are the current tab's totals with their share, the grand totals at 100%, and the
            ' number of distinct dates.
            If theList.Items.Count > 0 Then
                Dim tmpItem As System.Windows.Forms.ListViewItem
                tmpItem = theList.Items.Add(LanguageMgnt.GetFormMessage(theFormName, 45, Nothing) _
                                            & Me.TabUserStatActivitiesResult.SelectedTab.Text)
                If tmpItem IsNot Nothing Then
                    tmpItem.Group = theList.Groups(1)
                    tmpItem.SubItems.Add(curAllRecord.ToString)
                    tmpItem.SubItems.Add(StringMgnt.MinutesToTime(curAllMinutes))
                    tmpItem.SubItems.Add(Math.Round(curAllMinutes / allMinutes * 100, 1) & "%")
                End If
                tmpItem = theList.Items.Add(LanguageMgnt.GetFormMessage(theFormName, 46, Nothing))
                If tmpItem IsNot Nothing Then
                    tmpItem.Group = theList.Groups(1)
                    tmpItem.SubItems.Add(allRecord.ToString)
                    tmpItem.SubItems.Add(StringMgnt.MinutesToTime(allMinutes))
                    tmpItem.SubItems.Add("100%")
                End If

                ' set days up to now
                tmpItem = theList.Items.Add(LanguageMgnt.GetFormMessage(theFormName, 62, Nothing))
                If tmpItem IsNot Nothing Then
                    tmpItem.Group = theList.Groups(1)
                    tmpItem.SubItems.Add(dateList.Count.ToString)
                    tmpItem.SubItems.Add("")
                    tmpItem.SubItems.Add("")
                End If
            End If


            ' Only group 0 rows, the activities, become chart points. Each one's percentage is
            ' measured against allMinutes, the total of every filtered row.
            For Each theItem As System.Windows.Forms.ListViewItem In theList.Items
                If theItem.Group.Name = theList.Groups(0).Name Then
                    theItem.SubItems(3).Text =
                            CalculateAndAddUserStatRatio(
                                    theChart, theItem,
                                    StringMgnt.TimeToMinutes(theItem.SubItems(2).Text),
                                    allMinutes).ToString() & "%"
                End If
            Next

            ' When some filtered rows had a blank activity column, their difference is charted as
            ' an extra group 0 row. For example, 600 total minutes with 450 assigned adds a
            ' 150-minute row at 25%.
            If curAllMinutes < allMinutes And theList.Items.Count > 0 Then
                Dim theItem As System.Windows.Forms.ListViewItem
                theItem = theList.Items.Add(LanguageMgnt.GetMessage(71, Nothing) _
                                            & " " & Me.TabUserStatActivitiesResult.SelectedTab.Text)
                theItem.Group = theList.Groups(0)
                theItem.SubItems.Add(allRecord - curAllRecord)
                theItem.SubItems.Add(StringMgnt.MinutesToTime(allMinutes - curAllMinutes))
                theItem.SubItems.Add(CalculateAndAddUserStatRatio(
                                     theChart, theItem,
                                     allMinutes - curAllMinutes, allMinutes).ToString() & "%")
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating user statistic operation failed." _
                                   & "|" & ex.Message, True, False)
        End Try
    End Sub


    Private Sub UpdateUserStatisticFromNode(
            ByVal activityNode As System.Windows.Forms.TreeNode)

#If Not Debug Then
        Try
#End If
        If activityNode Is Nothing Then Exit Sub

        logIt("Updating statistic from: " & activityNode.Text, False)
        ' The activities for the node are displayed first, then the statistics are rebuilt for the
        ' entry selected in ListUserStatActivities.
        DisplayActivities(activityNode, False, False, True)
        UpdateUserStatisticFromTab(Me.ListUserStatActivities.SelectedItem.ToString)

#If Not Debug Then
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating user statistic from Node operation failed." _
                                        & "|" & ex.Message, True, False)
        Finally
            BusyMgnt.NotBusy(False)
        End Try
#End If
    End Sub

    Private Sub ListUserStatActivities_Click(
            sender As Object,
            e As System.EventArgs) _
            Handles ListUserStatActivities.Click
    End Sub

    Private Sub ListUserStatActivities_SelectedIndexChanged(
            sender As Object,
            e As System.EventArgs) _
            Handles ListUserStatActivities.SelectedIndexChanged
        Try
            ' Looks under the first activity root for the node carrying the main icon. Without it,
            ' nothing is loaded.
            Dim aNode As System.Windows.Forms.TreeNode = TreeMgnt.SearchNodeChildImage(cIcoMain, Me.TreeViewActivity.Nodes(0), False, True)
            If aNode Is Nothing Then Exit Sub

            For Each node As System.Windows.Forms.TreeNode In aNode.Nodes
                ' Only the first child whose text matches the selection and whose selected image
                ' key contains cIcoOwn is used. It is kept in the list's Tag before the statistics
                ' are refreshed.
                If node.Text = Me.ListUserStatActivities.SelectedItem.ToString _
                        And InStr(node.SelectedImageKey, cIcoOwn) > 0 Then
                    Me.ListUserStatActivities.Tag = node
                    UpdateUserStatisticFromNode(node)
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- loading user statistic operation failed." _
                                        & "|" & ex.Message, True, False)
        End Try
    End Sub


    Private Sub ButtonUserStatOptionHideData_Click(
                sender As Object,
                e As System.EventArgs)
        Try
            ' The two hide buttons always end up in opposite states, and the other panel follows
            ' its button, so one panel always shows.
            Me.ButtonUserStatOptionHideData.Checked = Not Me.ButtonUserStatOptionHideData.Checked
            Me.SplitContainerUserStatType.Panel1Collapsed = Me.ButtonUserStatOptionHideData.Checked
            If Me.ButtonUserStatOptionHideChart.Checked = Me.ButtonUserStatOptionHideData.Checked Then
                Me.ButtonUserStatOptionHideChart.Checked = Not Me.ButtonUserStatOptionHideChart.Checked
                Me.SplitContainerUserStatType.Panel2Collapsed = Me.ButtonUserStatOptionHideChart.Checked
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting data hide operation failed." _
                                        & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub ButtonUserStatOptionHideChart_Click(
            sender As Object,
            e As System.EventArgs)
        Try
            ' Mirrors the data button's handler with the panels swapped. Unhiding is forced on the
            ' data panel whenever both buttons would end up equal.
            Me.ButtonUserStatOptionHideChart.Checked = Not Me.ButtonUserStatOptionHideChart.Checked
            Me.SplitContainerUserStatType.Panel2Collapsed = Me.ButtonUserStatOptionHideChart.Checked
            If Me.ButtonUserStatOptionHideChart.Checked = Me.ButtonUserStatOptionHideData.Checked Then
                Me.ButtonUserStatOptionHideData.Checked = Not Me.ButtonUserStatOptionHideData.Checked
                Me.SplitContainerUserStatType.Panel1Collapsed = Me.ButtonUserStatOptionHideData.Checked
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting chart hide operation failed." _
                                        & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub ButtonUserStatOptionLegend_Click(
            sender As Object,
            e As System.EventArgs) _
            Handles ButtonUserStatOptionLegend.Click
        Try
            ' Checked is toggled by hand here and then applied to the series of both charts.
            ' Points added later read the same flag in CalculateAndAddUserStatRatio.
            Me.ButtonUserStatOptionLegend.Checked = Not Me.ButtonUserStatOptionLegend.Checked
            Me.ChartUserStatType.Series(0).IsVisibleInLegend = Me.ButtonUserStatOptionLegend.Checked
            Me.ChartUserStatCustomer.Series(0).IsVisibleInLegend = Me.ButtonUserStatOptionLegend.Checked
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting user statistic legend operation failed." _
                                        & "|" & ex.Message, True, False)
        End Try
    End Sub


    Private Function ChoosePeriodDate(
            ByRef theMenu As System.Windows.Forms.ToolStripMenuItem,
            ByVal theTitle As String,
            Optional ByVal additionalDays As Integer = 0) _
            As Boolean
        ChoosePeriodDate = False

        Try
            ' The dialog opens on today shifted by additionalDays. Only a confirmed dialog changes
            ' the menu, and cancelling returns False with the label and Tag untouched.
            Dim tmpDate As Date = Now.AddDays(additionalDays)
            If DialogMgnt.DialogDateSelection(tmpDate, 1, theTitle, False) Then
                ' Removes from the label the text StrAfter returns after ":" and then appends the
                ' new short date, so repeated picks replace the old date instead of adding
                ' another.
                Dim newLabel As String = Replace(theMenu.Text,
                                                  StringMgnt.StrAfter(theMenu.Text, ":"), "").ToString
                theMenu.Text = newLabel & " " & tmpDate.ToShortDateString
                ' The Tag holds the Date itself. UpdateUserStatistic reads it back through
                ' Tag.ToString and IsDate as the period bound.
                theMenu.Tag = tmpDate
                ChoosePeriodDate = True
                Exit Function
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- choosing date statistic period operation failed." _
                                        & "|" & ex.Message, True, False)
        End Try
    End Function

    Private Sub ButtonUserStatOptionPeriodStart_Click(
            sender As Object,
            e As System.EventArgs)
        Try
            ' The dialog opens 90 days before today. The return value is ignored, so the
            ' statistics are refreshed even when the user cancels.
            ChoosePeriodDate(Me.ButtonUserStatOptionPeriodStart,
                             LanguageMgnt.GetFormMessage(theFormName, 60, Nothing),
                             -90)
            logIt("Setting to use start period: " & Me.ButtonUserStatOptionPeriodStart.Text, False)

            UpdateFromTabStatActivities()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting start statistic period operation failed." _
                                        & "|" & ex.Message, True, False)
        End Try
    End Sub

#End Region


End Class
