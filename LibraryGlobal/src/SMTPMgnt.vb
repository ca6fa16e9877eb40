Imports System.Security.Cryptography
Imports System.Net   
Imports System.Net.Sockets
Imports System.Text
Imports System.IO
Imports System.Threading

Imports Microsoft.Win32
Imports System.Web



Public Module SMTPMgnt

    Private Const InfoLabel As String = "SMTP"


    Public Class ClasseSMTP
        Inherits LogEventManagement.ClassLogIt

        Private _socketCommand As Socket
        Private _etape As Integer

        Private _serverSMTP As String
        Private _port As Integer
        Private _mailFrom As String
        Private _mailTo As String
        Private _subject As String
        Private _content As String

        Public Event OnSendCommand(ByVal message As String)
        Public Event OnSendCommandError(ByVal message As String)
        Public Event OnReceiveMessage(ByVal message As String)
        Public Event OnReceiveMessageError(ByVal message As String)

        Public Property ServerSMTP As String
            Set(value As String)
                _serverSMTP = value
            End Set
            Get
                Return _serverSMTP
            End Get
        End Property

        Public ReadOnly Property Port As Integer
            Get
                Return _port
            End Get
        End Property

        Public Property MailFrom As String
            Set(value As String)
                _mailFrom = value
            End Set
            Get
                Return _mailFrom
            End Get
        End Property

        Public Property MailTo As String
            Set(value As String)
                _mailTo = value
            End Set
            Get
                Return _mailTo
            End Get
        End Property

        Public Property Subject As String
            Set(value As String)
                _subject = value
            End Set
            Get
                Return _subject
            End Get
        End Property

        Public Property Content As String
            Set(value As String)
                _content = value
            End Set
            Get
                Return _content
            End Get
        End Property


        ''' <summary>
        ''' The port can only be set here, and it defaults to 25.
        ''' </summary>
        Public Sub New(Optional ByVal thePort As Integer = 25)
            Try
                _socketCommand = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

                _port = thePort

            Catch ex As Exception
                ' Errors here go to the log with the SMTP label and are not thrown.
                addError(InfoLabel & "- newing object: " & thePort & "|" & ex.Message, False, False)
            End Try

        End Sub

        Public Sub SendMail()
            ConnectToServer()
        End Sub

        Private Sub ConnectToServer()
            Try
                ' A new socket is made on every send, replacing the one from the constructor.
                _socketCommand = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                ' Step 1 makes the 220 greeting trigger EHLO.
                _etape = 1

                RaiseEvent OnSendCommand("> Asking for connection")
                ' Only the first resolved IPv4 address is tried, as the socket is an IPv4 one.
                _socketCommand.Connect(New IPEndPoint(Array.Find(Dns.GetHostEntry(_serverSMTP).AddressList, Function(a) a.AddressFamily = AddressFamily.InterNetwork), _port))

                ' Connection errors are reported through OnSendCommandError, never thrown. Once
                ' connected, the rest of the exchange runs on this thread, so SendMail returns
                ' before the mail is sent.
                Dim oRecupMesg As New Thread(AddressOf ReceiveCommandResponse)
                oRecupMesg.Start()
            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try

        End Sub


        Private Sub SendEHLO()
            Try
                ' _etape is set before Send so the receiving thread already sees the new step when
                ' the reply comes back.
                _etape = 2
                RaiseEvent OnSendCommand("> EHLO " & Dns.GetHostName)
                ' Encoding.ASCII turns any non-ASCII character into '?', in commands, addresses,
                ' subject and content alike.
                _socketCommand.Send(Encoding.ASCII.GetBytes("EHLO" & Convert.ToChar(32) & Dns.GetHostName() & Convert.ToChar(13) & Convert.ToChar(10)))

            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub SendMAILFROM()
            Try
                _etape = 3
                RaiseEvent OnSendCommand("> MAIL FROM: " & _mailFrom)
                _socketCommand.Send(Encoding.ASCII.GetBytes("MAIL FROM:" & Convert.ToChar(32) & _mailFrom & Convert.ToChar(13) & Convert.ToChar(10)))
            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub SendMAILTO()
            Try
                _etape = 4
                RaiseEvent OnSendCommand("> RCPT TO: " & _mailTo)
                _socketCommand.Send(Encoding.ASCII.GetBytes("RCPT TO:" & Convert.ToChar(32) & _mailTo & Convert.ToChar(13) & Convert.ToChar(10)))
            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub SendDATA()
            Try
                _etape = 5
                RaiseEvent OnSendCommand("> DATA")
                _socketCommand.Send(Encoding.ASCII.GetBytes("DATA" & Convert.ToChar(13) & Convert.ToChar(10)))
            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub SendSubjectAndContent()
            Try
                _etape = 6

                RaiseEvent OnSendCommand("> SUBJECT : " & _subject)
                _socketCommand.Send(Encoding.ASCII.GetBytes("SUBJECT:" & Convert.ToChar(32) & _subject & Convert.ToChar(13) & Convert.ToChar(10) & Convert.ToChar(13) & Convert.ToChar(10)))

                RaiseEvent OnSendCommand("> content : " & _content)
                ' A line that starts with a dot gets a second one, so that no line of the content
                ' ends the DATA input; the server drops it again.
                _socketCommand.Send(Encoding.ASCII.GetBytes(RegularExpressions.Regex.Replace(_content, "(?m)^\.", "..") & Convert.ToChar(13) & Convert.ToChar(10)))

                RaiseEvent OnSendCommand("> .")
                ' The leading CRLF puts the dot on a line of its own, which ends the DATA input.
                _socketCommand.Send(Encoding.ASCII.GetBytes(Convert.ToChar(13) & Convert.ToChar(10) & "." & Convert.ToChar(13) & Convert.ToChar(10)))
            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub Sendquit()
            Try
                _etape = 7
                RaiseEvent OnSendCommand("> QUIT")
                _socketCommand.Send(Encoding.ASCII.GetBytes("QUIT" & Convert.ToChar(13) & Convert.ToChar(10)))
            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' Runs on its own thread, so every OnReceive and OnSend event raised from here fires off
        ''' the UI thread and Windows Forms handlers must marshal. The loop ends only when the
        ''' server closes the connection, the connection fails, or the server answers 221 after QUIT.
        ''' </summary>
        Private Sub ReceiveCommandResponse()
            Dim nCode As Integer
            ' The reads of a reply that is not complete yet.
            Dim pending As String = Nothing

            While True
                Try

                    ' Upper bound 1024 gives 1025 bytes, so a longer reply is split over several
                    ' reads.
                    Dim tabByte(1024) As Byte
                    Dim retReception As Integer
                    retReception = _socketCommand.Receive(tabByte)

                    If retReception = 0 Then
                        Exit While
                    End If

                    Dim message As String
                    Dim i As Integer

                    message = Nothing
                    ' Each byte becomes the char with the same code, from 0 to 255, with no
                    ' decoding.
                    For i = 0 To retReception - 1
                        message &= Convert.ToChar(tabByte(i)).ToString
                    Next

                    ' A reply is complete once its last line has ended and has no "-" after the
                    ' code (a "250-" line has more lines after it); until then the reads are
                    ' joined and nothing is answered.
                    pending &= message
                    Dim lastReply As String = pending.TrimEnd(ControlChars.Cr, ControlChars.Lf)
                    lastReply = lastReply.Substring(lastReply.LastIndexOf(ControlChars.Lf) + 1)
                    If Not pending.EndsWith(ControlChars.Lf) OrElse (lastReply.Length > 3 AndAlso lastReply(3) = "-"c) Then Continue While
                    message = pending
                    pending = Nothing

                    ' Replies that arrive together are answered by the last one, the reply to the
                    ' latest command; its code is in its first three characters. A reply shorter
                    ' than 3 characters or a non-numeric start throws, is reported, and the loop
                    ' keeps reading.
                    nCode = lastReply.Substring(0, 3)
                    RaiseEvent OnReceiveMessage("< " & message)
                    Select Case nCode
                        Case 220 ' welcome
                            If _etape = 1 Then
                                SendEHLO()
                            End If
                        Case 221 ' bye
                            If _etape = 7 Then
                                Exit While
                            End If
                        Case 250 ' requested mail action ok, continuing
                            Select Case _etape
                                Case 2
                                    SendMAILFROM()
                                Case 3
                                    SendMAILTO()
                                Case 4
                                    SendDATA()
                                ' A 250 after DATA is ignored; the next step waits for the 354
                                ' reply.
                                Case 5
                                Case 6
                                    Sendquit()
                                Case Else
                                    ' nothing
                            End Select
                        Case 354 ' start mail input, end with <CRLF>.<CRLF>
                            If _etape = 5 Then
                                SendSubjectAndContent()
                            End If
                        ' On an error reply (4xx or 5xx) the session is ended with QUIT instead of
                        ' going on.
                        Case 400 To 599 ' error
                            Sendquit()
                    End Select

                Catch ex As Exception
                    RaiseEvent OnReceiveMessageError(">< " & ex.Message)
                    ' A reset or aborted connection throws on every Receive, so it ends the loop.
                    If TypeOf ex Is SocketException Then Exit While
                End Try

            End While
        End Sub

    End Class

End Module
