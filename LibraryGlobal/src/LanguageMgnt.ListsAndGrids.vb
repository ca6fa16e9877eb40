' Copies display text between WinForms list and grid controls and the theControlList dictionary of
' a LabelControl, so those strings can be stored and later put back into the controls. The Load
' methods write control text into the dictionary under keys built from the control name plus
' suffixes such as "_item0" or "3_subItem1". They add only missing keys unless forceLoading is
' set, and they stamp theControlListChanged with the current time on each write. The Read methods
' reverse this, looking up the same keys to fill Items, Text or HeaderText. Every method catches
' its own exceptions and reports them through addError instead of throwing.
Imports System
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Web.HttpUtility
Imports System.Text.RegularExpressions

Imports LogEventManagement.ClassLogIt
Imports ErrorListMgnt
Imports LibraryGlobal.LanguageMgnt

Partial Public Module LanguageMgnt
    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements IDisposable

#Region "Actions"

#Region "Sub"

        ''' <summary>
        ''' Flattens every ListView item into dictionary entries. For item i it stores the group
        ''' name under Name &amp; i &amp; "_Group" and the image key under Name &amp; i &amp;
        ''' "_Image". Each subitem j is stored under Name &amp; i &amp; "_subItem" &amp; j, and its
        ''' tag under that key plus "_Tag". For example, list "lv" with item 2 and subitem 1 gives
        ''' the key "lv2_subItem1". Returns True when no exception occurred, which includes the case
        ''' where either argument is Nothing.
        ''' </summary>
        Private Function LoadListView(ByVal theList As System.Windows.Forms.ListView, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False) As Boolean
            Dim theControlName As String
            Dim subItemName As String
            Dim i, j As Integer

            Dim theResults As Boolean = False
            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    theControlName = Nothing
                    ' theControlName holds only the suffix; the list name is prefixed on every
                    ' lookup, so the same suffixes from different lists land on separate keys.
                    For i = 0 To theList.Items.Count - 1
                        If theList.Items.Item(i).Group IsNot Nothing Then
                            theControlName = i & "_Group"
                            If Not theLabelControl.theControlList.ContainsKey(theList.Name & theControlName) Then
                                theLabelControl.theControlList.Add(theList.Name & theControlName, theList.Items.Item(i).Group.Name)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList.Item(theList.Name & theControlName) = theList.Items.Item(i).Group.Name
                                theLabelControl.theControlListChanged = Now
                            End If
                        End If
                        ' The image entry is written only when ImageKey is not Nothing; groups and
                        ' tags are likewise skipped when absent, so those keys may be missing for
                        ' some indexes.
                        If theList.Items.Item(i).ImageKey IsNot Nothing Then
                            theControlName = i & "_Image"
                            If Not theLabelControl.theControlList.ContainsKey(theList.Name & theControlName) Then
                                theLabelControl.theControlList.Add(theList.Name & theControlName, theList.Items.Item(i).ImageKey)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList.Item(theList.Name & theControlName) = theList.Items.Item(i).ImageKey
                                theLabelControl.theControlListChanged = Now
                            End If
                        End If
                        If theList.Items.Item(i).SubItems.Count > 0 Then
                            For j = 0 To theList.Items.Item(i).SubItems.Count - 1
                                ' Subitem 0 is the item's own text, so the loop also records the
                                ' main caption of each row.
                                subItemName = i & "_subItem" & j
                                If Not theLabelControl.theControlList.ContainsKey(theList.Name & subItemName) Then
                                    theLabelControl.theControlList.Add(theList.Name & subItemName, theList.Items.Item(i).SubItems(j).Text)
                                    theLabelControl.theControlListChanged = Now
                                ElseIf forceLoading Then
                                    theLabelControl.theControlList.Item(theList.Name & subItemName) = theList.Items.Item(i).SubItems(j).Text
                                    theLabelControl.theControlListChanged = Now
                                End If
                                ' Tags are stored as their ToString result, so only the text form
                                ' of a tag object survives the round trip.
                                If theList.Items.Item(i).SubItems(j).Tag IsNot Nothing Then
                                    If Not theLabelControl.theControlList.ContainsKey(theList.Name & subItemName & "_Tag") Then
                                        theLabelControl.theControlList.Add(theList.Name & subItemName & "_Tag", theList.Items.Item(i).SubItems(j).Tag.ToString)
                                        theLabelControl.theControlListChanged = Now
                                    ElseIf forceLoading Then
                                        theLabelControl.theControlList.Item(theList.Name & subItemName & "_Tag") = theList.Items.Item(i).SubItems(j).Tag.ToString
                                        theLabelControl.theControlListChanged = Now
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
                ' Reached even when nothing was written, so True means "no exception", not
                ' "entries added".
                theResults = True
            Catch ex As Exception
                addError(InfoLabel & "- loading listview operation failed: " & theList.Name & "|" & ex.Message, False, False)
            End Try

            Return theResults
        End Function

        ''' <summary>
        ''' Puts the stored header texts back onto the grid columns, looking each one up by the
        ''' column Name. Columns whose name has no entry keep their current HeaderText.
        ''' </summary>
        Private Sub ReadHeaderGrid(ByRef theGrid As System.Windows.Forms.DataGridView, theLabelControl As LabelControl)
            Dim i As Integer
            Try
                If theGrid IsNot Nothing And theLabelControl IsNot Nothing Then

                    For i = 0 To theGrid.Columns.Count - 1
                        ' Columns with an empty Name are skipped, matching LoadHeaderGrid, so an
                        ' empty key is never looked up.
                        If theGrid.Columns.Item(i).Name.Length > 0 Then
                            If theLabelControl.theControlList.ContainsKey(theGrid.Columns.Item(i).Name) Then
                                theGrid.Columns.Item(i).HeaderText = theLabelControl.theControlList.Item(theGrid.Columns.Item(i).Name)
                            End If
                            ' Compares the exact runtime type name, so only plain
                            ' DataGridViewComboBoxColumn instances get their drop-down items
                            ' restored; derived column types do not match.
                            If theGrid.Columns.Item(i).GetType.ToString = "System.Windows.Forms.DataGridViewComboBoxColumn" Then
                                ReadComboBoxColumn(theGrid.Columns.Item(i), theLabelControl)
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                addError(InfoLabel & "- header grid reading operation failed: " & theGrid.Columns.Count & "|" & ex.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' Records each named column's HeaderText under the column Name. Combo-box columns are
        ''' passed on so their item lists are recorded as well. An existing header entry is
        ''' overwritten only when forceLoading is True.
        ''' </summary>
        Private Sub LoadHeaderGrid(ByVal theGrid As System.Windows.Forms.DataGridView, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Dim i As Integer
            Try
                If theGrid IsNot Nothing And theLabelControl IsNot Nothing Then

                    For i = 0 To theGrid.Columns.Count - 1
                        If theGrid.Columns.Item(i).Name.Length > 0 Then
                            If Not theLabelControl.theControlList.ContainsKey(theGrid.Columns.Item(i).Name) Then
                                theLabelControl.theControlList.Add(theGrid.Columns.Item(i).Name, theGrid.Columns.Item(i).HeaderText)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList.Item(theGrid.Columns.Item(i).Name) = theGrid.Columns.Item(i).HeaderText
                                theLabelControl.theControlListChanged = Now
                            End If
                            ' Runs whether or not the header entry was new, because
                            ' LoadComboBoxColumn has its own rule for when to write items.
                            If theGrid.Columns.Item(i).GetType.ToString = "System.Windows.Forms.DataGridViewComboBoxColumn" Then
                                LoadComboBoxColumn(theGrid.Columns.Item(i), theLabelControl, forceLoading)
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                addError(InfoLabel & "- header grid loading operation failed: " & theGrid.Columns.Count & "|" & ex.Message, False, False)
            End Try
        End Sub

#End Region

#Region "Function"

        ''' <summary>
        ''' Rebuilds a ListBox from entries written by LoadListBox and selects the item whose text
        ''' equals the entry stored under the list name. With emptyItBefore False, stored items are
        ''' merged into the current ones instead of replacing them.
        ''' </summary>
        Private Function Readlistbox(ByRef theList As System.Windows.Forms.ListBox, ByRef theLabelControl As LabelControl, Optional ByVal emptyItBefore As Boolean = True) As Boolean
            Dim j As Integer
            Dim theText As String

            Dim theResults As Boolean = False
            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    ' The entry under the bare list name is required; without it nothing is
                    ' changed, even if "_item" entries exist.
                    If theLabelControl.theControlList.ContainsKey(theList.Name) Then
                        j = 0
                        theText = Nothing
                        If emptyItBefore Then
                            theList.Items.Clear()
                        End If
                        ' Reads "_item0", "_item1", and so on, until the first missing index. A
                        ' gap such as "_item0" and "_item2" with no "_item1" therefore stops after
                        ' the first item.
                        Do While theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & j)
                            theText = theLabelControl.theControlList.Item(theList.Name & "_item" & j).ToString
                            ' Duplicate texts are added once, so a stored list "A", "A", "B" comes
                            ' back as two items.
                            If Not theList.Items.Contains(theText) Then
                                theList.Items.Add(theText)
                            End If
                            ' Checked on every pass, so the selection follows the matching item.
                            ' IndexOf returns the first position of that text. For example, stored
                            ' Text "B" with items "A", "B" gives SelectedIndex 1.
                            If theText = theLabelControl.theControlList.Item(theList.Name) Then
                                theList.SelectedIndex = theList.Items.IndexOf(theText)
                            End If
                            j = j + 1
                        Loop
                    End If
                End If
                ' Also True when the list name has no entry and nothing was loaded.
                theResults = True
            Catch ex As Exception
                addError(InfoLabel & "- list reading operation failed: " & theList.Name & "|" & ex.Message, False, False)
            End Try

            Return theResults
        End Function


        ''' <summary>
        ''' Stores the ListBox Text under the list name and each item's ToString under Name &amp;
        ''' "_item" &amp; i. Missing item keys are always added, even when the name entry already
        ''' exists; existing entries are replaced only with forceLoading.
        ''' </summary>
        Private Function LoadListBox(ByVal theList As System.Windows.Forms.ListBox, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False) As Boolean
            Dim theControlName As String
            Dim i As Integer

            Dim theResults As Boolean = False
            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    If Not theLabelControl.theControlList.ContainsKey(theList.Name) Then
                        theLabelControl.theControlList.Add(theList.Name, theList.Text)
                        theLabelControl.theControlListChanged = Now
                    ElseIf forceLoading Then
                        theLabelControl.theControlList.Item(theList.Name) = theList.Text
                        theLabelControl.theControlListChanged = Now
                    End If
                    ' When the list has fewer items than a previous load, the higher "_item" keys
                    ' stay in the dictionary. Readlistbox would then also restore those old items.
                    For i = 0 To theList.Items.Count - 1
                        theControlName = "_item" & i
                        If Not theLabelControl.theControlList.ContainsKey(theList.Name & theControlName) Then
                            theLabelControl.theControlList.Add(theList.Name & theControlName, theList.Items.Item(i).ToString)
                            theLabelControl.theControlListChanged = Now
                        ElseIf forceLoading Then
                            theLabelControl.theControlList.Item(theList.Name & theControlName) = theList.Items.Item(i).ToString
                            theLabelControl.theControlListChanged = Now
                        End If
                    Next
                End If
                theResults = True
            Catch ex As Exception
                addError(InfoLabel & "- loading list Box operation failed: " & theList.Name & "|" & ex.Message, False, False)
            End Try

            Return theResults
        End Function


        ''' <summary>
        ''' Like Readlistbox, but it sets the combo's Text from the name entry instead of selecting
        ''' an index, and it logs each call.
        ''' </summary>
        Private Function ReadComboBox(ByRef theList As System.Windows.Forms.ComboBox, ByRef theLabelControl As LabelControl, Optional ByVal emptyItBefore As Boolean = True) As Boolean
            Dim j As Integer
            Dim theText As String

            Dim theResults As Boolean = False
            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    logIt("Read combo's content: " & emptyItBefore, False, False)
                    If theLabelControl.theControlList.ContainsKey(theList.Name) Then
                        j = 0
                        theText = Nothing
                        If emptyItBefore Then
                            theList.Items.Clear()
                        End If
                        ' Text is set right after the optional Clear and before any items are
                        ' added, so the stored text is shown even if it matches none of the items.
                        theList.Text = theLabelControl.theControlList.Item(theList.Name)
                        Do While theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & j)
                            theText = theLabelControl.theControlList.Item(theList.Name & "_item" & j).ToString
                            If Not theList.Items.Contains(theText) Then
                                theList.Items.Add(theText)
                            End If
                            j = j + 1
                        Loop
                    End If
                End If
                theResults = True
            Catch ex As Exception
                addError(InfoLabel & "- combo reading operation failed: " & theList.Name & "|" & ex.Message, False, False)
            End Try

            Return theResults
        End Function

        ''' <summary>
        ''' Stores a ComboBox's Text and items using the same key scheme as LoadListBox. Unlike
        ''' LoadListBox, the items are written only when the name entry is new or forceLoading is
        ''' True. When the name entry exists and forceLoading is False, missing item keys are not
        ''' added.
        ''' </summary>
        Private Sub LoadComboBox(ByVal theList As System.Windows.Forms.ComboBox, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Dim theControlName As String
            Dim i As Integer
            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    logIt("Load combo's content: " & forceLoading, False, False)
                    ' A new name entry means this combo has not been recorded before, so its items
                    ' are added. Item keys left from an earlier combo with the same name are
                    ' overwritten only with forceLoading.
                    If Not theLabelControl.theControlList.ContainsKey(theList.Name) Then
                        theLabelControl.theControlList.Add(theList.Name, theList.Text)
                        theLabelControl.theControlListChanged = Now
                        For i = 0 To theList.Items.Count - 1
                            theControlName = "_item" & i
                            If Not theLabelControl.theControlList.ContainsKey(theList.Name & theControlName) Then
                                theLabelControl.theControlList.Add(theList.Name & theControlName, theList.Items.Item(i).ToString)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList.Item(theList.Name & theControlName) = theList.Items.Item(i).ToString
                                theLabelControl.theControlListChanged = Now
                            End If
                        Next
                    ElseIf forceLoading Then
                        ' In the forced path every item entry is written, adding any missing key
                        ' and overwriting any existing one.
                        theLabelControl.theControlList.Item(theList.Name) = theList.Text
                        theLabelControl.theControlListChanged = Now
                        For i = 0 To theList.Items.Count - 1
                            theControlName = "_item" & i
                            If Not theLabelControl.theControlList.ContainsKey(theList.Name & theControlName) Then
                                theLabelControl.theControlList.Add(theList.Name & theControlName, theList.Items.Item(i).ToString)
                                theLabelControl.theControlListChanged = Now
                            Else
                                theLabelControl.theControlList.Item(theList.Name & theControlName) = theList.Items.Item(i).ToString
                                theLabelControl.theControlListChanged = Now
                            End If
                        Next
                    End If
                End If

            Catch ex As Exception
                addError(InfoLabel & "- loading combo operation failed: " & theList.Name & "|" & ex.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' Appends stored item texts to a grid combo-box column. It needs the column-name entry
        ''' written by LoadHeaderGrid, and it does not clear the column's items first.
        ''' </summary>
        Private Sub ReadComboBoxColumn(ByRef theList As System.Windows.Forms.DataGridViewComboBoxColumn, ByRef theLabelControl As LabelControl, Optional ByVal emptyItBefore As Boolean = True)
            Dim j As Integer
            Dim theText As String

            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    logIt("Read combo's columns: " & emptyItBefore, False, False)
                    ' The column-name key holds the header text, so here it only confirms that
                    ' this column was recorded before any "_item" entries are read.
                    If theLabelControl.theControlList.ContainsKey(theList.Name) Then
                        j = 0
                        theText = Nothing
                        ' Stops at the first missing index, and texts already in the column are
                        ' not added again.
                        Do While theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & j)
                            theText = theLabelControl.theControlList.Item(theList.Name & "_item" & j).ToString
                            If Not theList.Items.Contains(theText) Then
                                theList.Items.Add(theText)
                            End If
                            j = j + 1
                        Loop
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- combo column reading operation failed: " & theList.Name & "|" & ex.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' Records a grid combo-box column's items under Name &amp; "_item" &amp; i. Unlike
        ''' LoadComboBox, it never writes the bare column name, because LoadHeaderGrid already uses
        ''' that key for the header text.
        ''' </summary>
        Private Sub LoadComboBoxColumn(ByVal theList As System.Windows.Forms.DataGridViewComboBoxColumn, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Dim theControlName As String
            Dim i As Integer
            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    logIt("Load combo's columns: " & forceLoading, False, False)
                    ' If the first item entry is already a key, items are written only with
                    ' forceLoading, and then every item entry is overwritten.
                    If Not theLabelControl.theControlList.ContainsKey(theList.Name & "_item0") Then
                        ' On a first load an existing higher item key is kept unless forceLoading
                        ' is set; with forceLoading it is overwritten, since the loop is reached
                        ' with either value.
                        For i = 0 To theList.Items.Count - 1
                            theControlName = "_item" & i
                            If Not theLabelControl.theControlList.ContainsKey(theList.Name & theControlName) Then
                                theLabelControl.theControlList.Add(theList.Name & theControlName, theList.Items.Item(i).ToString)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList.Item(theList.Name & theControlName) = theList.Items.Item(i).ToString
                                theLabelControl.theControlListChanged = Now
                            End If
                        Next
                    ElseIf forceLoading Then
                        ' Forced reload: every current item is written, either added or
                        ' overwritten. Keys beyond the current item count are left unchanged.
                        For i = 0 To theList.Items.Count - 1
                            theControlName = "_item" & i
                            If Not theLabelControl.theControlList.ContainsKey(theList.Name & theControlName) Then
                                theLabelControl.theControlList.Add(theList.Name & theControlName, theList.Items.Item(i).ToString)
                                theLabelControl.theControlListChanged = Now
                            Else
                                theLabelControl.theControlList.Item(theList.Name & theControlName) = theList.Items.Item(i).ToString
                                theLabelControl.theControlListChanged = Now
                            End If
                        Next
                    End If
                End If

            Catch ex As Exception
                addError(InfoLabel & "- combo column loading operation failed: " & theList.Name & "|" & ex.Message, False, False)
            End Try
        End Sub

#End Region

#End Region

    End Class
End Module
