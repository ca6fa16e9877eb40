' Loads the property and profile editing panels from tree nodes, switches menus, toolbars and edit
' controls between normal, administrator and read-only states, and shows help and about pages.
' Each Display method calls its Init method first, so values left from a previous node are cleared
' before the new node's children are read. In-place editing of list view cells uses one temporary
' text box: ListViewMouseDoubleClickManager places it over the clicked cell,
' TxtPreviewKeyDownManager commits or cancels it on Enter or Escape, and TmpTxtLostFocusManager
' disposes it when focus leaves. Every method catches its own exceptions and logs them through
' ErrorListMgnt as a message and the exception text joined by "|". Methods that return Boolean
' return False on failure.
Imports System.Collections.Generic
Imports System.IO
Imports InstantQuantifier.InstantClassEnumeration
Imports InstantQuantifier.InstantClassSecurity
Imports LibraryGlobal

Partial Public Class InstantForm
    Inherits Form

#Region "Constants"

#End Region '======================================= CONSTANTS

#Region "Declarations"

#End Region '======================================= DECLARATIONS

#Region "Initializations"

    ''' <summary>
    ''' Resets the property panel to a blank state. Both date labels get today's date in the current
    ''' culture's short pattern, so a node with no date child still shows a date. The
    ''' password-changed routine runs last so it sees the cleared fields.
    ''' </summary>
    Private Sub InitProperties()
        Try
            LabelDateInfoCreate.Text = Format(Now, Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
            ' Copies the creation label instead of formatting Now a second time, so both labels
            ' always start with identical text.
            LabelDateInfoChange.Text = LabelDateInfoCreate.Text
            TextPropertyTitle.Text = ""
            TextPropertyUser.Text = ""
            TextPropertyPassword.Text = ""
            TextPropertyConfirm.Text = ""
            TextPropertyNote.Text = ""
            TextPropertyPasswordChanged()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- init database properties operation failed." & "|" & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Profile counterpart of InitProperties. It resets the same kinds of fields on the profile
    ''' panel and recomputes the password display after the fields are cleared.
    ''' </summary>
    Private Sub InitProfile()
        Try
            LabelDateInfoCreateProfile.Text = Format(Now, Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
            LabelDateInfoChangeProfile.Text = LabelDateInfoCreateProfile.Text

            TextProfileUser.Text = ""
            TextProfileLogin.Text = ""
            TextProfilePassword.Text = ""
            TextProfileConfirm.Text = ""
            TextProfileNote.Text = ""
            TextProfilePasswordChanged()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- init database profile operation failed." & "|" & ex.Message)
        End Try
    End Sub

#End Region '======================================= INITIALIZATIONS

#Region "User Interface"

#Region "Other Controls"

    ''' <summary>
    ''' Handles a key pressed in the temporary cell editor. The target cell is found from the
    ''' editor's own location, where ListViewMouseDoubleClickManager placed it. Enter writes the
    ''' text into the cell and disposes the editor, Escape disposes it without writing, and any
    ''' other key passes through. The result is True for Enter and other keys, and False for Escape
    ''' or on error.
    ''' </summary>
    Private Function TxtPreviewKeyDownManager(ByRef theText As TextBox, ByRef theList As ListView, theKeyCode As Keys) As Boolean
        Dim _result As Boolean = False ' initialization

        Try

            Dim nTableCursor() As Integer

            ' GetLVrowColumn returns the row in element 0 and the column in element 1. The lookup
            ' runs before the key is tested, so it happens on every keystroke, not only on Enter
            ' or Escape.
            nTableCursor = ListViewMgnt.GetLVrowColumn(theList, theText.Location)
            If theKeyCode = Keys.Enter Then
                ' Column 0 is written through SubItems(0), which in WinForms is the item itself,
                ' so setting its Text changes the item's main text.
                theList.Items(nTableCursor(0)).SubItems(nTableCursor(1)).Text = theText.Text
                _result = True
                theText.Dispose()

            ElseIf theKeyCode = Keys.Escape Then
                theText.Dispose()

            Else
                _result = True
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- previewing keydown on temporary text operation failed." & "|" & ex.Message)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Opens the caller's text box as an in-place editor over the double-clicked cell. The box
    ''' becomes a child of the list at the click point with a fixed 100x23 size and is filled with
    ''' the cell's current text. Focus and SelectAll mean the first typed character replaces the old
    ''' value. Returns False if either argument is Nothing or on error, otherwise True.
    ''' </summary>
    Private Function ListViewMouseDoubleClickManager(ByRef theText As TextBox, ByRef theList As ListView, theEvent As System.Windows.Forms.MouseEventArgs) As Boolean
        Dim _result As Boolean = False ' initialization

        Try

            If theText Is Nothing Or theList Is Nothing Then Exit Function

            ' The cell is taken from the click point, and the box is then moved to that same
            ' point. This is why TxtPreviewKeyDownManager can find the same cell again from
            ' theText.Location.
            Dim nCursor() As Integer = ListViewMgnt.GetLVrowColumn(theList, New System.Drawing.Point(theEvent.X, theEvent.Y))
            theList.Controls.Add(theText)
            theText.Location = New System.Drawing.Point(theEvent.X, theEvent.Y)
            theText.Size = New System.Drawing.Size(100, 23)
            ' Column 0 is read from the item's Text, and the other columns from their subitems.
            If nCursor(1) = 0 Then
                theText.Text = theList.Items(nCursor(0)).Text
            Else
                theText.Text = theList.Items(nCursor(0)).SubItems(nCursor(1)).Text
            End If
            theText.Show()
            theText.BringToFront()
            theText.Focus()
            theText.SelectAll()
            ' Clicking away discards the edit through TmpTxtLostFocusManager, which removes this
            ' handler before disposing the box.
            AddHandler theText.LostFocus, AddressOf TmpTxtLostFocusManager
            _result = True
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- double-clicking list item operation failed." & "|" & ex.Message)
        End Try

        Return _result
    End Function

    Private Sub TmpTxtLostFocusManager(sender As Object, e As EventArgs)
        Try
            ' Disposing drops any typed text that Enter has not already written to the list. Under
            ' Mono disposing raises LostFocus again, so the handler is removed first.
            RemoveHandler DirectCast(sender, TextBox).LostFocus, AddressOf TmpTxtLostFocusManager
            DirectCast(sender, TextBox).Dispose()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- loosing focus on temporary text operation failed." & "|" & ex.Message)
        End Try
    End Sub

#End Region '----------------------------------- OTHER CONTROLS

#Region "GUI Container"

    ''' <summary>
    ''' Value True is the state with a database open: New and Open are disabled and Close is
    ''' enabled, in both the File menu and the main toolbar. False, the default, reverses this. For
    ''' example, GUImainEnable(True) sets FileMenuItemNew.Enabled to False and
    ''' FileMenuItemClose.Enabled to True.
    ''' </summary>
    Private Function GUImainEnable(Optional Value As Boolean = False) As Boolean
        Dim _result As Boolean = False ' initialization

        Try

            FileMenuItemNew.Enabled = Not Value
            FileMenuItemOpen.Enabled = Not Value
            FileMenuItemClose.Enabled = Value

            ToolMainNew.Enabled = Not Value
            ToolMainOpen.Enabled = Not Value
            ToolMainClose.Enabled = Value

            _result = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- enabling GUI operation failed: " & Value & "|" & ex.Message)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Switches the property panel and the settings tab between administrator and normal mode.
    ''' modeAdministrator is stored first, so it keeps the requested value even if a later control
    ''' update throws. In normal mode, title, user and note are disabled, and the password, confirm,
    ''' strength pictures and OK button are hidden.
    ''' </summary>
    Private Function GUIadminEnable(Optional Value As Boolean = False) As Boolean
        Dim _result As Boolean = False ' initialization

        Try

            modeAdministrator = Value

            '------------------------------------------------------------------------------ PROPERTY TAB

            TextPropertyTitle.Enabled = Value

            TextPropertyUser.Enabled = Value

            LabelPropertyPassword.Visible = Value
            TextPropertyPassword.Visible = Value
            PicturePasswordStrength.Visible = Value

            LabelPropertyConfirm.Visible = Value
            TextPropertyConfirm.Visible = Value
            PicturePasswordConfirm.Visible = Value

            ToolPropertyNote.Visible = Value
            TextPropertyNote.Enabled = Value

            ButtonOkProperty.Visible = Value

            '-------------------------------------------------------------------------------- SET TAB

            GUIenableSettingsTab(Value)

            _result = True
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- enabling admin GUI operation failed: " & Value & "|" & ex.Message)
        End Try

        Return _result
    End Function

#End Region '----------------------------------- GUI CONTAINER

#Region "SetTabPage"

    ''' <summary>
    ''' Administrator flag for the settings tab. For each of the four default lists (type, customer,
    ''' partner, project), it shows the toolstrip and allows label editing together, so a list can
    ''' only be edited when its tools are visible. The OK button follows the same flag.
    ''' </summary>
    Private Sub GUIenableSettingsTab(Optional Value As Boolean = False)
        Try

            ToolSetDefaultListType.Visible = Value
            ListSetDefaultType.LabelEdit = Value

            ToolSetDefaultListCustomer.Visible = Value
            ListSetDefaultCustomer.LabelEdit = Value

            ToolSetDefaultListPartner.Visible = Value
            ListSetDefaultPartner.LabelEdit = Value

            ToolSetDefaultListProject.Visible = Value
            ListSetDefaultProject.LabelEdit = Value

            ButtonOkSetting.Visible = Value

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- enabling SettingTab GUI operation failed: " & Value & "|" & ex.Message)
        End Try
    End Sub

#End Region ' SETTAB

#Region "ActivityTabPage"

    ''' <summary>
    ''' Defaults to read-only and to switching to the activity tab. The title label is always shown.
    ''' Every editing button and separator is hidden, and the grid is locked, when readOnlyMode is
    ''' True.
    ''' </summary>
    Private Sub GUIactivitiesReadOnly(Optional readOnlyMode As Boolean = True, Optional displayTab As Boolean = True)

        Try
            ' Activity Tab
            LabelActivityTitle.Visible = True
            TextActivityTitle.Enabled = Not readOnlyMode
            ButtonActivityAdd.Visible = Not readOnlyMode
            ButtonActivityChange.Visible = Not readOnlyMode
            ToolActivitySeparator1.Visible = Not readOnlyMode
            ButtonActivityMove.Visible = Not readOnlyMode
            ToolActivitySeparator2.Visible = Not readOnlyMode
            ButtonActivityDuplicate.Visible = Not readOnlyMode
            ToolActivitySeparator3.Visible = Not readOnlyMode
            ButtonActivityDelete.Visible = Not readOnlyMode
            ButtonActivityClear.Visible = Not readOnlyMode
            ToolActivitySeparator4.Visible = Not readOnlyMode
            ButtonActivityImport.Visible = Not readOnlyMode
            DataGridActivity.ReadOnly = readOnlyMode

            ' combo list update
            If Not readOnlyMode Then
                ' Display option values are refreshed from TreeViewActivity only when editing is
                ' allowed. Save appears only if auto-saving is unchecked, and it is always hidden
                ' in read-only mode.
                SetDisplayOptionValuesFromTree(TreeViewActivity)
                ButtonActivitySave.Visible = Not DatabaseOptionCheckAutoSaving.Checked
            Else
                ButtonActivitySave.Visible = False
            End If

            If displayTab Then TabControlMain.SelectedTab = TabPageActivity
            ' Processes pending window messages so the visibility changes and the tab switch are
            ' painted before the caller continues.
            Application.DoEvents()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- setting activities GUI operation failed: " & readOnlyMode & "|" & ex.Message)
        End Try
    End Sub

#End Region ' ACTIVITY

#End Region '======================================= USER INTERFACE

#Region "Display"

    ''' <summary>
    ''' Builds the online help address from language message 100 followed by cWebProgramLink.
    ''' ButtonInfoHelp_Click and DisplayHelp use it when no local page is shown.
    ''' </summary>
    Private Sub NavigateToHelp()
        Try
            WebBrowserInfo.Navigate("http://" & LanguageMgnt.GetMessage(100) & cWebProgramLink)
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- navigating to help web page operation failed." & "|" & ex.Message)
        End Try
    End Sub

#Region "Information"

#Region "Manual"

    ''' <summary>
    ''' Each Info button selects the user help page, then looks for a specific HTML file in the
    ''' application folder. The file name is appended directly to CheckPath's result. A local file
    ''' is shown if it exists, and Exit Sub skips the web fallback. For Help.htm the fallback is
    ''' NavigateToHelp.
    ''' </summary>
    Private Sub ButtonInfoHelp_Click(sender As System.Object, e As System.EventArgs) Handles InfoButtonHelp.Click
        Try
            TabPageInfoManual.SelectedTab = TabPageUserHelp

            Dim helpFile = LibraryGlobal.FileSystem.CheckPath(My.Application.Info.DirectoryPath) & "Help.htm"
            If File.Exists(helpFile) Then
                WebBrowserInfo.Navigate(helpFile)
                Exit Sub
            End If
            NavigateToHelp()

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display help web page operation failed." & "|" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Same local-first pattern with Donate.htm. The fallback is the donation anchor of the version
    ''' page on the site named by language message 100.
    ''' </summary>
    Private Sub ButtonInfoDonation_Click(sender As System.Object, e As System.EventArgs) Handles InfoButtonDonation.Click
        Try
            TabPageInfoManual.SelectedTab = TabPageUserHelp

            Dim helpFile = LibraryGlobal.FileSystem.CheckPath(My.Application.Info.DirectoryPath) & "Donate.htm"
            If File.Exists(helpFile) Then
                WebBrowserInfo.Navigate(helpFile)
                Exit Sub
            End If
            WebBrowserInfo.Navigate("http://" & LanguageMgnt.GetMessage(100) & "/Instant/help/version.html#donate")

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display info web page operation failed." & "|" & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Same local-first pattern with Info.htm. The fallback is the using page on the language
    ''' message 100 site.
    ''' </summary>
    Private Sub ButtonInfoInfo_Click(sender As System.Object, e As System.EventArgs) Handles InfoButtonInfo.Click
        Try
            TabPageInfoManual.SelectedTab = TabPageUserHelp

            Dim helpFile = LibraryGlobal.FileSystem.CheckPath(My.Application.Info.DirectoryPath) & "Info.htm"
            If File.Exists(helpFile) Then
                WebBrowserInfo.Navigate(helpFile)
                Exit Sub
            End If
            WebBrowserInfo.Navigate("http://" & LanguageMgnt.GetMessage(100) & "/Instant/help/using.html")

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display info web page operation failed." & "|" & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Same local-first pattern with History.htm. The fallback is the historic anchor of the
    ''' version page.
    ''' </summary>
    Private Sub ButtonInfoVersion_Click(sender As System.Object, e As System.EventArgs) Handles InfoButtonVersion.Click
        Try
            TabPageInfoManual.SelectedTab = TabPageUserHelp

            Dim helpFile = LibraryGlobal.FileSystem.CheckPath(My.Application.Info.DirectoryPath) & "History.htm"
            If File.Exists(helpFile) Then
                WebBrowserInfo.Navigate(helpFile)
                Exit Sub
            End If
            WebBrowserInfo.Navigate("http://" & LanguageMgnt.GetMessage(100) & "/Instant/help/version.html#historic")

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display version web page operation failed." & "|" & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Navigates only when the browser's current address contains "blank", meaning nothing has been
    ''' loaded yet. A page loaded earlier, such as a local Help.htm, stays in place when the tab is
    ''' shown again.
    ''' </summary>
    Private Sub DisplayHelp()
        Try

            If InStr(WebBrowserInfo.Url.ToString(), "blank") > 0 Then NavigateToHelp()

            TabControlMain.SelectedTab = TabPageInfo

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- launching info display operation failed." & "|" & ex.Message)

        End Try

    End Sub

#End Region ' MANUAL

#Region "About"

    Private Sub DisplayAbout(Optional initSelectedNode As Boolean = True)
        Try

            If initSelectedNode = True Then TreeViewDatabase.SelectedNode = Nothing

            If My.Application.Info.Title <> "" Then
                ApplicationTitle.Text = My.Application.Info.Title
            Else
                ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
            End If

            ApplicationVersion.Text = System.String.Format("Version {0}.{1:00}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
            ApplicationCopyright.Text = My.Application.Info.Copyright

            If Not LanguageMgnt.isFrenchLanguage Then
                WebCopyright.Navigate("http://" & LanguageMgnt.GetMessage(100) & "/Instant/help/copyright-EN.htm")
            Else
                WebCopyright.Navigate("http://" & LanguageMgnt.GetMessage(100) & "/Instant/help/copyright-FR.htm")
            End If

            WebAbout.Navigate("http://" & LanguageMgnt.GetMessage(100) & "/Instant/help/pub.htm")

            TabControlMain.SelectedTab = TabPageAbout
            If TabControlMain.Visible = False Then TabControlMain.Visible = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- launching about display operation failed." & "|" & ex.Message)
        End Try

    End Sub
#End Region ' ABOUT

#End Region '----------------------------------- INFORMATION

#Region "Treeview Right Pane"

    ''' <summary>
    ''' Loads the property panel from a node, or from the first child under the database tree's root
    ''' whose image matches iconNode. InitProperties runs first, so a value is only overwritten when
    ''' a matching child exists. Children are dispatched by ImageKey, and other keys are ignored.
    ''' The OK button is disabled because nothing has been edited yet.
    ''' </summary>
    Private Function DisplayProperties(Optional theNode As TreeNode = Nothing, Optional iconNode As String = "Property", Optional moveToTab As Boolean = True) As Boolean ' Select "~\Origin✪\Property" node
        Dim _result As Boolean = False ' initialization

        Try
            InitProperties()

            Dim _mainNode As TreeNode = theNode
            If _mainNode Is Nothing Then _mainNode = TreeMgnt.SearchNodeChildImage(iconNode, TreeViewDatabase.Nodes(0))

            If Not (_mainNode Is Nothing) Then

                If _mainNode.SelectedImageKey = iconNode Then
                    Dim theParam() As String

                    For Each _node As TreeNode In _mainNode.Nodes
                        Select Case _node.ImageKey

                            Case cIcoDate
                                If Not (_node.Tag Is Nothing) Then
                                    ' The date node's Tag holds the creation and change values
                                    ' separated by "]|[". For example, "A]|[B" gives
                                    ' theParam(0)="A" and theParam(1)="B". A value that is not a
                                    ' valid date leaves today's default in place. A Tag without
                                    ' the separator makes the theParam(1) access throw, and the
                                    ' catch logs it and stops reading the remaining children.
                                    theParam = Split(_node.Tag.ToString, "]|[")
                                    If IsDate(theParam(0)) Then LabelDateInfoCreate.Text = Format(CDate(theParam(0)), Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                                    If IsDate(theParam(1)) Then LabelDateInfoChange.Text = Format(CDate(theParam(1)), Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                                End If

                            Case cIcoCustom
                                TextPropertyTitle.Text = _node.Text

                            Case "Login"
                                TextPropertyUser.Text = _node.Text

                            Case cIcoPassword
                                If Not _node.Tag Is Nothing Then
                                    ' The stored password goes into both the password and confirm
                                    ' boxes, so the pair matches as loaded.
                                    TextPropertyPassword.Text = _node.Tag.ToString
                                    TextPropertyConfirm.Text = _node.Tag.ToString
                                End If

                            Case "Note"
                                ' Only quote children of the note are kept, and each is followed
                                ' by CRLF. For example, quotes "a" and "b" give "a" CRLF "b" CRLF.
                                TextPropertyNote.Text = Nothing
                                For Each _subnote As TreeNode In _node.Nodes
                                    Select Case _subnote.ImageKey
                                        Case cIcoQuote
                                            TextPropertyNote.Text &= _subnote.Text & vbCrLf
                                    End Select
                                Next
                        End Select
                    Next

                    _result = True

                    ButtonOkProperty.Enabled = False
                    If moveToTab Then TabControlMain.SelectedTab = TabPageProperty
                End If
                ' A node that is found but whose selected image differs from iconNode returns
                ' False here, with no message. The message below is only shown when no node was
                ' found at all.
                Return _result
            End If

            ' Shows form message 38 with the missing icon name appended after a [BR] marker, then
            ' falls through to return False.
            DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 38) & "[BR]" & iconNode)

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display database properties operation failed." & "|" & ex.Message)
        End Try

        Return _result
    End Function

    ''' <summary>
    ''' Profile counterpart of DisplayProperties, with these differences: it searches under the
    ''' activity tree's root, and the login comes from the node's Tag instead of its Text. Unlike
    ''' DisplayProperties, it always disables OK and switches to the profile tab, even when no node
    ''' is found or the image does not match, and it shows no message.
    ''' </summary>
    Private Sub DisplayProfile(Optional ByVal theNode As TreeNode = Nothing, Optional ByVal iconNode As String = "Profile")
        Try
            InitProfile()

            Dim _mainNode As TreeNode = theNode
            If _mainNode Is Nothing Then _mainNode = TreeMgnt.SearchNodeChildImage(iconNode, TreeViewActivity.Nodes(0))

            If Not (_mainNode Is Nothing) Then

                If _mainNode.SelectedImageKey = iconNode Then
                    Dim theParam() As String

                    For Each _node As TreeNode In _mainNode.Nodes
                        Select Case _node.ImageKey

                            Case cIcoDate
                                If Not (_node.Tag Is Nothing) Then
                                    theParam = Split(_node.Tag.ToString, "]|[")
                                    If IsDate(theParam(0)) Then LabelDateInfoCreateProfile.Text = Format(CDate(theParam(0)), Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                                    If IsDate(theParam(1)) Then LabelDateInfoChangeProfile.Text = Format(CDate(theParam(1)), Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                                End If

                            Case cIcoCustom
                                TextProfileUser.Text = _node.Text

                            Case "Login"
                                If Not _node.Tag Is Nothing Then
                                    TextProfileLogin.Text = _node.Tag.ToString
                                End If

                            Case cIcoPassword
                                If Not _node.Tag Is Nothing Then
                                    TextProfilePassword.Text = _node.Tag.ToString
                                    TextProfileConfirm.Text = _node.Tag.ToString
                                End If

                            Case "Note"
                                TextProfileNote.Text = Nothing
                                For Each _subnote As TreeNode In _node.Nodes
                                    Select Case _subnote.ImageKey
                                        Case cIcoQuote
                                            TextProfileNote.Text &= _subnote.Text & vbCrLf
                                    End Select
                                Next

                        End Select
                    Next

                End If

            End If

            ButtonOkProfile.Enabled = False
            TabControlMain.SelectedTab = TabPageProfile
        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display database profile operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the activities of every child node of mainUserNode in the activity grid. The grid is
    ''' cleared once before the loop, and each child is passed to DisplayUserActivities with False
    ''' as its third argument. A Nothing node or one without children exits with False. The Finally
    ''' block still calls NotBusy on every path, including these early exits.
    ''' </summary>
    Private Function DisplayAllUsersActivities(ByVal mainUserNode As TreeNode, Optional ByVal readOnlyMode As Boolean = True, Optional ByVal displayTab As Boolean = True) As Boolean
        Dim _result As Boolean = False

        Try
            If mainUserNode Is Nothing Then Exit Function
            If mainUserNode.Nodes.Count <= 0 Then Exit Function

            DataGridActivity.Rows.Clear()

            For Each _node As TreeNode In mainUserNode.Nodes
                ' Shows one busy message per user, naming the child node being read.
                BusyMgnt.Busy("User data reading... " & _node.Text)
                DisplayUserActivities(_node, readOnlyMode, False, displayTab)
            Next

            ' Text and Tag both take the parent node's text, so the title starts out equal to its
            ' stored value.
            TextActivityTitle.Text = mainUserNode.Text
            TextActivityTitle.Tag = mainUserNode.Text

            _result = True

        Catch ex As Exception
            ErrorListMgnt.addError("Instant- display all user activities data operation failed." & "|" & ex.Message)
        Finally
            BusyMgnt.NotBusy()
        End Try

        Return _result
    End Function

#End Region ' TREEVIEW PANE

#End Region '======================================= DISPLAY

End Class
