' Manages two editing panels of the language dialog: the per-window control grid and the per-class
' label grid. Both panels load and save data through theLanguageDB, which fills this form's grids
' directly when passed Me. Edits set the dirty flags dataGridWindowChanged or dataGridClassChanged
' and enable the Apply and Record buttons. ClassList.Tag holds the name of the class whose labels
' are in DataGridClass. Selection changes and class imports first resolve pending edits against
' that name, then load the new class and update Tag, so StoreClassLabel always writes back under
' the class that was loaded.
Partial Public Class LanguageDialog
  Inherits Form

  ''' <summary>
  ''' Does nothing until a window is chosen in WindowList. If the grid already has rows, the user's
  ''' yes/no answer is passed as the third argument of ImportGridFromXSLT. On an empty grid no
  ''' question is asked. Answering no still runs the import. Only a successful import marks the
  ''' window as changed.
  ''' </summary>
  Private Sub ButtonImportControlXSLT_Click(sender As Object, e As EventArgs) Handles ButtonImportControlXSLT.Click
    Try
      If Len(WindowList.Text) <= 0 Then
        Exit Sub
      End If

      ' Stays False when the grid is empty, so an empty grid imports without any prompt.
      Dim gridImport As Boolean = False
      If DataGridControl.RowCount > 0 Then
        gridImport = DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(LanguageMgnt.msgLangage.MSG123_IMPORT_XSLT_CONTROL, Nothing), Nothing)
      End If

      ' import xslt
      If GridViewMgnt.ImportGridFromXSLT(DataGridControl, WindowList.Text, gridImport, False) Then
        dataGridWindowChanged = True
        ButtonApplyWindow.Enabled = True
        ButtonRecord.Enabled = True
      End If
    Catch ex As Exception
      addError("LanguageDialog- importing Xslt Control-Label operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' Copies a window's control rows from another country into this grid. The chosen country
  ''' defaults to the one currently displayed, and an empty choice aborts.
  ''' </summary>
  Private Sub ButtonImportControlOtherLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportControlOtherLanguage.Click
    Try
      If Len(WindowList.Text) <= 0 Then
        Exit Sub
      End If

      ' select to import from another country
      Dim searchCountry = DialogMgnt.DialogList(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.COUNTRY_SELECT, Nothing), theLanguageDB.GetCountries, Nothing, Nothing, ComboBoxStyle.DropDownList, CountryDisplay.Text)
      If Len(searchCountry) <= 0 Then
        Exit Sub
      End If

      ' check if appropriate form exists
      If DataGridControl.RowCount > 0 Then
        ' Unlike the XSLT import, declining here cancels the whole import instead of changing how
        ' it runs.
        If Not DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(LanguageMgnt.msgLangage.MSG123_IMPORT_XSLT_CONTROL, Nothing) & "[BR][BR][TAB]" & WindowList.Text, Nothing) Then
          Exit Sub
        End If
      End If
      ' The push runs only when the source country is known to contain this window. A failed check
      ' leaves the grid and the dirty state untouched.
      If theLanguageDB.CheckCountryAndForm(searchCountry, WindowList.Text, False, False) Then
        theLanguageDB.PushControlsFormToWindow(Me, searchCountry, WindowList.Text, removeEmptyRow, True, True)
        dataGridWindowChanged = True
        ButtonApplyWindow.Enabled = True
        ButtonRecord.Enabled = True
      End If
    Catch ex As Exception
      addError("LanguageDialog- importing other language Control-Tip operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  Private Sub DataGridControl_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridControl.CellContentClick
    ' nothing to do
  End Sub

  ''' <summary>
  ''' Header clicks report a negative row or column index and are ignored.
  ''' </summary>
  Private Sub DataGridControl_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridControl.CellMouseClick
    Try
      If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then
        Exit Sub
      End If
      ' if not read only = show a message
      If DataGridControl.Item(e.ColumnIndex, e.RowIndex).ReadOnly Then
        ' Turns the read-only message into a single status line. The patterns are literal
        ' backslash text, because VB strings have no escapes. "\r\n" is replaced before "\n" so
        ' that no stray "\r" is left. For example "A\r\nB[BR]C" becomes "A B C".
        LabelStatusInfo.Text = Replace(Replace(Replace(Replace(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.READ_ONLY_GRID, Nothing), "\r\n", " "), "\n", " "), "[BR]", " "), "[TAB]", " ")
      Else
        LabelStatusInfo.Text = Nothing
      End If
    Catch ex As Exception
      addError("LanguageDialog- editing Control-Label Form cell operation failed: " & e.ColumnIndex & "/" & e.RowIndex & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' Any cell edit marks the window dirty. Apply copies the flag, which was just set True.
  ''' </summary>
  Private Sub DataGridControl_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridControl.CellValueChanged
    Try
      dataGridWindowChanged = True
      ButtonRecord.Enabled = True
      ButtonApplyWindow.Enabled = dataGridWindowChanged
    Catch ex As Exception
      addError("LanguageDialog- changing Control-Label Form cell by user failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' The count label reads RowCount directly, so it includes DataGridView's new-row placeholder
  ''' whenever adding rows is allowed.
  ''' </summary>
  Private Sub DataGridControl_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles DataGridControl.RowsAdded
    Try
      ToolControlNb.Text = DataGridControl.RowCount.ToString
      dataGridWindowChanged = True
      ButtonRecord.Enabled = True
      ButtonApplyWindow.Enabled = dataGridWindowChanged
      CheckEnableControlGrid()
    Catch ex As Exception
      addError("LanguageDialog- updating count value from adding row Control-Label failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' Row removals keep the count, the dirty state and the grid buttons in step, just as additions
  ''' do.
  ''' </summary>
  Private Sub DataGridControl_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles DataGridControl.RowsRemoved
    Try
      ToolControlNb.Text = DataGridControl.RowCount.ToString
      dataGridWindowChanged = True
      ButtonRecord.Enabled = True
      ButtonApplyWindow.Enabled = dataGridWindowChanged
      CheckEnableControlGrid()
    Catch ex As Exception
      addError("LanguageDialog- updating count value from removing row Control-Label failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' When the user starts typing in the placeholder row, DataGridView turns it into a real row and
  ''' raises this event with the new placeholder. The row being entered is therefore at e.Row.Index
  ''' - 1. With data rows 0 to 2, typing into row 3 raises the event for row 4, so row 3 is checked.
  ''' </summary>
  Private Sub DataGridControl_UserAddedRow(ByVal sender As Object, ByVal e As DataGridViewRowEventArgs) Handles DataGridControl.UserAddedRow
    Try
      ' refuse to add row for existing ControlID in this Form: No change and remove line
      If DataGridControl.Rows(e.Row.Index - 1).Cells(0).Value IsNot Nothing AndAlso Len(DataGridControl.Rows(e.Row.Index - 1).Cells(0).Value.ToString) > 0 Then
        Exit Sub
      End If

      ' Asks for the ID of the new row.
      Dim newrowaskMess = DialogMgnt.DialogText("", TabPageControl.Text, Nothing, False, " : " & DataGridControl.Columns(0).HeaderText, True, False, False)
      ' Both tests are always evaluated because plain And does not short-circuit. The row is kept
      ' only for a non-empty ID that is not already in column 0.
      If Len(newrowaskMess) > 0 And Not GridViewMgnt.SearchInColumn(newrowaskMess, DataGridControl, 0, True, True, False) Then
        DataGridControl.Rows(e.Row.Index - 1).Cells(0).Value = newrowaskMess
        dataGridWindowChanged = True
        ButtonRecord.Enabled = True
        ButtonApplyWindow.Enabled = dataGridWindowChanged
      Else
        ' A cancelled prompt or a duplicate ID discards the half-entered row, and RowsRemoved then
        ' updates the count.
        DataGridControl.Rows.Remove(DataGridControl.Rows(e.Row.Index - 1))
      End If
    Catch ex As Exception
      addError("LanguageDialog- adding Control-Value row by user failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' Read-only rows cannot be deleted and the user is told why. Editable rows are deleted normally,
  ''' and RowsRemoved does the bookkeeping.
  ''' </summary>
  Private Sub DataGridControl_UserDeletingRow(ByVal sender As Object, ByVal e As DataGridViewRowCancelEventArgs) Handles DataGridControl.UserDeletingRow
    Try
      ' if read only = do not let user delete row 
      If e.Row.ReadOnly Then
        DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.READ_ONLY_GRID, Nothing), Nothing)
        e.Cancel = True
      End If
    Catch ex As Exception
      addError("LanguageDialog- deleteting Control-Label Form row by user failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' Saves the labels in DataGridClass under the class named in ClassList.Tag. When nothing has
  ''' been loaded yet, Tag falls back to the text in the list. An empty name stores nothing and
  ''' returns False. Otherwise the result is True even if the store itself failed, which is only
  ''' logged. An exception also returns False.
  ''' </summary>
  Private Function StoreClassLabel(Optional askingFileStore As Boolean = True) As Boolean
    StoreClassLabel = False

    Try
      If ClassList.Tag Is Nothing Then
        ClassList.Tag = ClassList.Text
      End If
      If Len(ClassList.Tag.ToString) > 0 Then
        BusyMgnt.Busy(Nothing, False, False)
        logIt("Recording Class-Label from [" & ClassList.Tag.ToString & "]", False, False)

        ' store 
        Dim ClassNameToUpdate = ClassList.Tag.ToString
        ' A successful store is the only thing that clears the class dirty flag.
        If theLanguageDB.StoreLabelsClass(Me, CountryDisplay.Text, ClassNameToUpdate, True) Then
          dataGridClassChanged = False
          ' record 
          If askingFileStore Then
            ' This is a three-way prompt, but only Yes writes the whole database to file. No and
            ' Cancel both leave the class store, already done, in place.
            If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.SAVE_DATABASE, Nothing), Nothing, MsgBoxStyle.YesNoCancel) = vbYes Then
              BusyMgnt.Busy("Writing language database to Source file...", False, False)
              ' DisableMainButton receives the negation of WriteToFile's result.
              DisableMainButton(Not theLanguageDB.WriteToFile(Nothing, True, False))
            End If
          End If
        Else
          addError("LanguageDialog- storing Label's Class operation failed." & "|" & ClassList.Tag.ToString, False, False)
        End If

        ' The count is refreshed on both success and failure of the store.
        LabelNbClass.Text = theLanguageDB.CountryClassCount(CountryList.Text).ToString
        StoreClassLabel = True
      End If
    Catch ex As Exception
      addError("LanguageDialog- storing Class-Label operation failed: " & ClassList.Tag.ToString & "|" & ex.Message, False, False)
    Finally
      ' Runs on every path. After a successful store the flag is False and Apply is disabled; after
      ' a failed store or an exception the flag keeps its earlier value.
      ButtonApplyClass.Enabled = dataGridClassChanged
      BusyMgnt.NotBusy(False)
    End Try
  End Function

  ''' <summary>
  ''' Deletion needs a confirmation that shows the class name in upper case. A database failure is
  ''' only logged and the list is left alone.
  ''' </summary>
  Private Sub ButtonDeleteClass_Click(sender As Object, e As EventArgs) Handles ButtonDeleteClass.Click
    Try
      If DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.DELETE_CLASS, Nothing) & "[BR][BR][TAB]" & ClassList.Text.ToUpper, Nothing) Then
        If Not theLanguageDB.DeleteClass(CountryDisplay.Text, ClassList.Text) Then
          logIt("Deleting Class-Label operation failed: " & ClassList.Text, True, False)
        Else
          BusyMgnt.Busy(Nothing, False, False)

          ' After the item is removed, the counters are recalculated from the database and from
          ' the list.
          ClassList.Items.Remove(ClassList.SelectedItem)
          LabelNbClass.Text = theLanguageDB.CountryClassCount(CountryList.Text).ToString
          ClassNameLabelCount.Text = ClassList.Items.Count.ToString
          ' Selecting index 0 loads the first remaining class into the grid through
          ' ClassList_SelectedIndexChanged. An emptied list leaves nothing selected.
          If ClassList.Items.Count > 0 Then
            ClassList.SelectedIndex = 0
          End If

          ' Records that the language data as a whole has changed, apart from the class grid.
          dataLanguageChanged = True
        End If
      End If
    Catch ex As Exception
      addError("LanguageDialog- unable to delete Class-Label language: " & ClassList.Text & "|" & ex.Message, True, False)
    Finally
      BusyMgnt.NotBusy(False)
    End Try
  End Sub

  ''' <summary>
  ''' Renames the selected class. The prompt starts with the current name, and an empty or unchanged
  ''' answer does nothing. The renamed entry is appended to the end of the list rather than kept in
  ''' its old position.
  ''' </summary>
  Private Sub ButtonChangeClass_Click(sender As Object, e As EventArgs) Handles ButtonChangeClass.Click
    Try
      Dim newClass = DialogMgnt.DialogText(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.ENTER_NAME_CLASS, Nothing), Nothing, ClassList.Text, False, Nothing, True, False, False)
      If Len(newClass) > 0 And newClass <> ClassList.Text Then
        If theLanguageDB.ChangeClassName(CountryDisplay.Text, ClassList.Text, newClass) Then
          ClassList.Items.Remove(ClassList.SelectedItem)
          ClassList.Items.Add(newClass)
          ClassList.Text = newClass
          ' The dirty flag is set only after the list is updated. Any selection event raised by
          ' those list changes therefore sees the flag's earlier value.
          dataGridClassChanged = True
          ButtonApplyClass.Enabled = True
          ClassNameLabelCount.Text = ClassList.Items.Count.ToString
        End If
      End If
    Catch ex As Exception
      addError("LanguageDialog- unable to change of Class-Label label: " & ClassList.Text & "|" & ex.Message, True, False)
    End Try
  End Sub

  ''' <summary>
  ''' Creates a class in the current country. A failed CheckCountryAndClass is only logged. On
  ''' success the list and title are enabled, the new class is selected, and focus moves to the
  ''' title for immediate typing.
  ''' </summary>
  Private Sub ButtonAddClass_Click(sender As Object, e As EventArgs) Handles ButtonAddClass.Click
    Try
      Dim newClass = DialogMgnt.DialogText(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.ENTER_NAME_CLASS, Nothing), Nothing, Nothing, False, Nothing, True, False, False)
      If Len(newClass) > 0 Then
        ' check if new Class exists
        If Not theLanguageDB.CheckCountryAndClass(CountryDisplay.Text, newClass, True, False) Then
          logIt("Adding Class operation failed: " & newClass, True, False)
        Else
          ClassList.Enabled = True
          ClassTitle.Enabled = True
          ClassList.Items.Add(newClass)
          ClassList.Text = newClass
          dataGridClassChanged = True
          ButtonApplyClass.Enabled = True
          ClassNameLabelCount.Text = ClassList.Items.Count.ToString
          ClassTitle.Focus()
        End If
      End If
    Catch ex As Exception
      addError("LanguageDialog- unable to add of Class-Label label: " & ClassList.Text & "|" & ex.Message, True, False)
    End Try
  End Sub

  ''' <summary>
  ''' Pending class edits are resolved first. Yes stores them and offers a file write, No drops the
  ''' dirty flag, and Cancel aborts the import.
  ''' </summary>
  Private Sub ButtonImportClassLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportClassLanguage.Click
    Try
      ' store change
      If dataGridClassChanged Then
        Select Case DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.SAVE_CLASS, Nothing) & vbCrLf & vbCrLf & vbTab & CountryDisplay.Text & " / " & ClassList.Tag.ToString, Nothing, MsgBoxStyle.YesNoCancel)
          Case vbYes
            StoreClassLabel()
          Case vbNo
            dataGridClassChanged = False
          Case vbCancel
            Exit Sub
        End Select
      End If

      ' select to import from another country
      Dim searchCountry = DialogMgnt.DialogList(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.COUNTRY_SELECT, Nothing), theLanguageDB.GetCountries, Nothing, Nothing, ComboBoxStyle.DropDownList, CountryDisplay.Text)
      ' An empty country choice ends the import silently.
      If Len(searchCountry) > 0 Then
        ' if exists ask to push values
        Dim ClassValuesOtherLanguage = theLanguageDB.GetClasses(searchCountry)
        ' A country without a class collection also ends the import.
        If ClassValuesOtherLanguage Is Nothing Then
          Exit Sub
        End If

        Dim searchClass As String = DialogMgnt.DialogList(ClassNameLabel.Text, ClassValuesOtherLanguage, VbGUImgnt.GetCollFromCombo(ClassList), Nothing, Nothing, ComboBoxStyle.DropDownList)
        ' The class must exist in the source country, and the check with True for the current
        ' country must succeed. Otherwise nothing is added.
        If theLanguageDB.CheckCountryAndClass(searchCountry, searchClass, False, False) AndAlso theLanguageDB.CheckCountryAndClass(CountryDisplay.Text, searchClass, True, False) Then
          ' check if appropriate Class exists
          ClassList.SelectedIndex = ClassList.Items.Add(searchClass)
          theLanguageDB.PushLabelsClassToWindow(Me, searchCountry, searchClass, True, True)
          dataGridClassChanged = True
          ButtonApplyClass.Enabled = True
          ButtonRecord.Enabled = True
          ClassNameLabelCount.Text = ClassList.Items.Count.ToString
        End If
      End If
    Catch ex As Exception
      addError("LanguageDialog- importing full Class Messages operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' Stores the class without asking about the file write, unlike the store done from the save
  ''' prompts.
  ''' </summary>
  Private Sub ButtonApplyClass_Click(sender As Object, e As EventArgs) Handles ButtonApplyClass.Click
    Try
      StoreClassLabel(False)
    Catch ex As Exception
      addError("LanguageDialog- unable to apply change of Class-Label language: " & ClassList.Text & "|" & ex.Message, True, False)
    End Try
  End Sub

  Private Sub ClassList_Click(sender As Object, e As EventArgs) Handles ClassList.Click
    ' nothing to be done here
  End Sub

  ''' <summary>
  ''' Editing buttons are disabled first, so they stay disabled when the list is empty.
  ''' </summary>
  Private Sub ClassList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ClassList.SelectedIndexChanged
    Try
      ButtonDeleteClass.Enabled = False
      ButtonChangeClass.Enabled = False
      ButtonImportClass.Enabled = False
      DataGridClass.AllowUserToAddRows = False

      If ClassList.Items.Count > 0 Then
        ' store change
        If dataGridClassChanged Then
          ' The prompt names the previously loaded class from Tag, because the selection has
          ' already moved.
          Select Case DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.SAVE_CLASS, Nothing) & vbCrLf & vbCrLf & vbTab & CountryDisplay.Text & " / " & ClassList.Tag.ToString, Nothing, MsgBoxStyle.YesNoCancel)
            Case vbYes
              StoreClassLabel()
            Case vbNo
              dataGridClassChanged = False
            Case vbCancel
              ' The handler is detached while the old selection is restored from Tag. Otherwise
              ' the restore would run this handler again and repeat the prompt.
              RemoveHandler ClassList.SelectedIndexChanged, AddressOf ClassList_SelectedIndexChanged
              ClassList.SelectedItem = ClassList.Tag
              AddHandler ClassList.SelectedIndexChanged, AddressOf ClassList_SelectedIndexChanged
              Exit Sub
          End Select
        End If

        ' The selected class is then loaded for the displayed country.
        BusyMgnt.Busy("Loading Class-Label from [" & CountryDisplay.Text & "/" & ClassList.SelectedItem.ToString & "]", False, False)
        theLanguageDB.PushLabelsClassToWindow(Me, CountryDisplay.Text, ClassList.SelectedItem.ToString, True, True)
        ' Tag is updated only after the load, because later saves and prompts use it to name the
        ' class now in the grid.
        ClassList.Tag = ClassList.SelectedItem.ToString

        ' enabling edition
        ButtonDeleteClass.Enabled = True
        ButtonChangeClass.Enabled = True
        ButtonImportClass.Enabled = True
        ' Adding rows is allowed only when deleting rows is allowed.
        DataGridClass.AllowUserToAddRows = DataGridClass.AllowUserToDeleteRows
        ' Cleared after loading, so the freshly loaded class counts as unchanged.
        dataGridClassChanged = False
      End If
    Catch ex As Exception
      addError("LanguageDialog- unable to update Class-Labels list." & "|" & ex.Message, False, False)
    Finally
      BusyMgnt.NotBusy(False)
    End Try
  End Sub

  Private Sub ClassTitle_Click(sender As Object, e As EventArgs) Handles ClassTitle.Click
    Try
      ' Do nothing: keep function in case used
    Catch ex As Exception
      addError("LanguageDialog- selecting Class list operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' Editing the title enables Apply and Record but does not set dataGridClassChanged. A title-only
  ''' edit is therefore not offered for saving when another class is selected.
  ''' </summary>
  Private Sub ClassTitle_TextChanged(sender As Object, e As EventArgs) Handles ClassTitle.TextChanged
    Try
      ButtonApplyClass.Enabled = True
      ButtonRecord.Enabled = True
    Catch ex As Exception
      addError("LanguageDialog- changing Class-Label title operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' Import stays enabled in every case. The other tools need RowCount - 1 to be above zero. With
  ''' the add-row placeholder shown, RowCount 1 (the placeholder alone) gives 0 and disables them,
  ''' while RowCount 2 enables them. Without the placeholder, a single real row still leaves them
  ''' disabled.
  ''' </summary>
  Private Sub CheckEnableClassGrid()
    Try
      ButtonSearchClass.Enabled = False
      ButtonWRTranslateClass.Enabled = False
      ButtonBingTranslateClass.Enabled = False
      ButtonPreviewClass.Enabled = False
      ButtonPrintClass.Enabled = False
      ButtonExportClass.Enabled = False

      ButtonImportClass.Enabled = True

      If DataGridClass.RowCount - 1 <= 0 Then
        Exit Sub
      End If

      ButtonSearchClass.Enabled = True
      ButtonWRTranslateClass.Enabled = True
      ButtonBingTranslateClass.Enabled = True
      ButtonPreviewClass.Enabled = True
      ButtonPrintClass.Enabled = True
      ButtonExportClass.Enabled = True
    Catch ex As Exception
      addError("LanguageDialog- enabling Class Buttons operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  Private Sub ButtonSearchClass_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSearchClass.ButtonClick
    Try
      SimpleSearch(DataGridClass, -1, TabPageClass.Text)
    Catch ex As Exception
      addError("LanguageDialog- searching Class label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
    End Try
  End Sub

  Private Sub ButtonSearchAdvanceClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSearchAdvanceClass.Click
    Try
      AdvancedSearch(DataGridClass, TabPageClass.Text, False)
    Catch ex As Exception
      addError("LanguageDialog- advanced searching Class label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
    End Try
  End Sub

  Private Sub ButtonSearchReplaceClass_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceClass.Click
    Try
      ReplaceSearch(DataGridClass, -1, TabPageClass.Text)
    Catch ex As Exception
      addError("LanguageDialog- replacing Class label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False)
    End Try
  End Sub


  ''' <summary>
  ''' SelectedCellGrid supplies the text to translate and the cell coordinates used for the
  ''' write-back. Column 1 and row 0 are only the starting values passed to it.
  ''' </summary>
  Private Sub ButtonWRTranslateClass_Click(sender As Object, e As EventArgs) Handles ButtonWRTranslateClass.Click
    Try
      Dim theTranslation As String = Nothing
      Dim cellCol As Integer = (1)
      Dim cellRow As Integer = (0)
      If SelectedCellGrid(theTranslation, cellCol, cellRow, DataGridClass, False) Then
        ' dialog word reference
        theTranslation = WordReferenceMgnt.DisplayTranslatorWR(theTranslation)
        ' An empty translation, such as a closed translator dialog, leaves the cell unchanged.
        If Len(theTranslation) > 0 Then
          ' replace value
          DataGridClass.Rows(cellRow).Cells(cellCol).Value = theTranslation
        End If
      End If
    Catch ex As Exception
      addError("LanguageDialog- opening Class Translator Class dialog operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  ''' <summary>
  ''' The busy indicator is always cleared in Finally.
  ''' </summary>
  Private Sub ButtonBingTranslateClass_ButtonClick(sender As Object, e As EventArgs) Handles ButtonBingTranslateClass.ButtonClick
    Try
      BusyMgnt.Busy(Nothing, False, False)

      ' verify selection
      Dim theTranslation As String = Nothing
      Dim cellCol As Integer = (1)
      Dim cellRow As Integer = (0)
      ' One selected cell is translated in place, and only when it is not empty. Several selected
      ' cells go to BingTranslateSelectedCells. With no selection nothing happens.
      Select Case DataGridClass.SelectedCells.Count
        Case 1
          ' get selected cell
          If SelectedCellGrid(theTranslation, cellCol, cellRow, DataGridClass, False) Then
            If Len(theTranslation) > 0 Then
              ' replace value
              DataGridClass.Item(cellCol, cellRow).Value = BingTranslateText(theTranslation)
            End If
          End If
        Case Is > 1
          BingTranslateSelectedCells(DataGridClass)
      End Select
    Catch ex As Exception
      addError("LanguageDialog- Bing translating Class operation failed." & "|" & ex.Message, False, False)
    Finally
      BusyMgnt.NotBusy(False)
    End Try
  End Sub

  Private Sub ButtonBingTranslateAllClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonBingTranslateAllClass.Click
    Try
      ' Sends the whole class grid for translation, regardless of the current selection.
      BingTranslateGrid(DataGridClass)
    Catch ex As Exception
      addError("LanguageDialog- MS Bing translating Class operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  Private Sub ButtonBingTranslateCountClass_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateCountClass.Click
    Try
      ' Shows the character count that DGVcountCharaters returns for DataGridClass, with 0 and
      ' False as its other arguments, appended to the COUNT_ALL message.
      DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(Me.Name, LanguageMgnt.msgForm.COUNT_ALL, Nothing) & " " & CStr(GridViewMgnt.DGVcountCharaters(DataGridClass, 0, False)), TabPageClass.Text)
    Catch ex As Exception
      addError("LanguageDialog- calculing count characters operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  Private Sub ButtonPreviewClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPreviewClass.Click
    Try
      GridViewMgnt.PrintPreviewTheGrid(DataGridClass, ToolLabelClass.Text)
    Catch ex As Exception
      addError("LanguageDialog- preview printing Class data operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  Private Sub ButtonPrintClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonPrintClass.Click
    Try
      GridViewMgnt.PrintTheGrid(DataGridClass, ToolLabelClass.Text, False)
    Catch ex As Exception
      addError("LanguageDialog- printing Class data operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  Private Sub ButtonExportClass_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonExportClass.ButtonClick
    Try
      ' The answer to the semicolon/comma question is passed as the third argument. The export
      ' name is "Class-" followed by the class, so class Main gives "Class-Main".
      GridViewMgnt.ExportGridToCSV(DataGridClass, "Class-" & ClassList.Text, DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(LanguageMgnt.msgLangage.MSG122_CSV_SEMICOLON_COMMA, Nothing), Nothing), False)
    Catch ex As Exception
      addError("LanguageDialog- exporting CSV Class data operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

  Private Sub ButtonExportClassHTML_Click(sender As Object, e As EventArgs) Handles ButtonExportClassHTML.Click
    Try
      ' The HTML export asks the same semicolon/comma question as the CSV export and passes the
      ' answer on as the fourth argument.
      GridViewMgnt.ExportGridToHTML(DataGridClass, "Class-" & ClassList.Text, "Export", DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(LanguageMgnt.msgLangage.MSG122_CSV_SEMICOLON_COMMA, Nothing), Nothing), False, Nothing, Nothing, Nothing, -1)
    Catch ex As Exception
      addError("LanguageDialog- exporting HTML Class data operation failed." & "|" & ex.Message, False, False)
    End Try
  End Sub

End Class
