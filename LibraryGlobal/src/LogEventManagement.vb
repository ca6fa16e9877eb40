Imports System.ComponentModel
Imports LibraryGlobal.XmlDataMgnt
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports System.Runtime.Remoting.Messaging
Public Module LogEventManagement
    Public Const XmlLog As String = "Log"
    Public Const logSeperator As String = "]#["
    Public Const XmlGlobalCount As String = "globalCount"
    Private Const InfoLabel As String = "Logs"
    Private lastLogFile As String = Nothing
    Public theAppLogs As LogMgnt = Nothing
    Private mMutex As Mutex = Nothing
    ''' <summary>
    ''' Carries the thread result back to AsyncInfoEndLog: a name of "OK" or "NOK", plus the
    ''' exception on failure.
    ''' </summary>
    Private Class InfoThreadLog
        Public myName As String = Nothing
        Public myException As Exception = Nothing
        Public Sub New(Optional theName As String = Nothing, Optional theException As Exception = Nothing)
            myName = theName
            myException = theException
        End Sub
    End Class
    Public Function GetLastLogFile() As String
        ' Nothing until a LogMgnt constructor has finished without error.
        GetLastLogFile = Nothing
        Try
            Return lastLogFile
        Catch ex As Exception
            addError(InfoLabel & "- returning old logs file operation failed." & "|" & ex.Message, False, True)
        End Try
    End Function
    Public Sub StartOrStopLog(Optional stopIt As Boolean = True)
        Try
            If theAppLogs IsNot Nothing Then
                If stopIt = False Then
                    theAppLogs.StartLogCollect = True
                    WriteTheLog("Start Logging", "Global")
                Else
                    ' The stop message is written before collecting is switched off, so it is
                    ' still recorded.
                    WriteTheLog("Stop Logging", "Global")
                End If
                theAppLogs.StartLogCollect = Not stopIt
            End If
        Catch ex As Exception
            addError(InfoLabel & "- start or stop Log recording: " & ex.Message & "|" & stopIt, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Completion callback for threaded writes. EndInvoke must be called once per BeginInvoke to
    ''' collect the result and any exception. Only failures are reported; the "OK" results are
    ''' ignored.
    ''' </summary>
    Private Sub AsyncInfoEndLog(theResult As IAsyncResult)
        Dim errorPosition As Integer = 0
        Dim theAsyncResult As AsyncResult = Nothing
        Dim theCaller As WriteTheLogDelegate = Nothing
        Dim theInstance As InfoThreadLog = Nothing
        Try
            ' errorPosition records the last step reached (10 to 40), so a failure message shows
            ' how far the callback got.
            errorPosition = 10
            ''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' used to end thread call
            ' the asyncState contains the calling application object instance
            ' the asyncResulted is a new instance of calling application object with results in properties
            ''''''''''''''''''''''''''''''''''''''''''''''''''''
            theAsyncResult = theResult
            If theAsyncResult IsNot Nothing Then
                errorPosition = 20
                ' For delegate BeginInvoke the IAsyncResult is an AsyncResult, and its
                ' AsyncDelegate is the delegate that was started.
                theCaller = theAsyncResult.AsyncDelegate
                If theCaller IsNot Nothing Then
                    errorPosition = 30
                    ' AsyncState is the "log_" plus category text passed to BeginInvoke in
                    ' WriteTheLog.
                    Dim theCallerName As String = Convert.ToString(theResult.AsyncState)
                    Dim operationMode As String = Nothing
                    theInstance = theCaller.EndInvoke(theResult)
                    If theInstance IsNot Nothing Then
                        errorPosition = 40
                        If theResult.CompletedSynchronously Then
                            operationMode = "synchronoused"
                        ElseIf theResult.IsCompleted Then
                            operationMode = "completed"
                        Else
                            operationMode = "unknowned"
                        End If
                        If theInstance.myException IsNot Nothing Then
                            addError("Log- writing log by " & operationMode & " Thread operation failed: [" & theInstance.myName & ":" & theCallerName & "]" & "|" & theInstance.myException.Message, False, False)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            addError(InfoLabel & "- unable to get Thread log result: " & errorPosition & "|" & ex.Message, False, False)
        End Try
    End Sub
    Public Class ClassLogIt
        Public InfoLabel As String = "LogIt"
        Private _logActivity As Boolean = False
        Public Property logActivity() As Boolean
            Get
                logActivity = _logActivity
            End Get
            Set(value As Boolean)
                _logActivity = value
            End Set
        End Property
        Private _Id As ULong
        Public Property Id() As ULong
            Get
                Id = _Id
            End Get
            Set(value As ULong)
                _Id = value
            End Set
        End Property
        Private _createdDate As Date ' the Date when this Log instance was added
        Public Property Created() As Date
            Get
                Created = _createdDate
            End Get
            Set(value As Date)
                _createdDate = value
            End Set
        End Property
        Private _changedDate As Date ' the Date when this Log instance was changed
        Public Property Changed() As Date
            Get
                Changed = _changedDate
            End Get
            Set(value As Date)
                _changedDate = value
            End Set
        End Property
        ''' <summary>
        ''' The Id is the digits of year, month, day, hour, minute, second and millisecond,
        ''' concatenated without padding and read with Val, e.g. hour 9, minute 5, second 7, ms 30
        ''' contribute "95730". Now is read again for each part.
        ''' </summary>
        Public Sub New()
            ' used to fill automatically an unique number as a Log ID
            _Id = Val(String.Concat(New String() {Now.Year, Now.Month, Now.Day, Now.Hour,
                         Now.Minute, Now.Second, Now.Millisecond}))
            ' used fill automatically the creation date
            _createdDate = Now
            ' used fill automatically the changed date
            _changedDate = Now
        End Sub
        Public Sub logIt(ByVal theInformation As String)
            Try
                ' Writes only when logActivity is on. The public InfoLabel field is used as the
                ' category, so callers can change it.
                If logActivity Then
                    WriteTheLog(theInformation, InfoLabel)
                End If
            Catch ex As Exception
                addError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False)
            End Try
        End Sub
    End Class
    'XmlMgnt created to manage log events
    Public Class LogMgnt
        Inherits XmlMgnt
        Private _Category As String = "Global"
        Public Property StartLogCollect() As Boolean = False
        Private Property tempList As Collection = Nothing
        Public Property AddBusyMsg() As Boolean = True
        Public Property AddErrorMsg() As Boolean = True
        Public Property Category() As String
            Get
                Category = _Category
            End Get
            Set(value As String)
                _Category = checkNumericElement(value, True)
            End Set
        End Property
        Public Sub New(Optional ByVal autoDataLoading As Boolean = True, Optional ByVal backupFolder As String = Nothing, Optional loadExistingFile As Boolean = False)
            ' build a default log file application
            MyBase.New(False, False, Nothing)
            Try
                ' set AutoFileLoading to the AutoDataLoading parameter value
                Me.AutoFileLoading = autoDataLoading
                ' set AutoFileSaving to the negative of the AutoDataLoading parameter value
                Me.AutoFileSaving = Not autoDataLoading
                ' set the xmlFile to the default file name depending the InfoLabel field
                theXmlFile = CheckPath(IO.Path.GetDirectoryName(Application.ExecutablePath), False, Nothing) & InfoLabel & "_" & ReplaceExtraChar(Application.ProductName, "_") & ".xml"
                ' set the backup target folder
                backupFolderTarget = backupFolder
                ' if there is an actual file
                If File.Exists(theXmlFile) Then
                    ' if the backup folder exist
                    If Directory.Exists(backupFolderTarget) Then
                        ' backup the file
                        BackupFile(theXmlFile, "old", True, False, backupFolderTarget, Nothing)
                    End If
                    ' if it is an object creation and not a load existing file
                    If loadExistingFile = False Then
                        ' delete the file
                        Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(theXmlFile)
                    End If
                End If
                ' if it is an object creation and not a load existing file
                If loadExistingFile = False Then
                    ' create file and Xml root path
                    CreateLogRoot()
                End If
                ' save the file path as the last Log file used
                lastLogFile = theXmlFile
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- building object operation failed: " & ex.Message & "|" & Category, False, True)
            End Try
        End Sub
        Public Sub New(ByVal theLogFile As String, Optional ByVal autoDataLoading As Boolean = True, Optional ByVal backupFolder As String = Nothing, Optional loadExistingFile As Boolean = False)
            'adding new Log process
            MyBase.New(False, False, Nothing)
            Try
                ' set AutoFileLoading to the AutoDataLoading parameter value
                Me.AutoFileLoading = autoDataLoading
                ' set AutoFileSaving to the negative of the AutoDataLoading parameter value
                Me.AutoFileSaving = Not autoDataLoading
                ' set the Log file name
                theXmlFile = theLogFile
                ' set the backup target folder
                backupFolderTarget = backupFolder
                ' if there is an actual file
                If File.Exists(theXmlFile) Then
                    ' if the backup folder exist
                    If Directory.Exists(backupFolderTarget) Then
                        ' backup the file
                        BackupFile(theXmlFile, "old", True, False, backupFolderTarget, Nothing)
                    End If
                    ' if it is an object creation and not a load existing file
                    If loadExistingFile = False Then
                        ' delete the file
                        Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(theXmlFile)
                    End If
                End If
                ' if it is an object creation and not a load existing file
                If loadExistingFile = False Then
                    ' create file and Xml root path
                    CreateLogRoot()
                End If
                ' save the file path as the last Log file used
                lastLogFile = theXmlFile
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- new object: " & ex.Message & "|" & theLogFile, False, True)
            End Try
        End Sub
        Public Sub New(ByVal theLogFile As String, ByVal theMsg As String, Optional ByVal autoDataLoading As Boolean = True, Optional ByVal backupFolder As String = Nothing, Optional loadExistingFile As Boolean = False)
            'adding new Log process
            MyBase.New(False, False, Nothing)
            Try
                ' set AutoFileLoading to the AutoDataLoading parameter value
                Me.AutoFileLoading = autoDataLoading
                ' set AutoFileSaving to the negative of the AutoDataLoading parameter value
                Me.AutoFileSaving = Not autoDataLoading
                ' set the Log file name
                theXmlFile = theLogFile
                ' set the backup target folder
                backupFolderTarget = backupFolder
                ' if there is an actual file
                If File.Exists(theXmlFile) Then
                    ' if the backup folder exist
                    If Directory.Exists(backupFolderTarget) Then
                        ' backup the file
                        BackupFile(theXmlFile, "old", True, False, backupFolderTarget, Nothing)
                    End If
                    ' if it is an object creation and not a load existing file
                    If loadExistingFile = False Then
                        ' delete the file
                        Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(theXmlFile)
                    End If
                End If
                ' if it is an object creation and not a load existing file
                If loadExistingFile = False Then
                    ' create file and Xml root path
                    CreateLogRoot(theMsg)
                End If
                ' save the file path as the last Log file used
                lastLogFile = theXmlFile
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- new object: " & ex.Message & "|" & theLogFile & ":" & theMsg, False, True)
            End Try
        End Sub
        Public Sub New(ByVal theLogFile As String, ByVal theMsg As String, ByVal theCategory As String, Optional ByVal autoDataLoading As Boolean = True, Optional ByVal backupFolder As String = Nothing, Optional loadExistingFile As Boolean = False)
            'adding new Log process
            MyBase.New(False, False, Nothing)
            Try
                ' set AutoFileLoading to the AutoDataLoading parameter value
                Me.AutoFileLoading = autoDataLoading
                ' set AutoFileSaving to the negative of the AutoDataLoading parameter value
                Me.AutoFileSaving = Not autoDataLoading
                ' set the Log file category
                _Category = theCategory
                ' set the Log file name
                theXmlFile = theLogFile
                ' set the backup target folder
                backupFolderTarget = backupFolder
                ' if there is an actual file
                If File.Exists(theXmlFile) Then
                    ' if the backup folder exist
                    If Directory.Exists(backupFolderTarget) Then
                        ' backup the file
                        BackupFile(theXmlFile, "old", True, False, backupFolderTarget, Nothing)
                    End If
                    ' if it is an object creation and not a load existing file
                    If loadExistingFile = False Then
                        ' delete the file
                        Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(theXmlFile)
                    End If
                End If
                ' if it is an object creation and not a load existing file
                If loadExistingFile = False Then
                    ' create file and Xml root path
                    CreateLogRoot(theMsg)
                End If
                ' stop automatic data saving
                Me.AutoFileSaving = False
                ' save the file path as the last Log file used
                lastLogFile = theXmlFile
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- new object: " & ex.Message & "|" & theLogFile & ":" & theMsg & ":" & theCategory, False, True)
            End Try
        End Sub
        Public Sub CloseLog()
            Try
                ' emptying temporary list before to close
                EmptyTempList()
                ' closing the Log with the file saving
                Me.SaveIt(True, Nothing, False)
            Catch ex As Exception
                addError(InfoLabel & "- unable to close." & "|" & ex.Message, False, False)
            End Try
        End Sub
        Private Sub EmptyTempList()
            Try
                If tempList IsNot Nothing Then
                    For Each theElement As String In tempList
                        ' Queued items have the form message]|[category]|[flag. An item whose
                        ' message itself contains "]|[" does not split into exactly three parts
                        ' and is skipped.
                        Dim theElements As String() = Split(theElement, "]|[")
                        If theElements.Length = 3 Then
                            ' Replayed entries keep the category that was current when they were
                            ' queued and are never displayed. They go through the category
                            ' overload, so they are only recorded if collecting is on at this
                            ' point.
                            WriteLog(theElements(0), theElements(1), False, CBool(theElements(2)))
                        End If
                    Next
                    tempList.Clear()
                End If
            Catch ex As Exception
                addError(InfoLabel & "- unable to emty temp list." & "|" & ex.Message, False, True)
            Finally
                ' The queue is discarded even when a replay fails part way.
                tempList = Nothing
            End Try
        End Sub
        Private Sub AddTempList(ByVal theMessage As String, Optional ByVal addEventSystem As Boolean = False)
            Try
                Static lastMsg As String = Nothing
                ' Only an exact repeat of the previous queued message is ignored. The same text is
                ' accepted again once a different message has come in between.
                If lastMsg = theMessage Then
                    Return
                End If
                lastMsg = theMessage
                If tempList Is Nothing Then
                    tempList = New Collection
                End If
                ' Collection indexes start at 1, so this drops the oldest item. Removal happens
                ' only above 10, so the queue holds at most the 11 latest messages: at 11 items
                ' one is removed and the new one is added.
                If tempList.Count > 10 Then
                    tempList.Remove(1)
                End If
                tempList.Add(theMessage & "]|[" & Category & "]|[" & addEventSystem)
            Catch ex As Exception
                addError(InfoLabel & "- adding msg in temp list operation failed: " & tempList.Count & "|" & ex.Message, False, True)
            End Try
        End Sub
        Private Sub CreateLogRoot(Optional ByVal theMsg As String = Nothing)
            Try
                ' creating the Xml Log root
                If CreateDefaultRoot(Nothing) = False Then
                    logIt("Unable to create default Log Xml root.")
                End If
                ' Collecting must be on for the creation entry to be accepted. A null or empty
                ' theMsg falls back to the default text.
                StartLogCollect = True
                Dim theInfo As String = "Log database creation"
                If Len(theMsg) > 0 Then
                    theInfo = theMsg
                End If
                WriteLog(theInfo, _Category, False, False)
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- building object operation failed: " & ex.Message & "|" & theXmlFile & ":" & theMsg & ":" & _Category, False, True)
            End Try
        End Sub
        ''' <summary>
        ''' Consecutive duplicates are dropped per instance: lastInfo is recorded before the
        ''' category and collecting checks, so a message that was rejected also blocks the same text
        ''' on the next call, whatever its category.
        ''' </summary>
        Public Function WriteLog(ByVal theMessage As String, ByVal theCategory As String, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False) As Boolean
            WriteLog = False
            Try
                ' using the last info static variable to compare the last log to info
                Static lastInfo As String = Nothing
                ' global counter of the written logs
                Static globalCount As Integer = 0
                ' test if the new Log is the same as the last one
                If lastInfo = theMessage Then
                    Return False
                End If
                lastInfo = theMessage
                Dim mainMsg As String
                ' test if there is not a new category or a new msg
                If Len(theCategory) <= 0 Then
                    ' return with no recording log
                    Return False
                End If
                If Not StartLogCollect Then
                    ' return with no recording log
                    Return False
                End If
                ' Collecting is switched off while this entry is written, so any log call made
                ' meanwhile (from addError, logIt or the message box below) is either queued by
                ' the other overloads or rejected here instead of nesting into the Xml update. It
                ' is switched back on after the optional message box closes.
                StartLogCollect = False
                ' check if the Log Xml root is enabled
                mainMsg = CheckRootPath(theCategory)
                ' check if this root path exist
                Dim theIx As Integer = isPathExist(mainMsg, True, Nothing)
                ' if it exit
                If theIx >= 0 Then
                    globalCount += 1
                    ' adding 1 to the last Xml node
                    theIx += 1
                    ' try to write a new element with the new msg
                    If addElement(mainMsg, "Log_" & theIx, theMessage, True) Then
                        ' try to get the last Xml Category node
                        mainMsg = mainMsg & "/Log_" & theIx
                        ' The running count is zero-padded to six digits, e.g. 7 becomes "000007".
                        addAttribute(mainMsg, XmlGlobalCount, Format(globalCount, "000000"))
                        ' and add associated attributes
                        addAttribute(mainMsg, "hour", Format(DateTime.Now, "HH:mm:ss") & ":" & Format(DateTime.Now.Millisecond, "000"))
                        ' In a .NET custom format the "/" is replaced by the current culture's
                        ' date separator.
                        addAttribute(mainMsg, "date", Format(DateTime.Now, "yyyy/MM/dd"))
                        WriteLog = True
                    End If
                End If
                ' test if the Log is to be display
                If displayIt Then
                    NotBusy(False)
                    ' "\r\n" must be replaced before "\n"; the other way round would leave a stray
                    ' "\r" in front of each new line. The markers are expanded only for display;
                    ' the stored text keeps them.
                    MsgBox(theCategory & ":" & vbCrLf & Replace(Replace(Replace(Replace(theMessage, "\r\n", vbCrLf), "\n", vbCrLf), "[BR]", vbCrLf), "[TAB]", vbTab), MsgBoxStyle.Information, "Information - " & DateTime.Now.ToShortDateString & " " & Format(Date.Now, "HH:mm:ss"))
                End If
                StartLogCollect = True
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- adding category message operation failed: " & ex.Message & "|" & theCategory & ":" & theMessage, False, True)
                StartLogCollect = True
            End Try
        End Function
        Public Function WriteLog(ByVal theMessage As String, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False) As Boolean
            WriteLog = False
            Try
                ' test if the Log collect is stopped
                If Not StartLogCollect Then
                    ' and keep the message in the temporary list
                    AddTempList(theMessage, addEventSystem)
                Else
                    EmptyTempList()
                    ' Queued messages are flushed before the new one, so the entries keep their
                    ' original order.
                    WriteLog = WriteLog(theMessage, Category, displayIt, addEventSystem)
                End If
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- adding log operation failed: " & ex.Message & "|" & theMessage, False, True)
            End Try
        End Function
        Public Function WriteLog(ByVal theMessage As String, ByVal theType As TypeOfLog, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False) As Boolean
            WriteLog = False
            Try
                If Not StartLogCollect Then
                    AddTempList(theMessage, addEventSystem)
                Else
                    EmptyTempList()
                    Dim theCat As String = Nothing
                    Select Case theType
                        Case TypeOfLog.LogDefault
                            theCat = Application.ProductName
                        Case TypeOfLog.LogError
                            ' The Error and Busy switches are read from the module's theAppLogs,
                            ' not from this instance.
                            If theAppLogs.AddErrorMsg Then
                                theCat = "Error"
                            Else
                                Return False
                            End If
                        Case TypeOfLog.LogBusy
                            If theAppLogs.AddBusyMsg Then
                                theCat = "Busy"
                            Else
                                Return False
                            End If
                        ' LogGlobal, and any other value, uses the current Category.
                        Case Else
                            theCat = Category
                    End Select
                    WriteLog = WriteLog(theMessage, theCat, displayIt, addEventSystem)
                End If
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- writing log operation failed: " & ex.Message & "|" & theMessage & ":" & theType, False, True)
            End Try
        End Function
        Public Function LoadFormLabels() As Boolean
            LoadFormLabels = False
            Try
                ' create a new LogEventForm form to open and load Labels & Tips texts
                Dim theForm As LogEventForm = New LogEventForm(logActivity, True)
                If theForm IsNot Nothing Then
                    ' destroy the object after it is created
                    theForm.Dispose()
                    theForm = Nothing
                    LoadFormLabels = True
                End If
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- force loading Labels & Tips operation failed." & "|" & ex.Message, True, False)
            End Try
        End Function
        Public Function Display() As Boolean
            Display = False
            ' Collecting is forced off while the file is read and the dialog is open, so writes
            ' made meanwhile are queued or rejected. Finally restores the earlier state even on
            ' failure.
            Dim lastStateLog As Boolean = StartLogCollect
            Dim theForm As LogEventForm = Nothing
            Dim theList As Dictionary(Of String, String) = Nothing
            Try
                ' create a new LogEventForm form
                theForm = New LogEventForm(theXmlFile, False)
                ' construct the Log Form
                ' test if StartLogCollect property is False to display Start Log collect icon
                theForm.PictureStateLog.Visible = Not StartLogCollect
                ' declare the Log Dictionary
                theList = New Dictionary(Of String, String)
                ' get the list of all children categories
                StartLogCollect = False
                If Not GetValueList("/Root/", theList, Nothing) Then
                    addError(InfoLabel & "- there is no information in Log file." & "|" & theXmlFile, False, False)
                Else
                    For Each theCat As String In theList.Keys
                        theForm.CheckedListDomain.Items.Add(theCat, True)
                        PutDomainLogToGrid(theForm.DataGridLog, theCat)
                    Next
                End If
                ' show the Log Form
                theForm.ShowDialog()
                Display = True
            Catch ex As Exception
                ' sending error operation report
                addError(InfoLabel & "- unable to display log list: " & ex.Source & "|" & ex.Message, False, True)
            Finally
                If theForm IsNot Nothing Then
                    theForm.Dispose()
                End If
                theForm = Nothing
                theList = Nothing
                StartLogCollect = lastStateLog
            End Try
        End Function
        Public Sub PutDomainLogToGrid(ByRef theGrid As DataGridView, ByVal theDomain As String)
            Dim theList As Dictionary(Of String, String) = Nothing
            Dim line As String = Nothing
            Dim ix As Integer = 0
            Dim element() As String = Nothing
            Dim previousTime() As String = Nothing
            Dim theTime() As String = Nothing
            Try
                ' if the grid or the domaine name is not set
                If theDomain.Length <= 0 Or theGrid Is Nothing Then
                    Return
                End If
                'create a new list contains Log for this domain
                theList = New Dictionary(Of String, String)
                'fill the list with the Log of this domain
                If Not GetAttributesList("/Root/" & theDomain, theList, "hour", "date", logSeperator, XmlGlobalCount) Then
                    addError(InfoLabel & "- there is no information in Log domain|" & theDomain, False, False)
                    Return
                End If
                ' Put a sort on it
                theGrid.Sort(theGrid.Columns(0), ListSortDirection.Ascending)
                'add all Log from list to the grid
                For Each theKey As String In theList.Keys
                    ' A "|" inside the stored text becomes "-", and the domain is appended as the
                    ' last cell. Splitting on logSeperator then gives one array item per grid
                    ' column.
                    line = theList(theKey).Replace("|", "-") & "]#[" & theDomain
                    element = Split(line, logSeperator)
                    ix = theGrid.Rows.Add(element)
                    ' if there is no previous time
                    If previousTime Is Nothing Then
                        ' put the actual cell in bold
                        theGrid.Rows(ix).Cells(1).Style.Font = New Drawing.Font(theGrid.Font, FontStyle.Bold)
                        ' put the actual cell in Chocolate
                        theGrid.Rows(ix).Cells(1).Style.ForeColor = Drawing.Color.Chocolate
                        ' else there is a previous time
                    Else
                        Dim difTime As Double
                        theTime = Split(element(1), ":")
                        ' The hours of this row and the previous row are compared first. If they
                        ' are equal, the minutes decide: 10:15 to 10:17 (2) is blue and 10:15 to
                        ' 10:18 (3 or more) is red. Seconds are ignored.
                        difTime = Val(theTime(0)) - Val(previousTime(0))
                        If difTime = 0 Then
                            difTime = Val(theTime(1)) - Val(previousTime(1))
                            If difTime > 2 Then
                                ' put the actual cell in bold
                                theGrid.Rows(ix).Cells(1).Style.Font = New Drawing.Font(theGrid.Font, FontStyle.Bold)
                                ' put the actual cell in Red
                                theGrid.Rows(ix).Cells(1).Style.ForeColor = Drawing.Color.Red
                            ElseIf difTime > 1 Then
                                ' put the actual cell in bold
                                theGrid.Rows(ix).Cells(1).Style.Font = New Drawing.Font(theGrid.Font, FontStyle.Bold)
                                ' put the actual cell in Blue
                                theGrid.Rows(ix).Cells(1).Style.ForeColor = Drawing.Color.Blue
                            End If

                        Else
                            ' When the hours differ the colours are swapped: a 2-hour gap is red,
                            ' 3 or more is blue, and 1 hour gets no highlight. A negative
                            ' difference, such as 12 to 01 on the 12-hour clock (-11), is never
                            ' highlighted.
                            If difTime > 2 Then
                                ' put the actual cell in bold
                                theGrid.Rows(ix).Cells(1).Style.Font = New Drawing.Font(theGrid.Font, FontStyle.Bold)
                                ' put the actual cell in Blue
                                theGrid.Rows(ix).Cells(1).Style.ForeColor = Drawing.Color.Blue
                            ElseIf difTime > 1 Then
                                ' put the actual cell in bold
                                theGrid.Rows(ix).Cells(1).Style.Font = New Drawing.Font(theGrid.Font, FontStyle.Bold)
                                ' put the actual cell in Red
                                theGrid.Rows(ix).Cells(1).Style.ForeColor = Drawing.Color.Red
                            End If
                        End If
                    End If
                    ' memorize the previous time
                    previousTime = Split(element(1), ":")
                Next
            Catch ex As Exception
                addError(InfoLabel & "- unable to put domain log to grid: " & theDomain & "|" & ex.Message, False, False)
            Finally
                theList = Nothing
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' LogDefault maps to the product name, LogError to "Error", LogBusy to "Busy", and LogGlobal
    ''' to the current Category.
    ''' </summary>
    Public Enum TypeOfLog
        LogDefault = 0
        LogError = 1
        LogBusy = 2
        LogGlobal = 3
    End Enum
    ''' <summary>
    ''' Runs on a thread-pool thread through BeginInvoke. The named mutex exists only when
    ''' CreateAppLog was asked for threaded logging; otherwise concurrent calls are not serialised
    ''' here. The result is Nothing when there is no log or no message, "OK" on success, and "NOK"
    ''' with the exception on failure.
    ''' </summary>
    Private Function writeThreadLog(ByVal theMessage As String, ByVal theCategory As String, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False) As InfoThreadLog
        writeThreadLog = Nothing
        Dim theMutex As Mutex = Nothing
        Dim mutexOwned As Boolean = False
        Try
            If mMutex IsNot Nothing Then
                ' The wait and the release in Finally must stay paired. A mutex owned but not
                ' released by a thread that ends is abandoned. A separate handle to the same
                ' named mutex stays valid even if CloseLog disposes the shared one meanwhile.
                theMutex = New Mutex(False, "LogThreadMutex")
                mutexOwned = theMutex.WaitOne()
            End If
            ' test if theAppLog is open and a message is available
            If theAppLogs IsNot Nothing AndAlso Len(theMessage) > 0 Then
                ' Each CRLF-separated line becomes its own entry, so repeated consecutive lines
                ' are stored once.
                Dim theSplitMsg() As String = Split(theMessage, vbCrLf)
                For ix As Integer = 0 To theSplitMsg.Length - 1
                    theAppLogs.WriteLog(theSplitMsg(ix), theCategory, displayIt, addEventSystem)
                Next
                writeThreadLog = New InfoThreadLog("OK")
            End If

        Catch ex As Exception
            writeThreadLog = New InfoThreadLog("NOK", ex)
            ' sending error operation report
            addError(InfoLabel & "- writing Thread Log operation failed: " & ex.Message & "|" & theMessage & ":" & theCategory, displayIt, True)
        Finally
            If theMutex IsNot Nothing Then
                If mutexOwned Then
                    theMutex.ReleaseMutex()
                End If
                theMutex.Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Same behaviour as WriteClassicLog: split on CRLF and write each line synchronously.
    ''' </summary>
    Private Function writeLog(ByVal theMessage As String, ByVal theCategory As String, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False) As Boolean
        writeLog = False
        Dim theMutex As Mutex = mMutex
        Dim mutexOwned As Boolean = False
        Try
            If theMutex IsNot Nothing Then
                mutexOwned = theMutex.WaitOne()
            End If
            ' test if theAppLog is open and a message is available
            If theAppLogs IsNot Nothing AndAlso Len(theMessage) > 0 Then
                Dim theSplitMsg() As String = Split(theMessage, vbCrLf)
                For ix As Integer = 0 To theSplitMsg.Length - 1
                    theAppLogs.WriteLog(theSplitMsg(ix), theCategory, displayIt, addEventSystem)
                Next
                writeLog = True
            End If
        Catch ex As Exception
            ' sending error operation report
            addError(InfoLabel & "- writing classic Log operation failed: " & ex.Message & "|" & theMessage & ":" & theCategory, displayIt, True)
        Finally
            If theMutex IsNot Nothing AndAlso mutexOwned Then
                theMutex.ReleaseMutex()
            End If
        End Try
    End Function
    Public Function WriteTheLog(ByVal theMessage As String, ByVal theCategory As String, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False, Optional ByVal threadedLog As Boolean = False) As Boolean
        WriteTheLog = False
        Try
            ' test if theAppLog is open and a message is available
            If theAppLogs IsNot Nothing AndAlso Len(theMessage) > 0 Then
                If threadedLog Then
                    Dim AC As AsyncCallback = New AsyncCallback(AddressOf AsyncInfoEndLog)
                    Dim LT As IAsyncResult
                    Dim theCaller As WriteTheLogDelegate = New WriteTheLogDelegate(AddressOf writeThreadLog)
                    ' True here only means the write was queued. Its outcome is reported later by
                    ' AsyncInfoEndLog.
                    LT = theCaller.BeginInvoke(theMessage, theCategory, displayIt, addEventSystem, AC, "log_" & theCategory)
                    If LT Is Nothing Then
                        Return False
                    End If
                    WriteTheLog = True
                Else
                    WriteTheLog = writeLog(theMessage, theCategory, displayIt, addEventSystem)
                End If
            End If
        Catch ex As Exception
            ' sending error operation report
            addError(InfoLabel & "- writing Log operation failed: " & ex.Message & "|" & theMessage & ":" & theCategory, displayIt, True)
        End Try
    End Function
    Public Function WriteClassicLog(ByVal theMessage As String, ByVal theCategory As String, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False) As Boolean
        WriteClassicLog = False
        Try
            ' test if theAppLog is open and a message is available
            If theAppLogs IsNot Nothing AndAlso Len(theMessage) > 0 Then
                Dim theSplitMsg() As String = Split(theMessage, vbCrLf)
                For ix As Integer = 0 To theSplitMsg.Length - 1
                    theAppLogs.WriteLog(theSplitMsg(ix), theCategory, displayIt, addEventSystem)
                Next
                WriteClassicLog = True
            End If
        Catch ex As Exception
            ' sending error operation report
            addError(InfoLabel & "- writing classic log operation failed: " & ex.Message & "|" & theMessage & ":" & theCategory, displayIt, True)
        End Try
    End Function
    Public Function WriteTheLog(ByVal theMessage As String, Optional ByVal theType As TypeOfLog = TypeOfLog.LogDefault, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False) As Boolean
        WriteTheLog = False
        Try
            ' test if theAppLog is open
            If theAppLogs IsNot Nothing Then
                ' Markers are flattened to spaces instead of being expanded. "\r\n" goes first so
                ' that its "\n" part is not replaced separately.
                WriteTheLog = theAppLogs.WriteLog(Replace(Replace(Replace(Replace(theMessage, "\r\n", " "), "\n", " "), "[BR]", " "), "[TAB]", " "), theType, displayIt, addEventSystem)
            End If
        Catch ex As Exception
            ' sending error operation report
            addError(InfoLabel & "- write this Log: " & ex.Message & "|" & theMessage & ":" & theType, displayIt, True)
        End Try
    End Function
    Public Function CreateAppLog(ByVal theFile As String, ByVal theMessage As String, ByVal theCategory As String, Optional ByVal autoDataLoading As Boolean = False, Optional ByVal threadedLog As Boolean = False, Optional ByVal backupFolder As String = Nothing, Optional loadExistingFile As Boolean = False) As Boolean
        CreateAppLog = False
        Try
            ' create a new application Log
            theAppLogs = New LogMgnt(theFile, autoDataLoading, backupFolder, loadExistingFile)
            ' test if Log is builded
            If theAppLogs IsNot Nothing Then
                If threadedLog Then
                    ' A named mutex is shared by every process on the machine that opens the same
                    ' name, so two applications logging in threaded mode wait on each other.
                    mMutex = New Mutex(False, "LogThreadMutex")
                End If
                ' The creation entry is always written synchronously; only the caller's message
                ' may be threaded. The return value reflects only that second write.
                WriteTheLog("Object Log creating: " & theFile, "Global")
                CreateAppLog = WriteTheLog(theMessage, theCategory, False, False, threadedLog)
            End If
        Catch ex As Exception
            ' sending error operation report
            addError(InfoLabel & "- writing Log operation failed: " & ex.Message & "|" & theMessage & ":" & theCategory, False, True)
        End Try
    End Function
    Public Sub CloseLog(Optional ByVal theMessage As String = Nothing, Optional ByVal theCategory As String = Nothing)
        Try
            ' With a null message or category this writes nothing, because both are length-checked
            ' before anything is recorded.
            WriteTheLog(theMessage, theCategory)
            WriteTheLog("Object Log closing.", "Global")
            ' release the thread mutex
            If mMutex IsNot Nothing Then
                ' The mutex is disposed before the log is closed. Threaded writes check mMutex for
                ' Nothing before waiting.
                mMutex.Dispose()
                mMutex = Nothing
            End If
            If theAppLogs IsNot Nothing Then
                theAppLogs.CloseLog()
            End If
            ' destroy the Log object
            theAppLogs = Nothing
            ' destroy the global error list also
            theErrorList = Nothing
        Catch ex As Exception
            ' sending error operation report
            addError(InfoLabel & "- closing Log operation failed." & "|" & ex.Message, False, True)
        End Try
    End Sub
    ' to display all Log messages
    Public Function DisplayLog(Optional ByVal buildIt As Boolean = False) As Boolean
        DisplayLog = False
        Try
            If theAppLogs Is Nothing And buildIt Then
                If File.Exists(lastLogFile) Then
                    ' loadExistingFile is True here, so the last file is reopened instead of being
                    ' backed up and deleted.
                    CreateAppLog(lastLogFile, "Allocating again to display Logs List.", Application.ProductName, False, False, Nothing, True)
                End If
            End If
            If theAppLogs IsNot Nothing Then
                DisplayLog = theAppLogs.Display()
            End If
        Catch ex As Exception
            ' sending error operation report
            addError(InfoLabel & "- unable to display Log window." & "|" & ex.Message, False, True)
        End Try
    End Function
    ' change the Log file that will be used 
    Public Function ChangeLogFile(ByVal theFile As String, Optional ByVal autoDataLoading As Boolean = False, Optional ByVal backupFolder As String = Nothing) As Boolean
        ChangeLogFile = False
        ' test if a file is provided 
        Try
            If Len(theFile) > 0 Then
                Dim theTempDir As String = Path.GetDirectoryName(theFile)
                If Not Directory.Exists(theTempDir) Then
                    Directory.CreateDirectory(theTempDir)
                End If
                ' if theAppLog is not allocated
                If theAppLogs Is Nothing Then
                    ' create the Log object
                    ChangeLogFile = CreateAppLog(theFile, Application.ProductName & " v" & Application.ProductVersion & ". Log file: " & theFile, Application.ProductName, autoDataLoading, False, backupFolder, False)
                Else
                    ' test if the actual log file is the same
                    If theAppLogs.theXmlFile <> theFile Then
                        ' delete the Log file
                        If IO.File.Exists(theFile) Then
                            System.IO.File.Delete(theFile)
                        End If
                        ' change the file name
                        theAppLogs.theXmlFile = theFile
                        ' force the Log file creation
                        theAppLogs.SaveIt(False, Nothing, False)
                        ' save the file path as the last Log file used
                        lastLogFile = theFile
                    End If
                    ChangeLogFile = True
                End If
            End If
        Catch ex As Exception
            addError(InfoLabel & "- changing Log file operation failed: " & theFile & "|" & ex.Message, False, True)
        End Try
    End Function
    ' change the Log directory file that will be used to change the next Log file used
    Public Function ChangeLogDirectory(ByVal theDir As String, Optional ByVal autoDataLoading As Boolean = False, Optional ByVal backupFolder As String = Nothing) As Boolean
        ChangeLogDirectory = False
        ' test if a directory is provided
        Try
            Dim theTempDir = CheckPath(theDir, False, Nothing)
            ' test if the temp directory is provided
            If Len(theTempDir) <= 0 Then
                ' set the default directory as the application directory
                theTempDir = CheckPath(Path.GetDirectoryName(Application.ExecutablePath), False, Nothing)
            End If
            ' test if the directory is there
            If Not Directory.Exists(theTempDir) Then
                Directory.CreateDirectory(theTempDir)
            End If
            ' if theAppLog is not allocated
            If theAppLogs Is Nothing Then
                ChangeLogDirectory = ChangeLogFile(theTempDir & "Logs_" & ReplaceExtraChar(Application.ProductName, "_") & ".xml", autoDataLoading, backupFolder)
            Else
                ' The current file name is kept and only its folder changes.
                ChangeLogDirectory = ChangeLogFile(theTempDir & Path.GetFileName(theAppLogs.theXmlFile), autoDataLoading, backupFolder)
            End If
        Catch ex As Exception
            addError(InfoLabel & "- changing Log directory operation failed: " & theDir & "|" & ex.Message, True, True)
        End Try
    End Function
    Private Delegate Function WriteTheLogDelegate(ByVal theMessage As String, ByVal theCategory As String, ByVal displayIt As Boolean, ByVal addEventSystem As Boolean) As InfoThreadLog
End Module
