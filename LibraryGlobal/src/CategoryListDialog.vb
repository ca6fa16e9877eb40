''' <summary>
''' Lets the user maintain a list of category names held in ListViewCategory: add one through a text
''' dialog, rename one through the same dialog or by in-place label editing, and delete the selected
''' ones after a confirmation. Every path rejects empty names and names already in the list,
''' compared without regard to case. CheckSelection keeps the Change and Delete buttons in step with
''' the selection and is called after each change and on load, click and selection events. OK and
''' Cancel only set DialogResult, so the caller reads the list afterwards, and every failure is
''' recorded in ErrorListMgnt rather than thrown.
''' </summary>
Public Class CategoryListDialog

    ' Information to be displayed from which class
    Private Const InfoLabel As String = "CategoryLstDlg"

    ' log Activity detail
    Public Property logActivity As Boolean = False

    ' Write a note in the Event log
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Nothing is written unless logActivity is True. The constructor sets it from
            ' traceActivity right after InitializeComponent, so its own logIt calls already follow
            ' the caller's choice.
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
        Catch ex As Exception
            ' A logging failure is only recorded in the error list and never stops the calling
            ' operation.
            ErrorListMgnt.addError("CategoryLstDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ' **********************************************************************************************
    ' Activate the edition of the selected item
    ' **********************************************************************************************
    Private Sub ChangeItem()
        ' Shared by the Change button and a double-click on the list, so both renaming paths apply
        ' the same rules.
        Dim theValue As String

        Try

            If ListViewCategory.SelectedItems.Count > 0 Then

                ' Only the first selected item is renamed, even when several are selected, and its
                ' current text pre-fills the dialog.
                Dim initVar As String = ListViewCategory.SelectedItems.Item(0).Text

                ' Display a dialog to get the string, 
                theValue = Trim(DialogMgnt.DialogText(Nothing, Nothing, initVar, False, Nothing, True, False, False))
                ' The result is trimmed first, so an empty or blank entry, such as a cancelled
                ' dialog, leaves the item unchanged.
                If Len(theValue) > 0 Then
                    ' Scroll thru the items already created
                    For Each lvItem As ListViewItem In ListViewCategory.Items
                        ' Both sides are upper-cased and the list text is also trimmed, so
                        ' entering "food" when "Food " exists counts as a duplicate. The selected
                        ' item is compared too, so re-entering its own name exits without
                        ' renaming, and Exit Sub also skips the CheckSelection call below.
                        If theValue.ToString.ToUpper = lvItem.Text.ToString.ToUpper.Trim Then
                            ' Item already entered, skip to next one
                            Exit Sub
                        End If
                    Next
                    ' Renaming in place keeps the item's position and selection, so the button
                    ' states stay valid.
                    ListViewCategory.SelectedItems.Item(0).Text = theValue
                End If
            End If
            ' Also reached when nothing was selected or the entry was empty, so the buttons are
            ' refreshed on those paths as well.
            CheckSelection()
        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- changing item operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ' **********************************************************************************************
    ' Activate Commands if any selection is on the List
    ' **********************************************************************************************
    Private Sub CheckSelection()
        Try
            ' Both buttons are disabled first and re-enabled only when at least one item is
            ' selected. A multiple selection also enables Change, which then acts on the first
            ' item only.
            ButtonChange.Enabled = False
            ButtonDelete.Enabled = False
            If ListViewCategory.SelectedItems.Count > 0 Then
                ' OK, there is something selected, so we can work on it
                ButtonChange.Enabled = True
                ButtonDelete.Enabled = True
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- checking selected items operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' traceActivity turns on logging for this dialog. With forceLabels set, GetObjectForm is
    ''' called before the usual ReadLabelWindow. Failures of either call are only logged, and the
    ''' Catch keeps any exception from leaving the constructor.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization whatsoever after the InitializeComponent() call.
            logActivity = traceActivity

            ' Force loading of labels ?
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' A False result does not stop construction; the form still tries to read its
                ' labels below.
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' Read the labels strings
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                ' The dialog stays usable with its designer labels when reading the translated
                ' ones fails.
                logIt("Unable to read labels' List dialog")
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    '
    ' ------------------------------------------------------------------------------------------
    ' Manage OK button to end editing Categories
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult on a modally shown form closes it; the list items are left in place
        ' for the caller to read.
        Try

            ' Close the window
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- Ok window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    '
    ' ------------------------------------------------------------------------------------------
    ' Manage Cancel button to end editing Categories
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' The list is not restored here; the caller decides through the Cancel result whether to
        ' ignore the edits.
        Try

            ' Close the window
            Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- Cancel window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    '
    ' ------------------------------------------------------------------------------------------
    ' Manage Keyboard keys
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub CategoryListDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Each key release is passed to the language check, which decides whether the key is a
        ' language request and reloads the labels.
        Try

            ' Check for Language request
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- opening language window operation failed.|" & ex.Message, False, False)

        Finally
            ' Change the pointer to the "Standard" mode 
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    '
    ' ------------------------------------------------------------------------------------------
    '   Form Load
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub CategoryListDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Sets the initial button state, disabled unless an item is already selected when the form
        ' loads.
        Try

            ' Check if something is selected
            CheckSelection()

        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- loading window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
    '
    ' ------------------------------------------------------------------------------------------
    '   Add Item in the Category List
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        Dim theValue As String

        Try

            ' Display a dialog to get the string, 
            theValue = Trim(DialogMgnt.DialogText(Nothing, Nothing, Nothing, False, Nothing, True, False, False))
            ' A blank or cancelled entry adds nothing; the trimmed value is what gets stored.
            If Len(theValue) > 0 Then
                ' Scroll thru the items already created
                For Each lvItem As ListViewItem In ListViewCategory.Items
                    ' Unlike ChangeItem, the list text is not trimmed here, but case is ignored:
                    ' typing "work" when "WORK" exists exits without adding.
                    If theValue.ToString.ToUpper = lvItem.Text.ToString.ToUpper Then
                        ' Item already entered, skip to next one
                        Exit Sub
                    End If
                Next
                ' The new item is appended at the end and not selected, so CheckSelection leaves
                ' the buttons as they were.
                ListViewCategory.Items.Add(theValue)
            End If
            CheckSelection()
        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- adding item operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
    '
    ' ------------------------------------------------------------------------------------------
    '   Change Item in the Category List
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub ButtonChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChange.Click
        ChangeItem()
    End Sub

    '
    ' ------------------------------------------------------------------------------------------
    '   Delete Item in the Category List
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim theMsg As String
        Try
            If ListViewCategory.SelectedItems.Count > 0 Then
                ' The confirmation text is message 17 followed by the first selected name.
                theMsg = LanguageMgnt.GetMessage(17, Nothing) & vbCrLf & vbTab & ListViewCategory.SelectedItems.Item(0).Text
                If ListViewCategory.SelectedItems.Count > 1 Then
                    ' With more than one selection, the second name and "..." are added, so at
                    ' most two names are ever shown.
                    theMsg = theMsg & vbCrLf & vbTab & ListViewCategory.SelectedItems.Item(1).Text & vbCrLf & vbTab & "..."
                End If
                ' Items are removed only when the user confirms; afterwards the buttons are
                ' refreshed because the selection is gone.
                If DialogMgnt.DialogTrueFalse(theMsg, Nothing) Then
                    For Each lvItem As ListViewItem In ListViewCategory.SelectedItems
                        ListViewCategory.Items.Remove(lvItem)
                    Next
                    CheckSelection()
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- deleting items operation failed.|" & ex.Message, False, False)
        End Try
    End Sub


    '
    ' ------------------------------------------------------------------------------------------
    '   Edition of the item (after escape if cancelled)
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub ListViewCategory_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles ListViewCategory.AfterLabelEdit
        Try
            ' A Nothing label means the in-place edit was cancelled, for example with Escape, so
            ' the old text is kept.
            If e.Label IsNot Nothing Then
                ' is there a string written ?
                If Len(e.Label.ToString.Trim) <= 0 Then
                    ' No, reject the change
                    e.CancelEdit = True
                Else
                    ' Yes, check if it exists on the List already
                    Dim ctlView As ListView = CType(sender, ListView)
                    If ctlView IsNot Nothing Then
                        For Each lvItem As ListViewItem In ctlView.Items
                            ' Every item, including the one being edited, is compared after
                            ' trimming and upper-casing, so changing "Food" to "food" matches
                            ' itself and the edit is cancelled.
                            If e.Label.ToString.ToUpper.Trim = lvItem.Text.ToString.ToUpper.Trim Then
                                e.CancelEdit = True
                                ' Jumps past the loop to the label at the end, leaving the method
                                ' once a duplicate has cancelled the edit.
                                GoTo ExitList
                            End If
                        Next
                    End If
                End If
            End If
ExitList:
        Catch ex As Exception
            ErrorListMgnt.addError("CategoryLstDlg- after label editing operation failed.|" & ex.Message, True, False)
        End Try
    End Sub

    '
    ' ------------------------------------------------------------------------------------------
    '   Click into the ListContainer
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub ListViewCategory_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewCategory.MouseClick
        ' Refreshes the buttons after a click, which can change or clear the selection.
        CheckSelection()
    End Sub
    '
    ' ------------------------------------------------------------------------------------------
    '   Double Click into the ListContainer
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub ListViewCategory_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewCategory.MouseDoubleClick
        ' A double-click opens the rename dialog for the first selected item, like the Change
        ' button.
        ChangeItem()
    End Sub

    '
    ' ------------------------------------------------------------------------------------------
    '   Selection of an Item
    ' ------------------------------------------------------------------------------------------
    '
    Private Sub ListViewCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewCategory.SelectedIndexChanged
        ' Keeps the buttons in step with selection changes made by keyboard or code as well as by
        ' mouse.
        CheckSelection()
    End Sub

End Class
