' A dialog that collects a recipient address, a subject and an attached file path, with OK and
' Cancel buttons. The OK button is enabled only while the recipient passes
' LibraryGlobal.EmailMgnt.IsEmail and the subject is non-empty, and this is rechecked on every
' change to those two fields. The constructor loads the form's labels through
' LibraryGlobal.LanguageMgnt, and a language key pressed while the form has focus reloads them at
' runtime. Failures are added to LibraryGlobal.ErrorListMgnt rather than thrown, and informational
' messages are written only when logActivity is true.
Imports System.Windows.Forms

Public Class OutlookDialog

    '**************************************************************
    '* Form Dialog Outlook email
    '**************************************************************

    Private Const InfoLabel = "OutlookDlg"
    ''' <summary>
    ''' Gates every logIt call; the constructor sets it from traceActivity, so it defaults to False.
    ''' </summary>
    Public Property logActivity As Boolean = False
    '--- log an activity
    Private Sub logIt(theInformation As String)
        Try
            '--- log an activity
            If Me.logActivity Then
                LibraryGlobal.LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ' A failed log write is recorded as an error and swallowed, so logging never
            ' interrupts the dialog's own work.
            LibraryGlobal.ErrorListMgnt.addError("OutlookDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    '--- Check values
    Private Sub CheckOk()
        Try
            Me.OK_Button.Enabled = False
            '--- check the destination
            If Len(Me.TextTo.Text) <= 0 Then
                Return
            End If
            '--- check the email
            If Not LibraryGlobal.EmailMgnt.IsEmail(Me.TextTo.Text) Then
                Return
            End If
            '--- subject
            If Len(Me.TextSubject.Text) <= 0 Then
                Return
            End If
            '--- good, enable ok
            Me.OK_Button.Enabled = True
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.addError("OutlookDlg- checking values operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The language manager fills in the labels. When forceLabels is set, GetObjectForm runs before
    ''' ReadLabelWindow. A failure in either call is only logged, so the form still opens with its
    ''' designer labels.
    ''' </summary>
    Public Sub New(Optional traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        '--- allocate component
        Try
            '--- initialize form
            InitializeComponent()

            '--- initialization traceInfo variable
            Me.logActivity = traceActivity

            '--- force loading labels
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                '--- read labels
                If Not LibraryGlobal.LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            '--- load labels
            If Not LibraryGlobal.LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                logIt("Unable to read labels' Email dialog.")
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.addError("OutlookDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    '******************************************************************************
    '* OK button pressed
    '******************************************************************************
    Private Sub OK_Button_Click_1(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' DialogResult is set before Close so that a caller using ShowDialog receives OK rather
        ' than Cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    '******************************************************************************
    '* Cancel button
    '******************************************************************************
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    '******************************************************************************
    '* key press - call language key
    '******************************************************************************
    Private Sub EmailDialog_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Try

                '--- test language management 
                If LibraryGlobal.LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then
                    ' The busy indicator is raised only when the key is recognised as a language
                    ' key, yet the Finally block clears it after every key-up.
                    LibraryGlobal.BusyMgnt.Busy("Reload Windows' Labels: " & Me.Name, False, False)
                    '--- reload label
                    If Not LibraryGlobal.LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                        logIt("Unable to update Window's labels and messages: " & Me.Name)
                    End If
                End If
            Catch ex As Exception
                LibraryGlobal.ErrorListMgnt.addError("OutlookDlg- opening language window operation failed.|" & ex.Message, False, False)
            End Try
        Finally
            ' NotBusy also runs on key-ups that never called Busy, and when an exception occurs.
            LibraryGlobal.BusyMgnt.NotBusy(False)
        End Try
    End Sub

    Private Sub MailDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.addError("OutlookDlg- loading Form operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
    'Opens a file dialog window to select the file attached to the email
    Private Sub ButtonAddFile_Click(sender As Object, e As EventArgs) Handles ButtonAddFile.Click
        Try
            ' The current attachment path is passed in to DialogFileOpen. An empty return leaves
            ' the existing path unchanged.
            Dim tmp As String

            'Opens the window and returns the path to the selected file
            tmp = LibraryGlobal.DialogMgnt.DialogFileOpen("", "", Me.TextAttachedFile.Text, Nothing, Nothing, False, False, True, True)

            'Set file name only if user selected something
            If Len(tmp) > 0 Then
                Me.TextAttachedFile.Text = tmp
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.addError("OutlookDlg- selecting attached file operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only the recipient and subject fields drive CheckOk; changing the attachment never alters
    ''' OK. Until one of these two fields changes, OK keeps whatever enabled state the designer gave
    ''' it.
    ''' </summary>
    Private Sub Text_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextTo.TextChanged, TextSubject.TextChanged
        Try
            CheckOk()
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.addError("OutlookDlg- text changing operation failed.|" & ex.Message, True, False)
        End Try
    End Sub
End Class
