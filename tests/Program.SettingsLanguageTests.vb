Imports System.IO
Imports System.Windows.Forms
Imports InstantQuantifier
Imports LibraryGlobal
Imports Xunit

''' <summary>
''' The program's start, its settings lists, languages, trace log and error list, run as the
''' menus and buttons run them; modal dialogs are answered by a timer (Answers).
''' </summary>
Public Class SettingsLanguageTests

    ''' <summary>
    ''' The program keeps its data in ~/InstantQuantifier when that folder exists. Mono reads HOME
    ''' once per process, so for the test that folder is a link to a fresh temp folder.
    ''' </summary>
    Private Shared Function FreshDataFolder() As String
        ' The assertion stops the test when ~/InstantQuantifier already exists, so the link made
        ' below never takes the place of a data folder that is already there.
        Dim link As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "InstantQuantifier")
        Assert.False(Directory.Exists(link), "remove " & link & " before the tests")
        ' A GUID in "N" form gives every test its own empty folder, so no test sees files left by
        ' another.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "iq-set-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' WaitForExit makes sure the symbolic link exists before the program starts and looks for
        ' its data folder; this needs the ln command on the path.
        Process.Start("ln", "-s " & dir & " " & link).WaitForExit()
        ' The trailing separator lets callers build paths with a plain & such as dir & "Log".
        Return dir & Path.DirectorySeparatorChar
    End Function

    Private Shared Sub DropDataFolder(dir As String)
        ' File.Delete removes only the link. The temp folder and everything the program wrote in
        ' it go with the recursive Directory.Delete that follows.
        File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "InstantQuantifier"))
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>Constructor and Load as My.Application runs them, from a fresh data folder.</summary>
    Private Shared Function StartProgram() As InstantForm
        ' Called before each new InstantForm, including the second start in a restart test, so
        ' every start begins with the preferences manager stopped.
        PreferencesMgnt.StopPreferences()
        Dim p As New InstantForm()
        p.Show()
        ' DoEvents runs the window messages queued by Show before the caller inspects the form.
        Application.DoEvents()
        Return p
    End Function

    <Fact>
    Public Sub StartLeavesLanguageFileLogAndPreferencesAndTheWindowInPlace()
        Dim dir As String = FreshDataFolder()
        Try
            Dim p = StartProgram()
            ' The counts pin the form's layout: 11 tab pages with About selected, and 9 activity
            ' grid columns.
            Assert.Equal(11, p.TabControlMain.TabPages.Count)
            Assert.Same(p.TabPageAbout, p.TabControlMain.SelectedTab)
            Assert.Equal(9, p.DataGridActivity.Columns.Count)
            Assert.True(Directory.Exists(dir & "Log"))
            ' The language file holds the labels and messages and is read back as a new start does
            Dim file As String = dir & "Language" & Path.DirectorySeparatorChar & "Language.xml"
            ' More than 50000 bytes shows that the whole label and message set was written, not
            ' just an empty file.
            Assert.True(New FileInfo(file).Length > 50000)
            Dim back As New LanguageMgnt.Language(file, Nothing, False, False, Nothing, False, True)
            Assert.Contains("English", back.GetCountries.Cast(Of String)())
            Assert.Equal("Empty Status label is not authorized. Please enter a value.", back.GetFormMessage("InstantForm", 66, "English"))

            ' File/Exit writes the preferences
            p.FileMenuItemExit.PerformClick()
            Application.DoEvents()
            ' Single fails if no preferences file or several were written. The stored main
            ' directory ends in "InstantQuantifier/", the path through the link rather than the
            ' temp folder.
            Assert.Contains("InstantQuantifier/</DefaultMainDirectory>", IO.File.ReadAllText(Directory.GetFiles(dir, "Preferences_*.xml").Single()))
        Finally
            DropDataFolder(dir)
        End Try
    End Sub

    <Fact>
    Public Sub LanguageChosenInTheDisplayMenuIsUsedAndKeptAfterRestart()
        Dim dir As String = FreshDataFolder()
        Try
            Dim p = StartProgram()
            ' Setting SelectedItem alone, with no click, is expected to switch the current
            ' language through the list's change handler.
            p.DisplayMenuItemListLanguage.SelectedItem = "English"
            Assert.Equal("English", LanguageMgnt.currentLanguage.currentCountry)
            p.FileMenuItemExit.PerformClick()
            Application.DoEvents()

            ' This start reads the preferences that File/Exit wrote in the same data folder, so it
            ' should come back in English.
            Dim q = StartProgram()
            Assert.Equal("English", q.DisplayMenuItemListLanguage.SelectedItem)
            Assert.Equal("English", LanguageMgnt.currentLanguage.currentCountry)
            q.Dispose()
        Finally
            DropDataFolder(dir)
        End Try
    End Sub

    ''' <summary>
    ''' Display/Language: an edit applied and recorded (the question on the window grid, which the
    ''' editor marks as changed when it loads, answered Yes) is in Language.xml and used at the next start.
    ''' </summary>
    <Fact>
    Public Sub LanguageEditorEditAppliedAndRecordedIsUsedAtTheNextStart()
        Dim dir As String = FreshDataFolder()
        Try
            Dim p = StartProgram()
            ' Three answers in order: the editor itself, Yes to the question, then a no-op. The
            ' no-op marks a third dialog as answered, so it is left to close by itself and not
            ' cancelled.
            Using Answers(Sub(f)
                              Dim d = CType(f, LanguageDialog)
                              d.DataGridApplication.Rows(13).Cells(1).Value = "Choisir un dossier"
                              d.ButtonApplyApplicationChange.PerformClick()
                              ' Apply clears the grid's changed flag, which the editor sets when
                              ' it loads.
                              Assert.False(d.dataGridApplicationChanged)
                              ' BeginInvoke posts Record to run after this Tick handler returns,
                              ' so Record's question is shown outside the handler and the next
                              ' action answers it.
                              d.BeginInvoke(New Action(AddressOf d.ButtonRecord.PerformClick))
                          End Sub, Yes, Sub(busy) Return)
                p.DisplayMenuItemLanguage.PerformClick()
            End Using
            p.Dispose()

            StartProgram().Dispose()
            ' The new start loads Language.xml again. The test expects the text typed in row index
            ' 13 of the application grid to be message 14 for France.
            Assert.Equal("Choisir un dossier", LanguageMgnt.currentLanguage.GetMessage(14, "France"))
        Finally
            DropDataFolder(dir)
        End Try
    End Sub

    <Fact>
    Public Sub CtrlAltLOpensTheEditorOnTheMainWindowLabels()
        Dim dir As String = FreshDataFolder()
        Try
            Dim p = StartProgram()
            Dim title As String = Nothing
            Using Answers(Sub(f)
                              title = f.Text
                              f.DialogResult = DialogResult.Cancel
                          End Sub)
                ' The KeyUp handler is called directly, with Control and Alt combined into the L
                ' key value by Or.
                ActivityTests.Run(p, "InstantForm_KeyUp", p, New KeyEventArgs(Keys.L Or Keys.Control Or Keys.Alt))
            End Using
            ' The editor's title ends with the name of the form whose labels it shows.
            Assert.EndsWith(": InstantForm", title)
            p.Dispose()
        Finally
            DropDataFolder(dir)
        End Try
    End Sub

    ''' <summary>
    ''' The editor's merge takes the languages of another file: one renamed there (rename copies the
    ''' class messages too) arrives whole and is recorded.
    ''' </summary>
    <Fact>
    Public Sub MergeDialogAddsTheLanguagesOfAnotherFile()
        Dim dir As String = FreshDataFolder()
        Try
            Dim p = StartProgram()
            Dim other As String = dir & "Other.xml"
            Dim file As String = dir & "Language" & Path.DirectorySeparatorChar & "Language.xml"
            Dim source As New LanguageMgnt.Language(file, Nothing, False, False, Nothing, False, True)
            ' The rename happens only in this copy: the program's own file keeps English, so the
            ' merge brings Espanol in beside it.
            Assert.True(source.Rename("English", "Espanol"))
            Assert.True(source.WriteToFile(other, False, True))
            Dim editor As LanguageDialog = Nothing
            Using Answers(Sub(f)
                              editor = CType(f, LanguageDialog)
                              ' Posted so that the merge dialog opens after this handler returns
                              ' and is answered by the second action.
                              editor.BeginInvoke(New Action(AddressOf editor.ButtonMergeDatabase.PerformClick))
                          End Sub,
                          Sub(merge)
                              ActivityTests.Run(merge, "DisplayDatabaseToLoad", other)
                              ActivityTests.Click(merge, "OK")
                              ' The 500 ms timer clicks Record once, after the merge dialog has
                              ' closed and the editor holds the merged languages; it stops itself
                              ' first so it fires only once.
                              Dim later As New Timer With {.Interval = 500}
                              AddHandler later.Tick, Sub()
                                                         later.Stop()
                                                         editor.ButtonRecord.PerformClick()
                                                     End Sub
                              later.Start()
                          End Sub, Sub(busy) Return)
                p.DisplayMenuItemLanguage.PerformClick()
            End Using
            p.Dispose()

            Dim back As New LanguageMgnt.Language(file, Nothing, False, False, Nothing, False, True)
            ' The merged language is expected at the end, after France and English.
            Assert.Equal({"France", "English", "Espanol"}, back.GetCountries.Cast(Of String)())
            ' Equal labels and class counts show that Espanol arrived whole, with the class
            ' messages the rename copied.
            Assert.Equal(back.GetLabels("English"), back.GetLabels("Espanol"))
            Assert.Equal(back.GetClasses("English").Count, back.GetClasses("Espanol").Count)
        Finally
            DropDataFolder(dir)
        End Try
    End Sub

    <Fact>
    Public Sub LanguageFileSavedIsReadBackWithMessagesPerIdAndCountry()
        ' The folder does not exist yet. WriteToFile(Nothing, …) writes to the path given to the
        ' constructor and creates the folder, which the Finally block then deletes.
        Dim file As String = Path.Combine(Path.GetTempPath(), "iq-lang-" & Guid.NewGuid().ToString("N"), "Language.xml")
        Try
            Dim lang As New LanguageMgnt.Language(file, Nothing, False, False, Nothing, False, True)
            lang.SetFormMessage("MyForm", 7, "Bonjour", "France", True, True)
            lang.SetFormMessage("MyForm", 7, "Hello", "English", True, True)
            lang.SetMessage(3, "Message trois", "France", True)
            Assert.True(lang.WriteToFile(Nothing, False, True))

            Dim back As New LanguageMgnt.Language(file, Nothing, False, False, Nothing, False, True)
            Assert.Equal("Bonjour", back.GetFormMessage("MyForm", 7, "France"))
            Assert.Equal("Hello", back.GetFormMessage("MyForm", 7, "English"))
            Assert.Equal("Message trois", back.GetMessage(3, "France"))
            ' An id that is not there gives no text of another id or country
            Assert.NotEqual("Bonjour", back.GetFormMessage("MyForm", 8, "France"))
            Assert.NotEqual("Hello", back.GetFormMessage("OtherForm", 7, "English"))
        Finally
            Directory.Delete(Path.GetDirectoryName(file), True)
        End Try
    End Sub

    ''' <summary>
    ''' The editor's grids number a row the user adds (GridViewMgnt.AddIdRowByUser on UserAddedRow, which
    ''' Mono raises as soon as the new-entry row is entered): only a row without an id gets one.
    ''' </summary>
    <Fact>
    Public Sub EditorGivesAFreeIdToAnAddedMessageAndKeepsTheOthers()
        Dim grid As New DataGridView()
        grid.Columns.Add("Id", "Id")
        grid.Columns.Add("Message", "Message")
        For Each id In {1, 2, 4}
            grid.Rows.Add(id, "message " & id)
        Next
        ' Every row has an id here, so passing the new-entry row returns False and the last id
        ' stays 4.
        Assert.False(GridViewMgnt.AddIdRowByUser(grid, New DataGridViewRowEventArgs(grid.Rows(grid.NewRowIndex))))
        Assert.Equal(4, grid.Rows(2).Cells(0).Value)
        grid.Rows.Add(Nothing, "typed")
        ' With a row whose id is Nothing, the call returns True and numbers it: of ids 1, 2 and 4,
        ' the free 3 is given.
        Assert.True(GridViewMgnt.AddIdRowByUser(grid, New DataGridViewRowEventArgs(grid.Rows(grid.NewRowIndex))))
        ' The new-entry row has no value, so it is left out before CInt.
        Assert.Equal({1, 2, 4, 3}, grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells(0).Value)))
    End Sub

    <Fact>
    Public Sub SettingsListsAreSavedInTheDatabaseAndAnEmptyStatusIsRefused()
        Dim dir As String = FreshDataFolder()
        Try
            Dim p = StartProgram()
            ' Pointing the main directory at the temp folder makes NewDataBase create its files
            ' there.
            p.defaultMainDir = dir
            ' OK answers NewDataBase's first dialog and Cancel its second.
            Using Answers(Sub(f) ActivityTests.Click(f, "OK"), Cancel)
                Assert.True(CBool(ActivityTests.Run(p, "NewDataBase")))
            End Using
            Using Answers(Sub(f)
                              ' The first box becomes the list item's text and the second its code
                              ' column, as the read-back at the end shows ("AC" is later edited to
                              ' "ACM").
                              Find(Of TextBox)(f, "TextInfo1").Text = "Acme"
                              Find(Of TextBox)(f, "TextInfo2").Text = "AC"
                              Find(Of Button)(f, "OK_Button").PerformClick()
                          End Sub)
                p.ToolSetDefaultListCustomerAdd.PerformClick()
            End Using
            p.ActivityStatus3Text.Text = "Waiting"

            ' An empty status label is refused with message 66 and nothing is saved
            p.ActivityStatus5Text.Text = " "
            Dim shown As String = Nothing
            Using Answers(Sub(f)
                              ' Mono's message box draws its text itself
                              shown = String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                  Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f))))
                              ' The message box is closed with OK once its text fields have been
                              ' read.
                              f.DialogResult = DialogResult.OK
                          End Sub)
                ActivityTests.Run(p, "ButtonOkSetting_Click", Nothing, EventArgs.Empty)
            End Using
            ' The expected text is read through LanguageMgnt, so it holds in whatever language is
            ' current.
            Assert.Contains(LanguageMgnt.GetFormMessage("InstantForm", 66), shown)
            ' A refused save leaves the Status settings tab selected.
            Assert.Same(p.TabPageSettingStatus, p.TabControlSetting.SelectedTab)
            ' No XML file in the folder contains "Acme" yet, so the customer list was not saved
            ' with the refused settings.
            Assert.DoesNotContain("Acme", String.Join("", Directory.GetFiles(dir, "*.xml").Select(Function(x) File.ReadAllText(x))))

            p.ActivityStatus5Text.Text = "Done"
            ' With a label in place the save goes through and no dialog is expected.
            ActivityTests.Run(p, "ButtonOkSetting_Click", Nothing, EventArgs.Empty)
            ' A double-click edits the cell in place: Enter writes the text and flags the settings
            Dim list = p.ListSetDefaultCustomer
            p.TabControlMain.SelectedTab = p.TabPageSetting
            p.TabControlSetting.SelectedTab = p.TabPageSettingCustomer
            list.Items(0).Selected = True
            ' An x of first-column width plus 5 puts the double-click in the second (code) column
            ' of the first row.
            ActivityTests.Run(p, "ListSetDefaultCustomer_MouseDoubleClick", list, New MouseEventArgs(MouseButtons.Left, 2, list.Columns(0).Width + 5, 5, 0))
            ' Single also checks that exactly one editing TextBox was added to the list.
            Dim box = list.Controls.OfType(Of TextBox)().Single()
            box.Text = "ACM"
            box.Focus()
            ' The PreviewKeyDown handler is called directly with Enter; it writes the text and
            ' disposes the box.
            p.TmpTxtConfCustomer_PreviewKeyDown(box, New PreviewKeyDownEventArgs(Keys.Enter))
            Assert.True(box.IsDisposed)
            ' An enabled OK button shows that the settings were flagged as changed.
            Assert.True(p.ButtonOkSetting.Enabled)
            ActivityTests.Run(p, "ButtonOkSetting_Click", Nothing, EventArgs.Empty)
            ' Yes answers the question CloseDataBase asks.
            Using Answers(Yes)
                ActivityTests.Run(p, "CloseDataBase")
            End Using
            ' Clearing the list and the label makes the assertions below pass only if opening the
            ' database fills them again.
            p.ListSetDefaultCustomer.Items.Clear()
            p.ActivityStatus3Text.Text = ""

            ' Opened again, the lists and status labels come back from the database
            Using Answers(Sub(f)
                              ' The user name is message 75 of the current language.
                              f.Controls.Find("UsernameTextBox", True)(0).Text = LanguageMgnt.GetMessage(75, Nothing)
                              f.DialogResult = DialogResult.OK
                          End Sub)
                Assert.True(CBool(ActivityTests.Run(p, "OpenDataBase", dir)))
            End Using
            Assert.Equal("Acme", p.ListSetDefaultCustomer.Items(0).Text)
            Assert.Equal("ACM", p.ListSetDefaultCustomer.Items(0).SubItems(1).Text)
            Assert.Equal("Waiting", p.ActivityStatus3Text.Text)
            Assert.Equal("Done", p.ActivityStatus5Text.Text)
            p.Dispose()
        Finally
            DropDataFolder(dir)
        End Try
    End Sub

    <Fact>
    Public Sub TraceLogAndErrorListOpenWithWhatTheProgramWrote()
        Dim dir As String = FreshDataFolder()
        Try
            Dim p = StartProgram()
            ' The time is taken before tracing starts. Comparing the last stamp with the hour both
            ' before and after covers a run that crosses an hour boundary.
            Dim before As Date = Now
            p.ButtonStatusTraceActivate.PerformClick()
            Assert.True(p.ButtonStatusTraceDisplay.Enabled)
            ' DisplayAbout runs once tracing is on, so the log has entries to show.
            ActivityTests.Run(p, "DisplayAbout", True)
            Dim rows As Integer = 0
            Using Answers(Sub(f)
                              ' DataGridLog is searched in each top-level control and its
                              ' children, and the rows of every grid found are summed.
                              rows = f.Controls.OfType(Of Control)().SelectMany(Function(c) c.Controls.Find("DataGridLog", True).Concat({c})).
                                  OfType(Of DataGridView)().Sum(Function(g) g.Rows.Count)
                              f.DialogResult = DialogResult.OK
                          End Sub)
                p.ButtonStatusTraceDisplay.PerformClick()
            End Using
            Assert.True(rows > 0)
            ' Entries are stamped with the 24-hour clock
            Dim hours = Text.RegularExpressions.Regex.Matches(String.Join("", Directory.GetFiles(dir & "Log").Select(Function(x) File.ReadAllText(x))), "hour=""(\d\d)")
            ' The last match is the newest entry. With HH, a stamp written at 15:20 must read
            ' "15", which a 12-hour clock ("03") would fail.
            Assert.Contains(hours(hours.Count - 1).Groups(1).Value, {Format(before, "HH"), Format(Now, "HH")})

            ' Only the text before "|" is checked below among the grid's cells.
            ErrorListMgnt.addError("Test- recorded error|detail")
            ' Recording an error enables the error button.
            Assert.True(p.ButtonStatusError.Enabled)
            Dim errors As String = Nothing
            Using Answers(Sub(f)
                              ' Every cell value of every DataGridError grid is joined into one
                              ' string to search.
                              errors = String.Join(" ", f.Controls.Find("DataGridError", True).OfType(Of DataGridView)().
                                  SelectMany(Function(g) g.Rows.Cast(Of DataGridViewRow)()).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)()).
                                  Select(Function(c) CStr(c.Value)))
                              f.DialogResult = DialogResult.OK
                          End Sub)
                p.ButtonStatusError.PerformClick()
            End Using
            Assert.Contains("Test- recorded error", errors)
            p.Dispose()
        Finally
            DropDataFolder(dir)
        End Try
    End Sub

End Class
