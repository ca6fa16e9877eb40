' Drives the property, activity-profile and accounts tabs of the instant form, plus one settings
' text handler. On each tab, text-change handlers recompute whether the tab's OK button may be
' enabled, mostly by comparing a password with its confirmation and showing strength and match
' icons from ImageListIcon. The OK buttons pass the tab's values and the current date to
' tree-building routines. The accounts tab edits a ListView through AccountForm dialogs,
' duplication, deletion, clearing and CSV import or export, and each edit enables
' ButtonAccountSave. Every handler except the settings one catches its own exceptions and reports
' them through ErrorListMgnt.addError.
Imports System.IO
Imports LibraryGlobal
Imports Microsoft.Win32
Imports System.Windows.Forms.DataVisualization.Charting
Imports LibraryGlobal.CryptMgt

Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

#Region "TAB Settings"
    ''' <summary>
    ''' Any edit in this box enables the settings OK button; nothing here disables it again.
    ''' </summary>
    Private Sub ActivityStatus7Text_TextChanged(sender As Object, e As EventArgs)
        ButtonOkSetting.Enabled = True
    End Sub
#End Region

#Region "TAB Property"

    ''' <summary>
    ''' Refreshes the strength icon, the confirm box and the OK button for the property tab. Images
    ''' 2 to 8 follow the scores Blank to VeryVeryStrong in order. Image 0 marks a mismatch and image 1 a
    ''' match.
    ''' </summary>
    Private Sub TextPropertyPasswordChanged()
        Try
            ' The score returned by CheckStrength picks the icon. A score outside these seven
            ' cases leaves the previous icon in place.
            Select Case CryptMgt.PasswordAdvisor.CheckStrength(TextPropertyPassword.Text)
                Case CryptMgt.PasswordAdvisor.PasswordScore.Blank
                    PicturePasswordStrength.Image = ImageListIcon.Images(2)
                Case CryptMgt.PasswordAdvisor.PasswordScore.VeryWeak
                    PicturePasswordStrength.Image = ImageListIcon.Images(3)
                Case CryptMgt.PasswordAdvisor.PasswordScore.Weak
                    PicturePasswordStrength.Image = ImageListIcon.Images(4)
                Case CryptMgt.PasswordAdvisor.PasswordScore.Medium
                    PicturePasswordStrength.Image = ImageListIcon.Images(5)
                Case CryptMgt.PasswordAdvisor.PasswordScore.Strong
                    PicturePasswordStrength.Image = ImageListIcon.Images(6)
                Case CryptMgt.PasswordAdvisor.PasswordScore.VeryStrong
                    PicturePasswordStrength.Image = ImageListIcon.Images(7)
                Case CryptMgt.PasswordAdvisor.PasswordScore.VeryVeryStrong
                    PicturePasswordStrength.Image = ImageListIcon.Images(8)
            End Select
            ' The confirm box is disabled first and enabled again only for a non-empty password.
            ' Clearing the password therefore locks the confirm box but keeps whatever text it
            ' holds.
            TextPropertyConfirm.Enabled = False
            If Len(TextPropertyPassword.Text) > 0 Then
                TextPropertyConfirm.Enabled = True
            End If
            ' OK needs both a match and a non-empty password. For example, "abc"/"abc" enables it,
            ' "abc"/"ab" disables it, and ""/"" disables it even though the two texts are equal.
            If (TextPropertyPassword.Text <> TextPropertyConfirm.Text) Or Len(TextPropertyPassword.Text) <= 0 Then
                ButtonOkProperty.Enabled = False
                PicturePasswordConfirm.Image = ImageListIcon.Images(0)
            Else
                ButtonOkProperty.Enabled = True
                PicturePasswordConfirm.Image = ImageListIcon.Images(1)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing property password operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Editing the title enables OK whenever the two password texts are equal. Unlike
    ''' TextPropertyPasswordChanged, an empty pair counts as equal here, so typing a title with no
    ''' password set enables OK.
    ''' </summary>
    Private Sub TextPropertyTitle_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyTitle.TextChanged
        Try
            ButtonOkProperty.Enabled = True
            If (TextPropertyPassword.Text <> TextPropertyConfirm.Text) Then
                ButtonOkProperty.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing title value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same rule as the title handler: a match alone enables OK, whatever the
    ''' password's length.
    ''' </summary>
    Private Sub TextPropertyUser_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyUser.TextChanged
        Try
            ButtonOkProperty.Enabled = True
            If (TextPropertyPassword.Text <> TextPropertyConfirm.Text) Then
                ButtonOkProperty.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing user value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Delegates to TextPropertyPasswordChanged, so that each keystroke in the password box
    ''' refreshes the strength icon, the confirm box state and OK together.
    ''' </summary>
    Private Sub TextPropertyPassword_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyPassword.TextChanged
        Try
            TextPropertyPasswordChanged()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing password value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only the match icon and OK are refreshed here; the strength icon depends on the password box
    ''' alone. Emptiness is not checked, so clearing both boxes so that they match enables OK.
    ''' </summary>
    Private Sub TextPropertyConfirm_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyConfirm.TextChanged
        Try
            If (TextPropertyPassword.Text <> TextPropertyConfirm.Text) Then
                ButtonOkProperty.Enabled = False
                PicturePasswordConfirm.Image = ImageListIcon.Images(0)
            Else
                ButtonOkProperty.Enabled = True
                PicturePasswordConfirm.Image = ImageListIcon.Images(1)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing password confirm value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ToolNotePropertyFile_Click(sender As Object, e As EventArgs) Handles ToolNotePropertyFile.Click
        Try
            ' DialogMgnt receives the note box itself and puts the chosen file's content into it.
            DialogMgnt.InsertNotesFromFile(TextPropertyNote)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding content file in note property operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ToolNotePropertyDate_Click(sender As Object, e As EventArgs) Handles ToolNotePropertyDate.Click
        Try
            ' Assigning SelectedText replaces any selection, or inserts at the caret when nothing
            ' is selected. The leading space keeps the date apart from the text before it.
            TextPropertyNote.SelectedText = " " & Now.ToShortDateString
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding Date in note property operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ToolNotePropertyHour_Click(sender As Object, e As EventArgs) Handles ToolNotePropertyHour.Click
        Try
            ' Same insertion as the date tool, using the short time format of the current culture.
            TextPropertyNote.SelectedText = " " & Now.ToShortTimeString
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding Hour in note property operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Note edits enable OK under the same match-only rule as the title and user boxes.
    ''' </summary>
    Private Sub TextPropertyNote_TextChanged(sender As Object, e As EventArgs) Handles TextPropertyNote.TextChanged
        Try
            ButtonOkProperty.Enabled = True
            If (TextPropertyPassword.Text <> TextPropertyConfirm.Text) Then
                ButtonOkProperty.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing property note value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonOkProperty_Click(sender As Object, e As EventArgs) Handles ButtonOkProperty.Click
        Try
            ' The date handed to the tree is formatted with the application culture's short date
            ' pattern. The profile tab uses ToShortDateString instead.
            AddPropertyValuesInTree(TreeViewDatabase, Format(Now, Application.CurrentCulture.DateTimeFormat.ShortDatePattern))
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- recording property values operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

#End Region

#Region "TAB Activity Profile"

    ''' <summary>
    ''' Mirrors TextPropertyPasswordChanged with different rules for OK: it requires a non-empty
    ''' login rather than a non-empty password. For example, an empty password and confirm with
    ''' login "bob" enables OK, while a matching pair with an empty login does not.
    ''' </summary>
    Private Sub TextProfilePasswordChanged()
        Try
            Select Case CryptMgt.PasswordAdvisor.CheckStrength(TextProfilePassword.Text)
                Case CryptMgt.PasswordAdvisor.PasswordScore.Blank
                    PicturePasswordStrengthProfile.Image = ImageListIcon.Images(2)
                Case CryptMgt.PasswordAdvisor.PasswordScore.VeryWeak
                    PicturePasswordStrengthProfile.Image = ImageListIcon.Images(3)
                Case CryptMgt.PasswordAdvisor.PasswordScore.Weak
                    PicturePasswordStrengthProfile.Image = ImageListIcon.Images(4)
                Case CryptMgt.PasswordAdvisor.PasswordScore.Medium
                    PicturePasswordStrengthProfile.Image = ImageListIcon.Images(5)
                Case CryptMgt.PasswordAdvisor.PasswordScore.Strong
                    PicturePasswordStrengthProfile.Image = ImageListIcon.Images(6)
                Case CryptMgt.PasswordAdvisor.PasswordScore.VeryStrong
                    PicturePasswordStrengthProfile.Image = ImageListIcon.Images(7)
                Case CryptMgt.PasswordAdvisor.PasswordScore.VeryVeryStrong
                    PicturePasswordStrengthProfile.Image = ImageListIcon.Images(8)
            End Select
            ' As on the property tab, confirmation becomes possible only once a password has been
            ' typed.
            TextProfileConfirm.Enabled = False
            If Len(TextProfilePassword.Text) > 0 Then
                TextProfileConfirm.Enabled = True
            End If
            If (TextProfilePassword.Text <> TextProfileConfirm.Text) Then
                ButtonOkProfile.Enabled = False
                PicturePasswordConfirmProfile.Image = ImageListIcon.Images(0)
            Else
                ' A matching pair enables OK only when TextProfileLogin has text, so the login box
                ' gates the profile tab.
                ButtonOkProfile.Enabled = Len(TextProfileLogin.Text) > 0
                PicturePasswordConfirmProfile.Image = ImageListIcon.Images(1)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- editing profile password operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' This handler checks only the password match. Editing the user box can therefore enable OK
    ''' while the login is empty, until the next login or password change re-applies the login rule.
    ''' </summary>
    Private Sub TextProfileUser_TextChanged(sender As Object, e As EventArgs) Handles TextProfileUser.TextChanged
        Try
            ButtonOkProfile.Enabled = True
            If (TextProfilePassword.Text <> TextProfileConfirm.Text) Then
                ButtonOkProfile.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing profile user value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Login edits rerun the whole password routine, because OK depends on whether the login is
    ''' empty.
    ''' </summary>
    Private Sub TextProfileLogin_TextChanged(sender As Object, e As EventArgs) Handles TextProfileLogin.TextChanged
        Try
            TextProfilePasswordChanged()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing profile login value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TextProfilePassword_TextChanged(sender As Object, e As EventArgs) Handles TextProfilePassword.TextChanged
        Try
            TextProfilePasswordChanged()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing profile password value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the login requirement when the match holds, in the same way as
    ''' TextProfilePasswordChanged.
    ''' </summary>
    Private Sub TextProfileConfirm_TextChanged(sender As Object, e As EventArgs) Handles TextProfileConfirm.TextChanged
        Try
            If (TextProfilePassword.Text <> TextProfileConfirm.Text) Then
                ButtonOkProfile.Enabled = False
                PicturePasswordConfirmProfile.Image = ImageListIcon.Images(0)
            Else
                ButtonOkProfile.Enabled = Len(TextProfileLogin.Text) > 0
                PicturePasswordConfirmProfile.Image = ImageListIcon.Images(1)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing profile password confirm value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ToolNoteProfileFile_Click(sender As Object, e As EventArgs) Handles ToolNoteProfileFile.Click
        Try
            ' Same file insertion as the property tab, aimed at the profile note box.
            DialogMgnt.InsertNotesFromFile(TextProfileNote)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding content file in note profile operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ToolNoteProfileDate_Click(sender As Object, e As EventArgs) Handles ToolNoteProfileDate.Click
        Try
            ' Inserts at the caret or over the selection, preceded by a space.
            TextProfileNote.SelectedText = " " & Now.ToShortDateString
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding Date in note profile operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ToolNoteProfileHour_Click(sender As Object, e As EventArgs) Handles ToolNoteProfileHour.Click
        Try
            TextProfileNote.SelectedText = " " & Now.ToShortTimeString
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding Hour in note profile operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the match-only rule, like the user box; the login is not consulted.
    ''' </summary>
    Private Sub TextProfileNote_TextChanged(sender As Object, e As EventArgs) Handles TextProfileNote.TextChanged
        Try
            ButtonOkProfile.Enabled = True
            If (TextProfilePassword.Text <> TextProfileConfirm.Text) Then
                ButtonOkProfile.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing profile note value operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonOkProfile_Click(sender As Object, e As EventArgs) Handles ButtonOkProfile.Click
        Try
            ' Passes the current short date and a True flag along with the activity tree.
            AddProfileValuesInTree(TreeViewActivity, Now.ToShortDateString, True)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- recording profile values operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

#End Region

#Region "Property TAB Accounts"

    ''' <summary>
    ''' Refreshes the selection-dependent account buttons. Add, import and save are not in the set,
    ''' so their state is never changed here.
    ''' </summary>
    Private Sub EnableToolBarAccount()
        Try
            ' When DataGridActivity is read-only the buttons are left exactly as they are, neither
            ' enabled nor disabled.
            If DataGridActivity.ReadOnly Then
                Exit Sub
            End If
            Dim theControls As New Collection
            theControls.Add(ButtonAccountChange)
            theControls.Add(ButtonAccountDuplicate)
            theControls.Add(ButtonAccountDelete)
            theControls.Add(ButtonAccountClear)
            theControls.Add(ButtonAccountExport)
            ' ListViewMgnt decides, from the current selection in ListViewAccount, how to set each
            ' button in the collection.
            ListViewMgnt.EnableToolButtonFromSelectedList(ListViewAccount, theControls)
            theControls.Clear()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- enabling account buttons operation failed.|" _
                                   & ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the dialog fields into one account row and returns True only when both arguments are
    ''' non-null and every write succeeds. Column order is user, login, password, e-mail, group,
    ''' then two flag columns. The item must already belong to a ListView, because its column count
    ''' is read.
    ''' </summary>
    Private Function SetAccountFromDialog(theWindow As AccountForm, ByRef theItem As ListViewItem) As Boolean
        Dim theReturn As Boolean = False
        Try
            If theItem Is Nothing Then
                Exit Try
            End If
            If theWindow IsNot Nothing Then
                ' add subitems counting kind of collums
                Do While theItem.SubItems.Count < theItem.ListView.Columns.Count
                    theItem.SubItems.Add("")
                Loop
                theItem.Text = theWindow.TextUser.Text
                theItem.SubItems(1).Text = theWindow.TextLogin.Text
                theItem.SubItems(2).Text = theWindow.TextPassword.Text
                theItem.SubItems(3).Text = theWindow.TextEmail.Text
                theItem.SubItems(4).Text = theWindow.TextGroupName.Text
                ' Both flag cells are blanked first, so a flag unchecked in the dialog clears any
                ' earlier value.
                theItem.SubItems(5).Text = ""
                theItem.SubItems(6).Text = ""
                ' The localized message 70 text is the value written into a flag cell when its
                ' checkbox is ticked.
                Dim theStringYes As String = LanguageMgnt.GetMessage(70, Nothing)
                If theWindow.CheckGroupRead.Checked Then
                    theItem.SubItems(5).Text = theStringYes
                End If
                If theWindow.CheckBaseAdmin.Checked Then
                    theItem.SubItems(6).Text = theStringYes
                End If
                theReturn = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating item account values operation failed.|" _
                                   & ex.Message, False, False)
        End Try
        Return theReturn
    End Function

    ''' <summary>
    ''' Edits the first selected account through AccountForm, which is preloaded with that row. The
    ''' row is written back only when the dialog returns OK and the login search returns -1.
    ''' </summary>
    Private Sub UpdateAccountItem()
        Dim theWindow As AccountForm = Nothing
        Try
            If ListViewAccount.SelectedItems(0) Is Nothing Then
                Exit Try
            End If
            ' The False argument matches the one used when adding, so both paths open the dialog
            ' in the same mode.
            theWindow = New AccountForm(ListViewAccount.SelectedItems(0), logActivity, False)
            If theWindow IsNot Nothing Then
                If theWindow.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The search covers the login column and passes the selected row's index,
                    ' where the add path passes -1. A result of -1 lets the write proceed; any
                    ' other result shows form message 25, and the row is left unchanged.
                    If ListViewMgnt.SearchListVPositionValue(ListViewAccount, theWindow.TextLogin.Text, 2, True, True, ListViewAccount.SelectedItems(0).Index) = -1 Then
                        If Not SetAccountFromDialog(theWindow, ListViewAccount.SelectedItems(0)) Then
                            logIt("Unable to set account data in list: " & ListViewAccount.SelectedItems(0).Text, False)
                        End If
                        ButtonAccountSave.Enabled = True
                    Else
                        DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 25, Nothing), Nothing)
                    End If
                    ' Runs after any OK, whether or not the write happened, so the toolbar
                    ' reflects the current selection.
                    EnableToolBarAccount()
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- updating account values operation failed.|" _
                                   & ex.Message, False, False)
        Finally
            ' A form shown with ShowDialog is not disposed on close, so the Finally block disposes
            ' it on every path, including exceptions.
            If theWindow IsNot Nothing Then
                theWindow.Dispose()
            End If
            theWindow = Nothing
        End Try
    End Sub

    Private Sub ButtonAccountAdd_Click(sender As Object, e As EventArgs) Handles ButtonAccountAdd.Click
        Dim theWindow As AccountForm = Nothing
        ' Captured before the dialog opens, so it records whether unsaved changes already existed.
        Dim hasSaved As Boolean = ButtonAccountSave.Enabled
        Try
            ' stopTimer stays raised while the modal dialog is open and is lowered in Finally, so
            ' even a failure clears it.
            stopTimer = True

            theWindow = New AccountForm(Nothing, logActivity, False)
            If theWindow IsNot Nothing Then
                ' New accounts are prefilled with "machine:domain" as the user and the current
                ' Windows user name as the login.
                theWindow.TextUser.Text = Environment.MachineName & ":" & Environment.UserDomainName
                theWindow.TextLogin.Text = Environment.UserName
                If theWindow.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If ListViewMgnt.SearchListVPositionValue(ListViewAccount, theWindow.TextLogin.Text, 2, True, True, -1) = -1 Then
                        ' The row is added before it is filled, and it stays in the list even if
                        ' filling fails; that failure is only logged.
                        If Not SetAccountFromDialog(theWindow, ListViewAccount.Items.Add(theWindow.TextUser.Text)) Then
                            logIt("Unable to add account data in list: " & theWindow.TextLogin.Text, False)
                        End If
                        ButtonAccountSave.Enabled = True
                        ' Message 65 appears only when this add is the first unsaved change. A
                        ' second add, with save already enabled, shows nothing.
                        If Not hasSaved Then
                            DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 65, Nothing), Nothing)
                        End If
                    Else
                        DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 25, Nothing), Nothing)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- adding account values operation failed.|" _
                                   & ex.Message, False, False)
        Finally
            stopTimer = False
            If theWindow IsNot Nothing Then
                theWindow.Dispose()
            End If
            theWindow = Nothing
        End Try
    End Sub

    Private Sub ButtonAccountChange_Click(sender As Object, e As EventArgs) Handles ButtonAccountChange.Click
        Try
            stopTimer = True
            ' Without a selection the handler does nothing, which also keeps UpdateAccountItem
            ' from indexing an empty selection.
            If ListViewAccount.SelectedItems.Count > 0 Then
                UpdateAccountItem()
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- changing account values operation failed.|" _
                                   & ex.Message, False, False)
        Finally
            stopTimer = False
        End Try
    End Sub

    Private Sub ButtonAccountDuplicate_Click(sender As Object, e As EventArgs) Handles ButtonAccountDuplicate.Click
        Try
            ' Only the first selected row is copied. It must have at least three subitems so that
            ' the login in subitem 1 can be read.
            If ListViewAccount.SelectedItems.Count > 0 AndAlso ListViewAccount.SelectedItems(0).SubItems.Count >= 3 Then
                ' The new row is appended before the suffix search runs, but it has no login cell
                ' yet.
                Dim theNewItem As ListViewItem = ListViewAccount.Items.Add(ListViewAccount.SelectedItems(0).Text)
                Dim theSubString As String = " double"
                Dim i As Integer = 0
                ' The suffix grows cumulatively until the login column has no match. For login
                ' "bob": "bob double" is tried first, then "bob double1", then "bob double12", and
                ' so on.
                Do While ListViewMgnt.SearchListVPositionValue(ListViewAccount, ListViewAccount.SelectedItems(0).SubItems(1).Text & theSubString, 2, True, True, -1) <> -1
                    i += 1
                    theSubString &= CStr(i)
                Loop
                Dim theNewSub As ListViewItem.ListViewSubItem
                ' Copies every remaining subitem with its Tag, so the duplicate keeps any data
                ' attached to the cells.
                For i = 1 To ListViewAccount.SelectedItems(0).SubItems.Count - 1
                    theNewSub = theNewItem.SubItems.Add(ListViewAccount.SelectedItems(0).SubItems(i).Text)
                    If ListViewAccount.SelectedItems(0).SubItems(i).Tag IsNot Nothing Then
                        theNewSub.Tag = ListViewAccount.SelectedItems(0).SubItems(i).Tag
                    End If
                Next
                ' Only the login differs from the source row; the password and flags are copied
                ' unchanged.
                theNewItem.SubItems(1).Text = ListViewAccount.SelectedItems(0).SubItems(1).Text & theSubString
                ButtonAccountSave.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- duplicating account operation failed.|" _
                                & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonAccountDelete_Click(sender As Object, e As EventArgs) Handles ButtonAccountDelete.Click
        Try
            ' The value 6 is the Yes result of MsgBoxResult. No or Cancel leaves the list
            ' untouched, and Yes removes every selected row.
            If ListViewAccount.SelectedItems.Count > 0 AndAlso DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(theFormName, 15, Nothing), Nothing, MsgBoxStyle.YesNoCancel) = 6 Then
                For Each anItem As ListViewItem In ListViewAccount.SelectedItems
                    ListViewAccount.Items.Remove(anItem)
                Next
                ButtonAccountSave.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- deleting account items operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonAccountClear_Click(sender As Object, e As EventArgs) Handles ButtonAccountClear.Click
        Try
            ' ListViewMgnt reports whether the list was actually cleared. Only then is save
            ' enabled.
            If ListViewMgnt.ClearItemsListView(ListViewAccount, "") Then
                ButtonAccountSave.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- clearing account list operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ButtonAccountExport_Click(sender As Object, e As EventArgs) Handles ButtonAccountExport.Click
        Try
            stopTimer = True
            ' Writes the list to CSV with ";" separators. Save is left alone because the list
            ' itself does not change.
            ListViewMgnt.ExportListToCSV(ListViewAccount, "Export", ";", False)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- exporting account values operation failed.|" _
                                   & ex.Message, False, False)
        Finally
            stopTimer = False
        End Try
    End Sub

    Private Sub ButtonAccountImport_Click(sender As Object, e As EventArgs) Handles ButtonAccountImport.Click
        Try
            stopTimer = True
            ' Save is enabled only when ListViewMgnt reports a successful import with the same
            ' separator.
            If ListViewMgnt.ImportListFromCSV(ListViewAccount, "Import", ";", False) Then
                ButtonAccountSave.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- importing account values operation failed.|" _
                                   & ex.Message, False, False)
        Finally
            stopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' Handles a temporary TextBox laid over one account cell. GetLVrowColumn maps the box's
    ''' location to a row in element 0 and a column in element 1.
    ''' </summary>
    Public Sub TmpTxtAccount_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Try
            Dim isText As TextBox = CType(sender, TextBox)
            Dim theCoordinate() As Integer = ListViewMgnt.GetLVrowColumn(ListViewAccount, isText.Location)
            ' Enter writes the text into that cell, marks the list unsaved and discards the box.
            ' Escape discards the box without writing, and any other key is ignored.
            If e.KeyCode = Keys.Enter Then
                ListViewAccount.Items(theCoordinate(0)).SubItems(theCoordinate(1)).Text = CType(sender, TextBox).Text
                ButtonAccountSave.Enabled = True
                CType(sender, TextBox).Dispose()
            ElseIf (e.KeyCode = Keys.Escape) Then
                CType(sender, TextBox).Dispose()
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- previewing keydown on temporary account list text operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Losing focus disposes the temporary box without writing its text, so clicking away cancels
    ''' the cell edit.
    ''' </summary>
    Public Sub TmpTxtAccount_LostFocus(sender As Object, e As EventArgs)
        Try
            CType(sender, TextBox).Dispose()
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- loosing focus on temporary account list text operation failed.|" _
                                   & ex.Message, False, False)
        End Try
    End Sub

#End Region

End Class
