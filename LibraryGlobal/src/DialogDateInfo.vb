Option Strict Off

Public Class DialogDateInfo

    Private Const InfoLabel As String = "DateInfoDlg" ' Label for information show into the log

#Region "VarGlobal"
    ' Structure Record
    Private _logActivity As Boolean = False

    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property
    Private _addTitleInfo As Boolean = False

    Public Property addTitleInfo() As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal value As Boolean)
            _addTitleInfo = value
        End Set
    End Property
#End Region

#Region "LogActivity"
    ' Log information to tracking if file exist
    ' Input  : theInformation string information to tracking
    ' Output : None
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If

        Catch ex As Exception
            ' A logging failure is recorded here and never interrupts the dialog.
            ErrorListMgnt.addError("DateInfoDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub
#End Region

    ' New dialog
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' This call is required by the designer.
        Try
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            logActivity = traceActivity
            ' The logIt calls in this branch are recorded only because logActivity was set from
            ' traceActivity just above.
            If forceLabels Then ' Load Label if any of this form has been designed into this form before
                logIt("Force loading Labels from Form: " & Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Name)
                End If
            End If
            ' Runs whether or not forced loading happened. On failure the designer labels stay and
            ' the dialog remains usable.
            If Not LanguageMgnt.ReadLabelWindow(CType(Me, Windows.Forms.Form), components, Nothing, True, False) Then
                logIt("Unable to read labels' DateInfo dialog: " & Name)
            End If
        Catch ex As Exception
            ' The error is recorded and not rethrown, so the caller may receive a partly
            ' initialised dialog.
            ErrorListMgnt.addError("DateInfoDlg- unable to create new dialog.|" & ex.Message, False, False)
        End Try
    End Sub

    ' User choosed to validate the selection
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
    End Sub
    ' User choosed to cancel the dialog
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
    End Sub

#Region "FormKeyUp"
    ' Call to change language
    ' International setting
    Private Sub DialogDateInfo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("DateInfoDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            ' Runs whether or not the language switch failed or threw, so the busy state is always
            ' cleared.
            BusyMgnt.NotBusy(False)
        End Try
    End Sub
#End Region

    ' Opening the Form
    Private Sub DialogDateInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Load runs on first show, so any DateInfo value a caller sets before ShowDialog is
            ' replaced by the current date here.
            DateInfo.Value = Now()
        Catch ex As Exception
            ErrorListMgnt.addError("DateInfoDlg- loading Form operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
    ' user change the selection
    Private Sub TextInfo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextInfo.TextChanged
        ' Confirming needs at least one character, whitespace included. The designer starts OK
        ' disabled, so Enter through AcceptButton does nothing until text is typed.
        OK_Button.Enabled = IIf(TextInfo.Text.Length > 0, True, False)
    End Sub
End Class
