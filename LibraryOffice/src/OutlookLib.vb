' Reads Outlook appointments and tasks through the Outlook interop library, builds and shows an
' email, and finds the install path and version of Office programs from the Windows registry.
' ClassActivityList fills one dictionary of ClassOutlookActivity entries from the calendar and the
' task folder. Its Select methods then load that dictionary into a checkbox list dialog and return
' the keys the user ticked in SelectedValues. DisplaySendOutlookMail prefills OutlookDialog from
' saved preferences and hands the confirmed fields to SendEmailOutlook. ClassOfficeVersion runs
' its registry lookups from its constructor, so VersionList is already filled once the object
' exists.
Imports LibraryGlobal
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.AppMgnt
Imports LibraryGlobal.LogEventManagement

Public Module OutlookLib
    ''' <summary>
    ''' Prefix put in front of every error message this module reports, so addError entries can be
    ''' traced back to it.
    ''' </summary>
    Private Const InfoLabel = "OutlookMgnt"
    ''' <summary>
    ''' Preferences section name under which the email dialog's To and Subject values are read and
    ''' saved.
    ''' </summary>
    Private Const XmlEmail = "Email"

    ''' <summary>
    ''' Row background colours that SelectOfficeTaskDate applies to each task row according to its
    ''' ActivityStatus.
    ''' </summary>
    Public colorNoColor As System.Drawing.Color = Color.White
    Public colorFailed As System.Drawing.Color = Color.LightSalmon
    Public colorFinish As System.Drawing.Color = Color.LightGreen
    Public colorNotStarted As System.Drawing.Color = Color.Tan
    Public colorDeferred As System.Drawing.Color = Color.LightGoldenrodYellow
    Public colorWaiting As System.Drawing.Color = Color.LightBlue
    Public colorRunning As System.Drawing.Color = Color.LightPink

#Region "Language Load Labels end Tips"

    ''' <summary>
    ''' Creates each Outlook dialog once so its constructor runs with the second argument True, then
    ''' writes currentLanguage to its data file when saveIt is set. Returns True only if it gets
    ''' past the save without an exception; it returns False at once when no language is loaded.
    ''' </summary>
    Public Function LoadOfficeLabelsDialog(Optional ByVal logActivity As Boolean = False, Optional ByVal saveIt As Boolean = True) As Boolean

        'To initialization the labels object: Global and specifics since they are now available
        '.........................................................

        Dim isDone As Boolean = False
        Dim aForm As Form = Nothing

        Try

            'Some time language is not loaded, do it really do not make sens to save any changes
            '...........................................................

            If currentLanguage Is Nothing Then GoTo Bye

            'Loading specific territories
            'Properly initialized now
            '.............................................................

            aForm = New DialogOutlookCalendar(logActivity, True)
            ' Each dialog is created only for the side effect of its constructor and is disposed
            ' at once without being shown. The one variable is reused for all three dialogs, so
            ' each must be disposed before the next New.
            If aForm IsNot Nothing Then aForm.Dispose()
            aForm = New DialogOutlookTask(logActivity, True)
            If aForm IsNot Nothing Then aForm.Dispose()
            aForm = New OutlookDialog(logActivity, True)
            If aForm IsNot Nothing Then aForm.Dispose()

            'Save Labels that have been populated into the labels database
            '.............................................................

            If saveIt Then
                ' Shows a busy message naming the data file before the write, which may take some
                ' time.
                BusyMgnt.Busy("Writing Labels Database: " & currentLanguage.dataFile, False, False)
                currentLanguage.WriteToFile(Nothing, True, False)
            End If

            ' Reached only on the normal path; the GoTo Bye exit skips it, so a missing language
            ' yields False.
            isDone = True

' The label sits inside the Try, so the early exit still passes through Finally.
Bye:
        Catch ex As Exception
            addError(InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, True, False)
        Finally

            aForm = Nothing

        End Try

        Return isDone

    End Function
#End Region

#Region "Load Outlook Calendar items"

    ''' <summary>
    ''' Builds a plain text listing of calendar appointments in a fixed window, followed by every
    ''' item of the default task folder, as one VB Collection of strings. Any exception ends the
    ''' listing silently, and the lines added up to that point are still returned.
    ''' </summary>
    Public Function GetCalendarList() As Collection

        Dim theListMgnt As New Collection

        With theListMgnt

            Try

                ' The window is hard coded, so the calendar part of this listing does not follow
                ' the current date.
                Dim EndDate As Date = New Date(2013, 5, 9, 0, 0, 0)
                Dim StartDate As Date = New Date(2013, 5, 7, 0, 0, 0)
                ' Outlook Restrict filter; dates are formatted with "g" (short date plus short
                ' time in the current culture). Only appointments that both start and end inside
                ' the window match.
                Dim strFilter As String = "[Start] >= '" & _
                    StartDate.ToString("g") & "' AND [End] <= '" & _
                EndDate.ToString("g") & "'"

                'Create new instance of outlook
                'Retrieve the outlook Calendar object.
                Dim ol As Microsoft.Office.Interop.Outlook.Application = New Microsoft.Office.Interop.Outlook.Application()
                ' The default Calendar folder of the current Outlook profile.
                Dim mapi As Microsoft.Office.Interop.Outlook.MAPIFolder = ol.Session.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderCalendar)
                Dim items As Microsoft.Office.Interop.Outlook.Items = mapi.Items
                ' Restrict returns a new filtered collection and leaves the folder's Items
                ' unchanged.
                Dim filteredItems As Microsoft.Office.Interop.Outlook.Items = items.Restrict(strFilter)

                ' IncludeRecurrences is set on the restricted collection, so recurring series are
                ' not expanded into separate occurrences here.
                filteredItems.IncludeRecurrences = False
                ' Sorting by start time keeps the output lines in chronological order.
                filteredItems.Sort("[Start]")

                ' Every item is read as an AppointmentItem. An item of another type raises an
                ' exception that ends the loop through the silent Catch.
                For Each itm As Microsoft.Office.Interop.Outlook.AppointmentItem In filteredItems

                    ' Line shape: "[date time] [Duration mn] Subject [Location - Categories]
                    ' State", where Duration is in minutes.
                    Dim text As String = "[" & itm.Start.ToShortDateString() & _
                        " " & itm.Start.ToShortTimeString() & _
                        "] [" & itm.Duration.ToString() & "mn] "
                        text += itm.Subject + " [" + itm.Location + " - " & _
                         itm.Categories & "] "

                    ' Appends the Outlook recurrence state name so each line shows whether it is a
                    ' single event, a series master, an occurrence or an exception.
                    Select Case itm.RecurrenceState
                        Case Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptNotRecurring
                            text += "olApptNotRecurring"
                        Case Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptException
                            text += "olApptException"
                        Case Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptMaster
                            text += "olApptMaster"
                        Case Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptOccurrence
                            text += "olApptOccurrence"
                    End Select

                    ' Collection.Add appends at the end; a VB Collection is 1-based when read back
                    ' by index.
                    .Add(text)

                Next
                ' Drops the calendar references before mapi is reused for the task folder.
                filteredItems = Nothing
                items = Nothing
                mapi = Nothing

                ' An empty line separates the calendar part from the task part.
                .Add("")

                ' The task part reads the whole default Tasks folder, with no date filter.
                mapi = ol.Session.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderTasks)
                ' Header line showing the number of items in the task folder.
                .Add("Tasks: " & mapi.Items.Count)

                'Loop through common task properties
                Dim tsk As Microsoft.Office.Interop.Outlook.TaskItem

                ' Each task writes one line per set date, then a work line, then a subject and
                ' status line.
                For Each tsk In mapi.Items

                    ' A year of 4501 is treated as an empty date and left out; GetTaskList uses
                    ' the same year test.
                    If tsk.StartDate.Year.ToString <> "4501" Then .Add("Start[" & tsk.StartDate.ToString & "]")

                    If tsk.LastModificationTime.Year.ToString <> "4501" Then .Add("Last[" & tsk.LastModificationTime.ToString & "]")

                    If tsk.DueDate.Year.ToString <> "4501" Then .Add("Due[" & tsk.DueDate.ToString & "]")

                    If tsk.CreationTime.Year.ToString <> "4501" Then .Add("Creation[" & tsk.CreationTime.ToString & "]")

                    If tsk.ReminderTime.Year.ToString <> "4501" Then .Add("Remind[" & tsk.ReminderTime.ToString & "]")

                    If tsk.ToDoTaskOrdinal.Year.ToString <> "4501" Then .Add("ToDo[" & tsk.ToDoTaskOrdinal.ToString & "]")

                    If tsk.DateCompleted.Year.ToString <> "4501" Then .Add("Completed[" & tsk.DateCompleted.ToString & "]")

                    ' TotalWork is shown in minutes, and it is always shown even when zero.
                    .Add("Work[" & tsk.TotalWork & "mn]")

                    Dim Text1 = tsk.Subject

                    ' Turns the Outlook task status into a readable tag placed after the subject.
                    Select Case tsk.Status

                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskComplete
                            Text1 += " [Complete] "


                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskDeferred
                            Text1 += " [Deferred] "

                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskInProgress
                            Text1 += " [In Progress] "

                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskNotStarted
                            Text1 += " [Not Started] "

                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskWaiting
                            Text1 += " [Waiting] "

                        ' Any status value not matched above is shown as Unknow.
                        Case Else
                            Text1 += " [Unknow] "

                    End Select

                    Text1 += tsk.Categories

                    .Add(Text1)

                Next

                ' Releases the Outlook application reference; Outlook itself is not closed.
                ol = Nothing


            Catch ex As System.Exception
            End Try


        End With

        ' Also returned after an exception, holding whatever lines were added before it.
        Return theListMgnt

    End Function

#End Region

#Region "Office Selector Function"

    ''' <summary>
    ''' Status stored in ClassOutlookActivity.Status as an Integer. GetTaskList maps Outlook task
    ''' states onto these values, and SelectOfficeTaskDate maps them onto the row colours.
    ''' </summary>
    Public Enum ActivityStatus As Integer
        StatusNo = 0
        StatusFailed = 1
        StatusComplete = 2
        StatusNotStarted = 3
        StatusDeferred = 4
        StatusWaiting = 5
        StatusRunning = 6
    End Enum

    ''' <summary>
    ''' Office programs known to the version lookup. Replacing the underscore with a dot gives the
    ''' registry class name (Word_Application becomes Word.Application), and GetComponentPath maps
    ''' each member to its executable name.
    ''' </summary>
    Public Enum MSOfficeApp As Integer
        Access_Application
        Excel_Application
        Outlook_Application
        PowerPoint_Application
        Word_Application
        FrontPage_Application
    End Enum

    ''' <summary>
    ''' Maps the numeric suffix of a CurVer registry value to a name; GetVersionsString returns the
    ''' member name, for example 12 gives Version2007.
    ''' </summary>
    Private Enum Version As Integer
        Version2007 = 12
        Version2003 = 11
        Version2002 = 10
        Version2000 = 9
        Version97 = 8
        Version95 = 7
    End Enum

#End Region

#Region "Create Email with Outlook Class"

    ''' <summary>
    ''' Creates an Outlook mail item from the arguments and shows it in Outlook; it does not send
    ''' it. Returns True once Display has returned, and False if any Outlook call throws.
    ''' </summary>
    Public Function SendEmailOutlook(ByVal theReceiver As String,
                                     ByVal theSubject As String,
                                     Optional ByVal theMessage As String = Nothing,
                                     Optional ByVal theAttachedFile As String = Nothing,
                                     Optional ByVal displaySend As Boolean = False) As Boolean

        Dim salredyDone As Boolean = False
        Dim Otlk As Microsoft.Office.Interop.Outlook.Application

        Try

            ' Late-bound creation through the COM class name; it fails, and is logged, when
            ' Outlook is not registered.
            Otlk = CreateObject("Outlook.Application")
            Dim omem As Microsoft.Office.Interop.Outlook.MailItem
            omem = Otlk.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)

            With omem

                .Subject = theSubject
                .To = theReceiver
                .Body = theMessage
                .Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal

                ' File.Exists returns False for Nothing or an empty path, so a missing or unset
                ' attachment is skipped without error.
                If System.IO.File.Exists(theAttachedFile) Then .Attachments.Add(theAttachedFile)

                ' The argument is the Modal flag of MailItem.Display: True keeps the call waiting
                ' until the mail window closes, False returns at once.
                .Display(displaySend)
                ' Set only after Display returns, so True means the mail window was shown, not
                ' that the mail was sent.
                salredyDone = True

            End With
        Catch ex As Exception
            addError(InfoLabel & "- sending Outlook email operation failed.|" & ex.Message, True, False)
        End Try

        Return salredyDone

    End Function

    ''' <summary>
    ''' Shows OutlookDialog prefilled from preferences and from the arguments. On OK it saves To and
    ''' Subject and passes all four fields to SendEmailOutlook. Returns that call's result, or False
    ''' when the dialog is cancelled or an exception occurs.
    ''' </summary>
    Public Function DisplaySendOutlookMail(Optional ByVal theReceiver As String = Nothing,
                                           Optional ByVal theSubject As String = Nothing,
                                           Optional ByVal theMessage As String = Nothing,
                                           Optional ByVal theAttachedFile As String = Nothing,
                                           Optional ByVal logSoftwareEmail As Boolean = False) As Boolean

        Dim salredyDone As Boolean = False

        Dim theOutlookDialog As OutlookDialog = Nothing

        Try

            theOutlookDialog = New OutlookDialog(False, False)

            If theOutlookDialog IsNot Nothing Then

                'Set the value fromXml
                If theAppPrefs IsNot Nothing Then

                    ' GetOption is called with the control's current text as the default, so the
                    ' designer text stays when no saved value exists.
                    theOutlookDialog.TextTo.Text = theAppPrefs.GetOption(theOutlookDialog.TextTo.Name.ToString, theOutlookDialog.TextTo.Text, XmlEmail)
                    theOutlookDialog.TextSubject.Text = theAppPrefs.GetOption(theOutlookDialog.TextSubject.Name.ToString, theOutlookDialog.TextSubject.Text, XmlEmail)

                End If

                'Set the functions parameters
                If Len(theReceiver) > 0 Then theOutlookDialog.TextTo.Text = theReceiver
                ' Len(Nothing) is 0, so an argument left out keeps the preference or designer
                ' value; a non-empty argument overrides it.
                If Len(theSubject) > 0 Then theOutlookDialog.TextSubject.Text = theSubject
                If Len(theMessage) > 0 Then theOutlookDialog.TextMessage.Text = theMessage
                If Len(theAttachedFile) > 0 Then theOutlookDialog.TextAttachedFile.Text = theAttachedFile

                ' In this mode the user may edit only the message. The attachment box is locked
                ' only when the file it names exists, so a bad path can still be corrected.
                If logSoftwareEmail Then
                    theOutlookDialog.TextTo.Enabled = False
                    theOutlookDialog.TextSubject.Enabled = False
                    If System.IO.File.Exists(theOutlookDialog.TextAttachedFile.Text) Then theOutlookDialog.TextAttachedFile.Enabled = False

                End If

                ' Nothing is saved or sent unless the user confirms with OK.
                If theOutlookDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                    'Save the value toXml
                    If theAppPrefs IsNot Nothing Then

                        ' Only To and Subject are remembered; the message and attachment are not
                        ' stored.
                        SetPreferences(theOutlookDialog.TextTo.Name.ToString, theOutlookDialog.TextTo.Text, XmlEmail)
                        SetPreferences(theOutlookDialog.TextSubject.Name.ToString, theOutlookDialog.TextSubject.Text, XmlEmail)
                        ' Writes the preferences at once so the values survive even if sending
                        ' then fails.
                        SavPreferences(True)

                    End If

                    'Do send the email with Outlook
                    salredyDone = SendEmailOutlook(theOutlookDialog.TextTo.Text, theOutlookDialog.TextSubject.Text, theOutlookDialog.TextMessage.Text, theOutlookDialog.TextAttachedFile.Text)

                End If

            End If

        Catch ex As Exception
            addError(InfoLabel & "- display outlook email dialog operation failed.|" & ex.Message, False, False)
        Finally
            ' Runs on every path, including exceptions, so the modal dialog is always released.
            If theOutlookDialog IsNot Nothing Then theOutlookDialog.Dispose()
            theOutlookDialog = Nothing
        End Try

        Return salredyDone

    End Function

#End Region

    Partial Public Class ClassOutlookActivity

        ''' <summary>
        ''' Key under which the entry is stored in ClassActivityList.OutlookList. It starts at 0 for
        ''' every new entry and is changed through CreateUniqId until it does not clash.
        ''' </summary>
        Public Property Id As ULong
        Public StartDate As Date
        Public EndDate As Date
        Public LastModification As Date
        Public Creation As Date
        Public Due As Date
        Public Reminder As Date
        Public ToDo As Date
        Public Completed As Date

        ''' <summary>
        ''' Length in minutes: the appointment duration for calendar items, and TotalWork or a value
        ''' derived from the dates for tasks.
        ''' </summary>
        Public Duration As Long
        Public Subject As String
        Public Location As String
        Public Categories As String
        ''' <summary>
        ''' Holds an ActivityStatus value; only GetTaskList sets it, so calendar entries keep 0
        ''' (StatusNo).
        ''' </summary>
        Public Status As Integer
        ''' <summary>
        ''' True for Outlook tasks and False for appointments; the Select methods use it to choose
        ''' which entries to show.
        ''' </summary>
        Public TaskActivity As Boolean

        ''' <summary>
        ''' The kind of entry is fixed at construction; every other field is filled in by the loader
        ''' afterwards.
        ''' </summary>
        Public Sub New(ByVal isTask As Boolean)
            TaskActivity = isTask
        End Sub

    End Class

    ''' <summary>
    ''' Holds appointments and tasks together in OutlookList and lets the user pick some of them
    ''' through a dialog. The chosen keys land in SelectedValues. Loading and selecting share the
    ''' same dictionary, so one load can serve several dialogs.
    ''' </summary>
    Public Class ClassActivityList
        Inherits ClassLogIt

        ''' <summary>
        ''' One dictionary for both kinds of entry, keyed by ClassOutlookActivity.Id; TaskActivity
        ''' tells them apart.
        ''' </summary>
        Public OutlookList As Dictionary(Of ULong, ClassOutlookActivity) = Nothing
        ''' <summary>
        ''' Keys ticked in the last dialog that closed with OK; it is cleared each time a dialog is
        ''' about to be shown.
        ''' </summary>
        Public SelectedValues As List(Of ULong) = Nothing

        ''' <summary>
        ''' Creates empty containers and loads nothing from Outlook; loading happens on the first
        ''' Select call.
        ''' </summary>
        Public Sub New(Optional ByVal traceActivity As Boolean = False)

            Try

                logActivity = traceActivity

                InfoLabel = InfoLabel

                OutlookList = New Dictionary(Of ULong, ClassOutlookActivity)
                SelectedValues = New List(Of ULong)

            Catch ex As Exception
                addError(InfoLabel & "- newing object list operation failed.|" & ex.Message, False, False)
            End Try

        End Sub

        ''' <summary>
        ''' Loads both calendar items and tasks for the same date range into the shared dictionary,
        ''' without clearing between the two loads. This overload leaves SelectedValues as Nothing
        ''' until a Select method creates it.
        ''' </summary>
        Public Sub New(ByVal startDate As Date,
                       ByVal endDate As Date,
                       Optional ByVal traceActivity As Boolean = False)

            Try

                logActivity = traceActivity

                InfoLabel = InfoLabel

                OutlookList = New Dictionary(Of ULong, ClassOutlookActivity)

                ' Both loaders return at once if the dictionary is Nothing, so this guard only
                ' matches their own check.
                If OutlookList IsNot Nothing Then

                    'call function to get activites
                    GetCalendarList(startDate, endDate)

                    'call function to get activites
                    GetTaskList(startDate, endDate)

                End If

            Catch ex As Exception
                addError(InfoLabel & "- newing object list operation failed.|" & ex.Message, False, False)
            End Try

        End Sub

        ''' <summary>
        ''' Lets the user tick calendar entries around mainDate and stores their keys in
        ''' SelectedValues. Returns True only when the dialog closes with OK, even if nothing was
        ''' ticked; False on cancel, load failure or exception.
        ''' </summary>
        Public Function SelectOfficeCalendarDate(ByVal mainDate As Date,
                                                 Optional ByVal multiSelection As Boolean = False,
                                                 Optional ByVal forceReLoading As Boolean = False) As Boolean

            Dim done As Boolean = False
            Dim dialogOutlook As DialogOutlookCalendar = Nothing

            Try

                'Is there data in the Dictionary
                If OutlookList Is Nothing Then OutlookList = New Dictionary(Of ULong, ClassOutlookActivity)
                If SelectedValues Is Nothing Then SelectedValues = New List(Of ULong)

                ' Count includes tasks, so calendar items are loaded here only when the dictionary
                ' is fully empty or a reload is forced. Or evaluates both sides, which is harmless
                ' here.
                If OutlookList.Count <= 0 Or (forceReLoading = True) Then

                    ' Window is mainDate plus or minus one year, with recurrences excluded.
                    ' forceReLoading is passed as clearBefore, so a forced reload also drops any
                    ' tasks already loaded.
                    If Not GetCalendarList(mainDate, False, forceReLoading) Then
                        addError(InfoLabel & "- collecting Outlook calendar values operation failed.", True, False)
                        GoTo Bye
                    End If

                End If

                dialogOutlook = New DialogOutlookCalendar(False, False)

                If dialogOutlook IsNot Nothing Then

                    ' Cleared before the dialog is shown, so a cancelled dialog leaves the list
                    ' empty rather than keeping an older selection.
                    SelectedValues.Clear()

                    'Can choose several
                    dialogOutlook.ListOulookCalendar.MultiSelect = multiSelection

                    'Load items
                    For Each Key As ULong In OutlookList.Keys

                        Dim anItem As ClassOutlookActivity = OutlookList(Key)
                        ' Tasks share the dictionary and are skipped here.
                        If anItem.TaskActivity Then Continue For

                        ' The first column shows the start date as yyyy/MM/dd; the sub-items
                        ' follow in the order time, duration, subject, location, categories.
                        Dim newItem = dialogOutlook.ListOulookCalendar.Items.Add(Format(anItem.StartDate, "yyyy/MM/dd"))
                        If newItem IsNot Nothing Then

                            ' Associate item to ID

                            newItem.Tag = Key

                            ' The Tag set just above holds the dictionary key, which is how a
                            ' ticked row is mapped back to its entry.
                            newItem.SubItems.Add(anItem.StartDate.ToShortTimeString)
                            newItem.SubItems.Add(anItem.Duration.ToString)
                            newItem.SubItems.Add(anItem.Subject)
                            newItem.SubItems.Add(anItem.Location)
                            newItem.SubItems.Add(anItem.Categories)

                        End If
                    Next

                    ' The result is read from CheckedItems, so the check boxes decide the
                    ' selection; MultiSelect affects only row highlighting.
                    If dialogOutlook.ShowDialog = DialogResult.OK Then

                        For Each anItem As ListViewItem In dialogOutlook.ListOulookCalendar.CheckedItems
                            ' CType unboxes the ULong key that was stored in Tag.
                            If anItem.Tag IsNot Nothing Then SelectedValues.Add(CType(anItem.Tag, ULong))
                        Next

                        done = True

                    End If

                End If

Bye:
            Catch ex As Exception
                addError(InfoLabel & "- selecting Calendar date operation failed.|" & ex.Message, False, False)
            Finally

                If dialogOutlook IsNot Nothing Then dialogOutlook.Dispose()
                dialogOutlook = Nothing

            End Try

            Return done

        End Function

        ''' <summary>
        ''' Same flow as SelectOfficeCalendarDate, but for tasks; each row is coloured by status and
        ''' there is no location column.
        ''' </summary>
        Public Function SelectOfficeTaskDate(ByVal mainDate As Date,
                                             Optional ByVal multiSelection As Boolean = False,
                                             Optional ByVal forceReLoading As Boolean = False) As Boolean

            Dim done As Boolean = False
            Dim dialogOutlook As DialogOutlookTask = Nothing

            Try

                'Is there data in the Dictionary
                If OutlookList Is Nothing Then OutlookList = New Dictionary(Of ULong, ClassOutlookActivity)
                If SelectedValues Is Nothing Then SelectedValues = New List(Of ULong)

                ' Because calendar entries count too, tasks are loaded only when the dictionary is
                ' empty or a reload is forced.
                If OutlookList.Count <= 0 Or (forceReLoading = True) Then

                    ' Window is mainDate plus or minus one year; a forced reload clears the whole
                    ' dictionary, calendar entries included.
                    If Not GetTaskList(mainDate, forceReLoading) Then
                        addError(InfoLabel & "- collecting Outlook task values operation failed.", True, False)
                        GoTo Bye
                    End If

                End If

                dialogOutlook = New DialogOutlookTask(False, False)

                If dialogOutlook IsNot Nothing Then

                    SelectedValues.Clear()

                    'Can choose several
                    dialogOutlook.ListOulookTask.MultiSelect = multiSelection

                    'Load items
                    For Each Key As ULong In OutlookList.Keys

                        Dim anItem As ClassOutlookActivity = OutlookList(Key)
                        ' Appointments share the dictionary and are skipped here.
                        If Not anItem.TaskActivity Then Continue For

                        Dim newItem = dialogOutlook.ListOulookTask.Items.Add(Format(anItem.StartDate, "yyyy/MM/dd"))
                        If newItem IsNot Nothing Then

                            ' Associate item to ID

                            newItem.Tag = Key

                            newItem.SubItems.Add(anItem.StartDate.ToShortTimeString)
                            newItem.SubItems.Add(anItem.Duration.ToString)
                            newItem.SubItems.Add(anItem.Subject)
                            newItem.SubItems.Add(anItem.Categories)

                            ' StatusFailed has no case, so such a row keeps the list's default
                            ' background.
                            Select Case anItem.Status

                                Case ActivityStatus.StatusComplete
                                    newItem.BackColor = colorFinish

                                Case ActivityStatus.StatusDeferred
                                    newItem.BackColor = colorDeferred

                                Case ActivityStatus.StatusRunning
                                    newItem.BackColor = colorRunning

                                Case ActivityStatus.StatusNotStarted
                                    newItem.BackColor = colorNotStarted

                                Case ActivityStatus.StatusWaiting
                                    newItem.BackColor = colorWaiting

                                Case ActivityStatus.StatusNo
                                    newItem.BackColor = colorNoColor

                            End Select

                        End If
                    Next

                    If dialogOutlook.ShowDialog = DialogResult.OK Then

                        For Each anItem As ListViewItem In dialogOutlook.ListOulookTask.CheckedItems
                            If anItem.Tag IsNot Nothing Then SelectedValues.Add(CType(anItem.Tag, ULong))
                        Next

                        done = True

                    End If

                End If

Bye:
            Catch ex As Exception
                addError(InfoLabel & "- selecting Task date operation failed.|" & ex.Message, False, False)
            Finally

                If dialogOutlook IsNot Nothing Then dialogOutlook.Dispose()
                dialogOutlook = Nothing

            End Try

            Return done

        End Function

        ''' <summary>
        ''' Loads appointments from one year before to one year after the midnight of mainDate, so
        ''' the window spans two years.
        ''' </summary>
        Public Function GetCalendarList(ByVal mainDate As Date,
                                        Optional ByVal includeRecurrences As Boolean = False,
                                        Optional ByVal clearBefore As Boolean = False) As Boolean

            Dim done As Boolean = False

            Try

                ' Any failure inside the main overload is already logged there and comes back as
                ' False.
                done = GetCalendarList(mainDate.Date.AddYears(-1),
                                       mainDate.Date.AddYears(1),
                                       includeRecurrences, clearBefore)

            Catch ex As Exception
                addError(InfoLabel & "- collecting Calendar items operation failed: " & mainDate.ToShortDateString & "|" & ex.Message, False, False)
            End Try

            Return done

        End Function

        ''' <summary>
        ''' Loads appointments from three months before to three months after today's midnight.
        ''' </summary>
        Public Function GetCalendarList(Optional ByVal includeRecurrences As Boolean = False,
                                        Optional ByVal clearBefore As Boolean = False) As Boolean

            Dim done As Boolean = False

            Try

                ' Now.Date drops the time of day, so the window edges fall on midnight.
                done = GetCalendarList(Now.Date.AddMonths(-3),
                                       Now.Date.AddMonths(3),
                                       includeRecurrences, clearBefore)

            Catch ex As Exception
                addError(InfoLabel & "- collecting Calendar items operation failed.|" & ex.Message, False, False)
            End Try

            Return done

        End Function

        ''' <summary>
        ''' Reads appointments that start at or after startTime and end at or before endTime into
        ''' OutlookList. Returns True after the loop completes, and False when the list is Nothing,
        ''' an Outlook object cannot be obtained, or an exception occurs.
        ''' </summary>
        Public Function GetCalendarList(ByVal startTime As Date,
                                        ByVal endTime As Date,
                                        Optional ByVal includeRecurrences As Boolean = False,
                                        Optional ByVal clearBefore As Boolean = False) As Boolean

            Dim done As Boolean = False

            Try

                ' The dictionary is never created here; callers must have built it first.
                If OutlookList Is Nothing Then GoTo Bye
                ' Without clearBefore, new entries are added beside the existing ones and any
                ' duplicates receive fresh keys.
                If clearBefore Then OutlookList.Clear()

                ' Both bounds are formatted with "g", so the filter follows the current culture's
                ' short date and time format.
                Dim strFilter As String = "[Start] >= '" & _
                    startTime.ToString("g") & "' AND [End] <= '" & _
                    endTime.ToString("g") & "'"

                'Retrieve the outlook Calendar object.
                Dim ol As Microsoft.Office.Interop.Outlook.Application =
                    New Microsoft.Office.Interop.Outlook.Application()
                ' Each call starts its own Outlook application object; it is not kept between
                ' calls.
                If ol Is Nothing Then
                    logIt("Unable to allocate new Outlook access. Filter: " & strFilter)
                    GoTo Bye
                End If

                Dim mapi As Microsoft.Office.Interop.Outlook.MAPIFolder = ol.Session.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderCalendar)
                If mapi Is Nothing Then
                    logIt("Unable to access Outlook calendar folder. Filter: " & strFilter)
                    GoTo Bye
                End If

                Dim items As Microsoft.Office.Interop.Outlook.Items = mapi.Items
                ' Restrict applies the text filter built above and leaves the folder itself
                ' unchanged.
                Dim filteredItems As Microsoft.Office.Interop.Outlook.Items = items.Restrict(strFilter)
                If filteredItems Is Nothing Then
                    logIt("Unable to filter Outlook calendar. Filter: " & strFilter)
                    GoTo Bye
                End If

                ' Occurrences of a series are not expanded, so a recurring series appears as its
                ' master item only.
                filteredItems.IncludeRecurrences = False
                filteredItems.Sort("[Start]")

                For Each itm As Microsoft.Office.Interop.Outlook.AppointmentItem In filteredItems

                    'Do we need to exclude recurrences
                    If Not includeRecurrences Then
                        ' When recurrences are excluded, only items in the NotRecurring state are
                        ' kept; series masters, occurrences and exceptions are all skipped.
                        If Not itm.RecurrenceState = Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptNotRecurring Then Continue For
                    End If

                    Dim activity As ClassOutlookActivity = New ClassOutlookActivity(False)
                    If activity Is Nothing Then
                        logIt("Unable to allocate new Activity. Filter: " & strFilter)
                        Continue For
                    End If

                    ' Dates, duration in minutes and the text fields are copied as Outlook returns
                    ' them; Status stays StatusNo for appointments.
                    activity.StartDate = itm.Start
                    activity.EndDate = itm.End

                    activity.LastModification = itm.LastModificationTime
                    activity.Creation = itm.CreationTime

                    activity.Duration = itm.Duration
                    activity.Subject = itm.Subject
                    activity.Location = itm.Location
                    activity.Categories = itm.Categories

                    ' The recurrence state is checked here but no branch does anything, so it has
                    ' no effect on the entry.
                    Select Case itm.RecurrenceState
                        Case Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptNotRecurring
                        Case Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptException
                        Case Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptMaster
                        Case Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptOccurrence
                    End Select

                    ' Every new activity starts with Id 0, so from the second item on this loop
                    ' runs until CreateUniqId yields a key not yet in the dictionary.
                    Do While (OutlookList.ContainsKey(activity.Id))
                        activity.Id = CreateUniqId(activity.Id)
                    Loop

                    ' Add cannot hit a duplicate key because the loop above has just ruled it out.
                    OutlookList.Add(activity.Id, activity)

                Next

                ' Reached only when every folder and filter step succeeded; items skipped inside
                ' the loop do not change the result.
                done = True

Bye:
            Catch ex As Exception
                addError(InfoLabel & "- collecting Calendar items operation failed.|" & ex.Message, False, False)
            End Try

            Return done

        End Function

        ''' <summary>
        ''' Reads the default Tasks folder into OutlookList, keeping tasks inside a date range and
        ''' filling in missing dates and durations. Returns True after the loop completes, and False
        ''' when the list is Nothing, Outlook access fails, or an exception occurs.
        ''' </summary>
        Public Function GetTaskList(ByVal startTime As Date,
                                    ByVal endTime As Date,
                                    Optional ByVal clearBefore As Boolean = False) As Boolean

            Dim done As Boolean = False

            Try

                ' The dictionary must already exist, as in GetCalendarList.
                If OutlookList Is Nothing Then GoTo Bye
                If clearBefore Then OutlookList.Clear()

                'Retrieve the outlook Calendar object.
                Dim ol As Microsoft.Office.Interop.Outlook.Application =
                    New Microsoft.Office.Interop.Outlook.Application()
                If ol Is Nothing Then
                    logIt("Unable to allocate new Outlook access.")
                    GoTo Bye
                End If

                Dim mapi As Microsoft.Office.Interop.Outlook.MAPIFolder = ol.Session.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderTasks)
                If mapi Is Nothing Then
                    logIt("Unable to access Outlook Task folder.")
                    GoTo Bye
                End If

                'Loop through common task properties
                Dim tsk As Microsoft.Office.Interop.Outlook.TaskItem
                ' The whole folder is read and filtered here in code; no Restrict filter is used.
                For Each tsk In mapi.Items

                    'Not to capture before this date
                    If tsk.StartDate.CompareTo(startTime) < 0 Then Continue For
                    ' A task is kept only if its completion date is not before endTime. A task
                    ' with no completion date (year 4501) passes, while one completed inside the
                    ' range is skipped.
                    If tsk.DateCompleted.CompareTo(endTime) < 0 Then Continue For

                    ' The start check above uses the raw Outlook start date, so a task with no
                    ' start date (year 4501) is never skipped by it.
                    Dim activity As ClassOutlookActivity = New ClassOutlookActivity(True)
                    If activity Is Nothing Then
                        logIt("Unable to allocate new Activity.")
                        Continue For
                    End If

                    activity.StartDate = tsk.StartDate
                    activity.Due = tsk.DueDate

                    activity.LastModification = tsk.LastModificationTime
                    activity.Creation = tsk.CreationTime
                    activity.Reminder = tsk.ReminderTime
                    activity.ToDo = tsk.ToDoTaskOrdinal
                    ' CDate on a value that is already a Date leaves it unchanged.
                    activity.Completed = CDate(tsk.DateCompleted)

                    'control the output
                    If activity.Creation.Year = 4501 Then activity.Creation = Now
                    ' The fallbacks run in order: a missing creation date becomes now, a missing
                    ' start becomes the creation date, and a missing due date becomes the start.
                    ' So each later fallback relies on the earlier one having been applied.
                    If activity.StartDate.Year = 4501 Then activity.StartDate = activity.Creation
                    ' After this line Due is never year 4501, which the duration rule below needs.
                    If activity.Due.Year = 4501 Then activity.Due = activity.StartDate
                    ' TotalWork is in minutes and is used when it is positive.
                    activity.Duration = tsk.TotalWork

                    ' Example: no recorded work, start at 09:00 and due at 11:30 the same day
                    ' gives 150 minutes. When the start is after the due date the duration stays
                    ' at TotalWork, possibly 0.
                    If activity.Duration <= 0 And activity.StartDate.CompareTo(activity.Due) <= 0 Then

                        ' TotalMinutes is fractional; assigning it to a Long rounds it to whole
                        ' minutes.
                        activity.Duration = activity.Due.Subtract(activity.StartDate).TotalMinutes
                        ' Start equal to due gives 0 minutes, which is replaced by a default of
                        ' 60.
                        If activity.Duration <= 0 Then activity.Duration = 60

                    End If

                    activity.Subject = tsk.Subject
                    activity.Categories = tsk.Categories

                    ' Maps Outlook task states onto ActivityStatus; InProgress becomes
                    ' StatusRunning, the state SelectOfficeTaskDate colours with colorRunning.
                    Select Case tsk.Status

                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskComplete
                            activity.Status = ActivityStatus.StatusComplete

                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskDeferred
                            activity.Status = ActivityStatus.StatusDeferred

                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskInProgress
                            activity.Status = ActivityStatus.StatusRunning

                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskNotStarted
                            activity.Status = ActivityStatus.StatusNotStarted

                        Case Microsoft.Office.Interop.Outlook.OlTaskStatus.olTaskWaiting
                            activity.Status = ActivityStatus.StatusWaiting

                        ' Any other state is stored as StatusNo and shown with the white
                        ' colorNoColor.
                        Case Else
                            activity.Status = ActivityStatus.StatusNo

                    End Select

                    ' Same key rule as for appointments: the Id is changed through CreateUniqId
                    ' until it is free, so tasks and appointments never share a key.
                    Do While (OutlookList.ContainsKey(activity.Id))
                        activity.Id = CreateUniqId(activity.Id)
                    Loop

                    OutlookList.Add(activity.Id, activity)

                Next

                done = True

Bye:
            Catch ex As Exception
                addError(InfoLabel & "- getting Task items operation failed.|" & ex.Message, False, False)
            End Try

            Return done

        End Function

        ''' <summary>
        ''' Loads tasks for a window from one year before to one year after today's midnight.
        ''' </summary>
        Public Function GetTaskList(Optional ByVal clearBefore As Boolean = False) As Boolean

            Dim done As Boolean = False

            Try

                done = GetTaskList(Now.Date.AddYears(-1),
                                   Now.Date.AddYears(1),
                                   clearBefore)

            Catch ex As Exception
                addError(InfoLabel & "- collecting Task items operation failed.|" & ex.Message, False, False)
            End Try

            Return done

        End Function

        ''' <summary>
        ''' Loads tasks for a window from one year before to one year after the midnight of
        ''' mainDate.
        ''' </summary>
        Public Function GetTaskList(ByVal mainDate As Date,
                                    Optional ByVal clearBefore As Boolean = False) As Boolean

            Dim done As Boolean = False

            Try

                done = GetTaskList(mainDate.Date.AddYears(-1),
                                   mainDate.Date.AddYears(1),
                                   clearBefore)

            Catch ex As Exception
                addError(InfoLabel & "- collecting Task items operation failed: " & mainDate.ToShortDateString & "|" & ex.Message, False, False)
            End Try

            Return done

        End Function

    End Class

    ''' <summary>
    ''' One row of Office version information: the file path, the version text and a description
    ''' text.
    ''' </summary>
    Public Class ClassOfficeInformation

        Public AppPathFull As String = Nothing
        Public AppVersion As String = Nothing
        Public AppDetail As String = Nothing

    End Class

    ''' <summary>
    ''' Collects the path and version of each Office program it can find into VersionList. Data
    ''' comes from the App Paths registry keys, the executable's file version details, and the
    ''' CurVer class registry key as a fallback.
    ''' </summary>
    Public Class ClassOfficeVersion
        Inherits ClassLogIt

        ''' <summary>
        ''' Filled once by the constructor; each entry is an MSOfficeApp member for which a path was
        ''' found.
        ''' </summary>
        Public VersionList As List(Of ClassOfficeInformation)

        ''' <summary>
        ''' The lookup runs at construction, so VersionList is ready when New returns; a failed
        ''' lookup is only logged.
        ''' </summary>
        Public Sub New(Optional ByVal traceActivity As Boolean = False)

            Try

                logActivity = traceActivity

                InfoLabel = InfoLabel

                VersionList = New List(Of ClassOfficeInformation)
                ' Failure is logged, and the list keeps any entries added before it.
                If Not ListAllOfficeVersions() Then logIt("Unable to get all Office versions.")

            Catch ex As Exception
                addError(InfoLabel & "- building Office versions object operation failed.|" & ex.Message, False, False)
            End Try

        End Sub

        ''' <summary>
        ''' Fills the VersionList field and returns the result of the overload below.
        ''' </summary>
        Private Function ListAllOfficeVersions() As Boolean

            Dim done As Boolean = False

            Try

                done = ListAllOfficeVersions(VersionList)

            Catch ex As Exception
                addError(InfoLabel & "- getting all MS Office versions operation failed.|" & ex.Message, False, False)
            End Try

            Return done

        End Function

        ''' <summary>
        ''' For each MSOfficeApp name in turn, it looks up the executable path and adds an entry
        ''' only when one is found. Entries are appended to the VersionList field.
        ''' </summary>
        Private Function ListAllOfficeVersions(ByRef theList As List(Of ClassOfficeInformation)) As Boolean

            Dim done As Boolean = False
            Dim aVersion As String
            Dim anInfo As ClassOfficeInformation
            Dim aFile As System.Diagnostics.FileVersionInfo

            Try

                'For all applications installed, display the correct version
                '............................................................

                For Each aVersion In System.Enum.GetNames(GetType(MSOfficeApp))

                    ' A new info object is created for each program, so no entry shares state with
                    ' another.
                    anInfo = New ClassOfficeInformation

                    If anInfo IsNot Nothing Then

                        ' A program with no registry path is skipped entirely and gets no entry.
                        If Not IsNothing(GetComponentPath(CType(System.Enum.Parse(GetType(MSOfficeApp), aVersion), MSOfficeApp), True)) Then

                            'Version
                            anInfo.AppPathFull = GetComponentPath(CType(System.Enum.Parse(GetType(MSOfficeApp), aVersion), MSOfficeApp), True).ToString

                            'Component version
                            If System.IO.File.Exists(anInfo.AppPathFull.ToUpper) Then

                                ' File.Exists and GetVersionInfo are given the upper-case path,
                                ' which is valid because Windows file paths ignore case.
                                aFile = System.Diagnostics.FileVersionInfo.GetVersionInfo(anInfo.AppPathFull.ToUpper)

                                If aFile IsNot Nothing Then

                                    anInfo.AppPathFull = aFile.FileName
                                    anInfo.AppVersion = aFile.FileVersion & vbTab & vbTab & aFile.LegalCopyright
                                    anInfo.AppDetail = aFile.FileDescription & vbTab & vbTab & aFile.ProductName

                                End If

                            Else

                                ' When the executable is not at the computed path, the version
                                ' comes from the CurVer registry key instead, for example
                                ' "Word_Application" followed by a tab and "Version2007".
                                anInfo.AppVersion = aVersion & vbTab & GetVersionsString(CType(System.Enum.Parse(GetType(MSOfficeApp), aVersion), MSOfficeApp))

                            End If

                            'Load and save Application information only
                            VersionList.Add(anInfo)

                        End If

                    End If

                Next

                done = True

            Catch ex As Exception
                addError(InfoLabel & "- getting all MS Office versions list operation failed.|" & ex.Message, False, False)
            End Try

            Return done

        End Function

        ''' <summary>
        ''' Adds one entry for a single program, using the registry version name in both branches.
        ''' Returns True only when a path was found and the entry was added.
        ''' </summary>
        Private Function ListSpecificOfficeVersion(ByVal MsApplication As MSOfficeApp) As Boolean

            Dim done As Boolean = False

            Try

                ' Logs the folder path; a program that is not found logs Nothing.
                logIt(GetComponentPath(MsApplication))

                'If application not found don't show it
                '..................................................................

                Dim anInfo As ClassOfficeInformation = New ClassOfficeInformation

                If anInfo IsNot Nothing Then

                    If Not IsNothing(GetComponentPath(MsApplication, True)) Then

                        'Version
                        anInfo.AppPathFull = GetComponentPath(MsApplication, True).ToString

                        'Component version
                        If System.IO.File.Exists(anInfo.AppPathFull.ToUpper) Then

                            Dim aFile As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(anInfo.AppPathFull.ToUpper)
                            ' Unlike the full listing, the version text here always comes from the
                            ' registry; only the detail text is taken from the file.
                            anInfo.AppVersion = GetVersionsString(MsApplication)
                            anInfo.AppDetail = aFile.ToString

                        Else
                            anInfo.AppVersion = GetVersionsString(MsApplication)
                        End If

                        'Load and save Application info only
                        VersionList.Add(anInfo)

                        done = True

                    End If

                End If

            Catch ex As Exception
                addError(InfoLabel & "- getting all MS Office versions list operation failed.|" & ex.Message, False, False)
            End Try

            Return done

        End Function

        ''' <summary>
        ''' Returns the numeric Office version found in the CurVer registry key of the program's
        ''' class, or 0 when the key is missing or its value cannot be converted.
        ''' </summary>
        Private Function GetVersionsID(ByVal app As MSOfficeApp) As Integer

            Dim MyVersionsID As Integer = 0

            Try
                Dim pKey As Microsoft.Win32.RegistryKey
                Dim mySubKeyName = System.Enum.GetName(GetType(MSOfficeApp), app)
                mySubKeyName = Replace(mySubKeyName, "_", ".")
                ' Opened read-only under HKEY_LOCAL_MACHINE; the underscore has just been turned
                ' into a dot to form the class name, such as Excel.Application.
                pKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Classes\" & mySubKeyName & "\CurVer", False)

                If IsNothing(pKey) Then
                    ' 0 marks that no version was found; a conversion failure below also leaves 0
                    ' because the assignment never completes.
                    MyVersionsID = 0
                    GoTo Bye
                End If

                Dim aVersion As String = CType(pKey.GetValue("", Nothing, Microsoft.Win32.RegistryValueOptions.None), String)
                pKey.Close()
                logIt(aVersion)
                ' Trace: "Excel.Application.12" minus "Excel.Application" leaves ".12", and
                ' removing the dots leaves "12", which converts implicitly to 12.
                MyVersionsID = Replace(Replace(aVersion, mySubKeyName, ""), ".", "")

Bye:
            Catch ex As Exception
                addError(InfoLabel & "- getting Office version operation failed.|" & ex.Message, False, False)
            End Try

            Return MyVersionsID

        End Function

        ''' <summary>
        ''' Like GetVersionsID, but returns the name of the matching Version member, "No version
        ''' detected." when the key is missing, or Nothing on failure.
        ''' </summary>
        Private Function GetVersionsString(ByVal app As MSOfficeApp) As String

            Dim MyVersionsString As String = Nothing

            Try

                Dim pKey As Microsoft.Win32.RegistryKey
                Dim mySubKeyName = System.Enum.GetName(GetType(MSOfficeApp), app)
                mySubKeyName = Replace(mySubKeyName, "_", ".")
                pKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Classes\" & mySubKeyName & "\CurVer", False)
                If pKey IsNot Nothing Then logIt(pKey.ToString)
                If IsNothing(pKey) Then
                    ' Fixed text for a missing key; the caller shows it in place of a version
                    ' name.
                    MyVersionsString = "No version detected."
                    GoTo Bye
                End If

                Dim aVersion As String = CType(pKey.GetValue("", Nothing, Microsoft.Win32.RegistryValueOptions.None), String)
                logIt(aVersion)
                pKey.Close()

                ' Trace: "Word.Application.11" leaves "11" after the class name and the dots are
                ' removed.
                aVersion = Replace(Replace(aVersion, mySubKeyName, ""), ".", "")
                ' Enum.GetName returns Nothing for a number with no Version member, for example
                ' 16, and a non-numeric string throws into the Catch.
                MyVersionsString = [Enum].GetName(GetType(Version), CType(aVersion, Integer))

Bye:
            Catch ex As Exception
                addError(InfoLabel & "- getting Office version operation failed.|" & ex.Message, False, False)
            End Try

            Return MyVersionsString

        End Function

        ''' <summary>
        ''' Finds the folder, or with blnFullPath the full executable path, of an Office program
        ''' from the App Paths registry key. It checks the current user first and the local machine
        ''' second, and returns Nothing when neither gives a value.
        ''' </summary>
        Private Function GetComponentPath(ByVal _component As MSOfficeApp,
                                          Optional ByVal blnFullPath As Boolean = False) As String

            Dim path As String = Nothing

            Try

                Dim exe As String = Nothing
                Dim basekey As Microsoft.Win32.RegistryKey

                ' Each MSOfficeApp member maps to its executable name; a value outside the enum
                ' leaves exe as Nothing, so ToUpper throws and the outer Catch returns Nothing.
                Select Case _component
                    Case MSOfficeApp.Word_Application
                        exe = "winword.exe"
                    Case MSOfficeApp.Excel_Application
                        exe = "excel.exe"
                    Case MSOfficeApp.PowerPoint_Application
                        exe = "powerpnt.exe"
                    Case MSOfficeApp.Outlook_Application
                        exe = "outlook.exe"
                    Case MSOfficeApp.Access_Application
                        exe = "MSACCESS.exe"
                    Case MSOfficeApp.FrontPage_Application
                        exe = "FrontPg.exe"
                End Select
                ' The executable name is upper-cased and is used both as the registry subkey and
                ' as the text appended to the path.
                exe = exe.ToUpper()

                '' check the current user's registry first. 
                '' If found, use that value.
                basekey = Microsoft.Win32.Registry.CurrentUser
                Try
                    ' Each lookup has its own empty Catch, so a missing value in one hive does not
                    ' stop the check of the next.
                    basekey = basekey.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\App Paths\" & exe, False)
                    If Not (basekey Is Nothing) Then
                        ' The current-user key is read through its default value, whereas the
                        ' local-machine key below is read through "Path".
                        path = basekey.GetValue(String.Empty).ToString
                        ' The executable name is appended directly, so the stored value is
                        ' expected to end with a directory separator.
                        If blnFullPath Then path = path & exe
                    End If
                Catch
                End Try

                '' if the current user's key is not found, 
                '' try the local machine.
                basekey = Microsoft.Win32.Registry.LocalMachine
                ' The local machine is checked only when the current user gave no path.
                If String.IsNullOrEmpty(path) Then
                    Try
                        basekey = basekey.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\App Paths\" & exe, False)
                        If Not (basekey Is Nothing) Then
                            ' A missing "Path" value makes ToString throw into the inner Catch, so
                            ' path stays Nothing.
                            path = basekey.GetValue("Path").ToString
                            If blnFullPath Then path = path & exe
                        End If
                    Catch
                    End Try
                End If

                ' Closes whichever key basekey ends on, either the opened local-machine subkey or
                ' the LocalMachine root.
                If Not basekey Is Nothing Then
                    basekey.Close()
                End If

            Catch ex As Exception
                addError(InfoLabel & "- getting all MS Office versions list operation failed.|" & ex.Message, False, False)
            End Try

            ' Nothing when no program path was found; callers test for this with IsNothing before
            ' using the result.
            Return path

        End Function

    End Class

End Module
