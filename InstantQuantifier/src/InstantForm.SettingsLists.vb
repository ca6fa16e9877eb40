' Handles user edits to four two-column settings lists on this form: Type, Customer, Partner and
' Project. Toolbar buttons pass adding, changing, deleting and clearing to ListViewMgnt, and its
' Boolean result decides whether SetSaveSetting(True) is called. A Finally block then re-runs the
' list's EnableSetting…GUI routine, so its controls match the list even after an error.
' Double-clicking an editable list hands a fresh TextBox to ListViewMouseDoubleClickManager and,
' when that succeeds, attaches the list's PreviewKeyDown handler; otherwise it runs the change
' operation. In-place label edits reject empty text, and every handler logs exceptions through
' ErrorListMgnt.addError instead of letting them escape.
Imports LibraryGlobal
Imports <xmlns:ns="InstantQuantifier.xsd">
Imports LibraryOffice


Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds a row to the Type list by passing ListViewMgnt the toolbar label text, two empty
    ''' strings and the headers of columns 0 and 1. Reading Columns(0) and Columns(1) needs at least
    ''' two columns; with fewer, an ArgumentOutOfRangeException is raised and handled by the Catch
    ''' below.
    ''' </summary>
    Private Sub ToolConfDefaultListTypeAdd_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListTypeAdd.Click
        Try
            If ListViewMgnt.Add2ItemsListView(ListSetDefaultType, ToolSetDefaultListTypeLabel.Text, "", "",
                                              ListSetDefaultType.Columns(0).Text,
                                              ListSetDefaultType.Columns(1).Text, True) Then
                ' Only a True result from ListViewMgnt calls SetSaveSetting(True), so an add that
                ' reports False leaves the save state as it was.
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ' The text before the "|" names the failed operation and ex.Message follows it; the
            ' exception stops here, so the click handler returns normally.
            ErrorListMgnt.addError("Instant- adding default Type value operation failed.|" + ex.Message, False, False)
        Finally
            ' Placed in Finally so the Type toolbar is refreshed alike after success, a False
            ' result or an exception.
            EnableSettingTypeGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Passes the same label text and column headers as the add handler plus two True flags. The
    ''' double-click handler below makes this exact call as its fallback, so keep both calls in step
    ''' or the two ways of editing will differ.
    ''' </summary>
    Private Sub ToolConfDefaultListTypeChange_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListTypeChange.Click
        Try
            If ListViewMgnt.Change2ItemsListView(ListSetDefaultType, ToolSetDefaultListTypeLabel.Text,
                                                 ListSetDefaultType.Columns(0).Text,
                                                 ListSetDefaultType.Columns(1).Text, True, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing default Type value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingTypeGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Delete needs only the list, the label text and True, with no column headers; as elsewhere, a
    ''' True result is what marks a change.
    ''' </summary>
    Private Sub ToolConfDefaultListTypeDelete_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListTypeDelete.Click
        Try
            If ListViewMgnt.DeleteItemListView(ListSetDefaultType, ToolSetDefaultListTypeLabel.Text, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- deleting selected Type value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingTypeGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Clear passes an empty string as its second argument, and again only a True result calls
    ''' SetSaveSetting.
    ''' </summary>
    Private Sub ToolConfDefaultListTypeClear_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListTypeClear.Click
        Try
            If ListViewMgnt.ClearItemsListView(ListSetDefaultType, "") Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- clearing default Type value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingTypeGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Public and without a Handles clause, so it runs only through the AddHandler in
    ''' ListSetDefaultType_MouseDoubleClick, which attaches it to each temporary TextBox made for
    ''' the Type list.
    ''' </summary>
    Public Sub TmpTxtConfType_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            ' The cast throws InvalidCastException if the sender is not a TextBox, which the Catch
            ' logs. There is no Finally here, so a key press does not re-run EnableSettingTypeGUI.
            If Me.TxtPreviewKeyDownManager(CType(sender, System.Windows.Forms.TextBox), ListSetDefaultType, e.KeyCode) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- previewing keydown on temporary type list text operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when an in-place label edit ends. A list with no SelectedItems collection exits at
    ''' once. A Nothing label, which WinForms supplies when the edit was cancelled, does nothing. An
    ''' empty label cancels the edit, and any other text marks a change.
    ''' </summary>
    Private Sub ListConfDedfaultType_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles ListSetDefaultType.AfterLabelEdit

        Try
            ' CTypeDynamic gives Nothing for a Nothing sender and throws for an object that cannot
            ' become a ListView; that exception ends in the Catch.
            Dim MyList As ListView = CTypeDynamic(Of ListView)(sender)
            If MyList IsNot Nothing Then

                If MyList.SelectedItems Is Nothing Then
                    Exit Sub
                End If

                'cancel the editing if the new label is empty
                If e.Label IsNot Nothing Then
                    ' Example: the user deletes all the text and presses Enter, so e.Label is "",
                    ' Len gives 0 and the edit is cancelled; typing "Bug" gives Len 3 and reaches
                    ' SetSaveSetting.
                    If Len(e.Label.ToString) <= 0 Then
                        ' CancelEdit keeps the item's previous text, so this edit cannot store a
                        ' blank label and does not mark a change.
                        e.CancelEdit = True
                    Else

                        ' Only emptiness is checked: a label of a single space has length 1 and is
                        ' accepted as a change.
                        SetSaveSetting(True)

                    End If
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing default item Type" + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless LabelEdit is on for the Type list. Otherwise a new TextBox is built on
    ''' every double-click and handed, with the list and the mouse arguments, to
    ''' ListViewMouseDoubleClickManager.
    ''' </summary>
    Private Sub ListSetDefaultType_MouseDoubleClick(sender As Object, e As Windows.Forms.MouseEventArgs) Handles ListSetDefaultType.MouseDoubleClick
        Try

            If ListSetDefaultType.LabelEdit Then

                Dim tmpTxtType As New System.Windows.Forms.TextBox


                If ListViewMouseDoubleClickManager(tmpTxtType, ListSetDefaultType, e) Then
                    ' The key handler is added only after the manager returns True, so keys typed
                    ' in that TextBox reach TxtPreviewKeyDownManager for the Type list; on False
                    ' the TextBox gets no handler.
                    AddHandler tmpTxtType.PreviewKeyDown, AddressOf TmpTxtConfType_PreviewKeyDown
                Else
                    ' Fallback when the manager returns False: the same change call as the Change
                    ' button, whose True result marks a change. With no Finally,
                    ' EnableSettingTypeGUI is not re-run after a double-click.
                    If ListViewMgnt.Change2ItemsListView(ListSetDefaultType, ToolSetDefaultListTypeLabel.Text,
                                                         ListSetDefaultType.Columns(0).Text,
                                                         ListSetDefaultType.Columns(1).Text, True, True) Then
                        SetSaveSetting(True)
                    End If
                End If


            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- double-clicking item Type " + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub


    Private Sub ListConfDedfaultType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListSetDefaultType.SelectedIndexChanged
        Try
            ' A selection change only refreshes the Type controls and never calls SetSaveSetting.
            EnableSettingTypeGUI()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting default item Type " + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The Customer handlers repeat the Type flow, using ListSetDefaultCustomer,
    ''' ToolSetDefaultListCustomerLabel and EnableSettingCustomerGUI instead. A change to one list's
    ''' handlers usually needs the same change in the other three.
    ''' </summary>
    Private Sub ToolSetDefaultListCustomerAdd_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListCustomerAdd.Click
        Try
            If ListViewMgnt.Add2ItemsListView(ListSetDefaultCustomer, ToolSetDefaultListCustomerLabel.Text, "", "",
                                              ListSetDefaultCustomer.Columns(0).Text,
                                              ListSetDefaultCustomer.Columns(1).Text, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding default Customer value operation failed.|" + ex.Message, False, False)
        Finally
            ' Refreshes the Customer controls whether the add succeeded, returned False or threw.
            EnableSettingCustomerGUI()
        End Try
    End Sub

    Private Sub ToolSetDefaultListCustomerChange_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListCustomerChange.Click
        Try
            ' Same arguments as the Customer double-click fallback further down, so the two stay
            ' interchangeable.
            If ListViewMgnt.Change2ItemsListView(ListSetDefaultCustomer, ToolSetDefaultListCustomerLabel.Text,
                                                 ListSetDefaultCustomer.Columns(0).Text,
                                                 ListSetDefaultCustomer.Columns(1).Text, True, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing default Customer value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingCustomerGUI()
        End Try
    End Sub

    Private Sub ToolSetDefaultListCustomerDelete_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListCustomerDelete.Click
        Try
            ' Deletes through ListViewMgnt with the Customer label text; only True reaches
            ' SetSaveSetting.
            If ListViewMgnt.DeleteItemListView(ListSetDefaultCustomer, ToolSetDefaultListCustomerLabel.Text, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- deleting selected Customer value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingCustomerGUI()
        End Try
    End Sub

    Private Sub ToolSetDefaultListCustomerClear_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListCustomerClear.Click
        Try
            ' As with the other lists, an empty string is passed as the second argument to
            ' ClearItemsListView.
            If ListViewMgnt.ClearItemsListView(ListSetDefaultCustomer, "") Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- clearing default Customer value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingCustomerGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Attached only in ListSetDefaultCustomer_MouseDoubleClick, so it always works on the Customer
    ''' list, whichever temporary TextBox raised the event.
    ''' </summary>
    Public Sub TmpTxtConfCustomer_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            If Me.TxtPreviewKeyDownManager(CType(sender, System.Windows.Forms.TextBox), ListSetDefaultCustomer, e.KeyCode) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- previewing keydown on temporary customer list text operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListSetDefaultCustomer_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles ListSetDefaultCustomer.AfterLabelEdit

        Try
            ' A sender that cannot be converted throws here and is logged with the Customer
            ' message instead of reaching the UI thread.
            Dim MyList As ListView = CTypeDynamic(Of ListView)(sender)
            If MyList IsNot Nothing Then

                If MyList.SelectedItems Is Nothing Then
                    Exit Sub
                End If

                'cancel the editing if the new label is empty
                If e.Label IsNot Nothing Then
                    ' The outer Nothing test is what keeps e.Label.ToString from throwing
                    ' NullReferenceException when the edit was cancelled.
                    If Len(e.Label.ToString) <= 0 Then
                        e.CancelEdit = True
                    Else

                        SetSaveSetting(True)

                    End If
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing default item Customer" + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListSetDefaultCustomer_MouseDoubleClick(sender As Object, e As Windows.Forms.MouseEventArgs) Handles ListSetDefaultCustomer.MouseDoubleClick
        Try

            ' With LabelEdit off, a double-click on the Customer list neither opens a TextBox nor
            ' runs the change fallback.
            If ListSetDefaultCustomer.LabelEdit Then

                Dim tmpTxtCustomer As New System.Windows.Forms.TextBox


                ' True attaches TmpTxtConfCustomer_PreviewKeyDown to this new TextBox; False falls
                ' through to the Change2ItemsListView call below.
                If ListViewMouseDoubleClickManager(tmpTxtCustomer, ListSetDefaultCustomer, e) Then
                    AddHandler tmpTxtCustomer.PreviewKeyDown, AddressOf TmpTxtConfCustomer_PreviewKeyDown
                Else
                    If ListViewMgnt.Change2ItemsListView(ListSetDefaultCustomer, ToolSetDefaultListCustomerLabel.Text,
                                                         ListSetDefaultCustomer.Columns(0).Text,
                                                         ListSetDefaultCustomer.Columns(1).Text, True, True) Then
                        SetSaveSetting(True)
                    End If
                End If


            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- double-clicking item Customer " + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub


    Private Sub ListSetDefaultCustomer_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListSetDefaultCustomer.SelectedIndexChanged
        Try
            ' Keeps the Customer toolbar in line with the current selection; no save flag is set
            ' here.
            EnableSettingCustomerGUI()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting default item Customer " + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The Partner handlers follow the same add, change, delete and clear pattern on
    ''' ListSetDefaultPartner, with its own label text and EnableSettingPartnerGUI refresh.
    ''' </summary>
    Private Sub ToolSetDefaultListPartnerAdd_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListPartnerAdd.Click
        Try
            If ListViewMgnt.Add2ItemsListView(ListSetDefaultPartner, ToolSetDefaultListPartnerLabel.Text, "", "",
                                              ListSetDefaultPartner.Columns(0).Text,
                                              ListSetDefaultPartner.Columns(1).Text, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding default Partner value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingPartnerGUI()
        End Try
    End Sub

    Private Sub ToolSetDefaultListPartnerChange_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListPartnerChange.Click
        Try
            ' Change uses the Partner column headers read at click time, so renamed headers are
            ' passed through as they stand.
            If ListViewMgnt.Change2ItemsListView(ListSetDefaultPartner, ToolSetDefaultListPartnerLabel.Text,
                                                 ListSetDefaultPartner.Columns(0).Text,
                                                 ListSetDefaultPartner.Columns(1).Text, True, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing default Partner value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingPartnerGUI()
        End Try
    End Sub

    Private Sub ToolSetDefaultListPartnerDelete_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListPartnerDelete.Click
        Try
            ' Delete on the Partner list; the trailing True matches the flag given in the other
            ' delete handlers.
            If ListViewMgnt.DeleteItemListView(ListSetDefaultPartner, ToolSetDefaultListPartnerLabel.Text, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- deleting selected Partner value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingPartnerGUI()
        End Try
    End Sub

    Private Sub ToolSetDefaultListPartnerClear_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListPartnerClear.Click
        Try
            ' Clear on the Partner list; SetSaveSetting runs only when ListViewMgnt returns True.
            If ListViewMgnt.ClearItemsListView(ListSetDefaultPartner, "") Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- clearing default Partner value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingPartnerGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Hooked by AddHandler from ListSetDefaultPartner_MouseDoubleClick; each True result of
    ''' TxtPreviewKeyDownManager for the Partner list marks a change.
    ''' </summary>
    Public Sub TmpTxtConfPartner_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            If Me.TxtPreviewKeyDownManager(CType(sender, System.Windows.Forms.TextBox), ListSetDefaultPartner, e.KeyCode) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- previewing keydown on temporary partner list text operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListSetDefaultPartner_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles ListSetDefaultPartner.AfterLabelEdit

        Try
            Dim MyList As ListView = CTypeDynamic(Of ListView)(sender)
            If MyList IsNot Nothing Then

                ' Exits before the label is examined when no SelectedItems collection is present,
                ' leaving the save state untouched.
                If MyList.SelectedItems Is Nothing Then
                    Exit Sub
                End If

                'cancel the editing if the new label is empty
                If e.Label IsNot Nothing Then
                    ' Empty Partner labels cancel the edit; non-empty ones, whitespace included,
                    ' mark a change.
                    If Len(e.Label.ToString) <= 0 Then
                        e.CancelEdit = True
                    Else

                        SetSaveSetting(True)

                    End If
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing default item Partner" + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListSetDefaultPartner_MouseDoubleClick(sender As Object, e As Windows.Forms.MouseEventArgs) Handles ListSetDefaultPartner.MouseDoubleClick
        Try

            If ListSetDefaultPartner.LabelEdit Then

                Dim tmpTxtPartner As New System.Windows.Forms.TextBox


                ' Each double-click makes its own TextBox, and the Partner key handler is attached
                ' only when the manager reports True.
                If ListViewMouseDoubleClickManager(tmpTxtPartner, ListSetDefaultPartner, e) Then
                    AddHandler tmpTxtPartner.PreviewKeyDown, AddressOf TmpTxtConfPartner_PreviewKeyDown
                Else
                    If ListViewMgnt.Change2ItemsListView(ListSetDefaultPartner, ToolSetDefaultListPartnerLabel.Text,
                                                         ListSetDefaultPartner.Columns(0).Text,
                                                         ListSetDefaultPartner.Columns(1).Text, True, True) Then
                        SetSaveSetting(True)
                    End If
                End If


            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- double-clicking item Partner " + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListSetDefaultPartner_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListSetDefaultPartner.SelectedIndexChanged
        Try
            ' A Partner selection change only refreshes that list's toolbar.
            EnableSettingPartnerGUI()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting default item Partner " + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The Project handlers complete the set, using ListSetDefaultProject,
    ''' ToolSetDefaultListProjectLabel and EnableSettingProjectGUI in the same order of calls.
    ''' </summary>
    Private Sub ToolSetDefaultListProjectAdd_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListProjectAdd.Click
        Try
            If ListViewMgnt.Add2ItemsListView(ListSetDefaultProject, ToolSetDefaultListProjectLabel.Text, "", "",
                                              ListSetDefaultProject.Columns(0).Text,
                                              ListSetDefaultProject.Columns(1).Text, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding default Project value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingProjectGUI()
        End Try
    End Sub

    Private Sub ToolSetDefaultListProjectChange_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListProjectChange.Click
        Try
            ' The change call for Project is repeated unchanged in the double-click fallback
            ' below.
            If ListViewMgnt.Change2ItemsListView(ListSetDefaultProject, ToolSetDefaultListProjectLabel.Text,
                                                 ListSetDefaultProject.Columns(0).Text,
                                                 ListSetDefaultProject.Columns(1).Text, True, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing default Project value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingProjectGUI()
        End Try
    End Sub

    Private Sub ToolSetDefaultListProjectDelete_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListProjectDelete.Click
        Try
            ' Delete on the Project list; an exception skips SetSaveSetting, but the Finally still
            ' refreshes the toolbar.
            If ListViewMgnt.DeleteItemListView(ListSetDefaultProject, ToolSetDefaultListProjectLabel.Text, True) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- deleting selected Project value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingProjectGUI()
        End Try
    End Sub

    Private Sub ToolSetDefaultListProjectClear_Click(sender As Object, e As EventArgs) Handles ToolSetDefaultListProjectClear.Click
        Try
            ' Clear on the Project list; the same empty-string argument and True-gated save as the
            ' other three lists.
            If ListViewMgnt.ClearItemsListView(ListSetDefaultProject, "") Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- clearing default Project value operation failed.|" + ex.Message, False, False)
        Finally
            EnableSettingProjectGUI()
        End Try
    End Sub

    Public Sub TmpTxtConfProject_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            ' Routes keys from the temporary Project TextBox to TxtPreviewKeyDownManager with
            ' ListSetDefaultProject as the target list.
            If Me.TxtPreviewKeyDownManager(CType(sender, System.Windows.Forms.TextBox), ListSetDefaultProject, e.KeyCode) Then
                SetSaveSetting(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- previewing keydown on temporary partner list text operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListSetDefaultProject_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles ListSetDefaultProject.AfterLabelEdit

        Try
            Dim MyList As ListView = CTypeDynamic(Of ListView)(sender)
            If MyList IsNot Nothing Then

                If MyList.SelectedItems Is Nothing Then
                    Exit Sub
                End If

                'cancel the editing if the new label is empty
                If e.Label IsNot Nothing Then
                    ' Same rule as the other lists: Len 0 cancels the edit, and any other length
                    ' calls SetSaveSetting(True).
                    If Len(e.Label.ToString) <= 0 Then
                        e.CancelEdit = True
                    Else

                        SetSaveSetting(True)

                    End If
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing default item Project" + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListSetDefaultProject_MouseDoubleClick(sender As Object, e As Windows.Forms.MouseEventArgs) Handles ListSetDefaultProject.MouseDoubleClick
        Try

            If ListSetDefaultProject.LabelEdit Then

                Dim tmpTxtProject As New System.Windows.Forms.TextBox


                ' On True the Project key handler is attached to the new TextBox; on False the
                ' change call below runs instead.
                If ListViewMouseDoubleClickManager(tmpTxtProject, ListSetDefaultProject, e) Then
                    AddHandler tmpTxtProject.PreviewKeyDown, AddressOf TmpTxtConfProject_PreviewKeyDown
                Else
                    If ListViewMgnt.Change2ItemsListView(ListSetDefaultProject, ToolSetDefaultListProjectLabel.Text,
                                                         ListSetDefaultProject.Columns(0).Text,
                                                         ListSetDefaultProject.Columns(1).Text, True, True) Then
                        SetSaveSetting(True)
                    End If
                End If


            End If

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- double-clicking item Project " + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListSetDefaultProject_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListSetDefaultProject.SelectedIndexChanged
        Try
            ' Refreshes the Project controls on each selection change without marking the settings
            ' as changed.
            EnableSettingProjectGUI()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- selecting default item Project " + "operation failed.|" + ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' These five TextChanged handlers have no Handles clause, so they run only where AddHandler
    ''' connects them. Each enables ButtonOkSetting directly and, unlike the list handlers above,
    ''' does not call SetSaveSetting.
    ''' </summary>
    Private Sub ActivityStatus2Text_TextChanged(sender As Object, e As EventArgs)
        ButtonOkSetting.Enabled = True
    End Sub

    Private Sub ActivityStatus3Text_TextChanged(sender As Object, e As EventArgs)
        ButtonOkSetting.Enabled = True
    End Sub

    Private Sub ActivityStatus4Text_TextChanged(sender As Object, e As EventArgs)
        ButtonOkSetting.Enabled = True
    End Sub

    Private Sub ActivityStatus5Text_TextChanged(sender As Object, e As EventArgs)
        ButtonOkSetting.Enabled = True
    End Sub

    Private Sub ActivityStatus6Text_TextChanged(sender As Object, e As EventArgs)
        ButtonOkSetting.Enabled = True
    End Sub

End Class
