' Obtains an OAuth access token by posting client credentials to DataMarketAccessUri and reading
' the JSON reply into an AdmAccessToken. The constructor stores the credentials through SetID,
' which also builds the form-encoded request body kept in a field. GetAccessToken then hands that
' body to HttpPost. Failures are caught, logged through ErrorListMgnt with InfoLabel as prefix,
' and reach callers only as a Nothing result.
Imports System.IO
Imports System.Net
Imports System.Runtime.Serialization.Json
Imports System.Text
Imports System.Web
Imports LogEventManagement
Imports BingMgnt

Module BoxCom

    ''' <summary>
    ''' Joined with "Authentication" in the constructor, this gives the log prefix
    ''' "Box.Authentication".
    ''' </summary>
    Const XmlBoxCom As String = "Box."

#Region "Box.com Administrative functionnalities."

#Region "Authentication"
    Public Class BoxAuthentication
        Inherits ClassLogIt

        Public Const DataMarketAccessUri As String = "https://datamarket.accesscontrol.windows.net/v2/OAuth2-13"

        Dim clientId As String = Nothing
        Dim clientSecret As String = Nothing
        ''' <summary>
        ''' Holds the complete form body sent by GetAccessToken; it stays Nothing until SetID
        ''' succeeds.
        ''' </summary>
        Dim request As String = Nothing

        Public Sub New(theClientId As String, theClientSecret As String)
            Try
                InfoLabel = XmlBoxCom + "Authentication"
                ' Missing credentials only produce a warning, so the object is still built and
                ' SetID can be called again later to supply them.
                If SetID(theClientId, theClientSecret) = False Then
                    ErrorListMgnt.addError(InfoLabel & "- warning: unable to use Box.com servive without clientId or clientSecret.", False, False)
                End If

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- newing Box.com Authentication operation failed." & "|" & ex.Message, False, False)
            End Try
        End Sub

        Public Function SetID(theClientId As String, theClientSecret As String) As Boolean
            SetID = False
            Try
                ' Len returns 0 for Nothing, so null and empty values are both rejected, and on
                ' rejection the earlier credentials and body are kept.
                If Len(theClientId) > 0 And Len(theClientSecret) > 0 Then
                    clientId = theClientId
                    clientSecret = theClientSecret

                    ' UrlEncode keeps the values intact inside the body: a secret "a+b" is sent as
                    ' "a%2bb", so the plus is not read back as a space.
                    request = String.Format("grant_type=client_credentials&client_id={0}&client_secret={1}&scope=http://api.microsofttranslator.com", HttpUtility.UrlEncode(clientId), HttpUtility.UrlEncode(clientSecret))
                    SetID = True
                End If
            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- setting IDs operation failed." & "|" & ex.Message, False, False)
            End Try
        End Function

        Public Function GetAccessToken() As AdmAccessToken
            GetAccessToken = Nothing
            Try
                ' If SetID never succeeded, request is Nothing; GetBytes in HttpPost then throws
                ' ArgumentNullException, which is logged there and Nothing is returned.
                GetAccessToken = HttpPost(DataMarketAccessUri, request)

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- getting Box.com Token operation failed." & "|" & ex.Message, False, False)
            End Try
        End Function

        Private Function HttpPost(DatamarketAccessUri As String, requestDetails As String) As AdmAccessToken
            HttpPost = Nothing
            Try
                'Prepare OAuth request

                Dim uri As HttpWebRequest = DirectCast(WebRequest.Create(DatamarketAccessUri), HttpWebRequest)

                uri.ContentType = "application/x-www-form-urlencoded"
                uri.Method = "POST"
                ' Create a byte array of the data we want to send
                Dim bytedata() As Byte = UTF8Encoding.ASCII.GetBytes(requestDetails)

                ' Set the content length in the request headers
                uri.ContentLength = bytedata.Length

                ' Write data
                Using postStream As Stream = uri.GetRequestStream
                    ' The body must be fully written and its stream closed before GetResponse is
                    ' called, since ContentLength promised exactly this many bytes.
                    postStream.Write(bytedata, 0, bytedata.Length)
                End Using

                Using webResponse As WebResponse = uri.GetResponse
                    Dim serializer As DataContractJsonSerializer = New DataContractJsonSerializer(GetType(AdmAccessToken))
                    If Not serializer Is Nothing Then
                        ' The JSON fields of the reply are mapped onto AdmAccessToken through its
                        ' data contract.
                        HttpPost = DirectCast(serializer.ReadObject(webResponse.GetResponseStream()), AdmAccessToken)
                    End If
                    serializer = Nothing
                End Using

            Catch ex As WebException
                Dim message As String = Nothing
                ' Response is Nothing when no HTTP reply arrived, for example on a timeout, so
                ' only ex.Message is logged.
                If Not ex.Response Is Nothing Then
                    Using resp As HttpWebResponse = DirectCast(ex.Response, HttpWebResponse)
                        Using stream As Stream = resp.GetResponseStream
                            ' The server's error body is read so its description appears in the
                            ' log next to the exception text.
                            Using reader As StreamReader = New StreamReader(stream, UTF8Encoding.ASCII)
                                message = reader.ReadToEnd
                                If Not reader Is Nothing Then reader.Close()
                            End Using
                            If Not stream Is Nothing Then stream.Close()
                        End Using
                        If Not resp Is Nothing Then resp.Close()
                    End Using
                End If
                ErrorListMgnt.addError(InfoLabel & "- preparing Box.com Post operation failed: " & message & "|" & ex.Message, False, False)

            Catch ex As Exception
                ErrorListMgnt.addError(InfoLabel & "- preparing Box.com Post operation failed." & "|" & ex.Message, False, False)
            End Try
        End Function

    End Class

#End Region


#End Region

End Module
