Imports System.Windows.Forms

''' <summary>
''' The caller reads the scope and options from the Friend controls after the dialog closes.
''' </summary>
Public Class TreeSearchForm

    'the label to use in log
    Const InfoLabel As String = "TreeSearch"

    'for the log activity
    Public Property logActivity As Boolean = False

    ''' <summary>
    ''' manage log
    ''' </summary>
    ''' <param name="theInformation"></param>
    Private Sub logIt(theInformation As String)
        ' A logging failure is recorded in the error list and never reaches the caller.
        Try
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("TreeSearch- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' release window dialog
    ''' </summary>
    ''' <param name="traceActivity">start to log the activity</param>
    ''' <param name="forceLabels">Force to update texts in the labels of the windows</param>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
        Try
            ' Cet appel est requis par le concepteur.
            InitializeComponent()
            ' This must be set before the logIt calls below, or the forced-label messages would
            ' ignore traceActivity.
            logActivity = traceActivity
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' The forced load runs before ReadLabelWindow, so the regular label read applies
                ' afterwards.
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            'manage labels
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                logIt("Unable to read labels' Search dialog.")
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("TreeSearch- allocating window dialog operation failed.|" & ex.Message, False, False)
            ' If this is reached, the caller still gets the form, possibly with default labels.
            Return
        End Try
    End Sub

    ''' <summary>
    ''' button operation: Ok
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' With ShowDialog, setting DialogResult already ends the dialog. Close also covers a
            ' form opened with Show.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorListMgnt.addError("TreeSearch- Ok button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' button operation: cancel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ErrorListMgnt.addError("TreeSearch- Cancel button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' trap user operation on windows/form
    ''' </summary>
    ''' <param name="sender">object</param>
    ''' <param name="e">key event</param>
    Private Sub TreeSearchForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' KeyPreview is set on the form, so this fires on every key release even while TextInfo
        ' has focus. The Finally clears the busy state whatever the language check returns.
        Try
            'for debug
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("TreeSearch- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            'free the system
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    Private Sub TreeSearchForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception
            ErrorListMgnt.addError("TreeSearch- loading Form operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' text change operation: enable/disable button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged
        Try
            ' OK_Button starts disabled, so it and the Enter key (it is the AcceptButton) do
            ' nothing until at least one character is typed. Whitespace alone still counts as
            ' text.
            OK_Button.Enabled = IIf(TextInfo.Text.Length > 0, True, False)
        Catch ex As Exception
            ErrorListMgnt.addError("TreeSearch- changing text operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
End Class
