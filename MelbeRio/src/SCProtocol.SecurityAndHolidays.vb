' Sends one request frame per call to a device over TCP. Each function creates its own socket,
' opens it through Connect unless IsConnected says it is already open, exchanges data through
' SendAndReceiveData and closes it with DisConnect. The requests read a status block and the door
' sensor status, set and read a duress value with a packed password, read, write and delete
' holiday records, and fetch one record keyed by a numeric user id. All of them share the
' module-level Key_Switch, Conn_Key and KeyOffset: KeyOffset is set first, the key bytes go in
' before the header, and every payload, checksum and end-byte index is shifted by it.
' GetHolidaySets reads its reply in two exchanges and also sets the module-level Allbytes, while
' GetUserDatas drives its socket directly instead of using the helpers.
Partial Module SCProtocol
    ''' <summary>
    ''' Frame layout used by every request: 6, 2, total length in bytes 2 to 5, terminal id at 6,
    ''' command at 7, the 6-byte key at 8 to 13 when Key_Switch is on, payload at 8+KeyOffset, checksum,
    ''' then end byte 3. Reply offsets are fixed; the key appears only in requests. Reply bytes 9 to
    ''' 17 go to status, which needs at least nine entries.
    ''' </summary>
    Function GetSecurityPass(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef status() As Integer) As Boolean
        'Variables declare for Socket Client 
        Dim s_Client_Security As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        ' Ten bytes without the key; the key branch grows it to 16, so the key sits at 8 to 13 and
        ' the checksum and end byte move to 14 and 15.
        Dim Send_data_Security(9) As Byte
        ' Twenty-byte reply buffer, large enough for bytes 9 to 17, which are copied into status.
        Dim Recv_data_Security(19) As Byte
        Dim i As Integer
        ' The socket was just created, so the Connect helper normally runs; a failed connect
        ' returns False, with RetCode as Connect left it.
        If Not IsConnected(s_Client_Security) Then
            If Not Connect(s_Client_Security, Ip, Port, RetCode) Then Return False
        End If
        ' KeyOffset is module state that every request here resets before computing any offset, so
        ' the payload, checksum and end-byte indices below depend on this branch running first.
        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve Send_data_Security(15)
            ' Each pair of Conn_Key characters becomes one byte by converting the string "&H" plus
            ' two hex digits, so Conn_Key needs at least 12 hex characters or Substring throws.
            Send_data_Security(8) = "&H" & Conn_Key.Substring(0, 2)
            Send_data_Security(9) = "&H" & Conn_Key.Substring(2, 2)
            Send_data_Security(10) = "&H" & Conn_Key.Substring(4, 2)
            Send_data_Security(11) = "&H" & Conn_Key.Substring(6, 2)
            Send_data_Security(12) = "&H" & Conn_Key.Substring(8, 2)
            Send_data_Security(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        Send_data_Security(0) = 6
        Send_data_Security(1) = 2
        ' Writes the total frame length into bytes 2 to 5: 10 without the key, 16 with it.
        CalcIntToNByte(10 + KeyOffset, Send_data_Security, 2, 5)
        ' Tid is converted from a numeric string to a byte, so it must lie between 0 and 255.
        Send_data_Security(6) = Tid
        Send_data_Security(7) = 152
        ' CheckSum gets the whole frame and its upper bound; the checksum slot and the end byte
        ' are still zero at this point, so setting the end byte first would change what CheckSum
        ' sees.
        Send_data_Security(8 + KeyOffset) = CheckSum(Send_data_Security, UBound(Send_data_Security))
        Send_data_Security(9 + KeyOffset) = 3
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        SendAndReceiveData(s_Client_Security, Send_data_Security, Recv_data_Security, RetCode, True)
        ' status is filled only after a successful exchange; otherwise the caller's entries keep
        ' their values.
        If RetCode = 0 Then
            For i = 0 To 8 Step 1
                status(i) = Recv_data_Security(9 + i)
            Next
        End If
        DisConnect(s_Client_Security, True)
        ' The Boolean result comes from reply byte 7, tested separately from RetCode.
        If Recv_data_Security(7) = 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Payload is duress at 8+KeyOffset, then the password packed into three bytes at 9+KeyOffset to 11+KeyOffset. The
    ''' frame is 14 bytes, or 20 with the key. Duress must fit a byte.
    ''' </summary>
    Function SetAntiDuress(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef Duress As Integer, ByVal Password As String) As Integer
        'Variables declare for Socket Client 
        Dim s_Client_Security As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        ' With the key, duress moves to 14, the password to 15 to 17, the checksum to 18 and the
        ' end byte to 19.
        Dim Send_data_Security(13) As Byte
        Dim Recv_data_Security(10) As Byte
        If Not IsConnected(s_Client_Security) Then
            ' Unlike the Boolean requests, failures come back as the RetCode value itself.
            If Not Connect(s_Client_Security, Ip, Port, RetCode) Then Return RetCode
        End If
        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve Send_data_Security(19)
            Send_data_Security(8) = "&H" & Conn_Key.Substring(0, 2)
            Send_data_Security(9) = "&H" & Conn_Key.Substring(2, 2)
            Send_data_Security(10) = "&H" & Conn_Key.Substring(4, 2)
            Send_data_Security(11) = "&H" & Conn_Key.Substring(6, 2)
            Send_data_Security(12) = "&H" & Conn_Key.Substring(8, 2)
            Send_data_Security(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        '//***** Send Byte Total( 14 +KeyOffset)Bytes *****\\
        Send_data_Security(0) = 6
        Send_data_Security(1) = 2
        CalcIntToNByte(14 + KeyOffset, Send_data_Security, 2, 5)
        Send_data_Security(6) = Tid
        Send_data_Security(7) = 150
        Send_data_Security(8 + KeyOffset) = Duress
        CalcTpwTo3Byte(Password, Send_data_Security, 9 + KeyOffset, 11 + KeyOffset)
        Send_data_Security(12 + KeyOffset) = CheckSum(Send_data_Security, UBound(Send_data_Security))
        Send_data_Security(13 + KeyOffset) = 3
        '//***** Send Byte Total( 14 +KeyOffset)Bytes *****\\
        SendAndReceiveData(s_Client_Security, Send_data_Security, Recv_data_Security, RetCode, True)
        DisConnect(s_Client_Security, True)
        ' The result mirrors RetCode; reply byte 7 is not examined here.
        Return RetCode
    End Function
    ''' <summary>
    ''' Reads back the duress byte and password with a 10-byte request, command 151. On success
    ''' reply byte 9 goes to Duress and bytes 10 to 12 are handed to Calc3ByteToTpw.
    ''' </summary>
    Function GetAntiDuress(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef Duress As Integer, ByRef Password As String) As Integer
        'Variables declare for Socket Client 
        Dim s_Client_Security As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim Send_data_Security(9) As Byte
        ' Fifteen-byte reply, covering bytes 9 to 12 read below.
        Dim Recv_data_Security(14) As Byte
        If Not IsConnected(s_Client_Security) Then
            If Not Connect(s_Client_Security, Ip, Port, RetCode) Then Return RetCode
        End If
        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve Send_data_Security(15)
            Send_data_Security(8) = "&H" & Conn_Key.Substring(0, 2)
            Send_data_Security(9) = "&H" & Conn_Key.Substring(2, 2)
            Send_data_Security(10) = "&H" & Conn_Key.Substring(4, 2)
            Send_data_Security(11) = "&H" & Conn_Key.Substring(6, 2)
            Send_data_Security(12) = "&H" & Conn_Key.Substring(8, 2)
            Send_data_Security(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        Send_data_Security(0) = 6
        Send_data_Security(1) = 2
        CalcIntToNByte(10 + KeyOffset, Send_data_Security, 2, 5)
        Send_data_Security(6) = Tid
        Send_data_Security(7) = 151
        Send_data_Security(8 + KeyOffset) = CheckSum(Send_data_Security, UBound(Send_data_Security))
        Send_data_Security(9 + KeyOffset) = 3
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        SendAndReceiveData(s_Client_Security, Send_data_Security, Recv_data_Security, RetCode, True)
        ' Duress and Password keep their incoming values unless the exchange succeeded.
        If RetCode = 0 Then
            Duress = Recv_data_Security(9)
            Password = Calc3ByteToTpw(Recv_data_Security(10), Recv_data_Security(11), Recv_data_Security(12))
        End If
        DisConnect(s_Client_Security, True)
        ' Returns reply byte 7 rather than RetCode; only a connect failure before the exchange
        ' returns RetCode instead.
        Return Recv_data_Security(7)
    End Function
    ''' <summary>
    ''' Same exchange as GetSecurityPass but with command 84: on success reply bytes 9 to 17 fill
    ''' status, which needs nine entries, and the result is whether reply byte 7 is zero.
    ''' </summary>
    Function GetDoorSensorStatus(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef status() As Integer) As Boolean
        Dim s_Client_Security As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim Send_data_Security(9) As Byte
        Dim Recv_data_Security(19) As Byte
        Dim i As Integer
        If Not IsConnected(s_Client_Security) Then
            If Not Connect(s_Client_Security, Ip, Port, RetCode) Then Return False
        End If
        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve Send_data_Security(15)
            Send_data_Security(8) = "&H" & Conn_Key.Substring(0, 2)
            Send_data_Security(9) = "&H" & Conn_Key.Substring(2, 2)
            Send_data_Security(10) = "&H" & Conn_Key.Substring(4, 2)
            Send_data_Security(11) = "&H" & Conn_Key.Substring(6, 2)
            Send_data_Security(12) = "&H" & Conn_Key.Substring(8, 2)
            Send_data_Security(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        Send_data_Security(0) = 6
        Send_data_Security(1) = 2
        CalcIntToNByte(10 + KeyOffset, Send_data_Security, 2, 5)
        Send_data_Security(6) = Tid
        Send_data_Security(7) = 84
        Send_data_Security(8 + KeyOffset) = CheckSum(Send_data_Security, UBound(Send_data_Security))
        Send_data_Security(9 + KeyOffset) = 3
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        SendAndReceiveData(s_Client_Security, Send_data_Security, Recv_data_Security, RetCode, True)
        If RetCode = 0 Then
            For i = 0 To 8 Step 1
                status(i) = Recv_data_Security(9 + i)
            Next
        End If
        DisConnect(s_Client_Security, True)
        If Recv_data_Security(7) = 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads the holiday table in two stages. The first is a fixed 10-byte reply header whose bytes
    ''' 2 to 5 give the total reply length. The second is the rest of the frame, which holds a count
    ''' at byte 9 and 23-byte records from byte 10.
    ''' </summary>
    Function GetHolidaySets(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef HolidayIdx() As Integer, ByRef HolidayMon() As Integer, ByRef HolidayDay() As Integer, ByRef HolidayComm() As String) As Boolean
        'Variables declare for Socket Client 
        Dim s_Client_Security As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim Send_data_Security(9) As Byte
        ' Only the 10-byte header is read first; the buffer is enlarged once the length is known.
        Dim Recv_data_Security(9) As Byte
        Dim Receive_Data() As Byte
        Dim HolidayNo As Integer
        Dim TranBytes As Integer
        Dim i As Integer
        If Not IsConnected(s_Client_Security) Then
            If Not Connect(s_Client_Security, Ip, Port, RetCode) Then Return False
        End If
        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve Send_data_Security(15)
            Send_data_Security(8) = "&H" & Conn_Key.Substring(0, 2)
            Send_data_Security(9) = "&H" & Conn_Key.Substring(2, 2)
            Send_data_Security(10) = "&H" & Conn_Key.Substring(4, 2)
            Send_data_Security(11) = "&H" & Conn_Key.Substring(6, 2)
            Send_data_Security(12) = "&H" & Conn_Key.Substring(8, 2)
            Send_data_Security(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        Send_data_Security(0) = 6
        Send_data_Security(1) = 2
        CalcIntToNByte(10 + KeyOffset, Send_data_Security, 2, 5)
        Send_data_Security(6) = Tid
        Send_data_Security(7) = 218
        Send_data_Security(8 + KeyOffset) = CheckSum(Send_data_Security, UBound(Send_data_Security))
        Send_data_Security(9 + KeyOffset) = 3
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        SendAndReceiveData(s_Client_Security, Send_data_Security, Recv_data_Security, RetCode, True)
        ' A failed header read leaves the output arrays untouched.
        If RetCode <> 0 Then
            DisConnect(s_Client_Security, True)
            Return False
        End If
        TranBytes = Calc4ByteToInt(Recv_data_Security(2), Recv_data_Security(3), Recv_data_Security(4), Recv_data_Security(5))
        'Frame: 10 header bytes, at most 255 holidays of 23 bytes, checksum and end byte
        If TranBytes < 10 OrElse TranBytes > 10 + 255 * 23 + 2 Then
            DisConnect(s_Client_Security, True)
            RetCode = -4
            Return False
        End If
        ' Preserve keeps the 10 header bytes already read; for one holiday TranBytes is 35, giving
        ' indices 0 to 34.
        ReDim Preserve Recv_data_Security(TranBytes - 1)
        '//***** Recive Byte Total(Tranbytes)Bytes *****\\
        ReDim Receive_Data(0)
        ' Allbytes is module state holding the bytes still expected after the header; it is set
        ' just before the second exchange, which passes False and the same send buffer.
        Allbytes = TranBytes - 10
        SendAndReceiveData(s_Client_Security, Send_data_Security, Receive_Data, RetCode, False)
        ' Only RetCode -4 aborts here; any other value falls through to the copy and is then
        ' replaced by reply byte 7.
        If RetCode = -4 Then
            DisConnect(s_Client_Security, True)
            Return False
        Else
            ' Body bytes land at index 10 onward. The limit stops one short of the last index and
            ' at the length of Receive_Data: with TranBytes 35 and 25 received bytes the loop
            ' fills 10 to 33, leaving index 34 unset.
            For i = 10 To Math.Min(UBound(Recv_data_Security) - 1, UBound(Receive_Data) + 10) Step 1
                Recv_data_Security(i) = Receive_Data(i - 10)
            Next
        End If
        ' From here on RetCode carries reply byte 7, not the transport result.
        RetCode = Recv_data_Security(7)
        DisConnect(s_Client_Security, True)
        '//***** Recive Byte Total(Tranbytes)Bytes *****\\
        If RetCode = 0 Then
            ' The count byte is capped by how many whole 23-byte records fit after byte 9: with
            ' TranBytes 35 the cap is (34 - 9) \ 23 = 1, even if byte 9 says 3. A count of 0 makes
            ' every ReDim below yield an empty array.
            Dim HolidayCount As Integer = Math.Min(CInt(Recv_data_Security(9)), (UBound(Recv_data_Security) - 9) \ 23)
            ReDim HolidayIdx(HolidayCount - 1)
            ReDim HolidayMon(HolidayCount - 1)
            ReDim HolidayDay(HolidayCount - 1)
            ReDim HolidayComm(HolidayCount - 1)
            For HolidayNo = 0 To HolidayCount - 1 Step 1
                ' Record n starts at 10 + 23n and holds the index, month and day, then a 20-byte
                ' Big5 comment (bytes 13 to 32 for record 0).
                HolidayIdx(HolidayNo) = Recv_data_Security(10 + HolidayNo * 23)
                HolidayMon(HolidayNo) = Recv_data_Security(11 + HolidayNo * 23)
                HolidayDay(HolidayNo) = Recv_data_Security(12 + HolidayNo * 23)
                HolidayComm(HolidayNo) = CalcNByteToString(Recv_data_Security, 13 + HolidayNo * 23, 32 + HolidayNo * 23, "big5")
            Next
        End If
        ' The result is whether the count byte is nonzero, so an empty table returns False even
        ' when RetCode is 0.
        If Recv_data_Security(9) = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Writes a full holiday list in one frame: a count at 8+KeyOffset, one 23-byte record per
    ''' entry (index, month, day, 20-byte Big5 comment), then checksum and end byte. HolidayMon,
    ''' HolidayDay and HolidayComm need at least as many entries as HolidayIdx.
    ''' </summary>
    Function SetHolidaySets(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef HolidayIdx() As Integer, ByRef HolidayMon() As Integer, ByRef HolidayDay() As Integer, ByRef HolidayComm() As String) As Boolean
        'Variables declare for Socket Client 
        Dim s_Client_Security As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim HolidayNo As Integer
        ' An upper bound of 10 + 23n gives 11 + 23n bytes. For two holidays that is 57 bytes:
        ' records at 9 to 31 and 32 to 54, the checksum at 55 and the end byte at 56.
        Dim Send_data_Security(10 + (23 * HolidayIdx.GetLength(0))) As Byte
        Dim Recv_data_Security(10) As Byte
        If Not IsConnected(s_Client_Security) Then
            If Not Connect(s_Client_Security, Ip, Port, RetCode) Then Return False
        End If
        If Key_Switch Then
            KeyOffset = 6
            ' With the key the same layout shifts by six bytes, and the length written below grows
            ' by six.
            ReDim Preserve Send_data_Security(10 + (23 * HolidayIdx.GetLength(0)) + KeyOffset)
            Send_data_Security(8) = "&H" & Conn_Key.Substring(0, 2)
            Send_data_Security(9) = "&H" & Conn_Key.Substring(2, 2)
            Send_data_Security(10) = "&H" & Conn_Key.Substring(4, 2)
            Send_data_Security(11) = "&H" & Conn_Key.Substring(6, 2)
            Send_data_Security(12) = "&H" & Conn_Key.Substring(8, 2)
            Send_data_Security(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        '//***** Send Byte Total( 11 +23*n +KeyOffset)Bytes *****\\
        Send_data_Security(0) = 6
        Send_data_Security(1) = 2
        CalcIntToNByte((11 + (23 * HolidayIdx.GetLength(0))) + KeyOffset, Send_data_Security, 2, 5)
        Send_data_Security(6) = Tid
        Send_data_Security(7) = 170
        ' The count is stored in one byte, so more than 255 entries fails the conversion. An empty
        ' list sends count 0, followed directly by the checksum and end byte.
        Send_data_Security(8 + KeyOffset) = HolidayIdx.GetLength(0)
        For HolidayNo = 0 To HolidayIdx.GetLength(0) - 1 Step 1
            Send_data_Security(9 + KeyOffset + (23 * HolidayNo)) = HolidayIdx(HolidayNo)
            Send_data_Security(10 + KeyOffset + (23 * HolidayNo)) = HolidayMon(HolidayNo)
            Send_data_Security(11 + KeyOffset + (23 * HolidayNo)) = HolidayDay(HolidayNo)
            ' Comment bytes run from 12 to 31 within the shifted record, ending right before the
            ' next record's index byte.
            CalcStringToNByte(HolidayComm(HolidayNo), Send_data_Security, 12 + (23 * HolidayNo) + KeyOffset, 31 + (23 * HolidayNo) + KeyOffset, "big5")
        Next
        Send_data_Security(9 + KeyOffset + (23 * HolidayIdx.GetLength(0))) = CheckSum(Send_data_Security, UBound(Send_data_Security))
        Send_data_Security(10 + KeyOffset + (23 * HolidayIdx.GetLength(0))) = 3
        '//*****Send Byte Total( 11 +23*n +KeyOffset)Bytes *****\\
        SendAndReceiveData(s_Client_Security, Send_data_Security, Recv_data_Security, RetCode, True)
        DisConnect(s_Client_Security, True)
        ' Success is judged from RetCode alone.
        If RetCode = 0 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Sends command 186 in an 11-byte frame (17 with the key), with HolidayIdx as the single
    ''' payload byte, so it must be 0 to 255.
    ''' </summary>
    Function DelOneHoliday(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef HolidayIdx As Integer) As Boolean
        'Variables declare for Socket Client 
        Dim s_Client_Security As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim Send_data_Security(10) As Byte
        Dim Recv_data_Security(10) As Byte
        If Not IsConnected(s_Client_Security) Then
            If Not Connect(s_Client_Security, Ip, Port, RetCode) Then Return False
        End If
        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve Send_data_Security(16)
            Send_data_Security(8) = "&H" & Conn_Key.Substring(0, 2)
            Send_data_Security(9) = "&H" & Conn_Key.Substring(2, 2)
            Send_data_Security(10) = "&H" & Conn_Key.Substring(4, 2)
            Send_data_Security(11) = "&H" & Conn_Key.Substring(6, 2)
            Send_data_Security(12) = "&H" & Conn_Key.Substring(8, 2)
            Send_data_Security(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        '//***** Send Byte Total( 11 +KeyOffset)Bytes *****\\
        Send_data_Security(0) = 6
        Send_data_Security(1) = 2
        CalcIntToNByte(11 + KeyOffset, Send_data_Security, 2, 5)
        Send_data_Security(6) = Tid
        Send_data_Security(7) = 186
        Send_data_Security(8 + KeyOffset) = HolidayIdx
        Send_data_Security(9 + KeyOffset) = CheckSum(Send_data_Security, UBound(Send_data_Security))
        Send_data_Security(10 + KeyOffset) = 3
        '//***** Send Byte Total( 11 +KeyOffset)Bytes *****\\
        SendAndReceiveData(s_Client_Security, Send_data_Security, Recv_data_Security, RetCode, True)
        DisConnect(s_Client_Security, True)
        If RetCode = 0 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Sends command 202 in a payload-free 10-byte frame (16 with the key); the result is True only
    ''' when RetCode is 0.
    ''' </summary>
    Function DelAllHolidays(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean
        'Variables declare for Socket Client 
        Dim s_Client_Security As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim Send_data_Security(9) As Byte
        Dim Recv_data_Security(10) As Byte
        If Not IsConnected(s_Client_Security) Then
            If Not Connect(s_Client_Security, Ip, Port, RetCode) Then Return False
        End If
        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve Send_data_Security(15)
            Send_data_Security(8) = "&H" & Conn_Key.Substring(0, 2)
            Send_data_Security(9) = "&H" & Conn_Key.Substring(2, 2)
            Send_data_Security(10) = "&H" & Conn_Key.Substring(4, 2)
            Send_data_Security(11) = "&H" & Conn_Key.Substring(6, 2)
            Send_data_Security(12) = "&H" & Conn_Key.Substring(8, 2)
            Send_data_Security(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        Send_data_Security(0) = 6
        Send_data_Security(1) = 2
        CalcIntToNByte(10 + KeyOffset, Send_data_Security, 2, 5)
        Send_data_Security(6) = Tid
        Send_data_Security(7) = 202
        Send_data_Security(8 + KeyOffset) = CheckSum(Send_data_Security, UBound(Send_data_Security))
        Send_data_Security(9 + KeyOffset) = 3
        '//***** Send Byte Total( 10 +KeyOffset)Bytes *****\\
        SendAndReceiveData(s_Client_Security, Send_data_Security, Recv_data_Security, RetCode, True)
        DisConnect(s_Client_Security, True)
        If RetCode = 0 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' This request opens its own socket and reads until the reply frame or buffer is full. Socket failures and the
    ''' 3-second receive timeout surface as a SocketException, not through RetCode. UserDatas is
    ''' passed ByVal, but its elements are still the caller's, so the writes reach the caller; it
    ''' needs at least 20 entries.
    ''' </summary>
    Function GetUserDatas(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef UserId As String, ByVal UserDatas() As ULong, ByRef UserName() As String, ByRef FD(,) As Byte, ByVal UiLanguage As String) As Integer
        'Variables declare for Socket Client 
        Dim s_Client_Security As System.Net.Sockets.Socket
        ' Fourteen bytes, 20 with the key: four user-number bytes follow the key, then the
        ' checksum and end byte.
        Dim Send_data_Security(13) As Byte
        Dim Recv_data_Security(8) As Byte
        Dim FDBytes As Integer
        Dim i As Integer, y As Integer
        Dim UserNo As Long
        Const dwBuffer As Integer = 2048
        ' Time-outs are in milliseconds: 3 seconds for each receive and 5 seconds for each send.
        Const Timeout As Integer = 3000
        Const Timeout2 As Integer = 5000
        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve Send_data_Security(19)
            Send_data_Security(8) = "&H" & Conn_Key.Substring(0, 2)
            Send_data_Security(9) = "&H" & Conn_Key.Substring(2, 2)
            Send_data_Security(10) = "&H" & Conn_Key.Substring(4, 2)
            Send_data_Security(11) = "&H" & Conn_Key.Substring(6, 2)
            Send_data_Security(12) = "&H" & Conn_Key.Substring(8, 2)
            Send_data_Security(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        '//***** Send Byte Total( 14 +KeyOffset)Bytes *****\\
        Send_data_Security(0) = 6
        Send_data_Security(1) = 2
        CalcIntToNByte(14 + KeyOffset, Send_data_Security, 2, 5)
        Send_data_Security(6) = Tid
        Send_data_Security(7) = 219
        ' UserId must be a numeric string that fits a Long. It is written to bytes 8+KeyOffset to 11+KeyOffset.
        UserNo = UserId
        CalcIntToNByte(UserNo, Send_data_Security, 8 + KeyOffset, 11 + KeyOffset)
        Send_data_Security(12 + KeyOffset) = CheckSum(Send_data_Security, UBound(Send_data_Security))
        Send_data_Security(13 + KeyOffset) = 3
        '//***** Send Byte Total( 14 +KeyOffset)Bytes *****\\
        ReDim Recv_data_Security(1024)
        s_Client_Security = New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        s_Client_Security.ReceiveTimeout = Timeout
        s_Client_Security.SendTimeout = Timeout2
        s_Client_Security.ReceiveBufferSize = dwBuffer
        Try
            s_Client_Security.Connect(Ip, Port)
            s_Client_Security.Send(Send_data_Security)
            ' Want starts at the buffer length; once six bytes are in, it becomes the length given
            ' in bytes 2 to 5, capped at 1025.
            Dim Got As Integer = s_Client_Security.Receive(Recv_data_Security)
            Dim Want As Integer = Recv_data_Security.Length
            Do While Got > 0 AndAlso Got < Want
                If Got >= 6 Then Want = Math.Min(Recv_data_Security.Length, Calc4ByteToInt(Recv_data_Security(2), Recv_data_Security(3), Recv_data_Security(4), Recv_data_Security(5)))
                If Got >= Want Then Exit Do
                ' Reads only the missing part: if the header says 120 and the first read returned
                ' 50, this asks for 70 bytes at offset 50. A zero-byte read means the peer closed,
                ' and the loop ends with what it has.
                Dim n As Integer = s_Client_Security.Receive(Recv_data_Security, Got, Want - Got, System.Net.Sockets.SocketFlags.None)
                If n = 0 Then Exit Do
                Got += n
            Loop
        Finally
            s_Client_Security.Close()
        End Try
        RetCode = Recv_data_Security(7)
        If RetCode = 0 Then
            ' Slots 0 to 16 copy single reply bytes at fixed offsets; the two +2000 slots turn a
            ' one-byte year such as 24 into 2024.
            UserDatas(0) = Recv_data_Security(13)
            UserDatas(1) = Recv_data_Security(14)
            UserDatas(2) = Recv_data_Security(53)
            UserDatas(3) = Recv_data_Security(54)
            UserDatas(4) = Recv_data_Security(55)
            UserDatas(5) = Recv_data_Security(56)
            UserDatas(6) = Recv_data_Security(57)
            UserDatas(7) = Recv_data_Security(58)
            UserDatas(8) = Recv_data_Security(59)
            UserDatas(9) = Recv_data_Security(77)
            UserDatas(10) = Recv_data_Security(78)
            UserDatas(11) = Recv_data_Security(79) + 2000
            UserDatas(12) = Recv_data_Security(80)
            UserDatas(13) = Recv_data_Security(81)
            UserDatas(14) = Recv_data_Security(82) + 2000
            UserDatas(15) = Recv_data_Security(83)
            UserDatas(16) = Recv_data_Security(84)
            ' Slot 17 is byte 95, which also picks the FD layout below, and slot 18 is the
            ' two-byte length that sizes each FD row.
            UserDatas(17) = Recv_data_Security(95)
            UserDatas(18) = Calc2ByteToInt(Recv_data_Security(96), Recv_data_Security(97))
            UserDatas(19) = CalcNByteToInt(Recv_data_Security, 9, 12)
            ' Big5 strings: bytes 23 to 37 always go to entry 0 and bytes 85 to 94 to entry 2, so
            ' UserName needs at least three entries on the non-English path.
            UserName(0) = CalcNByteToString(Recv_data_Security, 23, 37, "big5")
            If UiLanguage <> "ENGLISH" Then
                UserName(1) = CalcNByteToString(Recv_data_Security, 38, 52, "big5")
            Else
                ' For ENGLISH the array grows to four entries, keeping existing values; bytes 60
                ' to 74 go to entry 1 and the 38 to 52 string moves to entry 3.
                ReDim Preserve UserName(3)
                UserName(1) = CalcNByteToString(Recv_data_Security, 60, 74, "big5")
                UserName(3) = CalcNByteToString(Recv_data_Security, 38, 52, "big5")
            End If
            UserName(2) = CalcNByteToString(Recv_data_Security, 85, 94, "big5")
            FDBytes = UserDatas(18)
            y = UserDatas(17) - 1
            ' Byte 95 equal to 2 means two rows of FDBytes each, stored back to back from byte 98;
            ' 1 means one row; any other value leaves FD as passed. FDBytes 0 gives an empty row.
            If Recv_data_Security(95) = 2 Then
                ReDim FD(1, FDBytes - 1)
                ' Since the buffer is always 1025 bytes, the guard reduces to 97 + 2 × FDBytes ≤
                ' 1024, which allows FDBytes up to 463; beyond that FD keeps its new size but
                ' stays all zeros.
                If UBound(Recv_data_Security) > 452 AndAlso 97 + 2 * FDBytes <= UBound(Recv_data_Security) Then
                    For i = 0 To FDBytes - 1 Step 1
                        FD(0, i) = Recv_data_Security(98 + i)
                        FD(1, i) = Recv_data_Security(98 + FDBytes + i)
                    Next
                End If
            ElseIf Recv_data_Security(95) = 1 Then
                ' In the one-row case the same guard allows FDBytes up to 927.
                ReDim FD(0, FDBytes - 1)
                If UBound(Recv_data_Security) > 100 AndAlso 97 + FDBytes <= UBound(Recv_data_Security) Then
                    For i = 0 To FDBytes - 1 Step 1
                        FD(0, i) = Recv_data_Security(98 + i)
                    Next
                End If
            End If
        End If
        ' Returns the same reply byte 7 already stored in RetCode.
        Return Recv_data_Security(7)
    End Function
End Module
