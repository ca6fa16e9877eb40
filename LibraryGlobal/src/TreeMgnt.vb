Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO

''' <summary>
''' Helpers for Windows Forms TreeView work: drag-and-drop handlers that move a node under the node
''' under the cursor, searches of a node's descendants by label, number, date, icon key or tag, and
''' node creation, copying and sorting. It also scans directories into nodes and saves or loads a
''' whole tree in binary form. The drag handlers cooperate through TreeView.SelectedNode: DragOver
''' selects the node under the cursor and DragDrop later reads it as the drop target. New nodes go
''' through the private AddTreeNode, which assigns icon keys from the constants below.
''' ExploreTheDirGetInfo appends file statistics to the module-level top* collections, which persist
''' between calls until InitTopFileList clears them.
''' </summary>
Public Module TreeMgnt

    ''' <summary>
    ''' Prefix put in front of every log and error message raised from this module, so those entries
    ''' can be traced back here.
    ''' </summary>
    Private InfoLabel As String = "TreeMgnt"

    ''' <summary>
    ''' Image keys given by the private AddTreeNode when no explicit icon is passed; ExploreTheDir
    ''' also uses the folder keys to tell an empty directory from one with children. They must match
    ''' keys in the ImageList attached to the TreeView for the icons to show.
    ''' </summary>
    Public Const cIcoRoot As String = "Root"
    Public Const cIcoFile As String = "File"
    Public Const cIcoFolder As String = "Folder"
    Public Const cIcoFolderEmpty As String = "FolderEmpty"

    ''' <summary>
    ''' Read after each entry by ExploreTheDir and ExploreTheDirGetInfo; when True the current
    ''' folder's loop logs a stop message and ends.
    ''' </summary>
    Private treeStopProcess As Boolean

    ''' <summary>
    ''' Shared accumulators filled by ExploreTheDirGetInfo over a whole recursive scan. File items
    ''' are strings 'path]|[time]|[length' and directory items 'path]|[count', all using the ]|[
    ''' separator. They keep growing across scans until InitTopFileList clears them.
    ''' </summary>
    Public topFileOld_Create As New Collection
    Public topFileOld_Change As New Collection
    Public topFileOld_Access As New Collection
    Public topDirNumFile As New Collection
    Public topDirNumDir As New Collection
    ''' <summary>
    ''' Maps a file extension to 'ext]|[quantity]|[total bytes', rewritten each time another file
    ''' with that extension is seen.
    ''' </summary>
    Public topTypeBySize As New Dictionary(Of String, String)
    Public topFileBySize As New Collection

    ''' <summary>
    ''' Chooses how the SearchNodeChild overloads compare a node's Text with the search value: as
    ''' strings, as whole numbers through CInt, or as dates through CDate. The Less and More
    ''' variants match when the node's value is below or above the search value, e.g.
    ''' DecimalCompareLess with '10' matches a node labelled '7'.
    ''' </summary>
    Public Enum CompareType
        StringCompare
        DecimalCompare
        DecimalCompareLess
        DecimalCompareMore
        DateCompare
        DateCompareLess
        DateCompareMore
    End Enum

    ''' <summary>
    ''' Default icon choice for the private AddTreeNode, used only when no explicit image key is
    ''' passed. iconVol has no branch there, so a node created with it and no explicit key keeps the
    ''' TreeNode's default keys.
    ''' </summary>
    Public Enum IconType
        iconRoot = 0
        iconFolder = 1
        iconFolderEmpty = 2
        iconFile = 3
        iconVol = 4
    End Enum

    ''' <summary>
    ''' Handler for a TreeView's DragDrop event. The target is not taken from the cursor position
    ''' but from myTreeView.SelectedNode, which TreeNodeDragOver keeps on the hovered node, so both
    ''' handlers must be wired to the same TreeView. sourceIcon and targetIcon, when given, list the
    ''' SelectedImageKey values allowed for the dragged node and for the target. With
    ''' acceptDoubleText False a drop is refused when the target already has a direct child with the
    ''' same text, ignoring case. Returns True only after the node was moved.
    ''' </summary>
    Public Function TreeNodeDragDrop(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.DragEventArgs, _
                            Optional ByVal sourceIcon() As String = Nothing, _
                            Optional ByVal targetIcon() As String = Nothing, _
                            Optional ByVal acceptDoubleText As Boolean = False, _
                            Optional sortDestination As Boolean = True) As Boolean

        Dim bTreeNodeDragDrop As Boolean = False

        Dim nodeObj As TreeNode
        Dim myTreeView As TreeView
        Dim nodeTarget As TreeNode

        Try

            If sender Is Nothing Or e Is Nothing Then GoTo exitProc
            ' The format name is the full type name under which a TreeNode passed to DoDragDrop is
            ' stored; any other payload, such as dragged files, ends the handler with False.
            If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then GoTo exitProc

            Call LogEventManagement.WriteTheLog(InfoLabel & "- Tree Node Drag'n Drop...", LogEventManagement.TypeOfLog.LogDefault, False, False)

            myTreeView = sender
            If myTreeView Is Nothing Then GoTo exitProc
            nodeObj = e.Data.GetData("System.Windows.Forms.TreeNode")
            If nodeObj Is Nothing Then GoTo exitProc
            ' The cursor never left the dragged node, so the target would be the node itself and
            ' nothing is moved.
            If nodeObj Is myTreeView.SelectedNode Then GoTo exitProc

            'a Is in the list? (do not move, default Ok)
            If Not sourceIcon Is Nothing Then
                If Not ListMgnt.ListContainsString(sourceIcon, nodeObj.SelectedImageKey) Then
                    Call LogEventManagement.WriteTheLog(InfoLabel & "- Node source is not authorized to move: " & nodeObj.SelectedImageKey, LogEventManagement.TypeOfLog.LogDefault, False, False)
                    GoTo exitProc
                End If
            End If

            nodeTarget = myTreeView.SelectedNode  'must be on the parent node ! (not an Null=Root node) in other case, the searchCollection is allways found !
            ' Over empty space TreeNodeDragOver sets SelectedNode to Nothing, so such a drop ends
            ' here without a move.
            If nodeTarget Is Nothing Then GoTo exitProc
            'from a node to a group is acceptable? (accept move, default Yes)
            If Not targetIcon Is Nothing Then
                If Not ListMgnt.ListContainsString(targetIcon, nodeTarget.SelectedImageKey) Then
                    Call LogEventManagement.WriteTheLog(InfoLabel & "- Node destination is not authorized to move: " & nodeTarget.SelectedImageKey, LogEventManagement.TypeOfLog.LogDefault, False, False)
                    GoTo exitProc
                End If
            End If

            'exist in the parent node ?
            If Not acceptDoubleText Then
                ' This call resolves to the TreeNode-returning overload: non-recursive and
                ' case-insensitive, so only direct children of the target are checked, and a child
                ' 'Docs' blocks dropping a node 'DOCS'.
                If SearchNodeChild(nodeObj.Text, nodeTarget, False, True, CompareType.StringCompare) Is Nothing Then
                Else
                    Call LogEventManagement.WriteTheLog(InfoLabel & "- Node destination is already exist with same label: " & nodeObj.Text, LogEventManagement.TypeOfLog.LogDefault, False, False)
                    GoTo exitProc
                End If
            End If

            ' The dragged node still belongs to its old parent, so it is detached first and then
            ' added under the target; its whole subtree travels with it.
            nodeObj.Remove()
            If nodeTarget Is Nothing Then
                myTreeView.Nodes.Add(nodeObj)
            Else
                nodeTarget.Nodes.Add(nodeObj)
            End If
            ' Expands the ancestors so the moved node can be seen, then makes it the selection.
            nodeObj.EnsureVisible()
            myTreeView.SelectedNode = nodeObj
            ' The parent is now nodeTarget; SortRootNode reorders that node's direct children by
            ' Text.
            If sortDestination Then Call SortRootNode(nodeObj.Parent, SortOrder.Ascending)


            bTreeNodeDragDrop = True

        Catch ex As Exception

            ' Any exception is logged and the method returns False instead of letting it reach the
            ' event caller.
            Call ErrorListMgnt.addError(InfoLabel & "- draging drop operation failed." & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return bTreeNodeDragDrop

    End Function

    ''' <summary>
    ''' Handler for a TreeView's DragEnter event. It grants Move for a TreeNode payload whose
    ''' SelectedImageKey is in sourceIcon, or for any TreeNode when sourceIcon is Nothing. It sets
    ''' None otherwise, so files and refused nodes get the no-drop cursor.
    ''' </summary>
    Public Sub TreeNodeDragEnter(ByRef sender As Object, _
                                ByRef e As System.Windows.Forms.DragEventArgs, _
                                Optional ByVal sourceIcon() As String = Nothing)

        Dim nodeObj As TreeNode

        Try

            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then

                nodeObj = e.Data.GetData("System.Windows.Forms.TreeNode")
                'a Is in the list? (do not move, default Ok)
                If Not nodeObj Is Nothing And Not sourceIcon Is Nothing Then
                    If Not ListMgnt.ListContainsString(sourceIcon, nodeObj.SelectedImageKey) Then
                        e.Effect = DragDropEffects.None
                        Exit Sub
                    End If
                End If
                e.Effect = DragDropEffects.Move

            Else

                e.Effect = DragDropEffects.None

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- draging enter operation failed." & "|" & ex.Message, False, False)

        End Try

    End Sub

    ''' <summary>
    ''' Handler for a TreeView's DragOver event, called repeatedly while the cursor moves. It finds
    ''' the node under the cursor and selects it so TreeNodeDragDrop knows the target. Move is
    ''' granted unless that node's icon is not listed in targetIcon, or the node is the dragged node
    ''' or one of its descendants. Returns True only when Move was granted.
    ''' </summary>
    Public Function TreeNodeDragOver(ByRef sender As Object, _
                            ByRef e As System.Windows.Forms.DragEventArgs, _
                            Optional ByVal targetIcon() As String = Nothing, _
                            Optional ByVal acceptDoubleText As Boolean = False) As Boolean

        Dim bTreeNodeDragOver As Boolean = False

        Dim iLocaliz As Point
        Dim targetNode As TreeNode
        Dim myTreeView As TreeView
        Dim nodeTarget As TreeNode

        Try

            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then

                myTreeView = sender
                ' e.X and e.Y are screen coordinates; PointToClient converts them into the
                ' TreeView's client space that GetNodeAt expects. GetNodeAt returns Nothing over
                ' empty space.
                iLocaliz = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
                targetNode = myTreeView.GetNodeAt(iLocaliz)

                'acceptable node ?
                If Not targetIcon Is Nothing And Not targetNode Is Nothing Then
                    If Not ListMgnt.ListContainsString(targetIcon, targetNode.SelectedImageKey) Then
                        e.Effect = DragDropEffects.None
                        GoTo exitProc
                    End If
                End If

                ' Selecting the hovered node is what makes it the drop target and moves the
                ' highlight with the cursor; over empty space SelectedNode becomes Nothing.
                If Not myTreeView.SelectedNode Is targetNode Then

                    'won't allow drop parent node in one of his followers
                    nodeTarget = targetNode
                    myTreeView.SelectedNode = targetNode

                End If

                Dim nodeObj As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")

                ' Walks from the hovered node up to the root. Meeting the dragged node means the
                ' cursor is on it or inside its own subtree, which cannot be its new parent, so
                ' the drop is refused. Example: dragging A over A/B/C visits C, then B, then stops
                ' at A.
                Do While Not targetNode Is Nothing

                    If targetNode Is nodeObj Then
                        e.Effect = DragDropEffects.None
                        GoTo exitProc
                    End If

                    targetNode = targetNode.Parent

                Loop

                e.Effect = DragDropEffects.Move
                bTreeNodeDragOver = True

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- draging over operation failed." & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return bTreeNodeDragOver

    End Function

    ''' <summary>
    ''' Counts every descendant of mainNode, but not mainNode itself, whose SelectedImageKey sits at
    ''' position theIndex or later in IndexList. A key missing from the list gives IndexOfKey -1
    ''' and, since theIndex must be above 0, such a node never counts. Example: with keys Root,
    ''' Folder, File at positions 0, 1 and 2 and theIndex 1, every Folder and File node below
    ''' mainNode is counted. theIndex 0 or less, or a null argument, returns 0.
    ''' </summary>
    Public Function CountChildNodesIndex(ByVal mainNode As TreeNode, ByVal theIndex As Integer, ByVal IndexList As ImageList) As Integer

        Dim nrChildNode As Integer = 0
        Dim nodeChild As TreeNode
        Dim itCount As Integer

        Try

            If Not mainNode Is Nothing And Not IndexList Is Nothing And theIndex > 0 Then

                For Each nodeChild In mainNode.Nodes

                    If theIndex <= IndexList.Images.IndexOfKey(nodeChild.SelectedImageKey) Then nrChildNode += 1
                    ' Each child's own subtree count is added, so the whole depth below mainNode
                    ' is covered.
                    itCount = CountChildNodesIndex(nodeChild, theIndex, IndexList)
                    nrChildNode += itCount

                Next

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- counting index Node operation failed: " & theIndex & "|" & ex.Message, False, False)

        End Try

        Return nrChildNode

    End Function

    ''' <summary>
    ''' Counts all descendants of mainNode whose ImageKey equals theImage, ignoring case. This reads
    ''' ImageKey, while CountChildNodesIndex reads SelectedImageKey. A null mainNode returns 0.
    ''' </summary>
    Public Function CountChildNodes(ByVal mainNode As TreeNode, ByVal theImage As String) As Integer

        Dim nrChildNode As Integer = 0
        Dim nodeChild As TreeNode
        Dim itCount As Integer

        Try

            If Not mainNode Is Nothing Then

                For Each nodeChild In mainNode.Nodes

                    If UCase(nodeChild.ImageKey) = UCase(theImage) Then nrChildNode += 1
                    itCount = CountChildNodes(nodeChild, theImage)
                    nrChildNode += itCount

                Next

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- counting Node operation failed: " & theImage & "|" & ex.Message, False, False)

        End Try

        Return nrChildNode

    End Function

    ''' <summary>
    ''' Depth-first test for any checked node below theNode, stopping at the first one found;
    ''' theNode itself is not tested. A null theNode raises inside the Try, is logged, and gives
    ''' False.
    ''' </summary>
    Public Function HasCheckedChildNodes(ByVal theNode As TreeNode) As Boolean

        Dim bHasCheckedChildNodes As Boolean = False
        Dim nodChild As TreeNode

        Try

            If theNode.Nodes.Count > 0 Then

                For Each nodChild In theNode.Nodes

                    If nodChild.Checked Then
                        bHasCheckedChildNodes = True
                        GoTo exitProc
                    End If

                    If HasCheckedChildNodes(nodChild) Then
                        bHasCheckedChildNodes = True
                        GoTo exitProc
                    End If

                Next

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- searching is Node checked operation failed." & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return bHasCheckedChildNodes

    End Function

    ''' <summary>
    ''' Builds a TreeSearchForm with True as its second constructor argument and disposes it at once
    ''' without showing it, so the only work done is whatever that constructor performs. Returns
    ''' True once the form was built and disposed; an exception is logged and gives False.
    ''' </summary>
    Public Function LoadFormLabelsTreeView(Optional ByVal traceActivity As Boolean = False) As Boolean

        Dim bLoadFormLabelsTreeView As Boolean = False
        Dim frmSearchTree As TreeSearchForm

        Try

            frmSearchTree = New TreeSearchForm(traceActivity, True)
            If Not frmSearchTree Is Nothing Then
                frmSearchTree.Dispose() 'close the Tree form ?
                frmSearchTree = Nothing
                bLoadFormLabelsTreeView = True
            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- force loading Labels & Tips operation failed." & "|" & ex.Message, True, False)

        End Try

        Return bLoadFormLabelsTreeView

    End Function

    ''' <summary>
    ''' Asks for a search value through TreeSearchForm and returns the matching node below mainNode.
    ''' It returns Nothing when nothing matches, the dialog is cancelled or mainNode is Nothing.
    ''' displayDialog False skips showing the form and searches with defaultValue and the form's
    ''' initial option states. In list mode all matches are gathered and, when several exist, the
    ''' user picks one by its 'FullPath =&gt; Text' label; otherwise the first match in depth-first
    ''' order is returned.
    ''' </summary>
    Public Function SearchNodeDialog(ByVal mainNode As TreeNode, _
                    Optional ByVal defaultValue As String = Nothing, _
                    Optional ByVal allowEdit As Boolean = True, _
                    Optional ByVal onlyThisIcon As String = Nothing, _
                    Optional ByVal displayDialog As Boolean = True, _
                    Optional ByVal comparisonType As TreeMgnt.CompareType = CompareType.StringCompare) As TreeNode

        Dim nodChild As TreeNode = Nothing
        Dim searchForm As TreeSearchForm = Nothing
        Dim searchList As Collection

        Try

            If mainNode Is Nothing Then GoTo exitProc

            searchForm = New TreeSearchForm(False, False)
            If Not searchForm Is Nothing Then

                searchForm.TextInfo.Text = defaultValue
                ' allowEdit only takes effect when a default value is given; with an empty
                ' defaultValue these controls keep their initial state.
                If Len(defaultValue) > 0 Then
                    searchForm.LabelInfo.Visible = allowEdit
                    searchForm.TextInfo.Enabled = allowEdit
                    searchForm.CheckOptionCase.Enabled = allowEdit
                End If

                ' The form is disposed in the Finally block even when this GoTo leaves the Try.
                If displayDialog Then If searchForm.ShowDialog() <> Windows.Forms.DialogResult.OK Then GoTo exitProc
                If searchForm.CheckOptionList.Checked Then

                    searchList = New Collection
                    ' The case checkbox is inverted into upperCompare, so checked means exact-case
                    ' comparison. onlyThisIcon filters only in this list mode; the single-result
                    ' search below takes no icon filter.
                    If SearchNodeChild(searchForm.TextInfo.Text, mainNode, searchList, searchForm.RadioChoiceAllTree.Checked, Not searchForm.CheckOptionCase.Checked, onlyThisIcon, comparisonType) Then

                        Select Case searchList.Count

                            Case 1 : nodChild = searchList(1)
                            Case Is > 1

                                Dim lblList As Collection
                                Dim myReturn As String
                                Dim foundNode As TreeNode

                                'display the list & pick-up only one Node 
                                lblList = New Collection
                                For Each foundNode In searchList
                                    lblList.Add(foundNode.FullPath & " => " & foundNode.Text)
                                Next

                                ' The chosen label is matched back to a node by string equality,
                                ' so two found nodes with identical FullPath and Text resolve to
                                ' the first one in search order. An empty answer leaves the result
                                ' Nothing.
                                myReturn = DialogMgnt.DialogList(Nothing, lblList, Nothing, Nothing, ComboBoxStyle.DropDown, Nothing)
                                If Len(myReturn) > 0 Then
                                    For Each foundNode In searchList
                                        If myReturn = foundNode.FullPath & " => " & foundNode.Text Then
                                            nodChild = foundNode : Exit For
                                        End If
                                    Next
                                End If

                                lblList = Nothing

                        End Select

                    End If

                    searchList = Nothing

                Else

                    ' Resolves to the TreeNode-returning overload: first match in depth-first
                    ' order, searching the whole subtree only when the whole-tree radio button is
                    ' checked.
                    nodChild = SearchNodeChild(searchForm.TextInfo.Text, mainNode, searchForm.RadioChoiceAllTree.Checked, Not searchForm.CheckOptionCase.Checked, comparisonType)

                End If

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- searching Node label operation failed: " & defaultValue & "|" & ex.Message, False, False)

        Finally

            If Not searchForm Is Nothing Then searchForm.Dispose() : searchForm = Nothing

        End Try

exitProc:
        Return nodChild

    End Function

    ''' <summary>
    ''' Collects matching nodes below mainNode into theList and returns True if at least one match
    ''' was added at any depth. Without recursiveSearch only direct children are tested and the scan
    ''' stops at the first match. With it every match is collected in pre-order, a child and then
    ''' its subtree. Children whose SelectedImageKey differs from a non-empty onlyThisIcon are
    ''' skipped.
    ''' </summary>
    Public Function SearchNodeChild(ByVal theLabel As String, _
                                    ByVal mainNode As TreeNode, _
                                    ByRef theList As Collection, _
                                    Optional ByVal recursiveSearch As Boolean = False, _
                                    Optional ByVal upperCompare As Boolean = True, _
                                    Optional ByVal onlyThisIcon As String = Nothing, _
                                    Optional ByVal comparisonType As TreeMgnt.CompareType = CompareType.StringCompare) As Boolean

        Dim bSearchNodeChild As Boolean = False
        Dim nodChild As TreeNode

        Try

            If mainNode Is Nothing Then GoTo exitProc

            ' theList is ByRef, so a collection created here reaches the caller; recursive calls
            ' pass the same collection down and every level appends to it.
            If theList Is Nothing Then theList = New Collection

            For Each nodChild In mainNode.Nodes

                Dim bSelect As Boolean = False

                ' Continue For also skips the recursion further down, so a filtered-out node hides
                ' its whole subtree from the search.
                If Len(onlyThisIcon) > 0 Then
                    If nodChild.SelectedImageKey <> onlyThisIcon Then Continue For
                End If

                Select Case comparisonType
                        
                    Case CompareType.StringCompare

                        If upperCompare Then
                            If UCase(nodChild.Text) = UCase(theLabel) Then bSelect = True
                        Else
                            If nodChild.Text = theLabel Then bSelect = True
                        End If

                    Case CompareType.DecimalCompare

                        ' Numeric modes convert with CInt, which rounds halves to even, so '2.5'
                        ' compares as 2 and '3.5' as 4. A value beyond the Integer range throws;
                        ' the Catch logs it and ends this level's scan with the matches found so
                        ' far. Non-numeric texts never match.
                        If IsNumeric(nodChild.Text) And IsNumeric(theLabel) Then
                            If CInt(nodChild.Text) = CInt(theLabel) Then bSelect = True
                        End If

                    Case CompareType.DecimalCompareLess

                        If IsNumeric(nodChild.Text) And IsNumeric(theLabel) Then
                            If CInt(nodChild.Text) < CInt(theLabel) Then bSelect = True
                        End If

                    Case CompareType.DecimalCompareMore

                        If IsNumeric(nodChild.Text) And IsNumeric(theLabel) Then
                            If CInt(nodChild.Text) > CInt(theLabel) Then bSelect = True
                        End If

                    Case CompareType.DateCompare

                        ' Date modes parse with IsDate and CDate under the current culture, so
                        ' labels whose day and month order is ambiguous are read according to the
                        ' regional settings.
                        If IsDate(nodChild.Text) And IsDate(theLabel) Then
                            If CDate(nodChild.Text) = CDate(theLabel) Then bSelect = True
                        End If

                    Case CompareType.DateCompareLess

                        If IsDate(nodChild.Text) And IsDate(theLabel) Then
                            If CDate(nodChild.Text) < CDate(theLabel) Then bSelect = True
                        End If

                    Case CompareType.DateCompareMore

                        If IsDate(nodChild.Text) And IsDate(theLabel) Then
                            If CDate(nodChild.Text) > CDate(theLabel) Then bSelect = True
                        End If

                End Select

                If bSelect Then
                    bSearchNodeChild = True
                    theList.Add(nodChild)
                End If

                ' Without recursion the scan ends at the first match, so this call adds at most
                ' one node to theList.
                If Not recursiveSearch And bSearchNodeChild Then GoTo exitProc

                If recursiveSearch And nodChild.Nodes.Count > 0 Then
                    If SearchNodeChild(theLabel, nodChild, theList, recursiveSearch, upperCompare, onlyThisIcon, comparisonType) Then bSearchNodeChild = True
                End If

            Next

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- finding all text node operation failed: " & theLabel & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return bSearchNodeChild

    End Function

    ''' <summary>
    ''' Returns the first node below mainNode whose Text matches theLabel under comparisonType, or
    ''' Nothing. Without recursiveSearch only direct children are tested. With it each child is
    ''' tested and then its subtree is searched before the next sibling, giving pre-order. Example:
    ''' searching 'b' recursively where child 'a' has a child 'b' and a later sibling is 'B' finds
    ''' the child of 'a' first. The default is case-insensitive string equality.
    ''' </summary>
    Public Function SearchNodeChild(ByVal theLabel As String, ByVal mainNode As TreeNode, _
                                        Optional ByVal recursiveSearch As Boolean = False, _
                                        Optional ByVal upperCompare As Boolean = True, _
                                        Optional ByVal comparisonType As TreeMgnt.CompareType = CompareType.StringCompare) As TreeNode

        Dim myResult As TreeNode = Nothing
        Dim nodChild As TreeNode

        Try

            If mainNode Is Nothing Then GoTo exitProc

            For Each nodChild In mainNode.Nodes

                Select Case comparisonType

                    Case CompareType.StringCompare

                        If upperCompare Then
                            If UCase(nodChild.Text) = UCase(theLabel) Then myResult = nodChild : GoTo exitProc
                        Else
                            If nodChild.Text = theLabel Then myResult = nodChild : GoTo exitProc
                        End If

                    Case CompareType.DecimalCompare

                        If IsNumeric(nodChild.Text) And IsNumeric(theLabel) Then
                            If CInt(nodChild.Text) = CInt(theLabel) Then myResult = nodChild : GoTo exitProc
                        End If

                    Case CompareType.DecimalCompareLess

                        If IsNumeric(nodChild.Text) And IsNumeric(theLabel) Then
                            If CInt(nodChild.Text) < CInt(theLabel) Then myResult = nodChild : GoTo exitProc
                        End If

                    Case CompareType.DecimalCompareMore

                        If IsNumeric(nodChild.Text) And IsNumeric(theLabel) Then
                            If CInt(nodChild.Text) > CInt(theLabel) Then myResult = nodChild : GoTo exitProc
                        End If

                    Case CompareType.DateCompare

                        If IsDate(nodChild.Text) And IsDate(theLabel) Then
                            If CDate(nodChild.Text) = CDate(theLabel) Then myResult = nodChild : GoTo exitProc
                        End If

                    Case CompareType.DateCompareLess

                        If IsDate(nodChild.Text) And IsDate(theLabel) Then
                            If CDate(nodChild.Text) < CDate(theLabel) Then myResult = nodChild : GoTo exitProc
                        End If

                    Case CompareType.DateCompareMore

                        If IsDate(nodChild.Text) And IsDate(theLabel) Then
                            If CDate(nodChild.Text) > CDate(theLabel) Then myResult = nodChild : GoTo exitProc
                        End If

                End Select

                If Not recursiveSearch And Not myResult Is Nothing Then GoTo exitProc

                If recursiveSearch Then
                    ' myResult is still Nothing at this point, so overwriting it with the
                    ' subtree's result loses nothing; a non-null result ends the search.
                    myResult = SearchNodeChild(theLabel, nodChild, recursiveSearch, upperCompare, comparisonType)
                    If Not myResult Is Nothing Then GoTo exitProc
                End If

            Next

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- finding text node operation failed: " & theLabel & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return myResult

    End Function

    ''' <summary>
    ''' Returns True when some node below mainNode has Text matching theNode.Text under
    ''' comparisonType. With compareIndex the match must also have the same Index, its position
    ''' among its own siblings. Nodes are never compared by identity, so any other node with the
    ''' same text, and the same position when compareIndex is set, counts. Defaults differ from the
    ''' label overloads: recursive and case-sensitive. NodeSorter calls this form with its defaults.
    ''' </summary>
    Public Function SearchNodeChild(ByVal theNode As TreeNode, ByVal mainNode As TreeNode, _
                                Optional ByVal recursiveSearch As Boolean = True, _
                                Optional ByVal compareIndex As Boolean = False, _
                                Optional ByVal upperCompare As Boolean = False, _
                                Optional ByVal comparisonType As TreeMgnt.CompareType = CompareType.StringCompare) As Boolean

        Dim bSearchNodeChild As Boolean = False
        Dim nodChild As TreeNode

        Try

            If mainNode Is Nothing Or theNode Is Nothing Then GoTo exitProc

            For Each nodChild In mainNode.Nodes

                Select Case comparisonType

                    Case CompareType.StringCompare

                        If upperCompare Then
                            If UCase(nodChild.Text) = UCase(theNode.Text) Then
                                If compareIndex Then
                                    If nodChild.Index = theNode.Index Then bSearchNodeChild = True
                                Else
                                    bSearchNodeChild = True
                                End If
                            End If
                        Else
                            If nodChild.Text = theNode.Text Then
                                If compareIndex Then
                                    If nodChild.Index = theNode.Index Then bSearchNodeChild = True
                                Else
                                    bSearchNodeChild = True
                                End If
                            End If
                        End If

                    Case CompareType.DecimalCompare

                        If IsNumeric(nodChild.Text) And IsNumeric(theNode.Text) Then
                            If CInt(nodChild.Text) = CInt(theNode.Text) Then
                                If compareIndex Then
                                    If nodChild.Index = theNode.Index Then bSearchNodeChild = True
                                Else
                                    bSearchNodeChild = True
                                End If
                            End If
                        End If

                    Case CompareType.DecimalCompareLess

                        If IsNumeric(nodChild.Text) And IsNumeric(theNode.Text) Then
                            If CInt(nodChild.Text) < CInt(theNode.Text) Then
                                If compareIndex Then
                                    If nodChild.Index = theNode.Index Then bSearchNodeChild = True
                                Else
                                    bSearchNodeChild = True
                                End If
                            End If
                        End If

                    Case CompareType.DecimalCompareMore

                        If IsNumeric(nodChild.Text) And IsNumeric(theNode.Text) Then
                            If CInt(nodChild.Text) > CInt(theNode.Text) Then
                                If compareIndex Then
                                    If nodChild.Index = theNode.Index Then bSearchNodeChild = True
                                Else
                                    bSearchNodeChild = True
                                End If
                            End If
                        End If

                    Case CompareType.DateCompare

                        If IsDate(nodChild.Text) And IsDate(theNode.Text) Then
                            If CDate(nodChild.Text) = CDate(theNode.Text) Then
                                If compareIndex Then
                                    If nodChild.Index = theNode.Index Then bSearchNodeChild = True
                                Else
                                    bSearchNodeChild = True
                                End If
                            End If
                        End If

                    Case CompareType.DateCompareLess

                        If IsDate(nodChild.Text) And IsDate(theNode.Text) Then
                            If CDate(nodChild.Text) < CDate(theNode.Text) Then
                                If compareIndex Then
                                    If nodChild.Index = theNode.Index Then bSearchNodeChild = True
                                Else
                                    bSearchNodeChild = True
                                End If
                            End If
                        End If

                    Case CompareType.DateCompareMore

                        If IsDate(nodChild.Text) And IsDate(theNode.Text) Then
                            If CDate(nodChild.Text) > CDate(theNode.Text) Then
                                If compareIndex Then
                                    If nodChild.Index = theNode.Index Then bSearchNodeChild = True
                                Else
                                    bSearchNodeChild = True
                                End If
                            End If
                        End If

                End Select

                ' Stops at the first hit; otherwise the child's subtree is searched before the
                ' loop moves to the next sibling.
                If bSearchNodeChild Then GoTo exitProc
                    
                If recursiveSearch Then
                    bSearchNodeChild = SearchNodeChild(theNode, nodChild, recursiveSearch, compareIndex, upperCompare, comparisonType)
                    If bSearchNodeChild Then GoTo exitProc
                End If

            Next

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- checking node exist operation failed." & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return bSearchNodeChild

    End Function

    ''' <summary>
    ''' Returns True when some node below mainNode, other than exceptNode itself, has Text matching
    ''' theLabel; exceptNode is compared by reference. Example: with children 'a' and 'b' and
    ''' exceptNode the 'a' node, searching 'a' gives False, but a second 'a' anywhere in the subtree
    ''' gives True. Recursive and case-sensitive by default. A Nothing exceptNode returns False
    ''' without searching.
    ''' </summary>
    Public Function SearchNodeChild(ByVal theLabel As String, ByVal mainNode As TreeNode, ByVal exceptNode As TreeNode, _
                                    Optional ByVal recursiveSearch As Boolean = True, _
                                    Optional ByVal upperCompare As Boolean = False, _
                                    Optional ByVal comparisonType As TreeMgnt.CompareType = CompareType.StringCompare) As Boolean

        Dim bSearchNodeChild As Boolean = False
        Dim nodChild As TreeNode

        Try

            If mainNode Is Nothing Or exceptNode Is Nothing Then GoTo exitProc

            For Each nodChild In mainNode.Nodes

                Select Case comparisonType

                    Case CompareType.StringCompare

                        If upperCompare Then
                            If UCase(nodChild.Text) = UCase(theLabel) Then
                                If nodChild IsNot exceptNode Then bSearchNodeChild = True
                            End If
                        Else
                            If nodChild.Text = theLabel Then
                                If nodChild IsNot exceptNode Then bSearchNodeChild = True
                            End If
                        End If

                    Case CompareType.DecimalCompare

                        If IsNumeric(nodChild.Text) And IsNumeric(theLabel) Then
                            If CInt(nodChild.Text) = CInt(theLabel) Then
                                If nodChild IsNot exceptNode Then bSearchNodeChild = True
                            End If
                        End If

                    Case CompareType.DecimalCompareLess

                        If IsNumeric(nodChild.Text) And IsNumeric(theLabel) Then
                            If CInt(nodChild.Text) < CInt(theLabel) Then
                                If nodChild IsNot exceptNode Then bSearchNodeChild = True
                            End If
                        End If

                    Case CompareType.DecimalCompareMore

                        If IsNumeric(nodChild.Text) And IsNumeric(theLabel) Then
                            If CInt(nodChild.Text) > CInt(theLabel) Then
                                If nodChild IsNot exceptNode Then bSearchNodeChild = True
                            End If
                        End If

                    Case CompareType.DateCompare

                        If IsDate(nodChild.Text) And IsDate(theLabel) Then
                            If CDate(nodChild.Text) = CDate(theLabel) Then
                                If nodChild IsNot exceptNode Then bSearchNodeChild = True
                            End If
                        End If

                    Case CompareType.DateCompareLess

                        If IsDate(nodChild.Text) And IsDate(theLabel) Then
                            If CDate(nodChild.Text) < CDate(theLabel) Then
                                If nodChild IsNot exceptNode Then bSearchNodeChild = True
                            End If
                        End If

                    Case CompareType.DateCompareMore

                        If IsDate(nodChild.Text) And IsDate(theLabel) Then
                            If CDate(nodChild.Text) > CDate(theLabel) Then
                                If nodChild IsNot exceptNode Then bSearchNodeChild = True
                            End If
                        End If

                End Select

                If bSearchNodeChild Then GoTo exitProc

                If recursiveSearch Then
                    bSearchNodeChild = SearchNodeChild(theLabel, nodChild, exceptNode, recursiveSearch, upperCompare, comparisonType)
                    If bSearchNodeChild Then GoTo exitProc
                End If

            Next

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- searching node exist operation failed." & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return bSearchNodeChild

    End Function

    ''' <summary>
    ''' Returns the first node below mainNode whose ImageKey equals theImage, case-insensitive by
    ''' default. The search is pre-order when recursive and covers only direct children otherwise.
    ''' Returns Nothing when no node matches.
    ''' </summary>
    Public Function SearchNodeChildImage(ByVal theImage As String, ByVal mainNode As TreeNode, _
                                    Optional ByVal recursiveSearch As Boolean = False, _
                                    Optional ByVal upperCompare As Boolean = True) As TreeNode

        Dim myResult As TreeNode = Nothing
        Dim nodChild As TreeNode

        Try

            If mainNode Is Nothing Then GoTo exitProc

            For Each nodChild In mainNode.Nodes

                If upperCompare Then
                    If UCase(nodChild.ImageKey) = UCase(theImage) Then myResult = nodChild : GoTo exitProc
                Else
                    If nodChild.ImageKey = theImage Then myResult = nodChild : GoTo exitProc
                End If

                If recursiveSearch Then
                    ' The loop variable holds the subtree's result; Nothing simply lets the loop
                    ' go on to the next sibling.
                    nodChild = SearchNodeChildImage(theImage, nodChild, recursiveSearch, upperCompare)
                    If Not nodChild Is Nothing Then myResult = nodChild : GoTo exitProc
                End If

            Next

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- finding image node operation failed: " & theImage & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return myResult

    End Function

    ''' <summary>
    ''' Works like the image search but compares Tag.ToString() with theTag. Children with no Tag
    ''' are not compared, but their subtrees are still searched when recursive.
    ''' </summary>
    Public Function SearchNodeChildTag(ByVal theTag As String, ByVal mainNode As TreeNode, _
                                    Optional ByVal recursiveSearch As Boolean = False, _
                                    Optional ByVal upperCompare As Boolean = True) As TreeNode

        Dim myResult As TreeNode = Nothing
        Dim nodChild As TreeNode

        Try

            If mainNode Is Nothing Then GoTo exitProc

            For Each nodChild In mainNode.Nodes

                If Not nodChild.Tag Is Nothing Then

                    If upperCompare Then
                        If UCase(nodChild.Tag.ToString()) = UCase(theTag) Then myResult = nodChild : GoTo exitProc
                    Else
                        If nodChild.Tag.ToString() = theTag Then myResult = nodChild : GoTo exitProc
                    End If

                End If

                If recursiveSearch Then
                    nodChild = SearchNodeChildTag(theTag, nodChild, recursiveSearch, upperCompare)
                    If Not nodChild Is Nothing Then myResult = nodChild : GoTo exitProc
                End If

            Next

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- finding tag node operation failed: " & theTag & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return myResult

    End Function

    ''' <summary>
    ''' Compares one field of ]|[-separated tags: theTag.Tag is split and its field splitValue is
    ''' compared with the same field of each child's Tag. Example: reference tag 'a]|[b]|[c' with
    ''' splitValue 1 matches a child tagged 'x]|[B' when case is ignored. Returns the first match or
    ''' Nothing. A child without a Tag, or with too few fields, is skipped and its subtree is not
    ''' searched even when recursive.
    ''' </summary>
    Public Function SearchNodeChildTagSplit(ByVal theTag As TreeNode, ByVal mainNode As TreeNode, ByVal splitValue As Integer, _
                                    Optional ByVal recursiveSearch As Boolean = False, _
                                    Optional ByVal upperCompare As Boolean = True, _
                                    Optional ByVal separatorValue As String = "]|[") As TreeNode

        Dim myResult As TreeNode = Nothing
        Dim nodChild As TreeNode
        Dim mySelTag() As String

        Try

            If theTag Is Nothing Or mainNode Is Nothing Or splitValue < 0 Then GoTo exitProc
            If theTag.Tag Is Nothing Then GoTo exitProc

            mySelTag = Split(theTag.Tag.ToString, separatorValue)
            ' A negative splitValue, or one past the reference tag's last field, returns Nothing
            ' before any child is examined; 'a]|[b' has fields 0 and 1, so splitValue 2 stops
            ' here.
            If splitValue > mySelTag.Length - 1 Then GoTo exitProc

            For Each nodChild In mainNode.Nodes

                If Not nodChild.Tag Is Nothing Then

                    Dim childTag() As String = Split(nodChild.Tag.ToString, separatorValue)

                    If splitValue <= childTag.Length - 1 Then

                        If upperCompare Then
                            If UCase(childTag(splitValue)) = UCase(mySelTag(splitValue)) Then myResult = nodChild : GoTo exitProc
                        Else
                            If childTag(splitValue) = mySelTag(splitValue) Then myResult = nodChild : GoTo exitProc
                        End If

                        If recursiveSearch Then
                            nodChild = SearchNodeChildTagSplit(theTag, nodChild, splitValue, recursiveSearch, upperCompare, separatorValue)
                            If Not nodChild Is Nothing Then myResult = nodChild : GoTo exitProc
                        End If

                    End If

                End If

            Next

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- finding split tag value operation failed: " & splitValue & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return myResult

    End Function

    ''' <summary>
    ''' Reorders theRoot's direct children by Text. It copies them, removes them and adds the copies
    ''' back in sorted order. The nodes left in the tree are clones, so references held elsewhere to
    ''' the former children no longer point into the tree. Returns True when done; a null theRoot
    ''' raises inside the Try, is logged, and gives False.
    ''' </summary>
    Public Function SortRootNode(ByRef theRoot As TreeNode, _
                            Optional ByVal theSortOrder As SortOrder = SortOrder.Ascending) As Boolean

        Dim bSortRootNode As Boolean = False
        Dim rootClone As TreeNode
        Dim i As Integer
        Dim idxDest As Integer
        Dim strTabData() As String

        Try

            ' GetNodeCount(False) counts direct children only; with no children the array is empty
            ' and nothing is removed or added.
            ReDim strTabData(theRoot.GetNodeCount(False) - 1)  'alloc list from childs Node Count
            ' Clone copies theRoot together with its whole subtree, giving detached copies of the
            ' children to rebuild from after the originals are removed.
            rootClone = theRoot.Clone  'clone childs Node

            'fill the array
            For i = 0 To strTabData.Length - 1
                strTabData(i) = theRoot.Nodes(i).Text
            Next

            ' sort the array 
            If theSortOrder = SortOrder.Ascending Then

                ' Array.Sort on strings compares with the current culture, so children 'b', 'A',
                ' 'c' become 'A', 'b', 'c'. Any order other than Ascending, None included, sorts
                ' the same way and then reverses, giving 'c', 'b', 'A'.
                Array.Sort(strTabData)

            Else

                Array.Sort(strTabData)
                Array.Reverse(strTabData)

            End If

            'clear original 1st level Node to store them in order inside
            For idxDest = theRoot.GetNodeCount(False) - 1 To 0 Step -1
                ' Removing from the last index down keeps the remaining indexes valid while the
                ' collection shrinks.
                theRoot.Nodes(idxDest).Remove()
            Next

            'rebuild Node
            For idxDest = 0 To strTabData.Length - 1
                For i = 0 To rootClone.GetNodeCount(False) - 1
                    ' For each sorted label the first matching clone child not yet under theRoot
                    ' is added. The Parent test passes over a clone child already placed, so two
                    ' children labelled 'x' bring back two distinct nodes, each with its own
                    ' subtree.
                    If strTabData(idxDest) = rootClone.Nodes(i).Text And rootClone.Nodes(i).Parent IsNot theRoot Then
                        theRoot.Nodes.Add(rootClone.Nodes(i))
                        Exit For
                    End If
                Next
            Next

            bSortRootNode = True

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- sorting Node operation failed." & "|" & ex.Message, False, False)

        End Try

        Return bSortRootNode

    End Function

    ''' <summary>
    ''' Copies the first direct child of srcNode whose ImageKey matches theIcon, ignoring case, into
    ''' destRoot. It first removes destRoot's own first direct child with that key, so the copy
    ''' takes its place. The copy is a Clone including its subtree. Returns True only when srcNode
    ''' had such a child; an empty theIcon or a null node returns False with no change.
    ''' </summary>
    Public Function DuplicateFindTreeNode(ByRef destRoot As TreeNode, _
                                    ByVal srcNode As TreeNode, _
                                    ByVal theIcon As String) As Boolean

        Dim bDuplicateFindTreeNode As Boolean = False

        Try

            If destRoot Is Nothing Or srcNode Is Nothing Or Len(theIcon) <= 0 Then GoTo exitProc

            Dim nodChild As TreeNode = SearchNodeChildImage(theIcon, srcNode)
            If Not nodChild Is Nothing Then

                Dim nodOld As TreeNode = SearchNodeChildImage(theIcon, destRoot)
                If Not nodOld Is Nothing Then destRoot.Nodes.Remove(nodOld)

                destRoot.Nodes.Add(CType(nodChild.Clone, TreeNode))
                bDuplicateFindTreeNode = True
                GoTo exitProc

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- duplicating found node to other tree operation failed: " & theIcon & "|" & ex.Message, False, False)

        End Try

exitProc:

        Return bDuplicateFindTreeNode

    End Function

    ''' <summary>
    ''' Adds a clone of srcNode's first direct child with ImageKey theIcon to destRoot, but only
    ''' while destRoot has no direct child with that key, so repeated calls add it once. Returns
    ''' True whenever destRoot lacked the key, whether or not srcNode supplied a node, and False
    ''' when destRoot already had one.
    ''' </summary>
    Public Function DuplicateNotFindTreeNode(ByRef destRoot As TreeNode, _
                                    ByVal srcNode As TreeNode, _
                                    ByVal theIcon As String) As Boolean

        Dim bDuplicateNotFindTreeNode As Boolean = False

        Try

            If destRoot Is Nothing Or srcNode Is Nothing Or Len(theIcon) <= 0 Then GoTo exitProc

            Dim nodChild As TreeNode = SearchNodeChildImage(theIcon, destRoot)
            If nodChild Is Nothing Then

                nodChild = SearchNodeChildImage(theIcon, srcNode)
                If Not nodChild Is Nothing Then destRoot.Nodes.Add(CType(nodChild.Clone, TreeNode))

                bDuplicateNotFindTreeNode = True
                GoTo exitProc

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- duplicating not found node to other tree operation failed: " & theIcon & "|" & ex.Message, False, False)

        End Try

exitProc:

        Return bDuplicateNotFindTreeNode

    End Function

    ''' <summary>
    ''' Builds a copy of srcNode under destRoot through AddTreeNode rather than Clone. It copies
    ''' Text, Tag, the expanded state and ImageKey, which is used for both keys, then repeats for
    ''' each child when addSubNode is True. newIcon replaces both keys of the top copy only, since
    ''' the recursive call does not pass it on. The Tag is assigned rather than cloned, so source
    ''' and copy share the same object. A child that fails is logged and the loop goes on.
    ''' </summary>
    Public Function DuplicateTreeNode(ByRef destRoot As TreeNode, _
                                    ByVal srcNode As TreeNode, _
                                    Optional ByVal addSubNode As Boolean = True, _
                                    Optional ByVal newIcon As String = Nothing) As Boolean

        Dim bDuplicateTreeNode As Boolean = False

        Try

            If destRoot Is Nothing Or srcNode Is Nothing Then GoTo exitProc

            Dim nodChild As TreeNode = AddTreeNode(srcNode.Text, destRoot, srcNode.ImageKey)
            If Not nodChild Is Nothing Then

                nodChild.Tag = srcNode.Tag

                If Len(newIcon) > 0 Then
                    nodChild.ImageKey = newIcon
                    nodChild.SelectedImageKey = newIcon
                End If
                ' Collapse first and Expand only when the source is expanded, so the copy mirrors
                ' the source's expanded state.
                nodChild.Collapse()
                If srcNode.IsExpanded Then nodChild.Expand()

                'add child nodes
                If addSubNode Then
                    Dim nodSubSrc As TreeNode
                    For Each nodSubSrc In srcNode.Nodes
                        If Not DuplicateTreeNode(nodChild, nodSubSrc, addSubNode) Then
                            Call LogEventManagement.WriteTheLog("Unable to duplicate Node child: " & srcNode.Text & "/" & nodSubSrc.Text, LogEventManagement.TypeOfLog.LogDefault, False, False)
                        End If
                    Next
                End If

            End If

            bDuplicateTreeNode = True

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- duplicating node operation failed." & "|" & ex.Message, False, False)

        End Try

exitProc:

        Return bDuplicateTreeNode

    End Function

    ''' <summary>
    ''' Adds a heading node labelled mainLabel under mainNode, then one child per line of the
    ''' TextBox text, each trimmed. mainIcon and textIcon serve as both image keys. Lines are split
    ''' on CR+LF, so 'a' CR LF 'b' gives children 'a' and 'b', and blank lines become children with
    ''' empty text. Returns the heading node, or mainNode unchanged when the text is blank or either
    ''' argument is Nothing.
    ''' </summary>
    Public Function AddTreeNodeTextBox(ByVal theTextBox As TextBox, ByVal mainNode As TreeNode, _
                                                    ByVal mainIcon As String, ByVal textIcon As String, _
                                                    Optional ByVal mainLabel As String = "Note", _
                                                    Optional ByVal theTag As String = Nothing) As TreeNode

        Dim myResult As TreeNode = mainNode
        Dim nodChild As TreeNode

        Try

            ' Both null tests run before AndAlso, which then keeps theTextBox.Text from being read
            ' when either object is missing; text made only of spaces counts as blank.
            If Not theTextBox Is Nothing And Not mainNode Is Nothing AndAlso Len(theTextBox.Text.Trim) > 0 Then

                nodChild = AddTreeNode(mainLabel, mainNode, IconType.iconFolder, mainIcon, mainIcon)
                If Not nodChild Is Nothing Then

                    Dim tabData() As String
                    Dim i As Integer
                    Dim strLine As String

                    'add Notes into the sub-Node
                    tabData = Split(theTextBox.Text, vbCrLf)
                    For i = 0 To tabData.Length - 1
                        strLine = tabData(i)
                        Call AddTreeNode(Trim(strLine), nodChild, IconType.iconFolder, textIcon, textIcon)
                    Next

                    ' Only the heading node carries theTag; the line nodes are created without
                    ' one.
                    nodChild.Tag = theTag
                    myResult = nodChild

                End If

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- adding TextBox operation failed." & "|" & ex.Message, False, False)

        End Try

        Return myResult

    End Function

    ''' <summary>
    ''' Public entry point for adding a child under mainNode with explicit image keys; an empty
    ''' selIcon means the selected image uses smallIcon too. It forwards to the private overload,
    ''' passing an IconType so that overload is chosen. The IconType only matters when smallIcon is
    ''' empty, and then the folder keys are used. Returns the new node, or Nothing for a null
    ''' mainNode.
    ''' </summary>
    Public Function AddTreeNode(ByVal theLabel As String, ByVal mainNode As TreeNode, _
                                    ByVal smallIcon As String, _
                                    Optional ByVal selIcon As String = Nothing, _
                                    Optional ByVal theTag As String = Nothing) As TreeNode

        Dim myResult As TreeNode = mainNode

        Try

            If Len(selIcon) <= 0 Then

                myResult = AddTreeNode(theLabel, mainNode, IconType.iconFolder, smallIcon, smallIcon, theTag)

            Else

                myResult = AddTreeNode(theLabel, mainNode, IconType.iconFolder, smallIcon, selIcon, theTag)

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- adding node operation failed: " & theLabel & " - " & smallIcon & "|" & ex.Message, False, False)

        End Try

        Return myResult

    End Function

    ''' <summary>
    ''' Creates a child of mainNode with Text theLabel. Its key is the label passed through
    ''' StringMgnt.ReplaceExtraChar with '_'. When a sibling already holds that key the node is
    ''' added without a key, so duplicate labels are allowed but only the first can be found by key.
    ''' A non-empty smallIcon sets ImageKey alone, otherwise typeIcon picks a constant for both
    ''' keys, and a non-empty selIcon then overrides SelectedImageKey. theTag is written to every
    ''' new node, so Nothing leaves it empty.
    ''' </summary>
    Private Function AddTreeNode(ByVal theLabel As String, ByVal mainNode As TreeNode, ByVal typeIcon As IconType, _
                                       Optional ByVal smallIcon As String = Nothing, _
                                       Optional ByVal selIcon As String = Nothing, _
                                       Optional ByVal theTag As String = Nothing) As TreeNode

        Dim myResult As TreeNode = mainNode

        Try

            Dim nodChild As TreeNode = mainNode
            Dim strIndex As String

            If Not mainNode Is Nothing Then

                strIndex = StringMgnt.ReplaceExtraChar(theLabel, "_")
                If Not mainNode.Nodes.ContainsKey(strIndex) Then
                    nodChild = mainNode.Nodes.Add(strIndex, theLabel)
                Else
                    nodChild = mainNode.Nodes.Add(theLabel)
                End If

                If Not nodChild Is Nothing Then

                    ' With an explicit smallIcon and no selIcon, SelectedImageKey stays at the
                    ' TreeNode default; the public overload always passes a selIcon.
                    If Len(smallIcon) > 0 Then

                        nodChild.ImageKey = smallIcon

                    Else

                        Select Case typeIcon

                            Case IconType.iconRoot

                                nodChild.ImageKey = cIcoRoot
                                nodChild.SelectedImageKey = cIcoRoot

                            Case IconType.iconFolder

                                nodChild.ImageKey = cIcoFolder
                                nodChild.SelectedImageKey = cIcoFolder

                            Case IconType.iconFolderEmpty

                                nodChild.ImageKey = cIcoFolderEmpty
                                nodChild.SelectedImageKey = cIcoFolderEmpty

                            Case IconType.iconFile

                                nodChild.ImageKey = cIcoFile
                                nodChild.SelectedImageKey = cIcoFile

                        End Select

                    End If

                    If Len(selIcon) > 0 Then nodChild.SelectedImageKey = selIcon
                    nodChild.Tag = theTag

                Else

                    Call ErrorListMgnt.addError(InfoLabel & "- unable to allocate new Node." & "|" & strIndex, False, False)
                    GoTo exitProc

                End If

            End If

            myResult = nodChild

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- node adding: " & theLabel & "|" & ex.Message, False, False)

        End Try

exitProc:
        Return myResult

    End Function

    ''' <summary>
    ''' IComparer that orders TreeNodes by Text ignoring case, suitable for
    ''' TreeView.TreeViewNodeSorter. With mainNodeToSort set, a pair is ordered only when both texts
    ''' occur below that node, checked with the recursive, case-sensitive SearchNodeChild. Otherwise
    ''' Compare returns 0 and the pair counts as equal.
    ''' </summary>
    Public Class NodeSorter
        Implements System.Collections.IComparer

        ''' <summary>
        ''' Limits ordering to nodes whose text occurs below this node; Nothing orders every pair.
        ''' </summary>
        Dim startSortFromNode As TreeNode = Nothing

        Public Sub New(Optional ByVal mainNodeToSort As TreeNode = Nothing)
            Try
                startSortFromNode = mainNodeToSort
            Catch ex As Exception
                Call ErrorListMgnt.addError(InfoLabel & "- comparing text nodes operation failed." & "|" & ex.Message, False, False)
            End Try
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Dim myResult As Integer = 0

            Try

                Dim tx As TreeNode = x
                Dim ty As TreeNode = y

                If Not startSortFromNode Is Nothing Then
                    ' Membership is tested by Text, not identity: a node elsewhere in the tree
                    ' whose label also occurs under startSortFromNode is still ordered.
                    If Not SearchNodeChild(tx, startSortFromNode) Then GoTo exitProc
                    If Not SearchNodeChild(ty, startSortFromNode) Then GoTo exitProc
                End If

                ' Case-insensitive culture comparison: 'apple' against 'Banana' gives a negative
                ' value, so 'apple' sorts first.
                myResult = String.Compare(tx.Text, ty.Text, True)

            Catch ex As Exception

                Call ErrorListMgnt.addError(InfoLabel & "- comparing text Nodes operation failed." & "|" & ex.Message, False, False)

            End Try

exitProc:
            Return myResult

        End Function

    End Class

    ''' <summary>
    ''' Clears all children of mainNode. Returns True only when there was at least one child to
    ''' remove; an empty or null node gives False.
    ''' </summary>
    Public Function DeleteChildrenTreeNode(ByRef mainNode As TreeNode) As Boolean

        Dim bDeleteTreeNode As Boolean = False

        Try

            If Not mainNode Is Nothing Then
                If mainNode.Nodes.Count > 0 Then
                    mainNode.Nodes.Clear()
                    bDeleteTreeNode = True
                End If
            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- deleting children node operation failed." & "|" & ex.Message, False, False)

        End Try

        Return bDeleteTreeNode

    End Function

    ''' <summary>
    ''' Empties every top* accumulator; call it before a fresh ExploreTheDirGetInfo scan, which only
    ''' appends. On Error Resume Next lets the remaining clears run if one fails.
    ''' </summary>
    Public Sub InitTopFileList()

        On Error Resume Next

        topFileOld_Create.Clear()
        topFileOld_Change.Clear()
        topFileOld_Access.Clear()
        topDirNumFile.Clear()
        topDirNumDir.Clear()
        topTypeBySize.Clear()
        topFileBySize.Clear()

    End Sub

    ''' <summary>
    ''' Mirrors a directory into nodes below theMainNode, recursing into subfolders. Files become
    ''' File nodes; folders start as FolderEmpty and switch to Folder once their own scan added
    ''' children. Entries come from FileSystem.GetDirectoryFiles with the '*' pattern and are sorted
    ''' into files and folders by File.Exists and Directory.Exists; anything else is passed over.
    ''' Progress text goes to BusyMgnt.Busy. Returns False when theMainNode is Nothing or an
    ''' exception stops this folder's scan.
    ''' </summary>
    Public Function ExploreTheDir(ByVal theDirName As String, ByVal theMainNode As TreeNode, _
                                        Optional ByVal addFileNode As Boolean = True) As Boolean

        Dim bExploreTheDir As Boolean = False

        Try

            Dim strName As String = Nothing
            Dim nodChild As TreeNode = Nothing

            Dim myFiles() As String
            Dim theFile As String

            If theMainNode Is Nothing Then
                Call ErrorListMgnt.addError("Unable to explore the data, root is null", True, False)
                GoTo exitProc
            End If

            myFiles = FileSystem.GetDirectoryFiles(theDirName, "*")
            For Each theFile In myFiles

                Call BusyMgnt.Busy(theFile & "...", True, False)

                ' The label is the entry path with the folder prefix cut off and separators
                ' removed. Folder 'C:\data' and entry 'C:\data\a.txt' give Mid from position 8,
                ' '\a.txt', then 'a.txt'; a trailing separator on theDirName gives the same label.
                strName = Replace(Mid(theFile, Len(theDirName) + 1), Path.DirectorySeparatorChar, "")

                If File.Exists(theFile) Then

                    nodChild = AddTreeNode(strName, theMainNode, TreeMgnt.IconType.iconFile)
                    If nodChild Is Nothing Then
                        Call ErrorListMgnt.addError(InfoLabel & "- unable to add file to tree." & "|" & strName, False, False)
                    End If

                ElseIf Directory.Exists(theFile) Then

                    nodChild = AddTreeNode(strName, theMainNode, TreeMgnt.IconType.iconFolderEmpty)
                    If Not nodChild Is Nothing Then
                        bExploreTheDir = ExploreTheDir(theFile, nodChild)
                        ' A folder whose scan added no nodes keeps the FolderEmpty icon.
                        If nodChild.Nodes.Count > 0 Then
                            nodChild.ImageKey = cIcoFolder
                            nodChild.SelectedImageKey = cIcoFolder
                        End If
                    End If

                End If

                ' The stop flag is checked after each entry, so the current entry and its subtree
                ' finish before the loop ends.
                If treeStopProcess Then
                    Call ErrorListMgnt.addError(InfoLabel & "- process stopped by user" & "|" & theFile, False, False)
                    Exit For
                End If

            Next

            bExploreTheDir = True

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- exploring directory operation failed: " & theDirName & "|" & ex.Message, False, False)

        End Try

exitProc:

        Return bExploreTheDir

    End Function

    ''' <summary>
    ''' Recursively scans a directory, adding summary nodes for its totals and, optionally, a node
    ''' per file. It also appends per-file and per-extension statistics to the module's top*
    ''' collections. At each folder it first adds 'Dir: n' and 'File: n' nodes, each only when
    ''' non-zero, and a size node. It then walks the folder's entries, recursing into subfolders
    ''' with the same options. The collections are shared and never reset here, so InitTopFileList
    ''' must run before a fresh scan.
    ''' </summary>
    Public Function ExploreTheDirGetInfo(ByVal theDirName As String, ByVal theMainNode As TreeNode, _
                                    Optional ByVal addFileNode As Boolean = True, _
                                    Optional ByVal addFileIcon As Boolean = False, _
                                    Optional ByVal addNumDirFile As Boolean = False, _
                                    Optional ByVal volSize As Long = 0) As Boolean

        Dim bExploreTheDirGetInfo As Boolean = False

        ' Field separator inside every statistics string; it equals the default separator of
        ' SearchNodeChildTagSplit.
        Const SEPARATE_FIELD As String = "]|["

        Try

            Dim nrFile As Integer = 0
            Dim nodChild As TreeNode = Nothing
            Dim valExt As String = Nothing
            Dim valSize As Long = 0
            Dim numDirTot As Long = 0
            Dim numFileTot As Long = 0
            Dim sizeTot As Long = 0
            Dim myFiles() As String
            Dim theFile As String
            Dim valField() As String
            Dim strName As String = Nothing
            Dim pctSize As String = Nothing

            If theMainNode Is Nothing Or Len(theDirName) <= 0 Then
                Call ErrorListMgnt.addError("Unable to explore the data, root is null", True, False)
                GoTo exitProc
            End If

            ' These totals include all subdirectories, so each folder's summary nodes describe its
            ' whole subtree, not just its direct entries.
            numDirTot = FileSystem.NumOfDirectories(theDirName, FileIO.SearchOption.SearchAllSubDirectories)
            numFileTot = FileSystem.NumOfFiles(theDirName, FileIO.SearchOption.SearchAllSubDirectories)
            sizeTot = FileSystem.SizeOfDirectory(theDirName)

            If numDirTot > 0 Then
                Call TreeMgnt.AddTreeNode("Dir: " & numDirTot, theMainNode, TreeMgnt.IconType.iconFolder, "StatFile", "StatFile")
            End If
            If numFileTot > 0 Then
                Call TreeMgnt.AddTreeNode("File: " & numFileTot, theMainNode, TreeMgnt.IconType.iconFile, "StatFile", "StatFile")
            End If

            ' Percentage of volSize with one decimal: 250 bytes of a 1000-byte volume gives '
            ' 25%'. With volSize 0 no percentage is appended.
            If volSize > 0 Then pctSize = " " & Math.Round(sizeTot / volSize * 100, 1) & "%"
            Call TreeMgnt.AddTreeNode(StringMgnt.FormatFileSize(sizeTot, False, False) & pctSize, theMainNode, TreeMgnt.IconType.iconVol, "StatVol", "StatVol")

            ' A folder with no subfolders and no files gets only the size node and adds nothing to
            ' the statistics.
            If numDirTot + numFileTot > 0 Then

                ' This folder's direct file count, then its direct subfolder count, is offered to
                ' the top lists as 'path]|[count', where field 1 is the count.
                myFiles = Directory.GetFiles(theDirName)

                'add dir/files
                Call ListMgnt.TopTenCollByLng(topDirNumFile, theDirName & SEPARATE_FIELD & myFiles.Length, 1, SEPARATE_FIELD, True, 10)

                'add dir/directories
                myFiles = Directory.GetDirectories(theDirName)
                Call ListMgnt.TopTenCollByLng(topDirNumDir, theDirName & SEPARATE_FIELD & myFiles.Length, 1, SEPARATE_FIELD, True, 10)

                ' GetFileSystemEntries returns both files and folders directly under theDirName.
                myFiles = Directory.GetFileSystemEntries(theDirName)

                For Each theFile In myFiles

                    BusyMgnt.Busy(theFile & "...", True, True)

                    ' Label: the entry path minus the folder prefix, with backslashes removed, as
                    ' in ExploreTheDir.
                    strName = Mid(theFile, Len(theDirName) + 1)
                    strName = Replace(strName, "\", "")

                    If File.Exists(theFile) Then

                        'is a file...

                        nrFile = 1
                        valExt = Path.GetExtension(theFile)
                        Dim fs As FileInfo            'Create new FileInfo object
                        fs = New FileInfo(theFile) 'Get the file information
                        valSize = fs.Length

                        ' Files with no extension are grouped under the key ' (Null)'. Keys keep
                        ' the extension's case, so the dictionary's default comparer counts '.TXT'
                        ' and '.txt' separately.
                        If valExt = UCase(theFile) Or Len(valExt) <= 0 Then valExt = " (Null)"

                        'store type + Qty + Sum
                        If TreeMgnt.topTypeBySize.ContainsKey(valExt) Then

                            ' An existing entry is read back, its quantity and byte sum are
                            ' raised, and it is replaced. A first 100-byte '.log' stores
                            ' '.log]|[1]|[100'; a second one of 50 bytes turns it into
                            ' '.log]|[2]|[150'.
                            valField = Split(TreeMgnt.topTypeBySize.Item(valExt), SEPARATE_FIELD)
                            'valField(0) = extension
                            nrFile = CInt(valField(1)) + 1  'Qty
                            valSize = valSize + CLng(valField(2)) 'Sum
                            TreeMgnt.topTypeBySize.Remove(valExt)

                        End If
                        TreeMgnt.topTypeBySize.Add(valExt, valExt & SEPARATE_FIELD & nrFile & SEPARATE_FIELD & valSize)
                        'store file informations
                        TreeMgnt.topFileBySize.Add(theFile & SEPARATE_FIELD & File.GetLastWriteTime(theFile) & SEPARATE_FIELD & fs.Length, Nothing, Nothing, Nothing)
                        ' Each file is appended to four lists as 'path]|[time]|[length'. The time
                        ' is the last write for the size and change lists, and creation or last
                        ' access for the other two. No key is given, so the Collection accepts the
                        ' same path again on a repeated scan.
                        TreeMgnt.topFileOld_Create.Add(theFile & SEPARATE_FIELD & File.GetCreationTime(theFile) & SEPARATE_FIELD & fs.Length, Nothing, Nothing, Nothing)
                        TreeMgnt.topFileOld_Change.Add(theFile & SEPARATE_FIELD & File.GetLastWriteTime(theFile) & SEPARATE_FIELD & fs.Length, Nothing, Nothing, Nothing)
                        TreeMgnt.topFileOld_Access.Add(theFile & SEPARATE_FIELD & File.GetLastAccessTime(theFile) & SEPARATE_FIELD & fs.Length, Nothing, Nothing, Nothing)

                        ' addFileNode only controls whether a file gets a node; statistics are
                        ' gathered either way.
                        If addFileNode Then
                            Call AddTreeNode(strName, theMainNode, TreeMgnt.IconType.iconFile)
                        End If

                    ElseIf Directory.Exists(theFile) Then

                        'is a DIR

                        nodChild = AddTreeNode(strName, theMainNode, TreeMgnt.IconType.iconFolder)
                        ' Subfolders always get a node, whatever addFileNode says. The same
                        ' options and volSize are passed down, so percentages stay relative to the
                        ' same volume.
                        bExploreTheDirGetInfo = ExploreTheDirGetInfo(theFile, nodChild, addFileNode, addFileIcon, addNumDirFile, volSize)

                    End If

                    ' Checked after each entry; the stop skips this folder's remaining entries,
                    ' but the top-list ordering below still runs.
                    If treeStopProcess Then
                        Call ErrorListMgnt.addError(InfoLabel & "- process stopped by user" & "|" & theFile, False, False)
                        Exit For
                    End If

                Next

                'order Top BY
                Call ListMgnt.TopTenCollByLng(topFileBySize, SEPARATE_FIELD & SEPARATE_FIELD & 0, 2, SEPARATE_FIELD, True, 10)
                ' After each folder's loop the four file lists go through ListMgnt's top-ten
                ' helpers with a limit of 10. The field index passed is 2, the length, for the
                ' size list and 1, the time, for the three age lists. This runs at every level of
                ' the recursion, not once at the end.
                Call ListMgnt.TopTenCollByDate(topFileOld_Create, SEPARATE_FIELD & SEPARATE_FIELD, 1, SEPARATE_FIELD, False, 10)
                Call ListMgnt.TopTenCollByDate(topFileOld_Change, SEPARATE_FIELD & SEPARATE_FIELD, 1, SEPARATE_FIELD, False, 10)
                Call ListMgnt.TopTenCollByDate(topFileOld_Access, SEPARATE_FIELD & SEPARATE_FIELD, 1, SEPARATE_FIELD, False, 10)

            End If

            bExploreTheDirGetInfo = True

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- explore and get info: " & theDirName & "|" & ex.Message, False, False)

        End Try

exitProc:

        Return bExploreTheDirGetInfo

    End Function

    ''' <summary>
    ''' Saves the tree by putting each top-level node into an ArrayList and writing that list with
    ''' BinaryFormatter. TreeNode serialization carries each node's subtree, and the nodes stay in
    ''' theTree. Returns True after Serialize completes; a Nothing tree gives False, and any I/O or
    ''' serialization error is logged. The stream is closed in Finally, which also runs when the
    ''' GoTo leaves the Try.
    ''' </summary>
    Public Function serialTreeViewToFile(ByVal theTree As TreeView, ByVal theFile As String) As Boolean

        Dim bSerialTreeViewToFile As Boolean = False

        Dim myFormat As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = Nothing
        Dim myCollection As ArrayList = Nothing
        Dim myStream As System.IO.FileStream = Nothing

        Try

            'serialize to file
            If theTree Is Nothing Then GoTo exitProc

            myCollection = New ArrayList
            If Not myCollection Is Nothing Then

                myFormat = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                If Not myFormat Is Nothing Then

                    ' File.OpenWrite creates the file when missing and opens an existing one for
                    ' writing from its start.
                    myStream = System.IO.File.OpenWrite(theFile)
                    If Not myStream Is Nothing Then

                        Dim thisNode As TreeNode
                        For Each thisNode In theTree.Nodes
                            myCollection.Add(thisNode)
                        Next

                        myFormat.Serialize(myStream, myCollection)
                        bSerialTreeViewToFile = True

                    End If

                End If

            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- writing serialized file failed: " & ex.Message & "|" & theFile, False, False)

        Finally

            If Not myStream Is Nothing Then myStream.Close()

            myCollection = Nothing
            myFormat = Nothing
            myStream = Nothing

        End Try

exitProc:
        Return bSerialTreeViewToFile

    End Function

    ''' <summary>
    ''' Replaces the tree's nodes with those read from a file written by serialTreeViewToFile: it
    ''' clears the tree, deserializes the ArrayList and adds each node at the top level. The tree is
    ''' cleared before the file is opened, so a missing or unreadable file leaves it empty and
    ''' returns False. BeginUpdate is paired with EndUpdate in Finally so redrawing resumes on every
    ''' path.
    ''' </summary>
    Public Function unserialTreeViewFromFile(ByVal theTree As TreeView, ByVal theFile As String) As Boolean

        Dim bUnserialTreeViewFromFile As Boolean = False

        Dim myFormat As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = Nothing
        Dim myCollection As ArrayList = Nothing
        Dim myStream As System.IO.FileStream = Nothing

        Try
            'load node from file
            If theTree Is Nothing Then GoTo exitProc

            theTree.Nodes.Clear()
            theTree.BeginUpdate()

            myStream = File.OpenRead(theFile)
            If Not myStream Is Nothing Then

                myFormat = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                If Not myFormat Is Nothing Then

                    ' The stored object must be an ArrayList of TreeNodes; any other type raises a
                    ' cast error, which is logged.
                    myCollection = myFormat.Deserialize(myStream)

                    Dim thisNode As TreeNode
                    For Each thisNode In myCollection
                        theTree.Nodes.Add(thisNode)
                    Next

                    bUnserialTreeViewFromFile = True

                End If
            End If

        Catch ex As Exception

            Call ErrorListMgnt.addError(InfoLabel & "- loading serialized file failed: " & ex.Message & "|" & theFile, False, False)

        Finally

            If Not myStream Is Nothing Then myStream.Close()

            myCollection = Nothing
            myFormat = Nothing
            myStream = Nothing

            ' The null check also covers the early exit for a Nothing tree, where BeginUpdate was
            ' never called.
            If Not theTree Is Nothing Then theTree.EndUpdate()

        End Try

exitProc:
        Return bUnserialTreeViewFromFile

    End Function

End Module
