''' <summary>
''' BusyDlg
''' Busy Dialog: shown modal while a background worker runs
''' 
''' Library: LibraryGlobal
''' </summary>
''' <remarks>
''' The worker changes the message through Invoke(myDelegate, {text}); its completion handler
''' closes the dialog by setting DialogResult (OK, Cancel or Abort), which ShowDialog returns.
''' LabelInfoMsg.Tag holds the first message, shown when the dialog opens.
''' </remarks>
Public Class BusyDialog

    ' codes library
    Private Const InfoLabel = "BusyDlg"

    ' message delegate called by the worker threads
    Public Delegate Sub InfoMsgDelegate(ByVal theMessage As String)
    Public myDelegate As InfoMsgDelegate

    ' forcage de la journalisation
    Public Property logActivity As Boolean = False

    ''' ecriture dans le log
    Private Sub logIt(ByVal theInformation As String)
        Try
            If (logActivity) Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("BusyDlg- unable to log information: " + theInformation + "|" + ex.Message, False, False)
        End Try
    End Sub

    ''' sub-new: emplacement initialisation des controles
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try

            ' This call is required by the designer.
            InitializeComponent()

            logActivity = traceActivity
            myDelegate = New InfoMsgDelegate(AddressOf SetInfoMsg)

            ' force la lecture des Labels de la fenetre
            If (forceLabels) Then
                logIt("Force loading Labels from Form: " + Me.Name)
                If Not (LanguageMgnt.GetObjectForm(Me, components, Nothing, True)) Then
                    logIt("Unable to force current Form's labels loading: " + Me.Name)
                End If
            End If

            ' Chargement des libelles de la fenetre
            If Not (LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False)) Then
                logIt("Unable to read Window's labels and messages: " + Me.Name)
            End If

            ' The worker usually starts before ShowDialog and invokes myDelegate at once: the
            ' window handle is made here, on the caller's thread, so that Invoke has a target.
            If Not forceLabels Then CreateHandle()

            ' picture of the dialog
            PictureBusy.Image = My.Resources.Resources.Busy

        Catch ex As Exception
            ErrorListMgnt.addError("BusyDlg- unable to build new dialog.|" + ex.Message, False, False)
        End Try

    End Sub

    ' Message sent by the worker (runs on the dialog's thread through Invoke)
    Private Sub SetInfoMsg(ByVal theMessage As String)
        Try
            LabelInfoMsg.Text = theMessage
            LabelInfoMsg.Refresh()
            logIt(theMessage)
        Catch ex As Exception
            ErrorListMgnt.addError("BusyDlg- changing message operation failed: " + theMessage + "|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub BusyDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' the first message given by the caller replaces the designer's text
            If LabelInfoMsg.Tag IsNot Nothing AndAlso Len(LabelInfoMsg.Tag.ToString) > 0 Then LabelInfoMsg.Text = LabelInfoMsg.Tag.ToString
            BusyMgnt.SetWaitCursor()
        Catch ex As Exception
            ErrorListMgnt.addError("BusyDlg- loading Form operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub BusyDialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            logIt("Closing with result: " + Me.DialogResult.ToString)
            BusyMgnt.SetDefaultCursor()
        Catch ex As Exception
            ErrorListMgnt.addError("BusyDlg- closing Form operation failed.|" + ex.Message, False, False)
        End Try
    End Sub
End Class
