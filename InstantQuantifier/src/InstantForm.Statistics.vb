' Statistic-period buttons, result tabs, the info browsers and the split containers of the main
' form are handled here. The period handlers first change the button state, then call
' UpdateFromTabStatActivities. That method picks an activity title and passes it to
' UpdateUserStatisticFromTab, so every period change recomputes the visible statistic. The three
' browser handlers detect a failed remote page and swap in a local text file from the startup
' folder, once per browser. The paint handlers draw a grip image centred on each splitter. Each
' handler catches its own exceptions and reports them to ErrorListMgnt instead of letting them
' reach the caller.
Imports LibraryGlobal
Imports System.IO
Partial Public Class InstantForm
    Inherits Form

#Region "Statistic"

    ''' <summary>
    ''' Asks for a new end date through ChoosePeriodDate with form message 61, logs the button text
    ''' it produces, and then refreshes the statistic so the new period takes effect at once.
    ''' </summary>
    Private Sub ButtonUserStatOptionPeriodEnd_Click(sender As Object, e As EventArgs)
        Try
            ChoosePeriodDate(ButtonUserStatOptionPeriodEnd, LanguageMgnt.GetFormMessage(theFormName, 61, Nothing), 0)
            logIt("Setting to use end period: " & ButtonUserStatOptionPeriodEnd.Text, False)
            UpdateFromTabStatActivities()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting end statistic period operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub


    ''' <summary>
    ''' Toggles between all-time statistics and a bounded period; the start and end buttons are
    ''' enabled only while the all-period button is unchecked.
    ''' </summary>
    Private Sub ButtonUserStatOptionPeriodAll_Click(sender As Object, e As EventArgs)
        Try
            logIt("Setting to use all period.", False)
            ButtonUserStatOptionPeriodAll.Checked = Not ButtonUserStatOptionPeriodAll.Checked
            ButtonUserStatOptionPeriodStart.Enabled = Not ButtonUserStatOptionPeriodAll.Checked
            ButtonUserStatOptionPeriodEnd.Enabled = Not ButtonUserStatOptionPeriodAll.Checked
            ' Dates are asked for only when the bounded mode is entered and the end button has no
            ' Tag yet. Later toggles reuse the dates already chosen. Because `And` is used, both
            ' conditions are always evaluated.
            If Not ButtonUserStatOptionPeriodAll.Checked And ButtonUserStatOptionPeriodEnd.Tag Is Nothing Then
                ' The end date is asked for only when ChoosePeriodDate returns True for the start
                ' date (message 60), so cancelling the start prompt skips the end prompt. The
                ' statistic is refreshed either way.
                If ChoosePeriodDate(ButtonUserStatOptionPeriodStart, LanguageMgnt.GetFormMessage(theFormName, 60, Nothing), -90) Then
                    ChoosePeriodDate(ButtonUserStatOptionPeriodEnd, LanguageMgnt.GetFormMessage(theFormName, 61, Nothing), 0)
                End If
            End If
            UpdateFromTabStatActivities()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting user statistic period operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub


    ''' <summary>
    ''' Toggles the AM half-day filter. The check below keeps at least one of AM and PM selected.
    ''' For example, with AM on and PM off, clicking AM turns AM off, and PM is then forced on.
    ''' </summary>
    Private Sub ButtonUserStatOptionPeriodAM_Click(sender As Object, e As EventArgs) Handles ButtonUserStatOptionPeriodAM.Click
        Try
            logIt("Setting to use AM period.", False)
            ButtonUserStatOptionPeriodAM.Checked = Not ButtonUserStatOptionPeriodAM.Checked
            If Not ButtonUserStatOptionPeriodAM.Checked And Not ButtonUserStatOptionPeriodPM.Checked Then
                ButtonUserStatOptionPeriodPM.Checked = True
            End If
            UpdateFromTabStatActivities()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting AM statistic operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub


    ''' <summary>
    ''' Mirror of the AM handler: turning PM off while AM is off forces AM back on, so the filter
    ''' never selects neither half.
    ''' </summary>
    Private Sub ButtonUserStatOptionPeriodPM_Click(sender As Object, e As EventArgs) Handles ButtonUserStatOptionPeriodPM.Click
        Try
            logIt("Setting to use PM period.", False)
            ButtonUserStatOptionPeriodPM.Checked = Not ButtonUserStatOptionPeriodPM.Checked
            If Not ButtonUserStatOptionPeriodAM.Checked And Not ButtonUserStatOptionPeriodPM.Checked Then
                ButtonUserStatOptionPeriodAM.Checked = True
            End If
            UpdateFromTabStatActivities()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting PM statistic operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub


    ''' <summary>
    ''' Recomputes the statistic for the activity node stored in the list's Tag, but only when all
    ''' three guards pass.
    ''' </summary>
    Private Sub ButtonUserStatOptionRefresh_Click(sender As Object, e As EventArgs) Handles ButtonUserStatOptionRefresh.Click
        Try
            ' check for existing activity
            If ListUserStatActivities.Tag Is Nothing Then Exit Sub
            ' The stored node may be stale, so the tree is searched by node Name, including all
            ' child levels. The refresh exits silently if the node is no longer present.
            If TreeViewActivity.Nodes.Find(CType(ListUserStatActivities.Tag, TreeNode).Name, True).Length = 0 Then Exit Sub
            ' Only nodes whose ImageKey contains cIcoOwn are refreshed; any other node ends the
            ' handler without logging.
            If InStr(CType(ListUserStatActivities.Tag, TreeNode).ImageKey, cIcoOwn) <= 0 Then Exit Sub
            logIt("Refreshing statistic view.", False)
            UpdateUserStatisticFromNode(CType(ListUserStatActivities.Tag, TreeNode))
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- refreshing user statistic operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub


    ''' <summary>
    ''' Exports only the list on the currently selected result tab, to CSV with a semicolon
    ''' separator. Empty lists and unknown tab names produce no export.
    ''' </summary>
    Private Sub ButtonUserStatExport_Click(sender As Object, e As EventArgs) Handles ButtonUserStatExport.Click
        Try
            logIt("Exporting statistic.", False)
            ' stopTimer is raised for the duration of the export. The Finally block clears it even
            ' when the export throws.
            stopTimer = True
            Select Case TabUserStatActivitiesResult.SelectedTab.Name
                Case "TabStatActivitiesType"
                    If ListUserStatType.Items.Count > 0 Then
                        ListViewMgnt.ExportListToCSV(ListUserStatType, "Export", ";", False)
                    End If
                Case "TabStatActivitiesCustomer"
                    If ListUserStatCustomer.Items.Count > 0 Then
                        ListViewMgnt.ExportListToCSV(ListUserStatCustomer, "Export", ";", False)
                    End If
                Case "TabStatActivitiesPartner"
                    If ListUserStatPartner.Items.Count > 0 Then
                        ListViewMgnt.ExportListToCSV(ListUserStatPartner, "Export", ";", False)
                    End If
                Case "TabStatActivitiesProject"
                    If ListUserStatProject.Items.Count > 0 Then
                        ListViewMgnt.ExportListToCSV(ListUserStatProject, "Export", ";", False)
                    End If
                Case "TabStatActivitiesTop"
                    If ListTopTen.Items.Count > 0 Then
                        ListViewMgnt.ExportListToCSV(ListTopTen, "Export", ";", False)
                    End If
            End Select
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- exporting user statistic operation failed." & "|" & ex.Message, True, False)
        Finally
            stopTimer = False
        End Try
    End Sub


    ''' <summary>
    ''' Chooses which activity the statistic is rebuilt for and delegates to
    ''' UpdateUserStatisticFromTab.
    ''' </summary>
    Private Sub UpdateFromTabStatActivities()
        Try
            Dim activityName As String = Nothing
            If Not currentActivityNode Is Nothing Then activityName = currentActivityNode.Text
            ' A selected item in the activity list overrides the current tree node's text. When
            ' neither exists, Nothing is logged and passed on.
            If Not ListUserStatActivities.SelectedItem Is Nothing Then activityName = ListUserStatActivities.SelectedItem.ToString
            logIt("Updating statistic from Title: [" & activityName & "]", False)
            Call UpdateUserStatisticFromTab(activityName)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating user statistic from tab operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub


    ''' <summary>
    ''' Switching result tabs rebuilds the statistic so the newly shown list matches the current
    ''' period and activity.
    ''' </summary>
    Private Sub TabStatActivitiesResult_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabUserStatActivitiesResult.SelectedIndexChanged
        Try
            Call UpdateFromTabStatActivities()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting user statistic tab operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

#End Region

#Region "Browsing"

    ''' <summary>
    ''' Runs after each page load. A page containing ErrorPageTemplate.css counts as a failed remote
    ''' load, and the browser is then sent to ReadMe.txt in the startup folder.
    ''' </summary>
    Private Sub WebCopyright_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebCopyright.DocumentCompleted
        Try
            logIt("Copyright URL completed: " & WebCopyright.Url.AbsoluteUri, False)
            ' The Tag check limits the fallback to one attempt. Without it, loading the local file
            ' raises DocumentCompleted again and could loop.
            If InStr(WebCopyright.DocumentText, "ErrorPageTemplate.css") > 0 And Val(WebCopyright.Tag) <> 1 Then
                logIt("Error remote copyright page loading", False)
                Dim webHtmlFile As String = LibraryGlobal.FileSystem.CheckPath(Application.StartupPath, False, Nothing) & "ReadMe.txt"
                If File.Exists(webHtmlFile) Then WebCopyright.Navigate(New Uri(webHtmlFile))
                ' Tag becomes 1 even when ReadMe.txt is missing, so a failed page is not retried
                ' on later loads either.
                WebCopyright.Tag = 1
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- navigating copyright document operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub


    Private Sub WebAbout_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebAbout.DocumentCompleted
        Try
            logIt("About URL completed: " & WebAbout.Url.AbsoluteUri, False)
            If InStr(WebAbout.DocumentText, "ErrorPageTemplate.css") > 0 And Val(WebAbout.Tag) <> 1 Then
                logIt("Error remote About page loading", False)
                Dim webHtmlFile As String = LibraryGlobal.FileSystem.CheckPath(Application.StartupPath, False, Nothing) & "Installation.txt"
                If File.Exists(webHtmlFile) Then
                    WebAbout.Navigate(New Uri(webHtmlFile))
                Else
                    webHtmlFile = LibraryGlobal.FileSystem.CheckPath(Application.StartupPath, False, Nothing) & "Copyright.txt"
                    If File.Exists(webHtmlFile) Then WebAbout.Navigate(New Uri(webHtmlFile))
                End If
                WebAbout.Tag = 1
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- navigating About document operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub


    ''' <summary>
    ''' Same one-time fallback for the info browser, trying Installation.txt first and then
    ''' ReadMe.txt.
    ''' </summary>
    Private Sub WebBrowserInfo_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowserInfo.DocumentCompleted
        Try
            logIt("Info URL completed: " & WebBrowserInfo.Url.AbsoluteUri, False)
            If InStr(WebBrowserInfo.DocumentText, "ErrorPageTemplate.css") > 0 And Val(WebBrowserInfo.Tag) <> 1 Then
                logIt("Error remote Info page loading", False)
                Dim webHtmlFile As String = LibraryGlobal.FileSystem.CheckPath(Application.StartupPath, False, Nothing) & "Installation.txt"
                If File.Exists(webHtmlFile) Then
                    WebBrowserInfo.Navigate(New Uri(webHtmlFile))
                Else
                    webHtmlFile = LibraryGlobal.FileSystem.CheckPath(Application.StartupPath, False, Nothing) & "ReadMe.txt"
                    If File.Exists(webHtmlFile) Then WebBrowserInfo.Navigate(New Uri(webHtmlFile))
                End If
                WebBrowserInfo.Tag = 1
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- navigating Info document operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

#End Region

#Region "Interface"

    ''' <summary>
    ''' Draws the vertical grip image on the splitter of each listed container. A single handler
    ''' serves all of them because the sender is cast to SplitContainer.
    ''' </summary>
    Private Sub SplitterPaintVertical(sender As Object, e As PaintEventArgs) Handles SplitMain.Paint, SplitContainerUserStatType.Paint, SplitContainerUserStatCustomer.Paint, SplitContainerUserStatPartner.Paint, SplitContainerUserStatProject.Paint
        Try
            Dim scSender As SplitContainer = sender
            Using identifyRect As Image = My.Resources.SplitVertical
            ' The splitter is forced to 9 pixels on every paint, so the grip has a fixed bar to
            ' sit in whatever the designer value is.
            If scSender.SplitterWidth <> 9 Then scSender.SplitterWidth = 9
            Dim scaleMid As Point = scSender.SplitterRectangle.Location
            ' Centres the image along the splitter's height. For example, a 400-pixel-high
            ' splitter and a 40-pixel image give an offset of (400 - 40) / 2 = 180 below the
            ' splitter top. X stays at the splitter's left edge.
            scaleMid.Y = scaleMid.Y + (scSender.SplitterRectangle.Height - identifyRect.Height) / 2
            Dim symbolExternalRect As Rectangle
            symbolExternalRect = New Rectangle
            Dim rectExternal As Rectangle = symbolExternalRect
            rectExternal.Location = scaleMid
            rectExternal.Size = identifyRect.Size
            Dim rectRelative As Rectangle = rectExternal
            ' Source and destination rectangles share the image size, so the grip is drawn at its
            ' natural pixel size without scaling.
            e.Graphics.DrawImage(identifyRect, rectRelative, 0, 0, identifyRect.Width, identifyRect.Height, GraphicsUnit.Pixel)
            End Using
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- painting vertical splitter content operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub


    ''' <summary>
    ''' Horizontal counterpart for the about panel and the tree/data split, drawing the horizontal
    ''' grip image.
    ''' </summary>
    Private Sub SplitterPaintHorizontal(sender As Object, e As PaintEventArgs) Handles AboutSplitPanel.Paint, SplitTreeData.Paint
        Try
            Dim scSender As SplitContainer = sender
            Using identifyRect As Image = My.Resources.SplitHorizontal
            If scSender.SplitterWidth <> 9 Then scSender.SplitterWidth = 9
            Dim scaleMid As Point = scSender.SplitterRectangle.Location
            ' Centres the image along the splitter's width. For example, a 300-pixel-wide splitter
            ' and a 60-pixel image give an offset of 120, while Y stays at the splitter's top
            ' edge.
            scaleMid.X = scaleMid.X + (scSender.SplitterRectangle.Width - identifyRect.Width) / 2
            Dim symbolExternalRect As Rectangle
            symbolExternalRect = New Rectangle
            Dim rectExternal As Rectangle = symbolExternalRect
            rectExternal.Location = scaleMid
            rectExternal.Size = identifyRect.Size
            Dim rectRelative As Rectangle = rectExternal
            e.Graphics.DrawImage(identifyRect, rectRelative, 0, 0, identifyRect.Width, identifyRect.Height, GraphicsUnit.Pixel)
            End Using
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- painting horizontal splitter content operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub


#End Region

End Class
