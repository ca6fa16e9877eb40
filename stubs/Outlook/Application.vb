' Stand-in for Microsoft Outlook (its interop assembly Microsoft.Office.Interop.Outlook), which can't be had here.
' Only what LibraryOffice uses: the Application (also made by CreateObject("Outlook.Application")), its session's
' Calendar and Tasks folders with their items, and the mails it creates.
'
' The store: every Application shares one Calendar, one Tasks and one Drafts folder (Drafts gets the mails shown
' with Display). When the environment variable OUTLOOK_STANDIN_STORE names an XML file, the store is read from it
' when an Application is made (if the file is new or changed) and written back each time a mail is displayed, so a
' run fills it with appointments and tasks before starting the program. One element per item, its settable
' properties as attributes, dates written yyyy-MM-ddTHH:mm:ss, enums by name; a property left out keeps its default
' (an unset date is 1/1/4501):
'   <OutlookStore>
'     <AppointmentItem Subject="Review" Location="Room 2" Start="2024-05-07T10:00:00" End="2024-05-07T11:00:00" RecurrenceState="olApptNotRecurring" />
'     <TaskItem Subject="Report" StartDate="2024-05-06T09:00:00" Status="olTaskInProgress" TotalWork="90" />
'     <MailItem Subject="Log" To="a@b.c" Body="Hello"><Attachment>/tmp/log.txt</Attachment></MailItem>
'   </OutlookStore>
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Outlook

    <ProgId("Outlook.Application")>
    Public Class Application

        Public Sub New()
            OutlookStore.Load()
        End Sub

        Public ReadOnly Property Session As New [NameSpace]

        ''' <summary>
        ''' A new mail: the only kind of item LibraryOffice creates.
        ''' </summary>
        Public Function CreateItem(ByVal ItemType As OlItemType) As Object
            Return New MailItem
        End Function

    End Class

    Public Class [NameSpace]

        ''' <summary>
        ''' Returns the store's folders, the same ones for every call and every Application.
        ''' </summary>
        Public Function GetDefaultFolder(ByVal FolderType As OlDefaultFolders) As MAPIFolder
            Select Case FolderType
                Case OlDefaultFolders.olFolderCalendar : Return OutlookStore.Calendar
                Case OlDefaultFolders.olFolderTasks : Return OutlookStore.Tasks
                Case Else : Throw New ArgumentException("No such default folder: " & FolderType)
            End Select
        End Function

    End Class

    Public Class MAPIFolder

        Friend ReadOnly List As New List(Of Object)

        ''' <summary>
        ''' A new view of the folder's items on each call, as in Outlook: sorting it leaves the folder as it is.
        ''' </summary>
        Public ReadOnly Property Items As Items
            Get
                Return New Items(List)
            End Get
        End Property

    End Class

    Friend Module OutlookStore

        Friend Const StoreVariable As String = "OUTLOOK_STANDIN_STORE"
        ''' <summary>Outlook's value for a date that is not set.</summary>
        Friend ReadOnly None As New Date(4501, 1, 1)
        Friend ReadOnly Calendar As New MAPIFolder
        Friend ReadOnly Tasks As New MAPIFolder
        Friend ReadOnly Drafts As New MAPIFolder
        Private loadedPath As String = Nothing
        Private loadedTime As Date

        Private Function FolderOf(ByVal item As Object) As MAPIFolder
            If TypeOf item Is AppointmentItem Then Return Calendar
            If TypeOf item Is TaskItem Then Return Tasks
            Return Drafts
        End Function

        ''' <summary>
        ''' Reads the store file when the variable names another file than last time or the file changed since.
        ''' Without the variable the store lives in memory only.
        ''' </summary>
        Friend Sub Load()
            Dim path As String = Environment.GetEnvironmentVariable(StoreVariable)
            If String.IsNullOrEmpty(path) Then Return
            If path = loadedPath AndAlso IO.File.GetLastWriteTimeUtc(path) = loadedTime Then Return

            For Each folder In {Calendar, Tasks, Drafts}
                folder.List.Clear()
            Next
            If IO.File.Exists(path) Then
                For Each element In XDocument.Load(path).Root.Elements
                    Dim item As Object = Activator.CreateInstance(GetType(MAPIFolder).Assembly.GetType(GetType(MAPIFolder).Namespace & "." & element.Name.LocalName, True))
                    For Each attribute In element.Attributes
                        Dim prop = item.GetType.GetProperty(attribute.Name.LocalName)
                        If prop Is Nothing OrElse Not prop.CanWrite Then Throw New IO.InvalidDataException("Unknown property in " & path & ": " & element.Name.LocalName & "." & attribute.Name.LocalName)
                        prop.SetValue(item, If(prop.PropertyType.IsEnum, [Enum].Parse(prop.PropertyType, attribute.Value),
                                               Convert.ChangeType(attribute.Value, prop.PropertyType, CultureInfo.InvariantCulture)))
                    Next
                    If TypeOf item Is MailItem Then
                        For Each file In element.Elements("Attachment")
                            CType(item, MailItem).Attachments.Files.Add(file.Value)
                        Next
                    End If
                    FolderOf(item).List.Add(item)
                Next
            End If
            loadedPath = path
            loadedTime = IO.File.GetLastWriteTimeUtc(path)
        End Sub

        ''' <summary>
        ''' Puts the item in its folder (once) and writes the whole store to its file: every item with its settable
        ''' properties, as Load reads them.
        ''' </summary>
        Friend Sub Save(ByVal item As Object)
            Dim folder As MAPIFolder = FolderOf(item)
            If Not folder.List.Contains(item) Then folder.List.Add(item)

            Dim path As String = Environment.GetEnvironmentVariable(StoreVariable)
            If String.IsNullOrEmpty(path) Then Return
            Dim root As New XElement("OutlookStore")
            For Each anItem In Calendar.List.Concat(Tasks.List).Concat(Drafts.List)
                Dim node As New XElement(anItem.GetType.Name)
                For Each prop In anItem.GetType.GetProperties.Where(Function(p) p.CanWrite OrElse p.PropertyType Is GetType(Attachments))
                    Dim value As Object = prop.GetValue(anItem)
                    If TypeOf value Is Date Then
                        node.SetAttributeValue(prop.Name, CDate(value).ToString("s", CultureInfo.InvariantCulture))
                    ElseIf TypeOf value Is Attachments Then
                        For Each file In CType(value, Attachments).Files
                            node.Add(New XElement("Attachment", file))
                        Next
                    ElseIf value IsNot Nothing Then
                        node.SetAttributeValue(prop.Name, Convert.ToString(value, CultureInfo.InvariantCulture))
                    End If
                Next
                root.Add(node)
            Next
            root.Save(path)
            loadedPath = path
            loadedTime = IO.File.GetLastWriteTimeUtc(path)
        End Sub

    End Module

End Namespace
