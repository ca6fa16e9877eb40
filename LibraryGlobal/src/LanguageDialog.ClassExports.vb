' Event handlers for the class-label grid of the language dialog. They export the grid to RC or
' INI, import labels from CSV, LNG or another country, track edits, and keep the row counter and
' error button current. Edits and successful imports set dataGridClassChanged and enable
' ButtonRecord, and most of them also enable ButtonApplyClass. Each handler that does work wraps
' it in Try/Catch. Failures go to ErrorListMgnt.addError as the context text, a "|", then the
' exception message.
Imports LanguageMgnt

Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

    '================================================================================================================================================
    'Class labels
    '================================================================================================================================================

    Private Sub ButtonExportClassRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportClassRC.Click
        'export .rc class data
        Try
            ' The export name is "Class-" plus the selected class. Trim drops the padding space
            ' when a part is empty, so ClassTitle "Labels" with an empty CountryDisplay gives the
            ' title "Labels".
            GridViewMgnt.ExportGridToRC(DataGridClass, "Class-" & ClassList.Text, Trim(ClassTitle.Text & " " & CountryDisplay.Text), 0, 1)
        Catch ex As Exception
            ' The exception is not rethrown, so the user stays in the dialog after a failed
            ' export.
            ErrorListMgnt.addError("LanguageDialog- exporting RC Class data operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the RC export, with the same export name and title, but written in INI form.
    ''' </summary>
    Private Sub ButtonExportClassINI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportClassINI.Click
        'export .ini class data
        Try
            GridViewMgnt.ExportGridToINI(DataGridClass, "Class-" & ClassList.Text, Trim(ClassTitle.Text & " " & CountryDisplay.Text), 0, 1)
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- exporting Ini Class data operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The answer to the yes/no dialog for message 13 is taken before the import starts and is
    ''' passed in as an argument, with ";" as the CSV separator.
    ''' </summary>
    Private Sub ButtonImportClass_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImportClass.ButtonClick
        'import a .csv class data
        Try
            If GridViewMgnt.ImportGridFromCSV(DataGridClass, "ClassImport", DialogMgnt.DialogTrueFalse(GetMessage(13, Nothing), Nothing), ";", False) = True Then
                ' Only a True result from the importer marks the grid changed. Unlike a manual
                ' edit, this enables ButtonRecord but not ButtonApplyClass.
                dataGridClassChanged = True
                ButtonRecord.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- importing Class data operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonImportClassLNG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImportClassLNG.Click
        'import a .lng class data
        Try
            ' The class name is read before the file dialog and the import run, and it is later
            ' handed to UpdateClassList.
            Dim classToUpdate As String = ClassList.Text
            Dim result As Boolean
            Dim selectedFile As String
            selectedFile = DialogMgnt.DialogFileOpen(GetMessage(65, Nothing), "lng", "ImportLNG.lng", GetMessage(10, Nothing), Nothing, False, False, True, True)
            ' Whatever DialogFileOpen returned, even after a cancel, is passed straight to
            ' ImportLabelFromLNG.
            result = theLanguageDB.ImportLabelFromLNG(selectedFile, False, Nothing)
            If result = False Then
                ' A False result is only logged; the handler carries on as if the import had run.
                logIt("Data LNG import is cancelled or failed: " & selectedFile, False, False)
            End If
            'the list will be updated if any class other label is changing after a change class is done (reset class grid with the new class)
            UpdateClassList(classToUpdate)
            ' The grid is marked changed even when the import was cancelled or failed, because
            ' this line runs in both cases.
            dataGridClassChanged = True
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- importing LNG labels operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonImportClassOtherLanguage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImportClassOtherLanguage.Click
        'import other language class labels
        Try
            ' Nothing happens when no class is selected.
            If Len(ClassList.Text) > 0 Then
                Dim otherCountry As String
                ' The picker lists every country from theLanguageDB and preselects the current
                ' one. An empty answer ends the handler without changes.
                otherCountry = DialogMgnt.DialogList(GetFormMessage(Me.Name, 2, Nothing), theLanguageDB.GetCountries(), Nothing, Nothing, ComboBoxStyle.DropDownList, CountryDisplay.Text)
                If Len(otherCountry) > 0 Then
                    ' Confirmation (message 12 followed by the class name) is asked only when the
                    ' grid already holds rows. An empty grid is filled without asking.
                    If DataGridClass.RowCount > 0 Then
                        If Not (DialogMgnt.DialogTrueFalse(GetMessage(12, Nothing) & "[BR][BR][TAB]" & ClassList.Text, Nothing) = True) Then
                            ' Declining leaves the grid and all flags untouched.
                            Exit Sub
                        End If
                    End If
                    'reading the language value with extented characters
                    If theLanguageDB.CheckCountryAndForm(otherCountry, ClassList.Text, False, False) = True Then
                        ' This is reached only when CheckCountryAndForm accepts the chosen country
                        ' and class.
                        theLanguageDB.PushLabelsClassToWindow(Me, otherCountry, ClassList.Text, True, False)
                        dataGridClassChanged = True
                        ButtonApplyClass.Enabled = True
                        ButtonRecord.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- importing other language Class labels operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Empty handler; clicking cell content has no effect.
    ''' </summary>
    Private Sub DataGridClass_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridClass.CellContentClick
        'nothing
    End Sub

    Private Sub DataGridClass_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridClass.CellValueChanged
        'data change
        Try
            ' Any cell value change marks the grid changed and enables both Apply and Record.
            dataGridClassChanged = True
            ButtonApplyClass.Enabled = True
            ButtonRecord.Enabled = True
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- changing Class-Label row by user failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub DataGridClass_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridClass.RowsAdded
        'new row added
        Try
            ' The counter shows RowCount - 1, so 5 grid rows display as 4.
            ToolClassMessageNb.Text = CStr(DataGridClass.RowCount - 1)
            ' Recomputed after each add so the grid controls follow the new count.
            CheckEnableClassGrid()
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- updating count value from adding row Class-Label failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub DataGridClass_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridClass.RowsRemoved
        'remove row
        Try
            ' Same formula as on add: after removing one of 5 rows, RowCount is 4 and the counter
            ' shows 3.
            ToolClassMessageNb.Text = CStr(DataGridClass.RowCount - 1)
            CheckEnableClassGrid()
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- updating count value from removing row Class-Label failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub DataGridClass_UserAddedRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridClass.UserAddedRow
        Try
            ' The flags and buttons change only when AddIdRowByUser returns True.
            If GridViewMgnt.AddIdRowByUser(DataGridClass, e, Me.Name) = True Then
                dataGridClassChanged = True
                ButtonApplyClass.Enabled = True
                ButtonRecord.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- adding Class-Label row by user failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub DataGridClass_UserDeletedRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridClass.UserDeletedRow
        Try
            ' A deleted row always marks the grid changed, with no check.
            dataGridClassChanged = True
            ButtonApplyClass.Enabled = True
            ButtonRecord.Enabled = True
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- deleting Class-Label row by user failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TimerStatusError_Tick(sender As Object, e As EventArgs) Handles TimerStatusError.Tick
        Try
            ' On each tick the error button is enabled exactly while stateErrorList returns True.
            ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- executing timer process operation failed." & "|" & ex.Message, False, False)
        End Try
    End Sub

End Class
