' A Windows Forms dialog that lists tasks in a checkable list view and returns the user's OK or
' Cancel choice through DialogResult. The constructor builds the designer controls, sets whether
' activity is logged, and loads the form's labels through LanguageMgnt. On key-up, the labels can
' be reloaded for another display language. Checking items keeps at most one checked when
' MultiSelect is off, and the OK button's enabled state follows the checked items. Every handler
' catches its own exceptions and records them with ErrorListMgnt, and activation and key-up clear
' the BusyMgnt busy state.
Imports System.ComponentModel
Imports LibraryGlobal

Public Class DialogOutlookTask
    ''' <summary>
    ''' Source label passed with every log entry that logIt writes.
    ''' </summary>
    Private Const InfoLabel = "MStaskDlg"

    '---------------------------------------------------------------------------------------
    ' Global variables
    '---------------------------------------------------------------------------------------
    Private _logActivity As Boolean = False
    ''' <summary>
    ''' Passed to CheckDisplayLanguageKeyPress on key-up; it stays False unless set through the
    ''' property.
    ''' </summary>
    Private _addTitleInfo As Boolean = False
    Public Property logActivity As Boolean
        Get
            Return _logActivity
        End Get
        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property
    Public Property addTitleInfo As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(value As Boolean)
            _addTitleInfo = value
        End Set
    End Property

    '------------------------------------------
    ' log in a Text file 
    '------------------------------------------
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Nothing is written unless logActivity is True, and a logging failure is recorded as
            ' a non-fatal error so it never escapes into the calling handler.
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch anyException As Exception
            ErrorListMgnt.addError("MStaskDlg- unable to log information: " & theInformation & "|" & anyException.Message, False, False)
        End Try
    End Sub
    '------------------------------------------
    ' dialog initialization
    ' traceActivity : if true, log activity
    '------------------------------------------
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
        ' This call is required by the designer.
        Try
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            ' initialize global variables
            logActivity = traceActivity
            ' force reload of the window labels
            If forceLabels Then
                Call logIt("Force loading Labels from Form: " & Me.Name)
                ' The forced load runs before ReadLabelWindow below, so entries it adds are in
                ' place when the labels are read.
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then 'add new entries 
                    Call logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            ' read all object labels in this Form
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then 'read labels attributes
                Call logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If
        Catch anyException As Exception
            ' If InitializeComponent or the label loading throws, the error is recorded and
            ' construction still completes, possibly with the form only partly set up.
            ErrorListMgnt.addError("MStaskDlg- unable to build new dialog." & "|" & anyException.Message, False, False)
        End Try
    End Sub
    '------------------------------------------
    ' clear the busy state on activation
    '------------------------------------------
    Private Sub DialogOutlookTask_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            ' Clears any busy indicator still set when the dialog comes to the front.
            BusyMgnt.NotBusy(False)
        Catch anyException As Exception
            ErrorListMgnt.addError("MStaskDlg- activating Form operation failed." & "|" & anyException.Message, True, False)
        End Try
    End Sub
    '------------------------------------------------------------
    ' CTRL + SHIFT + ? call back. DO NOT CHANGE THE TAG.
    '------------------------------------------------------------
    Private Sub DialogOutlookTask_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            Try
                If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then ' ctrl + shift + ? call to change the language
                    ' The busy state is set only when a language reload actually happens.
                    BusyMgnt.Busy("Reload Windows' Labels: " & Me.Name, False, False)
                    If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then 'read labels attributes
                        Call logIt("Unable to update Window's labels and messages: " & Me.Name)
                    End If
                End If
            Catch anyException As Exception
                ErrorListMgnt.addError("MStaskDlg- opening language window operation failed." & "|" & anyException.Message, False, False)
            End Try
        Finally
            ' Runs whether or not the language key was pressed and even if the reload throws, so a
            ' busy state set above is always cleared.
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    Private Sub DialogOutlookTask_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
        Catch anyException As Exception
            ErrorListMgnt.addError("MStaskDlg- loading Form operation failed." & "|" & anyException.Message, True, False)
        End Try
    End Sub
    Private Sub ListOulookTask_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListOulookTask.ItemCheck
        Dim theItem As ListViewItem
        Try
            ' ItemCheck fires before the clicked item's new state is applied. With MultiSelect
            ' off, every other checked item is unchecked so the check boxes act like radio
            ' buttons. For example, if item 1 is checked and the user checks item 4, the loop
            ' unchecks item 1 because 1 differs from 4, and item 4 becomes checked after the
            ' event.
            If Not ListOulookTask.MultiSelect Then
                For Each theItem In ListOulookTask.CheckedItems
                    If theItem.Checked And e.Index <> theItem.Index Then theItem.Checked = False
                Next
            End If
        Catch anyException As Exception
            ErrorListMgnt.addError("MStaskDlg- checking Item Checked operation failed." & "|" & anyException.Message, True, False)
        End Try
    End Sub
    Private Sub ListOulookTask_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListOulookTask.ItemChecked
        Try
            ' ItemChecked fires after the state change, so the helper sees the updated checks when
            ' it decides whether OK is enabled.
            OK_Button.Enabled = ListViewMgnt.IsCheckedAtLeast(ListOulookTask)
        Catch anyException As Exception
            ErrorListMgnt.addError("MStaskDlg- checking Item Checked operation failed." & "|" & anyException.Message, True, False)
        End Try
    End Sub

    Private Sub ListOulookTask_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListOulookTask.SelectedIndexChanged
        Try
        Catch anyException As Exception
            ErrorListMgnt.addError("MStaskDlg- selecting value operation failed." & "|" & anyException.Message, True, False)
        End Try
    End Sub
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' Setting DialogResult on a form shown with ShowDialog closes it and makes ShowDialog
            ' return OK.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch anyException As Exception
            ErrorListMgnt.addError("MStaskDlg- validating task selection operation failed." & "|" & anyException.Message, True, False)
        End Try
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            ' Closes a modally shown dialog with a Cancel result.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch anyException As Exception
            ErrorListMgnt.addError("MStaskDlg- canceling task selection operation failed." & "|" & anyException.Message, True, False)
        End Try
    End Sub
End Class
