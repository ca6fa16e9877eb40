Imports LibraryOffice
Imports Xunit
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' LibraryOffice's calendar and task imports and its mail, against the Outlook stand-in. Each test gets its own store
''' file through OUTLOOK_STANDIN_STORE.
''' </summary>
Public Class OutlookTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own store path, which is
    ''' empty until something is added.
    ''' </summary>
    Private ReadOnly store As String = IO.Path.Combine(IO.Path.GetTempPath, "outlook-store-" & Guid.NewGuid.ToString & ".xml")
    ''' <summary>
    ''' This is the reference day that every appointment and task below is placed relative to.
    ''' </summary>
    Private ReadOnly day As New Date(2024, 5, 7)

    Public Sub New()
        Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", store)
    End Sub

    ''' <summary>
    ''' File.Delete does not throw on a missing file, so tests that never wrote the store still
    ''' dispose without error.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(store)
    End Sub

    Private Sub AddAppointment(subject As String, start As Date, minutes As Integer,
                               Optional state As Outlook.OlRecurrenceState = Outlook.OlRecurrenceState.olApptNotRecurring)
        ' End is Start plus the given minutes, and RecurrenceState defaults to a single,
        ' non-recurring appointment.
        AddToOutlookStore(<AppointmentItem Subject=<%= subject %> Start=<%= start %> End=<%= start.AddMinutes(minutes) %> RecurrenceState=<%= state %>/>)
    End Sub

    Private Sub AddTask(subject As String, start As Date, status As Outlook.OlTaskStatus, Optional completed As Date = #1/1/4501#)
        ' DateCompleted defaults to Outlook's empty-date value. Every task gets a TotalWork of 90,
        ' so its duration can be checked.
        AddToOutlookStore(<TaskItem Subject=<%= subject %> StartDate=<%= start %> Status=<%= status %> DateCompleted=<%= completed %> TotalWork="90"/>)
    End Sub

    <Fact>
    Public Sub CalendarImportKeepsSingleAppointmentsInsideTheWindow()
        AddAppointment("inside", day.AddHours(10), 90)
        ' The recurring master and its occurrence are dropped even though their times lie near the
        ' reference day.
        AddAppointment("recurring", day.AddHours(8), 30, Outlook.OlRecurrenceState.olApptMaster)
        AddAppointment("occurrence", day.AddDays(7).AddHours(8), 30, Outlook.OlRecurrenceState.olApptOccurrence)
        AddAppointment("before", day.AddYears(-2), 60)
        ' This one starts an hour before the one-year mark and runs two hours, so it ends past
        ' that mark and is left out.
        AddAppointment("past the end", day.AddYears(1).AddHours(-1), 120)

        Dim list As New OutlookLib.ClassActivityList()
        Assert.True(list.GetCalendarList(day))
        Dim found = Assert.Single(list.OutlookList.Values)
        Assert.Equal("inside", found.Subject)
        Assert.Equal(day.AddHours(10), found.StartDate)
        ' Duration is in minutes: End minus Start is 90.
        Assert.Equal(90L, found.Duration)
        Assert.False(found.TaskActivity)
    End Sub

    <Fact>
    Public Sub TaskImportKeepsTasksStartedInTheWindowAndNotCompletedBeforeItsEnd()
        AddTask("running", day.AddDays(-5), Outlook.OlTaskStatus.olTaskInProgress)
        ' A task with Outlook's empty start date is still imported, and its start is replaced by a
        ' real date, as the year check below shows.
        AddTask("undated", #1/1/4501#, Outlook.OlTaskStatus.olTaskWaiting)
        AddTask("started too early", day.AddYears(-2), Outlook.OlTaskStatus.olTaskNotStarted)
        ' This task was completed before the reference day, so it is dropped.
        AddTask("completed", day.AddDays(-30), Outlook.OlTaskStatus.olTaskComplete, day.AddDays(-10))

        Dim list As New OutlookLib.ClassActivityList()
        Assert.True(list.GetTaskList(day))
        Dim found = list.OutlookList.Values.OrderBy(Function(a) a.Subject).ToList
        Assert.Equal({"running", "undated"}, found.Select(Function(a) a.Subject))
        Assert.All(found, Sub(a) Assert.True(a.TaskActivity))
        ' Sorted by subject, index 0 is the in-progress task, which maps to StatusRunning.
        Assert.Equal(CInt(OutlookLib.ActivityStatus.StatusRunning), found(0).Status)
        ' Duration is taken from TotalWork, which is 90 here.
        Assert.Equal(90L, found(0).Duration)
        Assert.NotEqual(4501, found(1).StartDate.Year)
    End Sub

    <Fact>
    Public Sub TaskImportWithoutWorkTotalLastsFromStartToDue()
        ' With no TotalWork, Duration falls back to Due minus Start: 15:00 minus 13:00 gives 120
        ' minutes.
        AddToOutlookStore(<TaskItem Subject="untimed" StartDate=<%= day.AddHours(13) %> DueDate=<%= day.AddHours(15) %>/>)
        Dim list As New OutlookLib.ClassActivityList()
        Assert.True(list.GetTaskList(day))
        Assert.Equal(120L, Assert.Single(list.OutlookList.Values).Duration)
    End Sub

    <Fact>
    Public Sub MailLandsInTheStoreWithItsAttachment()
        ' GetTempFileName creates an empty file, so the attachment path exists when the mail is
        ' sent.
        Dim attached As String = IO.Path.GetTempFileName()
        Try
            Assert.True(OutlookLib.SendEmailOutlook("someone@example.com", "Report", "See the file.", attached))
            Dim mail = Assert.Single(XDocument.Load(store).Root.Elements("MailItem"))
            Assert.Equal("someone@example.com", mail.@To)
            Assert.Equal("Report", mail.@Subject)
            Assert.Equal("See the file.", mail.@Body)
            ' The attachment is recorded as the file path in a child element.
            Assert.Equal(attached, mail.<Attachment>.Value)
        Finally
            IO.File.Delete(attached)
        End Try
    End Sub

End Class
