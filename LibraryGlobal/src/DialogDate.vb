''' <summary>
''' DateDlg
''' Date Selection Dialog
''' 
''' Library: LibraryGlobal
''' </summary>
''' <remarks>
''' 2401611 - Launching Project
''' </remarks>
Public Class DialogDate

    ' codes library
    Private Const InfoLabel = "DateDlg"

    ''' variables globales

    ' forcage de la journalisation
    Private _logActivity As Boolean = False
    ' ajout du titre de la fenetre aux messages
    Private _addTitleInfo As Boolean = False

    ''' Proprietes
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property
    ''' <summary>
    ''' Passed to the display-language key handler in DialogDate_KeyUp; nothing else in this class
    ''' reads it.
    ''' </summary>
    Public Property addTitleInfo() As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal value As Boolean)
            _addTitleInfo = value
        End Set
    End Property

    ''' ecriture dans le log
    Private Sub logIt(ByVal theInformation As String)
        ' Logging failures are caught and sent to the error list, so a caller of logIt never
        ' receives an exception from the log writer.
        Try
            ' Nothing is written unless logActivity is true, which the constructor sets from its
            ' traceActivity argument.
            If (logActivity) Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ' The text that could not be logged is kept in the error message, so the information
            ' itself is not lost.
            ErrorListMgnt.addError("DateDlg- unable to log information: " + theInformation + "|" + ex.Message, False, False)
        End Try
    End Sub

    ''' sub-new: emplacement initialisation des controles
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' initialisation
        Try

            ' This call is required by the designer.
            InitializeComponent()

            ''' journal et titre initialises
            logActivity = traceActivity

            ' force la lecture des Labels de la fenetre
            ' lecture du fichier Langues
            If (forceLabels) Then
                ' logActivity is assigned before this point, so whether the label-loading messages
                ' below are written follows traceActivity; setting it later would silence them.
                logIt("Force loading Labels from Form: " + Me.Name)
                ' A False return is only logged; construction goes on, and the normal label read
                ' below still runs.
                If Not (LanguageMgnt.GetObjectForm(Me, components, Nothing, True)) Then
                    logIt("Unable to force current Form's labels loading: " + Me.Name)
                End If
            End If

            ' Chargement des libelles de la fenetre
            If Not (LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False)) Then
                ' ReadLabelWindow runs whether or not forceLabels was set; a failure here is
                ' logged and does not stop construction.
                logIt("Unable to read Window's labels and messages: " + Me.Name)
            End If

        Catch ex As Exception
            ' Any exception during construction, including one from InitializeComponent, is
            ' recorded instead of propagating, so the caller still gets an instance that may be
            ' only partly set up.
            ErrorListMgnt.addError("DateDlg- unable to build new dialog.|" + ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' KeyUp: For display languages
    ''' code session: 2401655
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 2401655 - keyup event implementation
    ''' </remarks>
    Private Sub DialogDate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' Each key release is passed to the language manager together with addTitleInfo; a
            ' False result only produces a log line.
            If Not (LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False)) Then
                logIt("Unable to reload Windows' Labels: " + Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("DateDlg- opening language window operation failed.|" + ex.Message, False, False)
        Finally
            ' Being in Finally, the busy state is cleared after every key release, whether the
            ' language check succeeded, returned False or threw.
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    Private Sub DialogDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception
            ErrorListMgnt.addError("DateDlg- loading Form operation failed.|" + ex.Message, True, False)
        End Try
    End Sub

    Private Sub theCalendar_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles theCalendar.DateSelected
        Try
            ' The OK button is enabled each time a date is selected in theCalendar, and nothing in
            ' this class disables it again.
            Me.OK_Button.Enabled = True
        Catch ex As Exception
            ErrorListMgnt.addError("DateDlg- selecting date operation failed.|" + ex.Message, True, False)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Setting DialogResult on a form shown with ShowDialog closes it and returns OK to the
            ' caller.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.addError("DateDlg- validating date selection operation failed.|" + ex.Message, True, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' Cancel closes a modal dialog the same way, returning Cancel to the caller.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.addError("DateDlg- canceling date selection operation failed.|" + ex.Message, True, False)
        End Try
    End Sub
End Class
