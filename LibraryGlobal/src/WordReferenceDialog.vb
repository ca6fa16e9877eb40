''' <summary>
''' WordReferenceDialog is a graphical dialog box with WordReference translation web service to translate text typed
''' This dialog provides a graphical interface to WordReference.com translation web services
''' </summary>
Public Class WordReferenceDialog

    Private Const InfoLabel As String = "TranslateDlg" 'String to identify this UI in the Log file
    Private _logActivity As Boolean
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Log activity control if requested
    ''' </summary>
    ''' <param name="theInformation">Information to log</param>
    ''' <remarks></remarks>
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Logging happens only when enabled. A logging failure is recorded in the error list
            ' rather than thrown to the caller.
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Constructor for WordReference translation free of text
    ''' </summary>
    ''' <param name="traceActivity">Set True if log is requested</param>
    ''' <param name="forceLabels">Set True to load Form's labels from Windows Resources text file</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, _
                   Optional ByVal forceLabels As Boolean = False, _
                   Optional ByVal modeDebug As Boolean = False)
        Try

            ' Appel requis par le concepteur.
            InitializeComponent()

            ' This must be set before the first logIt call, or the messages below are dropped.
            logActivity = traceActivity
            ' Forced labels are loaded before ReadLabelWindow, which then applies the window's
            ' labels and messages. Both calls need the controls that InitializeComponent has just
            ' created.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)

            TranslatorMgnt.SetComboLanguage(ListOriginalLanguage, True)
            TranslatorMgnt.SetComboLanguage(ListTranslatedLanguage, True)

            ' The key entry and the request link are shown only in debug mode. The key stored in
            ' the Tag is used for requests either way.
            ButtonOptionsKey.Visible = modeDebug
            LinkTranslatedLanguage.Visible = modeDebug

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- building window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Constructor for WordReference translation of a specific text
    ''' </summary>
    ''' <param name="OriginalText">Constructor to call with the original text to translate</param>
    ''' <param name="defaultLanguage">Optional language in which the translation must be performed</param>
    ''' <param name="defaultTranslation">Optional language into which the translation is launched (English by default)</param>
    ''' <param name="traceActivity">Set True if log is requested</param>
    ''' <param name="forceLabels">Set True to load Form's labels from Windows Resources text file</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal OriginalText As String, _
                   Optional ByVal defaultLanguage As String = "French", _
                   Optional ByVal defaultTranslation As String = "English", _
                   Optional ByVal traceActivity As Boolean = False, _
                   Optional ByVal forceLabels As Boolean = False, _
                   Optional ByVal modeDebug As Boolean = False)
        Try

            ' Appel requis par le concepteur.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            TextOriginalLanguage.Text = OriginalText
            ' Tag keeps the text as passed in, independent of later edits in the box.
            TextOriginalLanguage.Tag = OriginalText

            logActivity = traceActivity
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)

            TranslatorMgnt.SetComboLanguage(ListOriginalLanguage, True)
            TranslatorMgnt.SetComboLanguage(ListTranslatedLanguage, True)
            ' Index 1 is the fallback when defaultTranslation is not listed. The combo must hold
            ' at least two entries; otherwise the exception skips the rest of the constructor,
            ' including the debug visibility settings.
            ListTranslatedLanguage.SelectedIndex = 1
            ' Items.Contains needs an exact match with a listed item; otherwise the earlier
            ' selection stays.
            If ListOriginalLanguage.Items.Contains(defaultLanguage) Then
                ListOriginalLanguage.Text = defaultLanguage
            End If
            If ListTranslatedLanguage.Items.Contains(defaultTranslation) Then
                ListTranslatedLanguage.Text = defaultTranslation
            End If

            ' Same debug-only visibility as in the other constructor.
            ButtonOptionsKey.Visible = modeDebug
            LinkTranslatedLanguage.Visible = modeDebug


        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- allocating window dialog operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Open Url Page for service description
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonHelp_Click(sender As Object, e As EventArgs) Handles ButtonHelp.Click
        Try

            ' The Tag holds the help address, which opens with the system's default handler.
            Process.Start(ButtonHelp.Tag.ToString)

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- opening help url operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Close the update window in yes to additional processing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try

            ' ButtonOK has no DialogResult in the designer, so it is set here before closing.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- closing window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Close the translate window without updating anything
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try

            ' ButtonCancel also carries DialogResult.Cancel in the designer, and it is the form's
            ' CancelButton, so Escape closes with Cancel too.
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- cancelling window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub TranslateDialog_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try


        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- testing WordReference internet access operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the display language modification and update the Window's label accordingly.
    ''' </summary>
    ''' <remarks>
    ''' Take a key input and compare to values defined for the accelerator needed to change the display language.
    ''' When found, change and save the new display language for the application.
    ''' As the display language has changed, update Window's labels with this new language.
    ''' </remarks>
    Private Sub TranslateDialog_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try

            ' Every key release goes through the display-language check, since KeyPreview is on.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- opening language window operation failed.|" & ex.Message, False, False)
        Finally
            ' NotBusy runs after every key release, whether or not the key changed the language.
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    Private Sub TranslateDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- loading window operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Start translate operation from WordReference service
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonTranslate_Click(sender As Object, e As EventArgs) Handles ButtonTranslate.Click
        Dim HasTranslation As Boolean = False
        Dim WRRequest As WordReferenceMgnt.WordRefJSON = Nothing

        Try

            ' The ping runs before every other check. If it fails, the handler returns silently,
            ' and the Finally block still resets the link to its Tag address and calls NotBusy.
            If Not My.Computer.Network.Ping("www.wordreference.com") Then Exit Sub

            If Len(ListOriginalLanguage.Text) <= 0 Then Exit Sub
            If Len(ListTranslatedLanguage.Text) <= 0 Then Exit Sub
            Dim WROption As String = Nothing
            ' The key and the server come from the menu items' Tags, not from their displayed
            ' text. An empty value stops the translation silently.
            If Not ButtonOptionsKey.Tag Is Nothing Then
                WROption = ButtonOptionsKey.Tag.ToString
            End If
            If Len(WROption) <= 0 Then Exit Sub
            Dim WRServer As String = Nothing
            If Not ButtonOptionsURL.Tag Is Nothing Then
                WRServer = ButtonOptionsURL.Tag.ToString
            End If
            If Len(WRServer) <= 0 Then Exit Sub

            Dim WRTextToTranslate As String = TextOriginalLanguage.Text
            ' A non-empty selection takes precedence, so only the selected part of the source text
            ' is sent.
            If TextOriginalLanguage.SelectionLength > 0 Then WRTextToTranslate = TextOriginalLanguage.SelectedText
            If Len(WRTextToTranslate) <= 0 Then Exit Sub

            BusyMgnt.Busy(Nothing, False, False)
            LinkTranslatedLanguage.Enabled = False
            LinkTranslatedLanguage.Text = LanguageMgnt.GetMessage(MessageID.msgNotAvailable, Nothing)
            LinkTranslatedLanguage.Image = ImageIconValidate.Images.Item(0)
            ListTranslatedLanguageResult.Items.Clear()
            ListTranslatedLanguageResult.Enabled = False
            ' Clearing the text raises TextChanged, which disables OK until a new translation or a
            ' manual entry fills the box again.
            TextTranslatedLanguage.Text = Nothing
            ' DoEvents lets the cleared controls repaint before the blocking requests start.
            Application.DoEvents()

            WRRequest = New WordReferenceMgnt.WordRefJSON(logActivity)
            If Not WRRequest Is Nothing Then

                ' In word-by-word mode, Split with no delimiter cuts on spaces and sends one
                ' request per piece. Only the first term of each reply is appended, followed by a
                ' space, and the suggestion list stays empty and disabled. For "a b", two requests
                ' are made and the text becomes "X Y ", where X and Y are the first terms
                ' returned. Pieces whose request fails are skipped without notice.
                If ButtonOptionsWordByWord.Checked Then
                    Dim WordsToTranslate() As String = Split(WRTextToTranslate)
                    For Each WordToTranslate As String In WordsToTranslate
                        If WRRequest.LaunchTranslation(WordToTranslate, _
                                                        TranslatorMgnt.GetLanguageCode(ListOriginalLanguage.Text, Nothing), _
                                                        TranslatorMgnt.GetLanguageCode(ListTranslatedLanguage.Text, Nothing), _
                                                        WROption, _
                                                        "0.8", _
                                                        WRServer) Then
                            HasTranslation = True
                            TextTranslatedLanguage.Text &= WRRequest.TranslatedTerms(0) & " "
                            ' Any #KEY# token in the request URL is replaced with the key, so the
                            ' link shown can be opened as is.
                            LinkTranslatedLanguage.Text = WRRequest.currentURL.Replace("#KEY#", WROption)
                            LinkTranslatedLanguage.Image = ImageIconValidate.Images.Item(1)
                        End If
                    Next
                Else
                    If WRRequest.LaunchTranslation(WRTextToTranslate, _
                                                        TranslatorMgnt.GetLanguageCode(ListOriginalLanguage.Text, Nothing), _
                                                        TranslatorMgnt.GetLanguageCode(ListTranslatedLanguage.Text, Nothing), _
                                                        WROption, _
                                                        "0.8", _
                                                        WRServer) Then
                        HasTranslation = True
                        LinkTranslatedLanguage.Text = WRRequest.currentURL.Replace("#KEY#", WROption)
                        ' TranslatedTerms(0) is read whenever LaunchTranslation returns True, so a
                        ' successful call must return at least one term.
                        TextTranslatedLanguage.Text = WRRequest.TranslatedTerms(0)
                        Dim WordTranslated As String
                        For Each WordTranslated In WRRequest.TranslatedTerms
                            ' Duplicate terms are added only once to the drop-down list.
                            If Not ListTranslatedLanguageResult.Items.Contains(WordTranslated) Then
                                ListTranslatedLanguageResult.Items.Add(WordTranslated)
                            End If
                        Next
                        ListTranslatedLanguageResult.Enabled = HasTranslation
                        ' On a DropDownList combo, setting Text selects the matching item. This
                        ' raises SelectedValueChanged, which copies the same term into the text
                        ' box.
                        ListTranslatedLanguageResult.Text = WRRequest.TranslatedTerms(0)
                        LinkTranslatedLanguage.Image = ImageIconValidate.Images.Item(1)
                    End If
                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- translating text operation failed.|" & ex.Message, False, False)
        Finally
            ' Any failure or early exit restores the link text from its Tag, so the link never
            ' keeps the "not available" message.
            If Not HasTranslation Then
                LinkTranslatedLanguage.Image = ImageIconValidate.Images.Item(1)
                LinkTranslatedLanguage.Text = LinkTranslatedLanguage.Tag.ToString
            End If
            LinkTranslatedLanguage.Enabled = True
            WRRequest = Nothing
            BusyMgnt.NotBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Set the translation mode realized word-by-word and not as a sentence
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonOptionsWordByWord_Click(sender As Object, e As EventArgs) Handles ButtonOptionsWordByWord.Click
        Try
            ' The menu item does not toggle itself, so the check mark is flipped here.
            ButtonOptionsWordByWord.Checked = Not ButtonOptionsWordByWord.Checked
        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- setting translation word-by-word operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Set the WordReference Key parameter
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonOptionsKey_Click(sender As Object, e As EventArgs) Handles ButtonOptionsKey.Click
        Try

            Dim KeyPhrase As String = Nothing
            If Not ButtonOptionsKey.Tag Is Nothing Then
                KeyPhrase = ButtonOptionsKey.Tag.ToString
            End If
            ' The new key is stored only when the text dialog returns True.
            If DialogMgnt.DialogTextResult(KeyPhrase, Nothing, Nothing, False, Nothing, Nothing) Then
                ButtonOptionsKey.Tag = KeyPhrase
                ' The menu text is rebuilt from the StrBefore result of the current text, followed
                ' by ": " and the new key.
                ButtonOptionsKey.Text = StringMgnt.StrBefore(ButtonOptionsKey.Text, ":") & ": " & KeyPhrase
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- setting WordRef Key operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Set the WordReference Url parameter
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonOptionsURL_Click(sender As Object, e As EventArgs) Handles ButtonOptionsURL.Click
        Try
            ' Unlike the key, the server falls back to a default when the Tag is Nothing.
            Dim UrlPhrase As String = "api.wordreference.com"
            If Not ButtonOptionsURL.Tag Is Nothing Then
                UrlPhrase = ButtonOptionsURL.Tag.ToString
            End If
            If DialogMgnt.DialogTextResult(UrlPhrase, Nothing, Nothing, False, Nothing, Nothing) Then
                ButtonOptionsURL.Tag = UrlPhrase
                ButtonOptionsURL.Text = StringMgnt.StrBefore(ButtonOptionsURL.Text, ":") & ": " & UrlPhrase
            End If

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- setting WordRef Url operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub ListTranslatedLanguageResult_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListTranslatedLanguageResult.SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' When a term is selected within the translated list then cope it into translated text to amend term selection if needed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListTranslatedLanguageResult_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListTranslatedLanguageResult.SelectedValueChanged
        Try

            ' Picking a term overwrites the edited translation with that term.
            TextTranslatedLanguage.Text = ListTranslatedLanguageResult.Text

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- selecting WordRef term operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the translated text terms to enable ok button when text exists
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextTranslatedLanguage_TextChanged(sender As Object, e As EventArgs) Handles TextTranslatedLanguage.TextChanged
        Try

            ' OK is enabled only while the translation text is non-empty; Len of Nothing is 0.
            ButtonOK.Enabled = IIf(Len(TextTranslatedLanguage.Text) > 0, True, False)

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- changing translated text operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a web page related to translation with WordReference Web Service
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkTranslatedLanguage_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkTranslatedLanguage.LinkClicked
        Try

            ' This opens the link's Text, not its Tag. After a successful request, that Text holds
            ' the request URL with the key in it.
            Process.Start(LinkTranslatedLanguage.Text)

        Catch ex As Exception
            ErrorListMgnt.addError("TranslateDlg- opening translated Url operation failed.|" & ex.Message, False, False)
        End Try
    End Sub
End Class
