' Stand-in for Microsoft Outlook (its interop assembly Microsoft.Office.Interop.Outlook), which can't be had here.
' The enums that LibraryOffice names, with Outlook's values.

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlDefaultFolders
        olFolderCalendar = 9
        olFolderTasks = 13
    End Enum

    Public Enum OlItemType
        olMailItem = 0
    End Enum

    Public Enum OlImportance
        olImportanceNormal = 1
    End Enum

    Public Enum OlRecurrenceState
        olApptNotRecurring = 0
        olApptMaster = 1
        olApptOccurrence = 2
        olApptException = 3
    End Enum

    Public Enum OlTaskStatus
        olTaskNotStarted = 0
        olTaskInProgress = 1
        olTaskComplete = 2
        olTaskWaiting = 3
        olTaskDeferred = 4
    End Enum

End Namespace
