Imports System.IO
Imports System.Net

Module FtpMgnt

    Private Const InfoLabel As String = "FTP"

    ' Copy file from FTP source to local destination
    Private Function FTPfileDownload( _
                            ByVal FtpUriFile As String, _
                            ByVal DestinationFile As String, _
                            ByVal FTPlogin As String, _
                            ByVal FTPpassword As String) As Boolean
        Dim functionReturnValue As Boolean = False

        Dim ftpStream As Stream = Nothing
        Dim fileStream As FileStream = Nothing
        Dim reader As StreamReader = Nothing

        Try
            ' Defines FTP Uri
            Dim FTPfile As New Uri(FtpUriFile)
            ' Check FTP Uri
            If FTPfile.Scheme <> Uri.UriSchemeFtp Then
                ' Log the event
                ErrorListMgnt.addError("FTP- FTP file Uri is not valid. Unable to download it.|" & _
                                            "Please check FTP source.", False, False)
                GoTo errorExit
            End If
            ' Defines Disk Uri for destination
            Dim LocalFile As New Uri(DestinationFile)
            ' Check Disk Uri
            If LocalFile.Scheme <> Uri.UriSchemeFile Then
                ' Log the event
                ErrorListMgnt.addError("FTP- FTP local file destination is not valid.|" & _
                                           "Please check it", False, False)
                GoTo errorExit
            End If
            ' Creates ftp request as download
            Dim ftpReq As FtpWebRequest = CType(FtpWebRequest.Create(FTPfile), FtpWebRequest)
            ' A non-empty login is converted to True here. With an empty login no credentials are
            ' set, and a Nothing login throws and is logged by the general handler. No Method is
            ' set, so the request uses the FtpWebRequest default, which is a file download.
            If FTPlogin.Length Then
                Dim ftpCredentials As NetworkCredential = New NetworkCredential(FTPlogin, FTPpassword)
                ftpReq.Credentials = ftpCredentials
            End If
            ' Gets the ftp response
            Dim ftpResp As FtpWebResponse = CType(ftpReq.GetResponse(), FtpWebResponse)
            ftpStream = ftpResp.GetResponseStream()

            ' Creates local file as result of downloading
            fileStream = System.IO.File.Create(LocalFile.LocalPath.ToString())

            ' Read and load 
            Dim buffer As Byte() = New Byte(1024) {}
            ' Read returns 0 only at the end of the stream. Before that it can return fewer bytes
            ' than the buffer holds, so only readCount bytes are written. The buffer is 1025
            ' bytes, because VB array bounds are inclusive.
            While True
                Dim readCount As Integer = ftpStream.Read(buffer, 0, buffer.Length)

                If readCount = 0 Then
                    Exit While
                End If

                fileStream.Write(buffer, 0, readCount)
            End While

            ' Return True
            functionReturnValue = True
        Catch ex As UriFormatException
            ' Log the event
            ErrorListMgnt.addError("FTP- uri formating operation failed.|" & ex.Message, False, False)
            ' GoTo out of a Catch still runs the Finally block before reaching errorExit.
            GoTo errorExit
        Catch ex As Net.WebException
            ' Log the event
            ErrorListMgnt.addError("FTP- ftp access operation failed.|" & ex.Message, False, False)
            GoTo errorExit
        Catch ex As IOException
            ' Log the event
            ErrorListMgnt.addError("FTP- ftp IO operation failed.|" & ex.Message, False, False)
            GoTo errorExit
        Catch ex As Exception
            ' Log the event
            ErrorListMgnt.addError("FTP- ftp file downloading operation failed.|" & ex.Message, False, False)
        Finally
            ' Releases private members
            If Not reader Is Nothing Then reader.Close()
            reader = Nothing

            If Not ftpStream Is Nothing Then ftpStream.Close()
            ftpStream = Nothing

            ' The file is closed on every path, so a transfer that fails partway leaves the bytes
            ' written so far at the destination.
            If Not fileStream Is Nothing Then fileStream.Close()
            fileStream = Nothing
        End Try

' Every early exit lands here, and the result is still False unless the copy loop finished.
errorExit:
        Return functionReturnValue
    End Function


    ' Deletes file from FTP source
    Public Function FTPfileDelete( _
                        ByVal FtpUriFile As String, _
                        ByVal FTPlogin As String, _
                        ByVal FTPpassword As String) As Boolean
        Dim functionReturnValue As Boolean = False

        Try
            ' Defines Ftp Uri
            Dim FTPfile As New Uri(FtpUriFile)
            ' Check FTP Uri
            If FTPfile.Scheme <> Uri.UriSchemeFtp Then
                ' Log the event
                ErrorListMgnt.addError("FTP- FTP file Uri is not valid. Unable to delete it.|" & _
                                            "Please check FTP source.", False, False)
                GoTo errorExit
            End If
            ' Creates ftp request as delete
            Dim ftpReq As FtpWebRequest = CType(FtpWebRequest.Create(FtpUriFile), FtpWebRequest)
            ' DELE is the raw FTP delete command, the same value as
            ' WebRequestMethods.Ftp.DeleteFile.
            ftpReq.Method = "DELE"
            If FTPlogin.Length Then
                Dim ftpCredentials As NetworkCredential = New NetworkCredential(FTPlogin, FTPpassword)
                ftpReq.Credentials = ftpCredentials
            End If
            ' Logs the ftp response
            Dim ftpResp As FtpWebResponse = CType(ftpReq.GetResponse(), FtpWebResponse)
            ' The outcome is written to the event log, not the error list. An error reply from the
            ' server throws WebException before this line, so True means the server accepted the
            ' delete.
            LogEventManagement.WriteTheLog("FTP file deleting result: " & ftpResp.StatusDescription, InfoLabel, False, False, False)
            ftpResp.Close()

            ' Return True
            functionReturnValue = True
        Catch ex As UriFormatException
            ' Log the event
            ErrorListMgnt.addError("FTP- formating uri operation failed.|" & ex.Message, False, False)
        Catch ex As Net.WebException
            ' Log the event
            ErrorListMgnt.addError("FTP- file access operation failed.|" & ex.Message, False, False)
        Catch ex As Exception
            ' Log the event
            ErrorListMgnt.addError("FTP- ftp file deleting operation failed.|" & ex.Message, False, False)
        End Try

errorExit:
        Return functionReturnValue
    End Function


    ' Lists the files of an FTP directory
    Public Function FtpDirectoryContentList( _
                        ByVal FtpUriDirectory As String, _
                        ByVal FTPlogin As String, _
                        ByVal FTPpassword As String) As Array
        ' Stays Nothing on any failure. An empty directory, or one holding only subdirectories,
        ' returns an empty array.
        Dim functionReturnValue As Array = Nothing

        Dim ftpStream As Stream = Nothing
        Dim reader As StreamReader = Nothing

        Try
            ' Defines FTP Uri
            Dim ftpReqUri As New Uri(FtpUriDirectory)
            ' Check FTP Uri
            If ftpReqUri.Scheme <> Uri.UriSchemeFtp Then
                ' Log the event
                ErrorListMgnt.addError("FTP- FTP directory Uri is not valid. Unable to list it.|" & _
                                            "Please check FTP source.", False, False)
                GoTo errorExit
            End If
            ' Creates ftp request as directory listing
            Dim ftpReq As FtpWebRequest = CType(FtpWebRequest.Create(ftpReqUri), FtpWebRequest)
            ' LIST returns full lines with permissions, sizes and names, not bare names.
            ftpReq.Method = "LIST"
            If FTPlogin.Length Then
                Dim ftpCredentials As NetworkCredential = New NetworkCredential(FTPlogin, FTPpassword)
                ftpReq.Credentials = ftpCredentials
            End If
            ' Gets the ftp response, gets file list
            Dim ftpResp As FtpWebResponse = CType(ftpReq.GetResponse(), FtpWebResponse)
            ' The listing is decoded with the system ANSI code page.
            reader = New StreamReader(ftpResp.GetResponseStream, System.Text.Encoding.Default)
            Dim data As String = reader.ReadToEnd()

            ' Prepares result array
            Dim strSeparator() As String = {ControlChars.CrLf, ControlChars.Lf}
            ' Lines are split on CRLF, the line end of the listing, or on a bare LF, and blank
            ' entries are dropped.
            Dim result As String() = data.Split(strSeparator, StringSplitOptions.RemoveEmptyEntries)

            Dim list As New List(Of String)
            Dim count As Integer
            For count = 0 To result.Length - 1
                ' Lines whose permission field starts with "d" are directories and are skipped.
                ' The name is the text after the first eight fields, spaces included, so
                ' "-rw-r--r-- 1 ftp ftp 120 Jan 01 12:00 my notes.txt" gives "my notes.txt".
                If Not result(count).StartsWith("d") Then
                    list.Add(System.Text.RegularExpressions.Regex.Replace(result(count), "^(\S+\s+){8}", ""))
                End If
            Next

            ' Return array
            functionReturnValue = list.ToArray
        Catch ex As UriFormatException
            ' Log the event
            ErrorListMgnt.addError("FTP- formating uri operation failed.|" & ex.Message, False, False)
            GoTo errorExit
        Catch ex As Net.WebException
            ' Log the event
            ErrorListMgnt.addError("FTP- ftp directory access operation failed.|" & ex.Message, False, False)
            GoTo errorExit
        Catch ex As Exception
            ' Log the event
            ErrorListMgnt.addError("FTP- ftp directory content listing operation failed.|" & ex.Message, False, False)
        Finally
            If Not ftpStream Is Nothing Then ftpStream.Close()
            ftpStream = Nothing
            If Not reader Is Nothing Then reader.Close()
            reader = Nothing
        End Try

errorExit:
        Return functionReturnValue
    End Function

End Module
