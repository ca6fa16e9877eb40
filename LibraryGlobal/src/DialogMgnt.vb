''' <summary>
''' Shows modal Windows Forms dialogs and hands the user's answer back to the caller, either as the
''' return value or through ByRef parameters. The dialogs cover file, folder, date, font, colour and
''' icon choice, message and yes/no boxes, text, login and number entry, radio, combo and check
''' lists. Almost every helper follows the same steps: create the form, fill it from the arguments,
''' call ShowDialog, read the controls only when the result is OK, then dispose in Finally.
''' Exceptions are sent to ErrorListMgnt.addError and never reach the caller, who receives the
''' initial result instead (Nothing, "", False, 0 or -1). Message texts turn the markers [BR], [TAB]
''' and the literal \n and \r\n into real control characters. The two note helpers work through the
''' clipboard, which they clear before and after use.
''' </summary>
Public Module DialogMgnt
    ''' <summary>
    ''' Source tag that logIt passes to LogEventManagement.WriteTheLog, so every log entry written
    ''' from this module carries the same label.
    ''' </summary>
    Private Const InfoLabel As String = "DlgMgt"

    ''' <summary>
    ''' Forwards a line to LogEventManagement.WriteTheLog, tagged with InfoLabel. displayIt is
    ''' passed through unchanged and the last two flags are always False. If the logger throws, the
    ''' text goes to ErrorListMgnt instead, so a logging failure never interrupts the dialog helper
    ''' that called logIt.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String, Optional displayIt As Boolean = False)
        Try
            Call LogEventManagement.WriteTheLog(theInformation,
                                                  InfoLabel,
                                                  displayIt,
                                                  False,
                                                  False)
        Catch ex As Exception
            ' The fallback entry keeps the text that could not be logged and adds the exception
            ' message after a "|" separator. It is recorded with both flags False, so it is not
            ' shown to the user.
            Call ErrorListMgnt.addError("DlgMgt- unable to log information: " _
                                        & theInformation _
                                        & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds each custom dialog once without showing it and disposes it at once. Each one is
    ''' created with logActivity and a second argument of True. The order is progress, the two date
    ''' dialogs, decimal, enter, login, double enter, file, icon, combo list, check list, radio and
    ''' finally long message. If any constructor or Dispose throws, the dialogs after it are
    ''' skipped, the error is recorded with display on, and False is returned.
    ''' </summary>
    Public Function LoadFormLabelsDialog(Optional logActivity As Boolean = False) As Boolean
        Dim theResult As Boolean = False
        Dim tmpDlg As Form

        Try
            tmpDlg = Nothing

            'Progress dialog
            tmpDlg = New ProgressDialog(0, Nothing, logActivity, True)
            ' A New expression yields an object or throws, so this test passes every time
            ' execution reaches it. Disposing right away frees the form, which is never shown.
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If

            'Date dialogs
            tmpDlg = New DialogDate(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = New DialogDateInfo(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If

            'Dialogs
            tmpDlg = New DialogDecimal(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = New DialogEnter(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = New DialogLogin(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = New DialogEnterEnter(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = New DialogEnterFile(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = New DialogIcon(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = New DialogComboList(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = New DialogListCheck(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = New DialogRadio(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If


            'Long message
            tmpDlg = New DialogLongMessage(logActivity, True)
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If

            ' The variable is reset only on the success path. By this point every dialog in the
            ' list has been built and disposed without an exception.
            tmpDlg = Nothing
            ' True is set only here, after the last dialog has been disposed. Any earlier
            ' exception leaves the result False.
            theResult = True

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- force loading Labels & Tips operation failed." _
                                        & "|" & ex.Message, True, False)
        End Try

        ' Callers can test this flag to learn whether the whole batch of constructions ran
        ' through.
        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         InsertNotesFromFile
    'DESCRIPTION:       insert note from file
    'PARAMETERS:
    'RETURNS:
    '******************************************************************************
    Public Sub InsertNotesFromFile(ByRef theTextNotes As TextBox)
        ' The filter starts as Nothing, so a failed message lookup still lets the Len test below
        ' pick the built-in text filter.
        Dim theFilter As String = Nothing
        Dim theFilename As String
        Dim theRawContent As String

        ' The request is logged before the dialog appears, with displayIt False.
        Call logIt("Ask to open file for notes insert", False)

        ' Step marker written into the error text. Each step sets it before running: 1 the file
        ' dialog, 2 reading the file, 3 and 4 preparing the clipboard, 5 pasting, 6 the final
        ' clear. For example "failed: 2|…" means that reading the chosen file threw.
        Dim theIndex As Integer = 0
        Try
            ' A localized filter is tried first. When it comes back empty, the IIf below falls
            ' back to "ASCII (*.txt)|*.txt".
            theFilter = LanguageMgnt.GetMessage(20, Nothing)
            theIndex = 1
            ' checkFile is True, so only an existing file can be picked. addAllFilesFilter adds
            ' the localized all-files entry after the text filter. If the user cancels,
            ' DialogFileOpen returns Nothing, and that value goes straight on to the read below.
            theFilename = DialogFileOpen(theFilter:=CStr(IIf(Len(theFilter) > 0, theFilter, "ASCII (*.txt)|*.txt")),
                                         theExt:="txt",
                                         defaultFilename:=".txt",
                                         theTitle:=LanguageMgnt.GetMessage(10, Nothing),
                                         initialDir:=Nothing,
                                         multiselectIt:=False,
                                         addExt:=False,
                                         checkFile:=True,
                                         addAllFilesFilter:=True)
            theIndex = 2
            ' The whole file is read as one string. This string is what ends up in the notes box.
            theRawContent = FileMgnt.GetTextFileContent(theFilename)
            theIndex = 3
            ' Clearing first makes sure nothing left from earlier clipboard content is pasted
            ' along with the file text. The user's previous clipboard content is lost.
            Clipboard.Clear()
            theIndex = 4
            ' Putting the text on the clipboard and pasting it, instead of setting Text, inserts
            ' it at the caret and replaces any selection. This keeps the rest of the notes intact.
            Clipboard.SetData(DataFormats.StringFormat, theRawContent)

            theIndex = 5
            ' The plain And evaluates both sides. GetText returns an empty string when no text is
            ' held, so an empty file leads to no paste at all.
            If Clipboard.ContainsText And Clipboard.GetText.Length > 0 Then
                'Option one: Paste from clipboard
                theTextNotes.Paste()
            End If
            ' The clipboard is cleared again after the paste, so the file content does not stay
            ' behind for later pastes.
            theIndex = 6
            Clipboard.Clear()

        Catch ex As Exception
            ' The error entry carries the step marker and is not displayed, so a failed insert
            ' stays silent for the user.
            Call ErrorListMgnt.addError("DlgMgt- file adding operation failed: " _
                                        & theIndex & "|" & ex.Message, False, False)
        End Try
    End Sub
    '******************************************************************************
    'PROCEDURE:         InsertNotesFromDate
    'DESCRIPTION:       insert note with date information
    'PARAMETERS:
    'RETURNS:
    '******************************************************************************
    Public Sub InsertNotesFromDate(ByRef theTextNotes As TextBox)
        Try
            ' The request is logged without display before the stamp is built.
            Call logIt("Insert date in notes field", False)

            ' HH is the 24-hour clock, so 14:05:09 prints as 14:05:09. "/"
            ' and ":" become the current culture's separators. The surrounding spaces and brackets
            ' set the stamp apart from the neighbouring text.
            Dim theRawContent As String = " [" _
                                          & Format(Now(), "dd/MM/yyyy HH:mm:ss") _
                                          & "] "
            'Option one: Paste from clipboard
            Clipboard.Clear()
            ' Same clipboard route as the file insert. Paste puts the stamp at the caret and
            ' replaces the current selection rather than appending it at the end.
            Clipboard.SetData(DataFormats.Text, theRawContent)
            theTextNotes.Paste()
            ' The clipboard is cleared afterwards, so the stamp is not left on it.
            Clipboard.Clear()
        Catch ex As Exception
            ' Unlike the file insert, this failure is recorded with display set to True.
            Call ErrorListMgnt.addError("DlgMgt- date adding operation failed." _
                                        & "|" & ex.Message, True, False)
        End Try
    End Sub


    '******************************************************************************
    'PROCEDURE:         DialogChoosefile()
    'DESCRIPTION:       activate dialog -Choose file
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogChooseFile(Optional defaultFile As String = Nothing) As String
        ' The result starts as the default, so cancelling the dialog or hitting an exception
        ' returns defaultFile unchanged, not Nothing.
        Dim theResult As String = defaultFile

        Dim tmpDialog As DialogEnterFile = Nothing
        Try

            tmpDialog = New DialogEnterFile(False, False)
            If (tmpDialog IsNot Nothing) Then
                ' The text box is pre-filled with the default. On OK its raw, untrimmed text
                ' becomes the result.
                tmpDialog.TextInfo.Text = defaultFile

                If tmpDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    theResult = tmpDialog.TextInfo.Text
                End If
            End If

        Catch ex As Exception
            ' The error text includes the default file that was being edited.
            Call ErrorListMgnt.addError("DlgMgt- choosing File operation failed: " _
                                        & defaultFile _
                                        & "|" & ex.Message, False, False)
        Finally
            ' Finally disposes the form on every path, including after an exception thrown during
            ' ShowDialog.
            If (tmpDialog IsNot Nothing) Then
                Call tmpDialog.Dispose()
            End If
            tmpDialog = Nothing
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogFileOpen()
    'DESCRIPTION:       activate dialog - open file
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogFileOpen(ByVal theFilter As String,
                                   ByVal theExt As String,
                                   Optional defaultFilename As String = Nothing,
                                   Optional theTitle As String = Nothing,
                                   Optional initialDir As String = Nothing,
                                   Optional multiselectIt As Boolean = False,
                                   Optional addExt As Boolean = False,
                                   Optional checkFile As Boolean = True,
                                   Optional addAllFilesFilter As Boolean = True) As String
        ' Stays Nothing when the user cancels or when any step throws.
        Dim theResult As String = Nothing

        Dim tmpOpenFileDialog As OpenFileDialog = Nothing
        Try
            tmpOpenFileDialog = New OpenFileDialog

            If Not (tmpOpenFileDialog Is Nothing) Then
                'Reset
                Call tmpOpenFileDialog.Reset()

                tmpOpenFileDialog.ShowHelp = True
                tmpOpenFileDialog.Multiselect = multiselectIt
                tmpOpenFileDialog.AddExtension = addExt
                ' The initial directory is set only when one is given. A directory passed as
                ' defaultFilename overrides it further down.
                If Not initialDir Is Nothing Then
                    tmpOpenFileDialog.InitialDirectory = initialDir
                End If

                tmpOpenFileDialog.Title = theTitle
                tmpOpenFileDialog.Filter = theFilter
                ' An empty extension becomes "*". IIf evaluates both branches, which is harmless
                ' here because both are plain strings.
                tmpOpenFileDialog.DefaultExt = IIf(Len(theExt) > 0, theExt, "*").ToString

                ' The localized title and the all-files entry are applied only when a current
                ' language is set. Without one, an empty title and an empty filter are left as
                ' they are.
                If Not LanguageMgnt.currentLanguage Is Nothing Then
                    If (Len(tmpOpenFileDialog.Title) <= 0) Then
                        tmpOpenFileDialog.Title = LanguageMgnt.GetMessage(16, Nothing)
                    End If
                    If (Len(tmpOpenFileDialog.Filter) <= 0) Then
                        ' With no caller filter, the filter becomes just the localized all-files
                        ' entry. If addAllFilesFilter is False it becomes "".
                        tmpOpenFileDialog.Filter = _
                            CStr(IIf(addAllFilesFilter,
                                     LanguageMgnt.GetMessage(22, Nothing),
                                     ""))
                    ElseIf addAllFilesFilter Then
                        ' The all-files entry is appended after a "|". For example, "ASCII
                        ' (*.txt)|*.txt" becomes "ASCII (*.txt)|*.txt|" followed by that entry.
                        ' The Filter property needs description|pattern pairs, and an invalid
                        ' value throws ArgumentException, which ends in the Catch.
                        tmpOpenFileDialog.Filter &= "|" _
                                                    & CStr(IIf(addAllFilesFilter,
                                                               LanguageMgnt.GetMessage(22, Nothing),
                                                               ""))
                    End If

                End If

                ' Directory.Exists returns False for Nothing or "". An existing folder becomes the
                ' start folder, and the product name is suggested as the file name.
                If IO.Directory.Exists(defaultFilename) Then
                    tmpOpenFileDialog.InitialDirectory = defaultFilename
                    tmpOpenFileDialog.FileName = Application.ProductName
                Else
                    ' The file's own folder is used only when no initialDir was given. For
                    ' example, "C:\Data\notes.txt" opens in "C:\Data" with "notes" proposed. When
                    ' initialDir is set, a defaultFilename that is not a folder is ignored.
                    If Len(initialDir) <= 0 Then
                        If Len(defaultFilename) > 0 Then
                            tmpOpenFileDialog.InitialDirectory = _
                                IO.Path.GetDirectoryName(defaultFilename)
                            tmpOpenFileDialog.FileName = _
                                IO.Path.GetFileNameWithoutExtension(defaultFilename)
                        End If
                    End If
                End If


                ' checkFile controls whether a missing file is refused. The folder part must
                ' always exist.
                tmpOpenFileDialog.CheckFileExists = checkFile
                tmpOpenFileDialog.CheckPathExists = True

                If tmpOpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Only FileName is read. With Multiselect on, it holds the first of the
                    ' selected files.
                    theResult = tmpOpenFileDialog.FileName
                End If
            End If

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- selecting File operation failed: " _
                                        & theTitle _
                                        & "|" & ex.Message, False, False)
        Finally
            If (tmpOpenFileDialog IsNot Nothing) Then
                Call tmpOpenFileDialog.Dispose()
            End If
            tmpOpenFileDialog = Nothing
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogFileSave()
    'DESCRIPTION:       activate dialog - save file
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogFileSave(ByVal theFilter As String, ByVal theExt As String, Optional defaultFilename As String = Nothing, Optional theTitle As String = Nothing, Optional initialDir As String = Nothing, Optional addExt As Boolean = True) As String
        ' Stays Nothing on cancel or error.
        Dim theResult As String = Nothing

        Dim tmpSaveFileDialog As SaveFileDialog = Nothing
        Try
            tmpSaveFileDialog = New SaveFileDialog

            If Not (tmpSaveFileDialog Is Nothing) Then
                'Reset
                Call tmpSaveFileDialog.Reset()

                tmpSaveFileDialog.ShowHelp = True
                tmpSaveFileDialog.AddExtension = addExt
                ' Assigned unconditionally, including Nothing. A directory in defaultFilename
                ' replaces it below.
                tmpSaveFileDialog.InitialDirectory = initialDir

                tmpSaveFileDialog.Title = theTitle
                ' The plain And evaluates both sides. The localized title is used only when a
                ' language is set and no title was passed.
                If (Not (LanguageMgnt.currentLanguage Is Nothing) _
                        And Len(theTitle) <= 0) Then
                    tmpSaveFileDialog.Title = _
                        LanguageMgnt.GetMessage(26, Nothing)
                End If
                ' The filter is used as given. Unlike DialogFileOpen, no all-files entry is added.
                tmpSaveFileDialog.Filter = theFilter
                tmpSaveFileDialog.DefaultExt = theExt

                If IO.Directory.Exists(defaultFilename) Then
                    tmpSaveFileDialog.InitialDirectory = defaultFilename
                    tmpSaveFileDialog.FileName = Application.ProductName
                Else
                    ' Without initialDir, the folder comes from defaultFilename. The name without
                    ' extension is then proposed in every case. For example, "D:\out\report.csv"
                    ' opens "D:\out" with "report". GetDirectoryName and
                    ' GetFileNameWithoutExtension return Nothing for a Nothing argument.
                    If Len(initialDir) <= 0 Then
                        tmpSaveFileDialog.InitialDirectory = _
                            IO.Path.GetDirectoryName(defaultFilename)
                    End If
                    tmpSaveFileDialog.FileName = _
                        IO.Path.GetFileNameWithoutExtension(defaultFilename)
                End If


                ' The target file does not have to exist, which allows new names. The folder must
                ' exist.
                tmpSaveFileDialog.CheckFileExists = False
                tmpSaveFileDialog.CheckPathExists = True

                If tmpSaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The full path is returned. It includes the DefaultExt when AddExtension is
                    ' on and the user typed no extension.
                    theResult = tmpSaveFileDialog.FileName
                End If
            End If

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- saving under File operation failed: " _
                                        & theTitle _
                                        & "|" & ex.Message, False, False)
        Finally
            If (tmpSaveFileDialog IsNot Nothing) Then
                Call tmpSaveFileDialog.Dispose()
            End If
            tmpSaveFileDialog = Nothing
        End Try

        Return theResult
    End Function


    '******************************************************************************
    'PROCEDURE:         DialogFolderSelect()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    'RETURNS:           the selected path
    '******************************************************************************
    Public Function DialogFolderSelect(Optional theTitle As String = Nothing,
                                       Optional theDefaultRoot As Environment.SpecialFolder = Environment.SpecialFolder.Desktop,
                                       Optional theDefaultPath As String = Nothing,
                                       Optional addFolderBtn As Boolean = True,
                                       Optional traceActivity As Boolean = False) As String
        ' Stays Nothing on cancel or error.
        Dim theResult As String = Nothing

        Dim tmpFolderDialog As FolderBrowserDialog = Nothing

        Try
            tmpFolderDialog = New FolderBrowserDialog

            If Not tmpFolderDialog Is Nothing Then
                'Reset
                Call tmpFolderDialog.Reset()

                ' IIf evaluates both branches, so the localized description is fetched even when a
                ' title is given. Only the chosen value is used.
                tmpFolderDialog.Description = IIf(Len(theTitle) > 0,
                                                  theTitle,
                                                  LanguageMgnt.GetMessage(27, Nothing)).ToString()
                tmpFolderDialog.ShowNewFolderButton = addFolderBtn
                tmpFolderDialog.RootFolder = theDefaultRoot
                ' Without a default path, the selection starts at AppMgnt.GetDocumentsPath(False).
                ' That call also runs every time because of IIf.
                tmpFolderDialog.SelectedPath = IIf(Len(theDefaultPath) > 0,
                                                   theDefaultPath,
                                                   AppMgnt.GetDocumentsPath(False)).ToString()

                If tmpFolderDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The chosen folder is passed through FileSystem.CheckPath, and its return
                    ' value is what the caller receives.
                    theResult = FileSystem.CheckPath(tmpFolderDialog.SelectedPath, False, Nothing)
                End If
            End If

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- selecting Directory operation failed: " _
                                        & theDefaultPath _
                                        & "|" & ex.Message, False, False)
        Finally
            If (tmpFolderDialog IsNot Nothing) Then
                Call tmpFolderDialog.Dispose()
            End If
            tmpFolderDialog = Nothing
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogDateSelection()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogDateSelection(ByRef theDate As DateTime,
                                        Optional nbSelectedDays As Integer = 1,
                                        Optional theTitle As String = Nothing,
                                        Optional traceActivity As Boolean = False) As Boolean
        ' True only when the user confirms. theDate is changed only in that case.
        Dim theResult As Boolean = False

        Dim tmpForm As DialogDate = Nothing

        Try
            ' BusyMgnt.NotBusy is called before the calendar form is built.
            Call BusyMgnt.NotBusy(False)
            tmpForm = New DialogDate(traceActivity, False)

            If Not tmpForm Is Nothing Then
                If (Len(theTitle) > 0) Then
                    tmpForm.Text = theTitle
                End If

                'Multi-select
                If nbSelectedDays > 0 Then
                    ' MonthCalendar rejects a MaxSelectionCount below 1 with an exception. Zero or
                    ' a negative count therefore keeps the form's own setting.
                    tmpForm.theCalendar.MaxSelectionCount = nbSelectedDays
                End If

                'Default value
                If ((theDate >= tmpForm.theCalendar.MinDate) _
                    And (theDate <= tmpForm.theCalendar.MaxDate)) Then
                    tmpForm.theCalendar.SetDate(theDate)
                End If

                ' Only SelectionStart is written back. When several days are selected, the end of
                ' the range is not returned.
                If (tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK) _
                    AndAlso IsDate(tmpForm.theCalendar.SelectionStart) Then
                    'Reflect
                    theDate = tmpForm.theCalendar.SelectionStart
                    theResult = True
                End If
            End If

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- displaying date dialog operation failed: |" _
                                        & ex.Message, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function
    '******************************************************************************
    'PROCEDURE:         DialogMessage()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    'RETURNS:           true if ok.
    '******************************************************************************
    Public Function DialogMessage(ByVal theQuestion As String,
                                  Optional theTitle As String = Nothing) As Boolean
        ' Becomes True once the box has been closed. The button pressed does not affect it.
        Dim theResult As Boolean = False

        Try
            ' An empty message is logged and still shown, as a single space.
            If Len(theQuestion) <= 0 Then
                Call logIt("Unable to display null message!?")
            End If

            Dim fullMessage As String = " "
            If Len(theQuestion) > 0 Then
                fullMessage = theQuestion
            End If
            ' The text is logged before the markers are replaced, so the log keeps them as typed.
            Call logIt("Display message: " & fullMessage _
                       & IIf(Len(theTitle) > 0,
                             " - " & theTitle,
                             "").ToString())

            Call BusyMgnt.NotBusy(False)

            ' VB does not treat a backslash as an escape, so "\r\n" here is four literal
            ' characters. They are replaced before "\n", so that pair becomes one line break and
            ' no stray "\r" is left. For example, "A[BR]B[TAB]C" shows as A, a new line, then B, a
            ' tab, and C.
            fullMessage = Replace(Replace(Replace(Replace(fullMessage,
                                                          "\r\n", vbCrLf),
                                                  "\n", vbCrLf),
                                          "[BR]", vbCrLf),
                                  "[TAB]", vbTab)

            ' The caption is "Message", or "Message [title]" when a title is given.
            Call MsgBox(fullMessage,
                        MsgBoxStyle.Information,
                        "Message" & IIf(Len(theTitle) > 0,
                                        " [" & theTitle & "]",
                                        "").ToString)

            theResult = True
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- message displaying operation failed." _
                                        & "|" & ex.Message, True, False)
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:   DialogMessageLong()
    'DESCRIPTION: activate dialog
    'PARAMETERS:
    'RETURNS:     true if ok.
    '******************************************************************************
    Public Function DialogMessageLong(ByVal theInformation As String,
                                      Optional theTitle As String = Nothing) As Boolean
        ' False when the text is empty or when creating or showing the form fails.
        Dim theResult As Boolean = False
        Dim tmpDlg As DialogLongMessage = Nothing

        Try
            ' Unlike DialogMessage, an empty text is not shown. Exit Try jumps to Finally and
            ' returns False.
            If Len(theInformation) <= 0 Then
                Call logIt("Unable to display empty message.")
                Exit Try
            End If

            ' The raw text is logged together with the title, if any.
            Call logIt("Display message: " _
                       & theInformation _
                       & IIf(Len(theTitle) > 0,
                             " - " & theTitle,
                             "").ToString())

            tmpDlg = New DialogLongMessage(False, False)

            If Not (tmpDlg Is Nothing) Then
                If (Len(theTitle) > 0) Then
                    tmpDlg.Text = theTitle
                End If
                ' The same marker replacement as DialogMessage, applied to the long-text box.
                tmpDlg.TextContent.Text = Replace(Replace(Replace(Replace(theInformation,
                                                                          "\r\n", vbCrLf),
                                                                  "\n", vbCrLf),
                                                          "[BR]", vbCrLf),
                                                  "[TAB]", vbTab)

                ' The dialog result is ignored. Closing the form by any means counts as displayed.
                Call tmpDlg.ShowDialog()

                theResult = True
            End If

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- displaying long message operation failed." _
                                        & "|" & ex.Message, True, False)
        Finally
            If (tmpDlg IsNot Nothing) Then
                Call tmpDlg.Dispose()
            End If
            tmpDlg = Nothing
        End Try

        Return theResult
    End Function


    '******************************************************************************
    'PROCEDURE:         DialogTrueFalse()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogTrueFalse(ByVal theQuestion As String,
                                    Optional theTitle As String = Nothing) As Boolean
        ' True only for Yes or OK. No, a closed box, or an exception all give False.
        Dim theResult As Boolean = False
        Try
            If Len(theQuestion) <= 0 Then
                Call logIt("Unable to display null question!?")
            End If

            Dim theChoice As Integer
            Dim theInfo As String = LanguageMgnt.GetMessage(71, Nothing)
            Dim fullQuestion As String = " "
            If Len(theQuestion) > 0 Then
                fullQuestion = theQuestion
            End If

            ' The markers are converted here. DialogYesNo then runs the same Replace calls on the
            ' converted text.
            fullQuestion = Replace(Replace(Replace(Replace(fullQuestion,
                                                           "\r\n", vbCrLf),
                                                   "\n", vbCrLf),
                                           "[BR]", vbCrLf),
                                   "[TAB]", vbTab)

            ' The YesNo style is forced, so the box has no Cancel button.
            theChoice = DialogYesNo(fullQuestion,
                                    theTitle,
                                    MsgBoxStyle.YesNo)
            ' MsgBoxResult values compare directly with the Integer returned by DialogYesNo.
            Select Case theChoice
                Case MsgBoxResult.Yes, MsgBoxResult.Ok
                    theResult = True
                    theInfo = LanguageMgnt.GetMessage(70, Nothing)
                Case Else
                    'Nothing to do
            End Select

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- true/false getting operation failed: " _
                                        & ex.Message _
                                        & "|" & theQuestion, True, False)
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogYesNo()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogYesNo(ByVal theQuestion As String,
                                Optional theTitle As String = Nothing,
                                Optional theStyle As MsgBoxStyle = MsgBoxStyle.YesNoCancel) As Integer
        ' Stays 0 only when an exception occurs. Every path that shows the box sets a MsgBoxResult
        ' value.
        Dim theResult As Integer = 0
        Try
            If Len(theQuestion) <= 0 Then
                Call logIt("Unable to display null question!?")
            End If

            Dim theInfo As String = "Cancel"
            Dim fullQuestion As String = " "
            If Len(theQuestion) > 0 Then
                fullQuestion = theQuestion
            End If

            fullQuestion = Replace(Replace(Replace(Replace(fullQuestion,
                                                           "\r\n", vbCrLf),
                                                   "\n", vbCrLf),
                                           "[BR]", vbCrLf),
                                   "[TAB]", vbTab)

            ' The caption is the given title, or a localized default when the title is empty.
            Select Case MsgBox(fullQuestion,
                               theStyle,
                               IIf(Len(theTitle) > 0, theTitle,
                                   LanguageMgnt.GetMessage(15, Nothing)))

                ' Each button maps to its own MsgBoxResult value. For example, No returns 7 and
                ' Yes returns 6, so callers can compare with the enum.
                Case MsgBoxResult.Ok
                    theResult = MsgBoxResult.Ok
                    theInfo = "OK"
                Case MsgBoxResult.Yes
                    theResult = MsgBoxResult.Yes
                    theInfo = LanguageMgnt.GetMessage(70, Nothing)
                Case MsgBoxResult.No
                    theResult = MsgBoxResult.No
                    theInfo = LanguageMgnt.GetMessage(71, Nothing)
                Case MsgBoxResult.Cancel
                    theResult = MsgBoxResult.Cancel
                Case MsgBoxResult.Ignore
                    theResult = MsgBoxResult.Ignore
                    theInfo = "Ignore"
                Case MsgBoxResult.Abort
                    theResult = MsgBoxResult.Abort
                    theInfo = "Abort"
                Case MsgBoxResult.Retry
                    theResult = MsgBoxResult.Retry
                    theInfo = "Retry"
                ' An unexpected result is treated as Cancel.
                Case Else
                    theResult = MsgBoxResult.Cancel
            End Select

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- yes/no getting operation failed: " _
                                        & ex.Message _
                                        & "|" & theQuestion, True, False)
        End Try

        Return theResult
    End Function


    '******************************************************************************
    'PROCEDURE:         DialogChoice()
    'DESCRIPTION:       activate dialog - Choice
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogChoice(ByVal theInfo As String,
                                 ByVal theList As Collection,
                                 Optional theMsg As String = Nothing,
                                 Optional theTitle As String = Nothing,
                                 Optional theDefaultValue As Integer = 1) As Integer
        ' Returns the 1-based position in theList of the chosen entry. 0 means refused, cancelled,
        ' nothing checked, or an error.
        Dim theResult As Integer = 0

        Dim theTmpRadio As RadioButton
        Dim tmpForm As DialogRadio = Nothing

        Try
            If (theList Is Nothing) Then
                Call logIt("Unable to display Window, list is null", True)
                Exit Try
            End If
            ' Lists with fewer than three entries are refused. The reason is logged with display
            ' on, and 0 is returned.
            If theList.Count <= 2 Then
                Call logIt("Unable to display Window, choice list is lower than authorized value: " & theList.Count, True)
                Exit Try
            End If

            tmpForm = New DialogRadio(False, False)

            If Not tmpForm Is Nothing Then
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.Text = theTitle
                End If
                If Len(Trim(theMsg)) > 0 Then
                    tmpForm.LabelTitle.Text = theMsg
                End If
                tmpForm.LabelInfo.Text = theInfo
                ' Empty entries get no button, but positions keep counting. For example, with
                ' ("A","","C") the buttons are RadioButton_1 and RadioButton_3, and choosing C
                ' returns 3.
                For currentItemPos As Integer = 1 To theList.Count
                    If Len(theList.Item(currentItemPos).ToString) > 0 Then
                        theTmpRadio = New RadioButton

                        ' The button is added to the panel first, then named and labelled. The
                        ' name suffix carries the position that is read back after OK.
                        tmpForm.FlowPanelRadio.Controls.Add(theTmpRadio)
                        theTmpRadio.Name = "RadioButton_" & currentItemPos
                        theTmpRadio.Text = theList.Item(currentItemPos).ToString
                        theTmpRadio.Size = New Size(402, 20)
                        ' Only the entry at theDefaultValue starts checked. If that entry is empty
                        ' or out of range, no button is checked.
                        If currentItemPos = theDefaultValue Then
                            theTmpRadio.Checked = True
                        End If
                    End If
                Next
                ' More than four entries get a 3D border around the panel.
                If (theList.Count > 4) Then
                    tmpForm.FlowPanelRadio.BorderStyle = BorderStyle.Fixed3D
                End If

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The loop casts each panel control to RadioButton. Val turns the name suffix
                    ' back into the position, for example "RadioButton_3" into 3.
                    For Each rdo As RadioButton In tmpForm.FlowPanelRadio.Controls
                        If rdo.Checked Then
                            theResult = CInt(Val(rdo.Name.Replace("RadioButton_", "")))
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting choice operation failed: " _
                                        & ex.Message _
                                        & "|" & theMsg, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function


    '******************************************************************************
    'PROCEDURE:         DialogList()
    'DESCRIPTION:       activate dialog - choose element
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogList(ByVal theMsg As String,
                               ByVal theList As Collection,
                               Optional theTitle As String = Nothing,
                               Optional theDefaultValue As String = Nothing,
                               Optional theListStyle As ComboBoxStyle = Windows.Forms.ComboBoxStyle.DropDown,
                               Optional removeExistingValue As String = Nothing) As String
        ' Nothing when the list is Nothing, the dialog is cancelled, or an error occurs.
        Dim theResult As String = Nothing

        Dim tmpForm As DialogComboList = Nothing

        Try
            If (theList Is Nothing) Then Exit Try

            ' A single entry is returned without showing the form, but only with a style other
            ' than DropDown. With DropDown the user could type a different value.
            If ((theList.Count = 1) And (theListStyle <> Windows.Forms.ComboBoxStyle.DropDown)) Then
                theResult = theList.Item(1).ToString()
                Exit Try
            End If

            tmpForm = New DialogComboList(False, False)

            If Not tmpForm Is Nothing Then
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.Text = theTitle
                End If
                If Len(Trim(theMsg)) > 0 Then
                    tmpForm.LabelInfo.Text = theMsg
                End If
                tmpForm.TheComboList.DropDownStyle = theListStyle

                ' VbGUImgnt.SetComboFromColl receives the list, the default value and the value to
                ' leave out.
                Call VbGUImgnt.SetComboFromColl(tmpForm.TheComboList,
                                                theList,
                                                theDefaultValue,
                                                removeExistingValue)

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The combo text is trimmed. With DropDown this can be free text that is not
                    ' in the list, or "".
                    theResult = tmpForm.TheComboList.Text.Trim
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting list operation failed: " _
                                        & ex.Message _
                                        & "|" & theMsg, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogList()
    'DESCRIPTION:       activate dialog - choose element
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogList(ByVal theMsg As String,
                               ByVal theList As Collection,
                               ByVal removeList As Collection,
                               Optional theTitle As String = Nothing,
                               Optional theDefaultValue As String = Nothing,
                               Optional theListStyle As ComboBoxStyle = Windows.Forms.ComboBoxStyle.DropDownList) As String
        ' Defaults to DropDownList, so the answer normally comes from the list that remains after
        ' removals.
        Dim theResult As String = Nothing

        Dim tmpForm As DialogComboList = Nothing

        Try
            If (theList Is Nothing) Then Exit Try

            tmpForm = New DialogComboList(False, False)

            If Not tmpForm Is Nothing Then
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.Text = theTitle
                End If
                tmpForm.LabelInfo.Text = theMsg

                tmpForm.TheComboList.DropDownStyle = theListStyle

                ' Only non-empty entries are added, as strings, in collection order.
                For currentItemPos As Integer = 1 To theList.Count
                    If Len(theList.Item(currentItemPos).ToString) > 0 Then
                        tmpForm.TheComboList.Items.Add(
                            theList.Item(currentItemPos).ToString())
                    End If
                Next

                ' removeList must not be Nothing, because reading Count would throw and the Catch
                ' would return Nothing. Items.Remove drops only the first matching entry, so
                ' duplicates in theList keep their later copies.
                For currentItemPos As Integer = 1 To removeList.Count
                    If tmpForm.TheComboList.Items.Contains(removeList.Item(currentItemPos).ToString()) Then
                        tmpForm.TheComboList.Items.Remove(
                            removeList.Item(currentItemPos).ToString())
                    End If
                Next

                ' The first remaining entry is preselected. A non-empty theDefaultValue then
                ' replaces the text.
                If tmpForm.TheComboList.Items.Count > 0 Then
                    tmpForm.TheComboList.SelectedIndex = 0
                End If
                If Len(theDefaultValue) > 0 Then
                    tmpForm.TheComboList.Text = theDefaultValue
                End If

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The trimmed combo text is returned only on OK.
                    theResult = tmpForm.TheComboList.Text.Trim()
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting specific list operation failed: " _
                                        & ex.Message _
                                        & "|" & theMsg, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function


    '******************************************************************************
    'PROCEDURE:         DialogCheckList()
    'DESCRIPTION:       activate dialog - check list
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogCheckList(ByRef theList As Collection,
                                    Optional theMsg As String = Nothing,
                                    Optional theTitle As String = Nothing,
                                    Optional checkAll As Boolean = False,
                                    Optional displaySortButton As Boolean = False,
                                    Optional sortList As Boolean = True,
                                    Optional allowEdit As Boolean = False,
                                    Optional fullList As Collection = Nothing) As Integer
        ' -1 means cancel or error. After OK, 0 or more is returned, as traced below.
        Dim theResult As Integer = -1

        Dim theTmpItem As Integer
        Dim tmpForm As DialogListCheck = Nothing

        Try
            tmpForm = New DialogListCheck(False, False)

            If Not tmpForm Is Nothing Then
                'list creation
                theTmpItem = 0
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.Text = theTitle
                End If
                If Len(Trim(theMsg)) > 0 Then
                    tmpForm.LabelInfo.Text = theMsg
                End If
                ' Showing the sort button turns off automatic sorting, whatever sortList says.
                tmpForm.ButtonSort.Visible = displaySortButton
                tmpForm.ListBoxChecked.Sorted = sortList
                If (displaySortButton) Then
                    tmpForm.ListBoxChecked.Sorted = False
                End If

                'Update buttons visibility based on allowEdit value
                tmpForm.ButtonAllSeparator.Visible = allowEdit
                tmpForm.ButtonAdd.Visible = allowEdit
                tmpForm.ButtonChange.Visible = allowEdit
                tmpForm.ButtonDelete.Visible = allowEdit

                ' A Nothing list is replaced with an empty collection. Because theList is ByRef,
                ' the caller then holds that new collection.
                If theList Is Nothing Then
                    theList = New Collection
                End If
                For currentItemPos As Integer = 1 To theList.Count
                    If Len(theList.Item(currentItemPos).ToString) > 0 Then

                        'Is there a status info behind the value
                        If theList.Item(currentItemPos).ToString.Contains("]#[") Then
                            Dim infoStatus() As String = Split(theList.Item(currentItemPos).ToString, "]#[")
                            ' Items.Add returns the row index after sorting, so SetItemChecked
                            ' marks the right row even when Sorted is on.
                            theTmpItem = tmpForm.ListBoxChecked.Items.Add(infoStatus(0))
                            tmpForm.ListBoxChecked.SetItemChecked(theTmpItem, CBool(infoStatus(1)))
                        Else
                            theTmpItem = tmpForm.ListBoxChecked.Items.Add(theList.Item(currentItemPos).ToString())
                            tmpForm.ListBoxChecked.SetItemChecked(theTmpItem, checkAll)
                        End If
                    End If
                Next

                ' The list is emptied before the form is shown. After a cancel or an error, the
                ' caller's collection stays empty.
                theList.Clear()

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim currentPos As Integer = 0
                    theResult = 0
                    For nextposition As Integer = 0 To tmpForm.ListBoxChecked.Items.Count - 1
                        'check element
                        If tmpForm.ListBoxChecked.GetItemChecked(nextposition) Then
                            currentPos = currentPos + 1
                            ' Checked rows are stored in display order, keyed "1", "2" and so on,
                            ' without any "]#[" flag.
                            theList.Add(tmpForm.ListBoxChecked.Items.Item(nextposition).ToString(), currentPos.ToString)
                        End If

                        'One wants to know which element is selected
                        If tmpForm.ListBoxChecked.SelectedIndex = nextposition Then
                            ' The result is the number of checked rows up to and including the
                            ' selected row. For example, with rows A checked, B unchecked and
                            ' selected, and C checked, theList becomes A, C and the result is 1.
                            ' If C is selected the result is 2, and with no selection it is 0.
                            theResult = currentPos
                        End If

                        'Fill full list
                        If Not fullList Is Nothing Then
                            ' fullList receives every row, checked or not, keyed by its text,
                            ' so a caller can remove the checked ones by name. A key it already
                            ' holds makes Add throw.
                            fullList.Add(tmpForm.ListBoxChecked.Items.Item(nextposition).ToString(),
                                         tmpForm.ListBoxChecked.Items.Item(nextposition).ToString())
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- list choice getting operation failed: " _
                                        & ex.Message _
                                        & "|" & theMsg, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogCheckList()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogCheckList(ByRef theList As Dictionary(Of String, Boolean),
                                    Optional theMsg As String = Nothing,
                                    Optional theTitle As String = Nothing,
                                    Optional displayAddButtons As Boolean = False,
                                    Optional displaySortButtons As Boolean = False,
                                    Optional sortList As Boolean = True) As Integer
        ' -1 for cancel, a Nothing list or an error. After OK the result is counted as in the
        ' Collection version.
        Dim theResult As Integer = -1

        Dim tmpForm As DialogListCheck = Nothing

        Try
            tmpForm = New DialogListCheck(False, False)

            ' The plain And evaluates both sides. A Nothing dictionary skips the dialog, and the
            ' form is disposed in Finally.
            If Not (tmpForm Is Nothing) And Not (theList Is Nothing) Then
                'list creation
                Dim theTmpItem As Integer = 0
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.Text = theTitle
                End If
                If Len(Trim(theMsg)) > 0 Then
                    tmpForm.LabelInfo.Text = theMsg
                End If
                ' The add, change and delete buttons and their separator are hidden unless
                ' displayAddButtons is True.
                If Not displayAddButtons Then
                    tmpForm.ButtonAllSeparator.Visible = False
                    tmpForm.ButtonAdd.Visible = False
                    tmpForm.ButtonChange.Visible = False
                    tmpForm.ButtonDelete.Visible = False
                End If
                tmpForm.ListBoxChecked.Sorted = sortList
                tmpForm.ButtonSort.Visible = displaySortButtons
                If (displaySortButtons) Then
                    tmpForm.ListBoxChecked.Sorted = False
                End If

                ' Each key becomes a row, and its Boolean value gives the initial check state.
                For Each infoValue As String In theList.Keys
                    Dim presentIndex As Integer = tmpForm.ListBoxChecked.Items.Add(infoValue)
                    tmpForm.ListBoxChecked.SetItemChecked(presentIndex, theList.Item(infoValue))
                Next

                ' The dictionary is emptied before showing the form, so a cancel leaves it empty.
                theList.Clear()

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim currentPos As Integer = 0
                    theResult = 0
                    For nextposition As Integer = 0 To tmpForm.ListBoxChecked.Items.Count - 1
                        'check element
                        If tmpForm.ListBoxChecked.GetItemChecked(nextposition) Then
                            currentPos += 1
                            ' Only checked rows come back, and all of them with True, so unchecked
                            ' keys disappear. A repeated text among the checked rows makes
                            ' Dictionary.Add throw, and the method ends in the Catch with the
                            ' dictionary only partly refilled.
                            theList.Add(tmpForm.ListBoxChecked.Items.Item(nextposition).ToString(),
                                             True)
                        End If

                        'One wants to know which element is selected
                        If tmpForm.ListBoxChecked.SelectedIndex = nextposition Then
                            theResult = currentPos
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting list choice operation failed: " _
                                        & ex.Message _
                                        & "|" & theMsg, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogTextTextResult()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    '                   theLabel1, input, OPTIONAL, a string, default value=the default datetime format, is the label1 of the dialog
    '                   theLabel2="", input, OPTIONAL, a string, is the label2 of the dialog
    '                   theTitle="", input, OPTIONAL, a string, is the title of the dialog
    '                   theValue1, output, OPTIONAL, a string, is the returned value1
    '                   theValue2, output, OPTIONAL, a string, is the returned value2
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogTextTextResult(ByRef theValue1 As String,
                          ByRef theValue2 As String,
                          Optional theLabel1 As String = Nothing,
                          Optional theLabel2 As String = Nothing,
                          Optional theTitle As String = Nothing,
                          Optional okLabel As String = Nothing,
                          Optional addTitleInfo As String = Nothing,
                          Optional labelInfo1 As String = Nothing,
                          Optional labelInfo2 As String = Nothing,
                          Optional acceptOnlyFirstValue As Boolean = False) As Boolean
        ' True only on OK. Both ByRef values stay untouched otherwise.
        Dim theResult As Boolean = False

        Dim tmpForm As DialogEnterEnter = Nothing

        Try
            tmpForm = New DialogEnterEnter(False, False)

            If Not (tmpForm Is Nothing) Then
                ' The flag is handed to the form as is. The form's own code decides what it does
                ' with it.
                tmpForm.acceptOnlyFirstValue = acceptOnlyFirstValue
                tmpForm.TopLevel = True
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.Text = theTitle
                End If
                If Len(Trim(theLabel1)) > 0 Then
                    tmpForm.LabelInfo1.Text = theLabel1
                End If
                ' Values that are blank after trimming are not pre-filled, so the form keeps its
                ' own initial text.
                If Len(Trim(theValue1)) > 0 Then
                    tmpForm.TextInfo1.Text = theValue1
                End If
                If Len(Trim(theLabel2)) > 0 Then
                    tmpForm.LabelInfo2.Text = theLabel2
                End If
                If Len(Trim(theValue2)) > 0 Then
                    tmpForm.TextInfo2.Text = theValue2
                End If
                If Len(Trim(okLabel)) > 0 Then
                    tmpForm.OK_Button.Text = okLabel
                End If
                If Len(Trim(addTitleInfo)) > 0 Then
                    ' The extra info goes in brackets after whichever caption is in place. For
                    ' example, "Account" with "new" becomes "Account [new]".
                    tmpForm.Text &= " [" & addTitleInfo & "]"
                End If
                ' These run after theLabel1 and theLabel2, so labelInfo1 and labelInfo2 win when
                ' given. The untrimmed Len test lets even a text of spaces replace the label.
                If (Len(labelInfo1) > 0) Then
                    tmpForm.LabelInfo1.Text = labelInfo1
                End If
                If (Len(labelInfo2) > 0) Then
                    tmpForm.LabelInfo2.Text = labelInfo2
                End If

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Both values are trimmed before being written back.
                    theValue1 = tmpForm.TextInfo1.Text.Trim
                    theValue2 = tmpForm.TextInfo2.Text.Trim
                    theResult = True
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting double text value operation failed: " _
                                        & ex.Message _
                                        & "|" & theLabel1, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function


    '******************************************************************************
    'PROCEDURE:         DialogTextResult()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    '                   theLabel="", input, OPTIONAL, a string,  is the label of the dialog
    '                   theTitle="", input, OPTIONAL, a string, is the title of the dialog
    '                   theValue, output, OPTIONAL, a string
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogTextResult(ByRef theValue As String,
                          Optional theLabel As String = Nothing,
                          Optional theTitle As String = Nothing,
                          Optional hideContent As Boolean = False,
                          Optional okLabel As String = Nothing,
                          Optional addTitleInfo As String = Nothing) As Boolean
        ' True only on OK, in which case theValue receives the trimmed text.
        Dim theResult As Boolean = False

        Dim tmpForm As DialogEnter = Nothing

        Try
            tmpForm = New DialogEnter(False, False)

            If Not (tmpForm Is Nothing) Then
                If Len(Trim(theTitle)) > 0 Then
                    ' Before the caption is replaced, the form's original caption is saved in
                    ' LabelInfo.Tag and addTitleInfo is set on the form.
                    tmpForm.addTitleInfo = True
                    tmpForm.LabelInfo.Tag = tmpForm.Text
                    tmpForm.Text = theTitle
                End If
                If Len(Trim(theLabel)) > 0 Then
                    tmpForm.LabelInfo.Text = theLabel
                End If
                If Len(Trim(theValue)) > 0 Then
                    tmpForm.TextInfo.Text = theValue
                End If
                If Len(Trim(okLabel)) > 0 Then
                    tmpForm.OK_Button.Text = okLabel
                End If
                If Len(Trim(addTitleInfo)) > 0 Then
                    tmpForm.Text &= " [" & addTitleInfo & "]"
                End If
                ' Hidden input shows the hide-characters box already ticked, so the user can
                ' reveal the text.
                If hideContent Then
                    tmpForm.CheckHideChar.Visible = True
                    tmpForm.CheckHideChar.Checked = True
                End If
                tmpForm.TopLevel = True

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    theValue = tmpForm.TextInfo.Text.Trim
                    theResult = True
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting text value operation failed: " _
                                        & ex.Message _
                                        & "|" & theLabel, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogTextLogin()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    '                   theLabel="", input, OPTIONAL, a string,  is the label of the dialog
    '                   theTitle="", input, OPTIONAL, a string, is the title of the dialog
    '                   adminAccount, input/output, OPTIONAL, boolean, default value = false
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogTextLogin(ByRef theLogin As String,
                          ByRef thePassword As String,
                          Optional ByVal theLabel As String = Nothing,
                          Optional ByVal theTitle As String = Nothing,
                          Optional addTitleInfo As String = Nothing,
                          Optional ByRef adminAccount As Boolean = False,
                          Optional ByVal acceptEmptyPassword As Boolean = False) As Boolean
        ' True only on OK. Only then are the login, password and admin flag written back.
        Dim theResult As Boolean = False

        Dim tmpDialog As DialogLogin = Nothing

        Try
            tmpDialog = New DialogLogin(False, False)

            If Not (tmpDialog Is Nothing) Then

                If Len(Trim(theTitle)) > 0 Then
                    tmpDialog.addTitleInfo = True
                    ' Here the original caption is kept in the dialog's own Tag, not in a label's
                    ' Tag.
                    tmpDialog.Tag = tmpDialog.Text
                    tmpDialog.Text = theTitle
                End If

                If Len(Trim(theLabel)) > 0 Then
                    tmpDialog.UsernameLabel.Text = theLabel
                End If

                If Len(Trim(theLogin)) > 0 Then
                    tmpDialog.UsernameTextBox.Text = theLogin
                End If

                ' On input, adminAccount decides whether the admin check box is shown. On OK it
                ' receives that box's state.
                tmpDialog.CheckAdminMode.Visible = adminAccount
                tmpDialog.acceptEmptyPassword = acceptEmptyPassword
                ' OK starts enabled only when an empty password is accepted. Enabling it later is
                ' left to the form.
                tmpDialog.OK.Enabled = acceptEmptyPassword
                If Len(Trim(thePassword)) > 0 Then
                    tmpDialog.PasswordTextBox.Text = thePassword
                End If

                If Len(Trim(addTitleInfo)) > 0 Then
                    tmpDialog.Text &= " [" & addTitleInfo & "]"
                End If
                tmpDialog.TopLevel = True

                If tmpDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    theLogin = tmpDialog.UsernameTextBox.Text.Trim()
                    ' The password is trimmed like the login, so leading and trailing spaces typed
                    ' by the user are dropped.
                    thePassword = tmpDialog.PasswordTextBox.Text.Trim()
                    adminAccount = tmpDialog.CheckAdminMode.Checked
                    theResult = True
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting login value operation failed: " _
                                        & ex.Message _
                                        & "|" & theLabel, True, False)
        Finally
            If (tmpDialog IsNot Nothing) Then
                Call tmpDialog.Dispose()
            End If
            tmpDialog = Nothing
        End Try

        Return theResult
    End Function


    '******************************************************************************
    'PROCEDURE:         DialogText()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    '                   theInfo="", input, OPTIONAL, a string
    '                   theTitle="", input, OPTIONAL, a string
    '                   theDefaultValue="", input, OPTIONAL, a string
    'RETURNS:           the selected value
    '******************************************************************************
    Public Function DialogText(Optional ByVal theLabel As String = Nothing,
                               Optional ByVal theTitle As String = Nothing,
                               Optional ByVal theDefaultValue As String = Nothing,
                               Optional ByVal hideContent As Boolean = False,
                               Optional ByVal labelComplement As String = Nothing,
                               Optional ByVal topWindow As Boolean = True,
                               Optional displayCheckStrength As Boolean = False,
                               Optional ByRef acceptNullValue As Boolean = False) As String
        ' Nothing on cancel or error. After OK the result is the trimmed text, which may be "".
        Dim theResult As String = Nothing

        Dim tmpForm As DialogEnter = Nothing

        Try
            tmpForm = New DialogEnter(False, False)

            If Not (tmpForm Is Nothing) Then
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.addTitleInfo = True
                    tmpForm.LabelInfo.Tag = tmpForm.Text
                    tmpForm.Text = theTitle
                End If
                tmpForm.PicturePasswordStrength.Visible = displayCheckStrength
                ' acceptNullValue is ByRef. It goes to the form on entry and is set to False on
                ' cancel, so after a call "" with True means an accepted empty entry, and Nothing
                ' with False means a cancel.
                tmpForm.acceptEmptyValue = acceptNullValue
                If Len(Trim(theLabel)) > 0 Then
                    tmpForm.LabelInfo.Text = theLabel
                End If
                If Len(Trim(theDefaultValue)) > 0 Then
                    tmpForm.TextInfo.Text = theDefaultValue
                End If
                ' The complement is added after a space. For example, "Name" with "(required)"
                ' becomes "Name (required)". With no label it is appended to the form's own label
                ' text.
                If Len(Trim(labelComplement)) > 0 Then
                    tmpForm.LabelInfo.Text &= " " & labelComplement
                End If
                If hideContent Then
                    tmpForm.CheckHideChar.Visible = True
                    tmpForm.CheckHideChar.Checked = True
                End If
                ' topWindow decides whether the form is created as a top-level window.
                tmpForm.TopLevel = topWindow

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    theResult = tmpForm.TextInfo.Text.Trim
                Else
                    acceptNullValue = False
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting text operation failed: " _
                                        & ex.Message _
                                        & "|" & theLabel, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogValue()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    '                   theResult, output, a decimal
    '                   theLabel="", input, OPTIONAL, a string
    '                   theTitle="", input, OPTIONAL, a string
    '                   theDefaultValue=0, input, OPTIONAL, a decimal
    'RETURNS:           true if a value was entered
    '******************************************************************************
    Public Function DialogValue(ByRef theResult As Decimal,
                                Optional theLabel As String = Nothing,
                                Optional theTitle As String = Nothing,
                                Optional theDefaultValue As Decimal = 0,
                                Optional theCurrency As String = "€",
                                Optional minValue As Decimal = 0,
                                Optional maxValue As Decimal = -1) As Boolean

        ' The Boolean that is returned is named theValue, while the ByRef theResult receives the
        ' number.
        Dim theValue As Boolean = False
        Dim tmpForm As DialogDecimal = Nothing

        Try
            tmpForm = New DialogDecimal(False, False)

            If Not (tmpForm Is Nothing) Then
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.Text = theTitle
                End If
                If Len(Trim(theLabel)) > 0 Then
                    tmpForm.LabelInfo.Text = theLabel
                End If
                ' The currency label is shown only for a non-blank symbol. Otherwise it keeps the
                ' form's own visibility.
                If Len(Trim(theCurrency)) > 0 Then
                    tmpForm.LabelCurrency1.Text = theCurrency
                    tmpForm.LabelCurrency1.Visible = True
                End If
                ' The bounds are passed to the form unchanged. How they are enforced is up to the
                ' form.
                tmpForm.minValue = minValue
                tmpForm.maxValue = maxValue
                tmpForm.TextInfo.Text = theDefaultValue.ToString

                ' IsNumeric and CDec both follow the current culture. In a culture with a comma
                ' decimal separator, "12,50" passes and becomes 12.5. Non-numeric text after OK
                ' returns False and leaves theResult unchanged.
                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK _
                    AndAlso IsNumeric(tmpForm.TextInfo.Text) Then
                    theResult = CDec(tmpForm.TextInfo.Text)
                    theValue = True
                End If
            End If

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting decimal value operation failed: " _
                                        & ex.Message _
                                        & "|" & theLabel, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theValue
    End Function

    ''' <summary>
    ''' Long variant of DialogValue. It uses the same decimal form but has no currency label, and it
    ''' converts the text with CLng.
    ''' </summary>
    Public Function DialogValue(ByRef theResult As Long,
                                Optional theLabel As String = Nothing,
                                Optional theTitle As String = Nothing,
                                Optional theDefaultValue As Long = 0,
                                Optional minValue As Long = 0,
                                Optional maxValue As Long = -1) As Boolean

        Dim theValue As Boolean = False
        Dim tmpForm As DialogDecimal = Nothing

        Try
            tmpForm = New DialogDecimal(False, False)

            If Not (tmpForm Is Nothing) Then
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.Text = theTitle
                End If
                If Len(Trim(theLabel)) > 0 Then
                    tmpForm.LabelInfo.Text = theLabel
                End If
                tmpForm.minValue = minValue
                tmpForm.maxValue = maxValue
                tmpForm.TextInfo.Text = theDefaultValue.ToString

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK _
                    AndAlso IsNumeric(tmpForm.TextInfo.Text) Then
                    ' CLng rounds fractions to the nearest even number, so "2.5" becomes 2 and
                    ' "3.5" becomes 4. Text beyond the Long range throws, and the method returns
                    ' False.
                    theResult = CLng(tmpForm.TextInfo.Text)
                    theValue = True
                End If
            End If

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting long value operation failed: " _
                                        & ex.Message _
                                        & "|" & theLabel, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theValue
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogValue()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    '                   theResult, output, an integer
    '                   theLabel="", input, OPTIONAL, a string
    '                   theTitle="", input, OPTIONAL, a string
    '                   theDefaultValue=0, input, OPTIONAL, an integer
    'RETURNS:           true if a value was entered
    '******************************************************************************
    Public Function DialogValue(ByRef theResult As Integer,
                                Optional theLabel As String = Nothing,
                                Optional theTitle As String = Nothing,
                                Optional theDefaultValue As Integer = 0,
                                Optional minValue As Integer = 0,
                                Optional maxValue As Integer = -1) As Boolean

        ' True only when OK is pressed and the text is numeric.
        Dim theValue As Boolean = False
        Dim tmpForm As DialogDecimal = Nothing

        Try
            tmpForm = New DialogDecimal(False, False)

            If Not (tmpForm Is Nothing) Then
                If Len(Trim(theTitle)) > 0 Then
                    tmpForm.Text = theTitle
                End If
                If Len(Trim(theLabel)) > 0 Then
                    tmpForm.LabelInfo.Text = theLabel
                End If
                tmpForm.minValue = minValue
                tmpForm.maxValue = maxValue
                tmpForm.TextInfo.Text = theDefaultValue.ToString

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK _
                    AndAlso IsNumeric(tmpForm.TextInfo.Text) Then
                    ' CInt rounds like CLng, so "2.5" gives 2. A numeric text above the Integer
                    ' range, such as "40000000000", passes IsNumeric but overflows in CInt and
                    ' ends in the Catch with False.
                    theResult = CInt(tmpForm.TextInfo.Text)
                    theValue = True
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- getting integer value operation failed: " _
                                        & ex.Message _
                                        & "|" & theLabel, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theValue
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogFontSelect()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    'RETURNS:           the selected font
    '******************************************************************************
    Public Function DialogFontSelection(ByRef theDefaultFont As System.Drawing.Font) As Boolean
        ' True only on OK. Only then is the ByRef font replaced.
        Dim theResult As Boolean = False
        Dim tmpForm As FontDialog

        Try
            tmpForm = New FontDialog

            If Not (tmpForm Is Nothing) Then
                ' Only fonts installed on the system can be confirmed. The caller's font is
                ' preselected.
                tmpForm.FontMustExist = True
                tmpForm.ShowHelp = True
                tmpForm.Font = theDefaultFont

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    theDefaultFont = tmpForm.Font
                    theResult = True
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- display font dialog operation failed: |" _
                                        & ex.Message, True, False)
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogColorSelect()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    'RETURNS:           the selected color
    '******************************************************************************
    Public Function DialogColorSelection(ByRef theDefaultColor As System.Drawing.Color,
                                         Optional allowFullColor As Boolean = False) As Boolean
        ' True only on OK. Only then is the ByRef colour replaced.
        Dim theResult As Boolean = False
        Dim tmpForm As ColorDialog

        Try
            tmpForm = New ColorDialog

            If Not (tmpForm Is Nothing) Then
                ' allowFullColor decides whether the custom-colour part of the dialog can be
                ' opened.
                tmpForm.AllowFullOpen = allowFullColor
                tmpForm.ShowHelp = True
                tmpForm.Color = theDefaultColor

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    theDefaultColor = tmpForm.Color
                    theResult = True
                End If
            End If
        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- display color dialog operation failed: |" _
                                        & ex.Message, True, False)
        End Try

        Return theResult
    End Function

    '******************************************************************************
    'PROCEDURE:         DialogIconSelection()
    'DESCRIPTION:       activate dialog
    'PARAMETERS:
    '                   theMessage="", input, OPTIONAL string, default value=nothing, is the message of the dialog
    '                   theTitle="", input, OPTIONAL string, default value=Nothing, is the title of the dialog
    'RETURNS:           the selected icon
    '******************************************************************************
    Public Function DialogIconSelection(ByVal smallIconList As ImageList,
                                        Optional theMessage As String = Nothing,
                                        Optional theTitle As String = Nothing,
                                        Optional defaultIcon As String = Nothing,
                                        Optional largeIconList As ImageList = Nothing,
                                        Optional startIcon As String = "",
                                        Optional showLabel As Boolean = True) As String
        ' "" when there is no list, the list is empty, the user cancels, or an error occurs.
        Dim theResult As String = ""
        Dim theAddIt As Boolean

        Dim tmpForm As DialogIcon = Nothing

        Try
            If (smallIconList Is Nothing) Then Exit Try
            If (smallIconList.Images.Count <= 0) Then Exit Try

            Call logIt("Display icon selection: " & theTitle)
            Call BusyMgnt.NotBusy(False)

            tmpForm = New DialogIcon(False, False)

            If Not (tmpForm Is Nothing) Then
                If Len(theMessage) > 0 Then
                    tmpForm.LabelIconSelection.Text = theMessage
                End If
                If Len(theTitle) > 0 Then
                    tmpForm.Text = theTitle
                End If
                tmpForm.ListIconView.SmallImageList = smallIconList
                ' The small images stand in as large images unless a separate large list is given.
                tmpForm.ListIconView.LargeImageList = smallIconList
                If Not (largeIconList Is Nothing) Then
                    tmpForm.ListIconView.LargeImageList = largeIconList
                End If
                tmpForm.ListIconView.View = View.LargeIcon
                theAddIt = True
                ' With a start icon, nothing is added until its key is reached. From there on
                ' every key is added, that one included. For example, with keys a, b, c, d and
                ' startIcon "c", only c and d are shown. A start icon that is not found leaves the
                ' view empty.
                If Len(startIcon) > 0 Then
                    theAddIt = False
                End If

                For Each elmValue As String In smallIconList.Images.Keys
                    If (Len(startIcon) > 0) And (elmValue = startIcon) Then
                        theAddIt = True
                    End If
                    If theAddIt Then
                        ' The row text is first the image's index. It is replaced by the key only
                        ' when showLabel is True, so an icon at index 3 otherwise shows "3".
                        Dim theLavItem As ListViewItem = tmpForm.ListIconView.Items.Add(smallIconList.Images.IndexOfKey(elmValue).ToString)
                        If showLabel Then
                            theLavItem.Text = elmValue
                        End If
                        If Not theLavItem Is Nothing Then
                            ' ImageKey finds the picture by key in both lists, so a separate large
                            ' list needs the same keys as the small one.
                            theLavItem.ImageKey = elmValue
                            theLavItem.ToolTipText = elmValue 'show value as information
                        End If
                    End If
                Next 'Next value

                If tmpForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The first selected row's key is returned. An OK with no row selected throws
                    ' here, and the method ends in the Catch with "".
                    theResult = tmpForm.ListIconView.SelectedItems(0).ImageKey
                End If
            End If

        Catch ex As Exception
            Call ErrorListMgnt.addError("DlgMgt- display icon dialog operation failed: |" _
                                        & ex.Message, True, False)
        Finally
            If (tmpForm IsNot Nothing) Then
                Call tmpForm.Dispose()
            End If
            tmpForm = Nothing
        End Try

        Return theResult
    End Function

End Module
