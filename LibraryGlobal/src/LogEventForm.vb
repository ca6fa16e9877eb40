' Shows application log entries in a grid, filtered by the domains the user checks in a list.
' Checking a domain asks LogEventManagement.theAppLogs to append that domain's rows, and
' unchecking removes rows whose fifth cell matches it; the row counter is refreshed after each
' change and whenever the form is activated. One constructor loads localized window labels; the
' other binds a log file path to a link and hides the related controls when the file is missing.
' Both constructors register French and English title and message text, size is restored on load
' and saved on close, and failures are added to ErrorListMgnt instead of being thrown.
Imports System.Windows.Forms

Imports System.Drawing
Imports Microsoft.VisualBasic.PowerPacks

Public Class LogEventForm

#Region "Declarations"
    ''' <summary>
    ''' Passed as the label argument to every WriteTheLog call so the entries written here are
    ''' tagged with this dialog.
    ''' </summary>
    Const InfoLabel As String = "LogDialog"
    ''' <summary>
    ''' Gates logIt only; both constructors set it from their traceActivity argument, so tracing is
    ''' off unless the caller asks for it.
    ''' </summary>
    Public Property logActivity As Boolean = False       'Trace log activity flag
    ''' <summary>
    ''' Set only by the constructor that takes a log file path; it stays Nothing when the other
    ''' constructor is used.
    ''' </summary>
    Dim theLogFile As String = Nothing
#End Region

#Region "log"
    ''' <summary>
    ''' Writes only when logActivity is True; if the writer itself throws, the lost text goes to the
    ''' error list, so callers never see an exception from logging.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        Try
            If logActivity = True Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub
#End Region

#Region "Creation windows"
    ''' <summary>
    ''' Builds the dialog without a log file: designer controls first, then the trace flag, the
    ''' label registration, optional forced form labels, and finally reading the window's labels in
    ''' the current language.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
        Try
            ' Cet appel est requis par le concepteur.
            InitializeComponent()

            ' Must come before the logIt calls below, or the forced-label traces would see the
            ' default False and be dropped.
            logActivity = traceActivity

            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
            SetLocalMessage()
            If forceLabels = True Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' Force loading labels for the object's current form (if any...)
                If LanguageMgnt.GetObjectForm(Me, components, Nothing, True) = False Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' Load possible language for labels of Windows
            If LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) = False Then
                ' Written directly rather than through logIt, so this failure is logged even when
                ' tracing is off.
                LogEventManagement.WriteTheLog("Unable to read labels' LogEvent dialog.", InfoLabel, False, False, False)
            End If


        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- allocating window dialog operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the dialog for a given log file; unlike the other constructor it does not call
    ''' ReadLabelWindow.
    ''' </summary>
    Public Sub New(ByVal originalLogFile As String, Optional ByVal traceActivity As Boolean = False)
        Try
            ' Cet appel est requis par le concepteur.
            InitializeComponent()

            logActivity = traceActivity
            theLogFile = originalLogFile

            ' The link text is also the path that LinkLogFile_LinkClicked hands to Process.Start.
            LinkLogFile.Text = theLogFile

            ' The log file exists ? if Not hide buttons to export log file
            If System.IO.File.Exists(originalLogFile) = False Then
                ' With no file on disk, the separator, mail button and link are all hidden so
                ' nothing offers to open or send a file that does not exist.
                ToolSeparatorLog2.Visible = False
                ButtonMailLog.Visible = False
                LinkLogFile.Visible = False
            End If

            SetLocalMessage()

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- building dialog operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Registers the title and message number 1 for this window's name, once per language, through
    ''' LanguageMgnt.currentLanguage.
    ''' </summary>
    Private Sub SetLocalMessage()
        Try
            ' Input here windows' labels in both official languages
            ' Your official language first, then the second language for Windows text (this used as reference if a LabelId is undefined)
            Dim theLanguage As String = "France"

            ' Retrieve Name of this Window
            Dim theWindow As String = Me.Name

            ' Without a current language nothing can be registered, so the error is recorded and
            ' the method returns before any label call.
            If LanguageMgnt.currentLanguage Is Nothing = True Then
                ErrorListMgnt.addError("LogDialog- unable to set default labels of GUI." + "|" + theWindow, False, False)
                Exit Sub
            End If
            ' Input here windows' labels in both official languages
            ' Your official language first, then the second language for Windows text (this used as reference if a LabelId is undefined)
            ' Set the Window Title
            LanguageMgnt.currentLanguage.SetFormTitle(theWindow, "Traces et Evénements du Logiciel", theLanguage, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theWindow, 1, "Traces d'activités du logiciel", theLanguage, True, False)

            ' The same window name and message id 1 are reused, so each language gets its own text
            ' under the same keys.
            theLanguage = "English"
            LanguageMgnt.currentLanguage.SetFormTitle(theWindow, "Software Logs and Events", theLanguage, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theWindow, 1, "Logs of software activities", theLanguage, True, False)
        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- building dialog operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub
#End Region

#Region "Core of the dialog..."
    'Remove a checked domain from grid
    Sub RemoveGridDomain(ByVal theDomain As String)
        ' Rows whose fifth cell (index 4) equals theDomain are removed; an empty domain removes
        ' nothing.
        Try
            If Len(theDomain) > 0 Then
                ' Walks from the last row down so RemoveAt never shifts a row that is still to be
                ' checked; with matches at rows 1 and 2 of three, row 2 goes first, then row 1,
                ' and row 0 keeps its index.
                For i = DataGridLog.Rows.Count - 1 To 0 Step -1
                    If DataGridLog.Rows(i).Cells(4).Value.ToString = theDomain Then
                        DataGridLog.Rows.RemoveAt(i)
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- removing domain from grid operation failed: " & theDomain & "|" & ex.Message, True, False)
        End Try
    End Sub
    'Update nbValues = number of available lines in the grid at the given form activation
    Private Sub LogEventForm_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        ' Refreshes the counter each time the form gains focus, since the grid may have changed
        ' while it was inactive.
        Dim nbValues As String
        Try
            'Fill the number of traces into the dialog
            nbValues = DataGridLog.RowCount.ToString
            ToolTextLogNb.Text = nbValues

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- activated Log window operation failed: |" + ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Pairs with LoadFormSizePrefs in the Load handler so the next opening restores this size.
    ''' </summary>
    Private Sub LogEventForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'Save the dimensions of the form
            PreferencesMgnt.SaveFormSizePrefs(Me)

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- closing Log window operation failed: |" + ex.Message, False, False)
        End Try
    End Sub
    'Reload new Language
    Private Sub LogEventForm_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Passes every key release to CheckDisplayLanguageKeyPress, which decides whether the
        ' labels are reloaded.
        Try
            ' Loading the labels of the windows
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) = False Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- opening language window operation failed." + "|" + ex.Message, False, False)
        Finally
            ' Runs on every key release, whether the reload succeeded, failed or threw.
            BusyMgnt.NotBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the saved size and applies the shared grid style before the form is first shown.
    ''' </summary>
    Private Sub LogEventForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' Reload dimension of the form
            PreferencesMgnt.LoadFormSizePrefs(Me)
            GridViewMgnt.SetGridViewStyle(Me.DataGridLog)

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- loading form operation failed." + "|" + ex.Message, True, False)
        End Try
    End Sub
    Private Sub ButtonSearchLog_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSearchLog.Click
        Try
            GridViewMgnt.SearchInTable(Me.DataGridLog, True, False, Nothing)

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- searching label in table operation failed." + "|" + ex.Message, False, False)
        End Try
    End Sub

    'Buttons command for the dialog log
    Private Sub ButtonPrintError_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPrintLog.Click
        Try
            ' Prints the grid with the text of ToolLabelLog passed along.
            GridViewMgnt.PrintTheGrid(Me.DataGridLog, Me.ToolLabelLog.Text, False)

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- printing grid operation failed." + "|" + ex.Message, True, False)
        End Try
    End Sub
    Private Sub ButtonPreviewError_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPreviewLog.Click
        Try
            GridViewMgnt.PrintPreviewTheGrid(Me.DataGridLog, Me.ToolLabelLog.Text)

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- printing preview grid operation failed." + "|" + ex.Message, True, False)
        End Try
    End Sub
    Private Sub ButtonExportError_Click(sender As System.Object, e As System.EventArgs) Handles ButtonExportLog.Click
        Try
            ' Exports the grid contents with "LogExport" passed as the name argument.
            GridViewMgnt.ExportGridToCSV(Me.DataGridLog, "LogExport", True, False)

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- exporting grid operation failed." + "|" + ex.Message, True, False)
        End Try
    End Sub
    Private Sub ButtonMailLog_Click(sender As System.Object, e As System.EventArgs) Handles ButtonMailLog.Click
    End Sub
    Private Sub CheckedListDomain_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CheckedListDomain.SelectedIndexChanged
    End Sub
    'Change on Domain's checked list box
    Private Sub CheckedListDomain_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListDomain.ItemCheck
        ' Adds or removes one domain's rows when an item in the domain list changes check state.
        Dim theItem As Object
        Dim theItemStr As String
        Try
            BusyMgnt.SetWaitCursor()
            ' With no application log collection loaded, the grid is left untouched and the error
            ' is recorded.
            If LogEventManagement.theAppLogs Is Nothing = False Then

                ' The domain text is taken from the list's selected item; when nothing is
                ' selected, nothing changes.
                theItem = CTypeDynamic(Of CheckedListBox)(sender).SelectedItem
                If theItem Is Nothing = False Then
                    theItemStr = theItem.ToString

                    ' ItemCheck fires before the new state is committed, so e.NewValue is the
                    ' state being applied; any value other than Checked leads to removal.
                    If e.NewValue = CheckState.Checked Then
                        LogEventManagement.theAppLogs.PutDomainLogToGrid(Me.DataGridLog, theItemStr)

                    Else
                        RemoveGridDomain(theItemStr)
                    End If

                End If

            Else
                ErrorListMgnt.addError("LogDialog- unable to get value from selected item." & "|" & sender.ToString, True, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- unable to get checked item from list: " & ex.Source & "|" & ex.Message, True, False)
        Finally
            ' In Finally so the counter is updated and the wait cursor set above is restored even
            ' after an exception.
            ToolTextLogNb.Text = DataGridLog.RowCount.ToString
            BusyMgnt.SetDefaultCursor()
        End Try
    End Sub
    'Close the Dialog form
    Private Sub Close_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' For a form shown with ShowDialog, setting DialogResult closes it and returns Cancel
            ' to the caller.
            DialogResult = DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- closing form operation failed." + "|" + ex.Message, True, False)
        End Try
    End Sub
    'Clicked on link to open Log file
    Private Sub LinkLogFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLogFile.LinkClicked
        ' Process.Start opens the file with the program associated with its type. Like the other
        ' handlers, a failure is added to the error list.
        Try
            System.Diagnostics.Process.Start(LinkLogFile.Text)
        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- opening log file operation failed: " & LinkLogFile.Text & "|" & ex.Message, True, False)
        End Try
    End Sub
    'Move the splitter for the form dialog
    Private Sub SplitContainerLog_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainerLog.Paint
        ' Draws the SplitVertical resource image on the splitter, centred vertically.
        Dim scSender As SplitContainer
        Dim img As Image
        Dim pt As Point
        Dim r As Rectangle

        Try
            scSender = DirectCast(sender, SplitContainer)

            'Provide the image file
            img = My.Resources.SplitVertical
            ' Set on every paint so the splitter stays 9 pixels wide.
            scSender.SplitterWidth = 9

            ' Locating the top point
            pt = scSender.SplitterRectangle.Location
            ' Moves the image down by half of the unused height; with a 300-pixel splitter and a
            ' 40-pixel image, it starts 130 pixels below the top.
            pt.Y += (scSender.SplitterRectangle.Height - img.Height) / 2
            r = New Rectangle With {
                .Location = pt,
                    .Size = img.Size
            }
            ' Copies the whole source image into r at its own size.
            e.Graphics.DrawImage(img, r, 0, 0, img.Width, img.Height, GraphicsUnit.Pixel)

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- painting vertial splitter operation failed." + "|" + ex.Message, False, False)
        End Try
    End Sub
    Private Sub SplitContainerLog_SizeChanged(sender As System.Object, e As System.EventArgs) Handles SplitContainerLog.SizeChanged
        Try
            ' Forces a repaint after a resize so the splitter image is centred again for the new
            ' height.
            SplitContainerLog.Refresh()

        Catch ex As Exception
            ErrorListMgnt.addError("LogDialog- resizing split container operation failed." + "|" + ex.Message, True, False)
        End Try
    End Sub
#End Region

End Class
