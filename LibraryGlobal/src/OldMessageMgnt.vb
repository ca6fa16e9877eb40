' Declares one message record that keeps two Long ids, a type code, text fields, a date held as a
' string and a DateTime time.
Option Strict Off
Option Explicit On

Module OldMessageMgnt

    Public Structure OldMessage
        Dim Id As Long
        Dim theType As Integer
        Dim theCategory As String
        Dim theLabel As String
        Dim theID As Long
        Dim theMessage As String
        Dim theOriginal As String
        Dim theOther As String
        Dim theDate As String
        Dim theTime As DateTime
    End Structure

End Module
