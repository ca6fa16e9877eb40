' Loads an HTML file or URL into a hidden Windows Forms WebBrowser and, once the browser reports
' the document complete, either copies the page's tables into DataTables or captures the body
' text. Loading happens in two steps. LoadHtmlFile or LoadHtmlUrl replaces any previous browser,
' records the processing mode and starts navigation; later, the DocumentCompleted handler sets
' isLoaded and calls loadTable or loadVersion according to that mode. Results live in shared state
' (the table list and the public theContent field), so callers must wait until isLoaded is true
' before calling SetListFromTable or reading theContent. Failures are logged through the inherited
' addError and flagged in isError rather than thrown to the caller.
Imports System.Runtime.InteropServices
Imports System.Web


Module HtmlDataMgnt

#Region "Constants"
    Public Const cHtml As String = "html"
    Public Const cHtmlExt As String = ".html"
    ''' <summary>
    ''' Assigned to the inherited InfoLabel by both constructors and used as the prefix of the error
    ''' messages logged here.
    ''' </summary>
    Private Const _InfoLabel As String = "HtmlMgnt"
#End Region

#Region "CLASS_HtmlTable"

    ' ---------------------------------------------------------------------------------------
    ' -                                                                                     -
    ' --- CLASSE  : OBJ_HTML_TABLE                                                         --- 
    ' -                                                                                     -
    ' --- DESCRIPTION : Class for manage Html table datas                                  --- 
    ' -                                                                                     -
    ' ---------------------------------------------------------------------------------------

    Public Class HtmlTable

        Inherits LogEventManagement.ClassLogIt

#Region "Variables"

        ''' <summary>
        ''' Path of the last file accepted for loading; set back to Nothing when LoadHtmlFile
        ''' refuses the file, for instance when it does not exist.
        ''' </summary>
        Private _theHtmlFile As String = Nothing

        Private _isError As Boolean = False
        Private _isLoaded As Boolean = False
        ''' <summary>
        ''' One DataTable per TBODY found, in document order. It stays Nothing until the first
        ''' table-mode document completes, and loadTable refills it in place, so after a new load
        ''' call the previous tables remain visible until the new document completes.
        ''' </summary>
        Private _tablesList As List(Of DataTable) = Nothing
        ''' <summary>
        ''' Read by loadingCompleted only when the document arrives, so the mode in force is the one
        ''' set by the most recent load call.
        ''' </summary>
        Private _processingType As HtmlDataProcess = HtmlDataProcess.TableData

        ''' <summary>
        ''' Written only by loadVersion: the body text of the page, "ERROR" when the title mentions
        ''' 404 or 403, or Nothing when reading the body fails.
        ''' </summary>
        Public theContent As String = Nothing

#End Region

#Region "Properties"

        Public Property theHtmlFile() As String
            Get
                Return _theHtmlFile
            End Get
            Set(ByVal value As String)
                ' The setter always loads in table mode, whatever ProcessType holds. A True result
                ' only means navigation started, not that tables are ready.
                If LoadHtmlFile(value, HtmlDataProcess.TableData) = True Then
                    _theHtmlFile = value
                Else
                    _theHtmlFile = Nothing
                End If
            End Set
        End Property

        ReadOnly Property isError() As Boolean
            Get
                Return _isError
            End Get
        End Property

        ReadOnly Property isLoaded() As Boolean
            Get
                Return _isLoaded
            End Get
        End Property

        ReadOnly Property tableCount() As Integer
            Get
                ' Zero until a table-mode document has completed at least once.
                If _tablesList IsNot Nothing Then
                    Return _tablesList.Count
                Else
                    Return 0
                End If
            End Get
        End Property

        Public Property ProcessType() As HtmlDataProcess
            Get
                Return _processingType
            End Get
            Set(ByVal value As HtmlDataProcess)
                ' Changing the mode after a load call but before the document completes changes
                ' which processing runs on that document.
                _processingType = value
            End Set
        End Property

        ''' <summary>
        ''' Declared WithEvents so loadingCompleted stays attached: each load assigns a fresh
        ''' browser, and the Handles wiring moves to the new instance on assignment.
        ''' </summary>
        Private WithEvents _theWebBrowser As Windows.Forms.WebBrowser
#End Region

#Region "Methods"

        ''' <summary>
        ''' idTable is 1-based, from 1 to tableCount. The list is filled in place, and a row whose
        ''' key, as it would be stored, is already present is skipped, so the existing value stays. Each table
        ''' needs at least two columns. Otherwise reading the value fails, the call returns False,
        ''' and rows added before the failure remain in the list. An empty table returns True and
        ''' leaves the list unchanged.
        ''' </summary>
        Public Function SetListFromTable(ByVal idTable As Integer,
                                         ByRef theList As Dictionary(Of String, String),
                                         Optional ByVal decodeValue As Boolean = True) As Boolean

            Dim resultValue As Boolean = False

            Try
                ' The list only exists after a table-mode document has completed, so calling
                ' earlier returns False.
                If _tablesList Is Nothing Then Return False
                ' Example: with three TBODY sections, idTable 3 reads _tablesList(2), while 0 or 4
                ' return False.
                If idTable < 1 Or idTable > tableCount Then Return False
                If theList Is Nothing Then Return False

                For Each theRow As DataRow In _tablesList(idTable - 1).Rows
                    ' The key is looked up exactly as it will be stored, so with decoding on, a
                    ' cell holding "a&amp;b" is looked up as "a&b" and matches an existing "a&b"
                    ' entry. Cells a row never filled are DBNull and become empty strings through
                    ' ToString.
                    If theList.ContainsKey(If(decodeValue, HttpUtility.HtmlDecode(theRow.Item(0).ToString), theRow.Item(0).ToString)) = False Then
                        If decodeValue = True Then
                            theList.Add(HttpUtility.HtmlDecode(theRow.Item(0).ToString), HttpUtility.HtmlDecode(theRow.Item(1).ToString))
                        Else
                            theList.Add(theRow.Item(0).ToString, theRow.Item(1).ToString)
                        End If
                    End If
                Next

                resultValue = True

            Catch ex As Exception
                addError(InfoLabel & "- setting list from Html table operation failed: " & idTable & "|" & ex.Message, False, False)
            End Try

            Return resultValue

        End Function

#End Region

#Region "Constructors"

        Public Sub New(Optional ByVal activateLog As Boolean = False)

            Try
                ' No document is loaded by this constructor, so LoadHtmlFile or LoadHtmlUrl must
                ' be called before any data is available.
                logActivity = activateLog
                InfoLabel = _InfoLabel
            Catch ex As Exception
                addError(InfoLabel & "- new Html object: " & activateLog & "|" & ex.Message, False, False)
            End Try

        End Sub

        Public Sub New(ByVal theFile As String,
                       Optional ByVal dataProcess As HtmlDataProcess = HtmlDataProcess.TableData,
                       Optional ByVal activateLog As Boolean = False)
            Try
                ' Unlike the theHtmlFile setter, this constructor passes the caller's dataProcess
                ' on to LoadHtmlFile.
                _theHtmlFile = theFile
                logActivity = activateLog
                InfoLabel = _InfoLabel

                If LoadHtmlFile(_theHtmlFile, dataProcess) = False Then _theHtmlFile = Nothing

                logIt("New Html object with activity to: " & activateLog)

            Catch ex As Exception
                addError(InfoLabel & "- new Html file object: " & activateLog & "|" & ex.Message, False, False)
            End Try

        End Sub

#End Region

#Region "Functions"

        Public Function GetContent() As String

            Dim ResultValue As String = Nothing


            Try

                ' Throws, and so returns Nothing with isError set, when no browser has been
                ' created yet, for instance before any load call.
                ResultValue = _theWebBrowser.Document.Body.InnerText

            Catch ex As Exception
                _isError = True
                addError(InfoLabel & "- loading html version operation failed." & "|" & ex.Message, False, True)
            End Try


            Return ResultValue

        End Function

#End Region

#Region "Load file functions"

        Public Function LoadHtmlFile(ByVal theFile As String,
                                     Optional ByVal dataProcess As HtmlDataProcess = HtmlDataProcess.TableData) As Boolean


            Dim ResultValue As Boolean = False


            Try

                ' Both flags are cleared on every call, so isLoaded reads False from here until
                ' the new DocumentCompleted event, even if an earlier page was loaded.
                _isLoaded = False
                _isError = False

                ' A missing file returns False and leaves the existing browser untouched.
                If IO.File.Exists(theFile) = True Then

                    ' Replacing the browser through the WithEvents field detaches the old
                    ' instance's DocumentCompleted handler, so only the new navigation reaches
                    ' loadingCompleted.
                    If _theWebBrowser IsNot Nothing Then _theWebBrowser.Dispose()
                    _theWebBrowser = New Windows.Forms.WebBrowser

                    If _theWebBrowser IsNot Nothing Then
                        _processingType = dataProcess
                        ' Navigation is asynchronous: True is returned as soon as it starts, and
                        ' the results appear later through loadingCompleted.
                        _theWebBrowser.Navigate(theFile)
                        ResultValue = True
                    End If

                End If

            Catch ex As Exception
                _isError = True
                addError(InfoLabel & "- loading Html file operation failed: " & ex.Message & "|" & theFile, False, False)
            End Try


            Return ResultValue


        End Function

        ''' <summary>
        ''' Defaults to version mode, unlike LoadHtmlFile. The only check is a non-empty string (Len
        ''' of Nothing is 0), so an unreachable address still returns True and shows up later
        ''' through the page title or isError.
        ''' </summary>
        Public Function LoadHtmlUrl(ByVal theUrl As String,
                                    Optional ByVal dataProcess As HtmlDataProcess = HtmlDataProcess.VersionData) As Boolean


            Dim ResultValue As Boolean = False


            Try

                _isLoaded = False
                _isError = False

                If Len(theUrl) > 0 Then

                    If _theWebBrowser IsNot Nothing Then _theWebBrowser.Dispose()
                    _theWebBrowser = New Windows.Forms.WebBrowser

                    If _theWebBrowser IsNot Nothing Then
                        _processingType = dataProcess
                        _theWebBrowser.Navigate(theUrl)
                        ResultValue = True
                    End If

                End If

            Catch ex As Exception
                _isError = True
                addError(InfoLabel & "- loading Html url operation failed: " & ex.Message & "|" & theUrl, False, False)
            End Try


            Return ResultValue


        End Function


#End Region

#Region "Processes"

        Private Sub loadingCompleted() Handles _theWebBrowser.DocumentCompleted

            Try

                ' isLoaded is set before processing, so it turns True even if loadTable or
                ' loadVersion then fails; check isError as well. A mode outside the enumeration,
                ' such as 0, completes loading without any processing.
                _isLoaded = True

                Select Case _processingType

                    Case HtmlDataProcess.VersionData
                        loadVersion()

                    Case HtmlDataProcess.TableData
                        loadTable()

                    Case Else
                        ' no treatment

                End Select

            Catch ex As Exception
                _isError = True
                addError(InfoLabel & "- ending file loading operation failed." & "|" & ex.Message, False, True)

            End Try

        End Sub


        Private Sub loadVersion()

            Try

                ' A 404 or 403 in the title is treated as an expected outcome rather than an
                ' error: theContent gets "ERROR" and isError stays False. Any title containing
                ' those digits matches, e.g. "Error 404 - Not Found".
                If InStr(_theWebBrowser.DocumentTitle, "404") > 0 Then
                    Me.theContent = "ERROR"
                    _isError = False
                    Exit Sub
                ElseIf InStr(_theWebBrowser.DocumentTitle, "403") > 0 Then
                    Me.theContent = "ERROR"
                    _isError = False
                    Exit Sub
                End If

                Me.theContent = Me.GetContent

            Catch ex As Exception
                _isError = True
                addError(InfoLabel & "- loading html version operation failed." & "|" & ex.Message, False, True)
            End Try

        End Sub

        Private Sub loadTable()

            Try

                ' -------------------------------------------------------------------------
                ' - define columns and rows names
                ' -------------------------------------------------------------------------

                If _tablesList IsNot Nothing Then
                    _tablesList.Clear()
                Else
                    _tablesList = New List(Of DataTable)
                End If

                If _tablesList IsNot Nothing Then

                    ' Only direct children of the body are scanned, so a table wrapped in another
                    ' element such as a div is not found. Within a table, each TBODY becomes its
                    ' own DataTable, and rows in THEAD or TFOOT are ignored.
                    For Each theBodyChildren As Windows.Forms.HtmlElement In _theWebBrowser.Document.Body.Children
                        If theBodyChildren.TagName.ToUpper = "TABLE" Then
                            For Each theTableChildren As Windows.Forms.HtmlElement In theBodyChildren.Children
                                If theTableChildren.TagName.ToUpper = "TBODY" Then

                                    Dim newTable As DataTable = New DataTable

                                    For Each theTrChildren As Windows.Forms.HtmlElement In theTableChildren.Children
                                        If theTrChildren.TagName.ToUpper = "TR" Then

                                            Dim listColumn As Collection = New Collection

                                            ' A row's name attribute, when present, becomes the
                                            ' first value and pushes its cells one column right: a
                                            ' row named "k" with one cell "v" yields Column1 =
                                            ' "k", Column2 = "v".
                                            If Not String.IsNullOrEmpty(theTrChildren.Name) Then
                                                listColumn.Add(theTrChildren.Name.ToString)
                                            End If

                                            For Each theTdChildren As Windows.Forms.HtmlElement In theTrChildren.Children
                                                If theTdChildren.TagName.ToUpper = "TD" Then
                                                    ' Only TD cells are collected; TH cells are skipped.
                                                    listColumn.Add(theTdChildren.InnerText)
                                                End If
                                            Next

                                            ' if column number is higher than actual table
                                            If listColumn.Count > newTable.Columns.Count Then
                                                ' Columns grow to fit the widest row seen so far: a
                                                ' 2-cell row creates Column1 and Column2, a later
                                                ' 3-cell row adds Column3, and earlier rows hold
                                                ' DBNull there.
                                                For i As Integer = newTable.Columns.Count + 1 To listColumn.Count
                                                    newTable.Columns.Add("Column" & i)
                                                Next
                                            End If

                                            Dim newRow As DataRow = newTable.NewRow

                                            ' Collection is 1-based, matching the Column1 to
                                            ' ColumnN names.
                                            For i As Integer = 1 To listColumn.Count
                                                newRow.Item("Column" & i) = listColumn.Item(i)
                                            Next

                                            ' replace null dataField value by a blank string
                                            For i As Integer = 0 To newRow.ItemArray.Length - 1
                                                If newRow.Item(i) Is Nothing Then newRow.Item(i) = " "
                                            Next

                                            ' A row with no TD and no name is still added, with
                                            ' every field empty.
                                            newTable.Rows.Add(newRow)

                                        Else
                                            ' no treatment
                                        End If
                                    Next

                                    ' Added even when it has no rows, so an empty TBODY still
                                    ' counts in tableCount and shifts the idTable numbering.
                                    _tablesList.Add(newTable)

                                Else
                                    ' no treatment
                                End If
                            Next
                        Else
                            ' no treatment
                        End If
                    Next

                End If


            Catch ex As Exception
                _isError = True
                addError(InfoLabel & "- loading html table operation failed." & "|" & ex.Message, False, True)

            End Try

        End Sub

#End Region

    End Class

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Selects what loadingCompleted does with a finished document: TableData fills the table list
    ''' and VersionData fills theContent.
    ''' </summary>
    Public Enum HtmlDataProcess
        TableData = 1
        VersionData = 2
    End Enum

#End Region

#Region "Private functions"

#End Region

End Module
