''' <summary>
''' ProgressDlg
''' Progress Dialog: shown modal while a background worker runs a list of sentences
''' 
''' Library: LibraryGlobal
''' </summary>
''' <remarks>
''' The worker's ProgressChanged handler sets theProgressBar (0-100) and LabelProgressInfo
''' ("NN%"), its DoWork shows the current sentence through Invoke(myDelegate, text), and its
''' completion handler closes the dialog by setting DialogResult. Cancel asks the worker to
''' stop; the dialog stays open until the worker has seen CancellationPending and ended.
''' New(0, Nothing, log, True) only preloads the labels.
''' </remarks>
Public Class ProgressDialog

    ' codes library
    Private Const InfoLabel = "ProgressDlg"

    ' sentence delegate called by the worker thread
    Public Delegate Sub SentenceDelegate(ByVal theSentence As String)
    Public myDelegate As SentenceDelegate

    ' worker to stop on Cancel, and number of items it processes
    Private theWorker As System.ComponentModel.BackgroundWorker = Nothing
    Private theCount As Integer = 0

    ' forcage de la journalisation
    Public Property logActivity As Boolean = False

    ''' ecriture dans le log
    Private Sub logIt(ByVal theInformation As String)
        Try
            If (logActivity) Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("ProgressDlg- unable to log information: " + theInformation + "|" + ex.Message, False, False)
        End Try
    End Sub

    ''' sub-new: emplacement initialisation des controles
    Public Sub New(ByVal count As Integer, ByVal worker As System.ComponentModel.BackgroundWorker,
                   Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try

            ' This call is required by the designer.
            InitializeComponent()

            logActivity = traceActivity
            theCount = count
            theWorker = worker
            myDelegate = New SentenceDelegate(AddressOf SetSentence)
            theProgressBar.Minimum = 0
            theProgressBar.Maximum = 100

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

            ' The worker starts before ShowDialog and invokes myDelegate: the window handle is
            ' made here, on the caller's thread, so that Invoke has a target.
            If worker IsNot Nothing Then CreateHandle()

            ' picture of the dialog
            PictureBusy.Image = My.Resources.Resources.Busy

        Catch ex As Exception
            ErrorListMgnt.addError("ProgressDlg- unable to build new dialog.|" + ex.Message, False, False)
        End Try

    End Sub

    ' Sentence sent by the worker (runs on the dialog's thread through Invoke)
    Private Sub SetSentence(ByVal theSentence As String)
        Try
            LabelSentence.Text = theSentence
            LabelSentence.Refresh()
        Catch ex As Exception
            ErrorListMgnt.addError("ProgressDlg- changing sentence operation failed: " + theSentence + "|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub ProgressDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If theCount > 0 Then LabelCount.Text = LabelCount.Text + " #" + theCount.ToString
            ' ProgressChanged may already have moved the bar before the dialog shows
            LabelProgressInfo.Text = theProgressBar.Value.ToString + "%"
            logIt("Progress of " + theCount.ToString + " items.")
        Catch ex As Exception
            ErrorListMgnt.addError("ProgressDlg- loading Form operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            If theWorker IsNot Nothing AndAlso theWorker.IsBusy AndAlso theWorker.WorkerSupportsCancellation Then
                ' The worker's completion closes the dialog with DialogResult.Cancel
                logIt("Cancelling the background process.")
                theWorker.CancelAsync()
                Cancel_Button.Enabled = False
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("ProgressDlg- cancelling operation failed.|" + ex.Message, False, False)
        End Try
    End Sub
End Class
