' Event handlers for the country (language) part of the language dialog: renaming, switching to or
' creating a country, deleting, XML export and import, merging another language database, Bing
' language choice, closing with OK or Cancel, and refreshing the label counters. They share the
' form's theLanguageDB and four dirty flags (dataLanguageChanged, dataGridApplicationChanged,
' dataGridWindowChanged, dataGridClassChanged). Editing handlers set a flag and enable
' ButtonRecord, and the Record, Cancel and ChangeCountry handlers read the flags or the Apply
' buttons before they let the dialog close or move on. Most handlers bracket their work with
' BusyMgnt.Busy and NotBusy and send exceptions to ErrorListMgnt.addError rather than rethrowing.
' Changing a per-country counter label fires its TextChanged handler, which recomputes the
' matching all-countries label from theLanguageDB.
Imports System.IO
Imports ControlTabLess
Imports XmlDataMgnt
Imports LanguageMgnt
Imports BingWRMgnt
Imports FileMgnt
Imports WordsRightMgnt

Partial Public Class LanguageDialog
    Inherits Form

#Region "Business Language Properties"

    '************************************************************
    '* Language -  Business Management
    '************************************************************
    Private Sub ButtonRenameCountry_Click(sender As Object, e As EventArgs) Handles ButtonRenameCountry.Click
        ' The outer Finally runs NotBusy on every exit, including paths where Busy was never
        ' called.
        Try
            Dim theCountry As String

            Try
                If CountryList.Text.Length > 0 Then
                    ' The text dialog opens prefilled with the current name, so its result is
                    ' compared with that name below.
                    theCountry = DialogMgnt.DialogText(Nothing, Nothing, CountryList.Text, False, Nothing, True, False, False)
                    ' Len of Nothing is 0 in VB, so a cancelled dialog, an empty entry or an
                    ' unchanged name all skip the rename.
                    If Len(theCountry) > 0 And (theCountry <> CountryList.Text) Then
                        BusyMgnt.Busy("Rename label Language to new one: " & CountryList.Text & " > " & theCountry)
                        ' The rename only proceeds when the new name is not already a country in
                        ' the database. Otherwise nothing happens and no message is shown.
                        If theLanguageDB.CheckCountry(theCountry) = False Then
                            If theLanguageDB.Rename(CountryList.Text, theCountry) Then
                                ' The new item is added before the old one is removed.
                                ' CountryList.Text still holds the old name at that point, so the
                                ' Remove call must come before Text is reassigned.
                                If Not CountryList.Items.Contains(theCountry) Then
                                    CountryList.Items.Add(theCountry)
                                End If
                                CountryList.Items.Remove(CountryList.Text)
                                CountryList.Text = theCountry
                                ' Setting the flag makes Cancel ask for confirmation, and enabling
                                ' Record lets the rename be saved.
                                dataLanguageChanged = True
                                ButtonRecord.Enabled = True
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.addError("LanguageDialog- unable to rename the current language: " & CountryDisplay.Text & "|" & ex.Message, True)
            End Try
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonChangeCountry_Click(sender As Object, e As EventArgs) Handles ButtonChangeCountry.Click
        Try
            Dim theCountry As String

            Try
                ' Pending edits in any of the four areas require confirmation first. Any answer
                ' other than Yes leaves without switching. The Finally below still resets the busy
                ' state.
                If dataLanguageChanged Or dataGridApplicationChanged Or dataGridWindowChanged Or dataGridClassChanged Then
                    If DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 1), Nothing, MsgBoxStyle.YesNoCancel) <> vbYes Then
                        Exit Sub
                    End If
                    Call DisableMainButton(ButtonRecord.Enabled)
                End If
                ' The list offers the database's countries with the current one preselected. A
                ' name that CheckCountry does not find is treated as a new country below.
                theCountry = DialogMgnt.DialogList(GetFormMessage(Me.Name, 2), theLanguageDB.GetCountries, CStr(Nothing), CountryList.Text)
                If Len(theCountry) > 0 Then
                    ' An unknown name opens a three-way choice: clone the current country, rename
                    ' it, or add the country for the form selected in WindowList.
                    If theLanguageDB.CheckCountry(theCountry) = False Then
                        Dim theActionCollection As New Collection
                        Dim theResponse As Integer

                        theActionCollection.Add(GetFormMessage(Me.Name, 3)) ' Clone current language to new one
                        theActionCollection.Add(GetFormMessage(Me.Name, 4))
                        theActionCollection.Add(GetFormMessage(Me.Name, 5))
                        theResponse = DialogMgnt.DialogChoice(GetFormMessage(Me.Name, 6) & theCountry, theActionCollection)
                        ' The choice is 1-based and follows the order of the Add calls above. Any
                        ' other value, such as a dismissed dialog, exits. Each failed action is
                        ' logged and exits before the database file is written.
                        Select Case theResponse
                            Case 1
                                If theLanguageDB.Clone(CountryList.Text, theCountry) = False Then
                                    logIt("Unable to clone language messages to new one: " & theCountry, False, True)
                                    Exit Sub
                                End If
                            Case 2
                                If theLanguageDB.Rename(CountryList.Text, theCountry) = False Then
                                    logIt("Unable to rename language title to new one: " & theCountry, False, True)
                                    Exit Sub
                                End If
                                ' Only the rename removes the old entry. After a clone or an add,
                                ' both names stay in the list.
                                CountryList.Items.Remove(CountryList.Text)
                            Case 3
                                If theLanguageDB.CheckCountryAndForm(theCountry, WindowList.Text) = False Then
                                    logIt("Unable to push country adding with Form: " & WindowList.Text, False, True)
                                    Exit Sub
                                End If
                            Case Else
                                Exit Sub
                        End Select
                        ' The whole database is written after any successful action. The main
                        ' buttons are re-enabled only when the write succeeds. The new name is
                        ' added to the list either way.
                        If Not theLanguageDB.WriteToFile() Then
                            logIt("Error on writing data to file: " & theCountry)
                        Else
                            DisableMainButton(False)
                        End If
                        CountryList.Items.Add(theCountry)
                    End If

                    ' ButtonSetCountry is enabled only when the chosen country is not already the
                    ' active one. Picking the current country disables it.
                    If theCountry <> theLanguageDB.currentCountry Then
                        ButtonSetCountry.Enabled = True
                    Else
                        ButtonSetCountry.Enabled = False
                    End If
                    CountryList.Text = theCountry
                End If
            Catch ex As Exception
                ErrorListMgnt.addError("LanguageDialog- unable to display language list: " & CountryList.Text & "|" & ex.Message)
            End Try
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonDeleteCountry_Click(sender As Object, e As EventArgs) Handles ButtonDeleteCountry.Click
        Try
            ' The confirmation text ends with the country name in upper case.
            If DialogMgnt.DialogTrueFalse(GetFormMessage(Me.Name, 10) & "[BR][BR][TAB]" & CountryList.Text.ToUpper()) Then
                ' A failed delete is only logged. The code after this If still runs, so the list
                ' still falls back to "France" and is marked changed.
                If theLanguageDB.DeleteCountry(CountryList.Text) = False Then
                    logIt("Deleting Language operation failed: " & CountryList.Text, True)
                Else
                    BusyMgnt.Busy()
                    ' Deleting the active country makes "France" the active one, and the user is
                    ' told with a message.
                    If theLanguageDB.currentCountry = CountryList.Text Then
                        theLanguageDB.SetCountryUsing("France", True)
                        DialogMgnt.DialogMessage(GetFormMessage(Me.Name, 11))
                    End If
                    CountryList.Items.Remove(CountryList.Text)
                End If
                ' "France" is added to the list if missing, so the assignment below always selects
                ' an existing item.
                If Not CountryList.Items.Contains("France") Then
                    CountryList.Items.Add("France")
                End If
                CountryList.Text = "France"
                dataLanguageChanged = True
                ButtonRecord.Enabled = True
                ' NotBusy is called only on this path. The Catch below does not reset the busy
                ' state.
                BusyMgnt.NotBusy()
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- unable to delete language: " & CountryList.Text & "|" & ex.Message, True)
        End Try
    End Sub

    Private Sub ButtonExportCountry_Click(sender As Object, e As EventArgs) Handles ButtonExportCountry.Click
        Dim theLanguageMgnt As XmlMgnt = Nothing

        Try
            Dim theFileName As String     ' Local file name

            ' The save dialog proposes a file named after the displayed country, e.g.
            ' "English.xml".
            theFileName = DialogMgnt.DialogFileSave(GetMessage(24), "xml", CountryDisplay.Text & ".xml", GetMessage(5), Nothing, True)
            If Len(theFileName) > 0 Then
                ' An existing file at the chosen path is deleted first, so XmlMgnt is created on a
                ' path with no previous file and a "Root" element.
                If File.Exists(theFileName) Then
                    FileIO.FileSystem.DeleteFile(theFileName)
                End If
                theLanguageMgnt = New XmlMgnt(theFileName, True, Nothing, "Root", logActivity)
                ' The XML document is saved only when filling it from the displayed country
                ' succeeds. Fill failures and save failures are reported with different messages.
                If theLanguageDB.InitCountryToXML(CountryDisplay.Text, theLanguageMgnt) Then
                    If Not theLanguageMgnt.SaveIt(True) Then
                        ErrorListMgnt.addError("Error on current language record: " & CountryDisplay.Text & "|LanguageDialog", True)
                    End If
                Else
                    ErrorListMgnt.addError("Error on export initialization from current language: " & CountryDisplay.Text & "|LanguageDialog", True)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- unable to export language: " & CountryDisplay.Text & "|" & ex.Message, True)
        Finally
            ' The reference is dropped whether or not the export succeeded.
            theLanguageMgnt = Nothing
        End Try
    End Sub

    Private Sub ButtonImportCountry_Click(sender As Object, e As EventArgs) Handles ButtonImportCountry.Click
        Dim theLanguageMgnt As XmlMgnt = Nothing

        Try
            Dim theFileName As String      ' Local file name
            Dim theCount As Integer
            Dim theLanguage As String

            theFileName = DialogMgnt.DialogFileOpen(GetMessage(24), "xml", CountryDisplay.Text & ".xml", GetMessage(10), Nothing, False, False, True, True)
            If Len(theFileName) > 0 Then
                theLanguageMgnt = New XmlMgnt(theFileName, True, Nothing, "Root", logActivity)
                If theLanguageMgnt Is Nothing Then
                    ErrorListMgnt.addError("LanguageDialog- unable to allocate new Xml object." & "|" & theFileName, True)
                    Exit Sub
                End If

                ' The file must contain a node named after the displayed country. For example,
                ' importing "English" needs /Root/English, and a count of 0 or less shows a
                ' message and stops before anything is changed.
                If theLanguageMgnt.isPathExist("/Root/" & CountryDisplay.Text) <= 0 Then
                    DialogMgnt.DialogMessage(GetFormMessage(Me.Name, 21) & vbCrLf & vbTab & vbTab & CountryDisplay.Text)
                    Exit Sub
                End If

                ' The all-countries total is captured before the import. It is compared afterwards
                ' to decide whether the data really changed.
                theCount = LabelNbTotalAll.Text
                ' The user picks the target country name, prefilled with the displayed one.
                ' Nothing means cancelled. An empty string still runs the import but skips the
                ' list update below.
                theLanguage = DialogMgnt.DialogText(GetMessage(1), Nothing, CountryDisplay.Text, False, Nothing, True)
                If theLanguage Is Nothing Then Exit Sub
                BusyMgnt.Busy("Import... " & CountryDisplay.Text)
                ' The labels are read from the file's node for the displayed country and stored
                ' under the name just chosen.
                If theLanguageDB.InitCountryFromXml(CountryDisplay.Text, theLanguageMgnt, theLanguage) = False Then
                    ErrorListMgnt.addError("Error on importing from current language: " & CountryDisplay.Text & "|LanguageDialog", True)
                Else
                    If theLanguage.Length > 0 Then
                        ' Clearing CountryDisplay first makes the later assignment a real text
                        ' change, so its TextChanged handling runs again even when the name is the
                        ' same.
                        CountryDisplay.Text = Nothing
                        If Not CountryList.Items.Contains(theLanguage) Then
                            CountryList.Items.Add(theLanguage)
                            CountryList.Text = theLanguage
                        Else
                            CountryDisplay.Text = CountryList.Text
                        End If
                        ' LabelNbTotalAll is rewritten by LabelNbTotal_TextChanged whenever the
                        ' per-country total changes. For example, a total that went from 120 to
                        ' 135 marks the language data as changed. An unchanged total leaves the
                        ' flag alone, but Record is still enabled.
                        If CInt(LabelNbTotalAll.Text) <> theCount Then
                            dataLanguageChanged = True
                        End If
                        ButtonRecord.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- unable to import language: " & CountryDisplay.Text & "|" & ex.Message, True)
        Finally
            theLanguageMgnt = Nothing
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonMergeDatabase_Click(sender As Object, e As EventArgs) Handles ButtonMergeDatabase.Click
        Dim theMergeDialog As LanguageMergeDialog = Nothing
        Dim theMergeDB As Language = Nothing

        Try
            Dim theMergeCount As Integer
            Dim theMergeCountry As String

            theMergeDialog = New LanguageMergeDialog(logActivity)
            ' The merge runs only when the user confirms the merge dialog with OK.
            If theMergeDialog IsNot Nothing AndAlso theMergeDialog.ShowDialog() = DialogResult.OK Then
                BusyMgnt.Busy("Import... " & theMergeDialog.DatabaseMergeFileText.Text)
                theMergeDB = New Language(theMergeDialog.DatabaseMergeFileText.Text, Nothing, logActivity)
                If theMergeDB Is Nothing Then
                    ErrorListMgnt.addError("LanguageDialog- unable to allocate language database." & "|" & theMergeDialog.DatabaseMergeFileText.Text)
                    Exit Sub
                End If
                theMergeCount = 0
                ' Every country in the source database is merged into theLanguageDB. The
                ' per-country counts returned by Merge are summed: 3 labels from one country and 5
                ' from another report 8. The three check boxes set Merge's options.
                For Each theMergeCountry In theMergeDB.GetCountries
                    theMergeCount += theLanguageDB.Merge(theMergeDB, theMergeCountry, theMergeDialog.CheckRecentMergeAll.Checked, Nothing, theMergeDialog.CheckMergeAll.Checked, theMergeDialog.CheckReplaceTitleDescription.Checked)
                    ' The busy text shows the running total after each country.
                    BusyMgnt.Busy("Labels Import [" & theMergeCountry & "] : " & theMergeCount)
                Next
                logIt("Merged Label Number: " & theMergeCount)
                ' Clearing and then reassigning CountryDisplay from the selected list item forces
                ' the display to refresh with the merged labels. If no item is selected,
                ' SelectedItem is Nothing and the exception goes to the Catch.
                CountryDisplay.Text = Nothing
                CountryDisplay.Text = CountryList.SelectedItem.ToString
                ButtonRecord.Enabled = True

                ' After merging, the Info tab is shown.
                TabDatabase.SelectedTab = TabPageInfo
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- merging database operation failed." & "|" & ex.Message, True)
        Finally
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' on every exit.
            If theMergeDialog IsNot Nothing Then theMergeDialog.Dispose()
            theMergeDialog = Nothing
            theMergeDB = Nothing
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonBingConfigurationCountry_ButtonClick(sender As Object, e As EventArgs) Handles ButtonBingConfigurationCountry.ButtonClick
        Try
            BingMgnt.BingConfiguration()
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- configuring Bing Translator operation failed." & "|" & ex.Message, False)
        End Try
    End Sub

    Private Sub ButtonBingConfigurationCountrySource_Click(sender As Object, e As EventArgs) Handles ButtonBingConfigurationCountrySource.Click
        Try
            Dim theSelectedLanguage As String                ' Local language selected

            theSelectedLanguage = BingMgnt.SelectSourceLanguage(GetFormMessage(Me.Name, 2))
            If Len(theSelectedLanguage) > 0 Then
                ' The part of the caption before the colon is kept, and the selection is appended
                ' in upper case. For example, "Source: FR..." becomes "Source: EN..." after
                ' choosing "en".
                ButtonBingConfigurationCountrySource.Text = StringMgnt.StrBefore(ButtonBingConfigurationCountrySource.Text, ":") & ": " & theSelectedLanguage.ToUpper & "..."
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- selecting Bing source language operation failed|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonBingConfigurationCountryDestination_Click(sender As Object, e As EventArgs) Handles ButtonBingConfigurationCountryDestination.Click
        Try
            Dim theSelectedLanguage As String                ' Local language selected

            theSelectedLanguage = BingMgnt.SelectDestinationLanguage(GetFormMessage(Me.Name, 2))
            If Len(theSelectedLanguage) > 0 Then
                ' Same caption rebuild as the source button, applied to the destination caption.
                ButtonBingConfigurationCountryDestination.Text = StringMgnt.StrBefore(ButtonBingConfigurationCountryDestination.Text, ":") & ": " & theSelectedLanguage.ToUpper & "..."
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- selecting Bing destination language operation failed|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonRecord_Click(sender As Object, e As EventArgs) Handles ButtonRecord.Click
        Try
            ' An enabled Apply button means grid edits that are not yet applied. Any answer other
            ' than Yes sets DialogResult to None, which keeps the dialog open.
            If ButtonApplyApplicationChange.Enabled Or ButtonApplyWindow.Enabled Or ButtonApplyClass.Enabled Then
                If DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 20), "Message Database", MsgBoxStyle.YesNoCancel) <> vbYes Then
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If

            Call BusyMgnt.Busy()
            Call DisableMainButton(False)
            ' Setting DialogResult to OK closes the modal dialog and tells the caller to keep the
            ' changes.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- setting Ok window operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            Dim theDoiCancel As Boolean = False

            ' The four dirty areas are checked in a fixed order: language, application grid,
            ' window grid, class grid. For each, No discards that area and continues. Yes or
            ' Cancel sets DialogResult to None and returns, so the dialog stays open.
            If dataLanguageChanged Then
                Dim theResponse As Integer

                theResponse = DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 7), Nothing, MsgBoxStyle.YesNoCancel)
                If theResponse = vbNo Then
                    dataLanguageChanged = False
                    theDoiCancel = True
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If

            End If

            If dataGridApplicationChanged Then
                Dim theResponse As Integer

                theResponse = DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 7) & vbCrLf & vbCrLf & vbTab & CountryList.Text & vbCrLf & vbTab & ToolLabelApplication.Text, Nothing, MsgBoxStyle.YesNoCancel)
                If theResponse = vbNo Then
                    dataGridApplicationChanged = False
                    theDoiCancel = True
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If

            End If

            If dataGridWindowChanged Then
                Dim theResponse As Integer

                ' The prompt names the country, the window stored in WindowList.Tag and the
                ' caption of the Window tab.
                theResponse = DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 7) & vbCrLf & vbCrLf & vbTab & CountryList.Text & " / " & WindowList.Tag.ToString & vbCrLf & vbTab & TabDatabase.TabPages("TabPageWindow").Text, Nothing, MsgBoxStyle.YesNoCancel)
                If theResponse = vbNo Then
                    dataGridWindowChanged = False
                    theDoiCancel = True
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If

            End If

            If dataGridClassChanged Then
                Dim theResponse As Integer

                ' The prompt names the country, the class stored in ClassList.Tag and the caption
                ' of the Class tab.
                theResponse = DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 7) & vbCrLf & vbCrLf & vbTab & CountryList.Text & " / " & ClassList.Tag.ToString & vbCrLf & vbTab & TabDatabase.TabPages("TabPageClass").Text, Nothing, MsgBoxStyle.YesNoCancel)
                If theResponse = vbNo Then
                    dataGridClassChanged = False
                    theDoiCancel = True
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If

            End If

            BusyMgnt.Busy()
            DisableMainButton(False)
            ' The result tells the caller whether changes were discarded. Cancel means at least
            ' one area was dropped, and No means nothing was pending. For example, an edited note
            ' answered with No gives Cancel.
            If theDoiCancel Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                Me.DialogResult = Windows.Forms.DialogResult.No
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- setting Cancel window operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonStatusError_Click(sender As Object, e As EventArgs) Handles ButtonStatusError.Click
        Try
            logIt("Ask to display error window.", False)
            ErrorListMgnt.theErrorList.Display()
            ' After the error window is shown, the button stays enabled only if stateErrorList
            ' still reports errors.
            ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- status Error displaying operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub LabelStatusInfo_DoubleClick(sender As Object, e As EventArgs) Handles LabelStatusInfo.DoubleClick
        Try
            ' An empty status text shows nothing. Otherwise the full text is shown in a message
            ' dialog.
            If Len(LabelStatusInfo.Text) > 0 Then
                DialogMgnt.DialogMessage(LabelStatusInfo.Text)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- displaying label status operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub CountryNote_TextChanged(sender As Object, e As EventArgs) Handles CountryNote.TextChanged
        Try
            ' Any edit to the note, including a programmatic Text assignment, marks the language
            ' as changed and enables both Apply and Record.
            dataLanguageChanged = True
            ButtonApplyInformationChange.Enabled = True
            ButtonRecord.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing country description operation failed: " & CountryDisplay.Text & "|" & ex.Message, True)
        End Try
    End Sub

    Private Sub LinkLanguageFile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLanguageFile.LinkClicked
        Try
            ' The link text is passed to Process.Start as a path or address to open with its
            ' default handler. Failures are logged, not rethrown.
            Process.Start(LinkLanguageFile.Text)
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- opening country file link operation failed: " & CountryDisplay.Text & "|" & ex.Message, True)
        End Try
    End Sub

    Private Sub LinkLanguageFile_TextChanged(sender As Object, e As EventArgs) Handles LinkLanguageFile.TextChanged
        Try

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- updating all count value operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub TextVersionMajor_TextChanged(sender As Object, e As EventArgs) Handles TextVersionMajor.TextChanged
        Try
            ' A non-numeric value such as "2a", or an empty one, disables Record so an invalid
            ' version cannot be saved. A numeric value marks the language as changed. Going back
            ' to a valid value does not clear the flag.
            If IsNumeric(TextVersionMajor.Text) Then
                dataLanguageChanged = True
                ButtonRecord.Enabled = True
            Else
                ButtonRecord.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Major version operation failed: " & TextVersionMajor.Text & "|" & ex.Message, True)
        End Try

    End Sub

    Private Sub TextVersionMinor_TextChanged(sender As Object, e As EventArgs) Handles TextVersionMinor.TextChanged
        Try
            If IsNumeric(TextVersionMinor.Text) Then
                dataLanguageChanged = True
                ButtonRecord.Enabled = True
            Else
                ButtonRecord.Enabled = False
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Minor version operation failed: " & TextVersionMinor.Text & "|" & ex.Message, True)
        End Try
    End Sub

    Private Sub LabelNbTotal_TextChanged(sender As Object, e As EventArgs) Handles LabelNbTotal.TextChanged
        Try
            ' Each per-country counter has a handler like this one: when its text changes, the
            ' paired all-countries label is recomputed from theLanguageDB. The refresh is skipped
            ' while theLanguageDB is Nothing.
            If theLanguageDB IsNot Nothing Then
                LabelNbTotalAll.Text = theLanguageDB.CountryAllLabelCount.ToString
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Total count value operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub LabelNbApplication_TextChanged(sender As Object, e As EventArgs) Handles LabelNbApplication.TextChanged
        Try
            If theLanguageDB IsNot Nothing Then
                ' The no-argument count fills the all-countries label. The per-country label
                ' receives the overload called with a country name, as in StoreApplicationLabel.
                LabelNbApplicationAll.Text = theLanguageDB.CountryMessageCount.ToString
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Application count value operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub LabelNbMessage_TextChanged(sender As Object, e As EventArgs) Handles LabelNbMessage.TextChanged
        Try
            If theLanguageDB IsNot Nothing Then
                LabelNbMessageAll.Text = theLanguageDB.CountryMsgFormCount.ToString
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Message count value operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub LabelNbControl_TextChanged(sender As Object, e As EventArgs) Handles LabelNbControl.TextChanged
        Try
            If theLanguageDB IsNot Nothing Then
                LabelNbControlAll.Text = theLanguageDB.CountryControlCount.ToString
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Control count value operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub LabelNbTip_TextChanged(sender As Object, e As EventArgs) Handles LabelNbTip.TextChanged
        Try
            If theLanguageDB IsNot Nothing Then
                LabelNbTipAll.Text = theLanguageDB.CountryTipCount.ToString
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Tip count value operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub LabelNbClass_TextChanged(sender As Object, e As EventArgs) Handles LabelNbClass.TextChanged
        Try
            If theLanguageDB IsNot Nothing Then
                LabelNbClassAll.Text = theLanguageDB.CountryMsgClassCount.ToString
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Class count value operation failed." & "|" & ex.Message)
        End Try
    End Sub

#End Region

#Region "No Business Functions"

    '**************************************************************************
    ' Store/ignore current modified label in application table
    ' Input Arg - askingFileStore/True when asking the store in file
    ' Output- False when not recorded
    '**************************************************************************
    Private Function StoreApplicationLabel(Optional askingFileStore As Boolean = True) As Boolean
        ' True means a country was selected and StoreLabelsApplication reported success. The
        ' counters are refreshed in both cases.
        StoreApplicationLabel = False
        Try
            ' With no country selected, nothing is stored and False is returned. The Finally still
            ' syncs the Apply button and ends the busy state.
            If Len(CountryList.Text) > 0 Then
                BusyMgnt.Busy()
                logIt("Recording Application-Label from [" & CountryDisplay.Text & "]")
                ' The whole form is passed, and the application grid edits are stored under the
                ' displayed country. Only success clears the application dirty flag.
                If theLanguageDB.StoreLabelsApplication(Me, CountryDisplay.Text) Then
                    dataGridApplicationChanged = False
                    StoreApplicationLabel = True
                    If askingFileStore Then
                        ' The file write is offered only after a successful store and only when
                        ' askingFileStore is True. DisableMainButton receives the negated write
                        ' result, so a successful write passes False.
                        If DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 9), Nothing, MsgBoxStyle.YesNoCancel) = vbYes Then
                            BusyMgnt.Busy("Writing language database to Source file...")
                            DisableMainButton(Not theLanguageDB.WriteToFile())
                        End If
                    End If
                End If
                ' Rewriting the per-country count fires LabelNbApplication_TextChanged, which also
                ' refreshes the all-countries count.
                LabelNbApplication.Text = theLanguageDB.CountryMessageCount(CountryList.Text).ToString
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- storing Application-Label operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        Finally
            ' The Apply button mirrors the dirty flag, so it stays enabled when the store failed
            ' or no country was selected.
            ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
            BusyMgnt.NotBusy()
        End Try
    End Function

    ' ***********************************************************************************************************************
    ' Enable the Application buttons
    ' ***********************************************************************************************************************
    Private Sub CheckEnableApplicationGrid()
        Try
            ' All buttons except Import start disabled, so an empty grid can still receive an
            ' import.
            ButtonSearchApplication.Enabled = False
            ButtonWRTranslateApplication.Enabled = False
            ButtonBingTranslateApplication.Enabled = False
            ButtonPreviewApplication.Enabled = False
            ButtonPrintApplication.Enabled = False
            ButtonExportApplication.Enabled = False
            ButtonImportApplication.Enabled = True

            ' RowCount minus one must be at least 1 for the other buttons to turn on. A RowCount
            ' of 0 or 1 keeps them off, and 2 enables them.
            If (DataGridApplication.RowCount - 1) <= 0 Then
                Exit Sub
            End If

            ButtonSearchApplication.Enabled = True
            ButtonWRTranslateApplication.Enabled = True
            ButtonBingTranslateApplication.Enabled = True
            ButtonPreviewApplication.Enabled = True
            ButtonPrintApplication.Enabled = True
            ButtonExportApplication.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- enabling Application Buttons operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonSearchApplication_ButtonClick(sender As Object, e As EventArgs) Handles ButtonSearchApplication.ButtonClick
        Try
            ' The search runs on the application grid, with the tab caption passed as its title
            ' argument.
            SimpleSearch(DataGridApplication, -1, TabPageApplication.Text)

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- searching Application label operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
    End Sub

#End Region

End Class
