Imports System.Windows.Forms
Public Class GridViewDialog
   ''' <summary>
   ''' Passed to WriteTheLog as the label under which this dialog's log lines are written.
   ''' </summary>
   Const InfoLabel = "DialogDGV"
   '********************************************** INIT Log Class
   Dim _logActivity As Boolean = False
   Public Property logActivity As Boolean
      Get
         Return _logActivity
      End Get
      Set(value As Boolean)
         _logActivity = value
      End Set
   End Property
   ''' <summary>
   ''' Writes only when logActivity is on; if writing fails, the failure goes to addError so logging
   ''' never throws into the caller.
   ''' </summary>
   Private Sub logIt(theInformation As String)  'Write information on the Log

      Try
         If logActivity Then WriteTheLog(theInformation, InfoLabel, False, False, False)
      Catch ex As Exception
         addError("DialogDGV- unable to log information: " & theInformation & "|" & ex.Message, False, False)
      End Try

   End Sub
   ''' <summary>
   ''' InitializeComponent must come first, because the label readers below work on Me and
   ''' components, which it sets up. A label-loading failure is only logged, so the dialog still
   ''' opens.
   ''' </summary>
   Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
      Try
         ' This call is required by the designer.
         InitializeComponent()
         ' Set before any logIt call so the constructor's own messages follow traceActivity.
         logActivity = traceActivity
         If forceLabels Then 'Force Database loading for that Form : LabelTranslation
            logIt("Force loading Labels from Form: " & Me.Name)
            If Not GetObjectForm(Me, components, Nothing, True) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
         End If
         If ReadLabelWindow(Me, components, Nothing, True, False) = False Then logIt("Unable to read Window's labels and messages: " & Me.Name)
      Catch ex As Exception
         addError("DialogDGV- allocating window dialog operation failed.|" & ex.Message, False, False)
      End Try
   End Sub
   ''' <summary>
   ''' Shared by the OK button and row double-click so both ways of accepting end the dialog with
   ''' the same result.
   ''' </summary>
   Private Sub ValidateSelection()
      DialogResult = Windows.Forms.DialogResult.OK
      Close()
   End Sub
   Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

      ValidateSelection()

   End Sub

   Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click

      DialogResult = Windows.Forms.DialogResult.Cancel
      Close()

   End Sub
   ''' <summary>
   ''' CheckDisplayLanguageKeyPress receives every key release on the form; a False return is only
   ''' logged. The Finally clears the busy state even when the check throws.
   ''' </summary>
   Private Sub GridViewDialog_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp

      Try
         If CheckDisplayLanguageKeyPress(Me, components, e, False, False) = False Then logIt("Unable to reload Windows' Labels: " & Me.Name)

      Catch ex As Exception
         addError("DialogDGV- opening language window operation failed.|" & ex.Message, False, False)

      Finally
         NotBusy(False)

      End Try

   End Sub
   Private Sub GridViewDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      Try
         'init datagridview style
         SetGridViewStyle(DataGVlist)

      Catch ex As Exception
         addError("DialogDGV- loading window operation failed.|" & ex.Message, False, False)
      End Try
   End Sub

   Private Sub DataGVlist_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DataGVlist.MouseDoubleClick
      Try

         ' A double-click with no selected row does nothing, so OK is never returned without a
         ' selected row.
         If DataGVlist.SelectedRows.Count > 0 Then
            OK_Button.Enabled = True
            ValidateSelection()
         End If
      Catch ex As Exception
         addError("DialogDGV- contact double click row operation failed.|" & ex.Message, False, False)
      End Try
   End Sub

   Private Sub DataGVlist_SelectionChanged(sender As Object, e As System.EventArgs) Handles DataGVlist.SelectionChanged
      'on selection sur le tableau en sortie
      Try

         ' Reset first so OK is enabled only while at least one full row is selected; selecting
         ' single cells leaves it disabled.
         OK_Button.Enabled = False

         If (DataGVlist.SelectedRows.Count > 0) Then
            OK_Button.Enabled = True
         End If

      Catch ex As Exception
         addError("DialogDGV- row selecting table operation failed.|" & ex.Message, False, False)
      End Try
   End Sub

   Private Sub ToolDataGVlistPrint_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataGVlistPrint.Click
      'print content of selected Datagridview
      Try
         PrintTheGrid(DataGVlist, Nothing, False)

      Catch ex As Exception
         addError("DialogDGV- printing data of table operation failed.|" & ex.Message, False, False)
      End Try
   End Sub

   Private Sub ToolDataGVlistImport_Click(sender As Object, e As System.EventArgs) Handles ToolDataGVlistImport.Click
      Try
         DialogImportCSVtoGrid(DataGVlist)

      Catch ex As Exception
         addError("DialogDGV- importing data to table operation failed.|" & ex.Message, False, False)
      End Try
   End Sub
   Private Sub ToolDataGVlistExport_Click(sender As Object, e As System.EventArgs) Handles ToolDataGVlistExport.Click
      'export datagirdview content to CSV File
      Try
         ' The user answers the yes/no prompt built from message 13 before the export starts, and
         ' that answer is passed as the third argument.
         ExportGridToCSV(DataGVlist, "Export", DialogTrueFalse(GetMessage(13, Nothing), Nothing), False)

      Catch ex As Exception
         addError("DialogDGV- exporting data of table operation failed.|" & ex.Message, False, False)
      End Try
   End Sub
   Private Sub ToolDataGVlistSearch_Click(sender As Object, e As System.EventArgs) Handles ToolDataGVlistSearch.Click
      'search in GridView 
      Dim DialogSearchGrid As GridViewSearchDialog = Nothing

      Try
         'only if there is an ID col is there is a suitable search possibility
         If Not DataGVlist.Columns.Contains("id") Then Return

         ' Without an "id" column the Return above exits early; the Finally still runs but finds
         ' no dialog to dispose.
         DialogSearchGrid = New GridViewSearchDialog(False, False)
         'define this dataGridView as default target

         With DialogSearchGrid
            If Not DialogSearchGrid Is Nothing Then
               .theGrid = DataGVlist
               .theIdCol = "id"

               If .ShowDialog() = DialogResult.OK Then

                  ' selectIndex is a row index in the search dialog's own DataGVresult, not in
                  ' DataGVlist; a negative value means nothing was picked.
                  If .selectIndex >= 0 Then ' Check if a result is really availalable 
                     'from the search result get first the ID of selected line
                     If .DataGVresult.Columns.Contains("id") Then
                        ' The id is compared as text with each row's id cell, so a result id of 42
                        ' matches a row whose id cell converts to "42".
                        Dim id As String = .DataGVresult.Rows(.selectIndex).Cells("id").Value.ToString
                        logIt("Selected row from search result: [" & id & "] " & .selectIndex)
                        'select this row id from the the origin DataGV
                        ' get the selection from original grid and select the first one if exist
                        ' First remove all previous selected rows 
                        For Each selectedCell As DataGridViewCell In DataGVlist.SelectedCells
                           ' Both selected cells and selected rows are cleared so only the matched
                           ' row stays selected; if no row matches, the grid ends with nothing
                           ' selected.
                           selectedCell.Selected = False
                        Next
                        For Each selectedRow As DataGridViewRow In DataGVlist.SelectedRows
                           selectedRow.Selected = False
                        Next
                        ' then select the first row matching the ID
                        For Each rowData As DataGridViewRow In DataGVlist.Rows
                           If (rowData.Cells("id").Value.ToString = id) Then
                              rowData.Selected = True
                              ' When ids repeat, only the first matching row is selected.
                              Exit For
                           End If
                        Next
                     End If
                  End If

               End If
            End If
         End With

      Catch ex As Exception
         addError("DialogDGV- searching in table operation failed.|" & ex.Message, False, False)
      Finally
         ' Runs on every path, including exceptions, so the search dialog is always released.
         If DialogSearchGrid IsNot Nothing Then DialogSearchGrid.Dispose()
         DialogSearchGrid = Nothing
      End Try
   End Sub


End Class
