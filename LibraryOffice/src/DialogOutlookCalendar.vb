' Shows a dialog whose list view ListOulookCalendar lets the user check entries, and returns OK or
' Cancel to the code that opened it. The constructor runs the designer setup, turns on tracing if
' asked, and loads localized labels through LanguageMgnt. At run time, the check events keep the
' list to one checked item when MultiSelect is off, and they enable the OK button from the current
' checks. A language key press reloads the labels, wrapped in Busy/NotBusy.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports LibraryGlobal

Public Class DialogOutlookCalendar
    ''' <summary>
    ''' Passed to the log writer as the category for every trace line from this dialog.
    ''' </summary>
    Private Const InfoLabel As String = "MScalendarDlg"
    Private _logActivity As Boolean
    Public Property logActivity As Boolean
        Get
            Return _logActivity
        End Get
        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property
    Private _addTitleInfo As Boolean
    Public Property addTitleInfo As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(value As Boolean)
            _addTitleInfo = value
        End Set
    End Property
    ''' <summary>
    ''' Writes only when logActivity is True; if logging throws, the failure goes to addError, so
    ''' tracing can never break the caller.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        Try
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel)
        Catch ex As Exception
            addError("MScalendarDlg- unable to log information: " & theInformation & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Both flags are reset before InitializeComponent, and traceActivity is applied only after it,
    ''' so designer setup is never traced. Any exception is reported through addError and the
    ''' constructor still returns, which may leave the form with partly loaded labels.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        Me.logActivity = False
        Me.addTitleInfo = False
        Try
            ' This call is required by the designer.
            InitializeComponent()
            logActivity = traceActivity
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Name)
                If Not LanguageMgnt.GetObjectForm(Me, components) Then logIt("Unable to force current Form's labels loading: " & Name)
            End If

            ' Add any initialization after the InitializeComponent() call.
            If Not LanguageMgnt.ReadLabelWindow(Me, components) Then logIt("Unable to read Window's labels and messages: " & Name)
        Catch ex As Exception
            addError("MScalendarDlg- unable to build new dialog.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears any busy indicator still showing when the dialog gains focus.
    ''' </summary>
    Private Sub DialogOutlookCalendar_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        Try
            NotBusy()
        Catch ex As Exception
            addError("MScalendarDlg- activating Form operation failed.|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Finally guarantees that the Busy call below is always followed by NotBusy, even if reloading
    ''' the labels throws.
    ''' </summary>
    Private Sub DialogOutlookCalendar_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo) Then
                Busy("Reload Windows' Labels: " & Name)
                If Not LanguageMgnt.ReadLabelWindow(Me, components) Then logIt("Unable to update Window's labels and messages: " & Name)
            End If
        Catch ex As Exception
            addError("MScalendarDlg- opening language window operation failed.|" & ex.Message)
        Finally
            NotBusy()
        End Try
    End Sub

    Private Sub DialogOutlookCalendar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
        Catch ex As Exception
            addError("MScalendarDlg- loading Form operation failed.|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the clicked item's state changes. In single-check mode every other
    ''' checked item is unchecked first. Example: item 2 is checked and the user checks item 0; item
    ''' 2 is cleared here, then item 0 becomes checked.
    ''' </summary>
    Private Sub ListOulookCalendar_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListOulookCalendar.ItemCheck
        Dim anItem As ListViewItem
        Try
            If Not ListOulookCalendar.MultiSelect Then
                For Each anItem In ListOulookCalendar.CheckedItems
                    If anItem.Checked And Not e.Index = anItem.Index Then
                        anItem.Checked = False
                    End If
                Next
            End If
        Catch ex As Exception
            addError("MScalendarDlg- checking Item Checked operation failed.|" & ex.Message, True)
        End Try
    End Sub
    ''' <summary>
    ''' ItemChecked fires after the state has changed, so IsCheckedAtLeast sees the new checks and
    ''' the OK button tracks them.
    ''' </summary>
    Private Sub ListOulookCalendar_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListOulookCalendar.ItemChecked
        Try
            OK_Button.Enabled = IsCheckedAtLeast(ListOulookCalendar)
        Catch ex As Exception
            addError("MScalendarDlg- checking Item Checked operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub ListOulookCalendar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListOulookCalendar.SelectedIndexChanged
        Try
        Catch ex As Exception
            addError("MScalendarDlg- selecting value operation failed.|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it and hands OK back to ShowDialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            addError("MScalendarDlg- validating date selection operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            addError("MScalendarDlg- canceling date selection operation failed.|" & ex.Message, True)
        End Try
    End Sub
End Class
