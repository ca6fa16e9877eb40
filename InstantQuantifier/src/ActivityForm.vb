' Implements a modal dialog for editing one activity: its duration in hours and minutes, start
' time with a morning/evening selector, date, type, customer, partner, project, status and note.
' Either constructor builds the designer controls and then calls InitializeForm, which sets
' logging, loads localized labels and registers default French and English titles and messages
' through SetLocalMessage. The list-taking constructor also fills the five combo boxes and can
' prefill every field from a grid row whose cells 0 to 7 hold date, duration, type, customer,
' partner, project, status and note. Event handlers keep the OK button, the start time and the
' status color consistent, and toolbar buttons copy a chosen calendar appointment or task from
' OutlookLib into the fields. Each method traps its own exceptions and records them through
' ErrorListMgnt instead of letting them propagate.
Imports System.ComponentModel
Imports LibraryGlobal
Imports LibraryOffice

Public Class ActivityForm
    ''' <summary>
    ''' Prefixes every error text raised here and is the category name passed to WriteTheLog in
    ''' logIt.
    ''' </summary>
    Const InfoLabel As String = "ActivityDlg"
    ''' <summary>
    ''' Set from the constructor's activateLog by InitializeForm; it gates logIt and is passed to
    ''' the OutlookLib constructors so they log with the same setting.
    ''' </summary>
    Property logActivity As Boolean = False
    ''' <summary>
    ''' Defaults to False and is only passed through to CheckDisplayLanguageKeyPress in the KeyUp
    ''' handler.
    ''' </summary>
    Property addTitleInfo As Boolean = False
    ''' <summary>
    ''' Key under which the localized title and messages are registered and later read back by the
    ''' import handlers; SetLocalMessage fills it from Me.Name on first use.
    ''' </summary>
    Dim theFormName As String = Nothing


    ''' <summary>
    ''' Builds the dialog without supplying list contents, so the combo boxes keep whatever items
    ''' the designer gave them; forceLabels is forwarded to InitializeForm.
    ''' </summary>
    Public Sub New(Optional activateLog As Boolean = False, Optional forceLabels As Boolean = False, Optional adminUser As Boolean = False)
        ' This call is required by the designer.
        Try
            InitializeComponent()

            ' The three add buttons are offered only to an admin user; everyone else can only pick
            ' existing entries.
            ButtonAddCustomer.Visible = adminUser
            ButtonAddPartner.Visible = adminUser
            ButtonAddProject.Visible = adminUser

            ' Add any initialization after the InitializeComponent() call.
            InitializeForm(activateLog, forceLabels)

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- creating Activity form operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub


    ''' <summary>
    ''' Builds the dialog with caller-supplied lists and, when theSource is given, prefills the
    ''' fields from that grid row. Any exception aborts the rest of the setup, is logged, and leaves
    ''' the form partly filled.
    ''' </summary>
    Public Sub New(typeList As Collection, customerList As Collection, partnerList As Collection, projectList As Collection, statusList As Collection, Optional activateLog As Boolean = False, Optional theSource As DataGridViewRow = Nothing, Optional adminUser As Boolean = False)
        ' This call is required by the designer.
        Try
            InitializeComponent()
            ' forceLabels is always False here, so this path only reads labels and never forces
            ' the GetObjectForm reload.
            InitializeForm(activateLog, False)

            ' Clearing first means the combo boxes show only the caller's lists; a list passed as
            ' Nothing leaves its combo box empty.
            ListActivityType.Items.Clear()
            ListActivityCustomer.Items.Clear()
            ListActivityPartner.Items.Clear()
            ListActivityProject.Items.Clear()
            ListActivityStatus.Items.Clear()

            If typeList IsNot Nothing Then
                ' Each element is read As String, so a non-string element throws and sends control
                ' to the Catch, skipping every later list and the prefill.
                For Each recType As String In typeList
                    ListActivityType.Items.Add(recType)

                Next
            End If

            ButtonAddCustomer.Visible = adminUser
            If customerList IsNot Nothing Then
                For Each recCustomer As String In customerList
                    ListActivityCustomer.Items.Add(recCustomer)
                Next
            End If

            ButtonAddPartner.Visible = adminUser
            If partnerList IsNot Nothing Then
                For Each recPartner As String In partnerList
                    ListActivityPartner.Items.Add(recPartner)
                Next
            End If

            ButtonAddProject.Visible = adminUser
            If projectList IsNot Nothing Then
                For Each recProject As String In projectList
                    ListActivityProject.Items.Add(recProject)
                Next
            End If

            If statusList IsNot Nothing Then
                For Each recStatus As String In statusList
                    ListActivityStatus.Items.Add(recStatus)
                Next
            End If

            ' Add any initialization after the InitializeComponent() call.

            DateTimeActivity.Value = Now
            ' An empty or missing statusList leaves the status unselected.
            If ListActivityStatus.Items.Count > 0 Then
                ' Index 0 falls into the Case Else branch of the status color handler, so the
                ' default status shows no color.
                ListActivityStatus.SelectedIndex = 0 ' default is Else
            End If
            ' The row cells are read by fixed position: 0 date, 1 duration text with the start
            ' time in its Tag, 2 type, 3 customer, 4 partner, 5 project, 6 status with a fallback
            ' index in its Tag, 7 note.
            If theSource IsNot Nothing Then
                ' A cell that is not a valid date leaves the picker at Now, set just above.
                If IsDate(theSource.Cells(0).Value) Then
                    DateTimeActivity.Value = CDate(theSource.Cells(0).Value)
                End If

                Dim t() As String
                If theSource.Cells(1).Value IsNot Nothing Then
                    ' The duration text must be exactly "hours:minutes"; for example "2:30" gives
                    ' hour 2 and minute 30, while "2:30:00" splits into three parts and is
                    ' ignored, as is a non-numeric part.
                    t = theSource.Cells(1).Value.ToString.Split(New Char() {":"c})
                    If t.Length = 2 Then
                        If IsNumeric(t(0)) Then
                            TextActivityHour.Text = t(0)
                        End If
                        If IsNumeric(t(1)) Then
                            TextActivityMinute.Text = t(1)
                        End If
                    End If
                    If theSource.Cells(1).Tag IsNot Nothing Then
                        ' The Tag must contain a colon; without one, t(1) does not exist, the
                        ' Catch logs the error and the later cells are not read.
                        t = theSource.Cells(1).Tag.ToString.Split(New Char() {":"c})
                        ' A one-character hour gains a leading zero, so "9" becomes "09".
                        If Len(t(0)) < 2 Then
                            t(0) = "0" & t(0)
                        End If
                        ' A non-numeric hour is replaced by "00" so the CInt below cannot fail on
                        ' it.
                        If Not IsNumeric(t(0)) Then
                            t(0) = "00"
                        End If
                        If Len(t(1)) < 2 Then
                            ' A one-character minute gains a leading zero, so "5" becomes "05".
                            t(1) = "0" & t(1)
                        End If
                        If Not IsNumeric(t(1)) Then
                            t(1) = "00"
                        End If


                        ' Out-of-range parts wrap rather than fail: a Tag of "25:75" becomes
                        ' "01:15", and "9:5" becomes "09:05".
                        TextActivityStart.Text = Format(CInt(t(0)) Mod 24, "00") & ":" & Format(CInt(t(1)) Mod 60, "00")
                        ' Aligns the morning/evening selector with the hour just written, or
                        ' adjusts the hour to a selection already made.
                        Check24H()


                    End If

                End If
                If theSource.Cells(2).Value IsNot Nothing Then

                    ' The lookup result is ignored for type, customer, partner and project; only
                    ' the status lookup below has a fallback.
                    VbGUImgnt.ComboBoxCheckValue(ListActivityType, theSource.Cells(2).Value.ToString, True, True)
                End If
                If theSource.Cells(3).Value IsNot Nothing Then

                    VbGUImgnt.ComboBoxCheckValue(ListActivityCustomer, theSource.Cells(3).Value.ToString, True, True)
                End If
                If theSource.Cells(4).Value IsNot Nothing Then

                    VbGUImgnt.ComboBoxCheckValue(ListActivityPartner, theSource.Cells(4).Value.ToString, True, True)
                End If
                If theSource.Cells(5).Value IsNot Nothing Then

                    VbGUImgnt.ComboBoxCheckValue(ListActivityProject, theSource.Cells(5).Value.ToString, True, True)
                End If
                If theSource.Cells(6).Value IsNot Nothing Then
                    Dim theIndex As Integer

                    ' When the status text is not matched, the index kept in the cell's Tag is
                    ' tried instead.
                    If Not VbGUImgnt.ComboBoxCheckValue(ListActivityStatus, theSource.Cells(6).Value.ToString, True, False) Then
                        If theSource.Cells(6).Tag IsNot Nothing Then
                            ' CInt throws on a non-numeric Tag, which ends the prefill through the
                            ' Catch before the note is copied.
                            theIndex = CInt(theSource.Cells(6).Tag)
                            ' The index is applied only when it lies within the list; with three
                            ' statuses, a Tag of 3 is ignored and the default first entry stays
                            ' selected.
                            If theIndex >= 0 And theIndex <= ListActivityStatus.Items.Count - 1 Then
                                ListActivityStatus.SelectedIndex = theIndex
                            End If
                        End If
                    End If

                End If
                If theSource.Cells(7).Value IsNot Nothing Then
                    TextActivityNote.Text = theSource.Cells(7).Value.ToString
                End If
            End If


        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- creating Activity form operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only when logging was activated for this dialog or forceIt is True; every call in
    ''' this class passes False, so logActivity alone decides.
    ''' </summary>
    Private Sub logIt(theInformation As String, Optional forceIt As Boolean = False)
        Try
            If logActivity Or forceIt Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ' A logging failure is reported to the error list rather than thrown, so callers never
            ' have to guard logIt.
            ErrorListMgnt.addError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Shared setup for both constructors; logActivity is set first so the label-loading messages
    ''' below can already be logged.
    ''' </summary>
    Private Sub InitializeForm(Optional activateLog As Boolean = False, Optional forceLabels As Boolean = False)
        Try
            logActivity = activateLog

            ' A forced load runs GetObjectForm before the normal ReadLabelWindow, so the labels
            ' are then read in the usual way.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Name, False)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Name, False)

                End If
            End If

            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' Text dialog: " & Name, False)

            End If



            ' Runs after the labels are read; its Boolean result is not checked here.
            SetLocalMessage()

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- initializing Activity form operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Registers default French and English titles and messages 1 and 2 for this form under
    ''' theFormName; it returns True only when both languages were registered without an exception.
    ''' </summary>
    Private Function SetLocalMessage() As Boolean
        SetLocalMessage = False


        Try
            Dim CurrentLanguage As String = "France"

            ' Len of Nothing is 0, so the first call fills the name and later calls keep it.
            If Len(theFormName) <= 0 Then
                theFormName = Me.Name
            End If

            ' Without a current language object nothing can be registered, so the error is logged
            ' and the function returns False.
            If LanguageMgnt.currentLanguage Is Nothing Then
                ErrorListMgnt.addError(InfoLabel & "- unable to set default labels of GUI." & "|" & theFormName, False, False)
                Exit Function
            End If


            'Set Default Form language label and message
            LanguageMgnt.currentLanguage.SetFormTitle(theFormName, "Edition d'une Activité", CurrentLanguage, True, False)

            ' Message numbers 1 and 2 are the busy texts that the calendar and task import
            ' handlers fetch with GetFormMessage.
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 1, "Collecte des rendez-vous Outlook de MS Office...", CurrentLanguage, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 2, "Collecte des tâches Outlook de MS Office...", CurrentLanguage, True, False)

            ' The same title and message keys are then registered again for English.
            CurrentLanguage = "English"

            'Set Default Form language label and message
            LanguageMgnt.currentLanguage.SetFormTitle(theFormName, "Activity Editor", CurrentLanguage, True, False)

            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 1, "Collect MS Office Outlook appointments...", CurrentLanguage, True, False)
            LanguageMgnt.currentLanguage.SetFormMessage(theFormName, 2, "Collect MS Office Outlook tasks...", CurrentLanguage, True, False)


            SetLocalMessage = True
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- setting Window label & message operation failed." & "|" & ex.Message, False, False)
        End Try


    End Function

    ''' <summary>
    ''' Clears the busy indicator whenever the dialog gains focus, for example after an import or a
    ''' label reload.
    ''' </summary>
    Private Sub ActivityForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Try

            BusyMgnt.NotBusy(False)
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- activating activity window operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub
    Private Sub ActivityForm_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Labels are reread only when CheckDisplayLanguageKeyPress reports that this key press
            ' asked for a language change.
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                BusyMgnt.Busy("Reload Windows' Labels: " & Name, False, False)
                If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                    logIt("Unable to update Window's labels and messages: " & Name, False)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- opening language window operation failed." & "|" & ex.Message, False, False)

        Finally
            ' Runs for every key release, whether or not it matched, so the busy indicator is
            ' always cleared.
            BusyMgnt.NotBusy(False)
        End Try
    End Sub
    Private Sub ActivityForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try


        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- loading activity window operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub



    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Try
            ' Setting DialogResult on a form shown modally closes it and returns this value to the
            ' caller.
            DialogResult = Global.System.Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- Ok button operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = Global.System.Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- Cancel button operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the "HH:MM" start text and the morning/evening selector consistent. The text must
    ''' contain a colon, otherwise timeEntry(1) does not exist and the error is logged. Index 0
    ''' moves an hour of 12 or more back by 12, so "14:05" becomes "02:05"; index 1 moves an hour
    ''' below 12 forward by 12, so "09:30" becomes "21:30". Any other index picks the selector from
    ''' the hour instead.
    ''' </summary>
    Private Sub Check24H()

        Try
            Dim timeEntry() As String = Split(TextActivityStart.Text, ":")
            ' A non-numeric part is treated as "00" so the CInt and Format calls below do not
            ' throw.
            If Not IsNumeric(timeEntry(0)) Then
                timeEntry(0) = "00"
            End If
            If Not IsNumeric(timeEntry(1)) Then
                timeEntry(1) = "00"
            End If
            Select Case ListActivityAMPM.SelectedIndex
                Case 0  'Matin
                    If CInt(Val(timeEntry(0))) >= 12 Then
                        ' An hour of 12 becomes 0, so "12:15" shows as "00:15" in the morning.
                        timeEntry(0) = CStr(CInt(timeEntry(0)) - 12)
                        TextActivityStart.Text = Format(CDbl(timeEntry(0)) Mod 12, "00") & ":" & Format(CDbl(timeEntry(1)) Mod 60, "00")
                    End If
                Case 1  'Soir
                    If CInt(Val(timeEntry(0))) < 12 Then
                        timeEntry(0) = CStr(CInt(timeEntry(0)) + 12)
                        TextActivityStart.Text = Format(CDbl(timeEntry(0)) Mod 24, "00") & ":" & Format(CDbl(timeEntry(1)) Mod 60, "00")
                    End If
                Case Else
                    If CInt(Val(timeEntry(0))) >= 12 Then
                        ' Selecting an index here raises SelectedIndexChanged, which calls this
                        ' method again; the hour then already matches the selection, so the text
                        ' stays unchanged.
                        ListActivityAMPM.SelectedIndex = 1 'soir

                    Else
                        ListActivityAMPM.SelectedIndex = 0 'Matin

                    End If
            End Select

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- checking 24H format operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' The button is disabled first, then enabled only when the duration is nonzero and a type is
    ''' selected: hour "0" with minute "15" and a type enables it, "0" and "0" does not. Val reads
    ''' leading digits, so blank or non-numeric text counts as 0.
    ''' </summary>
    Private Sub CheckOkButton()
        Try
            OK_Button.Enabled = False
            If (CInt(Val(TextActivityHour.Text.Trim)) > 0 Or CInt(Val(TextActivityMinute.Text.Trim)) > 0) And ListActivityType.SelectedIndex <> -1 Then
                OK_Button.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- checking Ok values operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub TextActivityHour_TextChanged(sender As Object, e As EventArgs) Handles TextActivityHour.TextChanged
        Try
            ' Each duration edit rechecks whether the dialog may be confirmed.
            CheckOkButton()

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing Hour text operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub CheckAllDay_CheckedChanged(sender As Object, e As EventArgs) Handles CheckAllDay.CheckedChanged
        Try
            If CheckAllDay.Checked Then
                ' An all-day activity is stored as 24 hours from "00:00" in the morning; setting
                ' these texts raises their TextChanged handlers, which recheck the OK button.
                TextActivityHour.Text = " 24"
                TextActivityHour.Enabled = False
                TextActivityMinute.Text = "00"
                TextActivityMinute.Enabled = False

                TextActivityStart.Text = "00:00"
                TextActivityStart.Enabled = False
                ListActivityAMPM.SelectedIndex = 0
                ListActivityAMPM.Enabled = False
            Else
                ' Unchecking only re-enables the fields; the all-day values stay until the user
                ' edits them.
                TextActivityHour.Enabled = True
                TextActivityMinute.Enabled = True
                TextActivityStart.Enabled = True
                ListActivityAMPM.Enabled = True

            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- selecting all day operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub TextActivityStart_TextChanged(sender As Object, e As EventArgs) Handles TextActivityStart.TextChanged
        Try

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing start activity text operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TextActivityStart_Validated(sender As Object, e As EventArgs) Handles TextActivityStart.Validated
        Try
            ' Clearing the selector raises SelectedIndexChanged, so Check24H takes its Case Else
            ' branch and chooses morning or evening from the typed hour, for example evening for
            ' "15:00".
            ListActivityAMPM.SelectedIndex = -1
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- validating start activity text operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListActivityAMPM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListActivityAMPM.SelectedIndexChanged
        Try
            Check24H()
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- selecting AM-PM operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TextActivityMinute_TextChanged(sender As Object, e As EventArgs) Handles TextActivityMinute.TextChanged
        Try
            CheckOkButton()

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- changing Minute text operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a customer name, starting from the current text. An empty answer changes nothing.
    ''' Otherwise the value saved in the Tag by an earlier add is passed to ComboBoxRemoveValue, and
    ''' the new value is stored in the Tag only when ComboBoxCheckValue returns True.
    ''' </summary>
    Private Sub ButtonAddCustomer_Click(sender As Object, e As EventArgs) Handles ButtonAddCustomer.Click
        Try
            Dim theValue As String

            theValue = DialogMgnt.DialogText(ListActivityCustomer.Text, Me.Text, ListActivityCustomer.Text, False, Nothing, True, False, False)
            If Len(theValue) > 0 Then
                If ListActivityCustomer.Tag IsNot Nothing Then
                    VbGUImgnt.ComboBoxRemoveValue(ListActivityCustomer, ListActivityCustomer.Tag.ToString)

                End If
                If VbGUImgnt.ComboBoxCheckValue(ListActivityCustomer, theValue, True, True) Then
                    ListActivityCustomer.Tag = theValue
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- adding customer value operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the customer add, but for the partner list and its own Tag.
    ''' </summary>
    Private Sub ButtonAddPartner_Click(sender As Object, e As EventArgs) Handles ButtonAddPartner.Click
        Try
            Dim theValue As String
            theValue = DialogMgnt.DialogText(ListActivityPartner.Text, Me.Text, ListActivityPartner.Text, False, Nothing, True, False, False)
            If Len(theValue) > 0 Then
                If ListActivityPartner.Tag IsNot Nothing Then
                    VbGUImgnt.ComboBoxRemoveValue(ListActivityPartner, ListActivityPartner.Tag.ToString)

                End If
                If VbGUImgnt.ComboBoxCheckValue(ListActivityPartner, theValue, True, True) Then
                    ListActivityPartner.Tag = theValue
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- adding partner value operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub ButtonAddProject_Click(sender As Object, e As EventArgs) Handles ButtonAddProject.Click
        Try
            Dim theValue As String
            ' Unlike the customer and partner adds, the prompt text comes from LabelInfoProject
            ' rather than from the combo box.
            theValue = DialogMgnt.DialogText(LabelInfoProject.Text, Me.Text, ListActivityProject.Text, False, Nothing, True, False, False)
            If Len(theValue) > 0 Then
                If ListActivityProject.Tag IsNot Nothing Then
                    VbGUImgnt.ComboBoxRemoveValue(ListActivityProject, ListActivityProject.Tag.ToString)
                End If
                If VbGUImgnt.ComboBoxCheckValue(ListActivityProject, theValue, True, True) Then
                    ListActivityProject.Tag = theValue
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- adding project value operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    Private Sub ListActivityType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListActivityType.SelectedIndexChanged
        Try
            CheckOkButton()
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- selecting type value operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Colors the status panel by list position, so the status list order must match these cases.
    ''' Index 0 and no selection (-1) get a new Color, which is Color.Empty, and the combo box
    ''' copies the panel color.
    ''' </summary>
    Private Sub ListActivityStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListActivityStatus.SelectedIndexChanged
        Try
            Select Case ListActivityStatus.SelectedIndex
                Case 1 'Failed
                    PanelActivityStstus.BackColor = OutlookLib.colorFailed
                Case 2 'Finished
                    PanelActivityStstus.BackColor = OutlookLib.colorFinish
                Case 3 'Not Started
                    PanelActivityStstus.BackColor = OutlookLib.colorNotStarted
                Case 4 'Deferred
                    PanelActivityStstus.BackColor = OutlookLib.colorDeferred
                Case 5 'Waiting
                    PanelActivityStstus.BackColor = OutlookLib.colorWaiting
                Case 6 'Running
                    PanelActivityStstus.BackColor = OutlookLib.colorRunning
                Case Else
                    Dim NewColor As New Color
                    PanelActivityStstus.BackColor = NewColor
            End Select
            ListActivityStatus.BackColor = PanelActivityStstus.BackColor


        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- selecting status value operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user choose a calendar appointment near the selected date through OutlookLib. Only
    ''' the first selected key found in OutlookList is copied: start date, a note built from
    ''' subject, location and categories, duration, and start time. The Finally block releases the
    ''' list and clears the busy indicator even when an exception was logged.
    ''' </summary>
    Private Sub ToolBarOfficeImportCalendar_Click(sender As Object, e As EventArgs) Handles ToolBarOfficeImportCalendar.Click
        Dim theActivity As OutlookLib.ClassActivityList = Nothing

        Try
            BusyMgnt.Busy(LanguageMgnt.GetFormMessage(theFormName, 1, Nothing), False, False)

            theActivity = New OutlookLib.ClassActivityList(logActivity)

            If theActivity IsNot Nothing Then
                If theActivity.SelectOfficeCalendarDate(DateTimeActivity.Value, False, True) Then
                    For Each theIndex As ULong In theActivity.SelectedValues
                        If theActivity.OutlookList.ContainsKey(theIndex) Then
                            Dim theOutlook As OutlookLib.ClassOutlookActivity = theActivity.OutlookList.Item(theIndex)
                            If theOutlook IsNot Nothing Then
                                DateTimeActivity.Value = theOutlook.StartDate
                                TextActivityNote.Text = Trim(theOutlook.Subject & " " & theOutlook.Location & " " & theOutlook.Categories)
                                ' The duration in minutes is converted to text and split on the
                                ' colon; hour and minute are copied only when there are exactly
                                ' two numeric parts.
                                Dim Decompose() As String = Split(StringMgnt.MinutesToTime(theOutlook.Duration), ":")
                                If Decompose.Length = 2 Then
                                    If IsNumeric(Decompose(0)) Then
                                        TextActivityHour.Text = Decompose(0)
                                    End If
                                    If IsNumeric(Decompose(1)) Then
                                        TextActivityMinute.Text = Decompose(1)
                                    End If
                                End If
                                ' The start time comes from ToShortTimeString, whose layout
                                ' follows the current culture; a one-character hour is padded with
                                ' a leading space, so "9:05" shows as " 9:05".
                                Decompose = theOutlook.StartDate.ToShortTimeString.Split(New Char() {":"c})
                                If Len(Decompose(0)) < 2 Then
                                    Decompose(0) = " " & Decompose(0)
                                End If
                                If Len(Decompose(1)) < 2 Then
                                    Decompose(1) &= " "
                                End If
                                TextActivityStart.Text = Decompose(0) & ":" & Decompose(1)
                                ' Stops after the first usable appointment, so any further
                                ' selections are ignored.
                                Exit For
                            End If

                        End If
                    Next
                End If


            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- importing MS Outlook Calendar value operation failed." & "|" & ex.Message, True, False)

        Finally
            theActivity = Nothing
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the calendar import but for tasks; the note leaves out location, and the task's
    ''' status is also copied.
    ''' </summary>
    Private Sub ToolBarOfficeImportTask_Click(sender As Object, e As EventArgs) Handles ToolBarOfficeImportTask.Click
        Dim theActivity As OutlookLib.ClassActivityList = Nothing


        Try
            BusyMgnt.Busy(LanguageMgnt.GetFormMessage(theFormName, 2, Nothing), False, False)
            theActivity = New OutlookLib.ClassActivityList(logActivity)
            If theActivity IsNot Nothing Then
                If theActivity.SelectOfficeTaskDate(DateTimeActivity.Value, False, True) Then
                    For Each theIndex As ULong In theActivity.SelectedValues
                        If theActivity.OutlookList.ContainsKey(theIndex) Then
                            Dim theOutlook As OutlookLib.ClassOutlookActivity = theActivity.OutlookList.Item(theIndex)
                            If theOutlook IsNot Nothing Then
                                DateTimeActivity.Value = theOutlook.StartDate
                                TextActivityNote.Text = Trim(theOutlook.Subject & " " & theOutlook.Categories)
                                Dim Decompose() As String = Split(StringMgnt.MinutesToTime(theOutlook.Duration), ":")
                                If Decompose.Length = 2 Then
                                    If IsNumeric(Decompose(0)) Then
                                        TextActivityHour.Text = Decompose(0)
                                    End If
                                    If IsNumeric(Decompose(1)) Then
                                        TextActivityMinute.Text = Decompose(1)
                                    End If
                                End If
                                Decompose = theOutlook.StartDate.ToShortTimeString.Split(New Char() {":"c})
                                If Len(Decompose(0)) < 2 Then
                                    Decompose(0) = " " & Decompose(0)
                                End If
                                If Len(Decompose(1)) < 2 Then
                                    Decompose(1) &= " "
                                End If
                                TextActivityStart.Text = Decompose(0) & ":" & Decompose(1)
                                ' The task status is used directly as a list index and is applied
                                ' only when it lies inside the status list.
                                If theOutlook.Status >= 0 And theOutlook.Status <= ListActivityStatus.Items.Count - 1 Then
                                    ListActivityStatus.SelectedIndex = theOutlook.Status
                                End If
                                Exit For
                            End If
                        End If
                    Next
                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- importing MS Outlook Task value operation failed." & "|" & ex.Message, True, False)

        Finally
            theActivity = Nothing
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Collects each office version entry's full path, version and detail, skipping empty fields,
    ''' joins them with "[BR]" markers and an extra marker between entries, and shows the result in
    ''' a long message dialog.
    ''' </summary>
    Private Sub ToolBarOfficeImportInfo_Click(sender As Object, e As EventArgs) Handles ToolBarOfficeImportInfo.Click
        Dim theOffice As OutlookLib.ClassOfficeVersion = Nothing
        Try
            BusyMgnt.Busy(Nothing, False, False)
            theOffice = New OutlookLib.ClassOfficeVersion(logActivity)

            If theOffice IsNot Nothing Then
                Dim theInfo As String = Nothing
                For Each VersionInfo As OutlookLib.ClassOfficeInformation In theOffice.VersionList

                    If Len(VersionInfo.AppPathFull) > 0 Then
                        theInfo &= VersionInfo.AppPathFull & "[BR]"
                    End If
                    If Len(VersionInfo.AppVersion) > 0 Then
                        theInfo &= VersionInfo.AppVersion & "[BR]"
                    End If
                    If Len(VersionInfo.AppDetail) > 0 Then
                        theInfo &= VersionInfo.AppDetail & "[BR]"
                    End If
                    ' Adds a blank separator after each version so the entries stay apart in the
                    ' message.
                    theInfo &= "[BR]"
                Next
                ' When VersionList is empty, theInfo is still Nothing when it is passed to the
                ' message dialog.
                DialogMgnt.DialogMessageLong(theInfo, Nothing)

            End If

        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- getting MS Office information operation failed." & "|" & ex.Message, True, False)

        Finally
            theOffice = Nothing
            BusyMgnt.NotBusy(False)
        End Try
    End Sub
End Class
