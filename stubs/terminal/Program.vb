' A plain stand-in for one access-control terminal, for running the program without the device.
'
' It plays the terminal side of what MelbeRio/src/SCProtocol*.vb sends: one TCP port that takes
' frames (06 02, total length, terminal id, command, [6 key bytes], data, checksum, 03) and answers
' each with one frame (08 02, total length, terminal id, status, data, checksum, 03). It also answers
' the status probe of TerminalInfo.vb on UDP port 5050 and serves a one-line web page on TCP port 80.
' What it is sent is kept in memory only (Device.vb) and every read answers from that; nothing is
' canned and nothing is kept when it stops.
'
'   mono Terminal.exe [ip] [port] [terminal id] [key]
'     ip           address to listen on, default 127.0.0.1 (run more terminals on 127.0.0.2, ...)
'     port         TCP port for the frames, default 2000
'     terminal id  0-255, default 1; frames for another id are refused
'     key          12 hex digits; when given, every frame must carry these 6 bytes after the command
'
' Standard input takes:  swipe <user id> [door]   adds an access-log record stamped with its clock
'                        show                      prints what it holds
' Standard output gets one line per command handled, e.g. "cmd 0x11 ok date 2025-03-04".

Module Program

    Private ReadOnly OutLock As New Object()

    ''' <summary>Writes one line to standard output; the listeners run on several threads.</summary>
    Public Sub Say(ByVal line As String)
        SyncLock OutLock
            Console.WriteLine(line)
        End SyncLock
    End Sub

    Function Main(ByVal args As String()) As Integer
        Dim ip As IPAddress = Nothing
        Dim port As Integer = 2000
        Dim tid As Integer = 1
        Dim key As Byte() = Nothing
        Dim ok As Boolean = IPAddress.TryParse(If(args.Length > 0, args(0), "127.0.0.1"), ip)
        If ok AndAlso args.Length > 1 Then ok = Integer.TryParse(args(1), port) AndAlso port >= 1 AndAlso port <= 65535
        If ok AndAlso args.Length > 2 Then ok = Integer.TryParse(args(2), tid) AndAlso tid >= 0 AndAlso tid <= 255
        If ok AndAlso args.Length > 3 Then
            key = ParseKey(args(3))
            ok = key IsNot Nothing
        End If
        If Not ok OrElse args.Length > 4 Then
            Console.Error.WriteLine("usage: mono Terminal.exe [ip] [port] [terminal id 0-255] [key: 12 hex digits]")
            Return 2
        End If

        Dim device As New Device(CByte(tid), key, ip.ToString(), port)
        Dim frames As New TcpListener(ip, port)
        Try
            frames.Start()
        Catch ex As SocketException
            Console.Error.WriteLine("cannot listen on " & ip.ToString() & ":" & port & ": " & ex.Message)
            Return 1
        End Try

        ' A plain socket rather than UdpClient, which lets a second process bind the same address.
        Dim udp As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        Try
            udp.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, False)
            udp.Bind(New IPEndPoint(ip, 5050))
        Catch ex As SocketException
            udp.Close()
            udp = Nothing
            Say("udp " & ip.ToString() & ":5050 not bound (" & ex.Message & "); the status column will show Off-line")
        End Try
        Dim web As TcpListener = Nothing
        If port <> 80 Then
            Try
                web = New TcpListener(ip, 80)
                web.Start()
            Catch ex As SocketException
                web = Nothing
                Say("http " & ip.ToString() & ":80 not bound (" & ex.Message & "); no web page")
            End Try
        End If

        Say("terminal " & tid & " listening on " & ip.ToString() & ":" & port &
            If(key Is Nothing, ", no key", ", key " & BitConverter.ToString(key).Replace("-", "")) &
            If(udp Is Nothing, "", ", udp 5050") & If(web Is Nothing, "", ", http 80"))

        If udp IsNot Nothing Then StartThread(Sub() AnswerProbes(udp))
        If web IsNot Nothing Then StartThread(Sub() ServePages(web, device))
        StartThread(Sub() ReadConsole(device))

        Do
            Dim client As Socket = frames.AcceptSocket()
            StartThread(Sub() ServeFrames(client, device))
        Loop
    End Function

    Private Sub StartThread(ByVal work As ThreadStart)
        Dim t As New Thread(work)
        t.IsBackground = True
        t.Start()
    End Sub

    ''' <summary>"0102030405FF" gives 01 02 03 04 05 FF, as SCProtocol reads Conn_Key; Nothing if it is not 12 hex digits.</summary>
    Private Function ParseKey(ByVal text As String) As Byte()
        If text.Length <> 12 Then Return Nothing
        Dim key(5) As Byte
        For i As Integer = 0 To 5
            If Not Byte.TryParse(text.Substring(2 * i, 2), Globalization.NumberStyles.AllowHexSpecifier, Nothing, key(i)) Then Return Nothing
        Next
        Return key
    End Function

    ''' <summary>Reads exactly count bytes; False when the peer closes first.</summary>
    Private Function ReadFully(ByVal sock As Socket, ByVal buffer As Byte(), ByVal offset As Integer, ByVal count As Integer) As Boolean
        While count > 0
            Dim got As Integer = sock.Receive(buffer, offset, count, SocketFlags.None)
            If got <= 0 Then Return False
            offset += got
            count -= got
        End While
        Return True
    End Function

    ''' <summary>
    ''' One connection: frames one after another until the peer closes. The program sends one frame
    ''' per connection and closes it itself; IsIPExist connects and closes without sending anything.
    ''' </summary>
    Private Sub ServeFrames(ByVal sock As Socket, ByVal device As Device)
        Try
            sock.ReceiveTimeout = 60000
            Do
                Dim head(5) As Byte
                If Not ReadFully(sock, head, 0, 6) Then Exit Do
                Dim length As Long = (CLng(head(2)) << 24) Or (CLng(head(3)) << 16) Or (CLng(head(4)) << 8) Or head(5)
                If head(0) <> 6 OrElse head(1) <> 2 OrElse length < 10 OrElse length > Device.MaxFrame Then
                    ' Without a sound head the rest of the stream cannot be framed: answer, then
                    ' read what is left so that closing does not reset the connection under the reply.
                    sock.Send(device.BadHead(head, length))
                    sock.Shutdown(SocketShutdown.Send)
                    sock.ReceiveTimeout = 1000
                    While sock.Receive(head) > 0
                    End While
                    Exit Do
                End If
                Dim frame(CInt(length) - 1) As Byte
                Array.Copy(head, frame, 6)
                If Not ReadFully(sock, frame, 6, CInt(length) - 6) Then
                    Say("frame cut short: " & length & " bytes announced")
                    Exit Do
                End If
                sock.Send(device.Handle(frame))
            Loop
        Catch ex As SocketException
            ' A reset or a read timeout ends this connection only.
        Catch ex As ObjectDisposedException
        Finally
            sock.Close()
        End Try
    End Sub

    ''' <summary>
    ''' TerminalInfo.vb sends 20 bytes with byte 16 = 4 to port 5050 and shows Online when the reply
    ''' has byte 16 = 5. The reply is the probe sent back with that byte changed.
    ''' </summary>
    Private Sub AnswerProbes(ByVal udp As Socket)
        Dim lastPeer As String = ""
        Dim buffer(2047) As Byte
        Do
            Try
                Dim peer As EndPoint = New IPEndPoint(IPAddress.Any, 0)
                Dim got As Integer = udp.ReceiveFrom(buffer, peer)
                Dim probe As Byte() = buffer.Take(got).ToArray()
                If probe.Length >= 17 AndAlso probe(16) = 4 Then
                    probe(16) = 5
                    udp.SendTo(probe, peer)
                    ' The program polls every 5 s; only a new sender is reported.
                    If peer.ToString() <> lastPeer Then Say("udp probe from " & peer.ToString() & " answered: online")
                    lastPeer = peer.ToString()
                Else
                    Say("udp " & probe.Length & " bytes from " & peer.ToString() & " ignored: not a status probe")
                End If
            Catch ex As SocketException
                ' An ICMP error from an earlier reply surfaces here on some systems; keep listening.
            End Try
        Loop
    End Sub

    ''' <summary>The page TerminalInfo.vb opens with "explorer http://ip": one line naming the terminal.</summary>
    Private Sub ServePages(ByVal web As TcpListener, ByVal device As Device)
        Do
            Dim sock As Socket = web.AcceptSocket()
            StartThread(
                Sub()
                    Try
                        sock.ReceiveTimeout = 5000
                        Dim request As New StringBuilder()
                        Dim buffer(4095) As Byte
                        Do
                            Dim got As Integer = sock.Receive(buffer)
                            If got <= 0 Then Exit Do
                            request.Append(Encoding.ASCII.GetString(buffer, 0, got))
                        Loop Until request.ToString().Contains(vbCrLf & vbCrLf) OrElse request.Length > 16384
                        Dim firstLine As String = request.ToString().Split({vbCrLf}, StringSplitOptions.None)(0)
                        Dim method As String = firstLine.Split(" "c)(0)
                        Dim status As String = "200 OK"
                        Dim body As String = device.PageLine() & vbLf
                        If method <> "GET" AndAlso method <> "HEAD" Then
                            status = "405 Method Not Allowed"
                            body = "only GET" & vbLf
                        End If
                        Dim bodyBytes As Byte() = Encoding.UTF8.GetBytes(body)
                        Dim head As String = "HTTP/1.0 " & status & vbCrLf &
                            "Content-Type: text/html; charset=utf-8" & vbCrLf &
                            "Content-Length: " & bodyBytes.Length & vbCrLf &
                            "Connection: close" & vbCrLf & vbCrLf
                        sock.Send(Encoding.ASCII.GetBytes(head))
                        If method <> "HEAD" Then sock.Send(bodyBytes)
                        Say("http " & firstLine & " from " & sock.RemoteEndPoint.ToString() & ": " & status)
                    Catch ex As SocketException
                    Finally
                        sock.Close()
                    End Try
                End Sub)
        Loop
    End Sub

    ''' <summary>Lines on standard input. When it ends (started in the background) the terminal keeps serving.</summary>
    Private Sub ReadConsole(ByVal device As Device)
        Do
            Dim line As String = Console.In.ReadLine()
            If line Is Nothing Then Exit Do
            Dim words As String() = line.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length = 0 Then Continue Do
            Dim user As UInteger
            Dim door As Byte = 1
            Select Case words(0).ToLowerInvariant()
                Case "swipe"
                    If words.Length < 2 OrElse words.Length > 3 OrElse Not UInteger.TryParse(words(1), user) OrElse
                       (words.Length = 3 AndAlso Not Byte.TryParse(words(2), door)) Then
                        Say("usage: swipe <user id> [door 0-255]")
                    Else
                        Say(device.Swipe(user, door))
                    End If
                Case "show"
                    Say(device.Describe())
                Case Else
                    Say("unknown input; use: swipe <user id> [door] | show")
            End Select
        Loop
    End Sub

End Module
