''' <summary>
''' BusyMgnt
''' Busy state of the application: wait cursor and a status message while a job runs.
''' 
''' Library: LibraryGlobal
''' </summary>
''' <remarks>
''' The label given to Busy(label, ...) is kept as the status label; later Busy(msg) calls
''' without a label write into it, and NotBusy/EndBusy clear it. Messages go to the busy log
''' (TypeOfLog.LogBusy), which theAppLogs.AddBusyMsg switches on or off.
''' The first Boolean of Busy (and the one of NotBusy) asks to log the message: callers pass
''' False where the message is frequent or where the log itself is being written.
''' The second Boolean of Busy asks to repaint the status bar at once, for loops that keep the
''' UI thread busy.
''' </remarks>
Public Module BusyMgnt

    ' codes library
    Private Const InfoLabel As String = "BusyMgnt"

    ' status label receiving the busy messages (the last one given to Busy)
    Private theStatusLabel As ToolStripLabel = Nothing
    ' state of the busy mode, its last message and its starting time
    Private isBusy As Boolean = False
    Private lastMessage As String = Nothing
    Private startBusy As Date = Nothing

    ' ecriture dans le journal Busy
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Nothing is written without a message; the AddBusyMsg switch is checked by the log.
            If Len(theInformation) > 0 Then
                LogEventManagement.WriteTheLog(theInformation, LogEventManagement.TypeOfLog.LogBusy, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, True)
        End Try
    End Sub

    ' Put the message into the status label, on the thread owning its strip
    Private Sub SetLabelText(ByVal theLabel As ToolStripLabel, ByVal theMessage As String, Optional ByVal refreshIt As Boolean = False)
        Try
            If theLabel Is Nothing OrElse theLabel.IsDisposed Then Exit Sub
            Dim theOwner As ToolStrip = theLabel.Owner
            If theOwner IsNot Nothing AndAlso theOwner.IsDisposed Then Exit Sub
            If theOwner IsNot Nothing AndAlso theOwner.InvokeRequired Then
                ' A worker thread only posts the change; it never waits for the UI thread.
                theOwner.BeginInvoke(New Action(Of ToolStripLabel, String, Boolean)(AddressOf SetLabelText), theLabel, theMessage, refreshIt)
                Exit Sub
            End If
            theLabel.Text = theMessage
            If refreshIt AndAlso theOwner IsNot Nothing Then theOwner.Refresh()
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to set status message: " & theMessage & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Wait cursor only, the status label is left as it is.
    ''' </summary>
    Public Sub SetWaitCursor()
        Try
            Application.UseWaitCursor = True
            Cursor.Current = Cursors.WaitCursor
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to set wait cursor.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Default cursor only, the status label is left as it is.
    ''' </summary>
    Public Sub SetDefaultCursor()
        Try
            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to set default cursor.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Busy without message: wait cursor, the status label keeps its text.
    ''' </summary>
    Public Sub Busy()
        Try
            If Not isBusy Then startBusy = Now
            isBusy = True
            SetWaitCursor()
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting busy state failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Busy with a message shown in the current status label.
    ''' </summary>
    ''' <param name="theMessage">Status message; Nothing keeps the label's text</param>
    ''' <param name="logMessage">Write the message in the busy log</param>
    ''' <param name="refreshIt">Repaint the status bar at once</param>
    Public Sub Busy(ByVal theMessage As String, Optional ByVal logMessage As Boolean = True, Optional ByVal refreshIt As Boolean = False)
        Try
            Busy()
            If theMessage IsNot Nothing Then
                lastMessage = theMessage
                SetLabelText(theStatusLabel, theMessage, refreshIt)
                If logMessage Then logIt(theMessage)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting busy message failed: " & theMessage & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Busy with a message shown in the given label, which becomes the current status label.
    ''' </summary>
    Public Sub Busy(ByVal theLabel As ToolStripLabel, ByVal theMessage As String, Optional ByVal logMessage As Boolean = True)
        Try
            If theLabel IsNot Nothing Then theStatusLabel = theLabel
            Busy(theMessage, logMessage, False)
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting busy label failed: " & theMessage & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the busy state: default cursor and empty status label.
    ''' </summary>
    ''' <param name="logMessage">Write the end of the busy period in the busy log</param>
    Public Sub NotBusy(Optional ByVal logMessage As Boolean = True)
        Try
            SetDefaultCursor()
            ' Called in many places "in case of"; only a real busy period is logged.
            If isBusy AndAlso logMessage Then
                logIt("End busy: " & lastMessage & " (" & CLng((Now - startBusy).TotalMilliseconds) & " ms)")
            End If
            If isBusy Then SetLabelText(theStatusLabel, Nothing)
            isBusy = False
            lastMessage = Nothing
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- ending busy state failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the busy state and shows a last message in the current status label.
    ''' </summary>
    Public Sub NotBusy(ByVal theMessage As String)
        Try
            NotBusy(True)
            SetLabelText(theStatusLabel, theMessage)
            logIt(theMessage)
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- ending busy state failed: " & theMessage & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the busy state and clears the given label.
    ''' </summary>
    Public Sub NotBusy(ByVal theLabel As ToolStripLabel)
        Try
            NotBusy(True)
            SetLabelText(theLabel, Nothing)
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- ending busy label failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' End of program: leaves the busy state and forgets the status label.
    ''' </summary>
    Public Sub EndBusy()
        Try
            NotBusy(True)
            SetLabelText(theStatusLabel, Nothing)
            theStatusLabel = Nothing
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- ending busy management failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ' *********************************************************************************************************
    '   Load the labels strings for Busy dialog
    ' *********************************************************************************************************
    Public Function LoadFormLabelsBusy(Optional ByVal logActivity As Boolean = False) As Boolean
        Dim theReturn As Boolean = False
        Dim lstWin As Form = Nothing

        Try
            ' Allocate the Busy dialog to force its labels loading, then release it
            lstWin = New BusyDialog(logActivity, True)
            If lstWin IsNot Nothing Then lstWin.Dispose()
            lstWin = Nothing
            theReturn = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, True, False)
        End Try
        LoadFormLabelsBusy = theReturn
    End Function

End Module
