Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web
Imports System.Security.Cryptography


Public Module HttpGetPostMgnt

    '----------------------------------------------
    ' HTTP INTERNET PROTOCOL
    '----------------------------------------------

    Private Const InfoLabel As String = "HttpMgnt"

    ' Function used to verify New version program from http site
    Public Function CheckNewVersionProgram_(ByVal theUrl As String) As Boolean
        Dim result As Boolean = False
        Dim req As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing

        ' Len returns 0 for Nothing, so an empty or missing url returns False without sending a
        ' request.
        Try
            ' Checks Url structure   
            If Len(theUrl) <= 0 Then GoTo errorExit

            ' create a new HttpWebRequest object from the url
            req = WebRequest.Create(theUrl)

            ' create a response object to store server response
            ' you must type cast the response to type
            ' HttpWebResponse

            ' get web response in response object
            response = req.GetResponse

            ' check output of response object
            If response Is Nothing Then
                ' log the event
                ErrorListMgnt.addError("HttpMgnt- unable to open URL to check software version.|" & _
                                "Please check your internet connection.", True, False)
                GoTo errorExit
            End If

            ' reads the response stream
            Dim osReader As StreamReader = New StreamReader(response.GetResponseStream)

            ' read server response into object called theData
            If Not osReader Is Nothing Then
                ' splits the version string
                Dim thedata As String() = Split(osReader.ReadToEnd(), ".", -1, CompareMethod.Binary)

            End If

            osReader = Nothing

        Catch ex As WebException
            ' read the server response of the failed request
            ' using allows closing of the object without  
            ' calling myObject.close

            Dim sErrorReply As String = Nothing
            ' ex.Response is Nothing when no reply arrived, for example on a timeout or a name
            ' lookup failure. Otherwise it carries the server's error body, which is read as ASCII
            ' and added to the logged message.
            If Not ex.Response Is Nothing Then
                ' You must say HttpWebResponse -Sub to access server response 
                Using myErrorWebResponse As HttpWebResponse = ex.Response

                    ' open a stream and read the output of the  
                    ' response object
                    Using strmErrorReply As System.IO.Stream = myErrorWebResponse.GetResponseStream

                        ' Using, again, is used to close stream object
                        Using myTextReader As StreamReader = New StreamReader(strmErrorReply, Encoding.ASCII)

                            ' get the stream into a string variable and release it
                            sErrorReply = myTextReader.ReadToEnd
                            If Not myTextReader Is Nothing Then
                                myTextReader.Close()
                            End If

                        End Using

                        If Not strmErrorReply Is Nothing Then
                            strmErrorReply.Close()
                        End If

                    End Using

                    If Not myErrorWebResponse Is Nothing Then
                        myErrorWebResponse.Close()
                    End If

                End Using
            End If

            ' log error
            ErrorListMgnt.addError("HttpMgnt- preparing to check software version operation failed: " & sErrorReply & "|" & ex.Message, True, False)
        Catch ex As Exception
            ' log error
            ErrorListMgnt.addError("HttpMgnt- checking software version operation failed.|" & ex.Message, True, False)
        Finally
            ' The response is closed on every path, including the GoTo from inside Try.
            If Not response Is Nothing Then response.Close()
            response = Nothing
            req = Nothing
        End Try

errorExit:
        Return result
    End Function


    ''' <summary>
    ''' Uploads theFile with WebClient.UploadFile, which sends it as multipart/form-data, then reads
    ''' the same url with a second request. The result is True only if both requests succeed. The
    ''' login, password and file path travel as query-string parameters on both requests.
    ''' </summary>
    Public Function SamplePost(ByVal theUrl As String, ByVal theFile As String, ByVal theLogin As String, ByVal thePassword As String) As Boolean
        Dim resultOk As Boolean = False
        Try
            'Create the web request  
            ' Setting minimum client
            Dim myClient As New WebClient()
            ' add standard header
            myClient.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
            ' add query string
            myClient.QueryString.Add("user", theLogin)
            myClient.QueryString.Add("Passwd", thePassword)
            myClient.QueryString.Add("file", theFile)
            ' define destination link
            Dim url As String = theUrl
            ' perform the post
            myClient.UploadFile(url, "POST", theFile)

            ' (optional) return the response
            Dim responseStream As Stream = myClient.OpenRead(url)
            ' This reads the reply to the second request, not the reply to the upload.
            Dim responseStreamReader As New StreamReader(responseStream)
            Dim theResponse As String = responseStreamReader.ReadToEnd()
            responseStream.Close()
            responseStreamReader.Close()

            resultOk = True
        Catch ex As Exception
            ' log error
            ErrorListMgnt.addError("HttpMgnt- posting file through operation failed: " & ex.Message & "|" & theFile, False, False)
        End Try

        Return resultOk
    End Function


    ' Method to make HTTP GET Request for information 
    Private Function GetWebRequest(ByVal url As String, _
                                        Optional ByVal cookies As String = "", _
                                        Optional ByVal proxy As String = Nothing, _
                                        Optional ByVal proxyport As Integer = 0, _
                                        Optional ByVal timeout As Integer = 30000, _
                                        Optional ByVal login As String = "", _
                                        Optional ByVal password As String = "") As String
        Dim result As String = Nothing

        Try
            ' Create a HTTP GET Web request
            Dim myWebRequest As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            ' Timeout is in milliseconds, so the default 30000 is 30 seconds.
            myWebRequest.Timeout = timeout

            '// Sets PROXY if required
            If Not proxy = "" Then
                Dim myProxy As New WebProxy(proxy, proxyport)
                ' This replaces the process-wide default proxy, so requests created later through
                ' WebRequest.Create use it as well. A proxyport of 0 is passed through unchanged.
                System.Net.WebRequest.DefaultWebProxy = myProxy
            End If

            ' Check if Login is required
            If Not login = "" Then
                Dim myCredentials As NetworkCredential = New NetworkCredential(login, password)
                myWebRequest.Credentials = myCredentials
            End If

            ' Check if COOKIES is requiered
            If Not cookies = "" Then
                myWebRequest.CookieContainer = New CookieContainer()
                myWebRequest.CookieContainer.SetCookies(New Uri(New Uri(url).GetLeftPart(UriPartial.Authority)), cookies)
            End If

            '// Send the GET Web Request and get respons
            Dim page As String = Nothing
            Using myWebResponse As HttpWebResponse = CType(myWebRequest.GetResponse(), HttpWebResponse)

                '// Read the response
                Using myReader As New StreamReader(myWebResponse.GetResponseStream())
                    page = myReader.ReadToEnd()
                    myReader.Close()
                    myWebResponse.Close()
                End Using
            End Using

            '// Return the page
            result = page
        Catch ex As Exception
            ' log error
            ErrorListMgnt.addError("HttpMgnt- getting http request operation failed.|" & ex.Message, False, False)
        End Try

        ' The result is Nothing on any failure and the full response body otherwise.
        Return result
    End Function


    ' Method to make HTTP POST Request
    Private Function PostRequest(ByVal url As String, _
                                 ByVal data As String, _
                                 Optional ByVal cookies As String = "", _
                                 Optional ByVal proxy As String = Nothing, _
                                 Optional ByVal proxyport As Integer = 0, _
                                 Optional ByVal timeout As Integer = 30000, _
                                 Optional ByVal login As String = "", _
                                 Optional ByVal password As String = "") As String
        Dim result As String = Nothing

        Try
            '// Prepare the HTTP POST Web request
            Dim myWebRequest As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            Dim page As String = ""

            '// Sets PROXY if required
            If Not proxy = "" Then
                Dim myProxy As New WebProxy(proxy, proxyport)
                ' This has the same process-wide effect as the proxy setting in GetWebRequest.
                System.Net.WebRequest.DefaultWebProxy = myProxy
            End If

            '// Check if Login is required
            If Not login = "" Then
                Dim myCredentials As NetworkCredential = New NetworkCredential(login, password)
                myWebRequest.Credentials = myCredentials
            End If

            '// Check if COOKIES is requiered
            If Not cookies = "" Then
                myWebRequest.CookieContainer = New CookieContainer()
                myWebRequest.CookieContainer.SetCookies(New Uri(New Uri(url).GetLeftPart(UriPartial.Authority)), cookies)
            End If

            '// Writes the posted data
            myWebRequest.Method = "POST"
            myWebRequest.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength counts characters, while StreamWriter writes UTF-8. Data must
            ' therefore be ASCII, such as an already URL-encoded form, or the byte count will not
            ' match.
            myWebRequest.ContentLength = data.Length
            Dim myWriter As New StreamWriter(myWebRequest.GetRequestStream())
            myWriter.Write(data)
            ' Closing the writer completes the request body, and this must happen before
            ' GetResponse.
            myWriter.Close()

            '// Reads the response
            Using myWebResponse As HttpWebResponse = CType(myWebRequest.GetResponse(), HttpWebResponse)
                Using myReader As New StreamReader(myWebResponse.GetResponseStream())
                    page = myReader.ReadToEnd()
                    myReader.Close()
                End Using
            End Using

            '//Return the page
            result = page
        Catch ex As Exception
            ' log error
            ErrorListMgnt.addError("HttpMgnt- posting http request operation failed.|" & ex.Message, False, False)
        End Try

        ' The result is Nothing on any failure, including a failed write of the body.
        Return result
    End Function

End Module
