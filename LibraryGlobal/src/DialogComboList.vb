''' <summary>
''' A combo-box dialog that enables OK only while the combo holds text and reports OK or Cancel
''' through DialogResult. The constructor builds the designer controls and then loads the window's
''' labels through LanguageMgnt, first forcing them from the form when asked. Each key release
''' passes to LanguageMgnt's key-press language check. Failures go to ErrorListMgnt, and tracing
''' goes through logIt only when logActivity is set.
''' </summary>
Public Class DialogComboList

    Private Const InfoLabel As String = "ListDlg"
    Private _logActivity As Boolean = False
    Private _addTitleInfo As Boolean = False
    Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property
    Property addTitleInfo() As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal value As Boolean)
            _addTitleInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Writes only when logActivity is true; an exception while writing is recorded in
    ''' ErrorListMgnt instead of propagating, so logging cannot break the caller.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity = True Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel + "- unable to log information: " + theInformation + "|" + ex.Message, False, False)
        End Try
    End Sub
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' Cet appel est requis par le concepteur.
        Try
            InitializeComponent()
            ' Set before the label loading below so its outcomes can be traced.
            logActivity = traceActivity
            ' With forceLabels, labels are forced from the form before the ordinary read that
            ' follows.
            If forceLabels = True Then
                logIt("Force loading Labels from Form: " + Me.Name)
                'Set the name space entry for that Form
                If LanguageMgnt.GetObjectForm(Me, components, Nothing, True) = False Then
                    logIt("Unable to force current Form's labels loading: " + Me.Name)
                End If
            End If
            If LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) = False Then
                logIt("Unable to read Window's labels and messages: " + Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel + "- allocating window dialog operation failed." + "|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub TheComboList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TheComboList.TextChanged
        ' Length 0 disables OK, so the dialog cannot be accepted without a value; one typed
        ' character enables it.
        OK_Button.Enabled = IIf(Len(TheComboList.Text) > 0, True, False)
    End Sub
    Private Sub DialogComboList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' addTitleInfo is only used here, so it affects just the key-driven reload.
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) = False Then
                logIt("Unable to reload Windows' Labels: " + Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel + "- opening language window operation failed." + "|" + ex.Message, False, False)
        Finally
            ' In Finally, so NotBusy runs after every key release, whether the check succeeds,
            ' fails or throws.
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    Private Sub DialogComboList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
