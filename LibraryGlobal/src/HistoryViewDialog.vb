''' <summary>
''' A dialog that collects a text and a date, enables OK only while the text box is non-empty, and
''' reports OK or Cancel to its caller through DialogResult. The constructor loads the form's labels
''' through LanguageMgnt, and each key release lets LanguageMgnt check whether the display language
''' should change. Tracing goes through logIt and is on only for instances created with
''' traceActivity set.
''' </summary>
Public Class HistoryViewDialog
    Private Const InfoLabel As String = "HistoryDlg"
    ''' <summary>
    ''' Off by default, so logIt writes nothing unless the constructor or a caller turns it on.
    ''' </summary>
    Private _logActivity As Boolean = False
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Any failure while logging is recorded in the error list instead of being thrown, so the
    ''' constructor and event handlers that call this carry on.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        Try
            If logActivity Then
                Call LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("HistoryDlg- unable to log information: " + theInformation + "|" + ex.Message, False, False)
        End Try
    End Sub

    ' Constructeur
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' Cet appel est requis par le concepteur.
        Try
            InitializeComponent()
            ' Lets the form see KeyUp before the focused control does, so the language key check
            ' works wherever focus is.
            Me.KeyPreview = True
            DateInfo.Value = Now

            ' Tracing is activated per object, not globally
            logActivity = traceActivity

            ' Check if we must force labels loading with DB values
            If (forceLabels) Then
                logIt("Force loading Labels from Form: " + Me.Name)
                ' The forced load runs before the normal ReadLabelWindow call, and a failure here
                ' is only logged.
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " + Me.Name)
                End If
            End If

            ' Try to load Labels of Form from DB
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' DateInfo dialog.")
            End If
        Catch ex As Exception
            ' A failure anywhere above is recorded rather than rethrown, so the caller still gets
            ' a dialog, possibly with unloaded labels.
            ErrorListMgnt.addError("HistoryDlg- allocating window dialog operation failed.|" + ex.Message, False, False)
        End Try

        ' Ajoutez une logique d’initialisation après l’appel InitializeComponent().

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The result is set before closing so the ShowDialog caller reads OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub DialogDateInfo_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " + Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("HistoryDlg- opening language window operation failed.|" + ex.Message, False, False)
        Finally
            ' Runs after every key release, whether the check succeeded, failed or threw.
            Call BusyMgnt.NotBusy(False)
        End Try
    End Sub
    Private Sub DialogDateInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
        Catch ex As Exception
            ErrorListMgnt.addError("HistoryDlg- loading window operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged
        ' For example, clearing the box to "" disables OK, and typing one character re-enables it.
        OK_Button.Enabled = IIf(TextInfo.Text.Length > 0, True, False)
    End Sub
End Class
