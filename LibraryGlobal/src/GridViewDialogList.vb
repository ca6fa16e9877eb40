' Shows a list in a grid inside a modal dialog, with labels loaded for the display language and
' styling applied to the grid. The constructor sets up logging and loads the labels, and a key
' release can reload them later. Any edit or deleted row in the grid enables OK. The OK and Cancel
' buttons only set DialogResult. Exceptions are recorded with addError and are not passed on to
' the caller.
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.GridViewMgnt
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.LogEventManagement
Imports System.Windows.Forms.DialogResult

Public Class GridViewDialogList
    ''' <summary>
    ''' Source label passed to WriteTheLog with every message logIt writes.
    ''' </summary>
    Private Const InfoLabel As String = "LstGridDlg"

    'when addTitleInfo is True then additional info is added to each form's label text when updating 
    Public Property logActivity As Boolean = False  ' when True then log activity is activated
    ''' <summary>
    ''' Passed to CheckDisplayLanguageKeyPress on every key release.
    ''' </summary>
    Public Property addTitleInfo As Boolean = False
    Public Sub New(Optional activateLog As Boolean = False, Optional forceLabels As Boolean = False)
        Try
            InitializeComponent()
            ' Set before any logIt call below, because logIt drops messages while logActivity is
            ' False.
            logActivity = activateLog
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' A False result is only logged, and construction carries on.
                If GetObjectForm(Me, components, Nothing, True) = False Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            ' Runs whether or not forceLabels is set, so a forced load is always followed by this
            ' read.
            If ReadLabelWindow(Me, components, Nothing, True, False) = False Then
                logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If
        Catch ex As Exception
            addError("LstGridDlg- unable to create new dialog.|" & ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only when logActivity or forceIt is True, and a failed write is sent to addError
    ''' instead of throwing.
    ''' </summary>
    Private Sub logIt(theInformation As String, Optional forceIt As Boolean = False)
        Try
            If logActivity Or forceIt Then
                WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            addError("LstGridDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub
    Private Sub DialogListGrid_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            If CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) = False Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
            ' The Finally block still runs NotBusy(False) after this Exit Sub, and also after an
            ' exception.
            Exit Sub
        Catch ex As Exception
            addError("LstGridDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            NotBusy(False)
        End Try
    End Sub

    Private Sub DialogListGrid_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            SetGridViewStyle(DataGridListInfo)
        Catch ex As Exception
            addError("LstGridDlg- loading list grid window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            me.DialogResult = OK
        Catch ex As Exception
            addError("LstGridDlg- Ok button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' An edited, added or deleted value enables OK, which the designer starts disabled.
    ''' </summary>
    Private Sub DataGridListInfo_Changed(sender As Object, e As EventArgs) Handles DataGridListInfo.CellValueChanged, DataGridListInfo.UserDeletedRow
        ' No handler shown here disables OK again.
        OK_Button.Enabled = True
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
             ' Setting DialogResult to Cancel closes a dialog opened with ShowDialog.
             Me.DialogResult = Cancel
        Catch ex As Exception
            addError("LstGridDlg- Cancel button operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
End Class
