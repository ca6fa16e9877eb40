' Copies display text and tooltip strings between Windows Forms user interfaces and a
' LabelControl, which holds a name-to-text list (theControlList) and a name-to-tip list
' (theTipList). The Load functions harvest text from controls, menu items and ToolTip components
' into those lists, adding missing names and overwriting existing ones only when forceLoading is
' set, and they stamp the matching change timestamps. The Read functions apply stored strings back
' onto menus and tooltips. Components are dispatched by comparing their runtime type name to fixed
' strings, and menus and nested controls are handled by recursion. Each function catches its own
' exceptions, reports them through ErrorListMgnt.addError and returns a Boolean instead of
' throwing.
Imports System.Web
Imports System.ComponentModel
Imports System.Windows

Partial Public Module LanguageMgnt
    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements Global.System.IDisposable

        ''' <summary>
        ''' Searches a flat ToolStrip item collection for the item whose Name equals itemName and
        ''' writes the stored tip into that item's own ToolTipText. ToolStrip items are not
        ''' Controls, so a ToolTip component cannot reach them. The search does not go into
        ''' drop-down sub-items. If itemName has no entry in theTipList, the indexer throws, the
        ''' Catch logs it, and the function returns False.
        ''' </summary>
        Private Function SetTipControl(ByRef theItems As Windows.Forms.ToolStripItemCollection, ByRef tipList As Windows.Forms.ToolTip, theLabelControl As LabelControl, itemName As String) As Boolean

            ' The result becomes True only when a matching item is found; every early Exit Try
            ' leaves it False.
            Dim theResult As Boolean = False

            Try

                If theItems Is Nothing Then
                    Exit Try
                End If

                If tipList Is Nothing Then
                    Exit Try
                End If

                If theLabelControl Is Nothing Then
                    Exit Try
                End If

                ' Len treats a Nothing string as length 0, so both a null name and an empty name
                ' are rejected here.
                If Len(itemName) <= 0 Then
                    Exit Try
                End If

                ' Names are compared case-sensitively with =, and only the first matching item is
                ' updated.
                For Each theItem As System.Windows.Forms.ToolStripItem In theItems
                    If theItem.Name = itemName Then
                        theItem.ToolTipText = theLabelControl.theTipList(itemName)
                        theResult = True
                        Exit Try
                    End If
                Next

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- setting Tip item operation failed: " + itemName + "|" + ex.Message, False, False)
            End Try

            Return theResult

        End Function

        ''' <summary>
        ''' Overload for Control trees. It searches depth-first through Control.Controls and sets
        ''' the tip on the first control whose Name matches, then passes True back up through every
        ''' level. For example, with Form &gt; Panel1 &gt; ButtonOk and controlName "ButtonOk",
        ''' Panel1 does not match, so its children are searched, ButtonOk matches, and the True
        ''' result makes the outer loop exit as well. A throw in a nested call is caught and logged
        ''' at that level, which returns False, so the outer loop carries on with the next sibling.
        ''' </summary>
        Private Function SetTipControl(ByRef theControls As Windows.Forms.Control.ControlCollection, ByRef tipList As Windows.Forms.ToolTip, theLabelControl As LabelControl, controlName As String) As Boolean

            Dim theResult As Boolean = False

            Try

                If theControls Is Nothing Then
                    Exit Try
                End If

                If tipList Is Nothing Then
                    Exit Try
                End If

                If theLabelControl Is Nothing Then
                    Exit Try
                End If

                If Len(controlName) <= 0 Then
                    Exit Try
                End If

                For Each oneControl As System.Windows.Forms.Control In theControls
                    If oneControl.Name = controlName Then
                        tipList.SetToolTip(oneControl, theLabelControl.theTipList(controlName))
                        theResult = True
                        Exit Try
                    Else
                        ' Recursion covers only child controls. Items inside a ToolStrip found
                        ' this way are not searched by this path.
                        Dim oneResult As Boolean = SetTipControl(oneControl.Controls, tipList, theLabelControl, controlName)
                        If oneResult Then
                            theResult = True
                            Exit Try
                        End If
                    End If
                Next

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- setting Tip Control operation failed: " + controlName + "|" + ex.Message, False, False)
            End Try

            Return theResult

        End Function

        ''' <summary>
        ''' Applies stored strings for a single component, chosen by its exact runtime type name.
        ''' Context menus, including a NotifyIcon's menu, are passed to ReadItemsColl. A ToolTip
        ''' component gets tips for every name that has both text and a tip. ImageList and Timer are
        ''' skipped, and any other type is only logged. Because matching is on the exact name,
        ''' derived types such as MenuStrip or StatusStrip do not take the ToolStrip branch below.
        ''' </summary>
        Private Function CheckTipTypeRead(ByRef theForm As Form, componentForm As System.ComponentModel.Component, theLabelControl As LabelControl) As Boolean

            Dim theResult As Boolean = False

            Try

                If theForm Is Nothing Then
                    Exit Try
                End If

                If componentForm Is Nothing Then
                    Exit Try
                End If

                If theLabelControl Is Nothing Then
                    Exit Try
                End If

                Select Case componentForm.GetType.ToString

                    Case "System.Windows.Forms.ContextMenuStrip"

                        ' The third argument True is passed on to ReadItemsColl for context menus.
                        ' A NotifyIcon without a menu leaves through Exit Try.
                        ReadItemsColl(CTypeDynamic(Of Windows.Forms.ContextMenuStrip)(componentForm).Items, theLabelControl, True)

                    Case "System.Windows.Forms.NotifyIcon"

                        Dim theNotify As Windows.Forms.NotifyIcon = CTypeDynamic(Of Windows.Forms.NotifyIcon)(componentForm)
                        If theNotify.ContextMenuStrip Is Nothing Then
                            Exit Try
                        End If

                        ReadItemsColl(theNotify.ContextMenuStrip.Items, theLabelControl, True)

                    Case "System.Windows.Forms.ToolTip"

                        Dim theTip As Windows.Forms.ToolTip = CTypeDynamic(Of Windows.Forms.ToolTip)(componentForm)

                        ' Only names present in both theControlList and theTipList are applied. A
                        ' tip whose name is missing from theControlList is never set by this loop.
                        For Each componentLabel As String In theLabelControl.theControlList.Keys

                            If theLabelControl.theTipList.ContainsKey(componentLabel) Then

                                ' Scans the form's top-level controls. A direct name match sets
                                ' the tip at once. Otherwise the search goes into that control's
                                ' subtree, and Exit For moves on to the next name after the first
                                ' success.
                                For Each theControl As Windows.Forms.Control In theForm.Controls

                                    If theControl.Name = componentLabel Then
                                        theTip.SetToolTip(theControl, theLabelControl.theTipList(componentLabel))
                                        Exit For
                                    Else
                                        ' A plain ToolStrip is searched through its Items with the
                                        ' item overload. Every other control type, including
                                        ' ToolStrip subclasses, is searched through its child
                                        ' Controls.
                                        Select Case theControl.GetType.FullName
                                            Case "System.Windows.Forms.ToolStrip"
                                                Dim theResultTip As Boolean = SetTipControl(CTypeDynamic(Of Windows.Forms.ToolStrip)(theControl).Items, theTip, theLabelControl, componentLabel)
                                                If theResultTip Then
                                                    Exit For
                                                End If
                                            Case Else
                                                Dim theResultTip As Boolean = SetTipControl(theControl.Controls, theTip, theLabelControl, componentLabel)
                                                If theResultTip Then
                                                    Exit For
                                                End If
                                        End Select
                                    End If
                                Next

                            End If
                        Next

                    ' These component types carry no user text, so they are accepted without any
                    ' work and are not logged as unknown.
                    Case "System.Windows.Forms.ImageList"
                        ' No treatment

                    Case "System.Windows.Forms.Timer"
                        ' No treatment

                    Case Else
                        logIt("Unknown component type for reading: " + componentForm.GetType.ToString, False, False)

                End Select

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- reading tip operation failed: " + componentForm.GetType.ToString + "|" + ex.Message, False, False)
            End Try

            Return theResult

        End Function

        ''' <summary>
        ''' Applies tips for a whole form. If the designer's component container is provided, each
        ''' of its components goes through CheckTipTypeRead. Otherwise each top-level control goes
        ''' through the same type switch, so only the listed component types are handled and the
        ''' rest are logged as unknown. The result is True once the iteration finishes, because the
        ''' per-component results are ignored and each call catches its own errors.
        ''' </summary>
        Private Function ReadComponentTipsForm(ByRef theForm As Form, ByRef componentList As IContainer, theLabelControl As LabelControl) As Boolean

            Dim theResult As Boolean = False

            Try

                If theForm Is Nothing Then
                    ' The form name is not available when the form is Nothing, so currentCountry
                    ' is logged as the context instead.
                    ErrorListMgnt.addError(InfoLabel + "- unable to read Tip component from null Form.|" + currentCountry, False, False)
                    Exit Try
                End If

                If theLabelControl Is Nothing Then
                    logIt("Reading Tip component failed cause Label list is null: " + theForm.Name, False, False)
                    Exit Try
                End If


                If componentList IsNot Nothing Then
                    ' Load components
                    logIt("Read form's Tips components: " & theForm.Name & " - " & componentList.Components.Count, False, False)
                    For Each oneComponent As System.ComponentModel.Component In componentList.Components
                        CheckTipTypeRead(theForm, oneComponent, theLabelControl)
                    Next
                    theResult = True

                Else
                    ' Load controls
                    If theForm.Controls IsNot Nothing Then
                        logIt("Read form's Tips controls: " & theForm.Name & " - " & theForm.Controls.Count, False, False)
                        ' Controls are also Components, so they can use the same dispatcher as the
                        ' container's components.
                        For Each controlCtrl As Windows.Forms.Control In theForm.Controls
                            CheckTipTypeRead(theForm, controlCtrl, theLabelControl)
                        Next
                        theResult = True
                    Else
                        logIt("Tips components and controls list of Form is empty, unable to read it: " + theForm.Name, False, False)
                    End If
                End If

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- reading Tips component operation failed: " + theForm.Text + "|" + ex.Message, False, False)
            End Try

            Return theResult

        End Function

        ''' <summary>
        ''' Harvests strings from a form's non-visual components into theLabelControl. Context menus
        ''' and NotifyIcon menus are passed to LoadItemsColl, and ToolTip components are reconciled
        ''' against theControlList. theLabelControl is ByRef: if it is Nothing, a new LabelControl
        ''' is created and handed back to the caller even when a later check exits with False.
        ''' theControlList should already hold the form's control names, because the ToolTip pass
        ''' only looks at names that are already there.
        ''' </summary>
        Private Function LoadTheComponentForm(theForm As Form, componentList As IContainer, ByRef theLabelControl As LabelControl, Optional forceLoading As Boolean = False) As Boolean

            Dim theResult As Boolean = False

            Try

                If theForm Is Nothing Then
                    ErrorListMgnt.addError(InfoLabel + "- unable to load component from null Form|" + currentCountry, False, False)
                    Exit Try
                End If

                If theLabelControl Is Nothing Then
                    theLabelControl = New LabelControl(logActivity, Nothing)
                    If theLabelControl Is Nothing Then
                        logIt("Allocation failed for new Label list: " + theForm.Name, False, False)
                        Exit Try
                    End If
                End If

                ' With no component container there is nothing to harvest, so the result stays
                ' False. Any LabelControl created just above is still kept by the caller.
                If componentList Is Nothing Then
                    logIt("Component list of Form is empty: " + theForm.Name, False, False)
                    Exit Try
                End If

                logIt("Load Form's components: " & forceLoading, False, False)
                For Each oneComponent As System.ComponentModel.Component In componentList.Components
                    ' Dispatch is on the exact type FullName. Unlisted types, including subclasses
                    ' of the listed ones, fall to Case Else and are only logged.
                    Select Case oneComponent.GetType.FullName
                        Case "System.Windows.Forms.ImageList"
                            ' No treatment

                        Case "System.Windows.Forms.Timer"
                            ' No treatment

                        Case "System.Windows.Forms.ContextMenuStrip"

                            LoadItemsColl(CTypeDynamic(Of Windows.Forms.ContextMenuStrip)(oneComponent).Items, theLabelControl, forceLoading)

                        Case "System.Windows.Forms.NotifyIcon"

                            Dim theNotify As Windows.Forms.NotifyIcon = CTypeDynamic(Of Windows.Forms.NotifyIcon)(oneComponent)
                            If theNotify.ContextMenuStrip IsNot Nothing Then
                                LoadItemsColl(theNotify.ContextMenuStrip.Items, theLabelControl, forceLoading)
                            End If

                        ' Reconciles each known control name with this ToolTip. A name without a
                        ' stored tip gains one when the control has a non-empty tooltip. A name
                        ' with a stored tip is refreshed only under forceLoading, and an empty
                        ' tooltip then removes the stored tip. In either case, a name with no
                        ' tooltip and empty stored text is dropped from theControlList. For
                        ' example, "LabelName" with text "Name" and tooltip "Enter name" adds that
                        ' tip, while "ButtonOk" with text "" and no tooltip is marked for removal.
                        Case "System.Windows.Forms.ToolTip"

                            Dim theTip As Windows.Forms.ToolTip = CTypeDynamic(Of Windows.Forms.ToolTip)(oneComponent)
                            Dim TipItemValue As String = Nothing
                            Dim ItemToRemove As New Collection
                            Dim oneControlComponent As Windows.Forms.Control = Nothing

                            ' The loop enumerates theControlList.Keys, so only theTipList is
                            ' changed inside it. Removals from theControlList are collected in
                            ' ItemToRemove and applied after the loop, because standard .NET
                            ' dictionaries throw when they are modified while being enumerated.
                            For Each componentLabel As String In theLabelControl.theControlList.Keys
                                If Not theLabelControl.theTipList.ContainsKey(componentLabel) Then

                                    ' Grab old tip
                                    oneControlComponent = GeControlByName(theForm.Controls, componentLabel)

                                    ' A name with no matching control on the form is left
                                    ' untouched in both lists.
                                    If oneControlComponent IsNot Nothing Then
                                        TipItemValue = theTip.GetToolTip(oneControlComponent)

                                        ' Load only when tip not empty
                                        If Len(TipItemValue) > 0 Then
                                            theLabelControl.theTipList.Add(componentLabel, TipItemValue)
                                            theLabelControl.theTipListChanged = Now
                                        Else
                                            ' Control does not have an Tip and the control Name is already set as control Text 
                                            If Len(theLabelControl.theControlList(componentLabel)) <= 0 Then
                                                ' Mark for remove from theControlList
                                                ItemToRemove.Add(componentLabel)
                                                theLabelControl.theTipListChanged = Now        ' to mark modification date
                                            End If
                                        End If
                                    End If

                                Else
                                    ' Force loading Tip, otherwise check only new Label
                                    If forceLoading Then

                                        ' Grab old tip
                                        oneControlComponent = GeControlByName(theForm.Controls, componentLabel)

                                        If oneControlComponent IsNot Nothing Then
                                            TipItemValue = theTip.GetToolTip(oneControlComponent)

                                            ' Replace Label content by updated Tip content, if Tip not empty
                                            If Len(TipItemValue) > 0 Then
                                                theLabelControl.theTipList(componentLabel) = TipItemValue
                                                theLabelControl.theTipListChanged = Now
                                            Else
                                                ' Control does not have an Tip, so remove it from tip list
                                                theLabelControl.theTipList.Remove(componentLabel)
                                                ' Control does not have an Tip and the control Name is already set as control Text 
                                                If Len(theLabelControl.theControlList(componentLabel)) <= 0 Then
                                                    ' Mark for remove from theControlList
                                                    ItemToRemove.Add(componentLabel)
                                                    theLabelControl.theTipListChanged = Now        ' to mark modification date
                                                End If
                                            End If
                                        End If


                                    End If
                                End If
                            Next

                            ' Remove Item from control list (was already set as control Text)
                            For Each ItemName As String In ItemToRemove
                                ' The ContainsKey guard keeps a repeated name from throwing. A
                                ' name can be marked twice when the form has more than one ToolTip
                                ' component, since each one runs this pass.
                                If theLabelControl.theControlList.ContainsKey(ItemName) Then
                                    theLabelControl.theControlList.Remove(ItemName)
                                End If
                            Next
                            ItemToRemove.Clear()
                            ItemToRemove = Nothing
                        Case Else
                            logIt("Unknown Component type: " + oneComponent.GetType.ToString, False, False)

                    End Select
                Next

                ' True means the component loop completed. Failures inside LoadItemsColl are
                ' reported there and do not change this result.
                theResult = True

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- loading component operation failed: " + theForm.Text + "|" + ex.Message, False, False)
            End Try

            Return theResult

        End Function

        ''' <summary>
        ''' Writes stored text and tips onto the named ToolStripMenuItems of a drop-down, recursing
        ''' into each item's own drop-down. When dontLoadEmptyLabel is True, an empty stored text
        ''' leaves the current menu text in place; when it is False, the empty text overwrites it.
        ''' Items with an empty Name are skipped together with their sub-items. Separators are
        ''' ignored, and other item types are logged.
        ''' </summary>
        Private Function ReadDropDownItems(ByRef DropMenu As Windows.Forms.ToolStripDropDownItem, theLabelControl As LabelControl, Optional dontLoadEmptyLabel As Boolean = True) As Boolean

            Dim theResult As Boolean = False

            Try
                If DropMenu Is Nothing Or theLabelControl Is Nothing Then
                    Exit Try
                End If

                If DropMenu.DropDownItems Is Nothing Then
                    Exit Try
                End If

                ' An empty drop-down returns False. Recursive callers ignore that value, so leaf
                ' menu items stop the recursion without any effect.
                If DropMenu.DropDownItems.Count > 0 Then
                    logIt("Read DropDown's items: " & DropMenu.DropDownItems.Count & " " & dontLoadEmptyLabel, False, False)
                    For Each oneItem As Windows.Forms.ToolStripItem In DropMenu.DropDownItems

                        If oneItem.Name.Length > 0 Then
                            Select Case oneItem.GetType.ToString

                                Case "System.Windows.Forms.ToolStripSeparator"

                                Case "System.Windows.Forms.ToolStripMenuItem"

                                    ' The cast to the ToolStripDropDownItem base class is enough
                                    ' to set Text and ToolTipText and to reach DropDownItems for
                                    ' the recursive call.
                                    Dim curDropMenu As Windows.Forms.ToolStripDropDownItem = CTypeDynamic(Of Windows.Forms.ToolStripDropDownItem)(oneItem)

                                    ' Both branches assign the same value; they differ only in
                                    ' whether an empty stored string is allowed to overwrite the
                                    ' existing text.
                                    If theLabelControl.theControlList.ContainsKey(curDropMenu.Name) Then
                                        If Len(theLabelControl.theControlList(curDropMenu.Name)) > 0 Then
                                            curDropMenu.Text = theLabelControl.theControlList(curDropMenu.Name)
                                        ElseIf Not dontLoadEmptyLabel Then
                                            curDropMenu.Text = theLabelControl.theControlList(curDropMenu.Name)
                                        End If
                                    End If

                                    If theLabelControl.theTipList.ContainsKey(curDropMenu.Name) Then
                                        curDropMenu.ToolTipText = theLabelControl.theTipList(curDropMenu.Name)
                                    End If

                                    ReadDropDownItems(curDropMenu, theLabelControl, dontLoadEmptyLabel)

                                Case Else
                                    logIt("On reading menu items, this type is not processed: " + oneItem.GetType.ToString, False, False)

                            End Select
                        End If
                    Next

                    theResult = True
                End If

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- reading menu items operation failed: " + DropMenu.Text + "|" + ex.Message, False, False)
            End Try

            Return theResult

        End Function

        ''' <summary>
        ''' Reverse of ReadDropDownItems: records each named ToolStripMenuItem's Text in
        ''' theControlList and its non-empty ToolTipText in theTipList, then recurses into its
        ''' sub-items. A missing name is always added, and an existing entry is overwritten only
        ''' when forceLoading is True. An empty ToolTipText never removes a stored tip, unlike the
        ''' ToolTip component pass.
        ''' </summary>
        Private Function LoadDropDownItems(DropMenu As Windows.Forms.ToolStripDropDownItem, ByRef theLabelControl As LabelControl, Optional forceLoading As Boolean = False) As Boolean

            Dim theResult As Boolean = False

            Try
                If DropMenu Is Nothing Or theLabelControl Is Nothing Then
                    Exit Try
                End If

                If DropMenu.DropDownItems Is Nothing Then
                    Exit Try
                End If

                If DropMenu.DropDownItems.Count > 0 Then
                    ' The item count is logged only for the drop-down with exactly this name; all
                    ' other menus load without a log line.
                    If DropMenu.Name = "ButtonStatusTrace" Then
                        logIt("Load DropDown's items: " & DropMenu.DropDownItems.Count & " - " & forceLoading, False, False)
                    End If
                    For Each oneItem As Windows.Forms.ToolStripItem In DropMenu.DropDownItems

                        If oneItem.Name.Length > 0 Then
                            Select Case oneItem.GetType.ToString

                                Case "System.Windows.Forms.ToolStripSeparator"

                                Case "System.Windows.Forms.ToolStripMenuItem"

                                    Dim curDropMenu As Windows.Forms.ToolStripMenuItem = CTypeDynamic(Of Windows.Forms.ToolStripMenuItem)(oneItem)

                                    ' Example: with no entry for "MenuFile" and Text "File", the
                                    ' pair is added. If an entry already exists, it is replaced
                                    ' only under forceLoading.
                                    If Not theLabelControl.theControlList.ContainsKey(curDropMenu.Name) Then
                                        theLabelControl.theControlList.Add(curDropMenu.Name, curDropMenu.Text)
                                        theLabelControl.theControlListChanged = Now
                                    ElseIf forceLoading Then
                                        theLabelControl.theControlList(curDropMenu.Name) = curDropMenu.Text
                                        theLabelControl.theControlListChanged = Now
                                    End If

                                    If Len(curDropMenu.ToolTipText) > 0 Then
                                        If Not theLabelControl.theTipList.ContainsKey(curDropMenu.Name) Then
                                            theLabelControl.theTipList.Add(curDropMenu.Name, curDropMenu.ToolTipText)
                                            ' In this method, tip changes are dated through
                                            ' theControlListChanged, and theTipListChanged is left
                                            ' as it is.
                                            theLabelControl.theControlListChanged = Now
                                        ElseIf forceLoading Then
                                            theLabelControl.theTipList(curDropMenu.Name) = curDropMenu.ToolTipText
                                            theLabelControl.theControlListChanged = Now
                                        End If
                                    End If

                                    ' Each sub-item's own drop-down is processed with the same
                                    ' forceLoading flag, so nested menus at any depth are
                                    ' harvested.
                                    LoadDropDownItems(curDropMenu, theLabelControl, forceLoading)

                                Case Else
                                    logIt("On loading menu items, this type is not processed: " + oneItem.GetType.ToString, False, False)

                            End Select
                        End If
                    Next

                    theResult = True
                End If

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- loading menu items operation failed: " + DropMenu.Name + "|" + ex.Message, False, False)
            End Try

            Return theResult

        End Function

        ''' <summary>
        ''' Harvests text from a control's children. Each named child's Text goes into
        ''' theControlList under the usual add-or-force rule and is then passed to
        ''' CheckControlTypeLoad. Unnamed layout containers are still passed on so their named
        ''' descendants are reached. A control with no children is treated as a leaf and handled by
        ''' its type: ComboBox and ListBox content goes to LoadComboBox and LoadListBox.
        ''' </summary>
        Private Function LoadContainerControl(controlList As Windows.Forms.Control, ByRef theLabelControl As LabelControl, Optional forceLoading As Boolean = False) As Boolean

            Dim theResult As Boolean = False

            Try

                If controlList Is Nothing Then
                    Exit Try
                End If

                If controlList.Controls Is Nothing Then
                    Exit Try
                End If

                ' The Controls count decides the branch: any control with children is treated as a
                ' container, and a control with none goes to the leaf type switch.
                If controlList.Controls.Count > 0 Then

                    For Each oneControl As Windows.Forms.Control In controlList.Controls
                        If oneControl.Name.Length > 0 Then
                            If Not theLabelControl.theControlList.ContainsKey(oneControl.Name) Then
                                theLabelControl.theControlList.Add(oneControl.Name, oneControl.Text)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList(oneControl.Name) = oneControl.Text
                                theLabelControl.theControlListChanged = Now
                            End If

                            ' The final False is passed on to CheckControlTypeLoad for every
                            ' child, whether or not it is named.
                            CheckControlTypeLoad(oneControl, theLabelControl, forceLoading, False)
                        Else
                            ' An unnamed child cannot be keyed in theControlList, so it is handled
                            ' only when its type is a known layout container.
                            Select Case oneControl.GetType.ToString
                                Case "System.Windows.Forms.SplitContainer", "System.Windows.Forms.SplitterPanel", _
                                        "System.Windows.Forms.ToolStripContainer", "System.Windows.Forms.ToolStripPanel", _
                                        "System.Windows.Forms.ToolStripContentPanel"
                                    CheckControlTypeLoad(oneControl, theLabelControl, forceLoading, False)

                                ' Scroll bars with no name hold no text, so they are skipped
                                ' without a log entry.
                                Case "System.Windows.Forms.VScrollBar", "System.Windows.Forms.HScrollBar"

                                Case Else
                                    logIt("Control's Name is empty: " + oneControl.GetType.ToString() + " - " + controlList.GetType.ToString(), False, False)
                            End Select
                        End If
                    Next

                Else
                    Select Case controlList.GetType.ToString
                        ' These types have no list content to harvest. Their Text was already
                        ' recorded by the parent container's pass, so nothing more is done here.
                        Case "System.Windows.Forms.Label", "System.Windows.Forms.LinkLabel", "System.Windows.Forms.Button", "System.Windows.Forms.RadioButton", _
                        "System.Windows.Forms.TextBox", "System.Windows.Forms.PictureBox", "System.Windows.Forms.CheckBox", "System.Windows.Forms.VScrollBar", _
                        "System.Windows.Forms.HScrollBar", "System.Windows.Forms.WebBrowser"

                        Case "System.Windows.Forms.ToolStrip"
                            logIt("Control is not processed: " + controlList.GetType.ToString(), False, False)

                        ' Only exact ComboBox and ListBox type names get their entries harvested.
                        ' An empty Panel or any other childless type reaches Case Else and is
                        ' logged.
                        Case "System.Windows.Forms.ComboBox"
                            LoadComboBox(CTypeDynamic(Of Windows.Forms.ComboBox)(controlList), theLabelControl, forceLoading)

                        Case "System.Windows.Forms.ListBox"
                            LoadListBox(CTypeDynamic(Of Windows.Forms.ListBox)(controlList), theLabelControl, forceLoading)

                        Case Else
                            logIt("Control is not processed as a list: " + controlList.GetType.ToString(), False, False)
                    End Select
                End If

                theResult = True

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel + "- loading container control operation failed: " + controlList.Text + "|" + ex.Message, False, False)
            End Try

            Return theResult

        End Function

    End Class
End Module
