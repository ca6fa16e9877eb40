Imports System.IO
Imports System.Windows.Forms
Imports InstantQuantifier
Imports Xunit
Imports A = Tests.ActivityTests

''' <summary>
''' The activity dialog's Outlook imports, run from Add on the activity grid against the Outlook
''' stand-in's store (OUTLOOK_STANDIN_STORE, one file per test).
''' </summary>
Public Class OutlookImportTests
    Implements IDisposable

    Private ReadOnly act As New ActivityTests()
    Private ReadOnly store As String = Path.Combine(Path.GetTempPath(), "iq-outlook-" & Guid.NewGuid().ToString("N") & ".xml")
    Private ReadOnly day As Date = Today

    Public Sub New()
        Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", store)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        act.Dispose()
        File.Delete(store)
    End Sub

    ''' <summary>Add on the grid; in the activity dialog runs the import, checks the first listed item, picks a type, then OK.</summary>
    Private Function AddImported(importHandler As String, listName As String) As DataGridViewRow
        Dim p = act.NewProgram()
        p.TreeViewActivity.SelectedNode = A.OwnTable(p)
        Dim listed As Integer = -1
        ' the list dialog opens inside the activity dialog's answer: a call of its own answers it
        Using Answers(Sub(f)
                          Using Answers(Sub(d)
                                            Dim list = Find(Of ListView)(d, listName)
                                            listed = list.Items.Count
                                            list.Items(0).Checked = True
                                            Find(Of Button)(d, "OK_Button").PerformClick()
                                        End Sub)
                              A.Run(f, importHandler, Nothing, EventArgs.Empty)
                          End Using
                          ' the type is the user's choice: OK waits for it
                          CType(f, ActivityForm).ListActivityType.SelectedItem = "Meeting"
                          CType(f, ActivityForm).OK_Button.PerformClick()
                      End Sub)
            A.Run(p, "ButtonActivityAdd_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(1, listed)
        Return p.DataGridActivity.Rows(0)
    End Function

    <Fact>
    Public Sub CalendarImportFillsTheActivityFromTheCheckedAppointment()
        AddToOutlookStore(<AppointmentItem Subject="Review" Location="Room 2" Start=<%= day.AddHours(10) %> End=<%= day.AddHours(11.5) %>/>,
                          <AppointmentItem Subject="Weekly" Start=<%= day.AddHours(8) %> End=<%= day.AddHours(8.5) %> RecurrenceState="olApptMaster"/>)

        Dim row = AddImported("ToolBarOfficeImportCalendar_Click", "ListOulookCalendar")
        Assert.Equal(Format(day, "yyyy/MM/dd"), row.Cells(0).Value)
        Assert.Equal("01:30", row.Cells(1).Value)
        Assert.Equal("10:00", row.Cells(1).Tag)
        Assert.Equal("Review Room 2", row.Cells(7).Value)
    End Sub

    <Fact>
    Public Sub TaskImportFillsTheActivityAndItsStatusFromTheCheckedTask()
        AddToOutlookStore(<TaskItem Subject="Report" StartDate=<%= day.AddDays(-2).AddHours(9) %> Status="olTaskInProgress" TotalWork="45"/>)

        Dim row = AddImported("ToolBarOfficeImportTask_Click", "ListOulookTask")
        Assert.Equal(Format(day.AddDays(-2), "yyyy/MM/dd"), row.Cells(0).Value)
        Assert.Equal("00:45", row.Cells(1).Value)
        Assert.Equal("Report", row.Cells(7).Value)
        Assert.Equal(CInt(LibraryOffice.OutlookLib.ActivityStatus.StatusRunning).ToString, row.Cells(6).Tag)
    End Sub

End Class
