Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

Public Class ControlTabLessTests

    Private Shared Function SendToWndProc(theControl As ControlTabLess.TabLessControl, theMsg As Integer) As Message
        Dim m As Message = Message.Create(theControl.Handle, theMsg, IntPtr.Zero, IntPtr.Zero)
        Dim args As Object() = {m}
        GetType(ControlTabLess.TabLessControl).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(theControl, args)
        Return CType(args(0), Message)
    End Function

    <Fact>
    Public Sub AdjustRectIsSwallowedOtherMessagesPass()
        Using theControl As New ControlTabLess.TabLessControl()
            theControl.TabPages.Add("one")
            Assert.Equal(New IntPtr(1), SendToWndProc(theControl, &H1328).Result)
            ' WM_SETFOCUS goes on to the base control, which raises GotFocus.
            Dim gotFocus As Boolean = False
            AddHandler theControl.GotFocus, Sub() gotFocus = True
            SendToWndProc(theControl, &H7)
            Assert.True(gotFocus)
        End Using
    End Sub

End Class
