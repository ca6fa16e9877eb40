' Provides the language editor dialog's tools for translating, searching and replacing text in its
' DataGridViews, along with its window lifecycle and its country (language) selection. The grids
' keep the label ID in column 0 and the label text in column 1, and an optional extra column is
' given by addSearchCell. Four change flags (dataLanguageChanged, dataGridApplicationChanged,
' dataGridWindowChanged, dataGridClassChanged) are set by edit handlers and cleared by
' DisableMainButton. CountryList_SelectedIndexChanged checks them before letting the user switch
' language. Choosing a country copies it into CountryDisplay, whose TextChanged handler reloads
' the country details, the application label grid, the form list and the class list.
Imports LibraryGlobal.CollectionMgnt
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms.ToolStripStatusLabel
Imports LibraryGlobal.Translator


Partial Public Class LanguageDialog
    Inherits Form
#Region "Use of Bing translator service"

    ''' <summary>
    ''' Copies the grid into a Collection through DGVtoCollection, lets TranslatorBing translate it
    ''' from the default source to the default destination, then writes each translated list back
    ''' over the grid row by row. The Finally block runs even after the early Return and Exit Sub,
    ''' so NotBusy is always reached once Busy has been called.
    ''' </summary>
    Private Sub BingTranslateGrid(ByRef theGrid As DataGridView)
        'Use Bing traslator web service
        'Allow translation from English to selected language from languages avaibale on Bing

        Dim theTranslator As BingMgnt.TranslatorBing = Nothing
        Dim theBingList As Collection
        Dim currentRow As Integer
        Dim stringList As List(Of String)
        Dim columnIndex As Integer

        Try
            BusyMgnt.Busy()

            ' Returning here still passes through Finally, so the busy state is cleared when no
            ' Bing ID is available.
            If Not CheckBingID() Then Return

            ' Nothing is sent to the translator unless the user answers Yes to form message 16.
            If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 16)) = MsgBoxResult.Yes Then
                BusyMgnt.Busy(Me.LabelStatusInfo, "MS Bing Translator List...")
                theBingList = New Collection
                If GridViewMgnt.DGVtoCollection(theBingList, theGrid, 0, True) Then
                    theTranslator = New BingMgnt.TranslatorBing(BingMgnt.BingID, BingMgnt.BingSECRET, logActivity)
                    If theTranslator IsNot Nothing Then
                        ' A False result does not stop the copy by itself. The user sees messages
                        ' 17 and 18 with the translated character count, and only a No answer
                        ' abandons it. A Yes answer writes back whatever theBingList holds.
                        If Not theTranslator.TranslateTextList(theBingList, _
                                                               BingMgnt.BingDefaultSource, BingMgnt.BingDefaultDestination) Then
                            If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 17) _
                                                      & "[BR][BR]" _
                                                               & LanguageMgnt.GetFormMessage(Me.Name, 18) _
                                                               & theTranslator.numberOfTranslatedChar) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                        BusyMgnt.Busy()
                        ' currentRow is incremented before it is used, so the first translated
                        ' list is written to grid row 1, the second to row 2, and so on. With
                        ' three lists, rows 1 to 3 are filled.
                        currentRow = 0
                        ' For Each casts each Collection element to List(Of String). List entry n
                        ' goes into grid column n of the current row.
                        For Each stringList In theBingList
                            currentRow += 1
                            For columnIndex = 0 To stringList.Count - 1
                                ' Read-only cells keep their existing value, so only editable
                                ' columns receive the translation.
                                If Not theGrid.Item(columnIndex, currentRow).ReadOnly Then
                                    theGrid.Item(columnIndex, currentRow).Value = stringList(columnIndex)
                                End If
                            Next
                        Next
                    End If
                Else
                    ' This branch is reached when DGVtoCollection reports failure; nothing is
                    ' translated and the grid is unchanged.
                    logIt("Error on building text list from Grid.")
                End If
            End If
        Catch es As Exception
            ' Any exception ends the copy partway through and is reported through addError. This
            ' includes an out-of-range cell index when a list has more entries than the grid has
            ' columns, or more lists than rows.
            addError("LanguageDialog- MS Bing translating operation failed.|" & es.Message)
        Finally
            theTranslator = Nothing
            BusyMgnt.NotBusy()
        End Try
    End Sub

#End Region
#Region "Searching option"
    ''' <summary>
    ''' Finds the first row, starting at the selected row, whose text column (or the addSearchCell
    ''' column) matches the text the user confirms in the dialog. It then selects that row and
    ''' scrolls it into view.
    ''' </summary>
    Private Sub SimpleSearch(ByRef theGrid As DataGridView, Optional addSearchCell As Integer = -1, Optional addTitleInfo As String = Nothing)

        Try
            If theGrid Is Nothing Then Exit Sub

            If theGrid.Rows.Count > 0 Then
                Dim searchText As String = Nothing
                Dim fromRow As Integer = 0

                ' A single selected cell outside column 0 supplies both the starting text and the
                ' starting row. Selecting an ID cell leaves searchText empty and starts from row
                ' 0.
                If theGrid.SelectedCells.Count = 1 Then
                    If theGrid.SelectedCells(0).ColumnIndex > 0 Then
                        ' Convert.ToString turns a Nothing cell value into an empty string instead
                        ' of throwing.
                        searchText = Convert.ToString(theGrid.Item(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value)
                        fromRow = theGrid.SelectedCells(0).RowIndex
                    End If
                ElseIf theGrid.SelectedRows.Count > 0 Then
                    searchText = theGrid.SelectedRows(0).Cells(1).Value.ToString
                    fromRow = theGrid.SelectedRows(0).Index
                    ' When the selected row's text cell is empty, the extra column is used, but
                    ' only if addSearchCell is a real column index above 1.
                    If Len(searchText) <= 0 And addSearchCell > 1 AndAlso addSearchCell < theGrid.ColumnCount Then
                        searchText = theGrid.SelectedRows(0).Cells(addSearchCell).Value.ToString
                    End If
                End If

                ' searchText is passed to the dialog as its starting value. The scan below uses
                ' whatever searchText holds once the dialog returns True.
                If DialogMgnt.DialogTextResult(searchText, LanguageMgnt.GetMessage(48), Nothing, False,
                                       LanguageMgnt.GetMessage(39), addTitleInfo) Then ' Match Case, MatchBegin, MatchAll
                    GridViewMgnt.UnselectedRowsToFalse(theGrid)
                    ' Rows may have been removed since fromRow was taken, so an out-of-range start
                    ' falls back to the first row.
                    If fromRow > theGrid.Rows.Count - 1 Then fromRow = 0

                    ' The scan includes fromRow itself and stops at the first hit, so it never
                    ' wraps back to rows above the start.
                    For currentRowSearch As Integer = fromRow To theGrid.Rows.Count - 1
                        If (theGrid.Item(1, currentRowSearch).Value IsNot Nothing) Then
                            'Search in the text column or second column
                            If StringMgnt.StrIn(searchText, theGrid.Item(1, currentRowSearch).Value.ToString) Then
                                theGrid.Rows.Item(currentRowSearch).Selected = True
                                ' Scrolling moves the matched row to the top of the visible area.
                                theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows.Item(currentRowSearch).Index
                                Exit For
                            End If
                        End If

                        ' Each row's text column is checked before the extra column, so a row
                        ' matching in column 1 is selected before its extra column is looked at.
                        If addSearchCell <= theGrid.ColumnCount And addSearchCell > 1 Then
                            'Search in other language column
                            If theGrid.Item(addSearchCell, currentRowSearch).Value IsNot Nothing Then
                                If StringMgnt.StrIn(searchText, theGrid.Item(addSearchCell, currentRowSearch).Value.ToString) Then
                                    theGrid.Rows.Item(currentRowSearch).Selected = True
                                    theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows.Item(currentRowSearch).Index
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            addError("LanguageDialog- simple searching label operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Scans the ID column (column 0) from the first row for the entered text. It selects and
    ''' scrolls to the first matching row only, and ignores any current selection.
    ''' </summary>
    Private Sub SearchID(ByRef theGrid As DataGridView, Optional addTitleInfo As String = Nothing)

        Try
            If theGrid Is Nothing Then Exit Sub

            If theGrid.Rows.Count > 0 Then
                Dim searchText As String = Nothing

                If DialogMgnt.DialogTextResult(searchText, LanguageMgnt.GetMessage(48) & " ID", Nothing, False,
                                       LanguageMgnt.GetMessage(39), addTitleInfo) Then ' Match Case, MatchBegin, MatchAll
                    GridViewMgnt.UnselectedRowsToFalse(theGrid)

                    For currentRowSearch As Integer = 0 To theGrid.Rows.Count - 1
                        If (theGrid.Item(0, currentRowSearch).Value IsNot Nothing) Then
                            'Search in the text column or second column
                            If StringMgnt.StrIn(searchText, theGrid.Item(0, currentRowSearch).Value.ToString) Then
                                theGrid.Rows.Item(currentRowSearch).Selected = True
                                theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows.Item(currentRowSearch).Index
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            addError("LanguageDialog- searching ID operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Picks a starting search text from the current selection, or from row 0 when nothing usable
    ''' is selected, and hands the grid to GridViewMgnt.DialogSearchDGV.
    ''' </summary>
    Private Sub AdvancedSearch(ByRef theGrid As DataGridView, Optional addTitleInfo As String = Nothing, Optional includeIdCol As Boolean = False)
        'Find all string if available in the lines...
        Try

            If theGrid Is Nothing Then Exit Sub

            If theGrid.Rows.Count > 0 Then
                Dim searchText As String = Nothing

                If theGrid.SelectedCells.Count = 1 Then
                    If theGrid.SelectedCells(0).ColumnIndex > 0 Then
                        ' .Value.ToString throws on a Nothing cell value, and the Catch below
                        ' reports it through addError.
                        searchText = theGrid.Item(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value.ToString
                    Else
                        ' A single selected ID cell falls back to the first row's text column.
                        searchText = theGrid.Rows(0).Cells(1).Value.ToString
                    End If
                ElseIf theGrid.SelectedRows.Count > 0 Then
                    searchText = theGrid.SelectedRows(0).Cells(1).Value.ToString
                Else
                    searchText = theGrid.Rows(0).Cells(1).Value.ToString
                End If

                GridViewMgnt.DialogSearchDGV(theGrid, searchText, addTitleInfo, includeIdCol)

            End If

        Catch ex As Exception
            addError("LanguageDialog- advanced searching label operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the search text with the replacement text in every matching row, in the text column
    ''' and in the optional addSearchCell column. Unlike SimpleSearch, it does not stop at the first
    ''' match.
    ''' </summary>
    Private Sub ReplaceSearch(ByRef theGrid As DataGridView, Optional addSearchCell As Integer = -1, Optional addTitleInfo As String = Nothing)

        Try
            Dim searchText, replaceText As String
            Dim modifyCell, currentRowSearch As Integer

            If theGrid Is Nothing Then Exit Sub

            ' EndEdit commits any edit in progress first, so text still being typed is included in
            ' the search and is not lost when the cell values are overwritten.
            theGrid.EndEdit()
            If theGrid.Rows.Count > 0 Then
                searchText = Nothing
                replaceText = Nothing

                If theGrid.SelectedCells.Count = 1 Then
                    If theGrid.SelectedCells(0).ColumnIndex > 0 Then
                        searchText = theGrid.Item(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value.ToString
                    End If
                ElseIf theGrid.SelectedRows.Count > 0 Then
                    searchText = theGrid.SelectedRows(0).Cells(1).Value.ToString
                    If Len(searchText) <= 0 And addSearchCell > 1 AndAlso addSearchCell < theGrid.ColumnCount Then
                        searchText = theGrid.SelectedRows(0).Cells(addSearchCell).Value.ToString
                    End If
                End If

                ' Starting the replacement equal to the search text lets the user edit it in the
                ' dialog instead of typing it from scratch.
                replaceText = searchText
                If DialogMgnt.DialogTextTextResult(searchText, replaceText, LanguageMgnt.GetMessage(48), LanguageMgnt.GetMessage(49),
                                       Nothing, LanguageMgnt.GetMessage(59), addTitleInfo, Nothing, Nothing, False) Then

                    GridViewMgnt.UnselectedRowsToFalse(theGrid)
                    ' modifyCell counts changed cells, not rows. For example, matches in column 1
                    ' of rows 2 and 5 plus the extra column of row 5 give a count of 3.
                    modifyCell = 0

                    For currentRowSearch = 0 To theGrid.Rows.Count - 1
                        If (theGrid.Item(1, currentRowSearch).Value IsNot Nothing) Then
                            'Search in the text column or second column
                            If StringMgnt.StrIn(theGrid.Item(1, currentRowSearch).Value.ToString, searchText) Then
                                ' Visual Basic Replace substitutes every occurrence within the
                                ' cell. Each changed cell is selected and scrolled to, so the view
                                ' ends on the last changed row.
                                theGrid.Item(1, currentRowSearch).Value = Replace(theGrid.Item(1, currentRowSearch).Value.ToString, searchText, replaceText)
                                theGrid.Rows.Item(currentRowSearch).Cells(1).Selected = True
                                theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows.Item(currentRowSearch).Index
                                modifyCell += 1
                            End If
                        End If

                        If addSearchCell <= theGrid.ColumnCount And addSearchCell > 1 Then
                            'Search and replace in other language column
                            If theGrid.Item(addSearchCell, currentRowSearch).Value IsNot Nothing Then
                                If StringMgnt.StrIn(theGrid.Item(addSearchCell, currentRowSearch).Value.ToString, searchText) Then
                                    ' The extra column uses String.Replace, which also replaces
                                    ' every occurrence.
                                    theGrid.Item(addSearchCell, currentRowSearch).Value = theGrid.Item(addSearchCell, currentRowSearch).Value.ToString.Replace(searchText, replaceText)
                                    theGrid.Rows.Item(currentRowSearch).Cells(addSearchCell).Selected = True
                                    theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows.Item(currentRowSearch).Index
                                    modifyCell += 1
                                End If
                            End If
                        End If
                    Next
                    ' The outcome is only logged; the user receives no dialog.
                    If modifyCell > 0 Then
                        logIt("Succesfull replacement count: " & modifyCell)
                    Else
                        logIt("No data replacement from: " & searchText)
                    End If
                End If
            End If

        Catch ex As Exception
            addError("LanguageDialog- replacing label operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Clears all four change flags and disables the Apply Information button. recordButton sets
    ''' the Record button, and callers pass ButtonRecord.Enabled to leave it unchanged.
    ''' </summary>
    Public Sub DisableMainButton(Optional recordButton As Boolean = False)
        Try
            'Disable main buttons
            dataLanguageChanged = False
            dataGridApplicationChanged = False
            dataGridWindowChanged = False
            dataGridClassChanged = False
            ButtonApplyInformationChange.Enabled = False
            ButtonRecord.Enabled = recordButton

        Catch ex As Exception
            addError("LanguageDialog- disabling main buttons operation failed: |" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the busy status label each time the window gains focus.
    ''' </summary>
    Private Sub LanguageDialog_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Try

            BusyMgnt.NotBusy(Me.LabelStatusInfo)

        Catch ex As Exception
            addError("LanguageDialog- activated language window operation failed: |" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the window size and position, which LanguageDialog_Load restores through
    ''' LoadFormSizePrefs.
    ''' </summary>
    Private Sub LanguageDialog_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            PreferencesMgnt.SaveFormSizePrefs(Me)

        Catch ex As Exception
            addError("LanguageDialog- closing language window operation failed: " & Me.Name & "|" & ex.Message)
        End Try
    End Sub
    Private Sub LangageDialog_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            ' Lets LanguageMgnt react to a key press that changes the display language. A False
            ' result is only logged, and Finally always clears the busy state.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            addError("LanguageDialog- opening language window operation failed.|" & ex.Message)
        Finally
            BusyMgnt.NotBusy()
        End Try

    End Sub

    Private Sub LanguageDialog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            'Set Windows dimension and position from preferences             
            PreferencesMgnt.LoadFormSizePrefs(Me)

            ' The same grid style is applied to all four grids before any data is loaded.
            GridViewMgnt.SetGridViewStyle(Me.DataGridApplication)
            GridViewMgnt.SetGridViewStyle(Me.DataGridMessage)
            GridViewMgnt.SetGridViewStyle(Me.DataGridControl)
            GridViewMgnt.SetGridViewStyle(Me.DataGridClass)

            ' Starting with the change flags cleared and Record enabled means a fresh window has
            ' nothing marked as changed.
            DisableMainButton(True)
        Catch ex As Exception
            addError("LanguageDialog- loading window operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the forms of the language in CountryList to WindowList and reselects currentForm if
    ''' that language has it, otherwise the first form. The caller clears WindowList beforehand.
    ''' </summary>
    Private Sub UpdateFormList(currentForm As String)
        Dim itemIndex As Integer
        Dim formCollection As Collection
        Dim formName As String

        Try
            'updating form list
            Me.TabPageWindow.ToolTipText = Nothing
            ' The tab tooltip shows the date currentForm last changed. It stays empty when no form
            ' was selected.
            If Len(currentForm) > 0 Then Me.TabPageWindow.ToolTipText = theLanguageDB.FormsChanged(Me.CountryList.Text, currentForm).ToLongDateString

            itemIndex = -1
            formCollection = theLanguageDB.GetForms(Me.CountryList.Text)
            If formCollection IsNot Nothing Then
                For Each formName In formCollection
                    If formName = currentForm Then
                        ' Items.Add returns the new item's index, which is remembered so the same
                        ' form can be reselected.
                        itemIndex = Me.WindowList.Items.Add(formName)
                    Else
                        Me.WindowList.Items.Add(formName)
                    End If
                Next
            End If
            Me.dataGridWindowChanged = False
            If Me.WindowList.Items.Count > 0 Then
                Me.WindowList.Enabled = True
                Me.WindowTitle.Enabled = True
                ' When currentForm is absent from the new language, for example a form only
                ' translated in the previous language, the first form is selected.
                If itemIndex < 0 Then itemIndex = 0
                Me.WindowList.SelectedIndex = itemIndex
            Else
                Me.WindowList.Enabled = False
                Me.WindowTitle.Enabled = False
            End If
            ' Setting SelectedIndex raises the list's SelectedIndexChanged event, so the flag is
            ' cleared again afterward to leave the reloaded form marked as unchanged.
            Me.dataGridWindowChanged = False
        Catch ex As Exception
            addError("LanguageDialog- updating Form list operation failed: " & currentForm & "|" & ex.Message, True)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds ClassList for the displayed language and reselects currentClass when it exists
    ''' there, otherwise the first class. The flag reset and the count label happen only when
    ''' GetClasses returns a collection.
    ''' </summary>
    Private Sub UpdateClassList(currentClass As String)
        Dim itemIndex As Integer
        Dim classCollection As Collection
        Dim className As String

        Try
            'updating class list
            ClassList.Items.Clear()
            DataGridClass.Rows.Clear()

            itemIndex = -1
            classCollection = theLanguageDB.GetClasses(Me.CountryDisplay.Text)
            If classCollection IsNot Nothing Then
                For Each className In classCollection
                    If className = currentClass Then
                        itemIndex = Me.ClassList.Items.Add(className)
                    Else
                        Me.ClassList.Items.Add(className)
                    End If
                Next
                Me.dataGridClassChanged = False
                If Me.ClassList.Items.Count > 0 Then
                    Me.ClassList.Enabled = True
                    Me.ClassTitle.Enabled = True
                    If itemIndex < 0 Then itemIndex = 0
                    Me.ClassList.SelectedIndex = itemIndex
                Else
                    Me.ClassList.Enabled = False
                    Me.ClassTitle.Enabled = False
                End If
                Me.dataGridClassChanged = False
                ClassNameLabelCount.Text = ClassList.Items.Count.ToString
            End If
        Catch ex As Exception
            addError("LanguageDialog- updating Class list operation failed: " & currentClass & "|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the Application grid with one row per label of fromCountry, with the ID in column 0
    ''' and the text in column 1. The tab tooltip is set to the labels' change date.
    ''' </summary>
    Private Sub SetApplicationTable(fromCountry As String)
        'Set language for Tab Application
        Dim labelList As SortedDictionary(Of Integer, String)
        Dim stringRow() As String
        Dim currentId As Integer

        Try
            Me.DataGridApplication.Rows.Clear()
            Me.TabPageApplication.ToolTipText = Nothing

            If theLanguageDB.CheckCountry(fromCountry) Then
                'add language
                If Me.DataGridApplication.ColumnCount > 0 Then
                    ' ReDim stringRow(1) gives a two-element array (indices 0 and 1), which is
                    ' refilled for every label and handed to Rows.Add.
                    ReDim stringRow(1)
                    labelList = theLanguageDB.GetLabels(fromCountry)
                    For Each currentId In labelList.Keys
                        ' Only positive IDs are listed. For keys 0, 1 and 2, rows are added for 1
                        ' and 2. SortedDictionary yields the keys in ascending order.
                        If currentId > 0 Then
                            stringRow(0) = currentId.ToString
                            stringRow(1) = labelList(currentId)
                            Me.DataGridApplication.Rows.Add(stringRow)
                        End If
                    Next
                    Me.TabPageApplication.ToolTipText = theLanguageDB.LabelsChanged(fromCountry).ToLongDateString
                End If
            End If
        Catch ex As Exception
            addError("LanguageDialog- unable to set Application language labels: " & fromCountry & "|" & ex.Message, True)
        End Try
    End Sub
    Private Sub CountryList_Click(sender As Object, e As System.EventArgs) Handles CountryList.Click

    End Sub

    ''' <summary>
    ''' Switches the displayed language once any unsaved changes have been confirmed as discardable.
    ''' Setting CountryDisplay.Text starts the reload in CountryDisplay_TextChanged.
    ''' </summary>
    Private Sub CountryList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CountryList.SelectedIndexChanged
        Try
            ' Restoring CountryList.Text below raises this event again; this check then ends that
            ' second call at once.
            If (Me.CountryList.Text = Me.CountryDisplay.Text) Then Exit Sub

            ' Or evaluates all four flags. AndAlso shows the confirmation only when at least one
            ' flag is set, and anything but Yes restores the previous selection.
            If (dataLanguageChanged Or dataGridApplicationChanged _
               Or dataGridWindowChanged Or dataGridClassChanged) _
               AndAlso DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 1)) <> MsgBoxResult.Yes Then
                Me.CountryList.Text = Me.CountryDisplay.Text
                Exit Sub
            End If

            'Disable main buttons
            DisableMainButton(Me.ButtonRecord.Enabled)

            'Reading only
            Me.CountryDisplay.Text = Me.CountryList.SelectedItem().ToString

        Catch ex As Exception
            addError("LanguageDialog- unable to process language changing from list.|" & ex.Message, True)
        End Try
    End Sub
    ''' <summary>
    ''' Any edit to the title marks the language information as changed and enables Apply and
    ''' Record. CountryDisplay_TextChanged also fires this when it loads a title, and its Finally
    ''' block clears the flag again.
    ''' </summary>
    Private Sub CountryTitle_TextChanged(sender As Object, e As EventArgs) Handles CountryTitle.TextChanged
        Try
            dataLanguageChanged = True
            ButtonApplyInformationChange.Enabled = True
            ButtonRecord.Enabled = True
        Catch ex As Exception
            addError("LanguageDialog- changing country title operation failed: " & CountryDisplay.Text & "|" & ex.Message, True)
        End Try
    End Sub
    Private Sub CountryDisplay_Click(sender As Object, e As System.EventArgs) Handles CountryDisplay.Click

    End Sub
    ''' <summary>
    ''' Reloads every part of the dialog for the language now in CountryDisplay. CountryDisplay.Tag
    ''' keeps the last language that loaded successfully, so a failure can switch back to it.
    ''' </summary>
    Private Sub CountryDisplay_TextChanged(sender As Object, e As EventArgs) Handles CountryDisplay.TextChanged
        'Reading only country dialog
        Dim currentClass As String
        Dim currentForm As String

        Try
            If theLanguageDB Is Nothing Then Exit Sub
            ' The Rename button is available only when a language name is displayed.
            Me.ButtonRenameCountry.Enabled = IIf(Len(Me.CountryDisplay.Text) > 0, True, False)

            If theLanguageDB.CheckCountry(Me.CountryDisplay.Text) Then

                Me.CountryTitle.Text = theLanguageDB.Item(Me.CountryDisplay.Text)
                Me.CountryNote.Text = theLanguageDB.CountryNote(Me.CountryDisplay.Text)

                'Enable information
                Me.LabelDateCreate.Text = theLanguageDB.CountryCreated(Me.CountryDisplay.Text).ToLongDateString
                Me.LabelDateChange.Text = theLanguageDB.CountryChanged(Me.CountryDisplay.Text).ToLongDateString
                Me.LabelNbTotal.Text = theLanguageDB.CountryNbAllLabel(Me.CountryDisplay.Text).ToString
                Me.LabelNbApplication.Text = theLanguageDB.CountryMessageCount(Me.CountryDisplay.Text).ToString
                Me.LabelNbMessage.Text = theLanguageDB.CountryMsgFormCount(Me.CountryDisplay.Text).ToString
                Me.LabelNbControl.Text = theLanguageDB.CountryControlCount(Me.CountryDisplay.Text).ToString
                Me.LabelNbTip.Text = theLanguageDB.CountryTipCount(Me.CountryDisplay.Text).ToString
                Me.LabelNbClass.Text = theLanguageDB.CountryClassCount(Me.CountryDisplay.Text).ToString

                'Application setting
                Me.DataGridApplication.Rows.Clear()
                ' Each grid is rebuilt only if its tab page is present in TabDatabase.
                If Me.TabDatabase.TabPages.ContainsKey("TabPageApplication") Then
                    SetApplicationTable(Me.CountryDisplay.Text)
                    Me.dataGridApplicationChanged = False
                End If

                'Save the form before changing the language
                currentForm = Me.WindowList.Text

                'Window setting
                Me.DataGridMessage.AllowUserToAddRows = False
                ' The lists and grids are cleared here because UpdateFormList only appends to
                ' WindowList.
                Me.WindowList.Items.Clear()
                Me.DataGridMessage.Rows.Clear()
                Me.DataGridControl.Rows.Clear()
                If Me.TabDatabase.TabPages.ContainsKey("TabPageWindow") Then
                    UpdateFormList(currentForm)
                End If
                ' The count is set even when the window tab is absent, in which case it shows 0.
                Me.WindowNameLabelCount.Text = Me.WindowList.Items.Count.ToString

                'Save the class before changing the language
                currentClass = Me.ClassList.Text

                'Class setting
                Me.DataGridClass.AllowUserToAddRows = False
                Me.ClassList.Items.Clear()
                Me.DataGridClass.Rows.Clear()
                If Me.TabDatabase.TabPages.ContainsKey("TabPageClass") Then
                    UpdateClassList(currentClass)
                End If

                'Reset the country that we open
                Me.CountryDisplay.Tag = Me.CountryDisplay.Text
            End If

        Catch ex As Exception
            addError("LanguageDialog- unable to process language changing.|" & ex.Message, True)
            ' Restoring the previous language raises TextChanged again and reloads that language.
            If Len(Me.CountryDisplay.Tag) > 0 Then
                Me.CountryDisplay.Text = Me.CountryDisplay.Tag.ToString
            End If
        Finally
            ' DisableMainButton has just cleared every flag, so the three Apply buttons below
            ' always end up disabled here.
            DisableMainButton(Me.ButtonRecord.Enabled)
            ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
            ButtonApplyWindow.Enabled = dataGridWindowChanged
            ButtonApplyClass.Enabled = dataGridClassChanged

        End Try
    End Sub
    ''' <summary>
    ''' Stores the edited title and note for the language in CountryList, then offers to write the
    ''' database to file.
    ''' </summary>
    Private Sub ButtonApplyInformationChange_Click(sender As Object, e As EventArgs) Handles ButtonApplyInformationChange.Click
        'apply the title and note of selected country in the list
        Try
            If Len(Me.CountryList.Text) > 0 Then
                logIt("Apply title/description changed")

                theLanguageDB.Item(Me.CountryList.Text) = Me.CountryTitle.Text
                theLanguageDB.CountryNote(Me.CountryList.Text) = Me.CountryNote.Text

                If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 9)) = MsgBoxResult.Yes Then
                    ' When the file write succeeds, Record is disabled because nothing is left to
                    ' record. When it fails, Record stays enabled so the write can be retried.
                    BusyMgnt.Busy("Writing language database to Source file...")
                    'Write it to file without asking a confirmation and not cleaning empty labelCollection
                    DisableMainButton(Not theLanguageDB.WriteToFile(Nothing, True))
                End If
                ' Apply is disabled whether or not the user chose to write the file, because the
                ' values are already in theLanguageDB.
                Me.ButtonApplyInformationChange.Enabled = False
            End If
        Catch ex As Exception
            addError("LanguageDialog- applying country title/description operation failed: " & CountryDisplay.Text & "|" & ex.Message, True)
        End Try
    End Sub
    ''' <summary>
    ''' Makes the language in CountryList the one in use, after confirmation, and reloads this
    ''' dialog's own labels in it. Nothing happens when that language is already current.
    ''' </summary>
    Private Sub ButtonSetCountry_Click(sender As Object, e As EventArgs) Handles ButtonSetCountry.Click
        Try

            'Check if the selected language is already the default one
            If Me.CountryList.Text <> theLanguageDB.currentCountry _
                AndAlso DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 8) _
                    & vbCrLf & vbCrLf & vbTab & theLanguageDB.currentCountry & " -> " & Me.CountryList.Text) = _
                MsgBoxResult.Yes Then

                logIt("Setting default language to: " & Me.CountryList.Text)

                'update Debug Language context menu with the one select in the list
                theLanguageDB.SetCountryUsing(Me.CountryList.Text)

                'Change the language on each dialog windows 
                If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True) Then
                    ' The Set button stays enabled after a failed label reload, so the user can
                    ' try again.
                    logIt("Unable to read labels' language dialog from setting.")
                Else
                    ButtonSetCountry.Enabled = False
                End If
            End If

        Catch ex As Exception
            addError("LanguageDialog- unable to set the default language using: " & CountryDisplay.Text & "|" & ex.Message, True)
        End Try
    End Sub
End Class
