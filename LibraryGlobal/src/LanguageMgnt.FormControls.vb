' Copies display text between a Windows Forms form's controls and a per-form LabelControl store,
' whose theControlList maps a control name to its text. The load path walks the controls and
' records their current text in the store: it adds missing names, overwrites existing ones only
' when forced, and stamps theControlListChanged on each change. The read path walks the same tree
' and writes stored text back onto the controls. Both paths choose handling by the exact full type
' name, recurse through containers, and hand strips, lists and grids to helper methods.
' GetObjectForm picks the country, calls the form-level overload, then loads the form's component
' container.
Option Compare Binary
Option Explicit On
Option Infer Off
Option Strict On

Imports ErrorManager.ErrorListMgnt
Imports FileIOPath.FileIO
Imports LibraryVB.My.Resources
Imports LogEventManagement.LogEventListManagment
Imports LogEventManagement
Imports System.ComponentModel

Partial Public Module LanguageMgnt

    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable

#Region "Global member"
#End Region

#Region "Core"
        ''' <summary>
        ''' Applies stored text to every top-level control of theForm; nested controls are reached
        ''' through the CheckControlTypeRead and ReadContainerControl recursion. With
        ''' dontLoadEmptyLabel at its default True, an entry stored as an empty string leaves the
        ''' control's current text in place.
        ''' </summary>
        Private Function ReadComponentControlsForm(ByRef theForm As System.Windows.Forms.Form, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True) As Boolean
            Dim result As Boolean = False
            Try
                If theForm Is Nothing = False Then
                    If theLabelControl Is Nothing = False Then
                        If theForm.Controls Is Nothing = False Then
                            logIt("Read form's Controls... " & dontLoadEmptyLabel.ToString, False, False)
                            ' Only the form's direct children are iterated here; each one is
                            ' dispatched by its type name, and containers recurse from there.
                            For Each aControl As System.Windows.Forms.Control In theForm.Controls
                                CheckControlTypeRead(aControl, theLabelControl, dontLoadEmptyLabel)
                            Next aControl

                            ' True only means the walk finished without an exception. Child
                            ' results are ignored, so a control that was skipped or logged still
                            ' gives True.
                            Return True
                        Else
                            logIt("Control list from Form is empty: " & theForm.Name, False, False)
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception from the walk ends here, so the method returns False and no later
                ' controls are processed.
                addError(InfoLabel & "- reading controls components operation failed: " & theForm.Text & "|" & ex.Message, False, False)
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Records the current text of the form's controls into theLabelControl. Without
        ''' forceLoading, existing entries are kept, so stored translations survive. With
        ''' forceLoading, entries are replaced by whatever the controls show now. dontAddLV is
        ''' passed on so that nested ListView contents and groups can be left out.
        ''' </summary>
        Private Function LoadTheControlForm(ByVal theForm As System.Windows.Forms.Form, ByRef theLabelControl As LabelControl, Optional forceLoading As Boolean = False, Optional dontAddLV As Boolean = False) As Boolean
            Dim result As Boolean = False

            Try
                If theForm Is Nothing = False Then
                    If theLabelControl Is Nothing = False Then
                        If theForm.Controls Is Nothing = False Then
                            logIt("Load form's Controls: " & CStr(forceLoading), False, False)
                            For Each aControl As System.Windows.Forms.Control In theForm.Controls
                                ' This check happens only at the top level. A DateTimePicker
                                ' nested inside a container is still reached through
                                ' CheckControlTypeLoad, which only logs it.
                                Select Case aControl.GetType.FullName
                                    'Non-managed control
                                    Case "System.Windows.Forms.DateTimePicker"
                                    ' Every other top-level control, containers, strips and a
                                    ' ListView included, gets an entry under its own name holding
                                    ' its Text, even when dontAddLV is set.
                                    Case Else
                                        'Add the control if necessary
                                        If theLabelControl.theControlList.ContainsKey(aControl.Name) = False Then
                                            ' Example: for a new "lblName" showing "Name", the
                                            ' entry "lblName" -> "Name" is added and the change
                                            ' time is set to now.
                                            theLabelControl.theControlList.Add(aControl.Name, aControl.Text)
                                            theLabelControl.theControlListChanged = Now
                                        Else
                                            ' Example: if "lblName" is already stored as "Nom" and
                                            ' the control shows "Name", forceLoading True replaces
                                            ' the entry with "Name". Without it the entry stays
                                            ' "Nom" and only a log line is written.
                                            If forceLoading = True Then
                                                theLabelControl.theControlList.Item(aControl.Name) = aControl.Text
                                                theLabelControl.theControlListChanged = Now
                                            Else
                                                logIt("Already exist in Control list: " & aControl.Name, False, False)
                                            End If
                                        End If
                                        ' Runs after the entry is written. For simple text
                                        ' controls the key now exists, so the dispatch only
                                        ' rewrites it again when forced. The dispatch adds
                                        ' sub-items and nested children for containers, strips and
                                        ' lists.
                                        CheckControlTypeLoad(aControl, theLabelControl, forceLoading, dontAddLV)
                                End Select
                            Next aControl
                            result = True
                        Else
                            logIt("Control list from Form is empty: " & theForm.Name, False, False)
                        End If
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- loading control operation failed: " & theForm.Text & "|" & ex.Message, False, False)
            End Try

            Return result
        End Function


        ''' <summary>
        ''' Writes stored text onto one control, or recurses into it. Matching is by
        ''' GetType.FullName under Option Compare Binary, so names must match exactly, including
        ''' case, and derived control types fall to Case Else. aControl is ByRef so that
        ''' ReadContainerControl can pass its loop variable straight through.
        ''' </summary>
        Private Function CheckControlTypeRead(ByRef aControl As System.Windows.Forms.Control, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True) As Boolean
            Dim result As Boolean = False
            Try
                If aControl Is Nothing = False Then
                    If theLabelControl Is Nothing = False Then
                        ' Types in the first Case are deliberately left untouched on this path.
                        ' PictureBox is among them, although the load path stores a PictureBox's
                        ' text.
                        Select Case aControl.GetType.FullName
                            'Non-managed control list
                            Case "System.Windows.Forms.ToolTip",
                                "System.Windows.Forms.DateTimePicker",
                                "System.Windows.Forms.PictureBox",
                                "System.Windows.Forms.TreeView",
                                "System.Windows.Forms.WebBrowser",
                                "System.Windows.Forms.TrackBar"

                                'Container control
                            Case "System.Windows.Forms.Panel",
                                "System.Windows.Forms.FlowLayoutPanel",
                                "System.Windows.Forms.TabControl",
                                "System.Windows.Forms.TableLayoutPanel",
                                "ControlTabLess.TabLessControl",
                                "System.Windows.Forms.SplitContainer",
                                "System.Windows.Forms.SplitterPanel",
                                "System.Windows.Forms.ToolStripContainer",
                                "System.Windows.Forms.ToolStripPanel",
                                "System.Windows.Forms.ToolStripContentPanel"
                                ' Container controls have no text of their own applied here; only
                                ' their children are visited.
                                ReadContainerControl(aControl, theLabelControl, dontLoadEmptyLabel)

                            ' TabPage and GroupBox carry a caption, so their stored text is
                            ' applied first and then their children are walked.
                            Case "System.Windows.Forms.TabPage", "System.Windows.Forms.GroupBox"

                                'Read the text in label
                                If theLabelControl.theControlList.ContainsKey(aControl.Name) Then
                                    ' A non-empty stored value always replaces the caption. For
                                    ' example, a stored "Options" sets the tab text to "Options".
                                    If Len(theLabelControl.theControlList.Item(aControl.Name)) > 0 Then
                                        aControl.Text = theLabelControl.theControlList.Item(aControl.Name)
                                    Else
                                        'Define the label
                                        If dontLoadEmptyLabel = False Then
                                            ' Reached only for an empty stored value when
                                            ' dontLoadEmptyLabel is False, so the caption is
                                            ' blanked out on purpose.
                                            aControl.Text = theLabelControl.theControlList.Item(aControl.Name)
                                        End If
                                    End If
                                End If

                                ReadContainerControl(aControl, theLabelControl, dontLoadEmptyLabel)

                                'Strip control
                            Case "System.Windows.Forms.MenuStrip"
                                ' CTypeDynamic converts at run time to the concrete strip type;
                                ' the Case has already guaranteed that the type name matches.
                                ReadStripItems(CTypeDynamic(Of System.Windows.Forms.MenuStrip)(aControl), theLabelControl, dontLoadEmptyLabel)

                            Case "System.Windows.Forms.ToolStrip"
                                ReadStripItems(CTypeDynamic(Of System.Windows.Forms.ToolStrip)(aControl), theLabelControl, dontLoadEmptyLabel)

                            Case "System.Windows.Forms.StatusStrip"
                                ReadStripItems(CTypeDynamic(Of System.Windows.Forms.StatusStrip)(aControl), theLabelControl, dontLoadEmptyLabel)

                                'Specific control
                            Case "System.Windows.Forms.ListBox"
                                ' ListBox and ComboBox are always passed True here, whatever the
                                ' caller's dontLoadEmptyLabel was.
                                Readlistbox(CTypeDynamic(Of System.Windows.Forms.ListBox)(aControl), theLabelControl, True)
                            Case "System.Windows.Forms.ComboBox"
                                ReadComboBox(CTypeDynamic(Of System.Windows.Forms.ComboBox)(aControl), theLabelControl, True)
                            Case "System.Windows.Forms.DataGridView"
                                ReadHeaderGrid(CTypeDynamic(Of System.Windows.Forms.DataGridView)(aControl), theLabelControl)
                            Case "System.Windows.Forms.ListView"
                                ReadHeaderList(CTypeDynamic(Of System.Windows.Forms.ListView)(aControl), theLabelControl)
                                ' Column headers are applied before item texts, and group headers
                                ' are handled last in the loop below.
                                ReadListView(CTypeDynamic(Of System.Windows.Forms.ListView)(aControl), theLabelControl, True, dontLoadEmptyLabel)

                                'Read the text in group header
                                For Each aGroupItem As System.Windows.Forms.ListViewGroup In CTypeDynamic(Of System.Windows.Forms.ListView)(aControl).Groups

                                    'Read the text in label
                                    If theLabelControl.theControlList.ContainsKey(aGroupItem.Name) Then
                                        ' Group headers are keyed by the group's Name in the same
                                        ' theControlList as the controls, so a group and a control
                                        ' with the same name share one entry.
                                        If Len(theLabelControl.theControlList.Item(aGroupItem.Name)) > 0 Then
                                            aGroupItem.Header = theLabelControl.theControlList.Item(aGroupItem.Name)
                                        Else
                                            'Define the label
                                            If dontLoadEmptyLabel = True Then
                                                ' Unlike the other cases, an empty stored group
                                                ' entry is filled from the current header when
                                                ' dontLoadEmptyLabel is True. Example: stored "grpA"
                                                ' -> "" and header "Files" gives "grpA" -> "Files".
                                                ' With False, nothing changes.
                                                theLabelControl.theControlList.Item(aGroupItem.Name) = aGroupItem.Header
                                            End If
                                        End If
                                    End If

                                Next aGroupItem

                            Case "System.Windows.Forms.Button"
                                Dim aButton As System.Windows.Forms.Button = CTypeDynamic(Of System.Windows.Forms.Button)(aControl)

                                'Read the text in label
                                If theLabelControl.theControlList.ContainsKey(aButton.Name) Then
                                    ' Example: if "btnOk" is stored as "", then with the default
                                    ' dontLoadEmptyLabel True the button keeps its text; with
                                    ' False its text becomes empty.
                                    If Len(theLabelControl.theControlList.Item(aButton.Name)) > 0 Then
                                        aButton.Text = theLabelControl.theControlList.Item(aButton.Name)
                                    Else
                                        'Define the label
                                        If dontLoadEmptyLabel = False Then
                                            aButton.Text = theLabelControl.theControlList.Item(aButton.Name)
                                        End If
                                    End If
                                End If

                            Case "System.Windows.Forms.RadioButton"
                                Dim aButton As System.Windows.Forms.RadioButton = CTypeDynamic(Of System.Windows.Forms.RadioButton)(aControl)

                                'Read the text in label
                                If theLabelControl.theControlList.ContainsKey(aButton.Name) Then
                                    If Len(theLabelControl.theControlList.Item(aButton.Name)) > 0 Then
                                        aButton.Text = theLabelControl.theControlList.Item(aButton.Name)
                                    Else
                                        'Define the label
                                        If dontLoadEmptyLabel = False Then
                                            aButton.Text = theLabelControl.theControlList.Item(aButton.Name)
                                        End If
                                    End If
                                End If

                            Case "System.Windows.Forms.CheckBox"
                                Dim aLabel As System.Windows.Forms.CheckBox = CTypeDynamic(Of System.Windows.Forms.CheckBox)(aControl)

                                'Read the text in label
                                If theLabelControl.theControlList.ContainsKey(aLabel.Name) Then
                                    If Len(theLabelControl.theControlList.Item(aLabel.Name)) > 0 Then
                                        aLabel.Text = theLabelControl.theControlList.Item(aLabel.Name)
                                    Else
                                        'Define the label
                                        If dontLoadEmptyLabel = False Then
                                            aLabel.Text = theLabelControl.theControlList.Item(aLabel.Name)
                                        End If
                                    End If
                                End If

                            ' A TextBox and a NumericUpDown are handled like captions, so their
                            ' Text, which is their content, is replaced by the stored value.
                            Case "System.Windows.Forms.Label",
                                "System.Windows.Forms.NumericUpDown",
                                "System.Windows.Forms.LinkLabel",
                                "System.Windows.Forms.TextBox"
                                'Read the text in label
                                If theLabelControl.theControlList.ContainsKey(aControl.Name) Then
                                    If Len(theLabelControl.theControlList.Item(aControl.Name)) > 0 Then
                                        aControl.Text = theLabelControl.theControlList.Item(aControl.Name)
                                    Else
                                        'Define the label
                                        If dontLoadEmptyLabel = False Then
                                            aControl.Text = theLabelControl.theControlList.Item(aControl.Name)
                                        End If
                                    End If
                                End If

                            ' Unlisted types are only logged, with the parent's name and type to
                            ' help locate them; neither their text nor their children are touched.
                            Case Else
                                'Non-managed control list
                                Me.logIt("Other not managed control type: " & aControl.GetType.FullName & " from " & IIf(aControl.Parent.Name.Length > 0, aControl.Parent.Name & "/", "").ToString & aControl.Parent.GetType.Name, False, False)

                        End Select
                    End If
                End If

                ' Set outside the Nothing checks, so a Nothing control or label store also returns
                ' True.
                result = True
            Catch ex As Exception
                addError(InfoLabel & "- control check type reading: " & aControl.GetType.ToString & "|" & ex.Message, False, False)
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Adds or refreshes store entries for one control and its sub-items. It mirrors
        ''' CheckControlTypeRead in the opposite direction, and its type lists differ from it.
        ''' forceLoading decides whether existing entries are overwritten; dontAddLV can skip
        ''' ListViews completely.
        ''' </summary>
        Private Function CheckControlTypeLoad(ByVal aControl As System.Windows.Forms.Control, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False, Optional dontAddLV As Boolean = False) As Boolean
            Dim result As Boolean = False
            Try
                If aControl Is Nothing = False Then
                    If theLabelControl Is Nothing = False Then
                        ' This matching is also exact, case-sensitive matching on the full type
                        ' name.
                        Select Case aControl.GetType.FullName
                            'Non supported control list
                            Case "System.Windows.Forms.ToolTip",
                                "System.Windows.Forms.DateTimePicker",
                                "System.Windows.Forms.TreeView",
                                "System.Windows.Forms.TrackBar",
                                "System.Windows.Forms.WebBrowser"
                                ' Logged only; no entry is created for these types on this path.
                                Me.logIt("Knowned control type is not processed: " & aControl.GetType.FullName, False, False)

                                'Container control list
                            Case "System.Windows.Forms.Panel",
                                "System.Windows.Forms.FlowLayoutPanel",
                                "System.Windows.Forms.TabControl",
                                "System.Windows.Forms.TableLayoutPanel",
                                "ControlTabLess.TabLessControl"
                                ' Containers are not added by name here, only their contents. A
                                ' top-level container still gets an entry from LoadTheControlForm.
                                LoadContainerControl(aControl, theLabelControl, forceLoading)

                            Case "System.Windows.Forms.SplitContainer",
                                "System.Windows.Forms.SplitterPanel",
                                "System.Windows.Forms.ToolStripContainer",
                                "System.Windows.Forms.ToolStripPanel",
                                "System.Windows.Forms.ToolStripContentPanel"
                                LoadContainerControl(aControl, theLabelControl, forceLoading)

                                'Strip control
                            Case "System.Windows.Forms.MenuStrip"
                                LoadStripItems(CTypeDynamic(Of System.Windows.Forms.MenuStrip)(aControl), theLabelControl, forceLoading)

                            Case "System.Windows.Forms.ToolStrip"
                                LoadStripItems(CTypeDynamic(Of System.Windows.Forms.ToolStrip)(aControl), theLabelControl, forceLoading)

                            Case "System.Windows.Forms.StatusStrip"
                                LoadStripItems(CTypeDynamic(Of System.Windows.Forms.StatusStrip)(aControl), theLabelControl, forceLoading)

                            Case "System.Windows.Forms.DataGridView"
                                LoadHeaderGrid(CTypeDynamic(Of System.Windows.Forms.DataGridView)(aControl), theLabelControl, forceLoading)
                            ' When dontAddLV is True, the ListView, its groups, headers and items
                            ' are all skipped, and nothing is logged.
                            Case "System.Windows.Forms.ListView"
                                'Add the control if necessary
                                If dontAddLV = False Then
                                    If theLabelControl.theControlList.ContainsKey(aControl.Name) = False Then
                                        ' The ListView itself is keyed with an empty value, and
                                        ' theControlListChanged is not stamped for this addition.
                                        theLabelControl.theControlList.Add(aControl.Name, "")
                                    End If
                                    'Populated with groups
                                    For Each aGroupItem As System.Windows.Forms.ListViewGroup In CTypeDynamic(Of System.Windows.Forms.ListView)(aControl).Groups
                                        'Add the control if necessary
                                        If theLabelControl.theControlList.ContainsKey(aGroupItem.Name) = False Then
                                            ' Each group is keyed by its Name with its Header as
                                            ' the value. Groups that share a Name collapse into a
                                            ' single entry.
                                            theLabelControl.theControlList.Add(aGroupItem.Name, aGroupItem.Header)
                                            theLabelControl.theControlListChanged = Now
                                        Else
                                            If forceLoading = True Then
                                                theLabelControl.theControlList.Item(aGroupItem.Name) = aGroupItem.Header
                                                theLabelControl.theControlListChanged = Now
                                            End If
                                        End If
                                    Next aGroupItem
                                    'Load header then item
                                    LoadHeaderList(CTypeDynamic(Of System.Windows.Forms.ListView)(aControl), theLabelControl, forceLoading)
                                    ' Column headers are loaded before items, matching the order
                                    ' the read path uses to apply them.
                                    LoadListView(CTypeDynamic(Of System.Windows.Forms.ListView)(aControl), theLabelControl, forceLoading)
                                End If
                            Case "System.Windows.Forms.ListBox"
                                LoadListBox(CTypeDynamic(Of System.Windows.Forms.ListBox)(aControl), theLabelControl, forceLoading)

                            Case "System.Windows.Forms.ComboBox"
                                LoadComboBox(CTypeDynamic(Of System.Windows.Forms.ComboBox)(aControl), theLabelControl, forceLoading)

                            ' Captioned controls store their Text. For a TextBox or NumericUpDown
                            ' this is the current content. A PictureBox is stored here even though
                            ' the read path never applies it.
                            Case "System.Windows.Forms.LinkLabel",
                                "System.Windows.Forms.Label",
                                "System.Windows.Forms.Button",
                                "System.Windows.Forms.CheckBox",
                                "System.Windows.Forms.RadioButton",
                                "System.Windows.Forms.TextBox",
                                "System.Windows.Forms.NumericUpDown",
                                "System.Windows.Forms.PictureBox"
                                'Add the control if necessary
                                If theLabelControl.theControlList.ContainsKey(aControl.Name) = False Then
                                    theLabelControl.theControlList.Add(aControl.Name, aControl.Text)
                                    theLabelControl.theControlListChanged = Now
                                Else
                                    If forceLoading = True Then
                                        theLabelControl.theControlList.Item(aControl.Name) = aControl.Text
                                        theLabelControl.theControlListChanged = Now
                                    End If
                                End If

                            ' Same add-or-force rule as the simple controls, after which the
                            ' children are loaded recursively.
                            Case "System.Windows.Forms.TabPage",
                                "System.Windows.Forms.GroupBox"
                                'Add the control if necessary
                                If theLabelControl.theControlList.ContainsKey(aControl.Name) = False Then
                                    theLabelControl.theControlList.Add(aControl.Name, aControl.Text)
                                    theLabelControl.theControlListChanged = Now
                                Else
                                    If forceLoading = True Then
                                        theLabelControl.theControlList.Item(aControl.Name) = aControl.Text
                                        theLabelControl.theControlListChanged = Now
                                    End If
                                End If

                                'Read the text in label
                                LoadContainerControl(aControl, theLabelControl, forceLoading)
                            ' Unknown types are only logged; they get no entry, and their children
                            ' are not visited.
                            Case Else
                                Me.logIt("Control type is not unknowned : " & aControl.GetType.FullName, False, False)
                        End Select
                    End If
                End If
                ' As on the read path, True is also returned when the control or store is Nothing.
                result = True
            Catch ex As Exception
                addError(InfoLabel & "- control check type loading: " & aControl.GetType.FullName & "|" & ex.Message, False, False)
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Walks a container's children for the read path. Named children are dispatched by type.
        ''' Unnamed children are not typed or given text, but their own children are walked. This
        ''' mutual recursion with CheckControlTypeRead reaches any depth of nesting.
        ''' </summary>
        Private Function ReadContainerControl(ByRef controlList As System.Windows.Forms.Control, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True) As Boolean
            Dim result As Boolean = False
            Try
                If controlList Is Nothing = False Then
                    If controlList.Controls Is Nothing = False Then
                        If controlList.Controls.Count > 0 Then
                            For Each aControl As System.Windows.Forms.Control In controlList.Controls
                                ' Example: a named Button inside a Panel is dispatched; an unnamed
                                ' inner panel is skipped itself, but its named children are still
                                ' processed.
                                If aControl.Name.Length > 0 Then
                                    CheckControlTypeRead(aControl, theLabelControl, dontLoadEmptyLabel)
                                Else
                                    ReadContainerControl(aControl, theLabelControl, dontLoadEmptyLabel)
                                End If
                            Next aControl

                            ' True only when at least one child exists; a container with no
                            ' children returns False.
                            Return True
                        End If
                    End If
                End If
            Catch ex As Exception
                addError(InfoLabel & "- container control reading: " & controlList.Text & "|" & ex.Message, False, False)
            End Try

            Return result
        End Function

#End Region

#Region "Interface"
        ''' <summary>
        ''' Load Object into Form
        ''' </summary>
        ''' <param name="theForm"></param>
        ''' <param name="componentList"></param>
        ''' <param name="theCountry"></param>
        ''' <returns></returns>
        Public Function GetObjectForm(ByVal theForm As System.Windows.Forms.Form, ByVal componentList As IContainer, Optional theCountry As String = Nothing, Optional forceLoading As Boolean = False, Optional dontChangeTitle As Boolean = False, Optional dontAddLV As Boolean = False) As Boolean
            ' Stays False unless one of the explicit Return True paths below is taken.
            Dim result As Boolean = False
            Try
                If theForm Is Nothing = False Then
                    ' Len of Nothing is 0, so an omitted or empty theCountry falls back to
                    ' currentCountry. For example, Nothing with currentCountry "fr" gives "fr".
                    Dim theCountry2Use As String = CStr(IIf(Len(theCountry) > 0, theCountry, currentCountry))

                    'Check if the form exist
                    If GetObjectForm(theForm, theCountry, forceLoading, dontChangeTitle, dontAddLV) Then
                        ' The overload receives the caller's raw theCountry, while the lookup here
                        ' uses the resolved theCountry2Use. Both refer to the same country only if
                        ' the overload applies the same fallback.
                        If _LabelsByCountry.Item(theCountry2Use).formList IsNot Nothing Then
                            If _LabelsByCountry.Item(theCountry2Use).formList.ContainsKey(theForm.Name) Then
                                ' If componentList is Nothing, the form-level load alone counts as
                                ' success, so the call returns True.
                                If componentList Is Nothing = False Then
                                    ' The form's LabelControl entry for this country is passed, so
                                    ' components are stored beside the form's controls.
                                    Return LoadTheComponentForm(theForm, componentList, _LabelsByCountry.Item(theCountry2Use).formList.Item(theForm.Name), forceLoading)
                                Else
                                    Return True
                                End If
                            Else
                                ' Reached when the overload succeeded but the form's name is not
                                ' in this country's formList; the method then returns False.
                                logIt("Unable to load Form's objects, Form does not exist: " & theCountry2Use & ":" & theForm.Name, False, False)
                            End If
                        Else
                            logIt("Unable to access to Form: " & theCountry2Use & ":" & theForm.Name, False, False)
                        End If
                    End If
                End If
            Catch ex As Exception
                ' The message uses the raw theCountry, which may be empty, rather than the
                ' resolved country.
                addError(InfoLabel & "- component and control load: " & theCountry & ":" & theForm.Text & "|" & ex.Message, False, False)
            End Try

            Return result
        End Function
#End Region

    End Class

End Module
