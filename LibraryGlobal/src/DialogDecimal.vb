' Shows a small dialog for entering a decimal number, with labels loaded through LanguageMgnt. The
' constructor sets logging and loads labels, and typing is filtered key by key. Each text change
' then decides whether the OK button is enabled, based on whether the text is numeric and, when
' the range is active, within minValue to maxValue. The OK and Cancel buttons only set
' DialogResult. Failures are recorded in ErrorListMgnt rather than thrown.
Imports System
Imports System.Windows.Forms

Public Class DialogDecimal
#Region "Fields"
    ''' <summary>
    ''' Category tag written with every log entry produced by logIt.
    ''' </summary>
    Const InfoLabel As String = "DecimalDlg"
#End Region ' Fields
#Region "Properties"
    Property logActivity As Boolean = False
    Property addTitleInfo As Boolean = False
    ''' <summary>
    ''' With the defaults of 0 to 1 the range check is active; setting maxValue at or below minValue
    ''' turns it off entirely.
    ''' </summary>
    Property maxValue As Decimal = 1
    Property minValue As Decimal = 0
#End Region ' Properties
#Region "Constructors"
    ''' <summary>
    ''' logActivity is assigned before any logIt call, so constructor messages are written only when
    ''' activateLog is True.
    ''' </summary>
    Public Sub New(Optional activateLog As Boolean = False, Optional forceLabels As Boolean = False)

        Try
            ' INITIALIZATIONS
            InitializeComponent()
            ' setup general variables
            logActivity = activateLog
            ' set objects labels as per language
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name, False)
                ' Forced loading runs before ReadLabelWindow, so the labels read next start from
                ' the form's own labels.
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name, False)
                End If
            End If
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' Text dialog: " & Me.Name, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("DecimalDlg- unable to create new dialog.|" & ex.Message, False, False)
        End Try
    End Sub
#End Region ' Constructors
#Region "Destructor"

#End Region ' Destructor
#Region "Methods"
    Private Sub logIt(ByVal theInformation As String, Optional forceIt As Boolean = False)
        Try

            ' Constructor and KeyUp calls pass forceIt False, so their messages depend on
            ' logActivity alone.
            If logActivity Or forceIt Then
                ' log info
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("DecimalDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub
#End Region ' Methods
#Region "Events"
    Private Sub DialogDecimal_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            ' The Finally block clears the busy state even when this check throws.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("DecimalDlg- opening language window operation failed.|" & ex.Message, False, False)

        Finally
            BusyMgnt.NotBusy(False)
        End Try
    End Sub
    Private Sub DialogDecimal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' nothing yet
    End Sub
    Private Sub TextInfo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextInfo.KeyPress
        Try
            ' Marking the key handled stops the rejected character from reaching the text box.
            If Not VbGUImgnt.IsDecimalTextBoxKeyPress(sender, e) Then
                e.Handled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("DecimalDlg- check digital value operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
    Private Sub TextInfo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextInfo.TextChanged
        Try
            OK_Button.Enabled = IIf(TextInfo.Text.Length > 0, True, False)
            ' check if number
            OK_Button.Enabled = IsNumeric(TextInfo.Text)
            ' Example with defaults: "0.5" keeps OK enabled, while "1.5" exceeds maxValue 1 and
            ' disables it.
            If OK_Button.Enabled And maxValue > minValue Then
                If CDec(TextInfo.Text) > maxValue Then OK_Button.Enabled = False
                If CDec(TextInfo.Text) < minValue Then OK_Button.Enabled = False
            End If
        Catch ex As Exception
            ' If CDec throws on text that IsNumeric accepted, OK stays disabled.
            OK_Button.Enabled = False
            ErrorListMgnt.addError("DecimalDlg- changing text operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Try
            ' On a dialog opened with ShowDialog, setting DialogResult closes it and returns this
            ' value.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            ErrorListMgnt.addError("DecimalDlg- Ok button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.addError("DecimalDlg- Cancel button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

#End Region ' Events
End Class
