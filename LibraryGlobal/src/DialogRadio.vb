''' <summary>
''' A dialog that closes with OK or Cancel and loads its labels through shared label helpers when
''' built, then reloads them on a key release. The constructor initializes the controls, records the
''' trace flag, optionally forces label loading, then reads the labels. Failed helper calls are
''' logged only when tracing is on, and exceptions go to addError instead of propagating.
''' </summary>
Public Class DialogRadio

    ' label for language
    Const InfoLabel As String = "RadioDlg"
    ''' <summary>
    ''' When False, logIt writes nothing, so helper failures go unrecorded.
    ''' </summary>
    Public Property logActivity As Boolean = False
    Public Property addTitleInfo As Boolean = False

    ''' <summary>
    ''' Log the information when activity logging is requested
    ''' </summary>
    ''' <param name="theInformation">the information to log</param>
    Private Sub logIt(theInformation As String)
        Try
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ' A logging fault is recorded as an error and not rethrown, so it never interrupts the
            ' dialog.
            addError("RadioDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <param name="traceActivity">optional - Request log activity</param>
    ''' <param name="forceLabels">optional - force labels to be obtained from current form</param>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
        Try
            ' init window
            InitializeComponent()
            ' Set before any label loading so that the constructor's later logIt calls honor the
            ' flag.
            logActivity = traceActivity
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' A False result is only logged, and construction continues to ReadLabelWindow.
                If Not GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            ' read form
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' List choice dialog: " & Me.Name)
            End If
        Catch ex As Exception
            addError("RadioDlg- allocating window dialog operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' On a modal form, setting DialogResult closes it, and ShowDialog returns this value to
        ' the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub DialogRadio_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            If Not CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            addError("RadioDlg- opening language window operation failed." & "|" & ex.Message, False, False)
        Finally
            ' This is in Finally so the busy state is cleared whether the language check succeeds,
            ' fails or throws.
            NotBusy(False)
        End Try
    End Sub

    Private Sub DialogRadio_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
