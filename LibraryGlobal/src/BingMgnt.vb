' Reads, edits and saves the Microsoft Translator settings (language pair and client credentials)
' through the program's preference store, and offers dialogs for choosing languages and
' credentials. BingAdmAuthentication turns a client ID and secret into an OAuth access token by
' posting a form to the token service and reading the JSON reply into AdmAccessToken.
' TranslatorBing holds one authenticator and fetches a fresh token before each public operation.
' It then calls the translator HTTP service to detect or translate text. TranslateTextList
' translates lists of strings in place on a BackgroundWorker, while a modal progress dialog shows
' progress and reports how the run ended.
Imports System.Text
Imports System.Net
Imports System.Web
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Json
Imports System.Xml
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Credentials and language defaults live in module-level fields shared by every function below.
''' GetBingPreferences overwrites them from storage, and the Set functions write them back.
''' </summary>
Module BingMgnt
    ''' <summary>
    ''' Used as the log label of TranslatorBing.
    ''' </summary>
    Private Const XmlBing As String = "Bing"
    ''' <summary>
    ''' Nothing until loaded or configured. Len of Nothing is 0, so the length checks below treat it
    ''' like an empty string.
    ''' </summary>
    Public BingID As String = Nothing
    Public BingSECRET As String = Nothing

    ''' <summary>
    ''' Section name under which all four settings are stored; the next four constants are the keys
    ''' inside it.
    ''' </summary>
    Private Const BingTranslator As String = "BingTranslator"
    Private Const SrcLanguage As String = "SourceLanguage"
    Private Const DstLanguage As String = "DestinationLanguage"
    Private Const XmlClientID As String = "ClientID"
    Private Const XmlClientSecret As String = "ClientSecret"
    ''' <summary>
    ''' Used until GetBingPreferences loads stored values, and passed to GetPreferences as the
    ''' fallback when a key is absent.
    ''' </summary>
    Public BingDefaultSource As String = "fr"
    Public BingDefaultDestination As String = "en"

    ''' <summary>
    ''' An empty or Nothing argument leaves the matching default unchanged, so
    ''' SetBingPreferencesLanguage(Nothing, "de") changes only the destination. Both current values
    ''' are then written back. Errors are logged, not thrown.
    ''' </summary>
    Public Function SetBingPreferencesLanguage(Optional theSource As String = "fr", Optional theDestination As String = "en") As Boolean
        SetBingPreferencesLanguage = False

        Try
            If Len(theSource) > 0 Then BingDefaultSource = theSource
            If Len(theDestination) > 0 Then BingDefaultDestination = theDestination

            Call SetPreferences(SrcLanguage, BingDefaultSource, BingTranslator)
            Call SetPreferences(DstLanguage, BingDefaultDestination, BingTranslator)

        Catch ex As Exception
            Call addError("Bing- saving Bing preferences operation failed: |" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Follows the same keep-if-empty rule as the language setter: only non-empty arguments replace
    ''' the stored ID or secret. The result is True only when both end up non-empty. For example,
    ''' saving a new ID while the secret is still Nothing stores the ID but yields False.
    ''' </summary>
    Public Function SetBingPreferencesID(Optional theId As String = Nothing, Optional theSecret As String = Nothing) As Boolean
        SetBingPreferencesID = False

        Try
            If Len(theId) > 0 Then BingID = theId
            If Len(theSecret) > 0 Then BingSECRET = theSecret

            Call SetPreferences(XmlClientID, BingID, BingTranslator)
            Call SetPreferences(XmlClientSecret, BingSECRET, BingTranslator)

            If Len(BingID) > 0 And Len(BingSECRET) > 0 Then
                Return True
            End If
        Catch ex As Exception
            Call addError("Bing- saving ID Bing preferences operation failed: |" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Each current value is passed as the default, so a key missing from storage leaves the
    ''' corresponding field as it was.
    ''' </summary>
    Public Function GetBingPreferences() As Boolean
        GetBingPreferences = False

        Try
            BingDefaultSource = GetPreferences(SrcLanguage, BingDefaultSource, BingTranslator)
            BingDefaultDestination = GetPreferences(DstLanguage, BingDefaultDestination, BingTranslator)

            BingID = GetPreferences(XmlClientID, BingID, BingTranslator)
            BingSECRET = GetPreferences(XmlClientSecret, BingSECRET, BingTranslator)

        Catch ex As Exception
            Call addError("Bing- reading Bing preferences operation failed: |" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Edits copies of the credentials, so the module fields change only when the dialog returns
    ''' True and SetBingPreferencesID saves them. The return value is that call's result.
    ''' </summary>
    Public Function BingConfiguration() As Boolean
        BingConfiguration = False
        Try
            Dim theBingClientID As String = BingID
            Dim theBingClientSecret As String = BingSECRET

            If DialogTextTextResult(theBingClientID, theBingClientSecret, "Bing Client ID", "Bing Client Secret", Nothing, Nothing, "Microsoft Translator", Nothing, Nothing, False) Then _
                Return SetBingPreferencesID(theBingClientID, theBingClientSecret)

        Catch ex As Exception
            Call addError("Bing- configuring Bing ID operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    ''' <summary>
    ''' Returns the source code after the user's choice. If the list could not be built, nothing was
    ''' picked, or an error occurred, it returns the current default.
    ''' </summary>
    Public Function SelectSourceLanguage(Optional theMsg As String = Nothing) As String
        SelectSourceLanguage = BingDefaultSource
        Dim theListLanguage As Collection = Nothing

        Try
            theListLanguage = New Collection
            If theListLanguage IsNot Nothing Then
                If SetCollectionLanguage(theListLanguage, False) Then
                    ' The dialog lists language labels and preselects the label of the current
                    ' source. The chosen label is mapped back to a code, and an empty code means
                    ' nothing usable was chosen.
                    Dim theNewSrc As String = GetLanguageCode(DialogList(theMsg, theListLanguage, Nothing, GetLanguageLabel(BingDefaultSource, Nothing), ComboBoxStyle.DropDownList, Nothing), Nothing)

                    If Len(theNewSrc) > 0 Then
                        Call SetBingPreferencesLanguage(theNewSrc, Nothing)
                    End If

                    ' Read back from the module field rather than from theNewSrc, so the returned
                    ' value is whatever SetBingPreferencesLanguage kept.
                    SelectSourceLanguage = BingDefaultSource
                End If
            End If

        Catch ex As Exception
            Call addError("Bing- selecting Bing source language operation failed." & "|" & ex.Message, False, False)
        Finally
            ' Runs on every exit path, including after an exception, so the temporary collection
            ' is always emptied.
            If theListLanguage IsNot Nothing Then theListLanguage.Clear()
            theListLanguage = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Mirrors SelectSourceLanguage for the destination; here the current destination code itself
    ''' is passed as the preselected item.
    ''' </summary>
    Public Function SelectDestinationLanguage(Optional theMsg As String = Nothing) As String
        SelectDestinationLanguage = BingDefaultDestination

        Try
            Dim theListLanguage As New Collection
            If SetCollectionLanguage(theListLanguage, False) Then
                Dim theNewDst As String = GetLanguageCode(DialogList(theMsg, theListLanguage, Nothing, BingDefaultDestination, ComboBoxStyle.DropDownList, Nothing), Nothing)

                If Len(theNewDst) > 0 Then
                    ' Nothing as the source keeps the current source language unchanged.
                    Call SetBingPreferencesLanguage(Nothing, theNewDst)
                End If
            End If

            theListLanguage.Clear()
            theListLanguage = Nothing

            SelectDestinationLanguage = BingDefaultDestination
        Catch ex As Exception
            Call addError("Bing- selecting Bing destination language operation failed." & "|" & ex.Message, False, False)
        End Try
    End Function

    ' Classes serialize/deserialize
    <DataContract()> Public Class AdmAccessToken
        ''' <summary>
        ''' Property names match the JSON keys of the token reply so that DataContractJsonSerializer
        ''' can fill them. Only access_token is read elsewhere in this module.
        ''' </summary>
        <DataMember()> Public Property access_token As String
        <DataMember()> Public Property token_type As String
        <DataMember()> Public Property expires_in As String
        <DataMember()> Public Property scope As String
    End Class

    ''' <summary>
    ''' Holds one client ID and secret, plus the pre-built form body used to ask the token service
    ''' for an access token.
    ''' </summary>
    Public Class BingAdmAuthentication
        Inherits LogEventManagement.ClassLogIt

        Public Const DataMarketAccessUri As String = "https://datamarket.accesscontrol.windows.net/v2/OAuth2-13"
        Private clientId As String = Nothing
        Private clientSecret As String = Nothing
        ''' <summary>
        ''' URL-encoded form body built by SetID; it stays Nothing until SetID succeeds.
        ''' </summary>
        Private request As String = Nothing

        ''' <summary>
        ''' A missing ID or secret is only logged. The object is still created, but its token
        ''' requests then fail (see GetAccessToken).
        ''' </summary>
        Public Sub New(theClientId As String, theClientSecret As String)
            Try
                InfoLabel = "BingAuthentication"
                If Not SetID(theClientId, theClientSecret) Then
                    Call addError(InfoLabel + "- warning: unable to use translator servive without clientId or clientSecret.", False, False)

                End If
            Catch ex As Exception
                Call addError(InfoLabel + "- newing MS Bing Authentication operation failed." & "|" & ex.Message, False, False)
            End Try
        End Sub

        Public Function SetID(theClientId As String, theClientSecret As String) As Boolean
            SetID = False

            Try
                ' If either value is empty, the previous ID, secret and request body stay
                ' untouched and the result is False.
                If Len(theClientId) <= 0 Or Len(theClientSecret) <= 0 Then
                    Exit Function
                End If

                clientId = theClientId
                clientSecret = theClientSecret

                ' UrlEncode keeps characters such as '&' or '=' in a secret from breaking the form
                ' fields. The scope field selects the translator API.
                request = String.Format("grant_type=client_credentials&client_id={0}&client_secret={1}&scope=http://api.microsofttranslator.com",
                                        System.Web.HttpUtility.UrlEncode(clientId),
                                        System.Web.HttpUtility.UrlEncode(clientSecret))
                Return True
            Catch ex As Exception
                Call addError(InfoLabel + "- setting IDs operation failed." & "|" & ex.Message, False, False)
            End Try
        End Function

        '
        ' Request a Bing access token.
        '
        Public Function GetAccessToken() As AdmAccessToken
            ' Returns Nothing on any failure. If SetID never succeeded, request is Nothing, so
            ' Encoding.GetBytes throws inside HttpPost. That is logged there, and the caller
            ' simply sees Nothing.
            GetAccessToken = Nothing

            Try
                Return HttpPost(DataMarketAccessUri, request)
            Catch ex As Exception
                Call addError(InfoLabel + "- getting MS Bing Token operation failed." & "|" & ex.Message, False, False)
            End Try
        End Function

        '
        ' Submits an Http request to Bing.
        '
        ' <param name="theUri"> The Uri to send the request to. </param>
        ' <param name="requestDetails"> The body of the request. </param>
        ' <returns> The Bing access token. </returns>
        '
        Private Function HttpPost(ByVal theUri As String, ByVal requestDetails As String) As AdmAccessToken

            ' Posts requestDetails as a form body and deserializes the JSON reply. Both HTTP
            ' errors and other exceptions are logged here and yield Nothing, so callers only need
            ' to test for Nothing.
            HttpPost = Nothing
            Try
                'Prepare OAuth request.    
                Dim theRequest As HttpWebRequest = DirectCast(WebRequest.Create(theUri), HttpWebRequest)
                theRequest.ContentType = "application/x-www-form-urlencoded"
                theRequest.Method = "POST"
                ' ASCII is enough because the body is built from URL-encoded values. ContentLength
                ' must be set before the request stream is opened.
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(requestDetails)
                theRequest.ContentLength = bytes.Length

                Using outputStream As Stream = theRequest.GetRequestStream()
                    outputStream.Write(bytes, 0, bytes.Length)
                End Using

                Using theResponse As WebResponse = theRequest.GetResponse()
                    ' The reply is deserialized straight from the response stream inside the Using
                    ' block, so the response is closed only after reading.
                    Dim serializer As DataContractJsonSerializer = New DataContractJsonSerializer(GetType(AdmAccessToken))

                    'Get deserialized object from JSON.   
                    If serializer IsNot Nothing Then Return DirectCast(serializer.ReadObject(theResponse.GetResponseStream()), AdmAccessToken)
                    serializer = Nothing
                End Using
            Catch ex As WebException
                Dim detail As String = Nothing

                ' No response when the service can't be reached at all.
                If ex.Response IsNot Nothing Then
                ' When the server answered with an error status, its body is read into detail and
                ' included in the logged message. When the service could not be reached,
                ' ex.Response is Nothing and detail stays Nothing.
                Using reponseStream As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                    Using responseData As Stream = reponseStream.GetResponseStream()
                        Using reader As StreamReader = New StreamReader(responseData, Encoding.ASCII)
                            detail = reader.ReadToEnd()
                            If reader IsNot Nothing Then reader.Close()
                        End Using
                        If responseData IsNot Nothing Then responseData.Close()
                    End Using
                    If reponseStream IsNot Nothing Then reponseStream.Close()
                End Using
                End If

                Call addError(InfoLabel + "- preparing MS Bing Post operation failed: " + detail + "|" & ex.Message, False, False)
            Catch ex As Exception
                Call addError(InfoLabel + "- preparing MS Bing Post operation failed." & "|" & ex.Message, False, False)
            End Try
        End Function

    End Class


    '
    ' Microsoft Translator automated translate 'Http.svc' class:
    '   - Translates this Control automated text
    '
    Public Class TranslatorBing
        Inherits LogEventManagement.ClassLogIt

        ''' <summary>
        ''' Counts the characters sent for translation. TranslateText and TranslateTextList reset
        ''' it, and DirectTranslateText adds the length of each text after removing '&amp;'.
        ''' </summary>
        Public numberOfTranslatedChar As Long = 0
        Private Const BingServiceURL As String = "https://api.microsofttranslator.com/v2/Http.svc/"
        ''' <summary>
        ''' Prefix of the Authorization header; the access token is appended to it on each request.
        ''' </summary>
        Private Const BingHeader As String = "Bearer "
        Public Property clientID As String = ""
        Public Property clientSecret As String = ""

        ''' <summary>
        ''' Cached language list, built on the first read of LanguageList.
        ''' </summary>
        Private langList As List(Of LanguageCode)
        ''' <summary>
        ''' Created once in the constructor; every token request goes through it.
        ''' </summary>
        Private admAuth As BingAdmAuthentication = Nothing
        ''' <summary>
        ''' Last token fetched by CheckTokenAccess. DirectTranslateText and DetectLanguage read
        ''' access_token from it, so it must be set before they run.
        ''' </summary>
        Private admToken As AdmAccessToken = Nothing

        ''' <summary>
        ''' Arguments replace the empty default credentials only when they are non-empty. Missing
        ''' credentials are logged, but the authenticator is still created, so the failure only
        ''' shows later when a token is requested.
        ''' </summary>
        Sub New(Optional IDclient As String = Nothing, Optional SECRETclient As String = Nothing, Optional activateLog As Boolean = True)
            Try
                logActivity = activateLog
                InfoLabel = XmlBing
                If Len(IDclient) > 0 Then clientID = IDclient
                If Len(SECRETclient) > 0 Then clientSecret = SECRETclient

                If Len(clientID) <= 0 Or Len(clientSecret) <= 0 Then
                    Call logIt("Warning: unable to use translator servive correctly without clientId or clientSecret.")
                End If

                admAuth = New BingAdmAuthentication(clientID, clientSecret)
                If admAuth Is Nothing Then
                    Call logIt("Unable to allocate new MS Bing Authentication.")
                End If

            Catch ex As Exception
                Call addError(InfoLabel + "- new MS Bing Translator object." + "|" & ex.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' Built lazily: the first successful read fills and sorts the list, and later reads return
        ''' the cached one. If PopulateLanguageList fails, the cache is reset to Nothing and Nothing
        ''' is returned, so the next read tries again.
        ''' </summary>
        Public ReadOnly Property LanguageList() As List(Of LanguageCode)
            Get
                LanguageList = langList
                Try
                    If Not langList Is Nothing Then Exit Property

                    If langList Is Nothing Then langList = New List(Of LanguageCode)

                    If Not langList Is Nothing Then
                        If Not PopulateLanguageList(langList) Then
                            langList.Clear()
                            langList = Nothing
                            Call addError(InfoLabel + "- unable to build Bing language list.", False, False)
                        End If

                        If langList IsNot Nothing Then langList.Sort()
                        Return langList
                    End If

                Catch ex As Exception
                    Call addError(InfoLabel + "- MS Bing getting language list operation failed." + "|" & ex.Message, False, False)
                End Try
            End Get
        End Property

        ''' <summary>
        ''' Not a cached flag: each read requests a new token from the service.
        ''' </summary>
        Public ReadOnly Property isAuthenticated() As Boolean
            Get
                Return CheckTokenAccess()
            End Get
        End Property

        ''' <summary>
        ''' Requests a new token on every call and stores it in admToken, returning True only when a
        ''' token object came back. The logged message says whether credentials were present, which
        ''' helps tell missing IDs apart from rejected ones.
        ''' </summary>
        Private Function CheckTokenAccess() As Boolean
            CheckTokenAccess = False
            Try
                If admAuth Is Nothing Then
                    Call addError(InfoLabel + "- authenticating is wrong, unable to use translation service." &
                                  "|" + IIf(Len(clientID) > 0 And Len(clientSecret) > 0, " ", "No ").ToString + "Access ID", False, False)
                    Exit Function
                End If

                admToken = admAuth.GetAccessToken()
                If admToken Is Nothing Then
                    Call addError(InfoLabel + "- getting access token operation failed." &
                                  "|" + IIf(Len(clientID) > 0 And Len(clientSecret) > 0, " ", "No ").ToString + "Authentication", False, False)
                    Exit Function
                End If
                CheckTokenAccess = True

            Catch ex As Exception
                Call addError(InfoLabel + "- MS Bing detecting language operation failed." & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Returns the language code reported by the service. It returns Nothing for texts of
        ''' length 0 or 1, numeric or date-like text, a token failure, or any error.
        ''' </summary>
        Public Function DetectLanguage(ByVal theText As String) As String
            DetectLanguage = Nothing
            Dim objResponse As WebResponse = Nothing

            Try
                If Len(theText) <= 1 Then Exit Function
                ' Numbers and dates carry no language to detect, so no request is made for them.
                If IsNumeric(theText) Then Exit Function
                If IsDate(theText) Then Exit Function

                If Not CheckTokenAccess() Then Exit Function
                ' A fresh token was fetched just above, so admToken is set here.
                Dim headerValue As String = BingHeader & admToken.access_token

                Dim theRequest As WebRequest = WebRequest.Create(BingServiceURL & "Detect?text=" & System.Web.HttpUtility.UrlEncode(theText))
                theRequest.Headers.Add("Authorization", headerValue)
                objResponse = theRequest.GetResponse()
                Using obStream As System.IO.Stream = objResponse.GetResponseStream()
                    ' The service replies with an XML-serialized string, so a
                    ' DataContractSerializer for String reads the bare code out of it.
                    Dim objDataContractSerializer As New System.Runtime.Serialization.DataContractSerializer(Type.GetType("System.String"))
                    If objDataContractSerializer IsNot Nothing Then Return objDataContractSerializer.ReadObject(obStream).ToString()
                    Exit Function
                End Using
            Catch ex As Exception
                Call addError(InfoLabel + "- MS Bing detecting language operation failed." & "|" & ex.Message, False, False)
            Finally
                If objResponse IsNot Nothing Then objResponse.Close()
                objResponse = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Needs admToken to be set by CheckTokenAccess first. TranslateText does that itself, and
        ''' the background worker relies on TranslateTextList having done it. Returns the input
        ''' unchanged when the text is skipped or the request fails.
        ''' </summary>
        Private Function DirectTranslateText(textToTranslate As String,
                                             Optional fromLang As String = "fr",
                                             Optional toLang As String = "en") As String
            DirectTranslateText = textToTranslate
            Dim objResponse As WebResponse = Nothing
            Try
                If Len(textToTranslate) <= 1 Then Exit Function
                ' Missing language codes, texts of length 0 or 1, numbers and dates are returned
                ' as they are.
                If Len(fromLang) <= 0 Or Len(toLang) <= 0 Then Exit Function
                If IsNumeric(textToTranslate) Then Exit Function
                If IsDate(textToTranslate) Then Exit Function

                ' Every '&' is removed before sending, and only a leading one is put back
                ' afterwards. For example, '&Fichier' is sent as 'Fichier'; if the reply is
                ' 'File', the result is '&File'. A text such as 'A & B' comes back without its
                ' '&'.
                Dim wordsTp As String = textToTranslate.Replace("&", "")
                Dim headerValue As String = BingHeader & admToken.access_token

                Dim theRequest As WebRequest = WebRequest.Create(BingServiceURL & "Translate?text=" & System.Web.HttpUtility.UrlEncode(wordsTp) & "&from=" & fromLang & "&to=" & toLang)
                theRequest.Headers.Add("Authorization", headerValue)
                objResponse = theRequest.GetResponse()
                Dim obStream As System.IO.Stream = objResponse.GetResponseStream()
                Dim objStreamReader As New System.IO.StreamReader(obStream, System.Text.Encoding.GetEncoding("utf-8"))
                Dim xmlDoc As New XmlDocument
                xmlDoc.LoadXml(objStreamReader.ReadToEnd)
                ' The reply is a small XML document whose text content is the translation, so
                ' InnerText yields it.
                DirectTranslateText = xmlDoc.InnerText

                If Left(textToTranslate, 1) = "&" Then DirectTranslateText = "&" & DirectTranslateText
                ' Counts the characters actually sent: for '&Fichier' this adds 7.
                numberOfTranslatedChar += Len(wordsTp)
                xmlDoc = Nothing
                objStreamReader = Nothing
            Catch ex As Exception
                Call addError(InfoLabel + "- MS Bing translating text operation failed." & "|" & ex.Message, False, False)
            Finally
                If objResponse IsNot Nothing Then objResponse.Close()
                objResponse = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Resets the character counter, skips empty, numeric and date texts, fetches a fresh token
        ''' and then translates. On any failure the original text is returned.
        ''' </summary>
        Public Function TranslateText(theText As String,
                                      Optional fromLang As String = "fr",
                                      Optional toLang As String = "en") As String
            TranslateText = theText
            numberOfTranslatedChar = 0

            Try
                If Len(theText) <= 0 Then Exit Function
                If IsNumeric(theText) Then Exit Function
                If IsDate(theText) Then Exit Function

                If Not CheckTokenAccess() Then Exit Function

                Return DirectTranslateText(theText, fromLang, toLang)
            Catch ex As Exception
                Call addError(InfoLabel + "- MS Bing translating operation failed." & "|" & ex.Message, False, False)
            End Try
        End Function

        ''' <summary>
        ''' Worker state shared between TranslateTextList and the worker handlers. The language pair
        ''' is copied into fromLangWorker and toLangWorker before the run because DoWork receives
        ''' only the collection.
        ''' </summary>
        Private WithEvents theBackWorker As BackgroundWorker
        ''' <summary>
        ''' Prefix marking entries already translated. It lets the worker skip them and lets
        ''' TranslateTextList remove it afterwards.
        ''' </summary>
        Private Const translateTag As String = "[#]"
        Private fromLangWorker As String = "fr"
        Private toLangWorker As String = "en"
        Private theProgressDialog As ProgressDialog = Nothing
        Private Sub theBackWorkerStart(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles theBackWorker.DoWork
            Dim sizeNp As Integer = 0
            Dim I As Integer = 0
            Dim tp As String

            Try
                Dim NP As Integer = 0
                Dim theLists As Collection = CType(e.Argument, Collection)

                If theLists IsNot Nothing Then
                    Dim NbP As Integer = 0
                    ' The total entry count across all lists is the denominator for progress.
                    For Each theList As List(Of String) In theLists
                        NbP += theList.Count
                    Next

                    Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
                    For Each theList As List(Of String) In theLists
                        If worker IsNot Nothing Then
                            I = 1
                            ' Cancellation is checked before and after each list, not between
                            ' entries, so a cancel takes effect only once the current list is
                            ' finished.
                            If worker.CancellationPending Then Exit For
                        End If

                        For j As Integer = 0 To theList.Count - 1
                            NP += 1
                            Try
                                I = 2
                                ' Progress is the share of entries visited: entry 3 of 8 gives
                                ' CInt(37.5) = 38 percent.
                                If worker IsNot Nothing Then worker.ReportProgress(CInt(NP / NbP * 100))
                            Catch exp As Exception
                                Call logIt("Reporting background translation progress operation failed." + vbNewLine + exp.Message)
                            End Try

                            I = 3
                            tp = theList.Item(j)

                            I = 4
                            If Len(tp) > 0 Then
                                I = 41
                                ' Entries already carrying the tag were filled in earlier as
                                ' duplicates and are skipped. sizeNp sums only the lengths of the
                                ' texts actually sent.
                                If Not tp.StartsWith(translateTag) Then
                                    I = 5
                                    sizeNp += Len(tp)

                                    Try
                                        I = 6
                                        If theProgressDialog IsNot Nothing Then
                                            I = 7
                                            ' Invoke passes the current text to the dialog's
                                            ' delegate on the dialog's own thread, since its
                                            ' controls must not be touched from the worker thread.
                                            theProgressDialog.Invoke(theProgressDialog.myDelegate, tp)
                                        End If
                                    Catch exd As Exception
                                        Call logIt("Invoking background translation text operation failed." + vbNewLine + exd.Message)
                                    End Try

                                    I = 8
                                    ' Written back into the same list object the caller holds, so
                                    ' the translation happens in place.
                                    theList.Item(j) = translateTag + DirectTranslateText(tp, fromLangWorker, toLangWorker)

                                    I = 9
                                    ' Entry j now holds the tagged result, so the search finds the
                                    ' next later entry equal to tp and copies the result there.
                                    ' That copy is skipped when it is reached. Only the first
                                    ' match is copied: with three equal entries, the third is sent
                                    ' again and its result is copied to any fourth.
                                    For k As Integer = j To theList.Count - 1
                                        I = 91
                                        If theList.Item(k) = tp Then
                                            I = 92
                                            theList.Item(k) = theList.Item(j)
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        Next

                        I = 10
                        If worker IsNot Nothing AndAlso worker.CancellationPending Then
                            ' Marks the run as cancelled so RunWorkerCompleted reports Cancelled
                            ' instead of a result.
                            e.Cancel = True
                            Exit For
                        End If
                    Next
                End If

                I = 13
                ' Passed to RunWorkerCompleted as the number of translated characters for the log.
                e.Result = sizeNp
            Catch exg As Exception
                Call addError(InfoLabel + "- starting background translation operation failed: " & I & "|" & exg.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' Raised on the thread that started the worker, so the dialog controls can be updated
        ''' directly.
        ''' </summary>
        Private Sub theBackWorkerProgressed(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles theBackWorker.ProgressChanged
            Try
                If theProgressDialog IsNot Nothing Then
                    theProgressDialog.theProgressBar.Value = e.ProgressPercentage
                    theProgressDialog.LabelProgressInfo.Text = theProgressDialog.theProgressBar.Value.ToString & "%"
                End If
            Catch ex As Exception
                Call addError(InfoLabel + "- progressing background Bing translation operation failed." & "|" & ex.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' Setting DialogResult on the modal progress dialog closes it, which ends the ShowDialog
        ''' call in TranslateTextList. The result is Abort on error, Cancel on cancellation, and OK
        ''' otherwise.
        ''' </summary>
        Private Sub theBackWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles theBackWorker.RunWorkerCompleted
            Try
                If e.Error Is Nothing AndAlso Not e.Cancelled AndAlso e.Result IsNot Nothing Then Call logIt("Process finished." & vbNewLine & "Number of translated characters: " & e.Result.ToString)

                If e.Error IsNot Nothing Then
                    Call addError(InfoLabel + "- translating text from Bing service operation failed." & "|" & e.Error.Message, False, False)

                    If theProgressDialog IsNot Nothing Then theProgressDialog.DialogResult = DialogResult.Abort
                    Exit Sub
                End If

                If e.Cancelled Then
                    Call addError(InfoLabel + "- Bing translating operation cancelled.", False, False)

                    If theProgressDialog IsNot Nothing Then theProgressDialog.DialogResult = DialogResult.Cancel
                    Exit Sub
                End If

                Call logIt("Successful translating operation.")
                If theProgressDialog IsNot Nothing Then theProgressDialog.DialogResult = DialogResult.OK
            Catch ex As Exception
                Call addError(InfoLabel + "- ending background Bing translation operation failed." & "|" & ex.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' Translates every string of every List(Of String) in theLists in place on a background
        ''' worker while a modal progress dialog is shown. Returns True when the run finished or was
        ''' cancelled. Returns False on error, equal language codes, token failure, or a Nothing
        ''' collection.
        ''' </summary>
        Public Function TranslateTextList(ByRef theLists As Collection,
                                          Optional fromLang As String = "fr",
                                          Optional toLang As String = "en") As Boolean
            TranslateTextList = False
            numberOfTranslatedChar = 0

            Try
                If theLists Is Nothing Then Exit Function
                ' Equal codes, including both being Nothing, mean there is nothing to translate.
                If fromLang = toLang Then Exit Function

                Dim nbp As Integer = 0
                For Each theList As List(Of String) In theLists
                    nbp += theList.Count
                Next
                Call Busy("Launching translation of sentenses: #" & nbp, False, False)
                ' Stored in fields because the DoWork handler receives only the collection.
                If Len(fromLang) > 0 Then fromLangWorker = fromLang
                If Len(toLang) > 0 Then toLangWorker = toLang

                ' Fetches the token that DirectTranslateText reads on the worker thread.
                If Not CheckTokenAccess() Then Exit Function

                theBackWorker = New BackgroundWorker
                If theBackWorker Is Nothing Then Exit Function

                theBackWorker.WorkerReportsProgress = True
                theBackWorker.WorkerSupportsCancellation = True
                theProgressDialog = New ProgressDialog(nbp, theBackWorker, logActivity, False)

                If theProgressDialog Is Nothing Then Exit Function

                ' The worker starts before ShowDialog, so the lists are processed while the dialog
                ' runs its modal loop. ShowDialog returns once RunWorkerCompleted sets
                ' DialogResult.
                theBackWorker.RunWorkerAsync(theLists)

                Select Case theProgressDialog.ShowDialog
                    Case DialogResult.OK
                        TranslateTextList = True
                        Call logIt("Translation list ending with successful.")
                    Case DialogResult.Cancel
                        TranslateTextList = True
                        Call logIt("Translation list cancelling.")
                    Case DialogResult.Abort
                        TranslateTextList = False
                        Call logIt("Translation list aborting.")
                End Select

                ' Runs after every outcome, so entries from cancelled or aborted runs are also
                ' passed through StrAfter with the tag, translated and untranslated alike.
                For Each theList As List(Of String) In theLists
                    For j As Integer = 0 To theList.Count - 1
                        theList.Item(j) = StrAfter(theList.Item(j), translateTag)
                    Next
                Next
            Catch ex As Exception
                Call addError(InfoLabel + "- MS Bing translating text List operation failed." & "|" & ex.Message, False, False)
            Finally
                ' Both objects are created anew on each call, so they are released here whatever
                ' the outcome.
                If theBackWorker IsNot Nothing Then theBackWorker.Dispose()
                theBackWorker = Nothing
                If theProgressDialog IsNot Nothing Then theProgressDialog.Dispose()
                theProgressDialog = Nothing
            End Try
        End Function
    End Class

End Module
