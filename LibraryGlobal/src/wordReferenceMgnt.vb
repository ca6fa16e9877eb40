' Fetches French-to-English translations from the WordReference web service and lets the user pick
' one through a dialog. DisplayTranslatorWR shows the dialog and returns its result. WordRefJSON
' builds the request address, downloads the JSON reply and pulls out the translated terms, keeping
' them in TranslatedTerms for the caller. LaunchTranslation must run before TranslatedTerms or
' currentURL hold anything.
Imports System.Net
Imports System.IO
Imports LogEventManagement
Imports System.Text.RegularExpressions

Module WordReferenceMgnt
    Private Const _InfoLabel As String = "WordRefMgnt"
    Private Const WordReferenceKey As String = "YOUR_WORDREFERENCE_KEY" ' website www.wordreference.com
    Private Const WordReferenceVersion As String = "0.8"
    Public Const WordReferenceUrl As String = "api.wordreference.com"

    ''' <summary>
    ''' Displays the WordReference translator dialog (French to English)
    ''' </summary>
    Public Function DisplayTranslatorWR(ByVal theValue As String) As String
        Dim translateTextWindow As WordReferenceDialog = Nothing
        ' init
        Dim translatedText As String = theValue

        Try
            translateTextWindow = New WordReferenceDialog(theValue, "French", "English", False, False, False)
            If translateTextWindow IsNot Nothing Then
                If translateTextWindow.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    translatedText = translateTextWindow.TextTranslatedLanguage.Text
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.addError(_InfoLabel & "- displaying translator window operation failed." & "|" & ex.Message, False, False)
        Finally
            ' The dialog is disposed even when ShowDialog throws, because ShowDialog does not
            ' dispose the form itself.
            If translateTextWindow IsNot Nothing Then
                translateTextWindow.Dispose()
                translateTextWindow = Nothing
            End If
        End Try

        Return translatedText

    End Function

    ''' <summary>
    ''' Holds the terms from the latest translation request, and logs through the label and flag it
    ''' inherits from ClassLogIt.
    ''' </summary>
    Public Class WordRefJSON
        Inherits ClassLogIt
        Public Property TranslatedTerms As List(Of String) = Nothing
        ''' <summary>
        ''' Set by LaunchTranslation. It is the request address with the key segment replaced by
        ''' "#KEY#", so it can be shown or logged without revealing the key.
        ''' </summary>
        Public ReadOnly Property currentURL As String = Nothing


        Public Sub New(Optional activateLog As Boolean = False)
            Try
                MyBase.logActivity = activateLog
                MyBase.InfoLabel = _InfoLabel
            Catch ex As Exception
                ErrorListMgnt.addError(_InfoLabel & "- new WordRef object: " & CStr(activateLog) & "|" & ex.Message, False, False)
            End Try
        End Sub

        ''' <summary>
        ''' Returns False for empty input without touching TranslatedTerms. Otherwise it rebuilds
        ''' the list and returns True only if at least one term was found. Errors are logged and
        ''' also give False.
        ''' </summary>
        Private Function ParseJSON(ByVal theData As String) As Boolean
            Dim returnedValue As Boolean = False
            Try
                If Len(theData) > 0 Then
                    If TranslatedTerms Is Nothing Then
                        TranslatedTerms = New List(Of String)
                    End If

                    TranslatedTerms.Clear()
                    ' splits line by line
                    Dim tabLines() As String = theData.Split(vbCr)
                    Dim regExTermStart As New Regex("""[a-zA-Z]+Translation""", RegexOptions.Compiled Or RegexOptions.IgnoreCase)
                    Dim regExTerm As New Regex("""term"" : ""([\w\s,]+)\b""", RegexOptions.Compiled Or RegexOptions.IgnoreCase)
                    For Each tmpData As String In tabLines
                        If regExTermStart.IsMatch(tmpData) And regExTerm.IsMatch(tmpData) Then
                            ' The regex match includes the "term" : " prefix, and the two Replace
                            ' calls remove it and any quotes. For example, the match "term" :
                            ' "maison, logis" becomes maison, logis.
                            TranslatedTerms.Add(regExTerm.Match(tmpData).Value.Replace("""term"" : """, "").Replace("""", ""))
                        End If
                    Next tmpData
                    regExTermStart = Nothing
                    regExTerm = Nothing

                    If TranslatedTerms.Count > 0 Then
                        returnedValue = True
                    End If
                End If

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- parsing text operation failed: " & Len(theData) & "|" & ex.Message, False, False)
            End Try

            Return returnedValue
        End Function


        ''' <summary>
        ''' Sends one HTTP GET and returns ParseJSON's result. Network errors, HTTP error statuses
        ''' and parse failures are logged and give False.
        ''' </summary>
        Public Function LaunchTranslation(ByVal theTerm As String,
                                          Optional ByVal fromLang As String = "fr", Optional ByVal toLang As String = "en",
                                          Optional ByVal WRkey As String = Nothing,
                                          Optional ByVal WRversion As String = WordReferenceVersion,
                                          Optional ByVal WRurl As String = WordReferenceUrl) As Boolean
            Dim returnedValue As Boolean = False
            Dim WReq As HttpWebRequest = Nothing
            Dim WResp As WebResponse = Nothing
            Try
                Dim reader As StreamReader = Nothing
                ' A missing or empty WRkey falls back to the module key. For the term "bon jour"
                ' with the defaults, the path is /0.8/<key>/json/fren/bon%20jour.
                Dim LinkUrl As String = "http://" & WRurl & "/" & WRversion & "/" & CStr(IIf(Len(WRkey) > 0, WRkey, WordReferenceKey)).ToString & "/json/" & fromLang & toLang & "/" & Uri.EscapeDataString(If(theTerm, ""))
                _currentURL = "http://" & WRurl & "/" & WRversion & "/#KEY#/json/" & fromLang & toLang & "/" & Uri.EscapeDataString(If(theTerm, ""))
                WReq = DirectCast(WebRequest.Create(LinkUrl), HttpWebRequest)
                WResp = WReq.GetResponse()
                reader = New StreamReader(WResp.GetResponseStream())
                If reader IsNot Nothing Then
                    returnedValue = ParseJSON(reader.ReadToEnd)
                End If
                reader = Nothing
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- getting WordReference translation operation failed." & "|" & ex.Message, False, False)
            Finally
                ' Closing the response in Finally releases the connection whether or not the read
                ' or the parse succeeded.
                If WResp IsNot Nothing Then
                    WResp.Close()
                    WResp = Nothing
                End If
                WReq = Nothing
            End Try
            Return returnedValue
        End Function

    End Class

End Module
