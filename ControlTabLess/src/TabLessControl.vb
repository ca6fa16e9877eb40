' A TabControl whose pages, at run time, fill the whole control and so hide the tab headers.
Imports System.Windows.Forms

Public NotInheritable Class TabLessControl : Inherits TabControl

    Protected Overrides Sub WndProc(ByRef theMsg As Message)
        Try
            ' The designer still gets the normal message, so tabs stay visible for editing pages.
            If theMsg.Msg = &H1328 AndAlso Not DesignMode Then    ' TCM_ADJUSTRECT
                theMsg.Result = New IntPtr(1)
                Exit Sub
            Else
                MyBase.WndProc(theMsg)
            End If
        Catch ex As Exception
            ' Any exception is shown to the user and swallowed, not rethrown.
            MsgBox("Unable to override official TabControl objet by TabLessControl: " & theMsg.Msg & vbCrLf & "Source: " & ex.Source & vbCrLf & "Message: " & ex.Message, MsgBoxStyle.Critical, "Control Error")
        End Try
    End Sub

End Class
