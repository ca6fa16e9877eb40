''' <summary>
''' Dialog to enter two values.
''' </summary>
Public Class DialogEnterEnter
    ''' <summary>
    ''' Name of the source used to log information (Read-only)
    ''' </summary>
    Private Const InfoLabel As String = "EnterDlg2"

    ''' <summary>
    ''' Do we log the activity on this Form ? (default: false)
    ''' </summary>
    Public Property logActivity() As Boolean = False

    ''' <summary>
    ''' Add or not the Title information initialized to the localized value
    ''' </summary>
    Public Property addTitleInfo() As Boolean = False

    ''' <summary>
    ''' Accept the input as correct when only the first Text is filled in
    ''' </summary>
    Public Property acceptOnlyFirstValue() As Boolean = False

    ''' <summary>
    ''' Logging activity utility
    ''' </summary>
    ''' <param name="theInformation">Information to log</param>
    ''' <remarks>Add date to the log, no stop.</remarks>
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Logging failures go to the error list and never propagate to the caller.
            If Me.logActivity Then
                LogEventManagement.WriteTheLog(theInformation, DialogEnterEnter.InfoLabel,
                                              False, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("EnterDlg2- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Default constructor
    ''' </summary>
    ''' <param name="traceActivity">Force or not the logging activity with this Form (default is false)</param>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
        ' This call is required by the designer.
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.logActivity = traceActivity

            ' logActivity is assigned just above, so the messages from these label loads are
            ' logged only when traceActivity was passed.
            If forceLabels Then
                Me.logIt("Force loading Labels from Form: " & Me.Name)
                If LibraryGlobal.LanguageMgnt.GetObjectForm(CType(Me, Form), Me.components, Nothing, True) = False Then
                    Me.logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            If LibraryGlobal.LanguageMgnt.ReadLabelWindow(CType(Me, Form), Me.components,
                                                          Nothing, True, False) = False Then
                Me.logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If
        Catch ex As Exception
            ' Label loading failures are recorded, not rethrown, so the dialog is still built with
            ' its designer texts.
            ErrorListMgnt.addError("EnterDlg2- allocating window text dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Key Up action
    ''' </summary>
    ''' <param name="sender">Identifier of activated control</param>
    ''' <param name="e">Information on KeyUp event activity</param>
    Private Sub DialogEnterEnter_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' KeyPreview is set on the form, so this handler sees key releases even while a text
            ' box has focus.
            If LibraryGlobal.LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e,
                                                                       Me.addTitleInfo, False) = False Then
                Me.logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("EnterDlg2- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            ' This runs after every key release, whether the language reload succeeded, failed or
            ' threw.
            Call BusyMgnt.NotBusy(False)
        End Try
    End Sub


    Private Sub DialogEnterEnter_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try

        Catch ex As Exception
            ErrorListMgnt.addError("EnterDlg2- loading dialog operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub TextInfo1_TextChanged(sender As Object, e As System.EventArgs) Handles TextInfo1.TextChanged
        Try
            ' OK is enabled only when the first field is non-empty and, unless
            ' acceptOnlyFirstValue is set, the second as well. The rule runs only on a text
            ' change, so setting acceptOnlyFirstValue after text is entered takes effect at the
            ' next edit.
            Me.OK_Button.Enabled = IIf(Me.TextInfo1.Text.Length > 0, True, False)
            If Me.OK_Button.Enabled AndAlso Not Me.acceptOnlyFirstValue Then
                Me.OK_Button.Enabled = IIf(Me.TextInfo2.Text.Length > 0, True, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("EnterDlg2- changing first text operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub TextInfo2_TextChanged(sender As Object, e As System.EventArgs) Handles TextInfo2.TextChanged
        Try
            ' This repeats the rule in TextInfo1_TextChanged, so editing either field re-evaluates
            ' OK. Keep both handlers in step.
            Me.OK_Button.Enabled = IIf(Me.TextInfo1.Text.Length > 0, True, False)
            If Me.OK_Button.Enabled AndAlso Not Me.acceptOnlyFirstValue Then
                Me.OK_Button.Enabled = IIf(Me.TextInfo2.Text.Length > 0, True, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("EnterDlg2- changing second text operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    ' Handlers for OK_Button and Cancel_Button click events.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' OK_Button has no DialogResult in the designer, so this assignment is what closes the
            ' modal dialog with OK.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            ErrorListMgnt.addError("EnterDlg2- Ok button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.addError("EnterDlg2- Cancel button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
End Class
