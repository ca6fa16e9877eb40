''' <summary>
''' A modal dialog where the user picks a CSV or TSV source file to import, then confirms or
''' cancels. The constructor builds the designer controls, can force labels from the form, and then
''' reads labels from language data. The select button writes the chosen path into TextSourceFile,
''' and that box's TextChanged handler enables OK only when the path names an existing file. The
''' caller reads DialogResult after Close. Every handler catches its exceptions and records them
''' through ErrorListMgnt instead of propagating them, and logIt traces only while logActivity is
''' true.
''' </summary>
Public Class ImportOptionDialog
    Private Const InfoLabel As String = "ImportOptionDlg"

    ''' <summary>
    ''' Gates logIt; it stays False unless the constructor's traceActivity argument turns it on.
    ''' </summary>
    Private _logActivity As Boolean ' temp variable to trace the execution and pinpoint the error

    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Writes a trace line tagged with InfoLabel only when logActivity is on; a failure of the log
    ''' writer is recorded as an error rather than escaping into the calling handler.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If Me.logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("ImportOptionDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' initialization of the dialog and loading of its labels
    ''' </summary>
    Sub New(Optional ByVal traceActivity As Boolean = False,
            Optional ByVal forceLabels As Boolean = False)

        ' Tracing stays off until InitializeComponent has finished; traceActivity is applied only
        ' afterwards.
        Me.logActivity = False

        Try
            ' cet appel est requis par le concepteur.
            InitializeComponent()

            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
            Me.logActivity = traceActivity

            ' This block runs before ReadLabelWindow, so the language-data read below always comes
            ' second.
            If forceLabels Then ' erase Labels preloaded from Designer with captiongetobjectform
                logIt("Force loading Labels from Form: " & Me.Name)

                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' loading label from language data if any, according to global language param
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                ' A False return is only traced, and the dialog still opens with whatever labels
                ' the designer or the forced load left.
                logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If

        Catch ex As Exception
            ' Exceptions here are recorded, not rethrown, so the caller still receives the form
            ' object even if construction stopped partway.
            ErrorListMgnt.addError("ImportOptionDlg- allocating window dialog operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            ' Setting DialogResult before Close lets a ShowDialog caller tell OK from Cancel.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorListMgnt.addError("ImportOptionDlg- closing window operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            ErrorListMgnt.addError("ImportOptionDlg- cancelling window operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ImportOptionDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' The key event is handed to CheckDisplayLanguageKeyPress; a False return is only
            ' traced.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("ImportOptionDlg- opening language window operation failed." & "|" & ex.Message, False, False)
        Finally
            ' Runs whether the language check succeeded, returned False or threw, so the busy
            ' state is cleared in every case.
            BusyMgnt.NotBusy(False) ' in case of...
        End Try
    End Sub

    Private Sub ImportOptionDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception
            ErrorListMgnt.addError("ImportOptionDlg- loading window operation failed." & "|" & ex.Message, False, False)
        End Try

    End Sub

    Private Sub ButtonSelectFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectFile.Click
        logIt("Ask to select source file to import")

        Try
            ' Receives the full path returned by the open dialog; it is both shown in
            ' TextSourceFile and passed to GetFileSize.
            Dim suffix As String = Nothing

            ' TSV is used whenever CSV is not checked; the two calls differ only in title message,
            ' default extension and default file name.
            If Me.RadioButtonCSV.Checked Then
                suffix = DialogMgnt.DialogFileOpen(LanguageMgnt.currentLanguage.GetMessage(23, Nothing, False), "csv", "Import.csv", LanguageMgnt.currentLanguage.GetMessage(10, Nothing, False), Nothing, False, False, True, True)
            Else
                suffix = DialogMgnt.DialogFileOpen(LanguageMgnt.currentLanguage.GetMessage(19, Nothing, False), "tsv", "Import.tsv", LanguageMgnt.currentLanguage.GetMessage(10, Nothing, False), Nothing, False, False, True, True)
            End If

            ' Len gives 0 for both Nothing and an empty string, so an empty result leaves the text
            ' box and size label unchanged.
            If Len(suffix) > 0 Then
                ' Assigning Text raises TextSourceFile_TextChanged, which decides again whether OK
                ' is enabled.
                Me.TextSourceFile.Text = suffix
                Me.LabelFileSize.Text = StringMgnt.FormatFileSize(FileSystem.GetFileSize(suffix), False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("ImportOptionDlg- source file selection failed" & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub RadioButtonTSV_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonTSV.CheckedChanged
        Try
            Me.TextCSVvalue.Visible = False
        Catch ex As Exception
            ErrorListMgnt.addError("ImportOptionDlg- unable to set false the TSV text aera." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub RadioButtonCSV_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCSV.CheckedChanged
        Try
            Me.TextCSVvalue.Visible = True
        Catch ex As Exception
            ErrorListMgnt.addError("ImportOptionDlg- unable to set true the CSV text aera." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TextSourceFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextSourceFile.TextChanged
        Try
            ' OK is disabled first, so an empty path, a missing file or an exception during the
            ' check all leave it off.
            Me.ButtonOK.Enabled = False

            If (Len(Me.TextSourceFile.Text) > 0) Then
                ' Typed text goes through the same check as a picked file; File.Exists returns
                ' False for invalid paths rather than throwing.
                If System.IO.File.Exists(Me.TextSourceFile.Text) Then
                    Me.ButtonOK.Enabled = True
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("ImportOptionDlg- checking imported file operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub
End Class
