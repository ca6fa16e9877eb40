' Stand-in for Microsoft Outlook (its interop assembly Microsoft.Office.Interop.Outlook), which can't be had here.
' The appointment, task and mail items, with the properties LibraryOffice reads or sets. Display puts a mail in the
' shared store (see Application.vb).

Namespace Microsoft.Office.Interop.Outlook

    Public Class AppointmentItem

        Public Property Subject As String = ""
        Public Property Location As String = ""
        Public Property Categories As String = ""
        Public Property Start As Date = Date.Today
        Public Property [End] As Date = Date.Today.AddMinutes(30)
        Public Property RecurrenceState As OlRecurrenceState = OlRecurrenceState.olApptNotRecurring
        Public Property CreationTime As Date = OutlookStore.None
        Public Property LastModificationTime As Date = OutlookStore.None

        ''' <summary>
        ''' Minutes from Start to End.
        ''' </summary>
        Public ReadOnly Property Duration As Integer
            Get
                Return CInt(([End] - Start).TotalMinutes)
            End Get
        End Property

    End Class

    Public Class TaskItem

        Public Property Subject As String = ""
        Public Property Categories As String = ""
        Public Property Status As OlTaskStatus = OlTaskStatus.olTaskNotStarted
        ''' <summary>Minutes of work.</summary>
        Public Property TotalWork As Integer
        Public Property StartDate As Date = OutlookStore.None
        Public Property DueDate As Date = OutlookStore.None
        Public Property DateCompleted As Date = OutlookStore.None
        Public Property ReminderTime As Date = OutlookStore.None
        Public Property ToDoTaskOrdinal As Date = OutlookStore.None
        Public Property CreationTime As Date = OutlookStore.None
        Public Property LastModificationTime As Date = OutlookStore.None

    End Class

    Public Class MailItem

        Public Property Subject As String = ""
        Public Property [To] As String = ""
        Public Property Body As String = ""
        Public Property Importance As OlImportance = OlImportance.olImportanceNormal
        Public ReadOnly Property Attachments As New Attachments

        ''' <summary>
        ''' There is no mail window here: the mail opened for the user's review goes to the store's Drafts folder,
        ''' where a run reads it back; so Modal has nothing to wait for.
        ''' </summary>
        Public Sub Display(Optional ByVal Modal As Object = False)
            OutlookStore.Save(Me)
        End Sub

    End Class

    Public Class Attachments

        Friend ReadOnly Files As New List(Of String)

        ''' <summary>
        ''' Attaches a file by its full path; as in Outlook, a file that isn't there is refused.
        ''' </summary>
        Public Sub Add(ByVal Source As Object)
            Dim path As String = IO.Path.GetFullPath(CStr(Source))
            If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("Cannot add the attachment: no such file.", path)
            Files.Add(path)
        End Sub

    End Class

End Namespace
