' Runs two small loopback mail servers for the tests. Each server binds its fixed port, accepts
' connections on a background thread and serves each connection on a thread-pool thread. Every
' session is a line-based exchange over Latin-1 reader and writer objects. SMTP sessions store
' each message in Inbox under a shared counter, so the file names sort in arrival order, and
' Received drains them. POP3 sessions serve the files of Mailbox as they stood at connect time and
' record each good login in Logins, and Dispose closes both sockets, which ends their accept
' loops.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Test mail servers on 127.0.0.1 (the program has no port settings): SMTP on port 25 keeps each
''' message it receives as a file in Inbox, headed by an X-Envelope-To line; POP3 on port 110 serves
''' the files of Mailbox to User/Password (USER/PASS or AUTH PLAIN). A port another test run holds
''' is waited for.
''' </summary>
Public Class MailServers
    Implements IDisposable

    Public ReadOnly Inbox As String = NewFolder()
    Public ReadOnly Mailbox As String = NewFolder()
    Public ReadOnly Logins As New List(Of String)
    Public Const User As String = "mars", Password As String = "mars"
    ''' <summary>
    ''' Latin-1 maps every byte to a single character, so message bytes pass through reading and
    ''' writing unchanged.
    ''' </summary>
    Private ReadOnly oLatin1 As Encoding = Encoding.GetEncoding(28591)
    Private oSmtp, oPop As Socket
    ''' <summary>
    ''' The counter for Inbox file names is shared by concurrent SMTP sessions and raised with
    ''' Interlocked.
    ''' </summary>
    Private nCount As Integer

    Public Sub New()
        oSmtp = Listen(25, AddressOf Smtp)
        oPop = Listen(110, AddressOf Pop3)
    End Sub

    ''' <summary>The messages received since the last call, oldest first.</summary>
    Public Function Received() As String()
        ' The names are zero-padded counters, so sorting them gives arrival order: 000002.eml
        ' comes before 000010.eml.
        Dim sFiles = Directory.GetFiles(Inbox).OrderBy(Function(s) s).ToArray()
        Received = sFiles.Select(Function(s) File.ReadAllText(s, oLatin1)).ToArray()
        ' The files that were read are deleted, so the next call returns only messages that
        ' arrived later.
        Array.ForEach(sFiles, AddressOf File.Delete)
    End Function

    ''' <summary>While True, port 25 stays bound but does not listen, so connections are refused.</summary>
    Public WriteOnly Property RefuseSmtp As Boolean
        Set(value As Boolean)
            ' The old socket is closed first so the port can be bound again. When refusing, a
            ' socket that is bound but never listens holds the port.
            oSmtp.Close()
            oSmtp = If(value, Bind(25), Listen(25, AddressOf Smtp))
        End Set
    End Property

    Private Shared Function NewFolder() As String
        NewFolder = Path.Combine(Path.GetTempPath(), "mars-mail-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(NewFolder)
    End Function

    Private Shared Function Bind(nPort As Integer) As Socket
        ' Binding is retried once a second, for up to 300 tries, while another run holds the port.
        ' The exception from the 300th failure is not caught and propagates.
        For i = 1 To 300
            Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            ' ReuseAddress lets the port be bound again while connections from an earlier socket
            ' still linger on it.
            oSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            Try
                oSocket.Bind(New IPEndPoint(IPAddress.Loopback, nPort))
                Return oSocket
            Catch ex As SocketException When i < 300
                oSocket.Close()
                Thread.Sleep(1000)
            End Try
        Next
        Return Nothing
    End Function

    Private Function Listen(nPort As Integer, oSession As Action(Of StreamReader, StreamWriter)) As Socket
        Dim oSocket As Socket = Bind(nPort)

        oSocket.Listen(10)
        Call New Thread(Sub()
                            Try
                                Do
                                    ' Accept throws once Dispose or RefuseSmtp closes the socket,
                                    ' and that ends this loop silently.
                                    Dim oClient As Socket = oSocket.Accept()
                                    ThreadPool.QueueUserWorkItem(Sub() Serve(oClient, oSession))
                                Loop
                            Catch ex As Exception
                            End Try
                        End Sub) With {.IsBackground = True}.Start()
        Return oSocket
    End Function

    Private Sub Serve(oClient As Socket, oSession As Action(Of StreamReader, StreamWriter))
        Using oStream As New NetworkStream(oClient, True), r As New StreamReader(oStream, oLatin1), w As New StreamWriter(oStream, oLatin1)
            ' Both protocols end their lines with CRLF. AutoFlush sends each reply the moment it
            ' is written, before the client's next line is read.
            w.NewLine = vbCrLf
            w.AutoFlush = True
            Try
                ' An IOException, such as a client dropping the connection, simply ends the
                ' session.
                oSession(r, w)
            Catch ex As IOException
            End Try
        End Using
    End Sub

    Private Sub Smtp(r As StreamReader, w As StreamWriter)
        Dim sTo As String = ""

        w.WriteLine("220 127.0.0.1 test SMTP")
        Do
            Dim sLine As String = r.ReadLine()
            If sLine Is Nothing Then Exit Do
            Select Case sLine.Split(" "c)(0).ToUpper
                Case "EHLO"
                    w.WriteLine("250-127.0.0.1" & vbCrLf & "250 AUTH PLAIN")
                Case "AUTH"
                    ' AUTH without an initial response gets an empty 334 challenge, and the
                    ' client's next line is read and discarded. Any credentials are accepted.
                    If sLine.Split(" "c).Length < 3 Then w.WriteLine("334 ") : r.ReadLine()
                    w.WriteLine("235 OK")
                Case "RCPT"
                    ' Each recipient is appended with a trailing semicolon, so "RCPT TO:<name>"
                    ' adds "name;".
                    sTo &= sLine.Substring(sLine.IndexOf(":") + 1).Trim(" "c, "<"c, ">"c) & ";"
                    w.WriteLine("250 OK")
                Case "DATA"
                    Dim sData As New StringBuilder("X-Envelope-To: " & sTo & vbCrLf)
                    w.WriteLine("354 End with .")
                    sLine = r.ReadLine()
                    Do Until sLine = "."
                        ' A lone dot ends the data, and the leading dot that the client's
                        ' dot-stuffing added is removed from each line.
                        sData.Append(If(sLine.StartsWith("."), sLine.Substring(1), sLine)).Append(vbCrLf)
                        sLine = r.ReadLine()
                    Loop
                    File.WriteAllText(Path.Combine(Inbox, Interlocked.Increment(nCount).ToString("D6") & ".eml"), sData.ToString, oLatin1)
                    ' The recipients are reset so the next message on the same connection starts a
                    ' fresh list.
                    sTo = ""
                    w.WriteLine("250 OK")
                Case "QUIT"
                    w.WriteLine("221 Bye")
                    Exit Do
                Case Else
                    ' Every other command, such as MAIL or RSET, is simply acknowledged.
                    w.WriteLine("250 OK")
            End Select
        Loop
    End Sub

    Private Sub Pop3(r As StreamReader, w As StreamWriter)
        Dim sUser As String = ""
        ' The mailbox is snapshotted once per session, so message numbers stay fixed while the
        ' session lasts.
        Dim sFiles As String() = Directory.GetFiles(Mailbox).OrderBy(Function(s) s).ToArray()

        w.WriteLine("+OK test POP3")
        Do
            Dim sLine As String = r.ReadLine()
            If sLine Is Nothing Then Exit Do
            Dim sArgs As String() = sLine.Split(" "c)
            Select Case sArgs(0).ToUpper
                Case "CAPA"
                    w.WriteLine("+OK" & vbCrLf & "USER" & vbCrLf & "SASL PLAIN" & vbCrLf & ".")
                Case "USER"
                    sUser = sArgs(1)
                    w.WriteLine("+OK")
                Case "PASS"
                    ' The password is everything after "PASS ", including any spaces.
                    w.WriteLine(LogIn(sUser, sLine.Substring(5)))
                Case "AUTH"
                    Dim sPlain As String = If(sArgs.Length > 2, sArgs(2), Nothing)
                    If sPlain Is Nothing Then w.WriteLine("+ ") : sPlain = r.ReadLine()
                    ' AUTH PLAIN carries the authorisation identity, user and password joined by
                    ' NUL characters and Base64-encoded. Parts 1 and 2 are therefore the user and
                    ' the password.
                    Dim sParts As String() = Encoding.UTF8.GetString(Convert.FromBase64String(sPlain)).Split(ChrW(0))
                    w.WriteLine(LogIn(sParts(1), sParts(2)))
                Case "STAT"
                    ' The reply gives the message count and the total size in bytes.
                    w.WriteLine("+OK " & sFiles.Length & " " & sFiles.Sum(Function(s) New FileInfo(s).Length))
                Case "LIST"
                    w.WriteLine("+OK")
                    For i = 1 To sFiles.Length
                        ' Message numbers are 1-based, so number i maps to index i - 1 of the
                        ' snapshot.
                        w.WriteLine(i & " " & New FileInfo(sFiles(i - 1)).Length)
                    Next
                    w.WriteLine(".")
                Case "RETR"
                    w.WriteLine("+OK")
                    ' Line ends are normalised and trailing ones are dropped, so the terminating
                    ' dot follows the last line directly. A line that starts with a dot gets
                    ' another dot in front.
                    For Each s As String In File.ReadAllText(sFiles(CInt(sArgs(1)) - 1), oLatin1).Replace(vbCrLf, vbLf).TrimEnd(vbLf).Split(vbLf)
                        w.WriteLine(If(s.StartsWith("."), "." & s, s))
                    Next
                    w.WriteLine(".")
                Case "QUIT"
                    w.WriteLine("+OK Bye")
                    Exit Do
                Case "NOOP", "RSET"
                    w.WriteLine("+OK")
                Case Else
                    w.WriteLine("-ERR unknown command")
            End Select
        Loop
    End Sub

    Private Function LogIn(sUser As String, sPassword As String) As String
        If sUser <> User OrElse sPassword <> Password Then Return "-ERR invalid user or password"
        ' Sessions run on thread-pool threads, so additions to Logins are locked.
        SyncLock Logins
            Logins.Add(sUser)
        End SyncLock
        Return "+OK logged in"
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        oSmtp.Close()
        oPop.Close()
    End Sub
End Class
