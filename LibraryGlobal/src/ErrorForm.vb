''' <summary>
''' Windows Forms dialog that shows errors in a grid, with OK and Cancel closing, print, preview and
''' CSV export of that grid, and a link that opens a file. The constructors build the controls,
''' switch on optional logging through logIt and can force label loading through LanguageMgnt. The
''' one that takes a file also puts its path in the link and reads the labels. Load restores the
''' saved window size and styles the grid, and FormClosing saves the size. Failures in constructors
''' and handlers go to ErrorListMgnt instead of being thrown.
''' </summary>
Public Class ErrorForm
    ''' <summary>
    ''' Used as the category for log writes and as the prefix of every message this form sends to
    ''' ErrorListMgnt.
    ''' </summary>
    Private Const InfoLabel As String = "ErrorDialog"

#Region "private Properties"
    Private _logActivity As Boolean
#End Region

#Region "Setter and Getters Properties"
    ''' <summary>
    ''' Should the form log activity during use of the form
    ''' </summary>
    ''' <value>
    ''' The log activity.
    ''' </value>
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property
#End Region

    'allow to log information
    Private Sub logIt(theInformation As String)

        ' Writes only when logActivity is True. A failure while logging becomes an error-list
        ' entry that includes the lost text, so callers never see an exception from here.
        Try
            If (logActivity) Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try

    End Sub


    ''' <summary>
    ''' Prepare the form depending on value
    ''' </summary>
    ''' <param name="traceActivity">to trace activity</param>
    ''' <param name="forceLabels">If labels should be forced</param>
    Public Sub New(
                   Optional traceActivity As Boolean = False,
                   Optional forceLabels As Boolean = False
            )

        ' If InitializeComponent throws, the flag stays False and nothing is logged for this
        ' instance.
        logActivity = False

        Try

            InitializeComponent()
            logActivity = traceActivity


            ' A failed forced label load is only logged, and only when tracing is on. Construction
            ' carries on.
            If (forceLabels) Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

        Catch ex As Exception

            ' The exception is recorded and not rethrown, so the caller still gets a form
            ' instance, possibly only partly set up.
            ErrorListMgnt.addError(InfoLabel & "- loading main error dialog operation failed.|" & ex.Message, False, False)

        End Try

    End Sub

    ''' <summary>
    ''' Prepare the form depending on value
    ''' </summary>
    ''' <param name="theOriginalFile">the file to set</param>
    ''' <param name="traceActivity">to trace activity</param>
    ''' <param name="forceLabels">If labels should be forced</param>
    Public Sub New(
            theOriginalFile As String,
            Optional traceActivity As Boolean = False,
            Optional forceLabels As Boolean = False
        )

        logActivity = False

        Try

            InitializeComponent()
            logActivity = traceActivity

            ' This text is later passed unchanged to Process.Start when the link is clicked.
            LinkErrorFile.Text = theOriginalFile

            If (forceLabels) Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' This constructor always reads the window labels, whether or not forceLabels is set.
            ' The parameterless form never does.
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' Error dialog")
            End If

        Catch ex As Exception

            ErrorListMgnt.addError(InfoLabel & "- loading main error dialog operation failed.|" & ex.Message, False, False)

        End Try

    End Sub


    ''' <summary>
    ''' Wired to Clear_Button despite its name. It returns OK to a ShowDialog caller.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles Clear_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Wired to Close_Button and returns Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Close_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The grid is previewed together with ToolLabelError's current text.
    ''' </summary>
    Private Sub ButtonPreviewMessage_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPreviewError.Click
        GridViewMgnt.PrintPreviewTheGrid(DataGridError,
                                         ToolLabelError.Text)
    End Sub

    Private Sub ButtonPrintError_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPrintError.Click
        GridViewMgnt.PrintTheGrid(DataGridError,
                                  ToolLabelError.Text, False)
    End Sub

    Private Sub ButtonExportError_Click(sender As System.Object, e As System.EventArgs) Handles ButtonExportError.Click
        ' "ErrorExport" is the name handed to the export. The two flags are passed through as they
        ' are.
        GridViewMgnt.ExportGridToCSV(DataGridError, "ErrorExport", True, False)
    End Sub

    ''' <summary>
    ''' Pairs with LoadFormSizePrefs in Load so the window reopens at the size it had when closed.
    ''' </summary>
    Private Sub ErrorForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            PreferencesMgnt.SaveFormSizePrefs(Me)

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- closing Log window operation failed: |" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub errorForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' The key check can reload the form's labels. A False result is only logged.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            ' Runs whether the check succeeded, returned False or threw, so the busy state is
            ' always cleared after a key release.
            BusyMgnt.NotBusy(False)
        End Try

    End Sub

    Private Sub ErrorForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            PreferencesMgnt.LoadFormSizePrefs(Me)

            ' Styling happens at load time, after the constructor has built the grid control.
            GridViewMgnt.SetGridViewStyle(DataGridError)

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- loading window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub LinkErrorFile_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkErrorFile.LinkClicked
        Try
            ' Opens whatever the link text holds. Any failure is recorded under the same "loading
            ' window" message that Load uses.
            System.Diagnostics.Process.Start(LinkErrorFile.Text)

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- loading window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
End Class
