' Builds binary command packets for a networked unit, exchanges them over TCP, and converts
' integers, dates, times, strings and hex text to and from byte fields. Each command function
' opens its own socket through Connect and fills in a packet. The packet holds start bytes 6 and
' 2, a 4-byte big-endian length, the device byte, the command byte, six optional key bytes, the
' payload, a checksum and end byte 3. The function then passes the packet to SendAndReceiveData
' and closes the socket. Byte 7 of the reply becomes RetCode, which GetErrorMsg turns into text,
' and 0 means success. The module fields KeyOffset and Allbytes are shared by every call: each
' command resets KeyOffset before placing its payload, and Allbytes ends the streaming receive.
Imports System.Net.Sockets
Imports System.IO
Imports System.IO.Ports
Imports ADODB

Partial Module SCProtocol
    ''' <summary>
    ''' Byte total that the streaming receive in SendAndReceiveData waits for; reaching it exactly
    ''' sets RetCode to 0 and ends the loop.
    ''' </summary>
    Private Allbytes As Integer
    ''' <summary>
    ''' How far the payload, checksum and end marker move right when six key bytes follow the
    ''' command byte: 6 with the key on, 0 with it off. Each command sets it before building its
    ''' packet, so it holds only the last command's value.
    ''' </summary>
    Private KeyOffset As Integer
    '把int值轉成4bytes,,eg. CalcIntTo4Bytes(123456, &h00, &h01, &he2, &h40) 
    Public Sub CalcIntTo4Byte(ByVal Int0 As Integer, ByRef Byte1 As Byte, ByRef Byte2 As Byte, ByRef Byte3 As Byte, ByRef Byte4 As Byte)
        ' Each step keeps the low 8 bits as high nibble times 16 plus low nibble, then shifts
        ' right by one byte. Byte4 gets the least significant byte and Byte1 the most
        ' (big-endian), and a negative value gives negative remainders that do not fit a Byte.
        Byte4 = (Int0 \ 16 Mod 16) * 16 + (Int0 Mod 16) : Int0 = Int0 \ 256
        Byte3 = (Int0 \ 16 Mod 16) * 16 + (Int0 Mod 16) : Int0 = Int0 \ 256
        Byte2 = (Int0 \ 16 Mod 16) * 16 + (Int0 Mod 16) : Int0 = Int0 \ 256
        Byte1 = (Int0 \ 16 Mod 16) * 16 + (Int0 Mod 16)
    End Sub

    '把2bytes轉成int值
    Public Function Calc2ByteToInt(ByRef Byte1 As Byte, ByRef Byte2 As Byte) As Integer
        ' Big-endian 16-bit value: 16*16 is 256, so &H01,&H2C gives 256+44 = 300.
        Return Byte1 * 16 * 16 + Byte2
    End Function

    '把4bytes轉成int值
    Public Function Calc4ByteToInt(ByRef Byte1 As Byte, ByRef Byte2 As Byte, ByRef Byte3 As Byte, ByRef Byte4 As Byte) As Long
        ' The weights are 256^3, 256^2, 256 and 1, so the bytes are read most significant first.
        Return (Byte1 * 16 * 16 * 16 * 16 * 16 * 16) + (Byte2 * (16 * 16 * 16 * 16)) + (Byte3 * 16 * 16) + Byte4
    End Function

    '把byte轉成String,,eg. &h0F -> "0F"
    Public Function Calc1ByteToString(ByVal Byte1 As Byte, Optional ByVal IsFillZero As Boolean = True) As String
        ' Values below 16 get a leading zero, so every byte gives exactly two hex characters.
        Return IIf(Byte1 < 16, "0" & Hex(Byte1), Hex(Byte1))
    End Function

    '計算CheckSum
    Public Function CheckSum(ByVal Data() As Byte, ByVal DataLen As Integer) As Integer
        Dim ChkSum As Integer = 0
        ' Adds the first DataLen bytes modulo 256. Callers pass UBound of the packet, so the end
        ' marker is left out and the checksum slot is still 0 when summed; in effect the sum
        ' covers every byte before the checksum.
        For i As Integer = 0 To DataLen - 1
            ChkSum = (ChkSum + Data(i)) Mod 256
        Next
        CheckSum = ChkSum
    End Function

    '取得Cmd Return 代碼訊息
    Public Function GetErrorMsg(ByVal ErrorCode As Integer) As String
        Dim ErrorMsg As String = ""
        ' Codes 0 to 9 are those carried in byte 7 of a reply. Connect sets -2, and -4 (set by
        ' Connect and SendAndReceiveData) has no case of its own, so it falls to the ERROR! text.
        Select Case ErrorCode
            Case 0 : ErrorMsg = "Success"
            Case 2 : ErrorMsg = "Unknown error has occurred"
            Case 3 : ErrorMsg = "Not a registered user"
            Case 4 : ErrorMsg = "Check sum error"
            Case 5 : ErrorMsg = "Other packet error"
            Case 8 : ErrorMsg = "Unknown command"
            Case 9 : ErrorMsg = "Unacceptable parameter; this value is returned when an invalid date is entered"
            Case -1 : ErrorMsg = "Ip is not exist"
            Case -2 : ErrorMsg = "Port is error"
            Case Else : ErrorMsg = "ERROR!"
        End Select
        GetErrorMsg = ErrorMsg
    End Function

    '把long值轉成N bytes,StartIdx由左到右,,eg. 123456 ->(NBytes=3 -> &h01,&he2,&h40)
    Public Sub CalcIntToNByte(ByVal Int0 As Long, ByRef Bytes() As Byte, ByRef StartIdx As Integer, ByRef EndIdx As Integer)
        ' Writes from EndIdx back to StartIdx, one low byte per step, so the result is big-endian.
        ' Once the value is used up, the remaining leading bytes become 0, and any bytes that do
        ' not fit between the indices are dropped. E.g. 14 into indices 2..5 gives 00 00 00 0E.
        For i As Integer = EndIdx To StartIdx Step -1
            If Int0 = 0 Then
                Bytes(i) = 0
            Else
                Bytes(i) = (Int0 \ 16 Mod 16) * 16 + (Int0 Mod 16)
                Int0 = Int0 \ 256
            End If
        Next
    End Sub

    '把long值轉成nbytes, by index | 1 | 2 | 3 | 4 |輸入的值以4 9 0 0轉成 00 00 90 04
    Public Sub CalcIntToNByteU(ByVal Int0 As Long, ByRef Bytes() As Byte, ByRef StartIdx As Integer, ByRef EndIdx As Integer)
        ' Same byte extraction as CalcIntToNByte, but walking upward from StartIdx, so the least
        ' significant byte lands first (little-endian): &H9004 into 1..4 gives 04 90 00 00.
        For i As Integer = StartIdx To EndIdx
            If Int0 = 0 Then
                Bytes(i) = 0
            Else
                Bytes(i) = (Int0 \ 16 Mod 16) * 16 + (Int0 Mod 16)
                Int0 = Int0 \ 256
            End If
        Next
    End Sub

    '把N bytes轉成long值,StartIdx由左到右,,eg. Calc3ByteToInt(&h01,&he2,&h40) ->123456
    Public Function CalcNByteToInt(ByRef Bytes() As Byte, ByRef StartIdx As Integer, ByRef EndIdx As Integer) As Long
        Dim LongValue As Long = 0
        For i As Integer = StartIdx To EndIdx
            ' 16^((EndIdx-i)*2) equals 256^(EndIdx-i), so the byte at EndIdx has weight 1. The ^
            ' operator works in Double, so the sum is built as a Double and converted to Long on
            ' assignment.
            LongValue = LongValue + Bytes(i) * ((16) ^ ((EndIdx - i) * 2))
        Next
        Return LongValue
    End Function

    '把String轉成byte,會自動補零,eg."123456" -> &h31,&h32,&h33,&h34,&h35,&h36,&h00
    Public Sub CalcStringToNByte(ByRef StrBuf As String, ByRef Bytes() As Byte, ByVal StartIdx As Integer, ByVal EndIdx As Integer, Optional ByVal Lang As String = "big5")
        ' Null or empty input returns at once and leaves the target bytes unchanged rather than
        ' zeroing them.
        If String.IsNullOrEmpty(StrBuf) Then Exit Sub
        ' The global Language setting overrides any Lang passed in: with CHS the text is always
        ' encoded as gb2312.
        If Language = "CHS" Then Lang = "gb2312"

        'tmpbytes里面有StrBuf中每個字的code
        Dim tmpbytes() As Byte = System.Text.Encoding.GetEncoding(Lang).GetBytes(StrBuf)

        '复制数组长度至tmpbytes
        ReDim Preserve tmpbytes(EndIdx - StartIdx + 1)

        '把StrBuf的code保存到Bytes中
        For i As Integer = StartIdx To EndIdx
            Bytes(i) = tmpbytes(i - StartIdx)
        Next
    End Sub

    '把N bytes轉成string,eg. {d1,d4}->told
    Public Function CalcNByteToString(ByRef Bytes() As Byte, ByVal StartIdx As Integer, ByVal EndIdx As Integer, Optional ByVal Lang As String = "big5") As String
        Dim i As Integer
        ' Scratch buffer of 20 bytes, so the field between StartIdx and EndIdx can hold at most 20
        ' bytes.
        Dim TmpBytes(19) As Byte
        For i = 0 To EndIdx - StartIdx
            ' Stops at the first zero byte, which is treated as the string terminator.
            If Bytes(StartIdx + i) = 0 Then Exit For
            TmpBytes(i) = Bytes(StartIdx + i)
        Next
        ' After the loop, i is the terminator position or the field length, so the buffer is
        ' trimmed to the bytes copied. A leading zero gives ReDim (-1), an empty array, and
        ' therefore an empty string.
        ReDim Preserve TmpBytes(i - 1)
        If Language = "CHS" Then Lang = "gb2312"
        Return System.Text.Encoding.GetEncoding(Lang).GetString(TmpBytes)
    End Function

    '把N bytes轉成string(Hex),eg. {0,d},{123}->{"00","0d"},{"7b"}
    Public Sub CalcNByteToHexArray(ByRef Bytes() As Byte, ByVal StartIdx As Integer, ByVal EndIdx As Integer, ByRef Arrays() As String)
        ' Arrays is replaced with one zero-based slot per byte in the range.
        ReDim Arrays(EndIdx - StartIdx)
        For i As Integer = StartIdx To EndIdx
            Arrays(i - StartIdx) = IIf(Bytes(i) < 16, "0" & Hex(Bytes(i)), Hex(Bytes(i)))
        Next
    End Sub

    '把Date轉成3Byte,yymmdd
    Public Sub CalcDateTo3Byte(ByRef NowDate As Date, ByRef Byte1 As Byte, ByRef Byte2 As Byte, ByRef Byte3 As Byte)
        ' The year is stored as an offset from 2000, so only years 2000 to 2255 fit in the byte.
        Byte1 = NowDate.Year - 2000
        Byte2 = NowDate.Month
        Byte3 = NowDate.Day
    End Sub

    '把3Byte轉成Date,yymmdd
    Public Sub Calc3ByteToDate(ByRef Byte1 As Byte, ByRef Byte2 As Byte, ByRef Byte3 As Byte, ByRef NowDate As Date)
        ' Builds a year/month/day hour:minute:second string that keeps the time already in
        ' NowDate, then relies on implicit conversion to parse it back into a Date. The result
        ' therefore depends on the current culture's date parsing.
        NowDate = 2000 + Byte1 & "/" & Byte2 & "/" & Byte3 & " " & NowDate.Hour & ":" & NowDate.Minute & ":" & NowDate.Second
    End Sub

    '把Time轉成3Byte,hhmmss
    Public Sub CalcTimeTo3Byte(ByRef NowDate As Date, ByRef Byte1 As Byte, ByRef Byte2 As Byte, ByRef Byte3 As Byte)
        Byte1 = NowDate.Hour
        Byte2 = NowDate.Minute
        Byte3 = NowDate.Second
    End Sub

    '把3Byte轉成Time,hhmmss
    Public Sub Calc3ByteToTime(ByRef Byte1 As Byte, ByRef Byte2 As Byte, ByRef Byte3 As Byte, ByRef NowDate As Date)
        ' Keeps the date part of NowDate and replaces its time with the three bytes, parsed the
        ' same way as in Calc3ByteToDate.
        NowDate = NowDate.Year & "/" & NowDate.Month & "/" & NowDate.Day & " " & Byte1 & ":" & Byte2 & ":" & Byte3
    End Sub

    '把6位的Tpw轉成6Byte
    Public Sub CalcTpwTo6Byte(ByRef Tpw As String, ByRef Byte1 As Byte, ByRef Byte2 As Byte, ByRef Byte3 As Byte, ByRef Byte4 As Byte, ByRef Byte5 As Byte, ByRef Byte6 As Byte)
        ' Tpw needs at least six characters, and each character becomes its Asc code.
        Byte1 = Asc(Tpw.Chars(0))
        Byte2 = Asc(Tpw.Chars(1))
        Byte3 = Asc(Tpw.Chars(2))
        Byte4 = Asc(Tpw.Chars(3))
        Byte5 = Asc(Tpw.Chars(4))
        Byte6 = Asc(Tpw.Chars(5))
    End Sub

    '把n位的Tpw轉成3Byte
    Public Sub CalcTpwTo3Byte(ByRef Tpw As String, ByRef Bytes() As Byte, ByRef startidx As Integer, ByRef endidx As Integer)
        For i As Integer = startidx To endidx
            ' Fills every index from startidx to endidx: characters become their Asc codes and
            ' positions past the end of Tpw become 0. E.g. "12" into 0..2 gives &H31,&H32,&H00.
            If Tpw.Length <= i - startidx Then
                Bytes(i) = 0
            Else
                Bytes(i) = Asc(Tpw.Chars(i - startidx))
            End If
        Next
    End Sub

    '把6Byte轉成6位的Tpw
    Public Function Calc6ByteToTpw(ByRef Byte1 As Byte, ByRef Byte2 As Byte, ByRef Byte3 As Byte, ByRef Byte4 As Byte, ByRef Byte5 As Byte, ByRef Byte6 As Byte) As String
        ' Chr reverses the Asc conversion used when encoding; zero bytes come back as Chr(0) and
        ' are not dropped.
        Return Chr(Byte1) & Chr(Byte2) & Chr(Byte3) & Chr(Byte4) & Chr(Byte5) & Chr(Byte6)
    End Function

    '把3Byte轉成３位的Tpw
    Public Function Calc3ByteToTpw(ByRef Byte1 As Byte, ByRef Byte2 As Byte, ByRef Byte3 As Byte) As String
        Return Chr(Byte1) & Chr(Byte2) & Chr(Byte3)
    End Function

    '16進制轉化為十進制
    Public Function HexToDec(ByVal strHEX As String) As Long
        Dim decValue As Long
        Dim a As Integer = strHEX.Length
        For i As Integer = 1 To strHEX.Length
            a = strHEX.Length - i
            Dim charCode As Integer = Asc(Mid(strHEX, i, 1))
            ' Codes 65 and up are read as letters, with A (65) minus 55 giving 10, so the text is
            ' expected in uppercase. E.g. "1F" gives 1*16 + 15 = 31.
            If charCode >= 65 Then
                decValue = decValue + (16 ^ a) * (charCode - 55)
            Else
                decValue = decValue + (16 ^ a) * (charCode - 48)
            End If
        Next
        HexToDec = decValue
    End Function

    Private Sub SendAndReceiveData(ByRef CTSocket As Socket, ByRef SendData() As Byte, ByRef Receivedata() As Byte, ByRef RetCode As Integer, Optional ByVal ReSend As Boolean = True)
        ' Buffer for the streaming path; each Receive reads at most 8192 bytes.
        Dim tXBuff(8191) As Byte
        Try
            If ReSend Then
                ' Commands 51 and 219 get a 10-second receive timeout; every other command gets 5
                ' seconds.
                If SendData(7) = 51 OrElse SendData(7) = 219 Then
                    CTSocket.ReceiveTimeout = 10000
                Else
                    CTSocket.ReceiveTimeout = 5000
                End If
                CTSocket.SendTimeout = 5000
                CTSocket.ReceiveBufferSize = 2048
                CTSocket.Send(SendData)
                ' A single Receive fills the caller's fixed-size array, and byte 7 of the reply is
                ' the return code. Replies start with 8, so any other first byte counts as a
                ' failure: RetCode becomes -4 and byte 7 is set to 20.
                CTSocket.Receive(Receivedata)
                RetCode = Receivedata(7)
                If Receivedata(0) <> 8 Then
                    RetCode = -4
                    Receivedata(7) = 20
                    Exit Sub
                End If
            Else
                Dim num As Integer
                ' Starts with one element, and each pass grows it by the bytes just read. The
                ' array stays one byte longer than RecvBytes, with the data at the front.
                ReDim Receivedata(0)
                Dim RecvBytes As Integer = 0
                Do
                    num = CTSocket.Receive(tXBuff)
                    ReDim Preserve Receivedata(Receivedata.Length + num - 1)
                    Array.Copy(tXBuff, 0, Receivedata, RecvBytes, num)
                    RecvBytes += num
                    ' Parameter.cmd picks which form shows progress. The bar counts received bytes
                    ' in units of 16, and DoEvents lets the form repaint between blocking Receive
                    ' calls.
                    Select Case Parameter.cmd
                        Case "Down_Log"
                            Application.DoEvents()
                            Down_DoorLog.ProgressBar.Value = RecvBytes \ 16
                            Down_DoorLog.StatusLabel1.Text = "Download : " & Down_DoorLog.ProgressBar.Value & "/" & Down_DoorLog.ProgressBar.Maximum
                        Case "MainForm"
                            Application.DoEvents()
                            MainForm.ProgressBar.Value = RecvBytes \ 16
                            MainForm.StatusLabel1.Text = "Download : " & MainForm.ProgressBar.Value & "/" & MainForm.ProgressBar.Maximum
                    End Select
                    ' Success comes only when the running total equals Allbytes exactly. Otherwise
                    ' the loop runs until Receive returns 0, and RetCode keeps the value it had on
                    ' entry.
                    If Allbytes = RecvBytes Then RetCode = 0 : Exit Do
                Loop Until num <= 0
            End If
        Catch ex As SocketException
            ' Reports the error, sets RetCode to -4 and marks byte 7 as failed, as below.
            RetCode = -4
            ' The length check keeps a short reply array from being indexed past its end.
            If Receivedata.Length > 7 Then Receivedata(7) = 20
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        Catch ex As Exception
            RetCode = -4
            If Receivedata.Length > 7 Then Receivedata(7) = 20
            MsgBox(ex.ToString)
            If Parameter.cmd <> "MainForm" Then MsgBox(Parameter.ini("Error_Conn"))
        End Try
    End Sub
    '*** Socket protocol Function || Sub ***

    Public Sub wait(ByVal seconds As Double)
        Dim startTime As DateTime = Now()
        Dim targetTime As DateTime = startTime.AddSeconds(seconds)
        ' Busy-waits, comparing only the Second field of the current time with the target, so the
        ' pause ends as soon as the clock's seconds match the target's seconds.
        Do While Now().Second <> targetTime.Second
        Loop
    End Sub

    '* Function Name: Connect
    '* Description: if unit is net or com, the function will connect with the specified IP and Port
    '* Parameters: IP - Unit IP
    '              Port- Unit Port
    '              RetCode - Return code
    '* call: DeleteUser,DeleteAllUsers,GetAllUsersNumber....
    '* Return: Boolean - true or false
    '**********************************************************************************************************
    Public Function Connect(ByRef CTSocket As Socket, ByRef IP As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean
        ' Makes up to five attempts, one second apart. A SocketException ends the attempts at
        ' once, with RetCode -2 and the socket closed. Any other exception closes the socket and
        ' puts a fresh one into the caller's variable, which is passed ByRef, before the next try.
        For i As Integer = 1 To 5 Step 1
            Try
                CTSocket.Connect(IP, Port)
                ' Exit Function still runs the Finally block, which sets RetCode to 0 because the
                ' socket is now connected.
                Connect = True : Exit Function
            Catch ex As SocketException
                RetCode = -2
                CTSocket.Close()
                MsgBox(Parameter.ini("Error_Conn"))
                Exit Function
            Catch ex As Exception
                RetCode = -4
                If IsConnected(CTSocket) Then CTSocket.Disconnect(True)
                CTSocket.Close()
                CTSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            Finally
                'If the socket is connected, clean the code result to success.
                If IsConnected(CTSocket) Then RetCode = 0
            End Try
            wait(1)
        Next
        ' Reached only after all five tries fail without a SocketException.
        Return RetCode = 0
    End Function

    Public Sub DisConnect(ByRef CTSocket As Socket, ByVal ReUseSocket As Boolean)
        CTSocket.Close()
    End Sub

    '* Function Name: Close
    '* Description: Disconnect Net.
    '* Parameters: CTSocket: The socket with unit,for which you want to disconnect
    '********************************************************************************
    Public Sub Close(ByRef CTSocket As Socket)
        CTSocket.Close()
    End Sub

    '* Function Name:
    '* Description: detecting Net connection status
    '* Parameters: CTSocket: The socket with unit
    '* Return: socket.connected
    '**********************************************************************************************************
    Public Function IsConnected(ByRef CTSocket As Socket) As Boolean
        Return CTSocket.Connected
    End Function

    '判斷Ip及Port是否存在
    Public Function IsIPExist(ByVal IP As String, ByVal Port As Integer) As Boolean
        ' A temporary socket used only to probe the address; it is closed on both outcomes.
        Dim lsckTmp As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Try
            ' A successful connect returns True after half a second. A SocketException is
            ' swallowed and leads to False, while any other exception propagates to the caller.
            lsckTmp.Connect(IP, Port)
            wait(0.5)
            lsckTmp.Close()
            Return True
        Catch ex As SocketException
        Finally
            If IsConnected(lsckTmp) Then
            End If
        End Try
        lsckTmp.Close()
        wait(0.5)
        Return False
    End Function

    Public Function DeleteUser(ByRef Tid As String, ByRef UserId As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean
        ' Each command uses a new socket, so IsConnected is false and Connect always runs; if it
        ' fails, RetCode holds Connect's code.
        Dim LSckA As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData(13) As Byte
        Dim Receivedata(9) As Byte

        If CBool(IsConnected(LSckA)) = False Then If CBool(Connect(LSckA, Ip, Port, RetCode)) = False Then Return False

        ' With the key on, six bytes taken from pairs of hex digits in Conn_Key go after the
        ' command byte, and KeyOffset moves the user id, checksum and end marker 6 places right. Conn_Key
        ' needs at least 12 hex characters.
        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve SendData(19)
            SendData(8) = "&H" & Conn_Key.Substring(0, 2)
            SendData(9) = "&H" & Conn_Key.Substring(2, 2)
            SendData(10) = "&H" & Conn_Key.Substring(4, 2)
            SendData(11) = "&H" & Conn_Key.Substring(6, 2)
            SendData(12) = "&H" & Conn_Key.Substring(8, 2)
            SendData(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        ' Layout without the key: bytes 0-1 are 6 and 2, 2-5 the big-endian total length, 6 the
        ' device byte, 7 the command, 8-11 the user id, 12 the checksum and 13 the end byte 3.
        ' With the key the length field reads 20 and everything from the user id on sits six
        ' places later.
        SendData(0) = 6
        SendData(1) = 2
        CalcIntToNByte(14 + KeyOffset, SendData, 2, 5) 'DataLen(Undefine)=14'Size Of Packet
        ' Tid is converted implicitly from String to Byte, so it must be a number from 0 to 255.
        SendData(6) = Tid 'DevType=4,DevNo = 1
        SendData(7) = 1 'Command=CMD_DELETE_USER
        ' UserId must be numeric; e.g. "123456" becomes 00 01 E2 40.
        CalcIntToNByte(CLng(UserId), SendData, 8 + KeyOffset, 11 + KeyOffset)
        ' UBound is 13, or 19 with the key, so the sum takes every byte up to the checksum slot,
        ' which is still 0.
        SendData(12 + KeyOffset) = CheckSum(SendData, UBound(SendData)) 'CheckSum
        SendData(13 + KeyOffset) = 3

        ' Blocks until the reply arrives or the timeout expires; RetCode becomes reply byte 7 or
        ' -4.
        SendAndReceiveData(LSckA, SendData, Receivedata, RetCode)
        DisConnect(LSckA, True)
        Return RetCode = 0
    End Function

    Public Function DeleteAllUsers(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean
        Dim LSckA As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData(9) As Byte
        Dim Receivedata(9) As Byte

        ' LSckA is connected before the count query, and that query makes its own separate
        ' connection, so two sockets to the unit are open at once.
        If CBool(IsConnected(LSckA)) = False Then If CBool(Connect(LSckA, Ip, Port, RetCode)) = False Then Return False

        ' A count of 0 closes the socket and returns without sending the delete. GetAllUsersNumber
        ' also returns 0 on failure, with RetCode then holding that failure, so False is returned.
        If GetAllUsersNumber(Tid, Ip, Port, RetCode) = 0 Then DisConnect(LSckA, True) : Return RetCode = 0

        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve SendData(15)
            SendData(8) = "&H" & Conn_Key.Substring(0, 2)
            SendData(9) = "&H" & Conn_Key.Substring(2, 2)
            SendData(10) = "&H" & Conn_Key.Substring(4, 2)
            SendData(11) = "&H" & Conn_Key.Substring(6, 2)
            SendData(12) = "&H" & Conn_Key.Substring(8, 2)
            SendData(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendData(0) = 6
        SendData(1) = 2
        ' Commands without payload are 10 bytes, or 16 with the key: header, device, command,
        ' checksum at 8+KeyOffset, and end marker 3.
        CalcIntToNByte(10 + KeyOffset, SendData, 2, 5) 'DataLen(Undefine)
        SendData(6) = Tid 'DevType=4,DevNo = 1
        SendData(7) = 2 '02 - CMD_DELETE_ALL_USERS
        ' UBound is 9, or 15 with the key, which is one past the checksum slot, so the sum covers
        ' the bytes before the checksum.
        SendData(8 + KeyOffset) = CheckSum(SendData, UBound(SendData))
        SendData(9 + KeyOffset) = 3

        SendAndReceiveData(LSckA, SendData, Receivedata, RetCode)
        DisConnect(LSckA, True)
        Return RetCode = 0
    End Function

    '是否已註冊
    Public Function IsUserRegistered(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef UserId As String, ByRef RetCode As Integer) As Boolean
        Dim LSckA As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData(13) As Byte
        Dim Receivedata(9) As Byte

        If CBool(IsConnected(LSckA)) = False Then If CBool(Connect(LSckA, Ip, Port, RetCode)) = False Then Return False

        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve SendData(19)
            SendData(8) = "&H" & Conn_Key.Substring(0, 2)
            SendData(9) = "&H" & Conn_Key.Substring(2, 2)
            SendData(10) = "&H" & Conn_Key.Substring(4, 2)
            SendData(11) = "&H" & Conn_Key.Substring(6, 2)
            SendData(12) = "&H" & Conn_Key.Substring(8, 2)
            SendData(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendData(0) = 6
        SendData(1) = 2
        CalcIntToNByte(14 + KeyOffset, SendData, 2, 5) 'DataLen(Undefine)=14'Size Of Packet
        SendData(6) = Tid 'DevType=4,DevNo = 1
        SendData(7) = 3 'Command=CMD_USER_REGISTERED
        CalcIntToNByte(CLng(UserId), SendData, 8 + KeyOffset, 11 + KeyOffset)
        SendData(12 + KeyOffset) = CheckSum(SendData, UBound(SendData)) 'CheckSum
        SendData(13 + KeyOffset) = 3

        SendAndReceiveData(LSckA, SendData, Receivedata, RetCode)
        DisConnect(LSckA, True)
        ' True only for return code 0. A reply code such as 3 (not a registered user) and a
        ' connection failure both give False, so RetCode tells them apart.
        Return RetCode = 0
    End Function

    '取得全部用戶數量
    Public Function GetAllUsersNumber(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Integer
        Dim LSckA As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData(9) As Byte
        ' The reply is 12 bytes, and the user count is in bytes 8 and 9.
        Dim Receivedata(11) As Byte

        ' Same connect step as the other commands, written with AndAlso; a failed connect returns
        ' a count of 0.
        If Not IsConnected(LSckA) AndAlso Not Connect(LSckA, Ip, Port, RetCode) Then Return 0

        If Key_Switch Then
            KeyOffset = 6
            ReDim Preserve SendData(15)
            SendData(8) = "&H" & Conn_Key.Substring(0, 2)
            SendData(9) = "&H" & Conn_Key.Substring(2, 2)
            SendData(10) = "&H" & Conn_Key.Substring(4, 2)
            SendData(11) = "&H" & Conn_Key.Substring(6, 2)
            SendData(12) = "&H" & Conn_Key.Substring(8, 2)
            SendData(13) = "&H" & Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendData(0) = 6
        SendData(1) = 2
        CalcIntToNByte(10 + KeyOffset, SendData, 2, 5) 'DataLen(Undefine)
        SendData(6) = Tid 'DevType=4,DevNo = 1
        SendData(7) = 4 'Command=CMD_GET_ALL_USER_ID
        SendData(8 + KeyOffset) = CheckSum(SendData, UBound(SendData)) 'CheckSum
        SendData(9 + KeyOffset) = 3

        SendAndReceiveData(LSckA, SendData, Receivedata, RetCode)
        DisConnect(LSckA, True)
        ' The count is big-endian, e.g. &H01,&H2C gives 300. Any nonzero RetCode returns 0, the
        ' same as a unit with no users, so callers must check RetCode.
        Return If(RetCode = 0, Calc2ByteToInt(Receivedata(8), Receivedata(9)), 0)
    End Function

End Module
