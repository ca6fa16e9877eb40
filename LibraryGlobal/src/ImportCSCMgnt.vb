' Shows the import dialogs and passes what the user chose on to the grid helpers.
' DialogImportCSVtoGrid shows the options dialog and, on OK, gives the chosen file, separator and
' flags to GridViewMgnt.DGVimport to fill a grid. ImportCSVMgnt keeps a header list numbered from
' 1 and a result table. The headers fill the dialog's destination list and grid columns, and on OK
' the dialog grid is exported into theDataResult. Each routine catches its own exceptions and
' records them through ErrorListMgnt.addError with a label prefix, and the functions return False
' on failure.
Imports System.Windows.Forms
Imports LogEventManagement

Public Module ImportCSCMgnt
    ''' <summary>
    ''' Prefix for the error text of the module-level function; inside the classes the name resolves
    ''' to an inherited member that each constructor reassigns.
    ''' </summary>
    Const InfoLabel As String = "CsvMgnt"

    Class ImportOptionMgnt : Inherits ClassLogIt
        Public Sub New(Optional ByVal traceActivity As Boolean = False)
            Try
                logActivity = traceActivity
                ' A Const cannot be assigned, so this sets the inherited InfoLabel, and errors
                ' from this object carry this label rather than the module one.
                InfoLabel = "ImportOptMgnt"
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- building new import object failed.|" & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Builds the dialog with its second argument True and disposes it at once. Returns True
        ''' once construction succeeds, or False when the constructor throws, which is logged with
        ''' the extra True flag.
        ''' </summary>
        Public Function LoadFormLabels() As Boolean
            Dim isSet As Boolean = False
            Try
                Dim myOption As ImportOptionDialog = New ImportOptionDialog(logActivity, True)
                If myOption IsNot Nothing Then
                    myOption.Dispose()
                    myOption = Nothing
                    Return True
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, True)
            End Try
            Return isSet
        End Function

        Public Function Display() As Boolean
            Display = False
            Dim importOptDialog As ImportOptionDialog = Nothing
            Try
                importOptDialog = New ImportOptionDialog(False, False)
                If importOptDialog Is Nothing Then
                    logIt("Unable to allocate the Import option dialog.")
                    Exit Function
                End If
                If importOptDialog.ShowDialog() = DialogResult.OK Then
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- display and processing imported data failed.|" & ex.Message)
            Finally
                ' Runs in Finally, so the modal dialog is released whether ShowDialog returns
                ' normally or throws.
                If importOptDialog IsNot Nothing Then importOptDialog.Dispose()
                importOptDialog = Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Returns False when the user cancels or anything throws; otherwise it returns the result of
    ''' DGVimport, which receives the grid by reference.
    ''' </summary>
    Public Function DialogImportCSVtoGrid(ByRef theGrid As DataGridView) As Boolean
        DialogImportCSVtoGrid = False
        Dim importOptDialog As ImportOptionDialog = Nothing
        Try
            importOptDialog = New ImportOptionDialog(False, False)
            If importOptDialog IsNot Nothing Then
                If importOptDialog.ShowDialog() = DialogResult.OK Then
                    DialogImportCSVtoGrid = GridViewMgnt.DGVimport(theGrid,
                                                                   importOptDialog.TextSourceFile.Text,
                                                                   CStr(IIf(importOptDialog.RadioButtonCSV.Checked, importOptDialog.TextCSVvalue.Text, vbTab)),
                                                                   importOptDialog.CheckBoxHeader.Checked,
                                                                   importOptDialog.CheckBoxMultiLine.Checked,
                                                                   True)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(InfoLabel & "- importing data to table operation failed.|" & ex.Message)
        Finally
            If importOptDialog IsNot Nothing Then importOptDialog.Dispose()
            importOptDialog = Nothing
        End Try
    End Function

    Class ImportCSVMgnt : Inherits ClassLogIt
        ''' <summary>
        ''' Both constructors allocate an empty header list and result table before copying the
        ''' given headers, so setHeaderList always finds a list to fill.
        ''' </summary>
        Public Sub New(Optional ByVal theHeaders As SortedDictionary(Of Integer, String) = Nothing,
                       Optional ByVal traceActivity As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = "ImportMgnt"
                theHeadersList = New SortedDictionary(Of Integer, String)
                If theHeadersList Is Nothing Then ErrorListMgnt.addError(InfoLabel & "- unable to allocate new headers list.|Object")

                theDataResult = New DataTable
                If theDataResult Is Nothing Then ErrorListMgnt.addError(InfoLabel & "- unable to allocate new destination table.|Object")
                setHeaderList(theHeaders)
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- unable to create new object.|" & ex.Message)
            End Try
        End Sub

        Public Sub New(ByVal theHeaders As Collection,
                       Optional ByVal traceActivity As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = "ImportMgnt"
                theHeadersList = New SortedDictionary(Of Integer, String)
                If theHeadersList Is Nothing Then ErrorListMgnt.addError(InfoLabel & "- unable to allocate new headers list.|Object")

                theDataResult = New DataTable
                If theDataResult Is Nothing Then ErrorListMgnt.addError(InfoLabel & "- unable to allocate new destination table.|Object")
                setHeaderList(theHeaders)
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- unable to create new object from list.|" & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Maps column numbers starting at 1 to header names; setHeaderList only adds to it and
        ''' never clears it.
        ''' </summary>
        Private Property theHeadersList As SortedDictionary(Of Integer, String) = Nothing

        ''' <summary>
        ''' Renumbers headers by the dictionary's key order, so keys {5:"Name", 9:"Age"} become
        ''' {1:"Name", 2:"Age"}. If the list already holds column 1, Add throws on the duplicate
        ''' key, the error is logged, and False is returned with the old list kept. A Nothing
        ''' argument leaves the list unchanged and returns False.
        ''' </summary>
        Public Function setHeaderList(ByVal theHeaders As SortedDictionary(Of Integer, String)) As Boolean
            setHeaderList = False
            Try
                If theHeaders IsNot Nothing And theHeadersList IsNot Nothing Then
                    Dim oneHeader As String
                    Dim theCol As Integer = 0
                    For Each oneHeader In theHeaders.Values
                        theCol += 1
                        theHeadersList.Add(theCol, oneHeader)
                    Next
                    setHeaderList = True
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- unable to set headers from sorted list.|" & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' VB Collection indexes start at 1, so the loop runs from 1 to Count and reuses that index
        ''' as the column number.
        ''' </summary>
        Public Function setHeaderList(ByVal theHeaders As Collection) As Boolean
            setHeaderList = False
            Dim theCol As Integer
            Try
                If theHeaders IsNot Nothing And theHeadersList IsNot Nothing Then
                    For theCol = 1 To theHeaders.Count
                        theHeadersList.Add(theCol, theHeaders(theCol).ToString)
                    Next
                    setHeaderList = True
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- unable to set headers from list.|" & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Receives the exported grid when Display ends with OK; callers read it after Display
        ''' returns True.
        ''' </summary>
        Public Property theDataResult As DataTable = Nothing

        Public Function LoadFormLabels() As Boolean
            Dim isSet As Boolean = False
            Try
                Dim myImport As ImportCSVDialog = New ImportCSVDialog(logActivity, True)
                If myImport IsNot Nothing Then
                    myImport.Dispose()
                    myImport = Nothing
                    Return True
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, True)
            End Try
            Return isSet
        End Function

        ''' <summary>
        ''' The dialog's destination list and result grid columns come from theHeadersList. Only OK
        ''' triggers the export into theDataResult, and Display returns the export's result.
        ''' </summary>
        Public Function Display(Optional ByVal theHeaders As SortedDictionary(Of Integer, String) = Nothing) As Boolean
            Display = False
            Dim importCsvDialog As ImportCSVDialog = Nothing
            Try
                importCsvDialog = New ImportCSVDialog(False, False)
                If importCsvDialog Is Nothing Then
                    logIt("Unable to allocate the Import dialog.")
                    Exit Function
                End If
                ' When the constructor already filled the list, passing headers again hits the
                ' duplicate-key case and the earlier headers stay in use; passing Nothing keeps
                ' them silently.
                setHeaderList(theHeaders)
                For Each oneHeader As String In theHeadersList.Values
                    importCsvDialog.ListFieldDestination.Items.Add(oneHeader)
                Next
                ' Columns are built from the same numbered list that filled the destination list,
                ' so both views show the same headers in the same order.
                GridViewMgnt.AddColumns(importCsvDialog.DataGridResult, theHeadersList, False, False, True)
                If importCsvDialog.ShowDialog() = DialogResult.OK Then
                    ' Copies the rows the user arranged in the dialog grid into theDataResult
                    ' before the Finally block disposes the dialog and its grid.
                    Display = GridViewMgnt.DGVexport(importCsvDialog.DataGridResult, theDataResult, True, False)
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- display and processing imported data operation failed.|" & ex.Message)
            Finally
                If importCsvDialog IsNot Nothing Then importCsvDialog.Dispose()
                importCsvDialog = Nothing
            End Try
        End Function
    End Class
End Module
