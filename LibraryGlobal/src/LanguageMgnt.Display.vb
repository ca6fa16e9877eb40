' Opens a LanguageDialog editor on the label data of one country and moves that data between the
' stored dictionaries and the dialog's grids. The data lives in _LabelsByCountry, keyed by
' country, with an application labelList, a formList of LabelControl and a classList of
' LabelClass. The editing entry points check the country (and the form or class), build the
' dialog, fill its grids through SetBeforeDisplay or the Push* functions, and show it modally or
' inside an MDI parent. On OK they rename the country if the user picked another one, re-check the
' final country with both flags True, copy grids back through the Store* functions and write the
' data to file. Every failure is caught and sent to addError or logIt, and the function returns
' False or DialogResult.No instead of throwing.
Partial Public Module LanguageMgnt
    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements IDisposable

#Region "Setup"
        ' ----------------------------------------------------------------------------------- 
        ' MODULE/CLASS VARIABLE 
        ' ----------------------------------------------------------------------------------- 

        'Define a public list of Labels, Messages and Tips, sorted by Languages

        'Define the default language

#End Region

#Region "Display Language list"
        ' ----------------------------------------------------------------------------------- 
        ' DISPLAY ALL ELEMENTS before storing a MODAL form
        ' ----------------------------------------------------------------------------------- 
        Public Function DisplayLabel(Optional countryName As String = Nothing, Optional allowAddMsg As Boolean = False,
                                 Optional allowRemoveMsg As Boolean = False,
                                 Optional displayMsgApplication As Boolean = True, Optional displayMsgForm As Boolean = False,
                                 Optional displayMsgFormMsg As Boolean = True, Optional displayMsgFormLabelTip As Boolean = True,
                                 Optional displayMsgClass As Boolean = False, Optional allowChangingCountry As Boolean = True,
                                 Optional defaultForm As String = Nothing, Optional CheckReadOnlyRow As Boolean = True) As System.Windows.Forms.DialogResult

            ' No is the fallback result: a failed country check, a False from SetBeforeDisplay, a
            ' dialog closed by anything other than OK or Cancel, and a caught exception all end
            ' here.
            Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.No

            Dim languageWindow As LanguageDialog = Nothing
            Try
                ' The current country is saved before the dialog opens because the dialog receives
                ' Me and can change _currentCountry while it is shown; the comparison after OK
                ' depends on this snapshot.
                Dim localCountry = Me._currentCountry
                ' IIf evaluates both branches, and Len(Nothing) is 0, so a Nothing or empty
                ' countryName falls back to the current country.
                Dim theCountry As String = IIf(Len(countryName) > 0, countryName, Me._currentCountry)
                If Not CheckCountry(theCountry, True) Then
                    logIt("Unable to display Label values. Language does not exist: " & theCountry, True, False)
                    Exit Try
                End If

                ' The third constructor argument is False here, while LoadFormLabels passes True.
                languageWindow = New LanguageDialog(Me, logActivity, False) With {.CheckReadOnlyRow = CheckReadOnlyRow}
                'Display the country's values in the modal window
                If SetBeforeDisplay(languageWindow, theCountry, allowAddMsg, allowRemoveMsg,
                                   displayMsgApplication, displayMsgForm, displayMsgFormMsg, displayMsgFormLabelTip, displayMsgClass, defaultForm) Then

                    ' The button is hidden only in the modal editor; the MDI overload leaves it as
                    ' SetBeforeDisplay set it.
                    languageWindow.ButtonSetCountry.Visible = allowChangingCountry
                    ' Only OK saves anything; Cancel and every other result leave the stored
                    ' labels untouched.
                    Select Case languageWindow.ShowDialog
                        Case System.Windows.Forms.DialogResult.OK
                            result = System.Windows.Forms.DialogResult.OK
                            ' Example: the current country is "fr", the user switches to "en" in
                            ' the dialog and presses OK; the result becomes Retry so the caller
                            ' can react to the new language, and the save below still runs.
                            If localCountry <> Me._currentCountry Then
                                result = System.Windows.Forms.DialogResult.Retry
                            End If
                            MyBusy(GetClassMessage(Me.InfoLabel, 8, Nothing))
                            ' The save runs for both OK and Retry, after the busy message is
                            ' shown, so the grids are read before the Finally block disposes the
                            ' window.
                            SaveAferDisplay(languageWindow, displayMsgApplication, displayMsgForm, displayMsgClass)
                        Case System.Windows.Forms.DialogResult.Cancel
                            result = System.Windows.Forms.DialogResult.Cancel
                        Case Else
                            result = System.Windows.Forms.DialogResult.No
                    End Select
                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- display Labels: " & countryName & "|" & ex.Message, False, False)
            Finally
                ' The Finally block runs on every path, so the dialog is always disposed and the
                ' busy state cleared, even when Busy was never set.
                If languageWindow IsNot Nothing Then languageWindow.Dispose()
                languageWindow = Nothing
                BusyMgnt.NotBusy(False)
            End Try

            Return result
        End Function

#End Region
#Region "Modify all labels"
        ' ----------------------------------------------------------------------------------- 
        ' DISPLAY ALL ELEMENTS before storing a NON MODAL form
        ' ----------------------------------------------------------------------------------- 
        Public Function DisplayLabel(ByRef theMDI As System.Windows.Forms.Form, Optional countryName As String = Nothing,
                               Optional allowAddMsg As Boolean = False,
                               Optional allowRemoveMsg As Boolean = False,
                               Optional displayMsgApplication As Boolean = True, Optional displayMsgForm As Boolean = False,
                               Optional displayMsgFormMsg As Boolean = True, Optional displayMsgFormLabelTip As Boolean = True,
                               Optional displayMsgClass As Boolean = False,
                               Optional defaultForm As String = Nothing, Optional CheckReadOnlyRow As Boolean = True) As System.Windows.Forms.DialogResult

            Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.No

            Dim languageWindow As LanguageDialog = Nothing
            Try
                ' Without an MDI parent nothing is created and the result stays No.
                If theMDI Is Nothing Then Exit Try

                Dim localCountry = Me._currentCountry
                Dim theCountry As String = IIf(Len(countryName) > 0, countryName, Me._currentCountry)
                ' Unlike the modal overload, this check passes False as its second argument.
                If Not CheckCountry(theCountry, False) Then
                    logIt("Unable to display Label values. Language does not exist: " & theCountry, False, False)
                    Exit Try
                End If

                languageWindow = New LanguageDialog(Me, logActivity, False) With {.CheckReadOnlyRow = CheckReadOnlyRow}
                'Display the country's values in the non modal window
                If SetBeforeDisplay(languageWindow, theCountry, allowAddMsg, allowRemoveMsg,
                                   displayMsgApplication, displayMsgForm, displayMsgFormMsg, displayMsgFormLabelTip, displayMsgClass, defaultForm) Then
                    ' The window is placed inside the parent and shown without waiting, so no save
                    ' step follows here; storing has to happen from the open window.
                    languageWindow.MdiParent = theMDI
                    languageWindow.Show()
                    result = System.Windows.Forms.DialogResult.OK
                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- display Labels: " & countryName & "|" & ex.Message, False, False)
            Finally
                ' A shown non-modal window belongs to its MDI parent from now on, and disposing it
                ' would close it; it is disposed only when the show step was never reached.
                If result <> System.Windows.Forms.DialogResult.OK AndAlso languageWindow IsNot Nothing Then languageWindow.Dispose()
            End Try

            Return result
        End Function

        ' ----------------------------------------------------------------------------------- 
        ' Force loading the labels and tips of the language window
        ' ----------------------------------------------------------------------------------- 
        Public Function LoadFormLabels() As Boolean
            ' The function result starts False and becomes True only if the dialog can be built
            ' and disposed without an exception.
            LoadFormLabels = False

            Try
                ' The dialog is built with True as its third argument and disposed at once, so
                ' only the work done while it is constructed matters here.
                Dim languageWindow As New LanguageDialog(Me, logActivity, True)
                If languageWindow IsNot Nothing Then
                    languageWindow.Dispose()
                    languageWindow = Nothing
                    LoadFormLabels = True
                End If

            Catch ex As Exception
                ' Errors here are reported with the display flag set to True, unlike most other
                ' functions in this class.
                addError(Me.InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, True, False)
            End Try
        End Function

#End Region

#Region "Store Labels from the application"

        ''' <summary>
        ''' Replaces the application labels of a country with the rows of the dialog's application
        ''' grid, then stamps the country's change time. Returns False on a failed country check, a
        ''' missing window or an exception.
        ''' </summary>
        Public Function StoreLabelsApplication(theLanguageWindow As LanguageDialog, theCountry As String, Optional displayErr As Boolean = False) As Boolean
            StoreLabelsApplication = False

            Try

                If Not CheckCountry(theCountry, False) Then
                    addError("Unable to process Application labels from: " & theCountry, displayErr, False)
                    Exit Try
                End If

                If Not theLanguageWindow Is Nothing Then
                    Dim theMessages As SortedDictionary(Of Integer, String)
                    ' The dictionary is taken by reference, so Clear and Add below change the
                    ' stored application labels themselves.
                    theMessages = Me._LabelsByCountry.Item(theCountry).labelList
                    theMessages.Clear()

                    For Each theRow As DataGridViewRow In theLanguageWindow.DataGridApplication.Rows
                        ' CInt(Nothing) is 0, so the blank new-row placeholder and any key of 0 or
                        ' less are skipped. A non-numeric key throws on the cast, and a key
                        ' repeated in the grid throws on Add; both are caught below, leaving only
                        ' the rows added before the failure.
                        If CInt(theRow.Cells(0).Value) > 0 Then
                            theMessages.Add(CInt(theRow.Cells(0).Value), CStr(theRow.Cells(1).Value))
                        End If
                    Next

                    ' The change stamp is written only after every row has been copied.
                    Me.LabelsChanged(theCountry) = Now
                    StoreLabelsApplication = True
                Else
                    addError("Unable to keep data from empty Application Form: " & theCountry, displayErr, False)
                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- unable to record Application labels from: " & theCountry & "|" & ex.Message, displayErr, False)
            End Try

        End Function

#End Region

#Region "Display known form labels"
        ' ----------------------------------------------------------------------------------- 
        ' Display a FORM labels, tips seeking country and form matching  
        ' ----------------------------------------------------------------------------------- 
        Public Function DisplayLabelForm(formName As String, Optional countryName As String = Nothing,
                                              Optional allowAddMsg As Boolean = False, Optional removeEmptyRow As Boolean = False,
                                              Optional displayErr As Boolean = False) As Boolean

            ' Returns True only when the dialog closes with OK and the form is written to file;
            ' every other path leaves False.
            DisplayLabelForm = False
            Dim languageWindow As LanguageDialog = Nothing
            Try
                Dim localCountry = Me._currentCountry
                Dim theCountry As String = IIf(Len(countryName) > 0, countryName, Me._currentCountry)
                ' Both flags are False on this first check, while the check after OK passes True
                ' for both.
                If Not CheckCountryAndForm(theCountry, formName, False, False) Then
                    logIt("Unable to display value from: " & theCountry & "\" & formName, displayErr, False)
                    Exit Try
                End If

                ' The LabelControl is used here only to decide which tab to open; the grids are
                ' filled by the dialog itself.
                Dim theForm As LabelControl = Me._LabelsByCountry.Item(theCountry).formList.Item(formName)
                If Not theForm Is Nothing Then
                    languageWindow = New LanguageDialog(Me, logActivity, False)
                    If languageWindow Is Nothing Then
                        logIt("Unable to display Language Windows from: " & theCountry & "\" & formName, displayErr, False)
                        Exit Try
                    End If

                    'Hides Application, Class for not messing with data @ class or application level using the display
                    languageWindow.TabDatabase.TabPages.RemoveByKey("TabPageApplication")
                    languageWindow.TabDatabase.TabPages.RemoveByKey("TabPageClass")

                    ' The form name is appended to the dialog caption, and the data file name is
                    ' shown in the link.
                    languageWindow.Text &= " : " & formName
                    languageWindow.LinkLanguageFile.Text = Me.dataFile
                    ' allowAddMsg controls both adding and deleting rows in the message grid.
                    languageWindow.DataGridMessage.AllowUserToAddRows = allowAddMsg
                    languageWindow.DataGridMessage.AllowUserToDeleteRows = allowAddMsg

                    'Remove capability to set/display a specific form
                    languageWindow.WindowNameLabel.Visible = False
                    ' The window selector is hidden, so the user cannot switch to another form in
                    ' this editor.
                    languageWindow.WindowList.Visible = False
                    languageWindow.WindowNameLabelCount.Visible = False
                    languageWindow.ButtonDeleteWindow.Visible = False

                    ' Disable the main button config
                    languageWindow.DisableMainButton(True)

                    With languageWindow
                        ' The country combo lists every known country with the current one
                        ' selected; the user can pick another, which is handled after OK.
                        VbGUImgnt.SetComboFromColl(.CountryList, GetCountries(), theCountry, Nothing)
                    End With

                    ' The removeEmptyRow flag is handed to the dialog, and the form name is put
                    ' into the hidden window list's text.
                    languageWindow.removeEmptyRow = removeEmptyRow
                    languageWindow.WindowList.Text = formName

                    ' Show the controls when the form has no message
                    If theForm.theMessageList.Count <= 0 Then
                        ' Example: a form with 0 messages opens on the window tab with the control
                        ' sub-tab selected, so the user lands on its controls instead of an empty
                        ' message grid.
                        languageWindow.TabDatabase.SelectedTab = languageWindow.TabDatabase.TabPages("TabPageWindow")
                        languageWindow.TabPageScreen.SelectedTab = languageWindow.TabPageScreen.TabPages("TabPageControl")
                    End If

                    'Display the form
                    If languageWindow.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        ' Busy messages are shown here and cleared by NotBusy in the Finally
                        ' block.
                        BusyMgnt.Busy("Updating Language: " & theCountry, False, False)
                        If Not languageWindow.CountryList.Text = theCountry Then
                            BusyMgnt.Busy("Asking to duplicate labels to new language: " & languageWindow.CountryList.Text, False, False)
                            ' A failed Rename is only logged; the flow still goes on with the
                            ' newly selected name, and the check below decides whether anything is
                            ' stored.
                            If Not Rename(theCountry, languageWindow.CountryList.Text) Then
                                logIt("Unable to rename duplicated country: " & theCountry & "=" & languageWindow.CountryList.Text, displayErr, False)
                            End If
                        End If


                        ' From here on theCountry is the country picked in the dialog, which may
                        ' differ from the one that was displayed.
                        theCountry = languageWindow.CountryList.Text
                        ' Title and note are stored for the country on every OK, whatever the
                        ' grids contain.
                        If CheckCountryAndForm(theCountry, formName, True, True) Then
                            Me._LabelsByCountry.Item(theCountry).Title(True) = languageWindow.CountryTitle.Text
                            Me._LabelsByCountry.Item(theCountry).Information(True) = languageWindow.CountryNote.Text

                            ' The grids are copied back only when the dialog reports a change in
                            ' the window data.
                            If languageWindow.dataGridWindowChanged Then
                                BusyMgnt.Busy("Storing Window's labels: " & formName, False, False)
                                If Not StoreLabelsForm(languageWindow, theCountry, formName, False) Then
                                    logIt("Unable to record Form data from: " & theCountry & "\" & formName, displayErr, False)
                                End If
                            End If

                            BusyMgnt.Busy("Recording Labels and Messages...", False, False)
                            ' The write result becomes the return value, and it is logged on the
                            ' next line.
                            DisplayLabelForm = WriteFormToFile(formName, False, False)
                            logIt("Labels and Messages are recorded: " & DisplayLabelForm, False, False)
                        End If
                    End If
                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- display Labels' Form: " & formName & "|" & ex.Message, displayErr, False)
            Finally

                ' Logging, disposal and NotBusy run on every path, including an early Exit Try.
                logIt("Closing Labels and Messages editor.", False, False)
                If languageWindow IsNot Nothing Then languageWindow.Dispose()
                languageWindow = Nothing
                BusyMgnt.NotBusy(False)
            End Try

        End Function

#End Region
#Region "Push Form labels into a windows object"

        ' From a country and a form name, push the data into a GUI
        ' The GUI is not modal
        Public Function PushLabelsFormToWindow(ByRef theLanguageWindow As LanguageDialog, theCountry As String, formName As String,
                                               Optional removeEmptyRow As Boolean = False,
                                               Optional displayErr As Boolean = False,
                                               Optional CheckReadOnlyRow As Boolean = True) As Boolean
            ' Returns the result of the control push; the message push result is not used.
            PushLabelsFormToWindow = False

            Try
                ' The tooltip is cleared before the check, so a failed check does not leave the
                ' date of a previously shown form.
                theLanguageWindow.TabPageWindow.ToolTipText = Nothing
                If Not CheckCountryAndForm(theCountry, formName, False, displayErr) Then
                    logIt("Unable to push Form value: " & theCountry & "\" & formName, displayErr, False)
                    Exit Try
                End If

                Dim theLabelForm As LabelControl = Me._LabelsByCountry(theCountry).formList(formName)

                If Not theLabelForm Is Nothing Then
                    ' The page tooltip shows the form's Changed date as a long date string.
                    theLanguageWindow.TabPageWindow.ToolTipText = Me._LabelsByCountry(theCountry).formList(formName).Changed.ToLongDateString

                    ' set the window's title
                    theLanguageWindow.WindowTitle.Text = theLabelForm.Label(True)

                    ' send the messages
                    PushMessagesFormToWindow(theLanguageWindow, theCountry, formName, removeEmptyRow, displayErr)

                    ' send the controls
                    PushLabelsFormToWindow = PushControlsFormToWindow(theLanguageWindow, theCountry, formName, removeEmptyRow, displayErr, CheckReadOnlyRow)

                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- unable to push Form labels to tables from: " & theCountry & "\" & formName & "|" & ex.Message, displayErr, False)
            End Try
        End Function

        ''' <summary>
        ''' Replaces the rows of the message grid with the stored messages of one form. Returns True
        ''' once the grid is rebuilt, even when the form has no message.
        ''' </summary>
        Public Function PushMessagesFormToWindow(ByRef theLanguageWindow As LanguageDialog, theCountry As String, formName As String,
                                                Optional removeEmptyRow As Boolean = False, Optional displayErr As Boolean = False) As Boolean
            PushMessagesFormToWindow = False
            Try
                If Not CheckCountryAndForm(theCountry, formName, False, displayErr) Then
                    logIt("Unable to push Form value: " & theCountry & "\" & formName, displayErr, False)
                    Exit Try
                End If

                ' Here the tooltip is cleared only after the check passes, so a failed check
                ' leaves the previous tooltip in place.
                theLanguageWindow.TabPageMessage.ToolTipText = Nothing
                Dim theLabelForm As LabelControl = Me._LabelsByCountry(theCountry).formList(formName)
                If Not theLabelForm Is Nothing Then
                    theLanguageWindow.TabPageMessage.ToolTipText = theLabelForm.theMessageListChanged.ToLongDateString

                    ' Clean the messages
                    theLanguageWindow.DataGridMessage.Rows.Clear()
                    If theLabelForm.theMessageList.Count > 0 Then
                        ' One two-element array (key, text) is reused for every row, because
                        ' Rows.Add copies the values into the new row's cells.
                        Dim theValue(1) As String
                        For Each theIndex As Integer In theLabelForm.theMessageList.Keys
                            ' Keys of 0 or less are not shown, matching the store side, which
                            ' never records them.
                            If CInt(theIndex.ToString) > 0 Then
                                theValue(0) = theIndex.ToString
                                theValue(1) = theLabelForm.theMessageList.Item(theIndex)
                                theLanguageWindow.DataGridMessage.Rows.Add(theValue)
                            End If
                        Next
                    End If
                    PushMessagesFormToWindow = True
                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- unable to push Form messages to table from: " & theCountry & "\" & formName & "|" & ex.Message, displayErr, False)
            End Try
        End Function

        ' Fill the codes structures, if present, using the classification from controls
        ' CheckReadOnlyRow = false indicates labels from controls won't be checked 
        Public Function PushControlsFormToWindow(ByRef theLanguageWindow As LanguageDialog, theCountry As String, formName As String,
                                                 Optional removeEmptyRow As Boolean = False, Optional displayErr As Boolean = False,
                                                 Optional CheckReadOnlyRow As Boolean = True) As Boolean
            ' Rebuilds the control grid from the stored control labels and tips of one form, one
            ' row per control name (name, label, tip). With removeEmptyRow, controls whose label
            ' and tip are both empty are dropped from the grid and also from the stored lists.
            PushControlsFormToWindow = False
            Try
                If Not CheckCountryAndForm(theCountry, formName, False, displayErr) Then
                    logIt("Unable to push Form control values: " & theCountry & "\" & formName, displayErr, False)
                    Exit Try
                End If

                ' As with the message page, the tooltip is cleared only after the check and then
                ' set to the change date of the control list.
                theLanguageWindow.TabPageControl.ToolTipText = Nothing
                Dim theLabelForm As LabelControl = Me._LabelsByCountry(theCountry).formList(formName)
                If theLabelForm IsNot Nothing Then
                    theLanguageWindow.TabPageControl.ToolTipText = theLabelForm.theControlListChanged.ToLongDateString

                    ' Send control value
                    Dim theValue(2) As String
                    Dim theCurrentControl As String = Nothing
                    theLanguageWindow.DataGridControl.Rows.Clear()
                    ' With no columns defined the grid stays empty and nothing is removed, yet the
                    ' function still returns True.
                    If theLanguageWindow.DataGridControl.ColumnCount > 0 Then
                        ' Empty controls are collected first and removed after the loop, because
                        ' removing keys from a dictionary while a For Each walks its Keys throws.
                        Dim theDeletedRow As New Collection()
                        Dim theRowIndex As Integer = 0
                        For Each theCurrentControl In theLabelForm.theControlList.Keys
                            theValue(0) = theCurrentControl
                            theValue(1) = theLabelForm.theControlList.Item(theCurrentControl)
                            theValue(2) = Nothing
                            ' A control with a label but no tip gets Nothing in the tip column.
                            If theLabelForm.theTipList.ContainsKey(theCurrentControl) Then
                                theValue(2) = theLabelForm.theTipList.Item(theCurrentControl)
                            End If

                            ' Records deleted rows if label & tip are empty
                            If removeEmptyRow AndAlso (Len(theValue(1)) <= 0 And Len(theValue(2)) <= 0) Then
                                ' Example: control "btnOk" with label "" and no tip, with
                                ' removeEmptyRow True, gets no row and is queued here;
                                ' Len(Nothing) is 0, so a missing tip counts as empty.
                                theDeletedRow.Add(theCurrentControl)
                            Else
                                theRowIndex = theLanguageWindow.DataGridControl.Rows.Add(theValue)
                                ' With CheckReadOnlyRow, a row whose control name is in
                                ' readOnlyControlLIst is locked so the user cannot edit it.
                                If CheckReadOnlyRow AndAlso ListMgnt.ListExistString(readOnlyControlLIst,
                                                              theLanguageWindow.DataGridControl.Rows.Item(theRowIndex).Cells(0).Value.ToString, True) Then
                                    theLanguageWindow.DataGridControl.Rows.Item(theRowIndex).ReadOnly = True
                                End If
                            End If
                        Next

                        'Remove empty rows
                        If theDeletedRow.Count > 0 Then
                            For Each theCurrentControl In theDeletedRow
                                ' These removals change the LabelControl lists in memory, not just
                                ' the grid.
                                If theLabelForm.theControlList.ContainsKey(theCurrentControl) Then theLabelForm.theControlList.Remove(theCurrentControl)
                                If theLabelForm.theTipList.ContainsKey(theCurrentControl) Then theLabelForm.theTipList.Remove(theCurrentControl)
                            Next
                            theDeletedRow.Clear()
                        End If
                        theDeletedRow = Nothing
                    End If

                    PushControlsFormToWindow = True
                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- unable to push Form controls/tips to table from: " & theCountry & "\" & formName & "|" & ex.Message, displayErr, False)
            End Try
        End Function

        ''' <summary>
        ''' Copies the dialog back into one form: the title every time, and messages, control labels
        ''' and tips only when the window grids were changed. Returns True once the copy finishes,
        ''' and False on a failed check, a missing window or an exception.
        ''' </summary>
        Public Function StoreLabelsForm(theLanguageWindow As LanguageDialog, theCountry As String, formName As String, Optional displayErr As Boolean = False) As Boolean
            StoreLabelsForm = False

            Try
                If Not CheckCountryAndForm(theCountry, formName, False, False) Then
                    addError("Unable to process labels from: [" & theCountry & "][" & formName & "]", displayErr, False)
                    Exit Try
                End If

                If Not theLanguageWindow Is Nothing Then
                    Dim theControl As String = Nothing
                    Dim theValue As String = Nothing

                    Dim theForm As LabelControl = _LabelsByCountry.Item(theCountry).formList.Item(formName)
                    ' The title is stored even when the grids were not changed.
                    theForm.Label(True) = theLanguageWindow.WindowTitle.Text

                    If theLanguageWindow.dataGridWindowChanged Then
                        ' Messages follow the same rules as the application grid: keys of 0 or
                        ' less and blank rows are skipped, and a repeated key throws on Add and is
                        ' caught below.
                        theForm.theMessageList.Clear()
                        For Each theRowM As DataGridViewRow In theLanguageWindow.DataGridMessage.Rows
                            If CInt(theRowM.Cells(0).Value) > 0 Then
                                theForm.theMessageList.Add(CInt(theRowM.Cells(0).Value), CStr(theRowM.Cells(1).Value))
                            End If
                        Next
                        ' The change stamps are set only after the lists are rebuilt.
                        theForm.theMessageListChanged = Now

                        ' Both control lists are emptied and rebuilt from the grid, so rows the
                        ' user deleted disappear from the stored data.
                        theForm.theControlList.Clear()
                        theForm.theTipList.Clear()
                        For Each theRow As DataGridViewRow In theLanguageWindow.DataGridControl.Rows
                            ' The placeholder row for new input holds no data and is skipped.
                            If theRow.IsNewRow Then Continue For
                            ' Cells are visited in column order, so column 0 sets theControl
                            ' before columns 1 and 2 use it.
                            For Each theCell As DataGridViewCell In theRow.Cells
                                theValue = CStr(theLanguageWindow.DataGridControl.Rows.Item(theCell.RowIndex).Cells(theCell.ColumnIndex).Value)
                                Select Case theCell.ColumnIndex
                                    Case Is = 0
                                        theControl = theValue

                                    Case Is = 1       ' keep labels from column 2
                                        If Not theForm.theControlList.ContainsKey(theControl) Then
                                            ' A new control is stored only with a non-empty label.
                                            ' If the same name appears again in the grid, the
                                            ' later row overwrites the label, even with an empty
                                            ' value.
                                            If Len(theValue) > 0 Then theForm.theControlList.Add(theControl, theValue)
                                        Else
                                            theForm.theControlList.Item(theControl) = theValue
                                        End If

                                    Case Is = 2       ' keep tool tips from column 3
                                        'Added to catch empty tooltips without labels
                                        If Not theForm.theTipList.ContainsKey(theControl) Then
                                            If Len(theValue) > 0 Then
                                                ' A tip without a label still gets a control entry
                                                ' with a Nothing label. Example: row ("lblName", "",
                                                ' "Enter name") stores lblName with Nothing in
                                                ' theControlList and "Enter name" in theTipList,
                                                ' while row ("lblX", "", "") stores nothing.
                                                If Not theForm.theControlList.ContainsKey(theControl) Then
                                                    theForm.theControlList.Add(theControl, Nothing)
                                                End If
                                                theForm.theTipList.Add(theControl, theValue)
                                            End If
                                        Else
                                            ' A name already holding a tip from an earlier row is
                                            ' overwritten, even by an empty value.
                                            theForm.theTipList.Item(theControl) = theValue
                                        End If
                                End Select
                            Next
                        Next
                        ' Both stamps get the same moment, since controls and tips are rebuilt
                        ' together.
                        theForm.theControlListChanged = Now
                        theForm.theTipListChanged = Now
                    End If

                    StoreLabelsForm = True
                Else
                    addError("Unable to keep data from empty Form: " & theCountry & "\" & formName, displayErr, False)
                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- unable to record Form labels from: " & theCountry & "\" & formName & "|" & ex.Message, displayErr, False)
            End Try
        End Function

#End Region
#Region "Displays known class labels, tips seeking country and class matching"
        ' ----------------------------------------------------------------------------------- 
        ' Display a Class labels, tips seeking country and class matching  
        ' ----------------------------------------------------------------------------------- 
        Public Function DisplayLabelClass(className As String, Optional countryName As String = Nothing, Optional allowAddMsg As Boolean = False) As Boolean

            ' Returns True only when the dialog closes with OK, the final country and class pass
            ' the check, and the write call has been made.
            DisplayLabelClass = False
            Dim languageWindow As LanguageDialog = Nothing
            Try
                ' An empty or Nothing className is not special here; CheckCountryAndClass decides
                ' whether it exists.
                Dim theCountry As String = IIf(Len(countryName) > 0, countryName, Me._currentCountry)
                If Not CheckCountryAndClass(theCountry, className, False, False) Then
                    logIt("Unable to display Class value from: " & theCountry & "\" & className, False, False)
                    Exit Try
                End If

                ' If the class entry is Nothing, no dialog is opened and the function returns
                ' False.
                Dim theForm As LabelClass = Me._LabelsByCountry.Item(theCountry).classList.Item(className)
                If Not theForm Is Nothing Then
                    languageWindow = New LanguageDialog(Me, logActivity, False)

                    'Hides Application, Window for not messing with data @ class or application level using the display
                    languageWindow.TabDatabase.TabPages.RemoveByKey("TabPageApplication")
                    languageWindow.TabDatabase.TabPages.RemoveByKey("TabPageWindow")

                    languageWindow.Text &= " : " & className
                    ' The add setting does not last: PushLabelsClassToWindow, called below, sets
                    ' AllowUserToAddRows to False, so only row deletion follows allowAddMsg.
                    languageWindow.DataGridClass.AllowUserToAddRows = allowAddMsg
                    languageWindow.DataGridClass.AllowUserToDeleteRows = allowAddMsg

                    'Remove capability to set/display a specific class
                    languageWindow.ClassNameLabel.Visible = False
                    ' The class selector is hidden, so this editor stays on the one class.
                    languageWindow.ClassList.Visible = False
                    languageWindow.ClassNameLabelCount.Visible = False
                    languageWindow.ButtonDeleteClass.Visible = False
                    ' Disable the main button config
                    languageWindow.DisableMainButton(False)

                    With languageWindow
                        ' As in the form editor, the country combo allows picking another country,
                        ' and that change is handled after OK.
                        VbGUImgnt.SetComboFromColl(.CountryList, GetCountries(), theCountry, Nothing)
                    End With

                    ' The grid is filled before the dialog is shown, with errors not displayed and
                    ' the class title overwritten.
                    PushLabelsClassToWindow(languageWindow, theCountry, className, False, True)

                    If languageWindow.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                        ' Update the country with the GUI's country field value when the country changed
                        If Not languageWindow.CountryList.Text = theCountry Then
                            ' A failed Rename is only logged, and the code goes on with the
                            ' country picked in the dialog.
                            If Not Rename(theCountry, languageWindow.CountryList.Text) Then
                                logIt("Unable to rename duplicated country: " & theCountry & "=" & languageWindow.CountryList.Text, False, False)
                            End If
                        End If

                        theCountry = languageWindow.CountryList.Text
                        ' Title and note are written for the final country on every OK, whatever
                        ' the class grid contains.
                        If CheckCountryAndClass(theCountry, className, True, True) Then
                            Me._LabelsByCountry.Item(theCountry).Title(True) = languageWindow.CountryTitle.Text
                            Me._LabelsByCountry.Item(theCountry).Information(True) = languageWindow.CountryNote.Text

                            ' The class grid is copied back only when the dialog reports a change
                            ' in it.
                            If languageWindow.dataGridClassChanged Then
                                If Not StoreLabelsClass(languageWindow, theCountry, className, False) Then
                                    logIt("Unable to record Class data from: " & theCountry & "\" & className, False, False)
                                End If
                            End If

                            ' Unlike the form editor, which writes only its form, this path writes
                            ' all language data to file.
                            logIt("Writing language data to original file.", False, False)
                            ' Stores collection back to file after modification
                            WriteToFile(Nothing, True, False)
                            ' True is set once the write call returns; its result is not checked.
                            DisplayLabelClass = True
                        End If

                    End If
                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- display Labels' Class: " & className & "|" & ex.Message, False, False)
            Finally
                ' No busy state is set in this method, so only the dialog is disposed here.
                If languageWindow IsNot Nothing Then languageWindow.Dispose()
                languageWindow = Nothing
            End Try

        End Function
#End Region
#Region "Push Class labels into a windows object"

        ' From a classification label list, add into the language object all properties
        Public Function PushLabelsClassToWindow(ByRef theLanguageWindow As LanguageDialog, theCountry As String, className As String,
                                                Optional displayErr As Boolean = False, Optional setTitleClass As Boolean = True) As Boolean
            ' Fills the class message grid from the stored messages of one class and, if
            ' setTitleClass, its title. Returns True once the grid is rebuilt, even when the class
            ' has no message.
            PushLabelsClassToWindow = False

            Try
                If Not CheckCountryAndClass(theCountry, className, False, displayErr) Then
                    logIt("Unable to push Class value: " & theCountry & "\" & className, displayErr, False)
                    Exit Try
                End If

                ' The tooltip is cleared only after the check passes, then set to the change date
                ' of the class messages.
                theLanguageWindow.TabPageClass.ToolTipText = Nothing
                Dim theLabelClass As LabelClass = Me._LabelsByCountry(theCountry).classList(className)
                ' Adding rows is turned off on every call, whatever was set before, even when the
                ' class entry is Nothing.
                theLanguageWindow.DataGridClass.AllowUserToAddRows = False
                If Not theLabelClass Is Nothing Then

                    theLanguageWindow.TabPageClass.ToolTipText = theLabelClass.theMessageListChanged.ToLongDateString
                    ' set the class's title
                    If setTitleClass Then theLanguageWindow.ClassTitle.Text = theLabelClass.Label(True)

                    ' Clean the messages
                    theLanguageWindow.DataGridClass.Rows.Clear()

                    ' Each row is built from a two-element array (key, text) reused across rows,
                    ' since Rows.Add copies the values.
                    If theLabelClass.theMessageList.Count > 0 Then
                        ' send the messages
                        Dim theValue(1) As String
                        For Each theIndex As Integer In theLabelClass.theMessageList.Keys
                            ' As with form messages, keys of 0 or less are not shown.
                            If CInt(theIndex.ToString) > 0 Then
                                theValue(0) = theIndex.ToString
                                theValue(1) = theLabelClass.theMessageList.Item(theIndex)
                                theLanguageWindow.DataGridClass.Rows.Add(theValue)
                            End If
                        Next
                    End If

                    ' The result is True even when the class has no message and the grid stays
                    ' empty.
                    PushLabelsClassToWindow = True
                End If

            Catch ex As Exception
                addError(Me.InfoLabel & "- unable to push Class labels to tables from: " & theCountry & "\" & className & "|" & ex.Message, displayErr, False)
            End Try
        End Function

#End Region

    End Class

End Module
