Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports LibraryGlobal
Imports LibraryGlobal.ClassCategoryMgnt
Imports LibraryGlobal.ExternalLinkMgnt
Imports LibraryGlobal.HistoryView
Imports LibraryGlobal.XmlDataMgnt
Imports Xunit

''' <summary>
''' The library's common dialogs, opened as a caller does and answered by a timer that fills the
''' shown form and clicks its button (Answers).
''' </summary>
Public Class DialogsTests

    <Fact>
    Public Sub ExternalLinkDisplayReturnsTheEnteredLink()
        ' The link starts as a file link. Choosing the web button in the dialog must turn it into
        ' a Url link.
        Dim link As New ClassExternalLink(ExternalType.File)
        Using Answers(Sub(f)
                          Find(Of RadioButton)(f, "SelectButtonWeb").Checked = True
                          Find(Of TextBox)(f, "TextBoxLink").Text = "http://example.org/doc"
                          Find(Of TextBox)(f, "TextBoxCategory").Text = "Docs"
                          Find(Of Button)(f, "OK_Button").PerformClick()
                      End Sub)
            ' The label passed to Display becomes the link's Label.
            Assert.True(link.Display("Site"))
        End Using
        Assert.Equal(ExternalType.Url, link.Type)
        Assert.Equal("http://example.org/doc", link.Data)
        Assert.Equal("Docs", link.Category)
        Assert.Equal("Site", link.Label)
    End Sub

    Private Shared Function NewXml() As XmlMgnt
        ' Each call creates a new file in the temp folder, named by a GUID; the tests delete it at
        ' the end.
        Return New XmlMgnt(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString & ".xml"), False)
    End Function

    <Fact>
    Public Sub ExternalLinksPushedToXmlReadBackAndPathsChecked()
        Dim xml = NewXml()
        Dim list As New ClassExternalLinkList
        Dim aFile As New ClassExternalLink(ExternalType.File) With {.Id = 7, .Data = "C:\Docs\a.txt", .Notes = "n"}
        ' Links are added under their label. When read back they are keyed by Id, as the lookups
        ' by 7 and 8 show.
        list.Add("A file", aFile)
        list.Add("Web", New ClassExternalLink(ExternalType.Url) With {.Id = 8, .Data = "http://x\y"})
        ' PushToXml writes an ExternalLinks node under /Root, which the read below starts from.
        Assert.True(list.PushToXml(xml, "/Root", xml.GetNode("/Root")))

        ' Only local paths are rewritten with forward slashes.
        Assert.True(CheckXmlExternalLinks(xml, "/Root/"))
        Dim back As New ClassExternalLinkList
        Assert.True(back.SetFromXmlNode(xml.GetNode("/Root/ExternalLinks")))
        Assert.Equal(2, back.LinkList.Count)
        ' Trace: "C:\Docs\a.txt" becomes "C|/Docs/a.txt". The colon is turned into a pipe and each
        ' backslash into a forward slash, while the web link keeps its backslash.
        Assert.Equal("C|/Docs/a.txt", back.LinkList(7).Data)
        Assert.Equal("A file", back.LinkList(7).Label)
        Assert.Equal("n", back.LinkList(7).Notes)
        Assert.Equal(ExternalType.Url, back.LinkList(8).Type)
        Assert.Equal("http://x\y", back.LinkList(8).Data)
        File.Delete(xml.theXmlFile)
    End Sub

    <Fact>
    Public Sub HistoryDisplayReturnsDateStatusAndText()
        ' These are the status names offered. With Failed as the current status the combo shows
        ' "Failed", and index 2 picks "Waiting".
        Dim types As New Microsoft.VisualBasic.Collection From {"Differed", "Failed", "Waiting"}
        Dim entry As New ClassHistoryView With {.Status = HistoryStatus.Failed}
        Using Answers(Sub(f)
                          Assert.Equal("Failed", Find(Of ComboBox)(f, "ListType").Text)
                          Find(Of ComboBox)(f, "ListType").SelectedIndex = 2
                          Find(Of TextBox)(f, "TextInfo").Text = " called back "
                          Find(Of DateTimePicker)(f, "DateInfo").Value = #2024-03-05#
                          Find(Of Button)(f, "OK_Button").PerformClick()
                      End Sub)
            ' Display returns True on OK and writes the choices back into the entry.
            Assert.True(entry.Display(types, "History"))
        End Using
        Assert.Equal(HistoryStatus.Waiting, entry.Status)
        ' The typed text is stored trimmed.
        Assert.Equal("called back", entry.Information)
        ' Only the date part is compared.
        Assert.Equal(#2024-03-05#, entry.aDate.Date)
    End Sub

    <Fact>
    Public Sub HistoryListPushedToXmlReadBackAndShownInGrid()
        Dim xml = NewXml()
        Dim list As New ClassHistoryList
        list.Add(New ClassHistoryView With {.Id = 1, .Status = HistoryStatus.Finished, .Information = "done", .aDate = #2024-01-02 10:00#})
        ' The second entry has no information and no date set.
        list.Add(New ClassHistoryView With {.Id = 2, .Status = HistoryStatus.Working})
        Assert.True(list.PushToXml(xml, "/Root", xml.GetNode("/Root")))

        Dim back As New ClassHistoryList
        Assert.True(back.SetFromXmlNode(xml.GetNode("/Root/Historical")))
        Assert.Equal(HistoryStatus.Finished, back.HistoryList(1).Status)
        Assert.Equal("done", back.HistoryList(1).Information)
        Assert.Equal(#2024-01-02 10:00#, back.HistoryList(1).aDate)
        ' Information that was never set stays Nothing after the round trip instead of becoming an
        ' empty string.
        Assert.Null(back.HistoryList(2).Information)

        ' As for a caller that has loaded no language.
        LanguageMgnt.currentLanguage = Nothing
        ' The four columns are id, date, status and information, and the rows follow the order of
        ' the entries.
        Using grid As New DataGridView With {.ColumnCount = 4}
            Assert.True(back.PushToGrid(grid, Nothing))
            ' Without names, the status column shows the enum member's name.
            Assert.Equal({"1", "Finished", "done"}, {grid.Rows(0).Cells(0).Value, grid.Rows(0).Cells(2).Value, grid.Rows(0).Cells(3).Value})
            Assert.Equal("Working", grid.Rows(1).Cells(2).Value)
        End Using

        ' With the user's names: each status shows the name at its position, notDefined keeps its
        ' own, and every row's date goes through the same label.
        Dim names As New Collection
        ' Trace: Finished shows "Done", the sixth name, and Working shows "Busy", the fourth.
        For Each n In {"Later", "Broken", "Queued", "Busy", "New", "Done"}
            names.Add(n)
        Next
        ' The added entry has no time of day, while entry 1 has 10:00 on the same day.
        back.Add(New ClassHistoryView With {.Id = 3, .Status = HistoryStatus.notDefined, .aDate = #2024-01-02#})
        Using grid As New DataGridView With {.ColumnCount = 4}
            Assert.True(back.PushToGrid(grid, names))
            Assert.Equal({"Done", "Busy", "notDefined"}, Enumerable.Range(0, 3).Select(Function(i) grid.Rows(i).Cells(2).Value))
            ' The two date cells are equal although one entry has a time and the other has none,
            ' so the column shows the day only.
            Assert.Equal(grid.Rows(0).Cells(1).Value, grid.Rows(2).Cells(1).Value)
        End Using
        ' GetRow gives the same cells as the grid row: the id first and the status third.
        Assert.Equal({"3", "notDefined", "Done"}, {back.HistoryList(3).GetRow(names)(0), back.HistoryList(3).GetRow(names)(2), back.HistoryList(1).GetRow(names)(2)})
        File.Delete(xml.theXmlFile)
    End Sub

    <Fact>
    Public Sub CategoryDisplaySplitsCheckedAndUncheckedThenPushesToXml()
        ' Sales is the current category.
        Dim cat As New ClassCategory(False, "Sales")
        cat.SetSelectedFromListString(New List(Of String) From {"Sales", "Support"})
        cat.SetUnSelectedFromListString(New List(Of String) From {"Legal"})
        Using Answers(Sub(f)
                          ' The list is sorted: Legal, Sales, Support.
                          Dim items = Find(Of ListView)(f, "ListViewCategory").Items
                          ' Support is unchecked, and Legal is checked and selected.
                          items(2).Checked = False
                          items(0).Checked = True
                          items(0).Selected = True
                          Find(Of Button)(f, "OK_Button").PerformClick()
                      End Sub)
            Assert.True(cat.Display())
        End Using
        ' Checked items become selected in the list's sorted order, and the rest become
        ' unselected. The highlighted item becomes the current category.
        Assert.Equal({"Legal", "Sales"}, cat.CategorySelected)
        Assert.Equal({"Support"}, cat.CategoryUnSelected)
        Assert.Equal("Legal", cat.Category)

        ' Pushed into the caller's own node, named by its path under /Root.
        Dim xml = NewXml()
        ' CreateNode adds a Customer node under /Root and returns it.
        Dim customer As XmlNode = xml.CreateNode("/Root", "Customer")
        Assert.True(cat.PushToXml(xml, "Customer", customer))
        ' The lists are set to empty ones before reading, so SetFromXmlNode has lists to fill.
        Dim back As New ClassCategory(False, Nothing) With {.CategorySelected = New List(Of String), .CategoryUnSelected = New List(Of String)}
        Assert.True(back.SetFromXmlNode(xml, xml.GetNode("/Root/Customer")))
        Assert.Equal("Legal", back.Category)
        Assert.Equal(cat.CategorySelected, back.CategorySelected)
        Assert.Equal(cat.CategoryUnSelected, back.CategoryUnSelected)
        File.Delete(xml.theXmlFile)
    End Sub

    <Fact>
    Public Sub CategoryDisplayAllKeepsCheckedAsSelectedAndTheRestUnselected()
        Dim cat As New ClassCategory(False, "Sales")
        cat.SetSelectedFromListString(New List(Of String) From {"Sales"})
        cat.SetUnSelectedFromListString(New List(Of String) From {"Legal", "Support"})
        Using Answers(Sub(f)
                          ' Support gets checked and highlighted; Sales was already checked.
                          Dim box = Find(Of CheckedListBox)(f, "ListBoxChecked")
                          box.SetItemChecked(box.Items.IndexOf("Support"), True)
                          box.SelectedIndex = box.Items.IndexOf("Support")
                          Find(Of Button)(f, "OK_Button").PerformClick()
                      End Sub)
            Assert.True(cat.DisplayAll())
        End Using
        ' Trace: Sales stays checked and Support joins it. Legal, still unchecked, is the only
        ' unselected item, and the highlighted line, Support, becomes the category.
        Assert.Equal({"Sales", "Support"}, cat.CategorySelected)
        Assert.Equal({"Legal"}, cat.CategoryUnSelected)
        Assert.Equal("Support", cat.Category)
    End Sub

    <Fact>
    Public Sub ChoiceReturnsThePositionOfTheCheckedButton()
        Dim choices As New Microsoft.VisualBasic.Collection From {"One", "Two", "Three"}
        Using Answers(Sub(f)
                          ' The buttons are numbered from 1, so the third choice is RadioButton_3
                          ' and gives 3.
                          CType(f.Controls.Find("RadioButton_3", True)(0), RadioButton).Checked = True
                          f.AcceptButton.PerformClick()
                      End Sub)
            Assert.Equal(3, DialogMgnt.DialogChoice("Pick", choices))
        End Using
        ' Fewer than three choices show no choice, only the library's message once the log is set up.
        Using Answers(Sub(f) f.Close())
            ' The answer closes whatever form appears, and the result is 0.
            Assert.Equal(0, DialogMgnt.DialogChoice("Pick", New Microsoft.VisualBasic.Collection From {"a", "b"}))
        End Using
    End Sub

    <Fact>
    Public Sub CheckListReturnsTheCheckedItems()
        ' Only "a" is checked at first.
        Dim items As New Dictionary(Of String, Boolean) From {{"a", True}, {"b", False}, {"c", False}}
        Using Answers(Sub(f)
                          Dim box = Find(Of CheckedListBox)(f, "ListBoxChecked")
                          ' Index 2 is "c", the dictionary's third key.
                          box.SetItemChecked(2, True)
                          box.SelectedIndex = 2
                          Find(Of Button)(f, "OK_Button").PerformClick()
                      End Sub)
            ' The result counts the checked items, and the dictionary is cut down to them: "b",
            ' left unchecked, is removed.
            Assert.Equal(2, DialogMgnt.DialogCheckList(items))
        End Using
        Assert.Equal({"a", "c"}, items.Keys)
    End Sub

    <Fact>
    Public Sub ValueDialogReturnsTheTypedNumber()
        Dim amount As Decimal
        Using Answers(Sub(f)
                          ' Formatting with the current culture gives the decimal separator the
                          ' dialog parses, whatever the machine's settings.
                          Find(Of TextBox)(f, "TextInfo").Text = (12.5D).ToString
                          Find(Of Button)(f, "OK_Button").PerformClick()
                      End Sub)
            ' On OK, the starting value 3 is replaced by the typed one through the ByRef argument.
            Assert.True(DialogMgnt.DialogValue(amount, "Amount", "Value", 3D))
        End Using
        Assert.Equal(12.5D, amount)
    End Sub

    <Fact>
    Public Sub IconSelectionReturnsTheChosenKey()
        Using icons As New ImageList
            icons.Images.Add("red", New Bitmap(16, 16))
            icons.Images.Add("blue", New Bitmap(16, 16))
            Using Answers(Sub(f)
                              ' The items follow the image list's order, so index 1 is "blue", and
                              ' its key is returned.
                              Find(Of ListView)(f, "ListIconView").Items(1).Selected = True
                              Find(Of Button)(f, "OK_Button").PerformClick()
                          End Sub)
                Assert.Equal("blue", DialogMgnt.DialogIconSelection(icons, "Icon", "Icons"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub FontSelectionReturnsTheFontChosenOnOk()
        Dim chosen As New Font(FontFamily.GenericSansSerif, 11)
        Using Answers(Sub(f)
                          ' the size list shows the caller's size; the user picks 14
                          Dim sizes = AllControls(f).OfType(Of ListBox)().First(Function(l) l.Text = "11")
                          ' The size list is found by its text, which shows the caller's size 11.
                          ' "14" is then looked up by text among the sizes.
                          sizes.SelectedIndex = sizes.Items.Cast(Of Object)().Select(Function(x) x.ToString()).ToList().IndexOf("14")
                          f.AcceptButton.PerformClick()
                      End Sub)
            ' The font is passed by reference and replaced on OK.
            Assert.True(DialogMgnt.DialogFontSelection(chosen))
        End Using
        Assert.Equal(14.0F, chosen.Size)
    End Sub

    <Fact>
    Public Sub ChooseFileAndTextResultReturnTheTypedText()
        Using Answers(Sub(f)
                          Find(Of TextBox)(f, "TextInfo").Text = "/tmp/other.txt"
                          Find(Of Button)(f, "OK_Button").PerformClick()
                      End Sub)
            ' The dialog starts from the given path and returns the text the user typed.
            Assert.Equal("/tmp/other.txt", DialogMgnt.DialogChooseFile("/tmp/a.txt"))
        End Using
        Dim value As String = "old"
        Using Answers(Sub(f)
                          Find(Of TextBox)(f, "TextInfo").Text = " new value "
                          f.AcceptButton.PerformClick()
                      End Sub)
            ' The value is passed by reference and replaced with the typed text, trimmed.
            Assert.True(DialogMgnt.DialogTextResult(value, "Name", "Title"))
        End Using
        Assert.Equal("new value", value)
    End Sub

    ' The table search selects the first matching row, or with searchAllItem every one.
    <Fact>
    Public Sub TableSearchSelectsTheFirstMatchOrEveryOne()
        Using form As New Form()
            ' With the row for new entries turned off, the grid holds exactly the three rows
            ' added.
            Dim grid As New DataGridView With {.AllowUserToAddRows = False}
            grid.Columns.Add("key", "Key")
            grid.Columns.Add("text", "Text")
            ' Rows 0 and 2 contain "report"; row 1 does not.
            For Each label In {"report one", "other", "report two"}
                grid.Rows.Add("k", label)
            Next
            form.Controls.Add(grid)
            form.Show()
            ' The same search runs twice: first for the first match, then for every match.
            For Each all In {False, True}
                Using Answers(Sub(f)
                                  Find(Of TextBox)(f, "TextInfo").Text = "report"
                                  f.AcceptButton.PerformClick()
                              End Sub)
                    Assert.True(GridViewMgnt.SearchInTable(grid, all, False))
                End Using
                ' The indexes are sorted before comparing, so the order in which SelectedRows
                ' lists them does not matter.
                Assert.Equal(If(all, {0, 2}, {0}), grid.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index).OrderBy(Function(i) i))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NotesGetTheDateStampAtTheCaret()
        Using box As New TextBox With {.Text = "Note:"}
            ' The caret is put at the end of the text, where the stamp goes.
            box.SelectionStart = box.TextLength
            DialogMgnt.InsertNotesFromDate(box)
            ' The stamp follows a space and opens with a bracket and today's date in
            ' day/month/year form.
            Assert.StartsWith("Note: [" & Format(Now, "dd/MM/yyyy"), box.Text)
            Assert.EndsWith("] ", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DateInfoDialogGivesThePickedDateAndTheTextOnceTyped()
        Using dlg As New DialogDateInfo
            Dim okBeforeText As Boolean = True
            Using Answers(Sub(f)
                              ' The OK button's state is read before anything is typed, and it
                              ' must be disabled.
                              okBeforeText = Find(Of Button)(f, "OK_Button").Enabled
                              Find(Of DateTimePicker)(f, "DateInfo").Value = #2024-03-05#
                              Find(Of TextBox)(f, "TextInfo").Text = "met"
                              Find(Of Button)(f, "OK_Button").PerformClick()
                          End Sub)
                ' ShowDialog is called on the dialog itself, and its controls are read after it
                ' closes but before it is disposed.
                Assert.Equal(DialogResult.OK, dlg.ShowDialog())
            End Using
            Assert.False(okBeforeText)
            Assert.Equal(#2024-03-05#, dlg.DateInfo.Value.Date)
            Assert.Equal("met", dlg.TextInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GridDialogReturnsTheSelectedRow()
        Dim table As New DataTable
        table.Columns.Add("id")
        table.Columns.Add("name")
        table.Rows.Add("1", "Ann")
        table.Rows.Add("2", "Bob")
        Using Answers(Sub(f)
                          Dim list = CType(f, GridViewDialog).DataGVlist
                          ' The id column is hidden from the user.
                          Assert.False(list.Columns("id").Visible)
                          list.Rows(1).Selected = True
                          Find(Of Button)(f, "OK_Button").PerformClick()
                      End Sub)
            ' The chosen row's values, hidden id included, are joined with "]|[".
            Assert.Equal("2]|[Bob", GridViewMgnt.DialogDGV(table, "People"))
        End Using
    End Sub

    <Fact>
    Public Sub ListGridDialogReturnsTheEditedValues()
        Dim values As New Microsoft.VisualBasic.Collection From {"red", "green"}
        Using Answers(Sub(f)
                          ' The grid shows the collection's values one per row, in the first
                          ' column.
                          Dim grid = Find(Of DataGridView)(f, "DataGridListInfo")
                          Assert.Equal("red", grid.Rows(0).Cells(0).Value)
                          grid.Rows(1).Cells(0).Value = "blue"
                          Find(Of Button)(f, "OK_Button").PerformClick()
                      End Sub)
            Assert.True(GridViewMgnt.DialogListDGV(values, "Colours"))
        End Using
        ' The edit is written back into the caller's collection in place.
        Assert.Equal({"red", "blue"}, values.Cast(Of String)())
    End Sub

    Friend Shared Function WriteCsv(ParamArray lines() As String) As String
        Dim csv = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString & ".csv")
        ' WriteAllLines ends every line with a newline.
        File.WriteAllLines(csv, lines)
        Return csv
    End Function

    <Fact>
    Public Sub ImportGridDialogShowsTheFileChosenInTheOptions()
        ' A quoted field broken over two lines, closed before the last field.
        Dim csv = WriteCsv("name;town;note", "Ann;Lyon;x", "Bob;""Nice", "port"";y")
        Dim shown As String = Nothing
        Using Answers(Sub(f)
                          Find(Of TextBox)(f, "TextSourceFile").Text = csv
                          ' With multi-line on, the two physical lines of Bob's row are read as
                          ' one record.
                          Find(Of CheckBox)(f, "CheckBoxMultiLine").Checked = True
                          ' PerformClick does nothing on a disabled button, so OK is enabled
                          ' directly.
                          Find(Of Button)(f, "ButtonOK").Enabled = True
                          Find(Of Button)(f, "ButtonOK").PerformClick()
                      End Sub, Sub(g)
                                   ' The second answer handles the grid that follows: it records
                                   ' the note column of each row, then closes the grid by
                                   ' cancelling.
                                   shown = String.Join("|", CType(g, GridViewDialog).DataGVlist.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(2).Value))
                                   g.DialogResult = DialogResult.Cancel
                               End Sub)
            GridViewMgnt.DialogDGVimport("Import", True)
        End Using
        ' There are only two rows, with notes x and y, so the line break inside the quotes did not
        ' start a new record.
        Assert.Equal("x|y", shown)
        File.Delete(csv)
    End Sub

    <Fact>
    Public Sub ImportCsvDialogMapsSourceColumnsToTheCallerFields()
        Dim csv = WriteCsv("name;town", "Ann;Lyon", "Bob;Nice")
        ' Destination fields are keyed by position: 1 is City and 2 is Person.
        Dim import As New ImportCSCMgnt.ImportCSVMgnt(New SortedDictionary(Of Integer, String) From {{1, "City"}, {2, "Person"}})
        Using Answers(Sub(f)
                          ' A nested answer gives the CSV path to the file picker opened by
                          ' ButtonSelectFile.
                          Using Answers(FileAnswer(csv))
                              Find(Of Button)(f, "ButtonSelectFile").PerformClick()
                          End Using
                          Find(Of Button)(f, "ButtonNext").PerformClick()
                          ' town -> City, name -> Person
                          Dim src = Find(Of ListView)(f, "ListHeaderSource")
                          Dim dst = Find(Of ListView)(f, "ListFieldDestination")
                          ' Source item 1 (town) is paired with destination item 0 (City).
                          src.Items(1).Selected = True : dst.Items(0).Selected = True
                          Find(Of Button)(f, "ButtonAssociatedIt").PerformClick()
                          src.Items(1).Selected = False : dst.Items(0).Selected = False
                          ' Then source item 0 (name) is paired with destination item 1 (Person).
                          src.Items(0).Selected = True : dst.Items(1).Selected = True
                          Find(Of Button)(f, "ButtonAssociatedIt").PerformClick()
                          Find(Of Button)(f, "ButtonNext").PerformClick()
                          Find(Of Button)(f, "ButtonOK").PerformClick()
                      End Sub)
            Assert.True(import.Display())
        End Using
        ' The header line is not imported, so two data lines give two rows.
        Assert.Equal(2, import.theDataResult.Rows.Count)
        ' Columns follow the destination order, City then Person, not the source order.
        Assert.Equal({"Lyon", "Ann"}, import.theDataResult.Rows(0).ItemArray)
        Assert.Equal({"Nice", "Bob"}, import.theDataResult.Rows(1).ItemArray)
        File.Delete(csv)
    End Sub

End Class
