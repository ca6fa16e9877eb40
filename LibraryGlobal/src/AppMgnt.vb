''' <summary>
''' Gathers application-wide helpers: program shutdown, unique numeric ids, the per-user documents
''' folder, user and domain names, text reports on the system and its hardware, uptime, a
''' single-instance probe and a check against a version published on the web. Each public member
''' catches its own exceptions and reports them, through addError or, in ProgramIsOpened,
''' WriteTheLog, instead of letting them propagate, so callers get Nothing, False or a default value
''' on failure. The only shared mutable state is the last issued id, which is guarded by a lock.
''' GetSystemInformation builds part of its report from GetUserName and GetDomainName. The hardware
''' reports come from WMI queries. CheckNewVersionProgram keeps the UI message loop running while it
''' waits for a download.
''' </summary>
Public Module AppMgnt

    Private Const InfoLabel As String = "AppMgnt"
    ''' <summary>
    ''' Last id returned by CreateUniqId, shared by all callers. Because it starts at 0, the first
    ''' id is simply the tick count plus the offset.
    ''' </summary>
    Private uniqIdLast As ULong = 0
    ''' <summary>
    ''' Guards uniqIdLast so that the read-compare-write in CreateUniqId happens as one step across
    ''' threads.
    ''' </summary>
    Private ReadOnly uniqIdLock As New Object

    Public Sub CloseProgram()
        ' The shutdown steps run in this order. If one throws, the remaining steps are skipped and
        ' the error is logged, but Application.Exit in Finally still runs.
        Try
            StopPreferences()
            Call EndBusy()
            Call CloseLog("Ending program...")
        Catch ex As Exception
            Call addError(InfoLabel & "- closing program operation failed." & "|" & ex.Message)
        Finally
            Application.Exit()
        End Try
    End Sub

    Public Function CreateUniqId(Optional ByVal addThisValue As ULong = 0) As ULong
        ' The offset is preset as the result, so it is what comes back if the id step throws. For
        ' example, an overflow when the ticks plus a large offset exceed ULong, since Visual Basic
        ' arithmetic is checked by default.
        CreateUniqId = addThisValue
        Try
            ' The id is the current tick count plus addThisValue, kept strictly above the last
            ' id handed out, so calls in the same tick still get distinct ids.
            SyncLock uniqIdLock
                ' Example: ticks 1000, last id 1000, offset 0 gives Max(1000, 1001) = 1001; a
                ' later tick of 1500 gives 1500.
                uniqIdLast = Math.Max(CULng(Now.Ticks) + addThisValue, uniqIdLast + 1UL)
                Return uniqIdLast
            End SyncLock
        Catch ex As Exception
            Call addError(InfoLabel & "- new Id operation failed: " & CStr(addThisValue) & "|" & ex.Message)
        End Try
    End Function

    Public Function GetDocumentsPath(Optional ByVal haveToExist As Boolean = False) As String
        GetDocumentsPath = Nothing
        Try
            ' The personal folder path goes through CheckPath with False, the application title is
            ' appended, and the combined path goes through CheckPath again.
            Dim directorypath As String = FileSystem.CheckPath(FileSystem.CheckPath(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal), False) & My.Application.Info.Title)
            ' Only when the caller demands existence is the disk checked. A missing folder then
            ' yields Nothing; otherwise the path is returned whether or not it exists.
            If haveToExist Then
                If Not IO.Directory.Exists(directorypath) Then Return Nothing
            End If
            Return directorypath
        Catch ex As Exception
            Call addError(InfoLabel & "- getting user name operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function GetUserName() As String
        GetUserName = Nothing
        Try
            ' For a Windows principal the name is split on the backslash and the part after it is
            ' taken. A name without a backslash makes index 1 throw, which is logged and yields
            ' Nothing. Other principals get the whole name.
            If TypeOf (My.User.CurrentPrincipal) Is Security.Principal.WindowsPrincipal Then
                Return Split(My.User.Name, "\")(1)
            Else
                Return My.User.Name
            End If
        Catch ex As Exception
            Call addError(InfoLabel & "- getting user name operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function GetDomainName() As String
        GetDomainName = Nothing
        Try
            ' Same split as GetUserName but takes the part before the backslash. For a non-Windows
            ' principal the full user name is returned, not a domain.
            If TypeOf (My.User.CurrentPrincipal) Is Security.Principal.WindowsPrincipal Then
                Return Split(My.User.Name, "\")(0)
            Else
                Return My.User.Name
            End If
        Catch ex As Exception
            Call addError(InfoLabel & "- getting domain name operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function GetSystemInformation() As String
        GetSystemInformation = Nothing
        Try
            ' One concatenated report. If any property read throws, the whole report is lost and
            ' Nothing is returned. A Nothing from GetUserName or GetDomainName concatenates as
            ' empty text.
            Return "OS FullName: " & My.Computer.Info.OSFullName.ToString & vbNewLine &
                    "OS Platform: " & My.Computer.Info.OSPlatform.ToString & " / Ver." & My.Computer.Info.OSVersion.ToString & vbNewLine &
                    "OS Version: " & String.Format(" {0}", My.Application.Info.Version) & vbNewLine & vbNewLine &
                    "Total Physical Memory: " & My.Computer.Info.TotalPhysicalMemory.ToString & vbNewLine &
                    "Total Virtual Memory: " & My.Computer.Info.TotalVirtualMemory.ToString & vbNewLine &
                    "Physical Memory: " & My.Computer.Info.AvailablePhysicalMemory.ToString & vbNewLine &
                    "Virtual Memory: " & My.Computer.Info.AvailableVirtualMemory.ToString & vbNewLine & vbNewLine &
                    "Working Set: " & String.Format(" {0}", Environment.WorkingSet) & vbNewLine &
                    "Date & Hour: " & My.Computer.Clock.GmtTime.ToString & vbNewLine & vbNewLine &
                    "Calendar: " & My.Computer.Info.InstalledUICulture.Calendar.ToString & vbNewLine &
                    "Display Name: " & My.Computer.Info.InstalledUICulture.DisplayName.ToString & vbNewLine &
                    "Keyboard Layout ID: " & My.Computer.Info.InstalledUICulture.KeyboardLayoutId.ToString & vbNewLine &
                    "Culture Name: " & My.Computer.Info.InstalledUICulture.Name.ToString & vbNewLine &
                    "ASCII Code Page: " & My.Computer.Info.InstalledUICulture.TextInfo.ANSICodePage.ToString & vbNewLine & vbNewLine &
                    "Three Letter ISO Language Name: " & My.Computer.Info.InstalledUICulture.ThreeLetterISOLanguageName.ToString & vbNewLine &
                    "Three Letter Windows Language Name: " & My.Computer.Info.InstalledUICulture.ThreeLetterWindowsLanguageName.ToString & vbNewLine & vbNewLine &
                    "User Name: " & GetUserName() & vbNewLine &
                    "Domain Name: " & GetDomainName() & vbNewLine &
                    "Machine Name: " & Environment.MachineName & vbNewLine &
                    "IP: " & GetIPAddress(Environment.MachineName)
        Catch ex As Exception
            Call addError(InfoLabel & "- getting system information operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function GetSystemProcessor() As String
        GetSystemProcessor = Nothing
        Try
            Dim searcher As Management.ManagementObjectSearcher
            searcher = New Management.ManagementObjectSearcher(New Management.SelectQuery("SELECT * FROM Win32_Processor"))
            If Not searcher Is Nothing Then
                ' Each processor row overwrites the result rather than appending, so with several
                ' processors only the last row's name, caption and manufacturer remain.
                For Each queryObj As Management.ManagementBaseObject In searcher.Get
                    GetSystemProcessor = "Processor: " & queryObj.Properties("Name").Value.ToString
                    GetSystemProcessor &= vbNewLine & "Type: " & queryObj.Properties("Caption").Value.ToString
                    GetSystemProcessor &= vbNewLine & "Manufacter: " & queryObj.Properties("Manufacturer").Value.ToString
                Next
            End If
            Return GetSystemProcessor
        Catch ex As Exception
            Call addError(InfoLabel & "- getting processor information operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function GetSystemDrive() As String
        GetSystemDrive = Nothing
        Try
            Dim searcher As Management.ManagementObjectSearcher
            searcher = New Management.ManagementObjectSearcher(New Management.SelectQuery("SELECT * FROM Win32_DiskDrive"))
            If Not searcher Is Nothing Then
                ' Lines are appended to a result that starts as Nothing, so the text begins with a
                ' line break. If no drives are found, the result stays Nothing. A missing Caption
                ' value makes ToString throw, and the whole report becomes Nothing.
                For Each queryObj As Management.ManagementBaseObject In searcher.Get
                    GetSystemDrive &= vbNewLine & "Disk drive: " & queryObj.Properties("Caption").Value.ToString
                Next
            End If
            ' Optical drives are appended after the disk drives in the same string, so one failure
            ' in either query discards both lists.
            searcher = New Management.ManagementObjectSearcher(New Management.SelectQuery("SELECT * FROM Win32_CdromDrive"))
            If Not searcher Is Nothing Then
                For Each queryObj As Management.ManagementBaseObject In searcher.Get
                    GetSystemDrive &= vbNewLine & "Optical drive: " & queryObj.Properties("Caption").Value.ToString
                Next
            End If
            Return GetSystemDrive
        Catch ex As Exception
            Call addError(InfoLabel & "- getting drives information operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function GetSystemNetworkCard() As String
        GetSystemNetworkCard = Nothing
        Try
            Dim searcher As Management.ManagementObjectSearcher
            searcher = New Management.ManagementObjectSearcher(New Management.SelectQuery("SELECT * FROM Win32_NetworkAdapter"))
            If Not searcher Is Nothing Then
                ' One line per adapter WMI reports, each preceded by a line break; no adapters
                ' leaves Nothing.
                For Each queryObj As Management.ManagementBaseObject In searcher.Get
                    GetSystemNetworkCard &= vbNewLine & "Network card: " & queryObj.Properties("Caption").Value.ToString
                Next
            End If
            Return GetSystemNetworkCard
        Catch ex As Exception
            Call addError(InfoLabel & "- getting network card information operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function GetSystemVideoCard() As String
        GetSystemVideoCard = Nothing
        Try
            Dim searcher As Management.ManagementObjectSearcher
            searcher = New Management.ManagementObjectSearcher(New Management.SelectQuery("SELECT * FROM Win32_VideoController"))
            If Not searcher Is Nothing Then
                ' One line per video controller, each preceded by a line break; no controllers
                ' leaves Nothing.
                For Each queryObj As Management.ManagementBaseObject In searcher.Get
                    GetSystemVideoCard &= vbNewLine & "Video card: " & queryObj.Properties("Caption").Value.ToString
                Next
            End If
            Return GetSystemVideoCard
        Catch ex As Exception
            Call addError(InfoLabel & "- getting video card information operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function GetSystemMainBoardCard() As String
        GetSystemMainBoardCard = Nothing
        Try
            Dim searcher As Management.ManagementObjectSearcher
            searcher = New Management.ManagementObjectSearcher(New Management.SelectQuery("SELECT * FROM Win32_BaseBoard"))
            If Not searcher Is Nothing Then
                ' Two lines, manufacturer and product, for every board row; a missing value throws
                ' and the result becomes Nothing.
                For Each queryObj As Management.ManagementBaseObject In searcher.Get
                    GetSystemMainBoardCard &= vbNewLine & "Manufacturer: " & queryObj.Properties("Manufacturer").Value.ToString
                    GetSystemMainBoardCard &= vbNewLine & "Model : " & queryObj.Properties("Product").Value.ToString
                Next
            End If
            Return GetSystemMainBoardCard
        Catch ex As Exception
            Call addError(InfoLabel & "- getting main board information operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function DisplayEnvironmentVariables() As Collection
        DisplayEnvironmentVariables = Nothing
        Try
            Dim envVars As IDictionary = Environment.GetEnvironmentVariables()

            ' The result is assigned before the loop. If an entry fails mid-way, the caller still
            ' receives the partly filled Collection rather than Nothing. Entries follow the
            ' dictionary's enumeration order, one "  name = value" string each.
            DisplayEnvironmentVariables = New Collection
            For Each de As DictionaryEntry In envVars
                DisplayEnvironmentVariables.Add(String.Format("  {0} = {1}", de.Key, de.Value))
            Next
        Catch ex As Exception
            Call addError(InfoLabel & "- display environment variables operation failed." & "|" & ex.Message)
        End Try
    End Function


    Public Function ProgramIsOpened() As Boolean
        ' True is the preset result, so any exception from the move leaves the answer True. False
        ' comes back only when moving the executable onto its own path completes.
        ProgramIsOpened = True
        Try
            With New IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
                .MoveTo(System.Windows.Forms.Application.ExecutablePath)
            End With
            Return False
        Catch ex As Exception
            Call WriteTheLog("Application is already opened by another program.")
        End Try
    End Function


    Public Function GetSystemUptime(Optional ByVal WithDays As Boolean = False, Optional ByVal dayLabel As String = "J") As String
        GetSystemUptime = Nothing
        Try
            Const MsPerSecond As Integer = 1000
            Const SecondsPerMinute As Integer = 60
            Const MinutesPerHour As Integer = 60
            Const HoursPerDay As Integer = 24

            ' The millisecond count since startup is read from the system's 64-bit timestamp, so it
            ' does not wrap as the 32-bit Environment.TickCount does after about 24.9 days.
            Dim tickCount As Long = Stopwatch.GetTimestamp() \ (Stopwatch.Frequency \ MsPerSecond)
            ' Each unit is floored from the one below. Example: 90,061,000 ms gives 90,061 s,
            ' 1,501 min, 25 h and 1 day.
            Dim seconds As Integer = CInt(Int(tickCount / MsPerSecond))
            Dim minutes As Integer = CInt(Int(seconds / SecondsPerMinute))
            Dim hours As Integer = CInt(Int(minutes / MinutesPerHour))
            Dim days As Integer = CInt(Int(hours / HoursPerDay))

            ' Using the example above, WithDays gives "1 J 01:01:01" with the default label.
            ' Without it, hours are not reduced modulo 24, giving "25 h 01 min 01 sec".
            If WithDays Then
                Return String.Format("{0} " & dayLabel & " {1:00}:{2:00}:{3:00}", days, hours Mod HoursPerDay, minutes Mod MinutesPerHour, seconds Mod SecondsPerMinute)
            Else
                Return String.Format("{0} h {1:00} min {2:00} sec", hours, minutes Mod MinutesPerHour, seconds Mod SecondsPerMinute)
            End If
        Catch ex As Exception
            Call addError(InfoLabel & "- getting system up time operation failed." & "|" & ex.Message)
        End Try
    End Function

    Public Function CheckNewVersionProgram(ByVal theUrl As String, Optional ByRef theWebVersion As String = Nothing, Optional ByVal activateLog As Boolean = False) As Boolean
        CheckNewVersionProgram = False
        Dim theHtmlData As HtmlDataMgnt.HtmlTable = Nothing
        Try
            ' An empty or Nothing URL skips all work and returns the preset False.
            If Len(theUrl) > 0 Then
                theHtmlData = New HtmlDataMgnt.HtmlTable(activateLog)
                If Not theHtmlData Is Nothing Then
                    theHtmlData.LoadHtmlUrl(theUrl, HtmlDataMgnt.HtmlDataProcess.VersionData)
                    ' The load is polled while the UI message loop is pumped. Control stays here
                    ' until the loader sets isLoaded or isError.
                    While Not (theHtmlData.isLoaded Or theHtmlData.isError)
                        System.Windows.Forms.Application.DoEvents()
                    End While
                    ' Empty content, the literal text "ERROR" or the error flag all count as
                    ' failure. Each is logged and returns False.
                    If Len(theHtmlData.theContent) <= 0 Or theHtmlData.theContent = "ERROR" Or theHtmlData.isError Then
                        Call addError(InfoLabel & "- unable to check application version web." & "|" & theHtmlData.GetContent)
                        Exit Function
                    End If
                    theWebVersion = theHtmlData.GetContent
                    ' Components are compared left to right against the running assembly version.
                    ' The first one that is higher returns True, and the first one that is lower
                    ' returns False. Val reads the leading number, so "3beta" counts as 3.
                    Dim table() As String = Split(theWebVersion, ".")
                    If table.Length > 0 Then
                        If Val(table(0)) > My.Application.Info.Version.Major Then
                            Return True
                        ElseIf Val(table(0)) < My.Application.Info.Version.Major Then
                            Exit Function
                        End If
                        If table.Length > 1 Then
                            If Val(table(1)) > My.Application.Info.Version.Minor Then
                                Return True
                            ElseIf Val(table(1)) < My.Application.Info.Version.Minor Then
                                Exit Function
                            End If
                            If table.Length > 2 Then
                                If Val(table(2)) > My.Application.Info.Version.Build Then
                                    Return True
                                ElseIf Val(table(2)) < My.Application.Info.Version.Build Then
                                    Exit Function
                                End If
                                ' For the last component only "greater" matters; an equal or lower
                                ' revision falls through to the preset False.
                                If table.Length > 3 Then
                                    If Val(table(3)) > My.Application.Info.Version.Revision Then
                                        Return True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Call addError(InfoLabel & "- checking software version operation failed." & "|" & ex.Message, True)
        Finally
            ' The reference is cleared on every exit path, including the early Exit Function
            ' returns.
            theHtmlData = Nothing
        End Try
    End Function

End Module
