''' <summary>
''' Shows a modal dialog for editing an ordered list of checkable text items in ListBoxChecked. The
''' user can add, rename, delete, reorder, and check or uncheck all items, and closes the dialog
''' with OK or Cancel. Every list event and move goes through SelectCheck, which recomputes which
''' edit and move buttons are enabled from the current selection and item count. The optional trace
''' flag sends messages through logIt. Every handler catches its own exceptions and passes them to
''' addError, so a failure is reported rather than escaping the form.
''' </summary>
Public Class DialogListCheck
    Const InfoLabel As String = "CheckLstDlg"

    'Log Activity (trace LogIt called)
    Public Property logActivity As Boolean = False
    'Allow to add title info for window called (as Application | Form name | concerned usercontrol )
    Public Property addTitleInfo As Boolean = False

    'log information
    Private Sub logIt(ByVal theInformation As String)
        ' Logging failures are caught and handed to addError so that tracing can never break the
        ' calling method; when logActivity is False nothing is written at all.
        Try
            'Log Activity on accessing to Public method
            If logActivity = True Then WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch ex As Exception
            addError("CheckLstDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ' constructor 
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' InitializeComponent must run first because the label-loading calls below receive Me and
        ' components and need the designer controls to exist.
        Try
            ' This call is required by the designer.
            InitializeComponent()

            'add trace activity ?
            logActivity = traceActivity
            'load labels ?
            If forceLabels = True Then
                ' logActivity is set just above, so these trace messages obey the constructor
                ' argument rather than the property's False default.
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            'load labels
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                ' Labels are read whether or not forceLabels was set; a False result is only
                ' traced and the dialog still opens.
                logIt("Unable to read labels' List choice dialog: " & Me.Name)
            End If

        Catch ex As Exception
            addError("CheckLstDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ' change item
    Private Sub ChangeItem()
        ' Renames the selected item with the text returned by DialogText, which is pre-filled with
        ' the current text; an empty result (Len gives 0) leaves the list unchanged.
        Dim theTexts As String
        Try
            'check selecteditem
            If Me.ListBoxChecked.SelectedItem Is Nothing Then
                Exit Sub
            End If
            'change
            theTexts = DialogText(Nothing, Nothing, Me.ListBoxChecked.SelectedItem.ToString, False, Nothing, True, False, False)
            If Len(theTexts) > 0 Then
                'check item doesn't exist in list box
                For i = 0 To Me.ListBoxChecked.Items.Count - 1
                    ' The duplicate test ignores case and also compares against the selected item
                    ' itself, so changing only the case (e.g. "abc" to "ABC") finds a match and
                    ' exits without renaming.
                    If theTexts.ToString.ToUpper = Me.ListBoxChecked.Items(i).ToString.ToUpper Then
                        Exit Sub
                    End If
                Next
                'Else change item
                Dim wasChecked As Boolean = Me.ListBoxChecked.GetItemChecked(Me.ListBoxChecked.SelectedIndex)
                Me.ListBoxChecked.Items.Remove(Me.ListBoxChecked.SelectedItem)
                ' Items.Add appends the new text with the saved check state and returns its index,
                ' which is used to reselect it; the renamed entry therefore moves to the end of
                ' the list rather than keeping its old position.
                Me.ListBoxChecked.SelectedItem = Me.ListBoxChecked.Items(Me.ListBoxChecked.Items.Add(theTexts, wasChecked))
            End If
        Catch ex As Exception
            addError("CheckLstDlg- changing item operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ' allow change for item selected
    Private Sub SelectCheck()

        ' Every button starts disabled and is then re-enabled from the current state, so no stale
        ' enablement survives a selection change or deletion.
        Try
            'normal state
            ButtonChange.Enabled = False
            ButtonDelete.Enabled = False
            ' Move buttons need at least two items. Example with 3 items: index 2 enables only Up
            ' and UpTop, index 0 enables only Down and DownBottom, and index 1 enables all four.
            ' With no selection (index -1), none of the three branches matches.
            ButtonUp.Enabled = False
            ButtonUpTop.Enabled = False
            ButtonDown.Enabled = False
            ButtonDownBottom.Enabled = False

            'check if at least one item is selected
            If Me.ListBoxChecked.SelectedItems.Count > 0 Then
                ' Change and Delete are enabled whenever an item is selected.
                ButtonChange.Enabled = True
                ButtonDelete.Enabled = True
            End If
            'check if more than one item in list
            If Me.ListBoxChecked.Items.Count > 1 Then
                'if index selected is the last one 
                If Me.ListBoxChecked.SelectedIndex = Me.ListBoxChecked.Items.Count - 1 Then
                    ButtonUp.Enabled = True
                    ButtonUpTop.Enabled = True
                Else
                    'if index selected only the first one
                    If Me.ListBoxChecked.SelectedIndex = 0 Then
                        ButtonDown.Enabled = True
                        ButtonDownBottom.Enabled = True
                    Else
                        If Me.ListBoxChecked.SelectedIndex > 0 And Me.ListBoxChecked.SelectedIndex < Me.ListBoxChecked.Items.Count - 1 Then
                            ButtonUp.Enabled = True
                            ButtonUpTop.Enabled = True
                            ButtonDown.Enabled = True
                            ButtonDownBottom.Enabled = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            addError("CheckLstDlg- checking selected items operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    'move up item
    Private Function moveUp() As Boolean
        ' Swaps the selected entry with the one above it and keeps the selection on the moved
        ' entry. It returns True only when a swap happened, which is what ButtonUpTop_Click's loop
        ' relies on to stop.
        Dim index1 As String
        Dim index2 As String
        moveUp = False
        Try
            'if index selected is > 0 move up index selected
            If Me.ListBoxChecked.SelectedIndex > 0 Then
                ' Entries are copied as strings, so after a move both swapped slots hold plain
                ' text regardless of what object was stored there before.
                index1 = Me.ListBoxChecked.Items(Me.ListBoxChecked.SelectedIndex).ToString
                index2 = Me.ListBoxChecked.Items(Me.ListBoxChecked.SelectedIndex - 1).ToString
                ' Both check states are captured before the texts are overwritten and then written
                ' back crosswise, so each check mark travels with its text.
                Dim state1 As CheckState = Me.ListBoxChecked.GetItemCheckState(Me.ListBoxChecked.SelectedIndex)
                Dim state2 As CheckState = Me.ListBoxChecked.GetItemCheckState(Me.ListBoxChecked.SelectedIndex - 1)
                Me.ListBoxChecked.Items(Me.ListBoxChecked.SelectedIndex) = index2
                Me.ListBoxChecked.Items(Me.ListBoxChecked.SelectedIndex - 1) = index1
                Me.ListBoxChecked.SetItemCheckState(Me.ListBoxChecked.SelectedIndex, state2)
                Me.ListBoxChecked.SetItemCheckState(Me.ListBoxChecked.SelectedIndex - 1, state1)
                'set index selected to updated index
                Me.ListBoxChecked.SelectedIndex = Me.ListBoxChecked.SelectedIndex - 1
                moveUp = True
            End If
        Catch ex As Exception
            addError("CheckLstDlg- moving up selected item operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    'move down item
    Private Function moveDown() As Boolean
        ' Mirror of moveUp toward the end of the list. It returns False once the selection is on
        ' the last index, which ends ButtonDownBottom_Click's loop.
        Dim index1 As String
        Dim index2 As String
        moveDown = False
        Try
            'if index selected is < the max. index move down index selected
            If Me.ListBoxChecked.SelectedIndex < Me.ListBoxChecked.Items.Count - 1 Then
                index1 = Me.ListBoxChecked.Items(Me.ListBoxChecked.SelectedIndex).ToString
                index2 = Me.ListBoxChecked.Items(Me.ListBoxChecked.SelectedIndex + 1).ToString
                Dim state1 As CheckState = Me.ListBoxChecked.GetItemCheckState(Me.ListBoxChecked.SelectedIndex)
                Dim state2 As CheckState = Me.ListBoxChecked.GetItemCheckState(Me.ListBoxChecked.SelectedIndex + 1)
                Me.ListBoxChecked.Items(Me.ListBoxChecked.SelectedIndex) = index2
                Me.ListBoxChecked.Items(Me.ListBoxChecked.SelectedIndex + 1) = index1
                Me.ListBoxChecked.SetItemCheckState(Me.ListBoxChecked.SelectedIndex, state2)
                Me.ListBoxChecked.SetItemCheckState(Me.ListBoxChecked.SelectedIndex + 1, state1)
                'set index selected to updated index
                Me.ListBoxChecked.SelectedIndex = Me.ListBoxChecked.SelectedIndex + 1
                moveDown = True
            End If
        Catch ex As Exception
            addError("CheckLstDlg- moving down selected item operation failed.|" & ex.Message, False, False)
        End Try
    End Function

    'Ok Click
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Assigning DialogResult closes a dialog shown with ShowDialog and hands OK back to the
        ' caller, which then reads ListBoxChecked.
        Try
            'ok
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            addError("CheckLstDlg- validating dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    'cancel Click
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            'cancel
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            addError("CheckLstDlg- cancelling dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    'KeyUp
    Private Sub DialogListChoice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' The form-level KeyUp only sees keys pressed over child controls if KeyPreview is on; a
        ' False result from the language check is only traced.
        Try
            'keypreview property must be true
            If Not CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            addError("CheckLstDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            ' NotBusy(False) runs in Finally, so it runs whether the label reload succeeded,
            ' failed or threw.
            NotBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the initial button states before the user interacts; with no selection, only the
    ''' always-enabled controls stay active.
    ''' </summary>
    Private Sub DialogListChoice_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'select check
            SelectCheck()
        Catch ex As Exception
            addError("CheckLstDlg- loading window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' ItemCheck is one of three list events that refresh the button states; check changes caused
    ''' by code, such as the check-all loops and SetItemCheckState in the move functions, also pass
    ''' through here.
    ''' </summary>
    Private Sub ListBoxChecked_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListBoxChecked.ItemCheck
        Try
            'select check
            SelectCheck()
        Catch ex As Exception
            addError("CheckLstDlg- selecting check operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListBoxChecked_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxChecked.SelectedIndexChanged
        Try
            'select check
            SelectCheck()
        Catch ex As Exception
            addError("CheckLstDlg- selecting index operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListBoxChecked_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListBoxChecked.SelectedValueChanged
        Try
            'select check
            SelectCheck()
        Catch ex As Exception
            addError("CheckLstDlg- selecting value operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' A single step up; moveUp's return value is ignored here, and SelectCheck then updates the
    ''' buttons for the new position.
    ''' </summary>
    Private Sub ButtonUp_Click(sender As Object, e As EventArgs) Handles ButtonUp.Click
        Try
            'move up 1
            moveUp()
            'select check
            SelectCheck()
        Catch ex As Exception
            addError("CheckLstDlg- Up button operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonUpTop_Click(sender As Object, e As EventArgs) Handles ButtonUpTop.Click
        ' Repeats single swaps until moveUp reports none was possible. Example: from index 3 it
        ' swaps three times, then stops at index 0, and the order of the other items is preserved.
        Try
            'move up to 1st position
            While (moveUp())
            End While
            'select check
            SelectCheck()
        Catch ex As Exception
            addError("CheckLstDlg- UpTo button operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonDown_Click(sender As Object, e As EventArgs) Handles ButtonDown.Click
        Try
            'move down 1
            moveDown()
            'select check
            SelectCheck()
        Catch ex As Exception
            addError("CheckLstDlg- Down button operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonDownBottom_Click(sender As Object, e As EventArgs) Handles ButtonDownBottom.Click
        ' Repeats moveDown until the item sits at Items.Count - 1, shifting each item it passes up
        ' by one place.
        Try
            'move down to last position
            While (moveDown())
            End While
            'select check
            SelectCheck()
        Catch ex As Exception
            addError("CheckLstDlg- Bottom button operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonAllCheck_Click(sender As Object, e As EventArgs) Handles ButtonAllCheck.Click
        ' Each SetItemChecked call raises ItemCheck, so SelectCheck runs once per item; an empty
        ' list skips the loop.
        Try
            'check all items
            For i = 0 To Me.ListBoxChecked.Items.Count - 1
                Me.ListBoxChecked.SetItemChecked(i, True)
            Next
        Catch ex As Exception
            addError("CheckLstDlg- checking box items operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonAllUnCheck_Click(sender As Object, e As EventArgs) Handles ButtonAllUnCheck.Click
        Try
            'uncheck all items
            For i = 0 To Me.ListBoxChecked.Items.Count - 1
                Me.ListBoxChecked.SetItemChecked(i, False)
            Next
        Catch ex As Exception
            addError("CheckLstDlg- unchecking box items operation failed.|" & ex.Message, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' DialogText is opened with no starting text. An empty or cancelled entry adds nothing, and a
    ''' text that matches an existing item while ignoring case is silently rejected.
    ''' </summary>
    Private Sub ButtonAdd_Click(sender As Object, e As EventArgs) Handles ButtonAdd.Click
        Dim theTexts As String
        Try
            'add
            theTexts = DialogText(Nothing, Nothing, Nothing, False, Nothing, True, False, False)
            If Len(theTexts) > 0 Then
                'check item doesn't exist in list box
                For i = 0 To Me.ListBoxChecked.Items.Count - 1
                    If theTexts.ToString.ToUpper = Me.ListBoxChecked.Items(i).ToString.ToUpper Then
                        Exit Sub
                    End If
                Next
                'Else add item
                Me.ListBoxChecked.SelectedItem = Me.ListBoxChecked.Items(Me.ListBoxChecked.Items.Add(theTexts))
            End If
        Catch ex As Exception
            addError("CheckLstDlg- adding item operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' ChangeItem has its own exception handling, which is why this handler has no Try block.
    ''' </summary>
    Private Sub ButtonChange_Click(sender As Object, e As EventArgs) Handles ButtonChange.Click
        'change an item
        ChangeItem()
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        Try
            'remove item selected
            If Not Me.ListBoxChecked.SelectedItem Is Nothing Then
                ' The confirmation prompt is language message 17, then a CR LF line break, then
                ' the item text; the item is removed only if DialogTrueFalse returns True.
                If DialogTrueFalse(currentLanguage.GetMessage(17, Nothing, False) & Chr(13) & Chr(10) & Me.ListBoxChecked.SelectedItem.ToString, Nothing) Then
                    Me.ListBoxChecked.Items.Remove(Me.ListBoxChecked.SelectedItem)
                    'select check
                    SelectCheck()
                End If
            End If
        Catch ex As Exception
            addError("CheckLstDlg- deleting items operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
End Class
