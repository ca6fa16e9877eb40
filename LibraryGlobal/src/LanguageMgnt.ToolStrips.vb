' Keeps translated text in step between WinForms tool strips or list views and a LabelControl's
' dictionaries, which are keyed by control or item name. The Read methods push stored strings into
' the UI. The Load methods gather the UI's current strings back into the dictionaries: they add
' missing keys, overwrite existing ones only when forceLoading is set, and stamp theTipListChanged
' or theControlListChanged with Now on each change. The strip overloads reduce StatusStrip,
' MenuStrip, ToolStrip, split buttons and menu items to an item collection, and the two collection
' walkers recurse through nested drop-downs by dispatching on each item's exact runtime type name.
' List view headers and rows use name-derived keys, and every method catches its own exceptions
' and reports them through addError or logIt.
Imports System.Web

Partial Module LanguageMgnt

    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements IDisposable

#Region "ToolStrip"

#Region "Read"

        ''' <summary>
        ''' Applies stored tooltips and texts to every named item in the collection and descends
        ''' into drop-down children. It returns True once the whole walk finishes, and False if
        ''' either argument is Nothing or an exception stops the walk part way. When
        ''' dontLoadEmptyLabel is True (the default), an empty stored string leaves the item's
        ''' current text alone; when it is False, the empty string is written and blanks the item.
        ''' </summary>
        Private Function ReadItemsColl(ByRef theItemsList As ToolStripItemCollection, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True) As Boolean

            ' The result stays False unless control reaches the end of the Try block.
            ReadItemsColl = False
            Try

                ' With no items or no LabelControl there is nothing to match against, so the call
                ' is logged and reported as a failure rather than treated as a silent success.
                If theItemsList Is Nothing Or theLabelControl Is Nothing Then

                    logIt("Unable to read messages from Collection, item list or label list is empty", False, False)

                    Exit Function

                End If

                If theItemsList.Count > 0 Then

                    For Each eleItem As ToolStripItem In theItemsList

                        ' Unnamed items have no dictionary key, so they are skipped entirely, and
                        ' so are any children they hold.
                        If eleItem.Name.Length > 0 Then

                            'tooltip text

                            If theLabelControl.theTipList.ContainsKey(eleItem.Name) Then

                                ' A tooltip is written whenever a key exists, even if the stored
                                ' value is empty; only the text below is guarded by
                                ' dontLoadEmptyLabel.
                                eleItem.ToolTipText = theLabelControl.theTipList(eleItem.Name)

                            End If

                            'item's name

                            If theLabelControl.theControlList.ContainsKey(eleItem.Name) Then

                                ' For example, with the entry "mnuFile" = "" and the default flag,
                                ' the item keeps its designer text. With dontLoadEmptyLabel False,
                                ' the same entry clears it.
                                If Len(theLabelControl.theControlList(eleItem.Name)) > 0 Then

                                    eleItem.Text = theLabelControl.theControlList(eleItem.Name)

                                Else

                                    If Not dontLoadEmptyLabel Then

                                        eleItem.Text = theLabelControl.theControlList(eleItem.Name)

                                    End If


                                End If

                            End If

                            ' Matching on the full type name means only exact framework types hit
                            ' these cases. A class derived from, say, ToolStripMenuItem falls to
                            ' Case Else, is logged, and its own drop-down items are not visited.
                            Select Case eleItem.GetType.ToString

                                Case "System.Windows.Forms.ToolStripProgressBar"

                                    ' Progress bars, combo boxes, buttons and separators have no
                                    ' child items to walk, so the loop moves on after the generic
                                    ' text and tooltip step.
                                    Continue For

                                Case "System.Windows.Forms.ToolStripComboBox"

                                    Continue For

                                Case "System.Windows.Forms.ToolStripButton"

                                    Continue For

                                Case "System.Windows.Forms.ToolStripSeparator"

                                    Continue For

                                ' Status labels and text boxes are only logged here, but their
                                ' tooltip and text were already set by the generic step above.
                                Case "System.Windows.Forms.ToolStripStatusLabel"

                                    logIt("ToolStrip Object not managed: " & eleItem.GetType.ToString, False, False)

                                Case "System.Windows.Forms.ToolStripTextBox"

                                    logIt("ToolStrip Object not managed: " & eleItem.GetType.ToString, False, False)

                                Case "System.Windows.Forms.ToolStripLabel"

                                    If theLabelControl.theControlList.ContainsKey(eleItem.Name) Then

                                        If Len(theLabelControl.theControlList(eleItem.Name)) > 0 Then

                                            eleItem.Text = theLabelControl.theControlList(eleItem.Name)

                                        Else

                                            If Not dontLoadEmptyLabel Then

                                                eleItem.Text = theLabelControl.theControlList(eleItem.Name)

                                            End If


                                        End If

                                    End If

                                ' Split buttons and menu items hold a DropDownItems collection,
                                ' and the matching ReadStripItems overload feeds it back into this
                                ' method. That recursion is how nested menus of any depth get
                                ' translated.
                                Case "System.Windows.Forms.ToolStripSplitButton"


                                    ReadStripItems(CTypeDynamic(Of ToolStripSplitButton)(eleItem), theLabelControl, dontLoadEmptyLabel)

                                Case "System.Windows.Forms.ToolStripDropDownButton"

                                    ' Drop-down buttons are handed to ReadDropDownItems with the
                                    ' same LabelControl and empty-label flag.
                                    ReadDropDownItems(CTypeDynamic(Of ToolStripDropDownButton)(eleItem), theLabelControl, dontLoadEmptyLabel)

                                Case "System.Windows.Forms.ToolStripMenuItem"

                                    ReadStripItems(CTypeDynamic(Of ToolStripMenuItem)(eleItem), theLabelControl, dontLoadEmptyLabel)

                                ' Any other exact type is logged with its name, and its children,
                                ' if any, stay untranslated.
                                Case Else

                                    logIt("Unknow sub ToolStrip to read it: " & eleItem.GetType.ToString & " - " & eleItem.Name, False, False)

                            End Select


                        End If

                    Next

                End If

                ReadItemsColl = True

            Catch ex As Exception

                ' Texts already applied before the exception keep their new values; the walk does
                ' not roll back, and the function returns False.
                addError(InfoLabel & "- items collection reading failed: " & theItemsList.Count & "|" & ex.Message, False, False)

            End Try

        End Function

        ''' <summary>
        ''' Translates a status strip by passing its Items to ReadItemsColl. Because StatusStrip
        ''' derives from ToolStrip, overload resolution picks this overload over the ToolStrip one
        ''' for StatusStrip arguments. The Boolean result of ReadItemsColl is discarded.
        ''' </summary>
        Private Sub ReadStripItems(ByRef statusItemsList As StatusStrip, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)

            Try

                If statusItemsList IsNot Nothing Then

                    ReadItemsColl(statusItemsList.Items, theLabelControl, dontLoadEmptyLabel)

                End If

            Catch ex As Exception

                addError(InfoLabel & "- status strip reading: " & statusItemsList.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' General ToolStrip entry point that the more specific StatusStrip and MenuStrip overloads
        ''' shadow at compile time. A Nothing argument does nothing and logs nothing.
        ''' </summary>
        Private Sub ReadStripItems(ByRef toolStripObject As ToolStrip, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)

            Try

                If toolStripObject IsNot Nothing Then

                    ' A drop-down strip is read through its own Items collection as a ToolStripDropDown.
                    If toolStripObject.IsDropDown Then

                        ' When the strip reports IsDropDown, it is converted to ToolStripDropDown
                        ' at run time so the drop-down's own Items collection is walked. The
                        ' conversion throws, and is caught below, if the object is not actually a
                        ' ToolStripDropDown.
                        ReadItemsColl(CTypeDynamic(Of ToolStripDropDown)(toolStripObject).Items, theLabelControl, dontLoadEmptyLabel)

                    Else

                        ReadItemsColl(toolStripObject.Items, theLabelControl, dontLoadEmptyLabel)

                    End If

                End If

            Catch ex As Exception

                addError(InfoLabel & "- tool strip object items reading: " & toolStripObject.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' Menu strip entry point; top-level menu items reach their submenus through the
        ''' ToolStripMenuItem overload that ReadItemsColl calls.
        ''' </summary>
        Private Sub ReadStripItems(ByRef menuItemsList As MenuStrip, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)

            Try

                If menuItemsList IsNot Nothing Then

                    ReadItemsColl(menuItemsList.Items, theLabelControl, dontLoadEmptyLabel)

                End If

            Catch ex As Exception

                addError(InfoLabel & "- menu strip reading: " & menuItemsList.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' Called from ReadItemsColl for split buttons, so the button's drop-down entries go
        ''' through the same tooltip and text rules as top-level items.
        ''' </summary>
        Private Sub ReadStripItems(ByRef dropDownItemsList As ToolStripSplitButton, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)

            Try

                If dropDownItemsList IsNot Nothing Then

                    ReadItemsColl(dropDownItemsList.DropDownItems, theLabelControl, dontLoadEmptyLabel)

                End If

            Catch ex As Exception

                addError(InfoLabel & "- ToolStripSplitButton items reading: " & dropDownItemsList.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' Called from ReadItemsColl for menu items. Each level of a submenu causes one more pass
        ''' through ReadItemsColl.
        ''' </summary>
        Private Sub ReadStripItems(ByRef dropDowmnItemsList As ToolStripMenuItem, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)

            Try

                If dropDowmnItemsList IsNot Nothing Then

                    ReadItemsColl(dropDowmnItemsList.DropDownItems, theLabelControl, dontLoadEmptyLabel)

                End If

            Catch ex As Exception

                addError(InfoLabel & "- submenu items reading: " & dropDowmnItemsList.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

#End Region

#Region "Load"

        ''' <summary>
        ''' Reverse of ReadItemsColl: records each named item's current tooltip and text in the
        ''' LabelControl, so the dictionaries can be saved or translated later. New keys are always
        ''' added. Existing keys are overwritten only when forceLoading is True, and each write
        ''' updates the matching change timestamp.
        ''' </summary>
        Private Sub LoadItemsColl(ByVal theItemsList As ToolStripItemCollection, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)

            Try

                If theItemsList Is Nothing Or theLabelControl Is Nothing Then

                    logIt("Unable to load Item from Collection, item list or label list is empty", False, False)

                    Exit Sub

                End If

                If theItemsList.Count > 0 Then

                    For Each eleItem As ToolStripItem In theItemsList

                        ' Items without a name cannot be keyed, so neither they nor their children
                        ' are recorded.
                        If eleItem.Name.Length > 0 Then

                            'tooltip text

                            If Len(eleItem.ToolTipText) > 0 Then

                                ' An empty tooltip is never stored, so items without tooltips do
                                ' not fill theTipList with blank entries.
                                If Not (theLabelControl.theTipList.ContainsKey(eleItem.Name)) Then

                                    theLabelControl.theTipList.Add(eleItem.Name, eleItem.ToolTipText)
                                    theLabelControl.theTipListChanged = Now

                                ElseIf forceLoading Then

                                    ' With forceLoading True, a tooltip changed at run time
                                    ' replaces the stored one. Without it, the first captured
                                    ' value wins.
                                    theLabelControl.theTipList(eleItem.Name) = eleItem.ToolTipText
                                    theLabelControl.theTipListChanged = Now

                                End If

                            End If

                            'item's name

                            If theLabelControl.theControlList.ContainsKey(eleItem.Name) Then

                                ' Unlike tooltips, texts are recorded even when empty, so every
                                ' named item gets a theControlList entry.
                                If forceLoading Then

                                    theLabelControl.theControlList(eleItem.Name) = eleItem.Text
                                    theLabelControl.theControlListChanged = Now

                                End If

                            Else

                                ' The new key is added here before the type dispatch below, which
                                ' the separator case depends on.
                                theLabelControl.theControlList.Add(eleItem.Name, eleItem.Text)
                                theLabelControl.theControlListChanged = Now

                            End If

                            ' The dispatch uses exact type names, as in ReadItemsColl, so only the
                            ' listed framework types are recursed into.
                            Select Case eleItem.GetType.ToString

                                Case "System.Windows.Forms.ToolStripProgressBar"

                                    Continue For

                                Case "System.Windows.Forms.ToolStripButton"

                                    Continue For

                                Case "System.Windows.Forms.ToolStripComboBox"

                                    Continue For

                                Case "System.Windows.Forms.ToolStripStatusLabel"

                                    logIt("ToolStrip Object not managed: " & eleItem.GetType.ToString, False, False)

                                Case "System.Windows.Forms.ToolStripTextBox"

                                    logIt("ToolStrip Object not managed: " & eleItem.GetType.ToString, False, False)

                                Case "System.Windows.Forms.ToolStripLabel"

                                    ' By this point the generic step has already added the key if
                                    ' it was missing, so only the forceLoading branch can still
                                    ' change the entry.
                                    If Not (theLabelControl.theControlList.ContainsKey(eleItem.Name)) Then

                                        theLabelControl.theControlList.Add(eleItem.Name, eleItem.Text)
                                        theLabelControl.theControlListChanged = Now

                                    ElseIf forceLoading Then

                                        theLabelControl.theControlList(eleItem.Name) = eleItem.Text
                                        theLabelControl.theControlListChanged = Now

                                    End If

                                Case "System.Windows.Forms.ToolStripSplitButton"

                                    LoadStripItems(CTypeDynamic(Of ToolStripSplitButton)(eleItem), theLabelControl, forceLoading)

                                Case "System.Windows.Forms.ToolStripSeparator"

                                    ' The generic step above has just added the separator's name.
                                    ' Removing it here means separators never stay in
                                    ' theControlList, although theControlListChanged may already
                                    ' have been set.
                                    If theLabelControl.theControlList.ContainsKey(eleItem.Name) Then

                                        theLabelControl.theControlList.Remove(eleItem.Name)

                                    End If

                                Case "System.Windows.Forms.ToolStripDropDownButton"

                                    ' Drop-down buttons are gathered through LoadDropDownItems
                                    ' with the same forceLoading flag.
                                    LoadDropDownItems(CTypeDynamic(Of ToolStripDropDownButton)(eleItem), theLabelControl, forceLoading)

                                Case "System.Windows.Forms.ToolStripMenuItem"

                                    ' Menu items recurse through their DropDownItems, so all
                                    ' submenu levels are captured in one call on the root strip.
                                    LoadStripItems(CTypeDynamic(Of ToolStripMenuItem)(eleItem), theLabelControl, forceLoading)

                                Case Else

                                    logIt("Unknow sub ToolStrip to load it: " & eleItem.GetType.ToString & " - " & eleItem.Name, False, False)

                            End Select


                        End If

                    Next

                End If

            Catch ex As Exception

                ' An exception ends the walk; entries added before it stay in the dictionaries.
                addError(InfoLabel & "- items collection loading failed: " & theItemsList.Count & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' Gathers a split button's drop-down entries through LoadItemsColl; Nothing is ignored.
        ''' </summary>
        Private Sub LoadStripItems(ByVal dropDowmnItemsList As ToolStripSplitButton, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)

            Try

                If dropDowmnItemsList IsNot Nothing Then

                    LoadItemsColl(dropDowmnItemsList.DropDownItems, theLabelControl, forceLoading)

                End If

            Catch ex As Exception

                addError(InfoLabel & "- subSplitMenu items loading: " & dropDowmnItemsList.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' Gathers a menu item's submenu entries; LoadItemsColl calls back here for deeper menu
        ''' levels.
        ''' </summary>
        Private Sub LoadStripItems(ByVal dropDowmnItemsList As ToolStripMenuItem, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)

            Try

                If dropDowmnItemsList IsNot Nothing Then

                    LoadItemsColl(dropDowmnItemsList.DropDownItems, theLabelControl, forceLoading)

                End If

            Catch ex As Exception

                addError(InfoLabel & "- dropDown menu items loading: " & dropDowmnItemsList.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' Menu strip entry point for gathering. The overload is chosen over the ToolStrip one
        ''' because MenuStrip derives from ToolStrip.
        ''' </summary>
        Private Sub LoadStripItems(ByVal menuItemsList As MenuStrip, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)

            Try

                If menuItemsList IsNot Nothing Then

                    LoadItemsColl(menuItemsList.Items, theLabelControl, forceLoading)

                End If

            Catch ex As Exception

                addError(InfoLabel & "- menu strip loading: " & menuItemsList.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' ToolStrip entry point for gathering. Unlike ReadStripItems, this overload does not check
        ''' IsDropDown and always walks Items.
        ''' </summary>
        Private Sub LoadStripItems(ByVal toolItemsList As ToolStrip, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)

            Try

                If toolItemsList IsNot Nothing Then

                    LoadItemsColl(toolItemsList.Items, theLabelControl, forceLoading)

                End If

            Catch ex As Exception

                addError(InfoLabel & "- tool strip loading: " & toolItemsList.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' Status strip entry point for gathering, passing Items straight to LoadItemsColl.
        ''' </summary>
        Private Sub LoadStripItems(ByVal statusItemsList As StatusStrip, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)

            Try

                If statusItemsList IsNot Nothing Then

                    LoadItemsColl(statusItemsList.Items, theLabelControl, forceLoading)

                End If

            Catch ex As Exception

                addError(InfoLabel & "- status strip loading: " & statusItemsList.Text & "|" & ex.Message, False, False)

            End Try

        End Sub

#End Region

#End Region

#Region "ListView"

#Region "Read"

        ''' <summary>
        ''' Applies stored header captions to each column whose name is a key in theControlList;
        ''' columns without a key keep their text.
        ''' </summary>
        Private Sub ReadHeaderList(ByRef theList As ListView, ByVal theLabelControl As LabelControl)


            Try

                If (theList IsNot Nothing) And (theLabelControl IsNot Nothing) Then

                    For colIndex As Integer = 0 To theList.Columns.Count - 1

                        ' Unnamed columns are given a name built from the list's name and the
                        ' column position, and the name stays on the column. For example, column 2
                        ' of a list named "lvFiles" becomes "lvFiles_Header2", which is the same
                        ' key LoadHeaderList produces, so the two stay in step.
                        If theList.Columns(colIndex).Name.Length <= 0 Then

                            theList.Columns(colIndex).Name = theList.Columns(colIndex).ListView.Name & "_Header" & colIndex

                        End If

                        If theList.Columns(colIndex).Name.Length > 0 Then

                            If theLabelControl.theControlList.ContainsKey(theList.Columns(colIndex).Name) Then

                                theList.Columns(colIndex).Text = theLabelControl.theControlList(theList.Columns(colIndex).Name)

                            End If

                        End If

                    Next

                End If

            Catch ex As Exception

                ' The log line reports the column count, not the failing column.
                addError(InfoLabel & "- header list reading operation failed: " & theList.Columns.Count & "|" & ex.Message, False, False)

            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds the list's rows from theControlList entries named listName &amp; row &amp;
        ''' "_subItem" &amp; column. Optional "_Image", "_Group" and "_subItemN_Tag" entries add an
        ''' image key, a group and subitem tags. It returns True after all rows are built, and False
        ''' on Nothing arguments or an exception.
        ''' </summary>
        Private Function ReadListView(ByRef theList As ListView, ByRef theLabelControl As LabelControl, Optional ByVal emptyItBefore As Boolean = True, Optional ByVal dontLoadEmptyLabel As Boolean = True) As Boolean


            ReadListView = False
            Try

                If theList Is Nothing Or theLabelControl Is Nothing Then

                    Exit Function

                End If

                Dim searchedColumn As String = Nothing
                Dim rowIndex As Integer = 0
                Dim colIndex As Integer = 0
                Dim eleString As String = Nothing

                ' A row is built while column 0 or column 1 exists for it, so a row may lack its
                ' first cell. For example, with "lv0_subItem0"="A", "lv0_subItem1"="B" and
                ' "lv1_subItem1"="C", row 0 becomes "A" with subitem "B", row 1 becomes "" with
                ' subitem "C", and row 2 stops the loop.
                Do While theLabelControl.theControlList.ContainsKey(theList.Name & rowIndex & "_subItem" & 0) _
                        Or theLabelControl.theControlList.ContainsKey(theList.Name & rowIndex & "_subItem" & 1)

                    searchedColumn = rowIndex & "_subItem" & colIndex

                    ' Clearing happens only once at least one row key is found, so a list with no
                    ' stored rows keeps its existing items even when emptyItBefore is True.
                    If emptyItBefore And rowIndex = 0 Then

                        theList.Items.Clear()

                    End If

                    ' A missing or Nothing column-0 value gives a row with empty text instead of
                    ' skipping the row.
                    eleString = ""

                    If theLabelControl.theControlList.ContainsKey(theList.Name & searchedColumn) Then

                        If theLabelControl.theControlList(theList.Name & searchedColumn) IsNot Nothing Then

                            eleString = theLabelControl.theControlList(theList.Name & searchedColumn).ToString

                        End If

                    End If

                    ' The row is created with its first-column text; the remaining columns are
                    ' added as subitems below.
                    Dim rowItem As ListViewItem = theList.Items.Add(eleString)

                    If rowItem IsNot Nothing Then

                        'image
                        If theLabelControl.theControlList.ContainsKey(theList.Name & rowIndex & "_Image") AndAlso ((theList.LargeImageList IsNot Nothing) Or (theList.SmallImageList IsNot Nothing)) Then

                            ' The image key is applied only if the list has a large or small image
                            ' list, since an ImageKey has nothing to resolve against otherwise.
                            If theLabelControl.theControlList(theList.Name & rowIndex & "_Image") IsNot Nothing Then

                                rowItem.ImageKey = theLabelControl.theControlList(theList.Name & rowIndex & "_Image").ToString

                            End If

                        End If

                        'group
                        If theLabelControl.theControlList.ContainsKey(theList.Name & rowIndex & "_Group") Then

                            If theLabelControl.theControlList(theList.Name & rowIndex & "_Group") IsNot Nothing Then

                                ' The stored group name is resolved to a ListViewGroup through
                                ' GetGroup, passing True.
                                rowItem.Group = GetGroup(theList, theLabelControl.theControlList(theList.Name & rowIndex & "_Group").ToString, True)

                            End If

                        End If

                        ' Columns are read from 1 upward and stop at the first missing key. With
                        ' "lv0_subItem1" and "lv0_subItem3" but no "lv0_subItem2", only column 1
                        ' is added.
                        Do

                            colIndex += 1
                            searchedColumn = rowIndex & "_subItem" & colIndex

                            If Not theLabelControl.theControlList.ContainsKey(theList.Name & searchedColumn) Then

                                Exit Do

                            End If


                            ' A key that exists but holds Nothing adds no subitem. The scan still
                            ' continues to the next column, so later cells shift left by one
                            ' position.
                            If theLabelControl.theControlList(theList.Name & searchedColumn) IsNot Nothing Then

                                Dim subItem As ListViewItem.ListViewSubItem

                                subItem = rowItem.SubItems.Add(theLabelControl.theControlList(theList.Name & searchedColumn).ToString)

                                ' The tag key extends the cell key, for example
                                ' "lv0_subItem1_Tag", and is stored as a string.
                                If theLabelControl.theControlList.ContainsKey(theList.Name & searchedColumn & "_Tag") And (subItem IsNot Nothing) Then

                                    If theLabelControl.theControlList(theList.Name & searchedColumn & "_Tag") IsNot Nothing Then

                                        subItem.Tag = theLabelControl.theControlList(theList.Name & searchedColumn & "_Tag").ToString

                                    End If

                                End If

                            End If

                        Loop

                    End If

                    ' The column counter must go back to 0 so that the next row's column scan
                    ' starts again at subitem 1.
                    rowIndex += 1
                    colIndex = 0

                Loop

                ReadListView = True

            Catch ex As Exception

                addError(InfoLabel & "- reading listview operation failed: " & theList.Name & "|" & ex.Message, False, False)

            End Try

        End Function

#End Region

#Region "Load"

        ''' <summary>
        ''' Records each column's current caption under its column name, adding missing keys and
        ''' overwriting existing ones only when forceLoading is True. Each write updates
        ''' theControlListChanged.
        ''' </summary>
        Private Sub LoadHeaderList(ByVal theList As ListView, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)

            Try

                If (theList IsNot Nothing) And (theLabelControl IsNot Nothing) Then

                    For colIndex As Integer = 0 To theList.Columns.Count - 1

                        ' Uses the same naming rule as ReadHeaderList, so captions gathered here
                        ' are found again when they are read back.
                        If theList.Columns(colIndex).Name.Length <= 0 Then

                            theList.Columns(colIndex).Name = theList.Columns(colIndex).ListView.Name & "_Header" & colIndex

                        End If

                        If theList.Columns(colIndex).Name.Length > 0 Then

                            If Not (theLabelControl.theControlList.ContainsKey(theList.Columns(colIndex).Name)) Then

                                theLabelControl.theControlList.Add(theList.Columns(colIndex).Name, theList.Columns(colIndex).Text)
                                theLabelControl.theControlListChanged = Now

                            ElseIf forceLoading Then

                                theLabelControl.theControlList(theList.Columns(colIndex).Name) = theList.Columns(colIndex).Text
                                theLabelControl.theControlListChanged = Now

                            End If

                        End If
                    Next

                End If

            Catch ex As Exception

                addError(InfoLabel & "- header list loading operation failed: " & theList.Columns.Count & "|" & ex.Message, False, False)

            End Try

        End Sub

#End Region

#End Region

    End Class

End Module
