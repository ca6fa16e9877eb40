' Keeps one object's category state, made of a main category string plus a selected list and an
' unselected list, and moves that state between WinForms list dialogs, a ToolStripComboBox and an
' XML store. ClassCategory inherits logging and error reporting from ClassLogIt. Each of its
' functions catches its own exceptions, reports them through addError and returns False rather
' than throwing. The two lists start as Nothing and are created on first write by the Set and
' Display methods, so readers must allow for Nothing. PushToXml writes a Categories node, first
' removing an existing one through DeleteXmlNode when appending under the root, and SetFromXmlNode
' reads such a node back.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Xml
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.GeneralMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.VbGui.VbGUImgnt
Imports LibraryGlobal.XmlDataMgnt
Imports LibraryGlobal.VbGui

Public Module ClassCategoryMgnt
    ''' <summary>
    ''' Element name of the node that wraps one object's category data; it is also the default root
    ''' segment of the XML paths built below.
    ''' </summary>
    Public Const XmlCategories = "Categories"
    ''' <summary>
    ''' Element name of the single main-category value inside the wrapper node, and of the element
    ''' DeleteXmlNode removes by id.
    ''' </summary>
    Public Const XmlCategory = "Category"


#Region "CATEGORY"
    Public Class ClassCategory
        Inherits ClassLogIt

#Region "Fields"
        ''' <summary>
        ''' Main or current category; several methods overwrite it from user choices, combo text or
        ''' XML.
        ''' </summary>
        Property Category As String = Nothing
        ''' <summary>
        ''' Selected categories. It stays Nothing until a Set, Display or XML method creates it, and
        ''' each writer clears it before refilling it.
        ''' </summary>
        Property CategorySelected As List(Of String) = Nothing
        ''' <summary>
        ''' Unselected categories, with the same Nothing-until-written rule as the selected list.
        ''' </summary>
        Property CategoryUnSelected As List(Of String) = Nothing
#End Region

#Region "Constructors"

        ''' <summary>
        ''' mainCategory defaults to "Service", so a new object already has a main category before
        ''' any list is loaded. InfoLabel is set first because every later error message is prefixed
        ''' with it.
        ''' </summary>
        Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal mainCategory As String = "Service")

            Try
                InfoLabel = XmlCategory
                logActivity = traceActivity
                Category = mainCategory
            Catch ex As Exception
                addError(InfoLabel + "- building new object failed." + "|" + ex.Message)
            End Try

        End Sub

#End Region


        ''' <summary>
        ''' Shows the selected list, plus any extra entries, in a plain list dialog. The stored list
        ''' changes only when the user confirms with OK.
        ''' </summary>
        Function DisplaySelected(Optional ByVal addingList As List(Of String) = Nothing, _
                                  Optional ByVal addTitle As String = Nothing) As Boolean
            Dim dialogBox As CategoryListDialog = Nothing
            Dim resultList As List(Of String)
            Dim itemData As ListViewItem, response As Boolean = False

            Try
                dialogBox = New CategoryListDialog(logActivity, False)

                If dialogBox IsNot Nothing Then

                    ' Len returns 0 for Nothing, so a missing title leaves the dialog caption
                    ' unchanged.
                    If Len(addTitle) > 0 Then
                        dialogBox.Text += " - " + addTitle
                    End If

                    '接收資料
                    If CategorySelected IsNot Nothing Then
                        For Each theValue In CategorySelected
                            dialogBox.ListViewCategory.Items.Add(theValue)
                        Next
                    End If

                    ' Extra entries are appended after the stored ones and are not checked for
                    ' duplicates. An entry present in both appears twice and is saved twice on OK.
                    If addingList IsNot Nothing Then
                        For Each theValue In addingList
                            dialogBox.ListViewCategory.Items.Add(theValue)
                        Next
                    End If

                    If dialogBox.ShowDialog = DialogResult.OK Then

                        ' The list is created on demand, then cleared and rebuilt from every row
                        ' left in the list view, trimmed. Rows from addingList therefore become
                        ' part of the selected list.
                        If CategorySelected Is Nothing Then
                            CategorySelected = New List(Of String)
                        End If
                        CategorySelected.Clear()

                        '更新資料
                        resultList = CategorySelected

                        For Each itemData In dialogBox.ListViewCategory.Items
                            resultList.Add(itemData.Text.Trim)
                        Next

                        response = True
                    End If
                End If

            Catch ex As Exception
                ' A Cancel result and an exception both leave response at False. The Finally block
                ' disposes the dialog in every case.
                addError(InfoLabel + "- setting selected category operation failed." + "|" + ex.Message, True)
            Finally
                If dialogBox IsNot Nothing Then
                    dialogBox.Dispose()
                End If
                dialogBox = Nothing
            End Try

            Return response
        End Function

        ''' <summary>
        ''' Mirror of DisplaySelected working on the unselected list. Cancel leaves the list
        ''' untouched, and OK replaces it with all rows shown, trimmed.
        ''' </summary>
        Function DisplayUnSelected(Optional ByVal addingList As List(Of String) = Nothing, _
                                    Optional ByVal addTitle As String = Nothing) As Boolean
            Dim dialogBox As CategoryListDialog = Nothing
            Dim resultList As List(Of String)
            Dim itemData As ListViewItem, response As Boolean = False

            Try
                dialogBox = New CategoryListDialog(logActivity, False)

                If dialogBox IsNot Nothing Then

                    If Len(addTitle) > 0 Then
                        dialogBox.Text += " - " + addTitle
                    End If

                    '接收資料
                    If CategoryUnSelected IsNot Nothing Then
                        For Each theValue In CategoryUnSelected
                            dialogBox.ListViewCategory.Items.Add(theValue)
                        Next
                    End If

                    If addingList IsNot Nothing Then
                        For Each theValue In addingList
                            dialogBox.ListViewCategory.Items.Add(theValue)
                        Next
                    End If

                    If dialogBox.ShowDialog = DialogResult.OK Then

                        If CategoryUnSelected Is Nothing Then
                            CategoryUnSelected = New List(Of String)
                        End If
                        CategoryUnSelected.Clear()

                        '更新資料
                        resultList = CategoryUnSelected

                        For Each itemData In dialogBox.ListViewCategory.Items
                            resultList.Add(itemData.Text.Trim)
                        Next

                        response = True
                    End If
                End If

            Catch ex As Exception
                addError(InfoLabel + "- setting unselected category operation failed." + "|" + ex.Message, True)
            Finally
                If dialogBox IsNot Nothing Then
                    dialogBox.Dispose()
                End If
                dialogBox = Nothing
            End Try

            Return response
        End Function

        ''' <summary>
        ''' Constructs the dialog with its second argument True and disposes it at once without
        ''' showing it, so the constructor's side effects are the whole point. It returns True
        ''' whenever construction succeeds.
        ''' </summary>
        Function LoadFormLabels() As Boolean

            Dim dialogBox As CategoryListDialog = Nothing

            Try
                dialogBox = New CategoryListDialog(logActivity, True)

                If dialogBox IsNot Nothing Then

                    dialogBox.Dispose()
                    dialogBox = Nothing
                    Return True

                End If

            Catch ex As Exception
                addError(InfoLabel + "- force loading Labels & Tips operation failed." + "|" + ex.Message, True)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Shows both lists in one check-box dialog. Selected entries start checked, and unselected
        ''' and extra entries start unchecked. This dialog is always built with logging off,
        ''' whatever logActivity holds.
        ''' </summary>
        Function Display(Optional ByVal addingList As List(Of String) = Nothing) As Boolean
            Dim dialogBox As CategoryListDialog = Nothing, itemData As ListViewItem = Nothing
            Dim theEnum As IEnumerator = Nothing

            Try
                dialogBox = New CategoryListDialog(False, False)
                dialogBox.ListViewCategory.CheckBoxes = True

                '一般接收資料
                If CategorySelected IsNot Nothing Then
                    For Each theValue In CategorySelected
                        itemData = dialogBox.ListViewCategory.Items.Add(theValue)
                        itemData.Checked = True
                    Next
                End If

                If CategoryUnSelected IsNot Nothing Then
                    For Each theValue In CategoryUnSelected
                        itemData = dialogBox.ListViewCategory.Items.Add(theValue)
                        itemData.Checked = False
                    Next
                End If

                If addingList IsNot Nothing Then
                    For Each theValue In addingList
                        itemData = dialogBox.ListViewCategory.Items.Add(theValue)
                        itemData.Checked = False
                    Next
                End If

                ' After OK, each row is sorted by its check state. For example, rows A checked, B
                ' unchecked and C checked give selected {A, C} and unselected {B}.
                If dialogBox.ShowDialog = DialogResult.OK Then

                    If CategorySelected Is Nothing Then
                        CategorySelected = New List(Of String)
                    End If
                    If CategoryUnSelected Is Nothing Then
                        CategoryUnSelected = New List(Of String)
                    End If
                    CategorySelected.Clear()
                    CategoryUnSelected.Clear()

                    '更新資料
                    theEnum = dialogBox.ListViewCategory.Items.GetEnumerator
                    While theEnum.MoveNext()
                        itemData = theEnum.Current
                        If itemData.Checked Then
                            CategorySelected.Add(itemData.Text.Trim)
                        Else
                            CategoryUnSelected.Add(itemData.Text.Trim)
                        End If
                    End While

                    ' Category follows the highlighted row, not the check boxes, and is left
                    ' unchanged when no row is highlighted. Its text is not trimmed, unlike the
                    ' list entries.
                    If dialogBox.ListViewCategory.SelectedItems.Count > 0 Then
                        Category = dialogBox.ListViewCategory.SelectedItems(0).Text
                    End If

                    Return True
                End If

            Catch ex As Exception
                addError(InfoLabel + "- setting category operation failed." + "|" + ex.Message, True)
            Finally
                If dialogBox IsNot Nothing Then
                    dialogBox.Dispose()
                End If
                dialogBox = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Builds one keyed Collection for DialogCheckList. Each key is a category name and each
        ''' value is the name, a "]#[" marker and a True or False flag for selected or unselected. A
        ''' return of -1 leaves every field unchanged.
        ''' </summary>
        Function DisplayAll(Optional ByVal allowEdit As Boolean = False) As Boolean
            Dim forList As Collection, backList As Collection, choiceIndex As Integer = 0
            Dim forItem As String, backItem As String, maxIndex As Integer, addList As Boolean = True

            Try
                forList = New Collection
                backList = New Collection

                '定位選取項目
                For Each forItem In CategorySelected
                    ' Collection.Contains tests keys, so duplicates are dropped and the first
                    ' occurrence wins.
                    If Not forList.Contains(forItem) Then
                        forList.Add(forItem + "]#[" + addList.ToString, forItem)
                    End If
                Next

                ' The main category is added as a selected entry when it is missing from the
                ' selected list.
                If Len(Category) > 0 AndAlso Not forList.Contains(Category) Then
                    forList.Add(Category + "]#[" + addList.ToString, Category)
                End If

                addList = False
                For Each backItem In CategoryUnSelected
                    ' The check is against forList, so a name already added as selected keeps its
                    ' True flag. For example, selected {A, B}, Category C and unselected {B, D}
                    ' give values A]#[True, B]#[True, C]#[True and D]#[False.
                    If Not forList.Contains(backItem) Then
                        forList.Add(backItem + "]#[" + addList.ToString, backItem)
                    End If
                Next

                'Matching the selected item from list
                choiceIndex = DialogCheckList(forList, Nothing, Nothing, False, False, True, allowEdit, backList)

                If choiceIndex <> -1 Then

                    '更新接收資料
                    CategorySelected.Clear()
                    CategoryUnSelected.Clear()

                    ' Collection indexes start at 1. Every entry left in forList goes into the
                    ' selected list, and each one is removed by key from backList so it cannot
                    ' also appear as unselected.
                    For maxIndex = 1 To forList.Count

                        Category = forList(maxIndex).ToString.Trim
                        CategorySelected.Add(Category)

                        If backList.Contains(Category) Then
                            backList.Remove(Category)
                        End If
                    Next

                    ' Whatever remains in backList becomes the unselected list. A conversion
                    ' failure is only logged and does not change the return value.
                    If Not CollToList(backList, CategoryUnSelected) Then
                        logIt("Unable to create unselected category.")
                    End If

                    ' choiceIndex chooses the new main category only when it falls inside
                    ' 1..Count. Otherwise Category keeps the last value set by the loop above, or
                    ' its previous value when forList is empty.
                    If choiceIndex >= 1 AndAlso choiceIndex <= forList.Count Then

                        Category = forList(choiceIndex).ToString.Trim

                    End If

                    Return True
                End If

            Catch ex As Exception
                addError(InfoLabel + "- getting category choice operation failed." + "|" + ex.Message, True)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Replaces the selected list with a copy of the array entries in order. A Nothing array
        ''' leaves the list empty instead of failing.
        ''' </summary>
        Function SetSelectedFromTable(ByVal theList() As String, Optional ByVal aCategory As String = Nothing) As Boolean

            Try
                If CategorySelected Is Nothing Then
                    CategorySelected = New List(Of String)
                End If
                CategorySelected.Clear()

                If theList IsNot Nothing Then
                    For i = 0 To theList.Length - 1
                        CategorySelected.Add(theList(i))
                    Next
                End If

                ' The main category changes only when a non-empty name is passed; Nothing and
                ' empty strings are ignored.
                If Len(aCategory) > 0 Then
                    Category = aCategory
                End If

                Return True
            Catch ex As Exception
                addError(InfoLabel + "- setting selected Category list from Table() failed." + "|" + ex.Message)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Same replace-and-copy rule as SetSelectedFromTable, applied to the unselected list and
        ''' taking a List(Of String) as its source.
        ''' </summary>
        Function SetUnSelectedFromListString(ByVal theList As List(Of String), _
                                              Optional ByVal aCategory As String = Nothing) As Boolean
            Dim mainStr As String

            Try
                If CategoryUnSelected Is Nothing Then
                    CategoryUnSelected = New List(Of String)
                End If
                CategoryUnSelected.Clear()

                If theList IsNot Nothing Then
                    For Each mainStr In theList
                        CategoryUnSelected.Add(mainStr)
                    Next
                End If

                If Len(aCategory) > 0 Then
                    Category = aCategory
                End If

                Return True
            Catch ex As Exception
                addError(InfoLabel + "- setting unselected Category list from String List() failed." + "|" + ex.Message)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Replaces the selected list with a copy of theList, keeping order and duplicates.
        ''' </summary>
        Function SetSelectedFromListString(ByVal theList As List(Of String), _
                                              Optional ByVal aCategory As String = Nothing) As Boolean
            Dim mainStr As String

            Try
                If CategorySelected Is Nothing Then
                    CategorySelected = New List(Of String)
                End If
                CategorySelected.Clear()

                If theList IsNot Nothing Then
                    For Each mainStr In theList
                        CategorySelected.Add(mainStr)
                    Next
                End If

                If Len(aCategory) > 0 Then
                    Category = aCategory
                End If

                Return True
            Catch ex As Exception
                addError(InfoLabel + "- setting selected Category list from String List() failed." + "|" + ex.Message)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Takes every combo item's ToString as the selected list. Category is set to the combo's
        ''' current text even when that text is empty.
        ''' </summary>
        Function SetSelectedFromStripCombo(ByVal theCombo As ToolStripComboBox) As Boolean
            Dim i As Integer

            Try
                ' Exit Function here returns False because a Boolean function's result defaults to
                ' False.
                If theCombo Is Nothing Then
                    Exit Function
                End If
                If CategorySelected Is Nothing Then
                    CategorySelected = New List(Of String)
                End If
                CategorySelected.Clear()

                For i = 0 To theCombo.Items.Count - 1
                    CategorySelected.Add(theCombo.Items(i).ToString)
                Next

                Category = theCombo.Text

                Return True
            Catch ex As Exception
                addError(InfoLabel + "- setting selected Category list from Strip-Combo failed." + "|" + ex.Message)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Rebuilds the combo items from the selected list, skipping duplicates, and then tries to
        ''' select Category. A Nothing combo returns False.
        ''' </summary>
        Function PushSelectedToStripCombo(ByVal theCombo As ToolStripComboBox) As Boolean
            Dim mainItem As String

            Try
                If theCombo Is Nothing Then
                    Exit Function
                End If
                theCombo.Items.Clear()

                If CategorySelected IsNot Nothing Then
                    For Each mainItem In CategorySelected
                        If Not theCombo.Items.Contains(mainItem) Then
                            theCombo.Items.Add(mainItem)
                        End If
                    Next
                End If

                ' A failure to select Category in the combo is only logged, so the function still
                ' returns True.
                If Not ComboBoxCheckValue(theCombo, Category, True, False) Then
                    logIt("Unable to set Customer category: " + Category)
                End If

                Return True
            Catch ex As Exception
                addError(InfoLabel + "- setting Strip-Combo from selected Category list failed." + "|" + ex.Message)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Reads the Categories child of mainNode into this object. It returns True once that child
        ''' exists, even when reading either list fails, and False when the child is absent.
        ''' </summary>
        Function SetFromXmlNode(ByRef theXml As XmlMgnt, ByVal mainNode As XmlNode) As Boolean
            Dim theSubNode As XmlNode

            Try
                If theXml Is Nothing Or mainNode Is Nothing Then
                    Exit Function
                End If

                theSubNode = mainNode.SelectSingleNode(XmlCategories)

                If theSubNode IsNot Nothing Then
                    logIt("Setting object values from Xml node: " + theSubNode.Name)

                    ' Category is reset first, so a node without a Category element leaves it
                    ' Nothing rather than keeping the old value.
                    Category = Nothing
                    If theSubNode.SelectSingleNode(XmlCategory) IsNot Nothing Then
                        Category = theSubNode.SelectSingleNode(XmlCategory).InnerText
                    End If
                    If Not theXml.XmlSetList(theSubNode, CategorySelected, XmlSelected) Then
                        logIt("Unable to get selected category list.")
                    End If
                    If Not theXml.XmlSetList(theSubNode, CategoryUnSelected, XmlUnSelected) Then
                        logIt("Unable to get unselected category list.")
                    End If

                    Return True
                End If

            Catch ex As Exception
                addError(InfoLabel + "- setting Category object from Xml Node failed." + "|" + ex.Message)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Removes the Category element whose id attribute matches Id, below /Root/ and theRoot.
        ''' addIt is passed through to isPathExist unchanged.
        ''' </summary>
        Function DeleteXmlNode(ByRef theXml As XmlMgnt, _
                                Optional ByVal theRoot As String = XmlCategories, _
                                Optional ByVal addIt As Boolean = False) As Boolean

            Dim loadStatus As Boolean, saveStatus As Boolean, rootPath As String

            ' This check sits outside Try, so the Finally block below never runs against Nothing.
            If theXml Is Nothing Then
                Exit Function
            End If

            ' The auto-load and auto-save flags are saved here and turned off during the edit.
            ' Finally restores them even on the Exit Function path.
            loadStatus = theXml.AutoFileLoading
            saveStatus = theXml.AutoFileSaving

            Try
                '停用自動讀取/寫入設定
                theXml.AutoFileLoading = False
                theXml.AutoFileSaving = False
                logIt(InfoLabel + ".Delete- Xml values setting Load & Save to false: " + theXml.AutoFileLoading.ToString + "-" + theXml.AutoFileSaving.ToString)

                rootPath = "/Root/" + theRoot
                ' A count of zero or less means the path is absent. That is the only non-exception
                ' case that returns False.
                If theXml.isPathExist(rootPath + "/Category", addIt, Nothing) > 0 Then
                    logIt("Xml path exists: Category")
                Else
                    logIt("Unable to delete Xml data (" + addIt.ToString + "), path does not exist: " + rootPath)
                    Exit Function
                End If

                '刪除節點資料
                If theXml.DeleteElement(rootPath, XmlCategory, "id", Id.ToString) Then
                    logIt("Xml category node is deleted: " + Id.ToString)
                Else
                    logIt("Xml category node is not deleted: " + Id.ToString)
                End If
                Return True

            Catch ex As Exception
                addError(InfoLabel + "- deleting Xml Category data operation failed." + "|" + ex.Message)
            Finally
                theXml.AutoFileLoading = loadStatus
                theXml.AutoFileSaving = saveStatus
                logIt(InfoLabel + ".Delete- Xml values setting Load & Save to default: " + theXml.AutoFileLoading.ToString + "-" + theXml.AutoFileSaving.ToString)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Writes this object as a Categories node carrying Id as its id attribute, with the
        ''' Category element and both lists under it. The node is appended under /Root/ plus
        ''' theRoot, or under mainNode when one is given.
        ''' </summary>
        Function PushToXml(ByRef theXml As XmlMgnt, _
                            Optional ByVal theRoot As String = XmlCategories, _
                            Optional ByVal mainNode As XmlNode = Nothing) As Boolean

            Dim rootPath As String, theSubNode As XmlNode = Nothing
            Dim loadStatus As Boolean, saveStatus As Boolean

            If theXml Is Nothing Then
                Exit Function
            End If

            ' This uses the same save, disable and restore pattern as DeleteXmlNode. The nested
            ' DeleteXmlNode call saves and restores the already-disabled values, so the caller's
            ' original settings come back only through this Finally.
            loadStatus = theXml.AutoFileLoading
            saveStatus = theXml.AutoFileSaving

            Try
                '停用自動讀取/寫入設定
                theXml.AutoFileLoading = False
                theXml.AutoFileSaving = False
                logIt(InfoLabel + ".Push- Xml Category values setting Load & Save to false: " + theXml.AutoFileLoading.ToString + "-" + theXml.AutoFileSaving.ToString)

                rootPath = "/Root/" + theRoot

                '創建新節點
                theSubNode = Nothing

                '刪除節點資料
                If mainNode Is Nothing AndAlso theXml.isPathExist(rootPath + "/Category", False, Nothing) > 0 AndAlso Not DeleteXmlNode(theXml, theRoot, False) Then
                    addError(InfoLabel + "- unable to push values to Xml database." + "|Existing path or deleting operation failed.")
                    Exit Function
                End If

                theSubNode = theXml.CreateNode(rootPath, XmlCategories)
                '若 CreateNode失敗，有可能是節點已經存在
                If theSubNode Is Nothing Then
                    addError(InfoLabel + "- unable to add node." + "|" + rootPath + "/Categories")
                    Exit Function
                End If

                ' From here rootPath points at the new Categories node, which is the path
                ' XmlPushList receives for both lists.
                rootPath += "/Categories"
                theXml.SetAttribute(theSubNode, theXml.CreateAttribute("id", Id.ToString))

                ' An empty or Nothing main category writes no Category element, and SetFromXmlNode
                ' then reads it back as Nothing.
                If Len(Category) > 0 Then
                    theXml.addElement(theSubNode, XmlCategory, Category, CStr(Nothing), "id")
                End If
                ' List push failures are only logged. The node is still attached and the return
                ' value depends only on AddNode or AppendChild.
                If Not theXml.XmlPushList(theSubNode, rootPath, CategorySelected, XmlSelected) Then
                    logIt("Unable to add selected category list: " + XmlSelected)
                End If
                If Not theXml.XmlPushList(theSubNode, rootPath, CategoryUnSelected, XmlUnSelected) Then
                    logIt("Unable to add unselected category list: " + XmlUnSelected)
                End If

                If mainNode Is Nothing Then
                    Return theXml.AddNode("/Root/" + theRoot, theSubNode)
                Else
                    '同 /Root/Categories 同等
                    If mainNode.AppendChild(theSubNode) Is Nothing Then
                        addError(InfoLabel + "- unable to add sub node." + "|" + rootPath)
                    Else
                        Return True
                    End If
                End If

            Catch ex As Exception
                addError(InfoLabel + "- pushing Xml category data operation failed." + "|" + ex.Message)
            Finally
                theXml.AutoFileLoading = loadStatus
                theXml.AutoFileSaving = saveStatus
                logIt(InfoLabel + ".Push- Xml values setting Load & Save to default: " + theXml.AutoFileLoading.ToString + "-" + theXml.AutoFileSaving.ToString)
            End Try

            Return False
        End Function


    End Class

#End Region


End Module
