''' <summary>
''' A selection dialog that shows a list view and closes with OK only once an item in it is
''' selected. The constructor loads the form's labels through LanguageMgnt, and a key release can
''' reload them later. Optional tracing goes through logIt, and failures go to ErrorListMgnt rather
''' than to the caller. Three check controls switch the list's sort order.
''' </summary>
Public Class DialogIcon

#Region "Variables"

    ''' <summary>
    ''' Source tag passed with every traced message in logIt; the error texts carry their own
    ''' literal prefix instead.
    ''' </summary>
    Private Const InfoLabel As String = "IconDlg"

#End Region

    ''' <summary>
    ''' Gates logIt; the constructor overwrites it from traceActivity, so tracing can be switched on
    ''' during construction.
    ''' </summary>
    Public Property logActivity As Boolean = False

    ''' <summary>
    ''' Passed to the language key-press check on every key release.
    ''' </summary>
    Public Property addTitleInfo As Boolean = False

#Region "Operations"

    ' logging
    ' ========
    Private Sub logIt(ByVal theInformation As String)
        ' A failure while writing the log is recorded in the error list, so logging never throws
        ' to the calling code.
        Try
            If (logActivity) Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("IconDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try

    End Sub

#End Region

    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            logActivity = traceActivity

            ' force language - creating window
            ' ---------------------------------
            If (forceLabels) Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' The forced load runs before the normal label read below, so that read is applied
                ' on top of it.
                If LanguageMgnt.GetObjectForm(Me, components, Nothing, True) = False Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If


            ' Object Dialog Labels Initialization
            ' -----------------------------------
            If LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) = False Then
                logIt("Unable to read labels' Icon dialog: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("IconDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try

    End Sub


#Region "Buttons"

    ''' <summary>
    ''' Shared by the OK button and a double-click on the list. With nothing selected, DialogResult
    ''' stays unset and the dialog stays open.
    ''' </summary>
    Private Sub ValidateSelection()
        If ListIconView.SelectedItems.Count > 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ValidateSelection()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

#Region "Keypress"

    Private Sub DialogIcon_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, True) = False Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("IconDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            ' Runs even when the language check throws, so the busy state is always cleared after
            ' a key release.
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

#End Region

#Region "ListView"

    Private Sub DialogIcon_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ListIconView_DoubleClick(sender As Object, e As EventArgs) Handles ListIconView.DoubleClick
        ValidateSelection()
    End Sub

    Private Sub ListIconView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListIconView.SelectedIndexChanged
        ' The button is only enabled here; a change that leaves nothing selected does not disable
        ' it.
        If ListIconView.SelectedItems.Count > 0 Then
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub CheckSortIconListNone_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSortIconListNone.CheckedChanged
        ' CheckedChanged fires on both checking and unchecking, so the sort order follows
        ' whichever handler fires last.
        ListIconView.Sorting = Windows.Forms.SortOrder.None
    End Sub

    Private Sub CheckSortIconListZA_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSortIconListZA.CheckedChanged
        ListIconView.Sorting = Windows.Forms.SortOrder.Descending
    End Sub

    Private Sub CheckSortIconListAZ_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSortIconListAZ.CheckedChanged
        ListIconView.Sorting = Windows.Forms.SortOrder.Ascending
    End Sub

#End Region

End Class
