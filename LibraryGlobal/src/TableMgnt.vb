' Converts between DataTable objects and an XML "Grid" layout, and can build a table of the
' distinct values of one column; progress goes to the shared log and failures go to addError.
' PushDataTableToXml writes a table as a Grid node, with an optional path suffix on its name. That
' node holds a Headers list of column names and a GridRows list of GridRow cell lists, and
' SetDataTableFromXmlNode reads that same shape back into a new table. Each public method catches
' its own exceptions and reports success only through its Boolean result. Column types are not
' written, so a table read back has String columns.
Imports System.Xml
Imports LibraryGlobal.XmlDataMgnt

Public Module TableMgnt
    ''' <summary>
    ''' Tag passed to WriteTheLog so entries from this module can be told apart.
    ''' </summary>
    Const InfoLabel As String = "TableMgnt"

    ''' <summary>
    ''' Logging must not break the caller, so a failure inside WriteTheLog becomes an addError entry
    ''' that carries the text that could not be logged.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch ex As Exception
            addError("TableMgnt- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-column table that holds each value of theField once, with rows in first-seen
    ''' order (source values 3,1,3,2 give rows 3,1,2). The sorted DefaultView serves only as a
    ''' lookup index through Find. An empty source returns the new table with its column and no
    ''' rows. On an exception, Finally still hands back the partly built table.
    ''' </summary>
    Private Function SelectDistinctDataTable(ByVal theTable As DataTable, ByVal theField As String) As DataTable
        Dim mTable As DataTable
        Dim mDistTbl As DataTable = Nothing
        Dim i As Integer
        Dim n As Integer

        Try
            i = 0
            n = 0
            mDistTbl = New DataTable
            If Not mDistTbl Is Nothing Then
                mDistTbl.Columns.Add(theField, theTable.Columns(theField).DataType)
                ' Find searches by the view's sort key, so sorting the view on this field is what
                ' makes the duplicate lookup below work.
                mDistTbl.DefaultView.Sort = theField
                mDistTbl.DefaultView.ApplyDefaultSort = True
                For i = 0 To theTable.Rows.Count - 1
                    ' The first value is added without a lookup; i is 0 on that pass, so Rows(0)
                    ' is the current source row.
                    If mDistTbl.Rows.Count > 0 Then
                        ' Find returns -1 when no row in the view holds this value, and only then
                        ' is a new row appended.
                        n = mDistTbl.DefaultView.Find(theTable.Rows(i).Item(theField))
                        If n = -1 Then
                            mDistTbl.Rows.Add(mDistTbl.NewRow)
                            mDistTbl.Rows(mDistTbl.Rows.Count - 1).Item(theField) = theTable.Rows(i).Item(theField)
                        End If
                    Else
                        mDistTbl.Rows.Add(mDistTbl.NewRow)
                        mDistTbl.Rows(0).Item(theField) = theTable.Rows(0).Item(theField)
                    End If
                Next
            End If
        Catch ex As Exception
            addError("TableMgnt- select distinct data operation failed.|" & ex.Message, False, False)
        Finally
            mTable = mDistTbl
        End Try

        Return mTable
    End Function

    ''' <summary>
    ''' Rebuilds theDataTable from the child named Grid plus suffixePath under theNode. Any table
    ''' passed in is cleared and released first, so theDataTable comes back as Nothing when that
    ''' child is missing. True is returned only after a GridRows node is read; a Grid with headers
    ''' but no GridRows leaves a table with columns and returns False.
    ''' </summary>
    Public Function SetDataTableFromXmlNode(ByVal theNode As XmlNode, ByRef theDataTable As DataTable, Optional ByVal suffixePath As String = Nothing) As Boolean
        Dim success As Boolean = False
        Try
            If Not theNode Is Nothing Then
                ' A Nothing suffix concatenates as an empty string, so the default path is plain
                ' Grid; suffix "2" reads Grid2.
                Dim mainPath As String = "Grid" & suffixePath
                Dim theDataTableNode As XmlNode = theNode.SelectSingleNode(mainPath)
                If Not theDataTable Is Nothing Then
                    theDataTable.Clear()
                    theDataTable = Nothing
                End If
                If theDataTableNode Is Nothing Then
                Else
                    logIt("TableMgnt- loading Xml data table: " & mainPath)
                    Dim labelAtt As XmlAttribute = theDataTableNode.Attributes.GetNamedItem("Label")
                    Dim theLabel As String = labelAtt.InnerText
                    ' An empty Label falls back to Grid as the table name.
                    If Len(theLabel) <= 0 Then theLabel = "Grid"
                    theDataTable = New DataTable(theLabel)
                    If theDataTable Is Nothing Then
                        logIt("TableMgnt- unable to allocate new Table: " & theLabel)
                    Else
                        If Not theDataTableNode.SelectSingleNode("Headers") Is Nothing Then
                            If Not theDataTableNode.SelectSingleNode("Headers").ChildNodes Is Nothing Then
                                theDataTable.Columns.Clear()
                                ' Each header child becomes one String column named by its text,
                                ' in document order.
                                For Each curChild As XmlNode In theDataTableNode.SelectSingleNode("Headers").ChildNodes
                                    theDataTable.Columns.Add(curChild.InnerText)
                                Next
                            End If
                        End If
                        If Not theDataTableNode.SelectSingleNode("GridRows") Is Nothing Then
                            If Not theDataTableNode.SelectSingleNode("GridRows").ChildNodes Is Nothing Then
                                ' Without headers, the column count comes from the Grid node's
                                ' Count attribute; Count 3 creates GridCol1, GridCol2 and
                                ' GridCol3.
                                If theDataTable.Columns.Count <= 0 Then
                                    labelAtt = theDataTableNode.Attributes.GetNamedItem("Count")
                                    If Not labelAtt Is Nothing Then
                                        For i As Integer = 0 To CInt(labelAtt.InnerText) - 1
                                            theDataTable.Columns.Add("GridCol" & (i + 1))
                                        Next
                                    End If
                                End If
                                For Each curGridNode As XmlNode In theDataTableNode.SelectSingleNode("GridRows").ChildNodes
                                    If Not curGridNode.ChildNodes Is Nothing Then
                                        Dim theNewRow As DataRow = theDataTable.NewRow
                                        Dim index As Integer = 0
                                        ' Cells fill columns by position, not by element name or
                                        ' id. A row with fewer cells leaves the remaining columns
                                        ' null. A row with more cells than columns throws, which
                                        ' ends the load with False and keeps the rows read so far.
                                        For Each gridColNode As XmlNode In curGridNode.ChildNodes
                                            theNewRow.Item(index) = gridColNode.InnerText
                                            index += 1
                                        Next
                                        theDataTable.Rows.Add(theNewRow)
                                    End If
                                Next
                                success = True
                            End If
                        End If
                    End If
                End If
            Else
                logIt("TableMgnt- unable to load Xml data table from null Node.")
            End If
        Catch ex As Exception
            addError("TableMgnt- setting data table from Xml Nodes operation failed.|" & ex.Message, False, False)
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Appends to theMain a Grid node (plus suffixePath) that describes theDataTable. It carries a
    ''' Label attribute with the table name, CountGridCol and CountGridRow attributes, a Headers
    ''' node with one GridCol per column name, and a GridRows node with one GridRow per row. All
    ''' nodes and attributes are made through theXml, and the path string passed to CreateNode grows
    ''' by one level for each nested node.
    ''' </summary>
    Public Function PushDataTableToXml(ByRef theXml As XmlMgnt, ByRef theMain As XmlNode, ByVal theNode As String, ByVal theDataTable As DataTable, Optional ByVal suffixePath As String = Nothing) As Boolean
        Dim success As Boolean = False
        Try
            If Not theXml Is Nothing Then
                ' Nothing is written unless theXml, theMain, a non-empty node name and the table
                ' are all present; any other combination returns False.
                If Not theMain Is Nothing And Len(theNode) > 0 Then
                    If Not theDataTable Is Nothing Then
                        Dim mainPath As String = "Grid" & suffixePath
                        Dim theDataTableNode As XmlNode = theXml.CreateNode(theNode, mainPath)
                        If Not theDataTableNode Is Nothing Then
                            If theMain.AppendChild(theDataTableNode) Is Nothing Then
                                logIt("Unable to add sub node: " & theNode & "/" & mainPath)
                            Else
                                theXml.SetAttribute(theDataTableNode, theXml.CreateAttribute("Label", theDataTable.TableName))
                                If Not theDataTable.Columns Is Nothing Then
                                    logIt("Adding data table Columns: " & theNode & "/" & mainPath & "/Headers")
                                    ' CountGridCol on the Grid node and Count on Headers both hold
                                    ' the column count.
                                    theXml.SetAttribute(theDataTableNode, theXml.CreateAttribute("CountGridCol", theDataTable.Columns.Count.ToString))
                                    Dim gridColumnsNode As XmlNode = theXml.CreateNode(theNode & "/" & mainPath, "Headers")
                                    If Not gridColumnsNode Is Nothing Then
                                        If theDataTableNode.AppendChild(gridColumnsNode) Is Nothing Then
                                            addError("TableMgnt- unable to add column child node.|" & theNode & "/" & mainPath & "/" & "Headers", False, False)
                                        Else
                                            theXml.SetAttribute(gridColumnsNode, theXml.CreateAttribute("Count", theDataTable.Columns.Count.ToString))
                                            For Each curCol As DataColumn In theDataTable.Columns
                                                theXml.addElement(gridColumnsNode, "GridCol", curCol.ColumnName.ToString, CStr(Nothing), "id")
                                            Next
                                        End If
                                    End If
                                End If
                                If Not theDataTable.Rows Is Nothing Then
                                    logIt("Adding data table Rows: " & theNode & "/" & mainPath & "/GridRows")
                                    theXml.SetAttribute(theDataTableNode, theXml.CreateAttribute("CountGridRow", theDataTable.Rows.Count.ToString))
                                    Dim gridRowsNode As XmlNode = theXml.CreateNode(theNode & "/" & mainPath, "GridRows")
                                    If Not gridRowsNode Is Nothing Then
                                        ' From here mainPath holds the full GridRows path, used
                                        ' when creating each GridRow and in error text.
                                        mainPath = theNode & "/" & mainPath & "/GridRows"
                                        If theDataTableNode.AppendChild(gridRowsNode) Is Nothing Then
                                            addError("TableMgnt- unable to add Rows child node.|" & mainPath, False, False)
                                        Else
                                            theXml.SetAttribute(gridRowsNode, theXml.CreateAttribute("Count", theDataTable.Rows.Count.ToString))
                                            For Each curRow As DataRow In theDataTable.Rows
                                                Dim gridRowNode As XmlNode = theXml.CreateNode(mainPath, "GridRow")
                                                If Not gridRowNode Is Nothing Then
                                                    If gridRowsNode.AppendChild(gridRowNode) Is Nothing Then
                                                        addError("TableMgnt- unable to add row child node.|" & mainPath, False, False)
                                                    Else
                                                        ' Each GridRow's Count records its cell count. Cells
                                                        ' are written as ToString text with ids numbered
                                                        ' from 1, so a DBNull cell becomes an empty string.
                                                        theXml.SetAttribute(gridRowNode, theXml.CreateAttribute("Count", curRow.ItemArray.Length.ToString))
                                                        For i As Integer = 0 To curRow.ItemArray.Length - 1
                                                            theXml.addElement(gridRowNode, "GridCol", curRow.ItemArray(i).ToString, (i + 1).ToString, "id")
                                                        Next
                                                    End If
                                                Else
                                                    logIt("Unable to create node: " & mainPath & "/" & "GridRow")
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                            ' The result reports that the Grid node was created; failures on
                            ' Headers, GridRows or single rows are only logged and do not make it
                            ' False.
                            success = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            addError("TableMgnt- pushing data table to Nodes operation failed.|" & ex.Message, False, False)
        End Try

        Return success
    End Function
End Module
