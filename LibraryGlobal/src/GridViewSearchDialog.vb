' Provides a Windows Forms dialog that searches a caller-supplied DataGridView for a text in
' chosen columns and lists the matching rows in its own result grid. The caller sets theIdCol
' first, if at all, and then theGrid; the setter reads theIdCol to leave the id column out of the
' column checklist, and Load then checks every listed column. OK collects the checked columns,
' appends the id column, asks SearchInColumns for matching row indexes and copies those rows into
' DataGVresult. Double-clicking a result row stores its index in selectIndex and closes the dialog
' with OK, while the print and export buttons act only on the result grid.
Option Explicit On
Option Strict On

Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.GridViewMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.ListMgnt
Imports System.Windows.Forms
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.LogEventManagement


Public Class GridViewSearchDialog
    ''' <summary>
    ''' Passed as the label of every trace entry written by logIt.
    ''' </summary>
    Private Const InfoLabel As String = "SearchDGV"
    ''' <summary>
    ''' Target DGV to search
    ''' </summary>
    Private theTarget As DataGridView
    ''' <summary>
    ''' Setup target to search
    ''' </summary>
    Public Property theGrid(Optional ByVal exportUnvisible As Boolean = False) As DataGridView
        Get
            Return theTarget
        End Get
        Set(value As DataGridView)
            ' The getter ignores exportUnvisible; only the setter uses it to decide whether hidden
            ' columns are offered.
            theTarget = value
            Dim theCol As DataGridViewColumn
            ' Headers are appended without clearing the checklist, so assigning a second grid adds
            ' its headers after those of the first.
            For Each theCol In theTarget.Columns
                If theCol.Visible Or exportUnvisible Then
                    ' The Contains test guards the name lookup; when no column is named theIdCol,
                    ' every qualifying column is listed. The id test compares Name while the list
                    ' stores HeaderText, so a column named "id" with header "Identifier" is
                    ' skipped.
                    If theTarget.Columns.Contains(theIdCol) Then
                        If theTarget.Columns(theCol.HeaderCell.ColumnIndex).Name = theIdCol Then
                            Continue For
                        End If
                    End If
                    chkColumnsList.Items.Add(theCol.HeaderText)
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Identify column id of table
    ''' </summary>
    Public Property theIdCol() As String = "id"
    ''' <summary>
    ''' Update the value selected index
    ''' </summary>
    Public Property selectIndex() As Integer = -1
    ''' <summary>
    ''' Selected form trace activity
    ''' </summary>
    Public Property logActivity() As Boolean = False
    ''' <summary>
    ''' Lock the strict search option
    ''' </summary>
    Public Property ReadOnlyStrict() As Boolean
        Get
            ' True disables CheckStrict so the user cannot change it, but its Checked state is
            ' still passed to SearchInColumns.
            Return Not CheckStrict.Enabled
        End Get
        Set(value As Boolean)
            CheckStrict.Enabled = Not value
        End Set
    End Property

    ''' <summary>
    ''' Write trace of activity
    ''' </summary>
    ''' <param name="theInformation">content of trace</param>
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' A failure while writing the trace goes to addError, so logging never raises into the
            ' calling handler.
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            addError("SearchDGV- unable to log information: " + theInformation + "|" + ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Initialize form before use, setup logActivity value
    ''' </summary>
    ''' <param name="traceActivity">True to enable trace activity</param>
    ''' <param name="forceLabels">Force load labels values</param>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        Try
            InitializeComponent()
            ' Set before any logIt call, so the forced-label messages below respect traceActivity.
            logActivity = traceActivity
            ' Default texts are registered before ReadLabelWindow loads the labels, so the title
            ' and messages 1 and 2 exist when they are read.
            setDefaultMessage()
            If forceLabels Then
                logIt("Force loading Labels from Form: " + Name)
                If Not GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " + Name)
                End If
            End If
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                    logIt("Unable to read Window's labels and messages: " + Name)
            End If
        Catch ex As Exception
            addError("SearchDGV- allocating window dialog operation failed.|" + ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Set message according to window behaviors
    ''' </summary>
    Private Sub setDefaultMessage()
        Try
            ' Registers the French and English title and messages under the form's Name: message 1
            ' for no column selected and message 2 as the prefix of the not-found text. Nothing is
            ' registered when currentLanguage is Nothing.
            If currentLanguage IsNot Nothing Then
                Dim theLanguage As String = "France"
                currentLanguage.SetFormTitle(Name, "Rechercher dans les colonnes du Tableau", theLanguage, True, False)
                currentLanguage.SetFormMessage(Name, 1, "Vous devez sélectionner au moins une colonne d'affichage pour lancer la recherche.", theLanguage, True, False)
                currentLanguage.SetFormMessage(Name, 2, "Impossible de trouver le texte spécifé : ", theLanguage, True, False)
                theLanguage = "English"
                currentLanguage.SetFormTitle(Name, "Search in the table's columns", theLanguage, True, False)
                currentLanguage.SetFormMessage(Name, 1, "You must select one or more column to launch search.", theLanguage, True, False)
                currentLanguage.SetFormMessage(Name, 2, "Unable to find the specified value: ", theLanguage, True, False)
            End If
        Catch ex As Exception
            addError("SearchDGV- default message operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Select all item checkboxes of the check list box
    ''' </summary>
    Private Sub CheckAllItems()
        Try
            ' With an empty list the loop runs zero times, yet OK is still enabled; a click then
            ' finds no checked item and shows message 1.
            For index As Integer = 0 To chkColumnsList.Items.Count - 1
                chkColumnsList.SetItemCheckState(index, CheckState.Checked)
            Next
            OK_Button.Enabled = True
        Catch ex As Exception
            addError("SearchDGV- check all failed|" + ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Uncheck all item checkboxes of the check list box
    ''' </summary>
    Private Sub UnCheckAllItems()
        Try
            For index As Integer = 0 To chkColumnsList.Items.Count - 1
                chkColumnsList.SetItemCheckState(index, CheckState.Unchecked)
            Next
            OK_Button.Enabled = False
        Catch ex As Exception
            addError("SearchDGV- uncheck all failed|" + ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Handle click on OK Button, launch the check of columns checked
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Dim theSelectedList As List(Of String)
            Dim theSelectedResult As New List(Of Integer)
            ' The previous result is cleared and print, export and the result grid stay disabled
            ' unless the new rows are copied, so a failed or empty search leaves them off.
            DataGVresult.Rows.Clear()
            DataGVresult.Columns.Clear()
            ToolResultPrint.Enabled = False
            ToolResultExport.Enabled = False
            DataGVresult.Enabled = False
            SetGridViewStyle(DataGVresult)
            If chkColumnsList.CheckedItems.Count > 0 Then
                theSelectedList = GetSelectedColumns(chkColumnsList)
                ' The id column is added to the search list and to the result columns; Len of an
                ' empty or Nothing theIdCol is 0, so no id column is added then.
                If Len(theIdCol) > 0 Then
                    theSelectedList.Add(theIdCol)
                End If
                ' SearchInColumns fills theSelectedResult with matching row indexes. A False
                ' return shows message 2, two line breaks and the searched text; a True return
                ' with no indexes is only logged.
                If SearchInColumns(TextBoxSearched.Text, theTarget, theSelectedList, theSelectedResult, CheckStrict.Checked, CheckBoxUcase.Checked, False) Then
                    If theSelectedResult.Count > 0 Then
                        Dim theColToInsert As String
                        For Each theColToInsert In theSelectedList
                            ' Each result column takes its name and header from the list entry,
                            ' and the fourth argument is True only for the id column.
                            AddColumn(DataGVresult, theColToInsert, theColToInsert, CBool(IIf(theColToInsert = theIdCol, True, False)), False)
                        Next
                        If Not CopyRows(theTarget, DataGVresult, theSelectedResult) Then
                            logIt("Unable to push search result from DGV")
                            ' Leaving here still runs the Finally block, while print and export
                            ' stay disabled.
                            Exit Sub
                        End If
                        ToolResultPrint.Enabled = True
                        ToolResultExport.Enabled = True
                        Me.DataGVresult.Enabled = True
                    Else
                        logIt("Result from search is empty but return is right")
                    End If
                Else
                    DialogMessage(GetFormMessage(Name, 2, Nothing) + vbCrLf + vbCrLf + TextBoxSearched.Text, Nothing)
                End If
            Else
                DialogMessage(GetFormMessage(Name, 1, Nothing), Nothing)
            End If
        Catch ex As Exception
            addError("SearchDGV- searching launch operation failed.|" + ex.Message, False, False)
        Finally
            ' Runs on every exit path, including the early Exit Sub and caught errors.
            NotBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Handle click on cancel button
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult closes a modal dialog; selectIndex keeps its last value, -1 when no
        ' row was double-clicked.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Get the language key press
    ''' </summary>
    Private Sub GridViewSearchForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Every key release on the form is passed on, and the called routine decides whether
            ' it is the language key.
            If Not CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " + Name)
            End If
        Catch ex As Exception
            addError("SearchDGV- opening language window operation failed.|" + ex.Message, False, False)
        Finally
            NotBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Initial load of window
    ''' </summary>
    Private Sub GridViewSearchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Starts with every listed column checked, so a search covers all of them unless the
            ' user clears some.
            CheckAllItems()
        Catch ex As Exception
            addError("SearchDGV- loading window operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Set checkboxes of list box to false
    ''' </summary>
    Private Sub ButtonClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearAll.Click
        Try
            UnCheckAllItems()
        Catch ex As Exception
            addError("SearchDGV- clear all button failed|" + ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Set checkboxes of list box to true
    ''' </summary>
    Private Sub ButtonSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectAll.Click
        Try
            CheckAllItems()
        Catch ex As Exception
            addError("SearchDGV- check all button failed|" + ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Change the value when a value is changed
    ''' </summary>
    Private Sub chklst_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkColumnsList.SelectedValueChanged
        Try
            ' ButtonClearAll is enabled here once an item is checked but is never disabled by this
            ' handler.
            If chkColumnsList.CheckedItems.Count > 0 Then
                ButtonClearAll.Enabled = True
                OK_Button.Enabled = True
            Else
                OK_Button.Enabled = False
            End If

        Catch ex As Exception
            addError("SearchDGV- check selected value failed|" + ex.Message, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Allow to push on OK button
    ''' </summary>
    Private Sub chkColumnsList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkColumnsList.SelectedIndexChanged
        ' IIf returns Object, so CBool converts the result back to Boolean as Option Strict
        ' requires.
        OK_Button.Enabled = CBool(IIf(chkColumnsList.CheckedItems.Count > 0, True, False))
    End Sub
    ''' <summary>
    ''' Handle click on Print button
    ''' </summary>
    Private Sub ToolResultPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolResultPrint.Click
        PrintTheGrid(DataGVresult, Text, False)
    End Sub
    ''' <summary>
    ''' Handle click on export button
    ''' </summary>
    Private Sub ToolResultExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolResultExport.Click
        ' The user's answer to message 11 is passed as the third argument of the CSV export, and
        ' "ResultExport" is passed as the export name.
        ExportGridToCSV(DataGVresult, "ResultExport", DialogTrueFalse(GetMessage(11, Nothing), Nothing), False)
    End Sub

    ''' <summary>
    ''' Handle double clic on cell of data grid view
    ''' </summary>
    Private Sub DataGVresult_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGVresult.CellMouseDoubleClick
        Try
            ' A negative RowIndex is a header double-click and is ignored.
            If e.RowIndex < 0 Then Exit Sub
            ' This is a row index within DataGVresult, not within the searched grid.
            selectIndex = e.RowIndex
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            addError("SearchDGV- table double click operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

End Class
