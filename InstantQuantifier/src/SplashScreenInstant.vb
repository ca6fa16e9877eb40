Public NotInheritable Class SplashScreenInstant

    ''' <summary>
    ''' Shows a start-up message. The application framework may run the splash screen on its own
    ''' thread, so a call from another thread is passed to the splash thread.
    ''' </summary>
    Public Sub SetText(ByVal theMsg As String)
        Try
            If IsHandleCreated AndAlso InvokeRequired Then
                BeginInvoke(New Action(Of String)(AddressOf SetText), theMsg)
            Else
                LabelMessage.Text = theMsg
                ' The caller keeps its thread busy, so the label is painted at once.
                LabelMessage.Refresh()
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.addError("Splash- unable to display message: " & theMsg & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub SplashScreenInstant_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelTitle.Text = My.Application.Info.Title
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

End Class
