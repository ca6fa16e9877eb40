Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports LibraryGlobal
Imports Xunit

' LibraryGlobal's calls for other programs: mail, upload, encryption and hashes, against local servers.
Partial Public Class LibraryCallsTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the system temp path, named with a fresh GUID,
    ''' so files such as prefs.xml or smtp.py never clash between tests; xUnit builds a new instance
    ''' for every test, and Dispose removes the folder with everything in it.
    ''' </summary>
    Private ReadOnly tmp As String = Path.Combine(Path.GetTempPath(), "libcalls-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(tmp)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Several tests start the preferences on a prefs.xml inside the folder, so the preferences
        ' are stopped first, before that folder and its file are deleted.
        PreferencesMgnt.StopPreferences()
        Directory.Delete(tmp, True)
    End Sub

    ''' <summary>
    ''' The file is written only when content is given. With no content the function just names a
    ''' path in the folder, for files that a call under test is to create (crypted.bin) or that must
    ''' not exist (missing.txt).
    ''' </summary>
    Private Function TempFile(name As String, Optional content As String = Nothing) As String
        Dim f As String = Path.Combine(tmp, name)
        If content IsNot Nothing Then File.WriteAllText(f, content)
        Return f
    End Function

    Private Shared Function FreePort() As Integer
        ' Binding to port 0 lets the system choose an unused loopback port. The listener is
        ' stopped at once, so the port comes back with nothing listening on it. That serves both
        ' to start a server there and to get a port where a connection is refused.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ' ToolStrip items are not in the Controls tree.
    Private Shared Function FindItem(f As Form, name As String) As ToolStripItem
        ' Find searches all nested controls, and the loop returns on its first ToolStrip. If no
        ' strip has that name the function gives Nothing, and the keyed Items lookup also gives
        ' Nothing for an unknown item name.
        For Each strip As ToolStrip In f.Controls.Find("ToolStrip1", True).OfType(Of ToolStrip)()
            Return strip.Items(name)
        Next
        Return Nothing
    End Function

    ' Debian's aiosmtpd on 127.0.0.1, with a handler printing each message's subject and text body.
    Private NotInheritable Class LocalSmtp
        Implements IDisposable
        ''' <summary>
        ''' The port is picked when the object is built and is passed to the script as its only
        ''' argument.
        ''' </summary>
        Public ReadOnly Port As Integer = FreePort()
        Private ReadOnly server As Process
        ''' <summary>
        ''' The process's output thread fills this queue and NextLine drains it, so the test thread
        ''' can wait for lines with a timeout.
        ''' </summary>
        Private ReadOnly lines As New Concurrent.BlockingCollection(Of String)

        ''' <summary>
        ''' The handler prints two lines for each message: the subject, then the plain body with
        ''' carriage returns removed and line breaks turned into '|', so a multi-line body arrives
        ''' as one stdout line. The script then blocks reading stdin, and closing stdin lets it stop
        ''' the controller and exit.
        ''' </summary>
        Private Const Script As String =
"import sys, email, email.policy
from aiosmtpd.controller import Controller
class H:
    async def handle_DATA(self, server, session, envelope):
        m = email.message_from_bytes(envelope.content, policy=email.policy.default)
        b = m.get_body(preferencelist=('plain',))
        print('SUBJECT:' + str(m['subject']))
        print('BODY:' + (b.get_content() if b else '').strip().replace('\r', '').replace('\n', '|'), flush=True)
        return '250 OK'
c = Controller(H(), hostname='127.0.0.1', port=int(sys.argv[1]))
c.start()
print('READY', flush=True)
sys.stdin.read()
c.stop()
"

        Public Sub New(dir As String)
            Dim py As String = Path.Combine(dir, "smtp.py")
            File.WriteAllText(py, Script)
            ' The fixed interpreter path is used when it exists; otherwise python3 is looked up on
            ' the PATH. The script path is quoted so a temp folder with spaces still works.
            Dim info As New ProcessStartInfo(If(File.Exists("/usr/bin/python3"), "/usr/bin/python3", "python3"), $"""{py}"" {Port}") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardInput = True}
            server = Process.Start(info)
            ' The handler is attached before reading starts, so no early line is lost. The Nothing
            ' that marks the end of the stream is not queued.
            AddHandler server.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then lines.Add(e.Data)
            server.BeginOutputReadLine()
            ' Waiting for READY makes sure the controller is listening before any test connects.
            Assert.Equal("READY", NextLine())
        End Sub

        Public Function NextLine() As String
            Dim line As String = Nothing
            ' Each line is awaited for at most 15 seconds, so a dead server fails the test instead
            ' of hanging it.
            Assert.True(lines.TryTake(line, 15000), "no answer from the local SMTP server")
            Return line
        End Function

        ' Subject and body of the next message received.
        Public Function Received() As Tuple(Of String, String)
            ' Arguments are evaluated left to right, so the first line taken is the subject and
            ' the second the body, matching the script's print order.
            Return Tuple.Create(NextLine(), NextLine())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Closing stdin ends the script's read and so stops its controller. The process then
            ' gets five seconds to exit before it is killed.
            server.StandardInput.Close()
            If Not server.WaitForExit(5000) Then server.Kill()
            server.Dispose()
        End Sub
    End Class

#Region "Mail"

    ' The send dialog: the user gives port, SSL and timeout; the mail reaches the server.
    Private Shared Sub SendFromDialog(d As Form, port As Integer)
        ' Port and timeout sit in the dialog's ToolStrip, so they are reached with FindItem, while
        ' the check box and the button are found among the controls. SSL is off because the local
        ' server speaks plain SMTP.
        FindItem(d, "TextPort").Text = port.ToString()
        FindItem(d, "TextTimeOut").Text = "10"
        Find(Of CheckBox)(d, "CheckSSL").Checked = False
        Find(Of Button)(d, "OK_Button").PerformClick()
    End Sub

    ' The settings come back from the preferences at the next call, the password kept encrypted.
    <Fact>
    Public Sub MailSettingsAreKeptWithThePasswordEncrypted()
        ' The preferences file is new for each run, so the first call starts with nothing stored.
        PreferencesMgnt.StartPreferences(TempFile("prefs.xml"))
        Using smtp As New LocalSmtp(tmp)
            Using Answers(Sub(d) SendFromDialog(d, smtp.Port))
                Assert.True(EmailMgnt.DisplaySendMail("127.0.0.1", "user", "s3cret!", "from@example.com", "to@example.com", "First", "One"))
            End Using
            Assert.Equal(Tuple.Create("SUBJECT:First", "BODY:One"), smtp.Received())

            ' The raw stored value is read from the mail section. It must not be the password
            ' itself, yet GenericUnCrypt with its default key must give the password back.
            Dim stored As String = PreferencesMgnt.GetPreferences("TextPassword", "", EmailMgnt.XmlEmail)
            Assert.NotEqual("s3cret!", stored)
            Assert.Equal("s3cret!", CryptMgt.GenericUnCrypt(stored))

            Dim shown As String() = Nothing
            ' The second call passes only the message. The values shown are captured from inside
            ' the dialog before OK is clicked, and they must be the server, port, decrypted
            ' password and recipient kept from the first call.
            Using Answers(Sub(d)
                              shown = {Find(Of TextBox)(d, "TextSMTP").Text, FindItem(d, "TextPort").Text, Find(Of TextBox)(d, "TextPassword").Text, Find(Of TextBox)(d, "TextTo").Text}
                              Find(Of Button)(d, "OK_Button").PerformClick()
                          End Sub)
                Assert.True(EmailMgnt.DisplaySendMail(theMessage:="Two"))
            End Using
            Assert.Equal({"127.0.0.1", smtp.Port.ToString(), "s3cret!", "to@example.com"}, shown)
            ' The subject is also kept from the first call, while the body is the new one.
            Assert.Equal(Tuple.Create("SUBJECT:First", "BODY:Two"), smtp.Received())
        End Using
    End Sub

    <Fact>
    Public Sub MailCancelledOrServerDownSendsNothing()
        PreferencesMgnt.StartPreferences(TempFile("prefs.xml"))
        ' Captions of the message boxes shown, closed as they come.
        Dim messages As New List(Of String)
        Dim noted As Action(Of Form) = Sub(box)
                                           messages.Add(box.Text)
                                           box.Close()
                                       End Sub
        ' The second answer would record any form shown after the dialog is cancelled. The empty
        ' list checked below shows that cancelling brings up no message box.
        Using Answers(Sub(d) Find(Of Button)(d, "Cancel_Button").PerformClick(), noted)
            Assert.False(EmailMgnt.DisplaySendMail("127.0.0.1", "user", "pw", "from@example.com", "to@example.com", "S", "M"))
        End Using
        ' A cancelled dialog leaves the server address out of the preferences.
        Assert.NotEqual("127.0.0.1", PreferencesMgnt.GetPreferences("TextSMTP", "", EmailMgnt.XmlEmail))
        Assert.Empty(messages)
        ' Nobody listening, then a bad sender: each ends in the library's error box.
        Using Answers(noted, noted)
            Assert.False(EmailMgnt.SendMailSMTP("127.0.0.1", "user", "pw", "from@example.com", "to@example.com", "S", "M", Nothing, False, FreePort(), 5))
            Assert.False(EmailMgnt.SendMailSMTP("127.0.0.1", "user", "pw", "not an address", "to@example.com", "S", "M", Nothing, False, FreePort(), 5))
        End Using
        ' Both failures show a box captioned ErrorMgnt, and no other box appears.
        Assert.Equal({"ErrorMgnt", "ErrorMgnt"}, messages)
    End Sub

    <Fact>
    Public Sub PlainSmtpConversationDeliversTheMail()
        Using smtp As New LocalSmtp(tmp)
            ' The port goes to the constructor, and the addresses are given with their angle
            ' brackets. The content has a line holding only a dot and a line that starts with one.
            Dim client As New SMTPMgnt.ClasseSMTP(smtp.Port) With {.ServerSMTP = "127.0.0.1", .MailFrom = "<from@example.com>",
                .MailTo = "<to@example.com>", .Subject = "Plain SMTP", .Content = "Note: overtime approved" & vbCrLf & "." & vbCrLf & ".by HR"}
            ' Received below waits for the server's two lines, so the check holds even if delivery
            ' ends after SendMail returns.
            client.SendMail()
            ' A first line that looks like a header stays in the body, and lines that start with a
            ' dot do not end it.
            Assert.Equal(Tuple.Create("SUBJECT:Plain SMTP", "BODY:Note: overtime approved|.|.by HR"), smtp.Received())
        End Using
    End Sub

    ' A scripted server on a local port: each write goes out as given, and after one that ends a line
    ' the client's next command is read; the client's answer to the last write is returned.
    Private Shared Function ScriptedSmtp(replies As String(), lastWrite As String) As String
        ' Port 0 again gives a free port. This listener stays open, so the client's connection
        ' waits in its backlog until it is accepted.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim client As New SMTPMgnt.ClasseSMTP(CType(listener.LocalEndpoint, IPEndPoint).Port) With {.ServerSMTP = "127.0.0.1", .MailFrom = "<from@example.com>", .MailTo = "<nobody@example.com>", .Subject = "Hours"}
        ' SendMail runs before the connection is accepted and before the banner is written. This
        ' helper therefore relies on SendMail returning while the SMTP conversation carries on
        ' after it.
        client.SendMail()
        Try
            Using conn = listener.AcceptTcpClient(), reader As New StreamReader(conn.GetStream()), writer As New StreamWriter(conn.GetStream()) With {.AutoFlush = True}
                ' With a receive timeout, a ReadLine waiting for a command the client never sends
                ' throws after five seconds instead of hanging.
                conn.ReceiveTimeout = 5000
                For Each reply In replies
                    writer.Write(reply)
                    ' A reply that ends in CRLF is complete, so the client's next command is read
                    ' and dropped. A reply cut off mid-line is followed by a 300 ms pause, so its
                    ' remainder reaches the client in a separate read.
                    If reply.EndsWith(vbCrLf) Then reader.ReadLine() Else Threading.Thread.Sleep(300)
                Next
                writer.Write(lastWrite)
                ' The line the client sends after the last write is the value the test checks.
                Dim answer As String = reader.ReadLine()
                writer.Write("221 bye" & vbCrLf)
                Return answer
            End Using
        Finally
            ' Stopping the listener in Finally frees the port even when an assertion or a timeout
            ' throws.
            listener.Stop()
        End Try
    End Function

    ' A step the server refuses ends the session with QUIT instead of waiting for a reply.
    <Fact>
    Public Sub RefusedSmtpStepEndsWithQuit()
        ' Trace: 220 is answered with the greeting command, 250 hello with the sender command, and
        ' 250 sender ok with the recipient command. The 550 that refuses the recipient must then
        ' bring QUIT.
        Assert.Equal("QUIT", ScriptedSmtp({"220 ready" & vbCrLf, "250 hello" & vbCrLf, "250 sender ok" & vbCrLf}, "550 no such user" & vbCrLf))
    End Sub

    ' An EHLO reply that comes in two reads, the second starting inside a line, is answered once,
    ' when its last line has come.
    <Fact>
    Public Sub SmtpReplySplitOverReadsIsAnsweredWhenWhole()
        ' Trace: after 220 the greeting is read. The partial "250-hello" plus "25" gets a pause
        ' and no read. "0 help" completes the two-line reply, and one command is read. The sender
        ' and recipient replies each take one more read, and 354 then brings the first message
        ' line, the subject header. Had the split reply been answered twice, every read would
        ' shift by one and the last line would not be the header.
        Assert.Equal("SUBJECT: Hours", ScriptedSmtp({"220 ready" & vbCrLf, "250-hello" & vbCrLf & "25", "0 help" & vbCrLf, "250 sender ok" & vbCrLf, "250 recipient ok" & vbCrLf}, "354 go on" & vbCrLf))
    End Sub

    <Fact>
    Public Sub IsEmailChecksTheWholeAddress()
        ' A local part with a dot and a plus tag, and a domain with several labels, are accepted.
        Assert.True(EmailMgnt.IsEmail("first.last+tag@mail.example.com"))
        ' A domain without a dot is rejected.
        Assert.False(EmailMgnt.IsEmail("user@localhost"))
        Assert.False(EmailMgnt.IsEmail("two words@example.com"))
        ' Text after a valid address makes the check fail, so the whole string must match, not
        ' just a part of it.
        Assert.False(EmailMgnt.IsEmail("user@example.com trailing"))
    End Sub

#End Region

#Region "Upload"

    <Fact>
    Public Sub SamplePostUploadsTheFileToTheServer()
        Dim port As Integer = FreePort()
        ' The file is written with known text so the multipart body can be searched for it.
        Dim upload As String = TempFile("report.txt", "uploaded content")
        Dim received As New List(Of String)
        Using listener As New HttpListener()
            listener.Prefixes.Add($"http://127.0.0.1:{port}/")
            listener.Start()
            Dim serve = Threading.Tasks.Task.Run(
                Sub()
                    ' Exactly two requests are served: the upload checked in received(0) and the
                    ' following GET in received(1). GetContext blocks until each one arrives.
                    For i As Integer = 1 To 2
                        Dim ctx As HttpListenerContext = listener.GetContext()
                        Using r As New StreamReader(ctx.Request.InputStream)
                            ' Each request is recorded as its method, content type and user query
                            ' value on one line, then a line feed, then the raw body. The check
                            ' for "user=ann" followed by a line feed below therefore tests the
                            ' whole query value.
                            received.Add(ctx.Request.HttpMethod & " " & ctx.Request.ContentType & " user=" & ctx.Request.QueryString("user") & vbLf & r.ReadToEnd())
                        End Using
                        Dim answer As Byte() = Text.Encoding.ASCII.GetBytes("ok")
                        ctx.Response.OutputStream.Write(answer, 0, answer.Length)
                        ctx.Response.Close()
                    Next
                End Sub)
            Assert.True(HttpGetPostMgnt.SamplePost($"http://127.0.0.1:{port}/upload", upload, "ann", "pw"))
            ' Waiting for the task means both requests are recorded before the list is read. The
            ' test fails if the second request never comes.
            Assert.True(serve.Wait(5000))
        End Using
        Assert.StartsWith("POST multipart/form-data; boundary=", received(0))
        Assert.Contains("user=ann" & vbLf, received(0))
        Assert.Contains("filename=""report.txt""", received(0))
        Assert.Contains("uploaded content", received(0))
        Assert.StartsWith("GET", received(1))
        ' With nothing listening on the port, the upload reports failure instead of throwing.
        Assert.False(HttpGetPostMgnt.SamplePost($"http://127.0.0.1:{FreePort()}/upload", upload, "ann", "pw"))
    End Sub

    ' A scripted FTP server on a local port lists a folder and a file: the folder is left out and
    ' the file name keeps its space.
    <Fact>
    Public Sub FtpListingGivesTheFileNames()
        ' One listener takes the control connection, and the other takes the passive data
        ' connection whose port is announced in the PASV reply.
        Dim control As New TcpListener(IPAddress.Loopback, 0), data As New TcpListener(IPAddress.Loopback, 0)
        control.Start() : data.Start()
        Dim dataPort As Integer = CType(data.LocalEndpoint, IPEndPoint).Port
        Threading.Tasks.Task.Run(
            Sub()
                Using conn = control.AcceptTcpClient(), reader As New StreamReader(conn.GetStream()), writer As New StreamWriter(conn.GetStream()) With {.AutoFlush = True}
                    conn.ReceiveTimeout = 10000
                    writer.Write("220 ready" & vbCrLf)
                    Do
                        ' Commands are dispatched on their first word. At end of stream ReadLine
                        ' gives Nothing, and so does the whole expression, which ends the loop. VB
                        ' compares Nothing equal to an empty string, so an empty line ends it too.
                        Select Case reader.ReadLine()?.Split(" "c)(0)
                            Case Nothing : Exit Do
                            Case "USER" : writer.Write("331 password" & vbCrLf)
                            Case "PASS" : writer.Write("230 in" & vbCrLf)
                            Case "PWD" : writer.Write("257 ""/""" & vbCrLf)
                            ' The port is sent as two bytes, high then low. For example, port
                            ' 50000 gives 195 and 80, since 195 × 256 + 80 = 50000.
                            Case "PASV" : writer.Write($"227 passive (127,0,0,1,{dataPort \ 256},{dataPort Mod 256})" & vbCrLf)
                            Case "LIST"
                                writer.Write("150 listing" & vbCrLf)
                                ' The data connection is accepted only after the 150 reply.
                                ' Disposing the writer closes it, which marks the end of the
                                ' listing before 226 is sent.
                                Using d = data.AcceptTcpClient(), w As New StreamWriter(d.GetStream())
                                    ' The listing has two Unix-style entries: a directory and a
                                    ' file, each with a space in its name.
                                    w.Write("drwxr-xr-x 2 ftp ftp 4096 Jan 01 12:00 old reports" & vbCrLf & "-rw-r--r-- 1 ftp ftp 120 Jan 01 12:00 my notes.txt" & vbCrLf)
                                End Using
                                writer.Write("226 done" & vbCrLf)
                            ' Any other command gets a plain 200, so the client is never left
                            ' waiting.
                            Case Else : writer.Write("200 ok" & vbCrLf)
                        End Select
                    Loop
                End Using
            End Sub)
        Try
            ' The directory entry must be dropped, and the file's name must be kept whole, space
            ' included.
            Assert.Equal({"my notes.txt"}, CType(FtpMgnt.FtpDirectoryContentList($"ftp://127.0.0.1:{CType(control.LocalEndpoint, IPEndPoint).Port}/", "ann", "pw"), String()))
        Finally
            ' Stopping both listeners in Finally frees their ports whatever the outcome.
            control.Stop() : data.Stop()
        End Try
    End Sub

#End Region

#Region "Encryption and hashes"

    <Fact>
    Public Sub AesDecryptsStringsAndFilesToTheOriginal()
        Dim aes As New CryptMgt.AEScryptData("my key")
        Dim crypted As String = aes.CryptString("Account 42; hours=7.5")
        Assert.NotEqual("Account 42; hours=7.5", crypted)
        ' A fresh instance with the same key decrypts the text, so only the key is needed, not any
        ' state kept by the instance that encrypted it.
        Assert.Equal("Account 42; hours=7.5", New CryptMgt.AEScryptData("my key").UncryptString(crypted))
        ' Accented letters, a dash and the euro sign come back intact through encryption and
        ' decryption.
        Assert.Equal("Café Zoë – 5 €", aes.UncryptString(aes.CryptString("Café Zoë – 5 €")))

        Dim original As String = TempFile("plain.xml", "<Root><Item>value</Item></Root>")
        ' crypted.bin is only named here; CryptFile creates it.
        Assert.True(aes.CryptFile(original, TempFile("crypted.bin")))
        Assert.NotEqual(File.ReadAllBytes(original), File.ReadAllBytes(TempFile("crypted.bin")))
        Assert.True(aes.UncryptFile(TempFile("crypted.bin"), TempFile("back.xml")))
        ' The round trip through the file methods gives back the exact bytes.
        Assert.Equal(File.ReadAllBytes(original), File.ReadAllBytes(TempFile("back.xml")))
    End Sub

    <Fact>
    Public Sub OtherKeysDoNotGiveTheOriginalBack()
        Dim crypted As String = CryptMgt.GenericCrypt("secret text", "key one")
        Assert.Equal("secret text", CryptMgt.GenericUnCrypt(crypted, "key one"))
        ' With the wrong key the call still returns a string, and that string must differ from the
        ' original.
        Assert.NotEqual("secret text", CryptMgt.GenericUnCrypt(crypted, "key two"))
        ' Without a key both sides use the same default key (the product name).
        Assert.Equal("secret text", CryptMgt.GenericUnCrypt(CryptMgt.GenericCrypt("secret text")))
        ' An empty input gives an empty result.
        Assert.Equal("", CryptMgt.GenericCrypt(""))

        Dim des As New CryptMgt.TripleDEScryptData("des key")
        Dim desCrypted As String = des.EncryptData("Ünïcode text")
        ' Triple DES works the same way: a new instance with the same key decrypts the text.
        Assert.Equal("Ünïcode text", New CryptMgt.TripleDEScryptData("des key").DecryptData(desCrypted))
        ' An instance built with another key does not give the original text back.
        Assert.NotEqual("Ünïcode text", New CryptMgt.TripleDEScryptData("other key").DecryptData(desCrypted))
    End Sub

    <Fact>
    Public Sub FileHashesMatchTheStandardValues()
        ' File.WriteAllText writes UTF-8 without a byte order mark, so the file holds just the
        ' three bytes of "abc" and the digests are those of that string.
        Dim f As String = TempFile("abc.txt", "abc")
        ' Digests are expected in uppercase hexadecimal without separators.
        Assert.Equal("900150983CD24FB0D6963F7D28E17F72", CryptMgt.GetHashFileMD5(f))
        Assert.Equal("A9993E364706816ABA3E25717850C26C9CD0D89D", CryptMgt.GetHashFileSHA1(f))
        Assert.Equal("DDAF35A193617ABACC417349AE20413112E6FA4E89A97EA20A9EEEE64B55D39A2192992A274FC1A836BA3C23A3FEEBBD454D4423643CE80E2A9AC94FA54CA49F", CryptMgt.GetHashFileSHA512(f))
        ' A missing file gives Nothing rather than an exception.
        Assert.Null(CryptMgt.GetHashFileMD5(TempFile("missing.txt")))
    End Sub

    <Fact>
    Public Sub PasswordsAndPseudonymsHaveTheAskedShape()
        ' The password has six letters and four digits. The two counts plus the total length of 10
        ' show that nothing else is added.
        Dim pw As String = CryptMgt.GetPassword(6, 4)
        Assert.Equal(10, pw.Length)
        Assert.Equal(4, pw.Count(Function(c) Char.IsDigit(c)))
        Assert.Equal(6, pw.Count(Function(c) Char.IsLetter(c)))
        ' Asking for no characters at all gives Nothing, not an empty string.
        Assert.Null(CryptMgt.GetPassword(0, 0))

        ' A capital consonant, one consonant-vowel pair a syllable, a closing consonant.
        Assert.Matches("^[BCDFGHJKLMNPQRSTVWXZ]([bcdfghjklmnpqrstvwxz][aeiouy]){3}[bcdfghjklmnpqrstvwxz]$", CryptMgt.GetPseudonyme(3))
        ' Each call seeds the generator from the clock, so the same starting sequence, as in every
        ' fresh process, does not give the same pseudonym again.
        VBMath.Rnd(-1)
        Dim first As String = CryptMgt.GetPseudonyme(3)
        ' The pause lets the clock move on, so the second seed differs from the first.
        Threading.Thread.Sleep(50)
        VBMath.Rnd(-1)
        Assert.NotEqual(first, CryptMgt.GetPseudonyme(3))
    End Sub

#End Region

End Class
