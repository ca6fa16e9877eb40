Imports System.ComponentModel

Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

    ' Parameters to trace the activity and run without official database
    Private logActivity As Boolean = False

    ' In the Control Grid Member, check if the selected data is read-only to remove
    Friend CheckReadOnlyRow As Boolean = True
    Friend removeEmptyRow As Boolean = False

    ' Change data flag
    Private dataLanguageChanged As Boolean = False
    Friend dataGridApplicationChanged As Boolean = False
    Friend dataGridWindowChanged As Boolean = False
    Friend dataGridClassChanged As Boolean = False

    ' Main Language Dialog
    Public Sub New(ByVal officialDB As LanguageMgnt.Language, Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' Launch the components initialization
        Try
            ' Design initialization
            InitializeComponent()

            ' Get official database
            logActivity = traceActivity
            ' When no database is passed in, the current application language is used instead.
            theLanguageDB = officialDB
            ' Check if a database is super imposed?
            If theLanguageDB Is Nothing Then
                theLanguageDB = LanguageMgnt.currentLanguage
            End If

            ' Force loading Label
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' Forcing the labels is optional, and a failure is only logged. Label reading
                ' below runs either way.
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            ' Read current form's labels
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                logIt("Unable to read labels' language dialog.")
            End If

            ' Rename the first column (ID) to id
            Me.DataGridApplication.Columns(0).Name = "id"
            Me.DataGridMessage.Columns(0).Name = "id"
            Me.DataGridControl.Columns(0).Name = "id"
            Me.DataGridClass.Columns(0).Name = "id"

            ' Get the Bing configuration
            BingMgnt.GetBingPreferences()

        Catch ex As Exception
            ' An exception here skips the remaining steps (label reading, column renaming, Bing
            ' preferences). The error is recorded and the dialog is still created.
            ErrorListMgnt.addError("LanguageDialog- allocating main language dialog operation failed." & "|" & ex.Message, True, False)
        End Try
    End Sub

    ' Log Activity
    Private Sub logIt(theInformation As String, Optional displayIt As Boolean = False, Optional addEventSystem As Boolean = False)
        Try
            ' Write the Log
            If logActivity Then
                ' Nothing is written unless traceActivity was True at construction. The status
                ' text goes to InfoLabel.
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, displayIt, addEventSystem, False)
            End If
        Catch ex As Exception
            ' A failure while logging is recorded but never rethrown, so logging cannot interrupt
            ' the caller.
            ErrorListMgnt.addError("LanguageDialog- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ' Get the cell where the mouse is
    Private Function SelectedCellGrid(ByRef theResult As String, ByRef idCell As Integer, ByRef idRow As Integer, theGrid As DataGridView, Optional getReadOnly As Boolean = False) As Boolean
        ' Returns True only when the first selected cell is outside the ID column (column 0) and
        ' its row is editable, or getReadOnly is set. theResult is still filled for a read-only
        ' row even though the result is False.
        Dim functionReturnValue As Boolean = False

        Try
            ' Initialize
            theResult = Nothing
            ' Column '0' is reserved to the ID ans is hidden
            idCell = 1
            ' These defaults stay in place when there is no grid or no selection. idCell = 1
            ' points at the first visible column.
            idRow = 0

            ' Check if it is a Grid
            If theGrid Is Nothing Then Return functionReturnValue
            ' Check if the grid is empty
            If theGrid.SelectedCells.Count <= 0 Then Return functionReturnValue

            ' Update the index of the current cell
            idCell = theGrid.SelectedCells(0).ColumnIndex
            idRow = theGrid.SelectedCells(0).RowIndex

            ' Set the value of the selected cell
            If theGrid.Rows(idRow).Cells(idCell).Value IsNot Nothing Then theResult = theGrid.Rows(idRow).Cells(idCell).Value.ToString

            ' Read Only?
            If theGrid.Rows(idRow).ReadOnly And Not getReadOnly Then Return functionReturnValue
            ' Column '0' is reserved to the ID and is hidden
            If idCell = 0 Then Return functionReturnValue

            functionReturnValue = True

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- selecting Control Grid operation failed." & "|" & ex.Message, False, False)
        End Try

        Return functionReturnValue
    End Function

    ' Check MS Bing ID and secret
    Private Function CheckBingID() As Boolean
        Dim functionReturnValue As Boolean = False

        Try
            ' Check the information
            If Len(BingMgnt.BingID) <= 0 Or Len(BingMgnt.BingSECRET) <= 0 Then
                ' Get MS Bing user IDs
                functionReturnValue = BingMgnt.BingConfiguration()
            Else
                functionReturnValue = True
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- checking MS Bing IDs operation failed." & "|" & ex.Message, False, False)
        End Try

        Return functionReturnValue
    End Function

    ' Translate a text
    Private Function BingTranslateText(theText As String) As String
        ' The original text is the result on every early exit or exception, so the caller always
        ' gets a usable string.
        Dim functionReturnValue As String = theText

        ' Create the Bing
        Dim BingTranslator As BingMgnt.TranslatorBing = Nothing

        ' Busy is set before the checks. The Finally block always calls NotBusy, including on the
        ' early Return paths.
        Try
            ' Busy...
            BusyMgnt.Busy(Nothing, False, False)

            ' Check the string
            If Len(theText) <= 0 Then Return functionReturnValue

            ' Check the IDs
            If Not CheckBingID() Then Return functionReturnValue

            ' Ask for confirmation before translating
            If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 19, Nothing) & vbCrLf & vbCrLf & theText, Nothing, MsgBoxStyle.YesNoCancel) <> vbYes Then Return functionReturnValue

            ' Create the Translator object
            BusyMgnt.Busy(LabelStatusInfo, "MS Bing Translator Text...", False)
            BingTranslator = New BingMgnt.TranslatorBing(BingMgnt.BingID, BingMgnt.BingSECRET, logActivity)
            ' Check the object
            If BingTranslator Is Nothing Then Return functionReturnValue
            ' Translate!
            functionReturnValue = BingTranslator.TranslateText(theText, BingMgnt.BingDefaultSource, BingMgnt.BingDefaultDestination)

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- checking MS Bing IDs operation failed." & "|" & ex.Message, False, False)
        Finally
            ' Dispose resources
            BingTranslator = Nothing
            ' No more busy...
            BusyMgnt.NotBusy(False)
        End Try

        Return functionReturnValue
    End Function

    ' Translate the selected cells
    Private Sub BingTranslateSelectedCells(ByRef theGrid As DataGridView)

        ' Create the Bing
        Dim BingTranslator As BingMgnt.TranslatorBing = Nothing

        Try
            ' Busy...
            BusyMgnt.Busy(Nothing, False, False)

            ' Check the GRID
            If theGrid Is Nothing Then Exit Sub
            ' Nothing to translate without a selection. The Finally block still clears the busy
            ' state.
            If theGrid.SelectedCells.Count <= 0 Then Exit Sub

            ' Get the text information to translate
            Dim listValues As New Microsoft.VisualBasic.Collection
            Dim languageOptions As Integer = 0
            ' When nothing is collected from the selection, the sub does nothing and leaves every
            ' cell unchanged.
            If GridViewMgnt.DGVselectedToCollection(listValues, theGrid, languageOptions, True) Then

                ' Create the list to be translated
                Dim theCollection As New Microsoft.VisualBasic.Collection
                ' Each entry is a String array: (0) the cell text, (1) its column index, (2) its
                ' row index. The text goes into its own list so the translator can replace it in
                ' place.
                For Each theCell As String() In listValues
                    Dim theCellList As New List(Of String)
                    ' Add the text
                    theCellList.Add(theCell(0))
                    ' Save the item
                    theCollection.Add(theCellList)
                Next

                ' Get the number of characters to be Translated
                BingTranslator = New BingMgnt.TranslatorBing(BingMgnt.BingID, BingMgnt.BingSECRET, logActivity)
                ' Check the object
                If BingTranslator IsNot Nothing Then
                    ' Total number of character
                    Dim stillCharacters As Boolean = BingTranslator.TranslateTextList(theCollection, BingMgnt.BingDefaultSource, BingMgnt.BingDefaultDestination)
                    ' TranslateTextList writes the translated text back into the lists of
                    ' theCollection. A False result leads to a prompt showing the
                    ' numberOfTranslatedChar count before any cell is changed.
                    If Not stillCharacters Then
                        ' Check the number of characters to be translated?
                        If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 17, Nothing) & "[BR][BR]" & LanguageMgnt.GetFormMessage(Me.Name, 18, Nothing) & BingTranslator.numberOfTranslatedChar, Nothing, MsgBoxStyle.YesNoCancel) <> vbYes Then Exit Sub
                    End If

                    ' Go back...
                    BusyMgnt.Busy(Nothing, False, False)
                    ' Read the list
                    For idCell As Integer = 1 To theCollection.Count
                        ' Get the text
                        Dim theContent As String = CType(theCollection(idCell), List(Of String))(0)
                        ' Where do I insert the information?
                        Dim theItem As String() = CType(listValues.Item(idCell), String())
                        ' Update the information only if not read only!
                        If Not theGrid(CInt(theItem(1)), CInt(theItem(2))).ReadOnly Then theGrid(CInt(theItem(1)), CInt(theItem(2))).Value = theContent
                    Next
                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.addError("LanguageDialog- MS Bing translating cells operation failed." & "|" & ex.Message, False, False)
        Finally
            ' Dispose resources
            BingTranslator = Nothing
            ' No more busy...
            BusyMgnt.NotBusy(False)
        End Try

    End Sub

End Class
