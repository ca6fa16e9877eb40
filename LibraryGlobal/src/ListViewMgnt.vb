' Helpers for WinForms ListView controls: reordering selected rows, searching and reading columns,
' copying, typed editing of subitems through dialogs, CSV import and export, and transfer to and
' from DataGridView rows and TreeNode children. Typed editing works through a subitem's Tag
' holding one of the SubItemType strings: SetTagType copies each item's Tag into a subitem,
' CheckEditingLabelType and CheckEditedLabelType test in-place label edits against it, and
' EditListViewItem opens the dialog that fits the type. ListViewStore and its ListViewItemStore
' entries take a snapshot of a whole ListView (columns, groups, items, tags) that can be written
' back with SetTo or pushed to and read from an XmlDataMgnt.XmlMgnt document. Each public method
' catches its own exceptions, reports them through addError and returns a default result (False,
' -1, Nothing or an empty string).
#Region " IMPORTS "

Imports System.Text
Imports System.Xml

Imports System.Text.RegularExpressions

Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.ListMgnt

#End Region

Public Module ListViewMgnt

    ''' <summary>
    ''' Subitem type markers stored as a subitem's Tag string and compared by exact, case-sensitive
    ''' text in CheckEditedLabelType, CheckEditingLabelType and EditListViewItem; a Tag that matches
    ''' none of them falls to the default branch of those methods.
    ''' </summary>
    Public Const SubItemTypeNoEdit As String = "NoEdit"

    Public Const SubItemTypePassword As String = "Password"
    Public Const SubItemTypeStrg As String = "String"
    Public Const SubItemTypeStrgLst As String = "StringList"

    Public Const SubItemTypeFile As String = "File"
    Public Const SubItemTypeUrl As String = "Url"

    Public Const SubItemTypeLong As String = "Long"
    Public Const SubItemTypeDate As String = "Date"

    Public Const SubItemTypeDeci As String = "Decimal"
    Public Const SubItemTypePerc As String = "Percent"

    Public Const cItemGroup As String = "_Group"
    Public Const cItemImage As String = "_Image"
    Public Const cItemTag As String = "_Tag"
    Public Const cItemSub As String = "_subItem"

    ''' <summary>
    ''' The module's own error messages spell this prefix out literally; inside the two store
    ''' classes the name InfoLabel refers to an assignable member set in their constructors, not to
    ''' this constant.
    ''' </summary>
    Private Const InfoLabel = "LstV"

    ''' <summary>
    ''' Element names used by the store classes when writing XML, and also assigned as their
    ''' InfoLabel for log messages.
    ''' </summary>
    Public Const XmlListView As String = "ListViewStore"
    Public Const XmlListViewList As String = "ListViewStoreList"
    Public Const XmlListViewItem As String = "ListViewItemStore"
    Public Const XmlListViewItemList As String = "ListViewItemStoreList"

#Region " SORTING "

    ''' <summary>
    ''' Moves each selected row one place down by swapping the Text of every subitem with the row
    ''' below, so Tag, Group and images stay on their original row objects; only the texts and the
    ''' selection move.
    ''' </summary>
    Private Sub MoveDownItem(ByRef List As ListView)
        ' Move down a List
        If List Is Nothing Then Exit Sub

        Dim I As Integer
        Dim J As Integer

        Dim selLast As Integer

        selLast = List.SelectedItems.Count - 1
        ' One string column per selected row; the indexes are stored as text and converted back to
        ' Integer when read. With no selection selLast is -1, the array is empty and neither loop
        ' runs.
        Dim saveSel(selLast, (0)) As String

        ' populate array with selected item indexes

        I = selLast

        ' Filling from the end reverses the ascending selection order, so the bottom-most selected
        ' row is moved first and a row never swaps with a selected row that has not yet moved.
        ' Example: selected indexes 2 and 3 give saveSel {3, 2}.
        For Each ListViewItem As ListViewItem In List.SelectedItems()
            saveSel(I, (0)) = CStr(ListViewItem.Index)
            I -= 1
        Next ListViewItem

        ' process the selected items and
        ' update the lower index position

        For J = 0 To selLast
            ' Implicit conversion of the stored index text back to Integer.
            Dim thisItemIndex As Integer = saveSel(J, (0))
            Dim TempArr As String

            ' A selected row already on the last line stops the whole move, so the rows above it
            ' are not moved either; rows already processed keep their new position.
            If thisItemIndex = (List.Items.Count - 1) Then
                List.Refresh()
                List.Focus()
                Exit Sub
            End If

            ' Purpose : process all columns of the selected item
            ' until all columns are processed

            For I = 0 To List.Items(thisItemIndex).SubItems.Count - 1

                ' Purpose : store the column item of the higher index
                ' item in a temp variable

                TempArr = List.Items((thisItemIndex + 1)).SubItems(I).Text

                ' purpose : save the column item of the selected
                ' list item in the next lower item

                List.Items((thisItemIndex + 1)).SubItems(I).Text = List.Items(thisItemIndex).SubItems(I).Text

                ' purpose : place the saved value from the higher list item
                ' into the column item of the selected list item

                List.Items(thisItemIndex).SubItems(I).Text = TempArr

            Next I
            ' The selection follows the moved text to the lower row so a repeated call keeps
            ' moving the same data.
            List.Items((thisItemIndex + 1)).Selected = True
            List.Items(thisItemIndex).Selected = False

        Next J

        List.Refresh()
        List.Focus()

    End Sub

    ''' <summary>
    ''' Moves each selected row one place up by swapping subitem texts with the row above; rows are
    ''' taken in the order SelectedItems yields them, so the top-most row moves first. Example:
    ''' selected row 3 swaps texts with row 2 and row 2 becomes the selected one.
    ''' </summary>
    Private Sub MoveUpItem(ByRef List As ListView)
        ' Move up a list

        If List Is Nothing Then Exit Sub

        Dim I As Integer
        Dim lngItem As Integer
        Dim TempArr As String

        For Each ListViewItem As ListViewItem In List.SelectedItems()
            lngItem = ListViewItem.Index

            ' A selected first row stops the whole move before any swap is done for it or the rows
            ' after it.
            If lngItem = 0 Then
                List.Refresh()
                List.Focus()
                Exit Sub
            End If
            ' purpose : process all columns of the selected item

            For I = 0 To List.Items(lngItem).SubItems.Count - 1

                ' purpose : save the column item of the previous list item

                TempArr = List.Items((lngItem - 1)).SubItems(I).Text

                ' purpose : save the column item of the selected list item
                ' in the next higher item

                List.Items((lngItem - 1)).SubItems(I).Text = List.Items(lngItem).SubItems(I).Text

                ' purpose : place the saved value from the higher item into
                ' the column item of the selected list item

                List.Items(lngItem).SubItems(I).Text = TempArr

            Next I
            ' The selection is moved along with the text, mirroring MoveDownItem.
            List.Items((lngItem - 1)).Selected = True
            List.Items(lngItem).Selected = False
        Next ListViewItem

        List.Refresh()
        List.Focus()

    End Sub

    ''' <summary>
    ''' Moves the selected rows to the top, shifting the rows above them down by one per moved row;
    ''' expects at least one selected row, since the first selected index is read before any check.
    ''' Example with rows A B C D E and D (index 3) selected: row 0 takes D, rows 2..3 take B and C,
    ''' row 1 takes the saved A, giving D A B C E.
    ''' </summary>
    Private Sub MoveTopItem(ByRef List As ListView)
        ' Move the selected item to the top

        If List Is Nothing Then Exit Sub

        Dim saveColumnItemData As String

        Dim I As Integer
        Dim lngItem As Integer

        ' save the index position of the selected list item

        Dim lngFirstItem As Integer = List.SelectedItems(0).Index
        ' Counter of rows already placed at the top plus one; the inner shift loop copies from row
        ' lngActualItem - 1 upward, so rows above the placed block are not touched.
        Dim lngActualItem As Integer = 1
        Dim Y As Integer

        For Each ListViewItem As ListViewItem In List.SelectedItems()
            lngItem = ListViewItem.Index

            If lngItem = 0 Then
                List.Refresh()
                List.Focus()
                Exit Sub
            End If

            ' Incremented before the first move, so the first shift stops at row 2 and the saved
            ' row-0 text then goes to row 1.
            lngActualItem += 1

            ' Each subitem column is rotated separately, with the same target row lngItem -
            ' lngFirstItem for every column of this row.
            For I = 0 To (List.Items(lngItem).SubItems.Count - 1)
                ' purpose : initialize the column item data in a temp variable to
                ' accomodate the data from the next higher list item

                saveColumnItemData = List.Items((lngItem - lngFirstItem)).SubItems(I).Text

                ' purpose : save the selected (if any) data
                ' into the higher adjacent list item

                List.Items((lngItem - lngFirstItem)).SubItems(I).Text = List.Items(lngItem).SubItems(I).Text

                ' purpose : overlay the next higher item with the saved data
                For Y = lngItem To lngActualItem Step -1
                    ' Shifts each row between the target and the moved row down by one, walking
                    ' upward so no text is overwritten before it is copied.
                    List.Items(Y).SubItems(I).Text = List.Items((Y - 1)).SubItems(I).Text
                Next

                ' purpose : save the selected (if any) data into
                ' our temp variable, for use with the next list
                ' item in the list

                List.Items((lngItem - lngFirstItem + 1)).SubItems(I).Text = saveColumnItemData

            Next I

            ' Select the Selected Item
            List.Items((lngItem - lngFirstItem)).Selected = True
            ' Selection moves to the target row at the top block.
            List.Items(lngItem).Selected = False
        Next ListViewItem

        List.Refresh()
        List.Focus()

    End Sub

    ''' <summary>
    ''' Moves the selected rows to the bottom, shifting the rows below them up. Example with rows A
    ''' B C D E and B (index 1) selected: the saved E is replaced by B, rows 1..3 take C, D and row
    ''' 4's B, then row 3 is overwritten with the saved E, giving A C D E B.
    ''' </summary>
    Private Sub MoveBottomItem(ByRef List As ListView)
        ' Move the selected item to the bottom of list

        If List Is Nothing Then Exit Sub

        Dim saveColumnItemData As String

        Dim I As Integer, X As Integer
        Dim lngListCount As Integer
        Dim lngItem As Integer

        ' Count taken once; the moves never add or remove rows, so it stays valid for every target
        ' row lngListCount - X.
        lngListCount = (List.Items.Count)

        Dim selLast As Integer
        selLast = List.SelectedItems.Count - 1
        ' Same reversed index snapshot as MoveDownItem, so the bottom-most selected row is placed
        ' at the bottom first and the next one lands just above it.
        Dim saveSel(selLast, (0)) As String

        ' save the index position of the last selected list item

        I = List.SelectedItems((List.SelectedItems.Count - 1)).Index
        X = 0

        Dim J As Integer
        J = selLast

        For Each ListViewItem As ListViewItem In List.SelectedItems()
            saveSel(J, 0) = CStr(ListViewItem.Index)
            J -= 1
        Next ListViewItem

        For J = 0 To selLast
            lngItem = saveSel(J, (0))

            ' A selected row already at the bottom stops the whole move for it and every row not
            ' yet processed.
            If lngItem = (List.Items.Count - 1) Then
                List.Refresh()
                List.Focus()
                Exit Sub
            End If

            ' Number of rows already placed at the bottom; the target row for this pass is
            ' lngListCount - X.
            X += 1

            ' purpose : process all columns of the selected item

            For I = 0 To List.Items(lngItem).SubItems.Count - 1

                ' purpose : initialize the column item data in a temp variable to
                ' accomodate the data from the next higher list item
                saveColumnItemData = List.Items((lngListCount - X)).SubItems(I).Text

                ' purpose : save the selected (if any) data
                ' into the higher adjacent list item

                List.Items((lngListCount - X)).SubItems(I).Text = List.Items(lngItem).SubItems(I).Text

                ' purpose : overlay the next higher item with the saved data
                For Y As Integer = lngItem To lngListCount - (X + 1)
                    ' Shifts rows up one place, from the moved row to just above the target; the
                    ' last copy reads the target row, which is why the saved text is written
                    ' afterwards.
                    List.Items(Y).SubItems(I).Text = List.Items(Y + 1).SubItems(I).Text
                Next Y

                ' purpose : save the selected (if any) data into
                ' our temp variable, for use with the next list
                ' item in the list

                List.Items((lngListCount - (X + 1))).SubItems(I).Text = saveColumnItemData

            Next I

            ' Select the Selected Item

            List.Items((List.Items.Count - X)).Selected = True
            ' The selection moves with the text to the row now holding it at the bottom block.
            List.Items(lngItem).Selected = False
        Next J

        List.Refresh()
        List.Focus()

    End Sub

#End Region

#Region " GET "

    ''' <summary>
    ''' Returns the index of the first item whose column text matches theValue, or -1. theColumn is
    ''' 1-based over subitems (1 is the item text), so the default 2 tests the first subitem;
    ''' exceptThisItem skips one index, for example the row being edited.
    ''' </summary>
    Public Function SearchListVPositionValue(ByVal theListV As ListView, ByVal theValue As String, Optional ByVal theColumn As Integer = 2, _
                                Optional ByVal searchStrict As Boolean = True, Optional ByVal searchUcase As Boolean = True, _
                                Optional ByVal exceptThisItem As Integer = -1) As Integer
        ' Get the position value of item listed in listview
        Dim thePosition As Integer = -1

        Try
            If theListV Is Nothing Then Exit Try
            If theListV.Columns Is Nothing Then Exit Try

            ' Column numbers below 1 or beyond the column count return -1 without searching.
            If theColumn <= 0 Then Exit Try
            If theListV.Columns.Count < theColumn Then Exit Try
            If theListV.Items Is Nothing Then Exit Try

            Dim tstString As String = Nothing
            ' With searchUcase both sides are upper-cased, so "abc" matches a cell "ABC".
            Dim reqString As String = IIf(searchUcase, UCase(theValue), theValue).ToString


            For Each Lsvitem As ListViewItem In theListV.Items
                ' Jumping to passo acts as Continue For.
                If Lsvitem.Index = exceptThisItem Then GoTo passo

                ' An item with fewer subitems than theColumn is compared as an empty string rather
                ' than raising.
                If Lsvitem.SubItems.Count > theColumn - 1 Then
                    tstString = IIf(searchUcase, UCase(Lsvitem.SubItems(theColumn - 1).Text), Lsvitem.SubItems(theColumn - 1).Text).ToString
                Else
                    tstString = ""
                End If

                ' Strict mode needs whole-text equality; otherwise a match is any
                ' StringMgnt.InStrRegex result of zero or more.
                If searchStrict Then
                    If tstString <> reqString Then GoTo passo

                    thePosition = Lsvitem.Index
                    Exit For
                Else
                    If StringMgnt.InStrRegex(tstString, reqString) < 0 Then GoTo passo

                    thePosition = Lsvitem.Index
                    Exit For
                End If
passo:
            Next

        Catch ex As Exception
            addError("LstV- getting position list view value operation failed.|" & ex.Message)
        End Try

        Return thePosition

    End Function

    ''' <summary>
    ''' Fills theCollection with the text of one column (1-based) for every item, creating the
    ''' collection when the caller passes Nothing and clearing it otherwise; returns False when the
    ''' list, column number or items are not usable.
    ''' </summary>
    Public Function GetListVColumns(ByRef theCollection As Collection, ByVal theListV As ListView, Optional ByVal theColumn As Integer = 1, Optional ByVal addNullValue As Boolean = False) As Boolean
        ' Set a collection from a listview 's column
        Dim Valret As Boolean = False

        Try
            If theListV Is Nothing Then Exit Try
            If theListV.Columns Is Nothing Then Exit Try

            If theColumn <= 0 Then Exit Try
            If theListV.Columns.Count < theColumn Then Exit Try
            If theListV.Items Is Nothing Then Exit Try
            ' theCollection is ByRef, so a collection created here is handed back to the caller.
            If theCollection Is Nothing Then theCollection = New Collection

            If theCollection IsNot Nothing Then
                theCollection.Clear()

                For Each Lsvitem As ListViewItem In theListV.Items
                    ' An item with fewer subitems than theColumn raises here; the catch returns
                    ' False with the collection holding only the values read so far.
                    theCollection.Add(Lsvitem.SubItems(theColumn - 1).Text)
                Next

                ' The trailing empty entry is added only when at least one value was collected, so
                ' an empty ListView yields an empty collection.
                If addNullValue And theCollection.Count > 0 Then theCollection.Add("")

                Valret = True
            End If

        Catch ex As Exception
            addError("LstV- initializing list view content operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Fills theList with one column's text, either for checked items only (addSelectedValue, the
    ''' default) or for every item; the list is created or cleared first.
    ''' </summary>
    Public Function GetListVColumns(ByRef theList As List(Of String), ByVal theListV As ListView, Optional ByVal theColumn As Integer = 1, Optional ByVal addSelectedValue As Boolean = True) As Boolean
        ' Set a list from a listview 's column
        Dim Valret As Boolean = False

        Try
            If theListV Is Nothing Then Exit Try
            If theListV.Columns Is Nothing Then Exit Try

            If theColumn <= 0 Then Exit Try
            If theListV.Columns.Count < theColumn Then Exit Try
            If theListV.Items Is Nothing Then Exit Try
            If theList Is Nothing Then theList = New List(Of String)

            If theList IsNot Nothing Then
                theList.Clear()

                If addSelectedValue Then
                    ' Checked items exist only on a ListView with CheckBoxes on; without them the
                    ' method returns False and leaves the list empty.
                    If addSelectedValue And Not theListV.CheckBoxes Then Exit Try

                    For Each lstvitem As ListViewItem In theListV.CheckedItems
                        theList.Add(lstvitem.SubItems(theColumn - 1).Text)
                    Next
                Else
                    ' All items are read in display index order.
                    For Each lstvitem As ListViewItem In theListV.Items
                        theList.Add(lstvitem.SubItems(theColumn - 1).Text)
                    Next
                End If

                Valret = True
            End If

        Catch ex As Exception
            addError("LstV- initializing list view content operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Resets a ListView to an empty state; CopyTo and ListViewStore.SetTo call it before
    ''' rebuilding the destination.
    ''' </summary>
    Public Sub Inititialize(ByRef theListV As ListView)
        ' Clear items, groups and columns
        Try
            If theListV Is Nothing Then Exit Try

            If theListV.Items IsNot Nothing Then theListV.Items.Clear()
            If theListV.Groups IsNot Nothing Then theListV.Groups.Clear()
            If theListV.Columns IsNot Nothing Then theListV.Columns.Clear()

            ' Tag is reset to an empty string, not Nothing.
            theListV.Tag = ""

        Catch ex As Exception
            addError("LstV- initializing list view content operation failed.|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds destinationListV as a copy of sourceListV: Tag, columns (text, name, width), groups
    ''' (name, header), and items with their text, tag, group and subitem texts and tags. Column
    ''' alignment, item images and check states are not copied by this code.
    ''' </summary>
    Public Function CopyTo(ByVal sourceListV As ListView, ByRef destinationListV As ListView) As Boolean
        ' copy listview to another
        Dim valret As Boolean = False

        Try
            ' Both operands of Or are evaluated; either list being Nothing returns False before
            ' the destination is cleared.
            If sourceListV Is Nothing Or destinationListV Is Nothing Then Exit Try

            ' clear the listview
            Inititialize(destinationListV)
            ' The Tag object is assigned, not duplicated, so both ListViews refer to the same Tag
            ' instance.
            destinationListV.Tag = sourceListV.Tag

            ' copy columns
            If Not sourceListV.Columns Is Nothing Then
                If sourceListV.Columns.Count > 0 Then
                    Dim newColumn As System.Windows.Forms.ColumnHeader = Nothing

                    For X As Integer = 0 To sourceListV.Columns.Count - 1
                        ' Columns.Add with a text returns the new header, whose name and width are
                        ' then set from the source column at the same position.
                        newColumn = destinationListV.Columns.Add(sourceListV.Columns.Item(X).Text)

                        If Not newColumn Is Nothing Then
                            newColumn.Name = sourceListV.Columns.Item(X).Name
                            newColumn.Width = sourceListV.Columns.Item(X).Width
                        End If
                    Next
                End If
            End If
            ' copy group informations
            If Not sourceListV.Groups Is Nothing Then
                If sourceListV.Groups.Count > 0 Then
                    Dim newGroup As ListViewGroup = Nothing

                    For X As Integer = 0 To sourceListV.Groups.Count - 1
                        ' Groups are recreated rather than shared, because a ListViewGroup belongs
                        ' to a single ListView; items are later matched to them by name.
                        newGroup = New ListViewGroup

                        If Not newGroup Is Nothing Then
                            newGroup.Name = sourceListV.Groups.Item(X).Name
                            newGroup.Header = sourceListV.Groups.Item(X).Header

                            destinationListV.Groups.Add(newGroup)
                        End If
                    Next
                End If
            End If
            ' copy items
            If Not sourceListV.Items Is Nothing Then
                If sourceListV.Items.Count > 0 Then
                    Dim newItem As ListViewItem = Nothing

                    For X As Integer = 0 To sourceListV.Items.Count - 1
                        ' new item
                        newItem = destinationListV.Items.Add(sourceListV.Items.Item(X).Text)

                        If Not newItem Is Nothing Then
                            ' copy item tag
                            If Not sourceListV.Items.Item(X).Tag Is Nothing Then newItem.Tag = sourceListV.Items.Item(X).Tag
                            ' copy item group
                            If sourceListV.Items.Item(X).Group IsNot Nothing Then newItem.Group = GetGroup(destinationListV, sourceListV.Items.Item(X).Group.Name, False)
                            ' copy subitems
                            If sourceListV.Items(X).SubItems.Count > 1 Then
                                ' Starts at 1 because subitem 0 is the item text already set by
                                ' Items.Add.
                                For y As Integer = 1 To sourceListV.Items.Item(X).SubItems.Count - 1
                                    newItem.SubItems.Add(sourceListV.Items.Item(X).SubItems(y).Text)
                                    ' The new item begins with exactly one subitem, so after each
                                    ' Add the subitem just created has index y.
                                    If Not sourceListV.Items.Item(X).SubItems(y).Tag Is Nothing Then newItem.SubItems(y).Tag = sourceListV.Items.Item(X).SubItems(y).Tag
                                Next
                            End If
                        End If
                    Next
                End If
            End If

            valret = True
        Catch ex As Exception
            addError("LstV- copying list view content operation failed.|" & ex.Message)
        End Try

        Return valret

    End Function

    ''' <summary>
    ''' Case-sensitive search of group names; an empty name returns False.
    ''' </summary>
    Public Function GroupExist(ByVal theList As ListView, ByVal nameGroup As String) As Boolean
        Dim Valret As Boolean = False

        Try
            If theList Is Nothing Then Exit Try

            If theList.Groups Is Nothing Then Exit Try
            If Len(nameGroup) <= 0 Then Exit Try

            For Each theGroup As ListViewGroup In theList.Groups
                If theGroup.Name = nameGroup Then
                    Valret = True
                    Exit Try
                End If
            Next

        Catch ex As Exception
            addError("LstV- searching list view group name operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Returns the group whose Name equals nameGroup (case-sensitive), optionally creating it with
    ''' that name and no header.
    ''' </summary>
    Public Function GetGroup(ByVal theLstV As ListView, ByVal nameGroup As String, Optional ByVal addIt As Boolean = False) As ListViewGroup
        ' get a group by its name
        Dim valret As ListViewGroup = Nothing

        Try
            If theLstV Is Nothing Then Exit Try

            If theLstV.Groups Is Nothing Then Exit Try
            ' A ListView with no groups returns Nothing before the add step, so addIt adds a group
            ' only to a list that already has at least one.
            If theLstV.Groups.Count <= 0 Then Exit Try

            For I = 0 To theLstV.Groups.Count - 1
                If theLstV.Groups(I).Name = nameGroup Then
                    valret = theLstV.Groups(I)
                    Exit Try
                End If
            Next
            ' add a new group
            If addIt And Len(nameGroup) > 0 Then
                ' The group is found again by the recursive call, which succeeds on the first loop
                ' because the name now exists.
                Dim NewGroup As New ListViewGroup
                NewGroup.Name = nameGroup

                theLstV.Groups.Add(NewGroup)

                valret = GetGroup(theLstV, nameGroup)
            End If

        Catch ex As Exception
            addError("LstV- getting list view group name operation failed.|" & ex.Message)
        End Try

        Return valret

    End Function

#End Region

#Region " SET "

    ''' <summary>
    ''' Copies each item's Tag into the Tag of subitem subNumber, so the item-level type marker
    ''' drives the checks and editors below. Example with subNumber 1: an item with Tag "Date" and
    ''' two subitems gets subitem 1 Tag "Date"; an item with only one subitem is left alone.
    ''' </summary>
    Public Function SetTagType(ByRef theList As ListView, Optional ByVal subNumber As Integer = 1) As Boolean
        ' SET EDITING TYPE OF SUBITEM
        Dim ValRet As Boolean = False

        Try
            ' empty or blank itemtag?
            If theList Is Nothing Then Exit Try
            If theList.Items Is Nothing Then Exit Try

            ' AndAlso binds more loosely than And, so the count test runs only after both null
            ' checks are True.
            For Each Item As ListViewItem In theList.Items
                ' empty or blank itemtag?
                If Not Item.Tag Is Nothing And Not Item.SubItems Is Nothing AndAlso Item.SubItems.Count > subNumber Then Item.SubItems.Item(subNumber).Tag = Item.Tag
            Next

            ValRet = True
        Catch ex As Exception
            addError("LstV- setting Tag type operation failed.|" & ex.Message)
        End Try

        Return ValRet

    End Function

    ''' <summary>
    ''' Returns True when the label just typed for the subitem may not be kept for its type: always
    ''' for StringList, NoEdit and Password, for Date when the text is not a date and acceptNullDate
    ''' is False, and for Long, Decimal and Percent when the text is not numeric. String, File, Url,
    ''' unknown tags and a Nothing tag give False.
    ''' </summary>
    Public Function CheckEditedLabelType(ByVal theSubitem As ListViewItem, ByVal theLabel As String, Optional ByVal subNumber As Integer = 1, Optional ByVal acceptNullDate As Boolean = False) As Boolean
        ' Check the type of Label before to update the ListView
        Dim Valret As Boolean = False
        Dim LabelTYPE As String

        Try
            If theSubitem Is Nothing Then Exit Try

            ' A subNumber beyond the subitem count raises and the catch returns False.
            If theSubitem.SubItems(subNumber).Tag IsNot Nothing Then

                LabelTYPE = theSubitem.SubItems(subNumber).Tag.ToString

                Select Case LabelTYPE
                    ' File and Url fall through with False, so any text typed for them passes.
                    Case SubItemTypeFile, SubItemTypeUrl
                    Case SubItemTypeStrgLst, SubItemTypeNoEdit, SubItemTypePassword
                        Valret = True
                        Exit Try
                    ' With acceptNullDate set, every text that is not a date passes, not only
                    ' empty text.
                    Case SubItemTypeDate
                        If Not IsDate(theLabel) Then
                            If Not acceptNullDate Then
                                Valret = True
                                Exit Try
                            End If
                        End If
                    ' Example: Long with "12a" returns True; Percent with "12.5" returns False.
                    Case SubItemTypeLong, SubItemTypeDeci, SubItemTypePerc
                        If Not IsNumeric(theLabel) Then
                            Valret = True
                            Exit Try
                        End If
                End Select
            End If

        Catch ex As Exception
            addError("LstV- checking edited label type operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Returns True for the three types edited only through dialogs or not at all (StringList,
    ''' NoEdit, Password); every other tag, including File and Url, and a missing tag give False.
    ''' </summary>
    Public Function CheckEditingLabelType(ByVal theSubitem As ListViewItem, Optional ByVal subNumber As Integer = 1) As Boolean
        ' Check the type of Label before its editing
        Dim Valret As Boolean = False

        Try
            If theSubitem Is Nothing Then Exit Try

            If theSubitem.SubItems(subNumber).Tag IsNot Nothing Then
                If theSubitem.SubItems(subNumber).Tag.ToString = SubItemTypeStrgLst Then
                    Valret = True
                ElseIf theSubitem.SubItems(subNumber).Tag.ToString = SubItemTypeNoEdit Then
                    Valret = True
                ElseIf theSubitem.SubItems(subNumber).Tag.ToString = SubItemTypePassword Then
                    Valret = True
                ElseIf theSubitem.SubItems(subNumber).Tag.ToString = SubItemTypeFile Then
                ElseIf theSubitem.SubItems(subNumber).Tag.ToString = SubItemTypeUrl Then
                End If
            End If

        Catch ex As Exception
            addError("LstV- checking label type operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Edits the first selected item; editEmptyTag is always passed as False, so a selected item
    ''' whose subitem has no type tag is not edited.
    ''' </summary>
    Public Function EditListViewItem(ByRef theListView As ListView, Optional ByVal mainNumber As Integer = 0, Optional ByVal subNumber As Integer = 1, Optional ByVal defaultValue As String = Nothing, Optional ByVal acceptNullValue As Boolean = False) As Boolean
        ' set value from editable child
        Dim ValRet As Boolean = False

        Try
            If theListView Is Nothing Then Exit Try
            If theListView.SelectedItems.Count <= 0 Then Exit Try

            ValRet = EditListViewItem(theListView.SelectedItems(0), mainNumber, subNumber, defaultValue, False, acceptNullValue)

        Catch ex As Exception
            addError("LstV- ListView editing operation failed.|" & ex.Message)
        End Try

        Return ValRet

    End Function

    ''' <summary>
    ''' Opens the editor that fits the type found in the Tag of subitem subNumber and writes the
    ''' result into the text of subitem mainNumber. Returns True whenever a tag was present, even
    ''' when the dialog was cancelled or the type is NoEdit; an untagged subitem returns False even
    ''' after editEmptyTag let it be edited.
    ''' </summary>
    Public Function EditListViewItem(ByRef theItem As ListViewItem, Optional ByVal mainNumber As Integer = 0, Optional ByVal subNumber As Integer = 1, Optional ByVal defaultValue As String = Nothing, Optional ByVal editEmptyTag As Boolean = False, Optional ByVal acceptNullValue As Boolean = False) As Boolean
        ' set value from editable child
        Dim valret As Boolean = False

        Try
            If theItem Is Nothing Then Exit Try

            Dim otherValue As String = Nothing
            ' The dialog's starting value is defaultValue when it has text, else the current text
            ' of the edited subitem.
            Dim defValue As String = IIf(Len(defaultValue) > 0, defaultValue, theItem.SubItems(mainNumber).Text).ToString

            ' Untagged subitems are edited as plain text only when editEmptyTag is set, and then
            ' get the String type so later edits reuse that editor.
            If theItem.SubItems(subNumber).Tag Is Nothing Then
                If editEmptyTag Then
                    ' getting a text
                    otherValue = DialogText(, , defValue, , , True, , acceptNullValue)
                    ' anyt value? then add it
                    If Len(otherValue) > 0 Or acceptNullValue Then
                        theItem.SubItems(mainNumber).Text = otherValue
                        theItem.SubItems(subNumber).Tag = SubItemTypeStrg
                    End If
                End If
            Else
                Select Case theItem.SubItems(subNumber).Tag.ToString
                    Case SubItemTypeDate
                        ' launch the date chooser
                        Dim MODdate As Date = Now
                        ' Non-date defaults start the date chooser at the current date and time.
                        If IsDate(defValue) Then MODdate = CDate(defValue)

                        If DialogMgnt.DialogDateSelection(MODdate, 1) Then
                            ' Written in the short date format of the current culture.
                            theItem.SubItems(mainNumber).Text = MODdate.ToShortDateString
                        End If

                    Case SubItemTypeLong
                        ' launch the long chooser
                        Dim MODlong As Long = 0
                        ' CLng rounds a fractional default, for example "12.6" becomes 13.
                        If IsNumeric(defValue) Then MODlong = CLng(defValue)

                        If DialogMgnt.DialogValue(MODlong, , , MODlong) Then
                            theItem.SubItems(mainNumber).Text = MODlong.ToString
                        End If

                    Case SubItemTypeDeci
                        ' launch the decimal chooser
                        Dim MODdeci As Decimal = 0
                        If IsNumeric(defValue) Then MODdeci = CDec(defValue)

                        ' Decimal values are written with FormatCurrency, so the text follows the
                        ' current culture's currency format.
                        If DialogMgnt.DialogValue(MODdeci, , , MODdeci, "€") Then
                            theItem.SubItems(mainNumber).Text = FormatCurrency(MODdeci)
                        End If

                    Case SubItemTypePerc
                        ' launch the percent chooser
                        Dim MODdeci As Decimal = 0
                        If IsNumeric(defValue) Then MODdeci = CDec(defValue)

                        ' Percent values are written with two decimals, for example 12.5 becomes
                        ' "12.50" with the culture's separators.
                        If DialogMgnt.DialogValue(MODdeci, , , MODdeci, "%", , 100) Then
                            theItem.SubItems(mainNumber).Text = FormatNumber(MODdeci.ToString, 2)
                        End If

                    Case SubItemTypeStrg
                        ' getting a text
                        otherValue = DialogText(, , defValue, , , True, , acceptNullValue)
                        ' anyt value? then set it
                        If Len(otherValue) > 0 Or acceptNullValue Then
                            theItem.SubItems(mainNumber).Text = otherValue
                        End If

                    Case SubItemTypePassword
                        ' getting a text
                        Dim savedPass() As String = Split(CStr(theItem.SubItems(mainNumber).Tag), "]|[")

                        ' The mainNumber subitem's Tag holds "value]|[hash"; the part before the
                        ' separator is the dialog's default when no defaultValue is given. A Tag
                        ' of Nothing splits into one empty element, so index 0 always exists.
                        If Len(defaultValue) <= 0 Then defValue = savedPass(0).ToString

                        ' The fourth DialogText argument is False when the displayed text holds
                        ' characters other than asterisks, True otherwise.
                        otherValue = DialogText(, , defValue, IIf(Len(theItem.SubItems(mainNumber).Text.Replace("*", "")) > 0, False, True), , True, True, acceptNullValue)
                        ' anyt value or acceptNull value
                        If Len(otherValue) > 0 Or acceptNullValue Then
                            If Len(otherValue) > 0 Then
                                ' The value and its GetHashCode string are kept together in the
                                ' Tag.
                                theItem.SubItems(mainNumber).Tag = otherValue & "]|[" & otherValue.GetHashCode.ToString
                                ' The displayed text has as many asterisks as the hash's decimal
                                ' string has characters, not as many as the value.
                                theItem.SubItems(mainNumber).Text = StrDup(Len(otherValue.GetHashCode.ToString), "*")
                            Else
                                ' An accepted empty value keeps only the separator in the Tag and
                                ' clears the displayed text.
                                theItem.SubItems(mainNumber).Tag = "]|["
                                theItem.SubItems(mainNumber).Text = Nothing
                            End If
                        End If

                    Case SubItemTypeFile
                        ' launch the file dialog
                        Dim otherFile As String = DialogFileOpen(LanguageMgnt.GetMessage(22), "", defValue)

                        ' An empty result from the file dialog leaves the current text unchanged.
                        If Len(otherFile) > 0 Then theItem.SubItems(mainNumber).Text = otherFile

                    Case SubItemTypeUrl
                        ' setting a url text
                        If Len(defValue) <= 0 Then defValue = "http://"

                        ' Empty Url values start the dialog with a plain scheme prefix.
                        otherValue = DialogText(, , defValue, , , True, , acceptNullValue)
                        ' anyt value? then set it
                        If Len(otherValue) > 0 Or acceptNullValue Then
                            theItem.SubItems(mainNumber).Text = otherValue
                        End If

                    Case SubItemTypeStrgLst
                        ' Entries are "value]#[True" for values currently in the text and
                        ' "value]#[False" for further values listed in the mainNumber subitem's
                        ' Tag, each keyed by its value. Example: default "a;b" and Tag "a;b;c"
                        ' give a]#[True, b]#[True, c]#[False.
                        Dim theList As New Collection

                        ' adding existing items
                        For Each subItem2 In Split(defValue, ";")
                            ' A value repeated in the default text reuses a key, the Add raises,
                            ' and the catch reports the error and returns False without changing
                            ' the text.
                            If Len(subItem2) > 0 Then theList.Add(subItem2 & "]#[" & True.ToString, subItem2)
                        Next
                        ' adding available items
                        If theItem.SubItems(mainNumber).Tag IsNot Nothing Then
                            For Each subItem2 In Split(theItem.SubItems(mainNumber).Tag.ToString, ";")
                                ' Contains tests the keys, so a value already listed as selected
                                ' is not added a second time.
                                If Len(subItem2) > 0 And Not theList.Contains(subItem2) Then theList.Add(subItem2 & "]#[" & False.ToString, subItem2)
                            Next
                        End If

                        ' Any result other than -1 rebuilds the text from the collection contents
                        ' left after the dialog.
                        If DialogMgnt.DialogCheckList(theList, , , False, False, True, False) <> -1 Then
                            'getting a collection of text
                            theItem.SubItems(mainNumber).Text = Nothing

                            ' Entries are joined with ";" in collection order; the Collection is
                            ' 1-based.
                            For X As Integer = 1 To theList.Count
                                If Len(theItem.SubItems(mainNumber).Text) > 0 Then theItem.SubItems(mainNumber).Text &= ";"
                                theItem.SubItems(mainNumber).Text &= theList(X).ToString
                            Next
                        End If

                    ' NoEdit makes no change but still returns True.
                    Case SubItemTypeNoEdit
                    Case Else
                        ' Unknown types use the raw defaultValue, not the current text, as the
                        ' dialog default.
                        If editEmptyTag Then
                            ' setting a text
                            otherValue = DialogText(, , defaultValue, , , True, , acceptNullValue)
                            ' anyt value? then add it
                            If Len(otherValue) > 0 Or acceptNullValue Then theItem.SubItems(mainNumber).Text = otherValue
                        End If
                End Select

                valret = True
            End If

        Catch ex As Exception
            addError("LstV- item editing operation failed.|" & ex.Message, True)
        End Try

        Return valret

    End Function

    ''' <summary>
    ''' Case-insensitive test on item text only (subitems are ignored); empty items never match and
    ''' an empty theValue returns False. exceptThisItem lets a renamed item be checked without
    ''' matching itself.
    ''' </summary>
    Public Function IsExistItemString(ByVal theList As ListView, ByVal theValue As String, Optional ByVal exceptThisItem As Integer = -1) As Boolean
        ' search a text Item in a listview control
        Dim ValRet As Boolean = False

        Try
            If theList Is Nothing Or Len(theValue) <= 0 Then Exit Try

            For Each theItem As ListViewItem In theList.Items
                If Len(theItem.Text) <= 0 Then Continue For
                If theItem.Index = exceptThisItem Then Continue For

                If theItem.Text.ToUpper = theValue.ToUpper Then
                    ValRet = True
                    Exit For
                End If
            Next

        Catch ex As Exception
            addError("LstV- searching Item value operation failed.|" & ex.Message)
        End Try

        Return ValRet

    End Function

    ''' <summary>
    ''' Same case-insensitive match as IsExistItemString but returns the first matching item, with
    ''' no index exclusion.
    ''' </summary>
    Public Function GetExistItemString(ByVal theList As ListView, ByVal theValue As String) As ListViewItem
        ' search a text Item in a listview control
        Dim ValRet As ListViewItem = Nothing

        Try
            If theList Is Nothing Or Len(theValue) <= 0 Then Exit Try

            For Each theItem As ListViewItem In theList.Items
                If Len(theItem.Text) <= 0 Then Continue For

                If theItem.Text.ToUpper = theValue.ToUpper Then
                    ValRet = theItem
                    Exit For
                End If
            Next

        Catch ex As Exception
            addError("LstV- getting Item value operation failed.|" & ex.Message)
        End Try

        Return ValRet

    End Function

    ''' <summary>
    ''' Asks for a text and adds it as a new selected item unless an item with the same text,
    ''' ignoring case, exists.
    ''' </summary>
    Public Function AddItemListView(ByRef theList As ListView, Optional ByVal theTitle As String = "", Optional ByVal defaultValue As String = "") As Boolean
        ' add a text Item to a listview control
        Dim Valor As String, theItem As ListViewItem
        Dim Valret As Boolean = False

        Try : If theList Is Nothing Then Exit Try
            ' Clearing first leaves only the new item selected.
            theList.SelectedItems.Clear()

            Valor = DialogText(, theTitle, defaultValue)
            ' The duplicate test uses the value before trimming, and an empty value passes it
            ' because IsExistItemString returns False for empty text.
            If Not IsExistItemString(theList, Valor) Then
                theItem = theList.Items.Add(Valor.Trim)

                theItem.Selected = True
                theItem.EnsureVisible()

                Valret = True
            End If
        Catch ex As Exception
            addError("LstV- adding Item value operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Asks for an item text and a subitem text in one dialog and adds them as a new selected item
    ''' when the first text is not already used, ignoring case.
    ''' </summary>
    Public Function Add2ItemsListView(ByRef theList As ListView, Optional ByVal theTitle As String = "", Optional ByVal defaultValue1 As String = "", Optional ByVal defaultValue2 As String = "", Optional ByVal labelInfo1 As String = Nothing, Optional ByVal labelInfo2 As String = Nothing, Optional ByVal acceptOnlyFirstValue As Boolean = True) As Boolean
        ' launch Item AND SubItem input
        Dim Valret As Boolean = False

        Try : If theList Is Nothing Then Exit Try
            theList.SelectedItems.Clear()

            Dim theValue1 As String = defaultValue1
            Dim theValue2 As String = defaultValue2

            ' theValue1 and theValue2 start as the defaults and carry back what the dialog
            ' returns.
            If DialogTextTextResult(theValue1, theValue2, , , theTitle, , , labelInfo1, labelInfo2, acceptOnlyFirstValue) Then

                If Not IsExistItemString(theList, theValue1) Then
                    Dim theItem As ListViewItem = theList.Items.Add(theValue1.Trim)

                    theItem.Selected = True
                    ' Only the item text is trimmed; the subitem is added as entered.
                    theItem.SubItems.Add(theValue2)
                    theItem.EnsureVisible()

                    Valret = True
                End If
            End If

        Catch ex As Exception
            addError("LstV- adding Item and SubItem value operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Renames the first selected item through a text dialog.
    ''' </summary>
    Public Function ChangeItemListView(ByRef theList As ListView, Optional ByVal theTitle As String = "") As Boolean
        ' Change the Item Value
        Dim Valor As String
        Dim Valret As Boolean = False

        Try : If theList Is Nothing Then Exit Try

            If theList.SelectedItems.Count > 0 Then

                Valor = DialogText(LanguageMgnt.GetMessage(3), theTitle, theList.SelectedItems(0).Text)

                ' The duplicate test does not exclude the selected item, so keeping the same text,
                ' or changing only its letter case, matches itself and returns False without any
                ' change.
                If Not IsExistItemString(theList, Valor) Then
                    'getting a text, set it into Item
                    theList.SelectedItems(0).Text = Valor.Trim

                    Valret = True
                End If
            End If

        Catch ex As Exception
            addError("LstV- changing default Item value operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Edits the text and first subitem of the first selected item in one dialog; with
    ''' checkExistValue the new text must not be used by another item, ignoring case.
    ''' </summary>
    Public Function Change2ItemsListView(ByRef theList As ListView, Optional ByVal theTitle As String = "", Optional ByVal labelInfo1 As String = Nothing, Optional ByVal labelInfo2 As String = Nothing, Optional ByVal acceptOnlyFirstValue As Boolean = True, Optional ByVal checkExistValue As Boolean = True) As Boolean
        ' Change the Item Value
        Dim Valret As Boolean = False

        Try : If theList Is Nothing Then Exit Try

            If theList.SelectedItems.Count > 0 Then
                Dim theValue1 As String = theList.SelectedItems(0).Text
                ' check and add subitem
                If theList.SelectedItems(0).SubItems.Count <= 1 Then theList.SelectedItems(0).SubItems.Add("")
                ' The subitem was added just above when missing, so index 1 exists here.
                Dim theValue2 As String = theList.SelectedItems(0).SubItems(1).Text

                If DialogTextTextResult(theValue1, theValue2, , , theTitle, , , labelInfo1, labelInfo2, acceptOnlyFirstValue) Then
                    ' check if item doesnt istanciate
                    If checkExistValue Then
                        ' The selected item's own index is excluded, so leaving its text unchanged
                        ' is accepted.
                        If IsExistItemString(theList, theValue1, theList.SelectedItems(0).Index) Then
                            LogEventManagement.WriteTheLog("Item already exists with identical Text: " & theValue1, LogEventManagement.TypeOfLog.LogDefault, False, False)
                            ' A duplicate is logged and jumps past the update, returning False
                            ' with the item unchanged.
                            Valret = False : GoTo isEnd
                        End If
                    End If
                    'getting texts, set them into SubItems
                    theList.SelectedItems(0).Text = theValue1.Trim
                    theList.SelectedItems(0).SubItems(1).Text = theValue2.Trim

                    Valret = True
                End If

            End If

        Catch ex As Exception
            addError("LstV- changing selected Item and SubItem value operation failed.|" & ex.Message)
        End Try

isEnd:
        Return Valret

    End Function

    ''' <summary>
    ''' Deletes after a yes/no dialog that shows only the first selected item's text, whether one or
    ''' all selected items are removed.
    ''' </summary>
    Public Function DeleteItemListView(ByRef theList As ListView, Optional ByVal theTitle As String = "", Optional ByVal deleteAllSelected As Boolean = False) As Boolean
        ' delete the Item on listview control
        Dim Valret As Boolean = False

        Try
            If theList Is Nothing Then Exit Try

            If theList.SelectedItems.Count > 0 Then

                If DialogTrueFalse(LanguageMgnt.GetMessage(17) & vbCrLf & vbCrLf & vbTab & theList.SelectedItems(0).Text, theTitle) Then

                    If Not deleteAllSelected Then
                        theList.Items.Remove(theList.SelectedItems(0))
                    Else
                        For Each SelItem As ListViewItem In theList.SelectedItems
                            theList.Items.Remove(SelItem)
                        Next
                    End If
                    ' Leaves no selection behind once the confirmation was accepted.
                    theList.SelectedItems.Clear()

                    Valret = True
                End If
            End If

        Catch ex As Exception
            addError("LstV- deleting selected Item value operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Removes every item after confirmation; an empty ListView returns False without asking.
    ''' </summary>
    Public Function ClearItemsListView(ByRef theList As ListView, Optional ByVal theTitle As String = "") As Boolean
        ' delete all items to the listview control
        Dim Valret As Boolean = False

        Try : If theList Is Nothing Then Exit Try
            If theList.Items.Count <= 0 Then Exit Try

            ' The prompt shows the first item's text followed by "..." to stand for the rest.
            If DialogTrueFalse(LanguageMgnt.GetMessage(12) & vbCrLf & vbCrLf & vbTab & theList.Items(0).Text & "...", theTitle) Then
                theList.Items.Clear()
                Valret = True
            End If

        Catch ex As Exception
            addError("LstV- deleting all Items value operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Rebuilds items from the children of theNode: each child whose ImageKey is icoMain becomes an
    ''' item, and its children whose ImageKey is icoItem and whose Tag is set give the values. A
    ''' grandchild text such as "SubItem_2" with Tag "x" sets subitem 2 to "x"; index 0 sets the
    ''' item text.
    ''' </summary>
    Public Function SetLVitemsFromTVnode(ByVal theList As ListView, ByRef theNode As TreeNode, ByVal icoMain As String, ByVal icoItem As String, Optional ByVal deleteBeforeAdding As Boolean = True) As Boolean
        ' set listview with node
        Dim ValRet As Boolean = False

        Try
            If theList Is Nothing Or theNode Is Nothing Then Exit Try

            ' With deleteBeforeAdding False the new items are appended after the existing ones.
            If deleteBeforeAdding Then theList.Items.Clear()
            Dim LSValue() As String

            For Each ITEMnode As TreeNode In theNode.Nodes
                If ITEMnode.ImageKey <> icoMain Then Continue For

                ' Every item is created, even when none of its value nodes is usable, so node
                ' count and item count stay aligned.
                Dim NEWItem As ListViewItem = theList.Items.Add("")

                If Not NEWItem Is Nothing Then

                    ' The node's Tag is the initial item text; a value node with index 0 overrides
                    ' it.
                    If Not ITEMnode.Tag Is Nothing Then NEWItem.Text = ITEMnode.Tag.ToString

                    ' Pre-creates empty subitems up to the column count so any column index read
                    ' from a node can be written directly.
                    For y = 1 To NEWItem.ListView.Columns.Count - 1
                        NEWItem.SubItems.Add("")
                    Next

                    For Each subitemNode As TreeNode In ITEMnode.Nodes
                        If subitemNode.ImageKey <> icoItem Then Continue For

                        If Not subitemNode.Tag Is Nothing Then
                            LSValue = Split(subitemNode.Text, "_")

                            ' The number after the first "_" is the target index; a text without
                            ' "_" or with a non-numeric part raises, and the catch returns False
                            ' with the items already built left in place.
                            Select Case CInt(LSValue(1))
                                Case 0
                                    NEWItem.Text = subitemNode.Tag.ToString
                                ' Indexes at or above the subitem count are ignored.
                                Case Is < NEWItem.SubItems.Count
                                    NEWItem.SubItems(CInt(LSValue(1))).Text = subitemNode.Tag.ToString
                            End Select
                        End If
                    Next
                End If
            Next

            ValRet = True
        Catch ex As Exception
            addError("LstV- setting List from Node operation failed.|" & ex.Message)
        End Try

        Return ValRet

    End Function

    ''' <summary>
    ''' Writes the items as children of theNode for SetLVitemsFromTVnode to read back: one node per
    ''' item keyed "Item_&lt;index&gt;" with icoMain, and under it one node per subitem keyed
    ''' "SubItem_&lt;n&gt;" with icoItem, starting at n = 1.
    ''' </summary>
    Public Function PushLVitemsToTVnode(ByVal theList As ListView, ByRef theNode As TreeNode, ByVal icoMain As String, ByVal icoItem As String, Optional ByVal deleteBeforeAdding As Boolean = True) As Boolean
        ' set Node from listview
        Dim ValRet As Boolean = False

        Try
            If theList Is Nothing Or theNode Is Nothing Then Exit Try

            ' Existing children are removed first by default, so repeated pushes do not
            ' accumulate.
            If deleteBeforeAdding Then TreeMgnt.DeleteChildrenTreeNode(theNode)

            ' An empty list still succeeds after the children have been cleared.
            If theList.Items.Count <= 0 Then ValRet = True : Exit Try

            Dim itemNode As TreeNode = Nothing

            For Each theItem As ListViewItem In theList.Items
                ' The item text is passed when the item node is created; subitem 0 therefore gets
                ' no separate "SubItem_0" node.
                itemNode = TreeMgnt.AddTreeNode("Item_" & theItem.Index.ToString, theNode, icoMain, icoMain, theItem.Text)

                ' A failed node creation stops the push and returns False, leaving the nodes
                ' already added.
                If itemNode Is Nothing Then
                    addError("LstV- adding Item to Node operation failed.|" & theItem.Text)
                    Exit Try
                End If

                For y = 1 To theItem.SubItems.Count - 1
                    TreeMgnt.AddTreeNode("SubItem_" & y.ToString, itemNode, icoItem, icoItem, theItem.SubItems(y).Text)
                Next
            Next

            ValRet = True
        Catch ex As Exception
            addError("LstV- pushing List to Node operation failed.|" & ex.Message)
        End Try

        Return ValRet

    End Function

#End Region

#Region " EXPORT CSV "

    ''' <summary>
    ''' Asks for a file through DialogFileOpen and imports it with LVimport, clearing the list
    ''' first; a cancelled dialog reaches LVimport with an empty path, which logs and returns False.
    ''' </summary>
    Public Function ImportListFromCSV(ByVal theList As ListView, Optional ByVal theFileLabel As String = "Import", Optional ByVal separatorValue As String = ";", Optional ByVal existHeader As Boolean = False) As Boolean
        Dim Valret As Boolean = False

        Try
            Valret = LVimport(theList, DialogFileOpen(LanguageMgnt.currentLanguage.GetMessage(23), "csv", theFileLabel & ".csv", LanguageMgnt.currentLanguage.GetMessage(10)), separatorValue, existHeader)

        Catch ex As Exception
            addError("LstV- importing from file operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Reads a delimited text file into theList, one item per line: the first field is the item
    ''' text and the rest become subitems. Fields are split on the separator as they are, with no
    ''' quote handling.
    ''' </summary>
    Private Function LVimport(ByVal theList As ListView, ByVal theFile As String, Optional ByVal theSeparator As String = ";", Optional ByVal existHeader As Boolean = True, Optional ByVal clearBefore As Boolean = True) As Boolean
        ' Import list from file
        Dim valret As Boolean = False
        Dim StreamRead As IO.StreamReader = Nothing

        Try
            ' Each failed precondition writes a log entry and returns False before the file is
            ' opened.
            If theList Is Nothing Or Len(theFile) <= 0 Then LogEventManagement.WriteTheLog("Unknow to import data to list: " & theFile, "ListImport", False, False, False) : Exit Try
            If Len(theSeparator) <= 0 Then LogEventManagement.WriteTheLog("Unknow to import data list without separator: " & theFile, "ListImport", False, False, False) : Exit Try
            If Not IO.File.Exists(theFile) Then LogEventManagement.WriteTheLog("Unable to import data list without existing file: " & theFile, "ListImport", False, False, False) : Exit Try

            Dim theHeader As String = Nothing
            Dim theLine As String = Nothing

            Dim mystr As IO.Stream = IO.File.OpenRead(theFile)
            ' Encoding.Default reads the file in the system default encoding, the same one
            ' LVexport writes with.
            StreamRead = New IO.StreamReader(mystr, System.Text.Encoding.Default)
            ' The reader starts at the beginning of the freshly opened stream.
            StreamRead.BaseStream.Seek(0, IO.SeekOrigin.Begin)

            ' clear before
            If clearBefore And theList.Items.Count > 0 Then theList.Items.Clear()

            ' read the first line!
            If existHeader Then
                ' With existHeader the first line names the columns and is never imported as an
                ' item.
                theHeader = StreamRead.ReadLine
                Dim stringBites() As String = Split(theHeader, theSeparator)

                ' A ListView with no columns gets one generic column per header field before the
                ' names are applied.
                If theList.Columns.Count = 0 And stringBites.Length > 0 Then
                    For i = 1 To stringBites.Length
                        theList.Columns.Add("item #" & i)
                    Next
                End If

                ' adding column names
                If stringBites.Length = theList.Columns.Count Then
                    ' Header names are applied only when the field count equals the column count;
                    ' otherwise the existing column texts are kept.
                    Dim X As Integer = 0
                    For Each colum As ColumnHeader In theList.Columns
                        colum.Text = stringBites(X)
                        X += 1
                    Next
                End If
            End If

            ' read the rest of the file until end. 
            Do While StreamRead.Peek() > -1
                ' Lines without the separator are skipped, so single-field lines never become
                ' items.
                theLine = StreamRead.ReadLine
                ' check for separator if is it a string separated?
                If theLine.Contains(theSeparator) Then
                    ' Now, fill values into the array
                    Dim stringBites() As String = Split(theLine, theSeparator)

                    ' Without a header, the first line that holds the separator defines the column
                    ' count.
                    If theList.Columns.Count = 0 And stringBites.Length > 0 Then
                        For i = 1 To stringBites.Length
                            theList.Columns.Add("item #" & i)
                        Next
                    End If
                    ' adding rows
                    If stringBites.Length > theList.Columns.Count Then ReDim Preserve stringBites(theList.Columns.Count - 1)

                    ' Lines longer than the column count were cut to it just above; shorter lines
                    ' are skipped. Example with 2 columns: "a;b;c" gives item "a" with subitem
                    ' "b", while "a" alone never reaches this test.
                    If stringBites.Length = theList.Columns.Count Then
                        Dim nuwItem As ListViewItem = theList.Items.Add(stringBites(0))

                        If stringBites.Length > 1 Then
                            For I = 1 To stringBites.Length - 1
                                nuwItem.SubItems.Add(stringBites(I))
                            Next
                        End If
                    End If
                End If
            Loop

            valret = True
        Catch ex As Exception
            addError("LstV- import file operation failed: " & ex.Message & "|" & theFile)
        Finally
            ' Closing the reader also closes the file stream it wraps.
            If Not StreamRead Is Nothing Then StreamRead.Close()
            StreamRead = Nothing
        End Try

        Return valret

    End Function

    ''' <summary>
    ''' Asks for a target file through DialogFileSave and writes the list with LVexport.
    ''' </summary>
    Public Function ExportListToCSV(ByVal theList As ListView, Optional ByVal theFileLabel As String = "Export", Optional ByVal separatorValue As String = ";", Optional ByVal existHeader As Boolean = False) As Boolean
        Dim Valret As Boolean = False

        Try
            Valret = LVexport(theList, DialogFileSave(LanguageMgnt.currentLanguage.GetMessage(23), "csv", theFileLabel & ".csv", LanguageMgnt.currentLanguage.GetMessage(5)), separatorValue, existHeader)

        Catch ex As Exception
            addError("LstV- exporting from file operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Writes every item as one line, its subitem texts joined by separatorValue, optionally
    ''' preceded by a header line of column texts. Values are written as they are, so a value
    ''' containing the separator reads back through LVimport as extra fields.
    ''' </summary>
    Private Function LVexport(ByVal theList As ListView, ByVal theFile As String, Optional ByVal separatorValue As String = ";", Optional ByVal exportHeader As Boolean = False) As Boolean
        ' EXPORT List definitly!
        Dim valret As Boolean = False

        Try
            ' Each failed precondition is logged and returns False without touching the file.
            If theList Is Nothing Or Len(theFile) <= 0 Then LogEventManagement.WriteTheLog("Unknow to export data List: " & theFile, "LVExport", False, False, False) : Exit Try
            If theList.Items Is Nothing Then LogEventManagement.WriteTheLog("Unknow to export empty List: " & theFile, "LVExport", False, False, False) : Exit Try
            If Len(separatorValue) <= 0 Then LogEventManagement.WriteTheLog("Unknow to export List without separator: " & theFile, "LVExport", False, False, False) : Exit Try

            Dim stringBuilder As New System.Text.StringBuilder()
            Dim valorstring As String = String.Empty

            ' adding column names
            If exportHeader Then
                ' Every column is followed by a separator; the trailing one is removed below.
                For Each colum As ColumnHeader In theList.Columns
                    valorstring &= colum.Text & separatorValue
                Next

                ' LastIndexOf finds the separator appended last, for example "a;b;" becomes "a;b".
                ' With no columns the string is empty, LastIndexOf returns -1 and Remove raises,
                ' so the export returns False.
                valorstring = valorstring.Remove(valorstring.LastIndexOf(separatorValue), separatorValue.Length)
                stringBuilder.AppendLine(valorstring)
            End If

            For Each lstvRow As ListViewItem In theList.Items
                valorstring = String.Empty

                ' Rows carry as many fields as that item has subitems, so field counts can differ
                ' from line to line.
                For x As Integer = 0 To lstvRow.SubItems.Count - 1
                    valorstring &= lstvRow.SubItems.Item(x).Text & separatorValue
                Next

                valorstring = valorstring.Remove(valorstring.LastIndexOf(separatorValue), separatorValue.Length)
                stringBuilder.AppendLine(valorstring)
            Next

            ' WriteAllText replaces any existing file content.
            IO.File.WriteAllText(theFile, stringBuilder.ToString, System.Text.Encoding.Default)

            stringBuilder = Nothing

            valret = True
        Catch ex As Exception
            addError("LstV- exporting data operation failed: " & ex.Message & "|" & theFile)
        End Try

        Return valret

    End Function

#End Region

#Region " LISTVIEW AND DATAGRID VIEW INTERACTION "

    ''' <summary>
    ''' Replaces the ListView's items and columns with one column per grid column, copying header
    ''' text, width and horizontal alignment; hidden grid columns are skipped unless
    ''' copyUnvisibleColumn is set. Groups are not touched.
    ''' </summary>
    Public Function DGVcolumnsToLV(ByRef theList As ListView, ByVal theGrid As DataGridView, Optional ByVal copyUnvisibleColumn As Boolean = False) As Boolean
        ' build the listview columns from the grid columns
        Dim ValRet As Boolean = False

        Try
            If theList Is Nothing Or theGrid Is Nothing Then Exit Try
            If theGrid.ColumnCount <= 0 Then Exit Try

            ' clear Lstv
            theList.Items.Clear()
            ' Items are cleared before the columns so no item keeps subitems for columns that no
            ' longer exist.
            theList.Columns.Clear()

            For Each theColumn As DataGridViewColumn In theGrid.Columns
                If Not theColumn.Visible And Not copyUnvisibleColumn Then Continue For
                ' column width
                Dim theLSVcolumn As ColumnHeader = theList.Columns.Add(theColumn.HeaderText)
                theLSVcolumn.Width = theColumn.Width
                ' Text alignment
                Select Case theColumn.DefaultCellStyle.Alignment
                    ' Only the horizontal part of the grid alignment is kept; NotSet and any other
                    ' value become left alignment.
                    Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.NotSet
                        theLSVcolumn.TextAlign = HorizontalAlignment.Left
                    Case DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.TopCenter
                        theLSVcolumn.TextAlign = HorizontalAlignment.Center
                    Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight
                        theLSVcolumn.TextAlign = HorizontalAlignment.Right
                    Case Else
                        theLSVcolumn.TextAlign = HorizontalAlignment.Left
                End Select
            Next

            ValRet = True
        Catch ex As Exception
            addError("LstV- building LV columns from Grid operation failed.|" & ex.Message)
        End Try

        Return ValRet

    End Function

    ''' <summary>
    ''' Appends one item built from a grid row and returns its index, or -1. Cell 0 always becomes
    ''' the item text; later cells become subitems, skipping hidden ones unless copyUnvisibleColumn
    ''' is set.
    ''' </summary>
    Public Function CopyDGVrowToLV(ByRef theList As ListView, ByVal theRow As DataGridViewRow, Optional ByVal copyUnvisibleColumn As Boolean = False) As Integer
        ' Copy rows from Grid view to ListView control, if they are visible only
        Dim ValRet As Integer = -1

        Try
            If theList Is Nothing Or theRow Is Nothing Then Exit Try
            If theRow.Cells.Count <= 0 Then Exit Try

            Dim NEWitem As ListViewItem = theList.Items.Add("")

            If Not NEWitem Is Nothing Then
                ' A Nothing cell value leaves the item text empty.
                If theRow.Cells(0).Value IsNot Nothing Then NEWitem.Text = theRow.Cells(0).Value.ToString

                For X As Integer = 1 To theRow.Cells.Count - 1
                    ' A skipped hidden cell shifts every later cell one subitem to the left of its
                    ' grid position.
                    If Not theRow.Cells(X).Visible And Not copyUnvisibleColumn Then Continue For
                    ' no added
                    If X > theList.Columns.Count Then Exit For

                    ' Exit For above compares the cell index with the column count. Example with 3
                    ' columns and 5 visible cells: cell 0 is the text, cells 1 to 3 become
                    ' subitems, and cell 4 stops the loop.
                    If theRow.Cells(X).Value IsNot Nothing Then
                        NEWitem.SubItems.Add(theRow.Cells(X).Value.ToString)
                    Else
                        NEWitem.SubItems.Add("")
                    End If
                Next

                ValRet = NEWitem.Index
            End If

        Catch ex As Exception
            addError("LstV- copying DGV row to LV operation failed.|" & ex.Message)
        End Try

        Return ValRet

    End Function

#End Region

#Region " LISTVIEW AND LIST INTERACTION "

    ''' <summary>
    ''' Replaces the items with one item per non-empty string; with uniqValue a string already
    ''' present, ignoring case, is skipped, so "A" followed by "a" keeps only "A". Returns False,
    ''' leaving the items untouched, when either argument is Nothing.
    ''' </summary>
    Public Function SetListVfromList(ByVal LView As ListView, ByVal theList As List(Of String), Optional ByVal uniqValue As Boolean = True) As Boolean
        ' set a ListView from a list of strings
        Dim valret As Boolean = False

        Try
            If Not LView Is Nothing And Not theList Is Nothing Then

                LView.Items.Clear()

                For Each Nom As String In theList
                    If Len(Nom) <= 0 Then Continue For
                    ' UNIQUE VALUE
                    If uniqValue Then
                        ' IsExistItemString scans all items for every string, so the cost grows
                        ' with the square of the list length.
                        If Not IsExistItemString(LView, Nom) Then LView.Items.Add(Nom)
                    Else
                        LView.Items.Add(Nom)
                    End If
                Next

                valret = True
            End If

        Catch ex As Exception
            addError("LstV- setting listV from list operation failed.|" & ex.Message)
        End Try

        Return valret

    End Function

    ''' <summary>
    ''' Splits theValues with theSep through StringToList and loads the parts with SetListVfromList;
    ''' an empty string returns False without clearing the ListView.
    ''' </summary>
    Public Function SetListVfromString(ByVal LView As ListView, ByVal theValues As String, Optional ByVal theSep As String = ";", Optional ByVal uniqValue As Boolean = True) As Boolean
        ' set a ListView from a String separated by something
        Dim valret As Boolean = False

        Try
            If Len(theValues) > 0 Then

                valret = SetListVfromList(LView, StringToList(theValues, theSep), uniqValue)
            End If

        Catch ex As Exception
            addError("LstV- setting listV from string operation failed.|" & ex.Message)
        End Try

        Return valret

    End Function

    ''' <summary>
    ''' Joins the item texts with theSep; returns Nothing when there are no items or all texts are
    ''' empty.
    ''' </summary>
    Public Function ListVtoString(ByVal LView As ListView, Optional ByVal theSep As String = ";") As String
        ' get a String separated by something from a list of Items in a ListView
        Dim valret As String = Nothing

        Try
            If LView Is Nothing Then Exit Try

            For Each Lsvitem As ListViewItem In LView.Items
                ' The separator is added before an item's text is tested, so empty items in the
                ' middle keep an empty slot while leading empty items leave none. Example: "a",
                ' "", "b" give "a;;b", while "", "b" give "b".
                If Len(valret) > 0 Then valret = valret & theSep
                If Len(Lsvitem.SubItems(0).Text) > 0 Then valret = valret & Lsvitem.SubItems(0).Text
            Next

        Catch ex As Exception
            addError("LstV- changing listV to string operation failed.|" & ex.Message)
        End Try

        Return valret

    End Function

    ''' <summary>
    ''' Returns True as soon as one item is checked; a ListView without items returns False.
    ''' </summary>
    Public Function IsCheckedAtLeast(ByVal LView As ListView) As Boolean
        ' check if there is an item checked in ListView Control
        Dim Valret As Boolean = False

        Try
            If LView Is Nothing Then Exit Try
            If LView.Items.Count <= 0 Then Exit Try

            For Each selVar As ListViewItem In LView.Items
                If selVar.Checked Then
                    Valret = True
                    Exit For
                End If
            Next

        Catch ex As Exception
            addError("LstV- checking list items checked operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Returns {row, column, 0} for the first selected item and the column under Position.X, with
    ''' column 0 when no column contains X. Needs a selected item; with none the read raises and the
    ''' catch returns Nothing.
    ''' </summary>
    Public Function GetLVrowColumn(ByVal LView As ListView, ByVal Position As Point) As Integer()
        Dim Valret As Integer() = Nothing

        Try
            If LView Is Nothing Then Exit Try

            ' Pads the selected item with empty subitems up to the column count so the column
            ' found always has a subitem to edit.
            While LView.SelectedItems(0).SubItems.Count < LView.Columns.Count
                LView.SelectedItems(0).SubItems.Add("")
            End While

            ' Three elements; only the first two are filled, the third stays 0.
            Dim saveSel(2) As Integer
            ' save the selected item (row part)
            saveSel(0) = LView.SelectedItems(0).Index
            saveSel(1) = 0
            ' Then detect the colum part
            Dim theSubItemTotalWidth As Integer = 0
            ' now, detect the subitem (column part)
            For Each theColumn As ColumnHeader In LView.Columns
                ' Left edge of the column is the sum of widths of all columns with a lower Index,
                ' in collection order.
                theSubItemTotalWidth = 0

                For i As Integer = 0 To theColumn.Index - 1
                    theSubItemTotalWidth = theSubItemTotalWidth + LView.Columns(i).Width
                Next

                ' Both comparisons are strict, so an X exactly on a column edge matches no column.
                ' Example with widths 100 and 80: X 150 gives column 1, X 100 gives the default 0.
                If Position.X > theSubItemTotalWidth And
                Position.X < (theSubItemTotalWidth + theColumn.Width) Then
                    saveSel(1) = theColumn.Index
                    Exit For
                End If
            Next

            Valret = saveSel
        Catch ex As Exception
            addError("LstV- getting list row column operation failed.|" & ex.Message)
        End Try

        Return Valret

    End Function

    ''' <summary>
    ''' Enables every ToolStripButton in theCollButtons when the ListView has a selected item and
    ''' disables them otherwise; returns that same flag.
    ''' </summary>
    Public Function EnableToolButtonFromSelectedList(ByVal theList As ListView, ByVal theCollButtons As Collection) As Boolean
        ' Set the ActivButton(ToolStripButton)
        Dim valret As Boolean = False

        Try : If theList Is Nothing Or theCollButtons Is Nothing Then Exit Try
            ' The flag is set before the loop, so if an entry cannot be converted the catch still
            ' returns the selection state, with only the earlier buttons updated.
            If theList.SelectedItems.Count > 0 Then valret = True

            Dim theButton As ToolStripButton = Nothing

            For X As Integer = 1 To theCollButtons.Count
                ' Collection indexes start at 1.
                theButton = CTypeDynamic(Of ToolStripButton)(theCollButtons(X))

                theButton.Enabled = valret
            Next

        Catch ex As Exception
            addError("LstV- enabling Buttons list operation failed: " & valret & "|" & ex.Message, True)
        End Try

        Return valret

    End Function

#End Region

#Region " CLASS "

    ''' <summary>
    ''' Snapshot of one ListViewItem: each subitem's text and tag, plus the item's group name, which
    ''' can be written back with SetTo or stored as XML. It uses Id, logIt and logActivity, which it
    ''' does not declare itself.
    ''' </summary>
    Public Class ListViewItemStore
        Inherits LogEventManagement.ClassLogIt

        ''' <summary>
        ''' Keyed by subitem position; each value is a two-element array {Text, Tag string}. It
        ''' stays Nothing until SetFrom fills it or a caller assigns it.
        ''' </summary>
        Private _SubItems As System.Collections.Generic.SortedList(Of Integer, String())

#Region " New "

        Public Sub New(Optional ByVal traceActivity As Boolean = False)
            MyBase.New()

            Try
                logActivity = traceActivity

                ' Sets the label prefixed to this object's log and error messages.
                InfoLabel = XmlListViewItem

            Catch ex As Exception
                addError(InfoLabel & "- new object.|" & ex.Message)
            End Try

        End Sub

#End Region

#Region " GET&SET "

        ''' <summary>
        ''' Name of the item's group, not its header; SetTo recreates a missing group from this name
        ''' alone.
        ''' </summary>
        Public Property Group() As String = Nothing

        Public Property SubItems() As System.Collections.Generic.SortedList(Of Integer, String())
            Get
                Return _SubItems
            End Get
            Set(ByVal value As System.Collections.Generic.SortedList(Of Integer, String()))
                _SubItems = value
            End Set
        End Property

        ''' <summary>
        ''' One line per subitem in key order, each joining its text and tag with theSeparator.
        ''' Example: {0: {"a","x"}, 1: {"b",""}} gives "a]|[x", a line break, then "b]|[". A Nothing
        ''' SubItems raises and returns an empty string.
        ''' </summary>
        Public Function GetItems(Optional ByVal theSeparator As String = "]|[") As String
            Dim Valret As String = ""

            Try
                For Each sub_Item In SubItems.Keys
                    If Valret.Length <= 0 Then
                        Valret = Join(SubItems(sub_Item), theSeparator)
                    Else
                        Valret &= vbCrLf & Join(SubItems(sub_Item), theSeparator)
                    End If
                Next

            Catch ex As Exception
                addError(InfoLabel & "- getting items operation failed.|" & ex.Message)
            End Try

            Return Valret

        End Function

        ''' <summary>
        ''' Joins only the subitem texts with theSeparator, each new text placed in front, so keys
        ''' 0, 1, 2 with texts a, b, c give "c]|[b]|[a".
        ''' </summary>
        Public Function GetFormatedItems(Optional ByVal dontGetEmpty As Boolean = True, Optional ByVal theSeparator As String = "]|[") As String
            Dim Valret As String = ""

            Try
                For Each sub_Item In SubItems.Keys
                    ' With dontGetEmpty, any empty text makes the whole result Nothing.
                    If dontGetEmpty Then
                        If Len(SubItems(sub_Item)(0)) <= 0 Then Valret = Nothing : Exit For
                    End If

                    ' Without dontGetEmpty an empty text in front is replaced by the next one, so
                    ' texts "" and "b" give "b".
                    If Valret.Length <= 0 Then
                        Valret = SubItems(sub_Item)(0)

                    Else
                        Valret = SubItems(sub_Item)(0) & theSeparator & Valret

                    End If
                Next

            Catch ex As Exception
                addError(InfoLabel & "- getting formated items operation failed.|" & ex.Message)
            End Try

            Return Valret

        End Function

        ''' <summary>
        ''' Rebuilds SubItems from theItem with keys 0..n-1 and records the group name; returns
        ''' False for Nothing.
        ''' </summary>
        Public Function SetFrom(ByVal theItem As ListViewItem) As Boolean
            SetFrom = False

            Try
                If theItem Is Nothing Then Exit Try

                If SubItems Is Nothing Then SubItems = New System.Collections.Generic.SortedList(Of Integer, String())
                If SubItems Is Nothing Then Exit Try

                ' Previous contents are dropped, so the snapshot always mirrors the latest item.
                SubItems.Clear()

                If Not theItem.SubItems Is Nothing AndAlso theItem.SubItems.Count > 0 Then

                    For sub_Item As Integer = 0 To theItem.SubItems.Count - 1
                        ' A Nothing subitem tag is replaced by "" on the source item itself so it
                        ' can be stored as a string.
                        If theItem.SubItems(sub_Item).Tag Is Nothing Then theItem.SubItems(sub_Item).Tag = ""

                        SubItems.Add(sub_Item, {theItem.SubItems(sub_Item).Text, theItem.SubItems(sub_Item).Tag.ToString})
                    Next
                End If

                ' Reset first so an item outside any group does not keep a previous name.
                Group = Nothing

                If Not theItem.Group Is Nothing Then Group = theItem.Group.Name

                SetFrom = True
            Catch ex As Exception
                addError(InfoLabel & "- setting from item operation failed.|" & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Writes the snapshot into theItem: group, then subitems. theItem must already belong to a
        ''' ListView, since the group is looked up in theItem.ListView; ListViewStore.SetTo adds
        ''' each item before calling this.
        ''' </summary>
        Public Function SetTo(ByRef theItem As ListViewItem) As Boolean
            SetTo = False

            Try
                If SubItems Is Nothing Then Exit Try
                If theItem Is Nothing Then Exit Try

                If Len(Group) > 0 Then
                    Dim iGroup As ListViewGroup = Nothing

                    ' track the group by label
                    For Each theGroup As ListViewGroup In theItem.ListView.Groups
                        ' Group names are matched case-sensitively; a missing group is created
                        ' with the name only, without header.
                        If theGroup.Name = Group Then
                            iGroup = theGroup
                            Exit For
                        End If
                    Next

                    ' add new group
                    If iGroup Is Nothing Then
                        iGroup = New ListViewGroup
                        iGroup.Name = Group

                        theItem.ListView.Groups.Add(iGroup)
                    End If

                    theItem.Group = iGroup
                End If

                ' After the clear, entry 0 is written into the item's first subitem and every
                ' later entry is appended, so the item ends with one subitem per stored entry.
                If Not theItem.SubItems Is Nothing Then theItem.SubItems.Clear()

                If SubItems.Count > 0 Then

                    ' Entries are read by key 0..Count-1, so the keys must be contiguous from 0 as
                    ' SetFrom produces; a gap raises and SetTo returns False.
                    For sub_Item As Integer = 0 To SubItems.Count - 1
                        If sub_Item = 0 Then
                            theItem.SubItems(sub_Item).Text = SubItems(sub_Item)(0)
                            theItem.SubItems(sub_Item).Tag = SubItems(sub_Item)(1)
                        Else
                            Dim sub_Add As ListViewItem.ListViewSubItem = theItem.SubItems.Add(SubItems(sub_Item)(0))

                            If Not sub_Add Is Nothing Then sub_Add.Tag = SubItems(sub_Item)(1)
                        End If
                    Next
                End If

                SetTo = True
            Catch ex As Exception
                addError(InfoLabel & "- setting to item operation failed.|" & ex.Message)
            End Try

        End Function

#End Region

#Region " XML DATABASE "

        ''' <summary>
        ''' Appends a node named theSubPath under theMain with an "id" attribute and, when a group
        ''' is set, a "Label" attribute holding the group name, then delegates the subitems to
        ''' XmlPushSortedList and returns its result.
        ''' </summary>
        Public Function PushToXml(ByRef theXml As XmlDataMgnt.XmlMgnt, ByRef theMain As XmlNode, ByVal mainPath As String, Optional ByVal theSubPath As String = XmlListViewItemList) As Boolean
            ' push the item to the Xml database
            PushToXml = False

            Try
                If theXml Is Nothing Or theMain Is Nothing Then Exit Try

                Dim theXmlNode As XmlNode = Nothing
                Dim xPath As String = mainPath

                ' setting a list node
                theXmlNode = theXml.CreateNode(xPath, theSubPath)
                ' A failed node creation reports an error and returns False before anything is
                ' appended.
                If theXmlNode Is Nothing Then addError(InfoLabel & "- unable to add LSV item node.|" & xPath & "/" & theSubPath) : Exit Try

                ' Path handed to XmlPushSortedList so the subitem nodes are addressed under the
                ' new node.
                xPath &= "/" & theSubPath
                If theMain.AppendChild(theXmlNode) Is Nothing Then logIt("Unable to add Item sub node: " & xPath) : Exit Try

                ' adding Id
                theXml.SetAttribute(theXmlNode, theXml.CreateAttribute("id", Id.ToString))

                If Len(Group) > 0 Then theXml.SetAttribute(theXmlNode, theXml.CreateAttribute("Label", Group))

                ' The result of this call becomes the method's result; the id and group attributes
                ' are already written even when it fails.
                PushToXml = theXml.XmlPushSortedList(theXmlNode, xPath, SubItems)

            Catch ex As Exception
                addError(InfoLabel & "- data pushing to Xml failed.|" & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Reads the "id" and "Label" attributes written by PushToXml into Id and Group, then loads
        ''' the subitems with XmlSetSortedList.
        ''' </summary>
        Public Function SetFromXmlNode(ByRef theXml As XmlDataMgnt.XmlMgnt, ByVal theNode As XmlNode) As Boolean
            ' Set the item from a Xml node
            SetFromXmlNode = False

            Try
                If Not theXml Is Nothing And theNode Is Nothing Then Exit Try
                logIt("Setting object values from Xml node: " & theNode.Name)

                Dim Att As XmlAttribute = Nothing

                ' A missing "id" attribute leaves Id as it was; a present one must convert to an
                ' unsigned long or the catch returns False.
                Att = CType(theNode.Attributes.GetNamedItem("id"), XmlAttribute)
                If Not Att Is Nothing Then Id = CULng(Att.InnerText)

                Att = CType(theNode.Attributes.GetNamedItem("Label"), XmlAttribute)
                If Not Att Is Nothing Then Group = Att.InnerText

                SetFromXmlNode = theXml.XmlSetSortedList(theNode, SubItems)

            Catch ex As Exception
                addError(InfoLabel & "- setting item from Xml Node failed|" & ex.Message)
            End Try

        End Function

#End Region

    End Class

    ''' <summary>
    ''' Snapshot of a whole ListView: Tag, columns, groups and items, copied in with SetFrom,
    ''' written back with SetTo, and stored or read as XML through PushToXml, SetFromXml and
    ''' SetFromXmlNode.
    ''' </summary>
    Public Class ListViewStore
        Inherits LogEventManagement.ClassLogIt

        ''' <summary>
        ''' Items keyed by their position in the source ListView; SetTo re-adds them in key order.
        ''' </summary>
        Private _Items As System.Collections.Generic.SortedList(Of Integer, ListViewItemStore)

#Region " New "

        Public Sub New(Optional ByVal traceActivity As Boolean = False)
            MyBase.New()

            Try
                logActivity = traceActivity

                InfoLabel = XmlListView

            Catch ex As Exception
                addError(InfoLabel & "- new object.|" & ex.Message)
            End Try

        End Sub

        ''' <summary>
        ''' Takes the snapshot at construction; a failure inside SetFrom is reported there and
        ''' leaves the object partly filled.
        ''' </summary>
        Public Sub New(ByVal theListV As ListView, _
                        Optional ByVal theLabel As String = Nothing, _
                        Optional ByVal traceActivity As Boolean = False)
            MyBase.New()

            Try
                Label = theLabel

                logActivity = traceActivity

                InfoLabel = XmlListView

                SetFrom(theListV)

            Catch ex As Exception
                addError(InfoLabel & "- new object from ListView.|" & ex.Message)
            End Try

        End Sub

#End Region

#Region " GET&SET "

        ''' <summary>
        ''' Free label written as the "Label" attribute of the XML node.
        ''' </summary>
        Public Property Label() As String = Nothing

        Public Property Tag() As String = Nothing

        ''' <summary>
        ''' Keyed by column Name; each value is "text]|[width", split again by SetTo.
        ''' </summary>
        Public Property Columns() As System.Collections.Generic.Dictionary(Of String, String) = Nothing

        ''' <summary>
        ''' Group name mapped to group header.
        ''' </summary>
        Public Property Groups() As System.Collections.Generic.Dictionary(Of String, String) = Nothing

        Public Property Items() As System.Collections.Generic.SortedList(Of Integer, ListViewItemStore)
            Get
                Return _Items
            End Get
            Set(ByVal value As System.Collections.Generic.SortedList(Of Integer, ListViewItemStore))
                _Items = value
            End Set
        End Property

        ''' <summary>
        ''' Copies Tag, columns, groups and items from theListV; returns False for Nothing.
        ''' </summary>
        Public Function SetFrom(ByVal theListV As ListView) As Boolean
            ' Set from ListView
            SetFrom = False

            Try
                If theListV Is Nothing Then Exit Try

                If Not theListV.Tag Is Nothing Then Tag = theListV.Tag.ToString

                If Columns Is Nothing Then Columns = New System.Collections.Generic.Dictionary(Of String, String)
                ' When the ListView has no columns the existing Columns entries are kept rather
                ' than cleared; the same holds for Groups, while Items are cleared every time.
                If Not theListV.Columns Is Nothing AndAlso theListV.Columns.Count > 0 AndAlso Not Columns Is Nothing Then
                    Columns.Clear()

                    For Colum As Integer = 0 To theListV.Columns.Count - 1
                        ' Keys must be distinct: columns added by text alone all have an empty
                        ' Name, so a second such column makes Add raise and SetFrom returns False
                        ' with only part of the snapshot taken.
                        Columns.Add(theListV.Columns(Colum).Name, theListV.Columns(Colum).Text & "]|[" & theListV.Columns(Colum).Width)
                    Next
                End If

                If Groups Is Nothing Then Groups = New System.Collections.Generic.Dictionary(Of String, String)
                If Not theListV.Groups Is Nothing AndAlso theListV.Groups.Count > 0 AndAlso Not Groups Is Nothing Then
                    Groups.Clear()

                    For Grp As Integer = 0 To theListV.Groups.Count - 1
                        ' Duplicate group names raise in the same way as duplicate column names.
                        Groups.Add(theListV.Groups(Grp).Name, theListV.Groups(Grp).Header)
                    Next
                End If

                If Items Is Nothing Then Items = New System.Collections.Generic.SortedList(Of Integer, ListViewItemStore)
                If Not Items Is Nothing Then Items.Clear()
                If Not Items Is Nothing AndAlso Not theListV.Items Is Nothing AndAlso theListV.Items.Count > 0 Then

                    For sub_Item As Integer = 0 To theListV.Items.Count - 1
                        Dim Item As New ListViewItemStore(False)
                        ' An item whose snapshot fails is skipped, leaving a gap in the keys.
                        If Not Item Is Nothing AndAlso Item.SetFrom(theListV.Items(sub_Item)) Then Items.Add(sub_Item, Item)
                    Next
                End If

                SetFrom = True
            Catch ex As Exception
                addError(InfoLabel & "- setting from ListView failed.|" & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Clears theListV and rebuilds it from the snapshot: Tag, columns, groups, then items.
        ''' </summary>
        Public Function SetTo(ByRef theListV As ListView) As Boolean
            ' Set imput to ListView
            SetTo = False

            Try
                If theListV Is Nothing Then Exit Try

                Inititialize(theListV)

                ' A Nothing Tag in the snapshot replaces the empty string set by Inititialize.
                theListV.Tag = Tag

                If Not Columns Is Nothing AndAlso Columns.Count > 0 Then
                    Dim NEWcolumn As ColumnHeader = Nothing
                    Dim DATcolumn As String() = Nothing

                    For Each Colum As String In Columns.Keys
                        If Not Columns(Colum) Is Nothing Then
                            ' Example: "Name]|[120" gives a column titled Name, 120 pixels wide; a
                            ' value without the separator keeps the default width.
                            DATcolumn = Split(Columns(Colum), "]|[")
                            NEWcolumn = theListV.Columns.Add(DATcolumn(0))
                            If Not NEWcolumn Is Nothing Then
                                NEWcolumn.Name = Colum
                                ' A non-numeric width raises and SetTo returns False with the
                                ' ListView partly rebuilt.
                                If DATcolumn.Length > 1 Then NEWcolumn.Width = CInt(DATcolumn(1))
                            End If
                        End If
                    Next
                End If

                If Not Groups Is Nothing AndAlso Groups.Count > 0 Then
                    Dim NEWgroup As ListViewGroup = Nothing

                    For Each Grp As String In Groups.Keys
                        ' Groups whose stored header is Nothing are not recreated.
                        If Not Groups(Grp) Is Nothing Then
                            NEWgroup = New ListViewGroup

                            If Not NEWgroup Is Nothing Then
                                NEWgroup.Name = Grp
                                NEWgroup.Header = Groups(Grp)
                                theListV.Groups.Add(NEWgroup)
                            End If
                        End If
                    Next
                End If

                If Not Items Is Nothing AndAlso Items.Count > 0 Then

                    For Each Item As Integer In Items.Keys
                        If Not Items(Item) Is Nothing Then
                            ' The blank item is added first so it belongs to theListV when
                            ' ListViewItemStore.SetTo looks up its group; a failure is logged and
                            ' the remaining items are still written.
                            If Not Items(Item).SetTo(theListV.Items.Add("")) Then logIt("Unable to add SubItem to ListView: " & Item)
                        End If
                    Next
                End If

                SetTo = True
            Catch ex As Exception
                addError(InfoLabel & "- setting to ListView operation failed.|" & ex.Message)
            End Try

        End Function

#End Region

#Region " XML DATABASE "

        ''' <summary>
        ''' Writes a node named theRoot under theMain with "id", "Label" and "tag" attributes,
        ''' Columns and Groups children, and an Items child holding one "Item" node per stored item.
        ''' A snapshot without items writes nothing at all, not even columns, and returns False.
        ''' </summary>
        Public Function PushToXml(ByRef theXml As XmlDataMgnt.XmlMgnt, ByRef theMain As XmlNode, ByVal mainPath As String, Optional ByVal theRoot As String = XmlListViewList) As Boolean
            ' push the list to the Xml database
            PushToXml = False

            Try
                If theXml Is Nothing Or theMain Is Nothing Then Exit Try

                If Not Items Is Nothing AndAlso Items.Count > 0 Then
                    Dim theXmlNode As XmlNode = Nothing
                    Dim xPath As String = mainPath

                    ' setting a list node
                    theXmlNode = theXml.CreateNode(xPath, theRoot)
                    ' A failed node creation reports an error and returns False.
                    If theXmlNode Is Nothing Then addError(InfoLabel & "- unable to add LSV node.|" & xPath & "/" & theRoot) : Exit Try

                    xPath &= "/" & theRoot
                    If theMain.AppendChild(theXmlNode) Is Nothing Then logIt("Unable to add LSV sub node: " & xPath) : Exit Try

                    ' adding Id
                    theXml.SetAttribute(theXmlNode, theXml.CreateAttribute("id", Id.ToString))

                    If Len(Label) > 0 Then theXml.SetAttribute(theXmlNode, theXml.CreateAttribute("Label", Label))
                    If Len(Tag) > 0 Then theXml.SetAttribute(theXmlNode, theXml.CreateAttribute("tag", Tag))

                    ' Empty column or group lists are only logged and do not stop the push.
                    If Not theXml.XmlPushDictionaryList(theXmlNode, xPath, Columns, "Columns") Then logIt("Columns list is empty.")
                    If Not theXml.XmlPushDictionaryList(theXmlNode, xPath, Groups, "Groups") Then logIt("Groups list is empty.")

                    Dim subNode As XmlNode = theXml.CreateNode(xPath, "Items")
                    If subNode Is Nothing Then addError(InfoLabel & "- unable to add LSV items.|" & xPath & "/Items") : Exit Try
                    If theXmlNode.AppendChild(subNode) Is Nothing Then
                        logIt("Unable to add sub node: " & xPath & "/Items")
                    Else
                        ' The "value" attribute records how many items follow.
                        theXml.SetAttribute(subNode, theXml.CreateAttribute("value", Items.Keys.Count.ToString))

                        For Each subItem As Integer In Items.Keys
                            ' Each item is pushed under the Items node; their results are not
                            ' checked, so True is returned even if an item push fails.
                            Items(subItem).PushToXml(theXml, subNode, xPath & "/Items", "Item")
                        Next
                    End If

                    PushToXml = True
                End If

            Catch ex As Exception
                addError(InfoLabel & "- data pushing to Xml database failed|" & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Loads the snapshot whose "id" equals idLSV from the XML document; idLSV must be greater
        ''' than 0. With setId above 0 the loaded object takes setId as its Id afterwards, so the
        ''' same stored data can be loaded under another id.
        ''' </summary>
        Public Function SetFromXml(ByRef theXml As XmlDataMgnt.XmlMgnt, ByVal idLSV As ULong, Optional ByVal theRoot As String = XmlListViewList, Optional ByVal setId As ULong = 0) As Boolean
            ' Set the list object from Xml database
            SetFromXml = False

            Try
                If theXml Is Nothing Then Exit Try
                If CDec(idLSV) <= 0 Then Exit Try

                ' verify if the main node exists
                If theXml.isPathExist(theRoot) >= 0 Then
                    ' Both path checks must pass before the search runs; with the default theRoot
                    ' the second check tests the list element name nested under itself.
                    logIt("Xml node exist: " & theRoot)

                    ' verify if the list node exists
                    If theXml.isPathExist(theRoot & "/" & XmlListViewList, False) > 0 Then
                        logIt("Xml node exist: " & theRoot & "/" & XmlListViewList)

                        ' seeking a node
                        If SetFromXmlNode(theXml, theXml.FindElement(theRoot, XmlListViewList, "id", idLSV.ToString)) Then
                            ' Any failure before this point returns False with the object
                            ' unchanged.
                            logIt("Xml Bill node is found and setted: " & idLSV.ToString)

                            If CDec(setId) > 0 Then logIt("Set Id to another: [" & Id & "][" & setId & "]") : Id = setId

                            SetFromXml = True : Exit Try
                        End If
                    End If
                End If

            Catch ex As Exception
                addError(InfoLabel & "- LSV data setting from Id failed: " & idLSV & "|" & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Reads id, Label and tag, the Columns and Groups dictionaries, and one ListViewItemStore
        ''' per child of the Items node in document order, keyed 0, 1, 2 and so on.
        ''' </summary>
        Public Function SetFromXmlNode(ByRef theXml As XmlDataMgnt.XmlMgnt, ByVal theNode As XmlNode) As Boolean
            ' Set the list object from a Xml node
            SetFromXmlNode = False

            Try
                If theNode Is Nothing Then Exit Try
                logIt("Setting object values from Xml node: " & theNode.Name)

                Dim Att As XmlAttribute = Nothing

                ' Missing attributes leave the current values unchanged.
                Att = CType(theNode.Attributes.GetNamedItem("id"), XmlAttribute)
                If Not Att Is Nothing Then Id = CULng(Att.InnerText)

                Att = CType(theNode.Attributes.GetNamedItem("Label"), XmlAttribute)
                If Not Att Is Nothing Then Label = Att.InnerText

                Att = CType(theNode.Attributes.GetNamedItem("tag"), XmlAttribute)
                If Not Att Is Nothing Then Tag = Att.InnerText

                ' Columns and Groups are handed to XmlSetDictionaryList as they stand, including
                ' when they are still Nothing.
                If Not theNode.SelectSingleNode("Columns") Is Nothing Then
                    theXml.XmlSetDictionaryList(theNode.SelectSingleNode("Columns"), Columns)
                End If

                If Not theNode.SelectSingleNode("Groups") Is Nothing Then
                    theXml.XmlSetDictionaryList(theNode.SelectSingleNode("Groups"), Groups)
                End If

                ' Without an Items node the previously loaded items are kept.
                If Not theNode.SelectSingleNode("Items") Is Nothing AndAlso Not theNode.SelectSingleNode("Items").ChildNodes Is Nothing Then
                    Dim iKey As Integer = 0

                    If Items Is Nothing Then Items = New System.Collections.Generic.SortedList(Of Integer, ListViewItemStore)
                    Items.Clear()

                    For Each subNode As XmlNode In theNode.SelectSingleNode("Items").ChildNodes
                        ' New entries inherit this object's logActivity setting.
                        Items.Add(iKey, New ListViewItemStore(logActivity))

                        ' Each item's load result is ignored, so a child that cannot be read stays
                        ' in the list as an empty entry.
                        Items(iKey).SetFromXmlNode(theXml, subNode)

                        iKey += 1
                    Next
                End If

                SetFromXmlNode = True
            Catch ex As Exception
                addError(InfoLabel & "- setting object from Xml Node failed.|" & ex.Message)
            End Try

        End Function

#End Region

    End Class

#End Region

End Module
