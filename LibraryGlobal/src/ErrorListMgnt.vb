''' <summary>
''' Keeps an application-wide list of timestamped error messages, writes each one to the event log
''' and can show the list in a dialog where the user reviews and clears it. Callers normally go
''' through the module-level addError, which creates the shared ErrorMgnt instance if it is missing,
''' enables the status-strip error button when one is set, turns markers and line-break text into
''' spaces, and then hands the message to AddThisError. AddThisError puts the current time and the
''' separator in front of the message, stores the result in a Collection, logs it unless told not
''' to, and can show a message box. Display later splits each stored entry on the separator to fill
''' the form's grid, and empties the list when the dialog returns OK.
''' </summary>
Public Module ErrorListMgnt
    Const InfoLabel As String = "ErrorMgnt"
    ''' <summary>
    ''' addError replaces each of these markers, and the one below, with a single space before the
    ''' message is stored.
    ''' </summary>
    Public Const cBR As String = "[BR]"
    Public Const cTAB As String = "[TAB]"

    ''' <summary>
    ''' Splits the timestamp from the message and also splits the message into parts; Display splits
    ''' entries on it into grid columns, and AddThisError's message box shows each occurrence as a
    ''' line break.
    ''' </summary>
    Public Const errSeparator As String = "|"

    ''' <summary>
    ''' Error management object.
    ''' </summary>
    Public theErrorList As ErrorMgnt = New ErrorMgnt(False)

    ''' <summary>
    ''' Error management object properties.
    ''' </summary>
    Public Class ErrorMgnt
        Private _logActivity As Boolean
        ''' <summary>
        ''' A 1-based VB Collection of strings shaped "time|message" or "time|message|detail",
        ''' filled only by AddThisError.
        ''' </summary>
        Private errorList As Collection

        Public Sub New(Optional ByVal traceActivity As Boolean = False)
            logActivity = False
            errorList = New Collection
            Try
                'holds log error
                logActivity = traceActivity
            Catch ex As Exception
                ' This goes through the module-level addError, so the entry is stored in whatever
                ' theErrorList refers to, which need not be the instance being built.
                addError(InfoLabel & "- building new Error object failed." & errSeparator & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Error log activity
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks>logError (True: log error events / False: not to log them)</remarks>
        Public Property logActivity() As Boolean
            Get
                logActivity = _logActivity
            End Get
            Set(ByVal value As Boolean)
                _logActivity = value
            End Set
        End Property

        ''' <summary>
        ''' Initialise error detected list.
        ''' </summary>
        Public Sub initErrorList()
            Try
                'initialise list
                If errorList.Count > 0 Then
                    errorList.Clear()
                End If
            Catch ex As Exception
                BusyMgnt.NotBusy()
                MsgBox(InfoLabel & "- Unable to initialize error management." &
                   vbCrLf & "Source: " & ex.Source &
                   vbCrLf & "Message: " & ex.Message,
                   vbCritical, InfoLabel)
            End Try
        End Sub

        ''' <summary>
        ''' Returns True when at least one error is stored, and False when the list is empty or the
        ''' count cannot be read.
        ''' </summary>
        Public Function stateErrorList() As Boolean
            stateErrorList = False
            Try
                'check state of list
                stateErrorList = IIf(errorList.Count > 0, True, False)
            Catch ex As Exception
                BusyMgnt.NotBusy()
                MsgBox(InfoLabel & "- Unable to check error list state." &
                   vbCrLf & "Source: " & ex.Source &
                   vbCrLf & "Message: " & ex.Message,
                   vbCritical, InfoLabel)
            End Try
        End Function

        ''' <summary>
        ''' Builds an ErrorForm with the current logActivity flag and True, then disposes of it at
        ''' once; the result is True only when the form was created.
        ''' </summary>
        Public Function LoadFormLabels() As Boolean
            LoadFormLabels = False
            Try
                'force loading form labels & tips
                Dim theErrorFrm As New ErrorForm(logActivity, True)
                If Not theErrorFrm Is Nothing Then
                    theErrorFrm.Dispose()
                    theErrorFrm = Nothing
                    LoadFormLabels = True
                End If
            Catch ex As Exception
                MsgBox(InfoLabel & "- force loading Labels & Tips operation failed." &
                   vbCrLf & "Source: " & ex.Source &
                   vbCrLf & "Message: " & ex.Message,
                   vbCritical, InfoLabel)
            End Try
        End Function

        ''' <summary>
        ''' Displays error detected list.
        ''' </summary>
        Public Function Display() As Boolean
            Display = False
            Dim errorRecord As Long
            Dim theErrorFrm As ErrorForm = Nothing
            Dim theTime() As String = Nothing
            Dim rowContent(0 To 4) As String
            Try
                ' The log file shown on the form is the last one reported by LogEventManagement,
                ' unless an active theAppLogs object exists, in which case its XML file is used.
                Dim lastLogFile As String =
                LogEventManagement.GetLastLogFile
                If LogEventManagement.theAppLogs IsNot Nothing Then
                    lastLogFile = LogEventManagement.theAppLogs.theXmlFile
                End If
                theErrorFrm = New ErrorForm(lastLogFile)

                If stateErrorList() Then
                    For errorRecord = 1 To errorList.Count
                        ' Entries that are empty or have no separator are skipped, so they never
                        ' reach the grid.
                        If Len(errorList.Item(errorRecord).ToString) > 0 And InStr(errorList.Item(errorRecord).ToString, errSeparator) > 0 Then
                            theTime = Split(errorList.Item(errorRecord).ToString, errSeparator)
                            ' For example, an entry "<time>|Load failed|file missing" splits into
                            ' three parts: part 0 is parsed back with CDate and shown as a time in
                            ' column 0 and a date in column 1, "Load failed" goes to column 2 and
                            ' "file missing" to column 3. Parts after the third are dropped, and
                            ' column 4 is never filled.
                            rowContent(0) = Format(CDate(theTime(LBound(theTime))), "HH:mm:ss")
                            rowContent(1) = Format(CDate(theTime(LBound(theTime))), "yyyy-MM-dd")
                            rowContent(2) = theTime(LBound(theTime) + 1)
                            ' Column 3 is reset for each row so that a two-part entry does not
                            ' carry the detail of the row before it.
                            rowContent(3) = Nothing
                            If UBound(theTime) >= LBound(theTime) + 2 Then
                                rowContent(3) = theTime(LBound(theTime) + 2)
                            End If
                            theErrorFrm.DataGridError.Rows.Add(rowContent)
                        End If
                    Next
                    'enable clear button
                    theErrorFrm.Clear_Button.Enabled = True
                Else
                    'disable clear button
                    theErrorFrm.Clear_Button.Enabled = False
                End If
                'display the form & wait for clearance
                theErrorFrm.ShowDialog()
                ' An OK result is how the form asks for the list to be cleared; any other result
                ' keeps the stored errors.
                If theErrorFrm.DialogResult = Windows.Forms.DialogResult.OK Then
                    'clear list was selected
                    initErrorList()
                End If
                Display = True
            Catch ex As Exception
                MsgBox(InfoLabel & "- Unable to display error list." &
                   vbCrLf & "Source: " & ex.Source &
                   vbCrLf & "Message: " & ex.Message,
                   vbCritical, InfoLabel)
            Finally
                ' The form is disposed of whether the dialog completed or an exception was caught.
                If theErrorFrm IsNot Nothing Then
                    theErrorFrm.Dispose()
                End If
                theErrorFrm = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Collect detected error in error list (only at application level).
        ''' </summary>
        ''' <param name="displayIt">Optional, can be given to specify that launching displaying box wanted</param>
        ''' <returns>possible return code: True if successful, False if not.</returns>
        Public Function AddThisError(ByVal theError As String,
                                     Optional ByVal displayIt As Boolean = False,
                                     Optional ByVal dontWriteLog As Boolean = False) As Boolean
            AddThisError = False
            Try
                ' An empty message stores nothing, writes no log and returns False.
                If Len(theError) > 0 Then
                    ' CStr(Now) writes the time in the current culture's format, which Display
                    ' later reads back with CDate.
                    errorList.Add(CStr(Now) & errSeparator & theError)
                    If Not dontWriteLog Then
                        'write into log file
                        Call LogEventManagement.WriteTheLog(theError, LogEventManagement.TypeOfLog.LogError)
                    End If

                    If displayIt Then
                        BusyMgnt.NotBusy()
                        ' Ends the busy state first, then shows the message with each separator
                        ' turned into a line break.
                        MsgBox(theError.Replace(errSeparator, vbCrLf), vbCritical, InfoLabel)
                    End If
                    AddThisError = True
                End If
            Catch ex As Exception
                BusyMgnt.NotBusy()
                MsgBox(InfoLabel & "- Unable to add this error in list:" &
                vbCrLf & theError & vbCrLf & vbCrLf & "Source: " & ex.Source &
                vbCrLf & "Message: " & ex.Message,
                vbCritical, InfoLabel)
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Error message display first box.
    ''' </summary>
    Public errorButtonDisplay As ToolStripStatusLabel = Nothing

    ''' <summary>
    ''' Collect detected error in error list (public version).
    ''' </summary>
    ''' <param name="displayIt">Optional, can be given to specify that launching displaying box wanted</param>
    ''' <returns>possible return code: True if successful, False if not.</returns>
    Public Function addError(ByVal theError As String,
                             Optional ByVal displayIt As Boolean = False,
                             Optional ByVal dontWriteLog As Boolean = False) As Boolean
        addError = False
        ' Records how far the method got (0 to 4), and the failure box shows this value to point
        ' to the step that threw.
        Dim found As Integer = 0
        Try
            If Len(theError) > 0 Then
                ' If the shared instance has been set to Nothing, a new one is created so the
                ' error is not lost.
                If theErrorList Is Nothing Then
                    found = 1
                    theErrorList = New ErrorMgnt(False)
                End If
                If theErrorList IsNot Nothing Then
                    found = 2
                    ' The status-strip button is only enabled here, when it has been assigned, and
                    ' addError never disables it.
                    If errorButtonDisplay IsNot Nothing Then
                        found = 3 : errorButtonDisplay.Enabled = True
                    End If
                    found = 4
                    theError = Replace(Replace(theError, cBR, " "), cTAB, " ")
                    ' These are the literal backslash texts, because VB strings have no escapes.
                    ' "\r\n" is replaced before "\n" so the pair becomes one space and no stray
                    ' "\r" is left behind.
                    theError = Replace(Replace(theError, "\r\n", " "), "\n", " ")
                    addError = theErrorList.AddThisError(theError, displayIt, dontWriteLog)
                End If
            End If
        Catch exp As Exception
            BusyMgnt.NotBusy()
            MsgBox("ErrorMgnt- Unable to add one error in list: " & found & vbCrLf & theError &
                       vbCrLf & vbCrLf & "Source: " & exp.Source &
                   vbCrLf & "Message: " & exp.Message,
                       vbCritical, InfoLabel)
        End Try
    End Function

End Module
