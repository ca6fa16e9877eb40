' Models dated history entries, each with a status and free text, and moves them between memory,
' XML nodes, tree nodes, data grid rows and an edit dialog. ClassHistoryView holds one entry and
' converts it to and from a row, a tree node and the dialog. ClassHistoryList keys entries by
' their inherited Id in a dictionary and writes or reads the whole set as XML or grid rows. Status
' travels as a string throughout; every reader maps it back with GetHistoryStatus, which also
' accepts labels from a caller-supplied type list. An optional type list turns 1-based positions
' into display labels.
Imports System.Windows.Forms
Imports LibraryGlobal.XmlDataMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.LogEventManagement
Imports System.Xml

Public Module HistoryView

    ''' <summary>
    ''' Element names shared by the XML writer and reader and the tree node builder; InfoLabel also
    ''' takes one of them as the prefix of each error message.
    ''' </summary>
    Public Const XmlHistorical As String = "Historical"
    Public Const XmlHistory = "History"
    Public Const XmlStatus = "Status"


    ''' <summary>
    ''' Values run notDefined=0, Differed=1, Failed=2, Waiting=3, Working=4, notStarted=5,
    ''' Finished=6, neverFinished=7, because each unnumbered member follows the one before.
    ''' GetHistoryStatus and the type-list positions depend on these numbers.
    ''' </summary>
    Public Enum HistoryStatus
        notDefined = 0
        Differed = 1
        Failed
        Waiting
        Working
        notStarted
        Finished
        neverFinished
    End Enum

    Public Class ClassHistoryView
        Inherits ClassLogIt

#Region "Properties"
        ''' <summary>
        ''' An entry created without a date keeps the moment it was constructed, and a new entry
        ''' starts as notStarted.
        ''' </summary>
        Private _aDate As Date = Now
        Private _Information As String = Nothing
        Private _Status As HistoryStatus = HistoryStatus.notStarted

        Public Property aDate() As Date
            Get
                Return _aDate
            End Get
            Set(value As Date)
                _aDate = value
            End Set
        End Property

        Public Property Information() As String
            Get
                Return _Information
            End Get
            Set(value As String)
                _Information = value
            End Set
        End Property
        Public Property Status() As HistoryStatus
            Get
                Return _Status
            End Get
            Set(value As HistoryStatus)
                _Status = value
            End Set
        End Property
#End Region

#Region "XML Management"
        ''' <summary>
        ''' Builds a tree node labelled History with Date, information and Status children. The
        ''' values are placed in Tag as their own types (a Date and an enum), not as text, so
        ''' readers of the tree must convert them. On an exception the error is logged and the
        ''' partly built node, or Nothing, is returned.
        ''' </summary>
        Public Function GetXmlNode() As TreeNode
            Dim aNode As TreeNode = Nothing
            Dim childNode As TreeNode

            Try
                aNode = New TreeNode
                If aNode IsNot Nothing Then
                    aNode.Text = XmlHistory
                    aNode.Tag = aNode.Text
                    childNode = aNode.Nodes.Add("Date")
                    If Not childNode Is Nothing Then
                        childNode.Tag = aDate
                    End If
                    childNode = aNode.Nodes.Add("information")
                    If Not childNode Is Nothing Then
                        childNode.Tag = Information
                    End If
                    childNode = aNode.Nodes.Add(XmlStatus)
                    If Not childNode Is Nothing Then
                        childNode.Tag = Status
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- Xml convert failed|" & ex.Message)
            End Try

            Return aNode
        End Function
#End Region

#Region "Initialisation"

        ''' <summary>
        ''' InfoLabel is set to History so that errors from this entry carry that prefix.
        ''' </summary>
        Public Sub New(Optional traceActivity As Boolean = False)

            Try

                logActivity = traceActivity
                InfoLabel = XmlHistory
            Catch ex As Exception
                addError(InfoLabel & "- new object|" & ex.Message)
            End Try

        End Sub
#End Region

#Region "Xml Tables management"
        ''' <summary>
        ''' Matches the text against each enum name, its uppercase form, or its number as a string.
        ''' Failing that, it looks for the text in the optional 1-based list and, on a hit at
        ''' position i, calls itself with i as text, so the position becomes the enum value.
        ''' Example: a list of five labels whose third entry matches gives "3", which is Waiting. A
        ''' position above 7, or text found nowhere, gives the default notStarted, as does an
        ''' exception.
        ''' </summary>
        Public Function GetHistoryStatus(theStatus As String, Optional aStatusList As Collection = Nothing) As HistoryStatus
            Dim aStatus As HistoryStatus = HistoryStatus.notStarted
            Dim i As Integer

            Try
                Select Case theStatus
                    Case HistoryStatus.notDefined.ToString, "NOTDEFINED", 0.ToString
                        aStatus = HistoryStatus.notDefined
                    Case HistoryStatus.Differed.ToString, "DIFFERED", 1.ToString
                        aStatus = HistoryStatus.Differed
                    Case HistoryStatus.Failed.ToString, "FAILED", 2.ToString
                        aStatus = HistoryStatus.Failed
                    Case HistoryStatus.Finished.ToString, "FINISHED", 6.ToString
                        aStatus = HistoryStatus.Finished
                    Case HistoryStatus.neverFinished.ToString, "NEVERFINISHED", 7.ToString
                        aStatus = HistoryStatus.neverFinished
                    Case HistoryStatus.notStarted.ToString, "NOTSTARTED", 5.ToString
                        aStatus = HistoryStatus.notStarted
                    Case HistoryStatus.Waiting.ToString, "WAITING", 3.ToString
                        aStatus = HistoryStatus.Waiting
                    Case HistoryStatus.Working.ToString, "WORKING", 4.ToString
                        aStatus = HistoryStatus.Working
                    Case Else
                        ' The recursive call passes no list, so it can only resolve the number and
                        ' never loops back into the list.
                        If Not aStatusList Is Nothing = True Then
                            For i = 1 To aStatusList.Count
                                If theStatus = aStatusList(i).ToString Then
                                    aStatus = GetHistoryStatus(i.ToString)
                                    Exit For
                                End If
                            Next
                        End If
                End Select
            Catch ex As Exception
                addError(InfoLabel & "- Status getting operation failed: " & theStatus &
                                    "|" & ex.Message)
            End Try

            Return aStatus
        End Function
        ''' <summary>
        ''' Expects at least four values in the order Id, date, status, information, the same order
        ''' GetRow produces. With fewer values, or with Nothing, the entry is left unchanged and
        ''' False is returned.
        ''' </summary>
        Public Function SetFromRow(theValues As String(), addId As Boolean, Optional aTypeList As Collection = Nothing) As Boolean
            Dim isOk As Boolean = False

            Try
                If theValues IsNot Nothing AndAlso theValues.Length >= 4 Then

                    If addId Then
                        ' Id is taken from the row only when asked. A value that does not convert
                        ' to ULong throws, and the method returns False.
                        Me.Id = CType(theValues(0), ULong)
                    End If
                    ' A date that does not parse is skipped, and the entry keeps its previous
                    ' date.
                    If IsDate(theValues(1)) Then
                        aDate = CDate(theValues(1))
                    End If
                    Status = GetHistoryStatus(theValues(2).ToString, aTypeList)
                    Information = theValues(3).ToString
                    isOk = True
                End If
            Catch ex As Exception
                addError(InfoLabel & "- set from table failed|" & ex.Message)
            End Try

            Return isOk
        End Function
        ''' <summary>
        ''' Produces the four-column row read back by SetFromRow. The date keeps only its short date
        ''' form, so any time of day is lost on a round trip through a row.
        ''' </summary>
        Public Function GetRow() As String()
            Dim aRow As String() = Nothing
            Dim aValues As String()

            Try
                ReDim aValues(3)
                aValues(0) = Me.Id.ToString
                aValues(1) = aDate.ToShortDateString
                aValues(2) = Status.ToString
                aValues(3) = Information

                aRow = aValues
            Catch ex As Exception
                addError(InfoLabel & "- set to row failed|" & ex.Message)
            End Try

            Return aRow
        End Function
        ''' <summary>
        ''' Same row as the single-argument GetRow, but the status column shows the list entry whose
        ''' 1-based position equals the status number. Example: Failed (2) with a list of three
        ''' labels shows the second label. notDefined (0) and positions past the list end keep the
        ''' enum name.
        ''' </summary>
        Public Function GetRow(aTypeList As Collection) As String()
            Dim aRow As String() = Nothing
            Dim aValues As String()
            Dim i As Integer

            Try
                aValues = Me.GetRow

                If Not aTypeList Is Nothing = True Then
                    For i = 1 To aTypeList.Count
                        If Status = i Then
                            aValues(2) = aTypeList(i).ToString
                            Exit For
                        End If
                    Next
                End If

                aRow = aValues
            Catch ex As Exception
                addError(InfoLabel & "- set to row failed|" & ex.Message)
            End Try

            Return aRow
        End Function
#End Region

#Region "Display"
        ''' <summary>
        ''' Constructs the dialog with a second argument of True and disposes it at once without
        ''' showing it. Success only means the construction did not throw.
        ''' </summary>
        Public Function LoadFormLabels() As Boolean
            Dim isOk As Boolean = False

            Try
                Dim aForm As New HistoryViewDialog(logActivity, True)

                If aForm IsNot Nothing Then
                    aForm.Dispose()
                    aForm = Nothing
                    isOk = True
                End If
            Catch ex As Exception
                addError(InfoLabel & "- force loading Labels & Tips operation failed." & "|" &
                         ex.Message, True)
            End Try

            Return isOk
        End Function
        ''' <summary>
        ''' Opens the edit dialog on a copy of the current values and writes them back only when the
        ''' user confirms with OK and the information text is not empty. Blank or Nothing labels
        ''' leave the dialog's own captions in place.
        ''' </summary>
        Public Function Display(aTypeList As Collection, Optional theTitle As String = Nothing, Optional theLabel1 As String = Nothing,
                                Optional theLabel2 As String = Nothing, Optional theLabel3 As String = Nothing) As Boolean
            Dim isOk As Boolean = False
            Dim selectedIndex As Integer
            Dim j As Integer
            Dim aForm As HistoryViewDialog = Nothing

            Try
                Try
                    ' Built with False, False, unlike the preload in LoadFormLabels, and disposed
                    ' in the outer Finally whatever the outcome.
                    aForm = New HistoryViewDialog(False, False)

                    If aForm IsNot Nothing Then
                        If Len(Trim(theTitle)) > 0 Then
                            aForm.Text = theTitle
                        End If
                        If Len(Trim(theLabel1)) > 0 Then
                            aForm.LabelDate.Text = theLabel1
                        End If
                        aForm.DateInfo.Value = aDate

                        If Len(Trim(theLabel2)) > 0 Then
                            aForm.LabelType.Text = theLabel2
                        End If
                        If Not aTypeList Is Nothing Then
                            If aTypeList.Count > 0 Then
                                ' Each list entry is added, and the index returned by Add is kept
                                ' when the entry's text equals the status name or its 1-based
                                ' position equals the status number. When several entries match,
                                ' the last one wins; with no match, index 0 (the first entry)
                                ' stays selected.
                                selectedIndex = 0
                                aForm.LabelType.Visible = True
                                aForm.ListType.Visible = True
                                For j = 1 To aTypeList.Count
                                    If (Status.ToString = aTypeList(j).ToString) Or (Status = j) Then
                                        selectedIndex = aForm.ListType.Items.Add(aTypeList(j).ToString)
                                    Else
                                        aForm.ListType.Items.Add(aTypeList(j).ToString)
                                    End If
                                Next
                                aForm.ListType.SelectedIndex = selectedIndex
                            End If
                        End If

                        If Len(Trim(theLabel3)) > 0 Then
                            aForm.LabelInfo.Text = theLabel3
                        End If
                        aForm.TextInfo.Text = Information

                        ' Cancel or any other result leaves every property untouched and returns
                        ' False.
                        If aForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                            If Len(aForm.TextInfo.Text) > 0 Then
                                aDate = aForm.DateInfo.Value
                                ' The status comes back from the selected text, so a list label
                                ' maps to its position and then to the enum value through
                                ' GetHistoryStatus.
                                Status = GetHistoryStatus(aForm.ListType.Text, aTypeList)
                                Information = aForm.TextInfo.Text.Trim
                                isOk = True
                            Else
                                ' Empty text blocks the whole update, including the date and
                                ' status the user may have changed.
                                logIt("Unable to update History values with null information")
                            End If
                        End If

                    End If
                Catch ex As Exception
                    addError(InfoLabel & "- date and info getting operation failed: " & theLabel2 &
                                        "|" & ex.Message, True)
                End Try
            Finally
                If aForm IsNot Nothing Then
                    aForm.Dispose()
                End If
                aForm = Nothing
            End Try

            Return isOk
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Owns a collection of history entries keyed by each entry's Id, with no duplicate Ids
    ''' allowed.
    ''' </summary>
    Public Class ClassHistoryList
        Inherits ClassLogIt

#Region "Properties"
        Private _HistoryList As Dictionary(Of ULong, ClassHistoryView)

        Public Property HistoryList() As Dictionary(Of ULong, ClassHistoryView)
            Get
                Return _HistoryList
            End Get
            Set(value As Dictionary(Of ULong, ClassHistoryView))
                _HistoryList = value
            End Set
        End Property
#End Region

#Region "Initialisations"

        ''' <summary>
        ''' The dictionary is created before the Try, so HistoryList is never Nothing right after
        ''' construction unless a caller replaces it.
        ''' </summary>
        Public Sub New(Optional traceActivity As Boolean = False)

            HistoryList = New Dictionary(Of ULong, ClassHistoryView)
            Try

                logActivity = traceActivity
                InfoLabel = XmlHistorical
            Catch ex As Exception
                addError(InfoLabel & "- new object|" & ex.Message)
            End Try

        End Sub

        Public Sub Clear()
            Try
                HistoryList.Clear()
            Catch ex As Exception
                addError(InfoLabel & "- clear list|" & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Rejects Nothing and any entry whose Id is already present, in which case it logs and
        ''' returns False. The stored key is the Id at the time of adding, so changing an entry's Id
        ''' later does not move it.
        ''' </summary>
        Public Function Add(aHistory As ClassHistoryView) As Boolean
            Dim isOk As Boolean = False

            Try
                If aHistory IsNot Nothing Then
                    If Not HistoryList.ContainsKey(aHistory.Id) Then
                        HistoryList.Add(aHistory.Id, aHistory)
                        isOk = True
                    Else
                        logIt("Unable to add this Historical object, Id already exist.")
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- add object|" & ex.Message)
            End Try

            Return isOk
        End Function
#End Region

#Region "XML management"
        ''' <summary>
        ''' Appends one Historical node to aNode, holding a History child per entry with key and
        ''' date attributes and Data and Status elements. Returns False when theXml or aNode is
        ''' Nothing, when the list is empty, or when the container node cannot be created or
        ''' attached. theInfo records how far the work got and is included in the error text on an
        ''' exception.
        ''' </summary>
        Public Function PushToXml(ByRef theXml As XmlMgnt, theNode As String, ByRef aNode As XmlNode, Optional logActivity As Boolean = False) As Boolean
            Dim isOk As Boolean = False
            Dim ptrNode As XmlNode
            Dim theInfo As String = ""
            Dim aSubNode As XmlNode = Nothing
            Dim aHistory As ClassHistoryView = Nothing


            Try

                If theXml Is Nothing = True Or aNode Is Nothing = True Then
                    Exit Function
                End If
                If HistoryList IsNot Nothing Then
                    If HistoryList.Count > 0 Then
                        logIt("Adding Historical list.")
                        ptrNode = theXml.CreateNode(theNode, XmlHistorical)
                        If Not ptrNode Is Nothing = True Then
                            theInfo = "1"
                            If aNode.AppendChild(ptrNode) Is Nothing Then
                                addError(InfoLabel & "- unable to add main historical sub node." & "|" & aNode.InnerText)
                                ' Leaves the Try without setting isOk, so the caller sees False
                                ' when the container could not be attached.
                                Exit Try
                            End If
                            aSubNode = Nothing
                            aHistory = Nothing
                            theInfo = "2"
                            For Each aKey In HistoryList.Keys
                                aHistory = HistoryList(aKey)
                                If aHistory IsNot Nothing Then
                                    theInfo = aKey.ToString
                                    aSubNode = theXml.CreateNode(theNode & "/" & XmlHistorical, XmlHistory)
                                    If Not aSubNode Is Nothing = True Then
                                        theInfo &= ": 3"
                                        theXml.SetAttribute(aSubNode, theXml.CreateAttribute("key", aKey.ToString))
                                        ' The date is written with the current culture's default
                                        ' format, which SetFromXmlNode reads back with CDate. A
                                        ' reader running under another culture may misread it.
                                        theXml.SetAttribute(aSubNode, theXml.CreateAttribute("date", aHistory.aDate.ToString))
                                        theInfo &= ": 4"

                                        ' Data is written only for non-empty information, so an
                                        ' entry with empty text reloads with Information still
                                        ' Nothing.
                                        If Len(aHistory.Information) > 0 Then
                                            theXml.addElement(aSubNode, "Data", aHistory.Information, CStr(Nothing), "id")
                                        End If
                                        If Len(aHistory.Status) > 0 Then
                                            theXml.addElement(aSubNode, XmlStatus, aHistory.Status.ToString, CStr(Nothing), "id")
                                        End If
                                        theInfo &= ": 5"
                                        If ptrNode.AppendChild(aSubNode) Is Nothing Then
                                            addError(InfoLabel & "- unable to add historical child node." & "|History")
                                        End If
                                    Else
                                        addError(InfoLabel & "- unable to add historical node." & "|" & theNode &
                                                 "/" & XmlHistorical & "/History")
                                    End If
                                End If
                            Next
                            ' Reached after the loop even if some History children failed to be
                            ' created or attached; those failures are only logged.
                            isOk = True
                        Else
                            addError(InfoLabel & "- unable to allocate historical node." & "|" & XmlHistorical)
                        End If
                    Else
                        logIt("Historical list is empty.")
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- setting Historical to Xml Node failed: " & theInfo & "|" & ex.Message)
            End Try

            Return isOk
        End Function
        ''' <summary>
        ''' Replaces the whole list with the History children of theNode, which should be the
        ''' Historical node written by PushToXml. Children without a key attribute are skipped.
        ''' Status is resolved with no type list, so only enum names, uppercase names and numbers
        ''' are recognised; anything else becomes notStarted.
        ''' </summary>
        Public Function SetFromXmlNode(theNode As XmlNode, Optional setID As Boolean = True) As Boolean
            Dim isOk As Boolean = False
            Dim aHistory As ClassHistoryView = Nothing
            Dim aKey As String = Nothing
            Dim subNode As XmlNode

            Try
                If theNode IsNot Nothing Then
                    'raz des valeurs précédentes
                    logIt("Loading historical list.")
                    aHistory = Nothing
                    aKey = Nothing
                    If HistoryList Is Nothing Then
                        logIt("Unable to load Xml historical information in null object.")
                    Else
                        ' Cleared before loading, so an exception partway through leaves only the
                        ' entries read so far, and the method returns False.
                        HistoryList.Clear()
                        'load the new list value
                        For Each subNode In theNode.ChildNodes
                            aHistory = New ClassHistoryView(logActivity)
                            If subNode.Attributes.GetNamedItem("key") IsNot Nothing Then
                                aKey = subNode.Attributes.GetNamedItem("key").InnerText
                                ' A key that is not a valid ULong throws here and ends the load.
                                aHistory.Id = CType(aKey, ULong)
                                If subNode.Attributes.GetNamedItem("date") IsNot Nothing Then
                                    aHistory.aDate = CDate(subNode.Attributes.GetNamedItem("date").InnerText)
                                End If
                                If subNode.SelectSingleNode(XmlStatus) IsNot Nothing Then
                                    aHistory.Status = aHistory.GetHistoryStatus(subNode.SelectSingleNode(XmlStatus).InnerText)
                                End If
                                If subNode.SelectSingleNode("Data") IsNot Nothing Then
                                    aHistory.Information = subNode.SelectSingleNode("Data").InnerText
                                End If

                                ' A repeated key keeps the first entry; later ones are logged and
                                ' dropped.
                                If Not HistoryList.ContainsKey(aHistory.Id) Then
                                    HistoryList.Add(aHistory.Id, aHistory)
                                Else
                                    logIt("Unable to add historical value in object list with duplicate key: " & aKey)
                                End If
                            End If
                        Next
                        isOk = True
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- setting Historical from Xml Node failed|" & ex.Message)
            End Try

            Return isOk
        End Function
#End Region

#Region "Datagridview management"
        ''' <summary>
        ''' Rebuilds the list from every grid row, converting each row to strings and passing it to
        ''' SetFromRow with the Id taken from column 0 and the status resolved through aTypeList.
        ''' Rows that give fewer than four values are skipped. theInfo marks the stage reached, for
        ''' the error message.
        ''' </summary>
        Public Function SetHistoryListFromGrid(DataGridHistory As System.Windows.Forms.DataGridView,
                            aTypeList As Collection) As Boolean
            Dim isOk As Boolean = False
            Dim aRowInfo As String()
            Dim anObject As ClassHistoryView
            Dim theInfo As Integer = 0

            Try
                If DataGridHistory Is Nothing = True Then
                    Exit Function
                End If
                If HistoryList Is Nothing Then
                    HistoryList = New Dictionary(Of ULong, ClassHistoryView)
                End If
                theInfo = 1
                If Not HistoryList Is Nothing = True Then
                    anObject = Nothing
                    ReDim aRowInfo(DataGridHistory.Columns.Count - 1)
                    ' The old entries are removed before any row is read, so an exception leaves a
                    ' partial list.
                    HistoryList.Clear()
                    theInfo = 2
                    For Each aRow As DataGridViewRow In DataGridHistory.Rows
                        anObject = New ClassHistoryView(logActivity)
                        If anObject IsNot Nothing Then
                            theInfo = 3
                            aRowInfo = GridViewMgnt.GetRowToTable(aRow)
                            If anObject.SetFromRow(aRowInfo, True, aTypeList) Then
                                theInfo = 4
                                ' Add throws on an Id already taken by an earlier row; the
                                ' exception ends the rebuild and the method returns False.
                                HistoryList.Add(anObject.Id, anObject)
                            End If
                        End If
                    Next
                    isOk = True
                End If
            Catch ex As Exception
                addError(InfoLabel & "- setting Historical list from Grid: " & theInfo & "|" & ex.Message)
            End Try

            Return isOk
        End Function
        ''' <summary>
        ''' Appends one row per entry to the grid, which must have at least four columns. Rows
        ''' already in the grid are left in place, so calling it twice duplicates them. The date
        ''' column is the short date formatted with the pattern from message 28.
        ''' </summary>
        Public Function PushToGrid(theGrid As System.Windows.Forms.DataGridView, aTypeList As Collection) As Boolean
            Dim isOk As Boolean = False
            Dim aLabel As String
            Dim aFormat As String
            Dim aRowInfo As String()

            Try
                If Not HistoryList Is Nothing And Not theGrid Is Nothing AndAlso theGrid.ColumnCount >= 4 Then
                    ReDim aRowInfo(3)

                    aFormat = LanguageMgnt.GetMessage(28)

                    For Each aKey In HistoryList.Keys
                        aRowInfo(0) = HistoryList(aKey).Id.ToString
                        aRowInfo(1) = Format(aFormat, HistoryList(aKey).aDate.ToShortDateString)
                        aLabel = HistoryList(aKey).Status.ToString
                        If Not aTypeList Is Nothing Then
                            If Not aTypeList.Contains(aLabel) Then
                                ' The list label at the status position replaces the enum name
                                ' only when the list does not report holding that name and the
                                ' status number is between 1 and the list count. Example: Waiting
                                ' (3) with a five-entry list shows entry 3.
                                If aTypeList.Count >= HistoryList(aKey).Status And HistoryList(aKey).Status > HistoryStatus.notDefined Then
                                    aLabel = aTypeList(CInt(HistoryList(aKey).Status)).ToString
                                Else
                                    ' When the list has no entry for this status, the stored entry
                                    ' itself is reset to notDefined, so pushing to the grid can
                                    ' change the data, while the row still shows the old status
                                    ' name.
                                    HistoryList(aKey).Status = HistoryStatus.notDefined
                                End If
                            End If
                        End If
                        aRowInfo(2) = aLabel
                        aRowInfo(3) = HistoryList(aKey).Information
                        theGrid.Rows.Add(aRowInfo)
                    Next
                    isOk = True
                End If
            Catch ex As Exception
                addError(InfoLabel & "- setting Grid from Historical list|" & ex.Message)
            End Try

            Return isOk
        End Function
#End Region

    End Class

End Module
