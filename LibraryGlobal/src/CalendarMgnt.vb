''' <summary>
''' Preloads the calendar dialog's translated labels without showing the dialog.
''' </summary>
Public Module CalendarMgnt

    ' Information to be displayed from which class
    Private Const InfoLabel As String = "CalMgt"

    ' Write a note in the Event log
    Private Sub logIt(ByVal theInformation As String, Optional ByVal displayIt As Boolean = False)
        Try
            LogEventManagement.WriteTheLog(theInformation, InfoLabel, displayIt, False, False)
        Catch ex As Exception
            ' A failed log write is only recorded in the error list and never rethrown, so logging
            ' cannot stop the caller.
            ErrorListMgnt.addError("CalMgt- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ' *********************************************************************************************************
    '   Load the labels strings for Calendar dialog
    ' *********************************************************************************************************
    Public Function LoadFormLabelsCalendar(Optional ByVal traceActivity As Boolean = False) As Boolean
        ' Stays False when constructing or disposing the dialog throws, so the caller can tell
        ' that the labels were not loaded.
        Dim theReturn As Boolean = False
        Dim lstWin As Form = Nothing

        ' The dialog is built only for the side effect of loading its labels, then disposed at
        ' once.
        Try

            ' Allocate the Calendar dialog to force its labels loading
            lstWin = New CalendarDialog(traceActivity, True)

            ' Release the label dialog 
            If lstWin IsNot Nothing Then lstWin.Dispose()
            lstWin = Nothing
            theReturn = True
        Catch ex As Exception
            ErrorListMgnt.addError("CalMgt- force loading Labels & Tips operation failed.|" & ex.Message, True, False)
        End Try
        LoadFormLabelsCalendar = theReturn
    End Function

End Module
