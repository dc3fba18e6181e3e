' Builds request frames that read, count and delete history records on a remote unit over TCP, and
' parses the fixed-offset replies into integers, arrays and Big5 text. Most functions create a
' socket, connect, fill a frame, exchange it through SendAndReceiveData and disconnect. A frame
' holds two start bytes, a 4-byte length, the Tid byte, an operation byte, six optional key bytes,
' a checksum and an end byte. The module-level KeyOffset is set by each function before use and
' shifts the checksum and any payload past the key. GetAllHistorys and GetNewHistorys first read a
' 12-byte header, then fetch the record body in a second exchange.
Option Strict Off
Option Explicit On
Partial Module SCProtocol

#Region "History Protocol"
    ''' <summary>
    ''' Returns the integer in bytes 8-11 of a 12-byte reply. A failure also returns 0, so callers
    ''' must read RetCode to tell an empty store from an error.
    ''' </summary>
    Public Function GetHistoryNumber(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Integer
        Dim Sock As Net.Sockets.Socket
        Dim RecvBuff() As Byte
        Dim SendBuff() As Byte

        ' Each call builds its own socket, so nothing stays open between requests.
        Sock = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)


        ' Without a key the frame is ten bytes: start bytes 0-1, length 2-5, Tid 6, operation 7,
        ' checksum 8, end byte 9.
        ReDim SendBuff(9)
        ReDim RecvBuff(11)

        If IsConnected(Sock) = False Then
            ' RetCode is passed ByRef into Connect, so after a failed connect the caller sees
            ' whatever Connect stored there and gets 0.
            If Connect(Sock, Ip, Port, RetCode) = False Then
                Return 0
            End If
        End If

        ' With the key switch on, the frame grows to 16 bytes. KeyOffset, which is not a local,
        ' moves the checksum and end byte six places right, to 14 and 15.
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuff(15)
            ' Option Strict Off lets the string "&H" plus two hex characters convert implicitly to
            ' a Byte; for example "7F" becomes "&H7F", which is 127. Conn_Key must hold at least
            ' 12 characters or Substring throws.
            SendBuff(8) = "&H" & Parameter.Conn_Key.Substring(0, 2)
            SendBuff(9) = "&H" & Parameter.Conn_Key.Substring(2, 2)
            SendBuff(10) = "&H" & Parameter.Conn_Key.Substring(4, 2)
            SendBuff(11) = "&H" & Parameter.Conn_Key.Substring(6, 2)
            SendBuff(12) = "&H" & Parameter.Conn_Key.Substring(8, 2)
            SendBuff(13) = "&H" & Parameter.Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendBuff(0) = &H6
        SendBuff(1) = &H2
        ' The length field holds the whole frame size, 10 or 16, spread over bytes 2-5.
        CalcIntToNByte(10 + KeyOffset, SendBuff, 2, 5)
        ' Tid is a string converted implicitly to a single byte, so it must be a number from 0 to
        ' 255.
        SendBuff(6) = Tid
        SendBuff(7) = &H37

        ' The checksum is computed up to the last index while the checksum and end slots are still
        ' zero, so the end byte has to be written after it.
        SendBuff(8 + KeyOffset) = CheckSum(SendBuff, UBound(SendBuff))
        SendBuff(9 + KeyOffset) = &H3

        SendAndReceiveData(Sock, SendBuff, RecvBuff, RetCode, True)
        DisConnect(Sock, True)

        ' The socket is already closed here, but the reply stays in the buffer.
        If RetCode = 0 Then
            Return CalcNByteToInt(RecvBuff, 8, 11)
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Fetches one record as a 28-byte reply. It copies ten single-byte fields into HistoryData and
    ''' decodes four bytes as Big5 text into HistoryUser.
    ''' </summary>
    Public Function GetHistory(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef HistoryData() As Integer, ByRef HistoryUser As String, Optional ByVal WithDeletion As Boolean = False) As Boolean
        Dim Sock As Net.Sockets.Socket
        Dim SendBuff() As Byte
        Dim DataBuff() As Byte

        Sock = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

        ReDim SendBuff(9)
        ReDim DataBuff(27)

        If IsConnected(Sock) = False Then
            If Connect(Sock, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuff(15)
            SendBuff(8) = "&H" & Parameter.Conn_Key.Substring(0, 2)
            SendBuff(9) = "&H" & Parameter.Conn_Key.Substring(2, 2)
            SendBuff(10) = "&H" & Parameter.Conn_Key.Substring(4, 2)
            SendBuff(11) = "&H" & Parameter.Conn_Key.Substring(6, 2)
            SendBuff(12) = "&H" & Parameter.Conn_Key.Substring(8, 2)
            SendBuff(13) = "&H" & Parameter.Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendBuff(0) = &H6
        SendBuff(1) = &H2
        CalcIntToNByte(10 + KeyOffset, SendBuff, 2, 5)
        SendBuff(6) = Tid
        SendBuff(7) = &H2F

        SendBuff(8 + KeyOffset) = CheckSum(SendBuff, UBound(SendBuff))
        SendBuff(9 + KeyOffset) = &H3

        SendAndReceiveData(Sock, SendBuff, DataBuff, RetCode, True)
        ' On a nonzero RetCode, HistoryData and HistoryUser keep what the caller passed in.
        If RetCode = 0 Then

            ' HistoryData gets 16 slots, but only 0-9 are filled and 10-15 stay zero. Reply bytes
            ' 8-13 map to slots 0-5, 16-17 to slots 6-7, and 22-23 to slots 8-9. Bytes 14-15 and
            ' 24-27 are skipped.
            ReDim HistoryData(15)
            HistoryData(0) = DataBuff(8)
            HistoryData(1) = DataBuff(9)
            HistoryData(2) = DataBuff(10)
            HistoryData(3) = DataBuff(11)
            HistoryData(4) = DataBuff(12)
            HistoryData(5) = DataBuff(13)
            HistoryData(6) = DataBuff(16)
            HistoryData(7) = DataBuff(17)
            HistoryData(8) = DataBuff(22)
            HistoryData(9) = DataBuff(23)

            ' Bytes 18-21 are decoded with the Big5 code page.
            HistoryUser = CalcNByteToString(DataBuff, 18, 21, "big5")

        End If
        DisConnect(Sock, True)
        ' Success is the reply status byte at offset 7, which is read even when RetCode is
        ' nonzero.
        Return DataBuff(7) = 0
    End Function

    ''' <summary>
    ''' Sends the same request bytes as GetHistory and parses the 28-byte reply at the same offsets
    ''' into the same outputs.
    ''' </summary>
    Public Function GetOldestHistory(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef HistoryData() As Integer, ByRef HistoryUser As String) As Boolean
        Dim Sock As Net.Sockets.Socket
        Dim RecvBuff() As Byte
        Dim SendBuff() As Byte

        Sock = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

        ReDim SendBuff(9)
        ReDim RecvBuff(27)

        If IsConnected(Sock) = False Then
            If Connect(Sock, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuff(15)
            SendBuff(8) = "&H" & Parameter.Conn_Key.Substring(0, 2)
            SendBuff(9) = "&H" & Parameter.Conn_Key.Substring(2, 2)
            SendBuff(10) = "&H" & Parameter.Conn_Key.Substring(4, 2)
            SendBuff(11) = "&H" & Parameter.Conn_Key.Substring(6, 2)
            SendBuff(12) = "&H" & Parameter.Conn_Key.Substring(8, 2)
            SendBuff(13) = "&H" & Parameter.Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendBuff(0) = &H6
        SendBuff(1) = &H2
        CalcIntToNByte(10 + KeyOffset, SendBuff, 2, 5)
        SendBuff(6) = Tid
        SendBuff(7) = &H2F

        SendBuff(8 + KeyOffset) = CheckSum(SendBuff, UBound(SendBuff))
        SendBuff(9 + KeyOffset) = &H3

        SendAndReceiveData(Sock, SendBuff, RecvBuff, RetCode, True)
        If RetCode = 0 Then

            ' Uses the same slot mapping as GetHistory: ten slots filled and six left zero.
            ReDim HistoryData(15)
            HistoryData(0) = RecvBuff(8)
            HistoryData(1) = RecvBuff(9)
            HistoryData(2) = RecvBuff(10)
            HistoryData(3) = RecvBuff(11)
            HistoryData(4) = RecvBuff(12)
            HistoryData(5) = RecvBuff(13)
            HistoryData(6) = RecvBuff(16)
            HistoryData(7) = RecvBuff(17)
            HistoryData(8) = RecvBuff(22)
            HistoryData(9) = RecvBuff(23)

            HistoryUser = CalcNByteToString(RecvBuff, 18, 21, "big5")

        End If
        DisConnect(Sock, True)

        Return RecvBuff(7) = 0

    End Function
    ''' <summary>
    ''' Reads every record in two exchanges. A 12-byte header gives the total length in bytes 2-5
    ''' and the record count in bytes 8-11. A body of 16-byte records follows and is unpacked into
    ''' 13 columns per record.
    ''' </summary>
    Public Function GetAllHistorys(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef HistoryDatas(,) As Long) As Boolean
        Dim Sock As Net.Sockets.Socket
        Dim RecvBuff() As Byte
        Dim SendBuff() As Byte
        Dim tmp2 As Integer
        Dim Data() As Byte
        Dim i As Integer
        Sock = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

        ReDim SendBuff(9)
        ReDim RecvBuff(11)

        If IsConnected(Sock) = False Then
            If Connect(Sock, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuff(15)
            SendBuff(8) = "&H" & Parameter.Conn_Key.Substring(0, 2)
            SendBuff(9) = "&H" & Parameter.Conn_Key.Substring(2, 2)
            SendBuff(10) = "&H" & Parameter.Conn_Key.Substring(4, 2)
            SendBuff(11) = "&H" & Parameter.Conn_Key.Substring(6, 2)
            SendBuff(12) = "&H" & Parameter.Conn_Key.Substring(8, 2)
            SendBuff(13) = "&H" & Parameter.Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendBuff(0) = &H6
        SendBuff(1) = &H2
        CalcIntToNByte(10 + KeyOffset, SendBuff, 2, 5)
        SendBuff(6) = Tid
        SendBuff(7) = &H32

        SendBuff(8 + KeyOffset) = CheckSum(SendBuff, UBound(SendBuff))
        SendBuff(9 + KeyOffset) = &H3

        SendAndReceiveData(Sock, SendBuff, RecvBuff, RetCode, True)
        If RetCode = 0 Then
            Dim Allnum As Integer
            ' Allbytes is not a local. It holds the reply's total length here and the body length
            ' after the subtraction below.
            Allbytes = CalcNByteToInt(RecvBuff, 2, 5)
            Allnum = CalcNByteToInt(RecvBuff, 8, 11)
            ' Rejects headers whose length cannot hold the promised records. The product is taken
            ' as Long so a large count cannot overflow Integer. For example, an Allnum of 3 needs
            ' an Allbytes of at least 12 + 48 = 60.
            If Allnum < 0 OrElse Allbytes < 12 OrElse CLng(Allbytes) < 12L + CLng(Allnum) * 16L Then
                DisConnect(Sock, True)
                RetCode = -4
                Return False
            End If
            ' ReDim Preserve keeps the 12 header bytes and adds room for the body from index 12
            ' on. Data starts as a single byte and is filled by the next exchange.
            ReDim Preserve RecvBuff(Allbytes - 1)
            ReDim Data(0)
            ' Allbytes now counts only body bytes; for example, 60 becomes 48.
            Allbytes = Allbytes - 12

            ' The download form's progress bar is sized to the record count and reset to zero.
            Down_DoorLog.ProgressBar.Maximum = Allnum
            Down_DoorLog.ProgressBar.Value = 0
            ' The second exchange passes False as its last argument. Only RetCode -4 counts as
            ' failure here; the length check below catches a missing or short body.
            SendAndReceiveData(Sock, SendBuff, Data, RetCode, False)
            If RetCode = -4 Then
                DisConnect(Sock, True)
                Return False
            End If
            ' Data must hold at least the body length. Otherwise the socket is closed, RetCode
            ' becomes -4 and the function returns False.
            If Data Is Nothing OrElse Data.Length < Allbytes Then
                DisConnect(Sock, True)
                RetCode = -4
                Return False
            End If
            ' The body is copied behind the header so record offsets can be counted from the start
            ' of the full reply.
            For i = 12 To UBound(RecvBuff)
                RecvBuff(i) = Data(i - 12)
            Next i

            ' With an Allnum of 0 the first bound is -1, which gives an empty array and skips the
            ' loop.
            ReDim HistoryDatas(Allnum - 1, 12)
            For tmp2 = 0 To Allnum - 1

                ' Each record is 16 bytes starting at 12 + 16*tmp2. Bytes 0-9 go to columns 0-9,
                ' bytes 14-15 to columns 10-11, and bytes 10-13 become one integer in column 12.
                ' For example, record 2 starts at 44 and column 12 reads bytes 54-57.
                HistoryDatas(tmp2, 0) = RecvBuff(12 + tmp2 * 16)
                HistoryDatas(tmp2, 1) = RecvBuff(13 + tmp2 * 16)
                HistoryDatas(tmp2, 2) = RecvBuff(14 + tmp2 * 16)
                HistoryDatas(tmp2, 3) = RecvBuff(15 + tmp2 * 16)
                HistoryDatas(tmp2, 4) = RecvBuff(16 + tmp2 * 16)
                HistoryDatas(tmp2, 5) = RecvBuff(17 + tmp2 * 16)
                HistoryDatas(tmp2, 6) = RecvBuff(18 + tmp2 * 16)
                HistoryDatas(tmp2, 7) = RecvBuff(19 + tmp2 * 16)
                HistoryDatas(tmp2, 8) = RecvBuff(20 + tmp2 * 16)
                HistoryDatas(tmp2, 9) = RecvBuff(21 + tmp2 * 16)
                HistoryDatas(tmp2, 10) = RecvBuff(26 + tmp2 * 16)
                HistoryDatas(tmp2, 11) = RecvBuff(27 + tmp2 * 16)
                HistoryDatas(tmp2, 12) = CalcNByteToInt(RecvBuff, 22 + tmp2 * 16, 25 + tmp2 * 16)
            Next tmp2
            ' RetCode takes the reply status byte, so a nonzero status from the unit reaches the
            ' caller.
            RetCode = RecvBuff(7)
        End If
        DisConnect(Sock, True)
        Return RecvBuff(7) = 0
    End Function
    ''' <summary>
    ''' Deletes the record at HistoryIdx, which is sent as four bytes after any key bytes.
    ''' </summary>
    Public Function DelOneHistory(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef HistoryIdx As Integer) As Boolean
        Dim Sock As Net.Sockets.Socket
        Dim RecvBuff() As Byte
        Dim SendBuff() As Byte

        Sock = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

        ' The delete-one frame is 14 bytes without a key and 20 with one. The checksum and trailer
        ' sit at 12+KeyOffset and 13+KeyOffset.
        ReDim SendBuff(13)
        ' The reply is 14 bytes; only its status byte at 7 is examined.
        ReDim RecvBuff(13)

        If IsConnected(Sock) = False Then
            If Connect(Sock, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuff(19)
            SendBuff(8) = "&H" & Parameter.Conn_Key.Substring(0, 2)
            SendBuff(9) = "&H" & Parameter.Conn_Key.Substring(2, 2)
            SendBuff(10) = "&H" & Parameter.Conn_Key.Substring(4, 2)
            SendBuff(11) = "&H" & Parameter.Conn_Key.Substring(6, 2)
            SendBuff(12) = "&H" & Parameter.Conn_Key.Substring(8, 2)
            SendBuff(13) = "&H" & Parameter.Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendBuff(0) = &H6
        SendBuff(1) = &H2
        CalcIntToNByte(14 + KeyOffset, SendBuff, 2, 5)
        SendBuff(6) = Tid
        SendBuff(7) = &H34
        ' The index follows the key bytes: it sits at 8-11 without a key and at 14-17 with one.
        CalcIntToNByte(HistoryIdx, SendBuff, 8 + KeyOffset, 11 + KeyOffset)

        SendBuff(12 + KeyOffset) = CheckSum(SendBuff, UBound(SendBuff))
        SendBuff(13 + KeyOffset) = &H3

        SendAndReceiveData(Sock, SendBuff, RecvBuff, RetCode, True)
        DisConnect(Sock, True)
        ' The result comes from the reply status byte, which is read after the socket is closed.
        Return RecvBuff(7) = 0
    End Function
    ''' <summary>
    ''' Clears all records with a ten-byte request and a ten-byte reply; success means status byte 7
    ''' is zero.
    ''' </summary>
    Public Function DelAllHistorys(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean
        Dim Sock As Net.Sockets.Socket
        Dim RecvBuff() As Byte
        Dim SendBuff() As Byte

        Sock = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

        ReDim SendBuff(9)
        ReDim RecvBuff(9)

        If IsConnected(Sock) = False Then
            If Connect(Sock, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuff(15)
            SendBuff(8) = "&H" & Parameter.Conn_Key.Substring(0, 2)
            SendBuff(9) = "&H" & Parameter.Conn_Key.Substring(2, 2)
            SendBuff(10) = "&H" & Parameter.Conn_Key.Substring(4, 2)
            SendBuff(11) = "&H" & Parameter.Conn_Key.Substring(6, 2)
            SendBuff(12) = "&H" & Parameter.Conn_Key.Substring(8, 2)
            SendBuff(13) = "&H" & Parameter.Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendBuff(0) = &H6
        SendBuff(1) = &H2
        CalcIntToNByte(10 + KeyOffset, SendBuff, 2, 5)
        SendBuff(6) = Tid
        SendBuff(7) = &H33

        SendBuff(8 + KeyOffset) = CheckSum(SendBuff, UBound(SendBuff))
        SendBuff(9 + KeyOffset) = &H3

        SendAndReceiveData(Sock, SendBuff, RecvBuff, RetCode, True)
        DisConnect(Sock, True)

        Return RecvBuff(7) = 0

    End Function
    ''' <summary>
    ''' Works like GetHistoryNumber but reads a 14-byte reply and returns the integer in bytes 8-11.
    ''' A return of 0 can also mean failure, so check RetCode.
    ''' </summary>
    Public Function GetMaxHistoryNumber(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Integer
        Dim Sock As Net.Sockets.Socket
        Dim RecvBuff() As Byte
        Dim SendBuff() As Byte

        Sock = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

        ReDim SendBuff(9)
        ReDim RecvBuff(13)

        If IsConnected(Sock) = False Then
            If Connect(Sock, Ip, Port, RetCode) = False Then
                Return 0
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuff(15)
            SendBuff(8) = "&H" & Parameter.Conn_Key.Substring(0, 2)
            SendBuff(9) = "&H" & Parameter.Conn_Key.Substring(2, 2)
            SendBuff(10) = "&H" & Parameter.Conn_Key.Substring(4, 2)
            SendBuff(11) = "&H" & Parameter.Conn_Key.Substring(6, 2)
            SendBuff(12) = "&H" & Parameter.Conn_Key.Substring(8, 2)
            SendBuff(13) = "&H" & Parameter.Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendBuff(0) = &H6
        SendBuff(1) = &H2
        CalcIntToNByte(10 + KeyOffset, SendBuff, 2, 5)
        SendBuff(6) = Tid
        SendBuff(7) = &H38

        SendBuff(8 + KeyOffset) = CheckSum(SendBuff, UBound(SendBuff))
        SendBuff(9 + KeyOffset) = &H3

        ' The socket is closed before RetCode is checked; the reply buffer is unaffected.
        SendAndReceiveData(Sock, SendBuff, RecvBuff, RetCode, True)
        DisConnect(Sock, True)
        If RetCode = 0 Then

            Return CalcNByteToInt(RecvBuff, 8, 11)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Uses the same header check, body fetch and 16-byte record layout as GetAllHistorys, but
    ''' chooses which form's progress bar to size.
    ''' </summary>
    Public Function GetNewHistorys(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef HistoryDatas(,) As Long) As Integer
        Dim Sock As Net.Sockets.Socket
        Dim RecvBuff() As Byte
        Dim SendBuff() As Byte
        Dim tmp2 As Integer
        Dim Data() As Byte
        Dim i As Integer
        Sock = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

        ReDim SendBuff(9)
        ReDim RecvBuff(11)

        If IsConnected(Sock) = False Then
            If Connect(Sock, Ip, Port, RetCode) = False Then
                Return 0
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuff(15)
            SendBuff(8) = "&H" & Parameter.Conn_Key.Substring(0, 2)
            SendBuff(9) = "&H" & Parameter.Conn_Key.Substring(2, 2)
            SendBuff(10) = "&H" & Parameter.Conn_Key.Substring(4, 2)
            SendBuff(11) = "&H" & Parameter.Conn_Key.Substring(6, 2)
            SendBuff(12) = "&H" & Parameter.Conn_Key.Substring(8, 2)
            SendBuff(13) = "&H" & Parameter.Conn_Key.Substring(10, 2)
        Else
            KeyOffset = 0
        End If
        SendBuff(0) = &H6
        SendBuff(1) = &H2
        CalcIntToNByte(10 + KeyOffset, SendBuff, 2, 5)
        SendBuff(6) = Tid
        SendBuff(7) = &H39

        SendBuff(8 + KeyOffset) = CheckSum(SendBuff, UBound(SendBuff))
        SendBuff(9 + KeyOffset) = &H3

        SendAndReceiveData(Sock, SendBuff, RecvBuff, RetCode, True)
        If RetCode = 0 Then
            Dim Allnum As Integer
            Allbytes = CalcNByteToInt(RecvBuff, 2, 5)
            Allnum = CalcNByteToInt(RecvBuff, 8, 11)
            If Allnum < 0 OrElse Allbytes < 12 OrElse CLng(Allbytes) < 12L + CLng(Allnum) * 16L Then
                DisConnect(Sock, True)
                RetCode = -4
                Return 0
            End If
            ReDim Preserve RecvBuff(Allbytes - 1)
            ReDim Data(0)
            Allbytes = Allbytes - 12
            ' A Parameter.cmd of "Down_Log" selects the download form's progress bar; any other
            ' value uses the main form's.
            If Parameter.cmd = "Down_Log" Then
                Down_DoorLog.ProgressBar.Maximum = Allnum
                Down_DoorLog.ProgressBar.Value = 0
            Else
                MainForm.ProgressBar.Maximum = Allnum
                MainForm.ProgressBar.Value = 0
            End If
            SendAndReceiveData(Sock, SendBuff, Data, RetCode, False)
            If RetCode = -4 Then
                DisConnect(Sock, True)
                Return 0
            End If
            If Data Is Nothing OrElse Data.Length < Allbytes Then
                DisConnect(Sock, True)
                RetCode = -4
                Return 0
            End If
            For i = 12 To UBound(RecvBuff)
                RecvBuff(i) = Data(i - 12)
            Next i

            ReDim HistoryDatas(Allnum - 1, 12)
            For tmp2 = 0 To Allnum - 1

                HistoryDatas(tmp2, 0) = RecvBuff(12 + tmp2 * 16)
                HistoryDatas(tmp2, 1) = RecvBuff(13 + tmp2 * 16)
                HistoryDatas(tmp2, 2) = RecvBuff(14 + tmp2 * 16)
                HistoryDatas(tmp2, 3) = RecvBuff(15 + tmp2 * 16)
                HistoryDatas(tmp2, 4) = RecvBuff(16 + tmp2 * 16)
                HistoryDatas(tmp2, 5) = RecvBuff(17 + tmp2 * 16)
                HistoryDatas(tmp2, 6) = RecvBuff(18 + tmp2 * 16)
                HistoryDatas(tmp2, 7) = RecvBuff(19 + tmp2 * 16)
                HistoryDatas(tmp2, 8) = RecvBuff(20 + tmp2 * 16)
                HistoryDatas(tmp2, 9) = RecvBuff(21 + tmp2 * 16)
                HistoryDatas(tmp2, 10) = RecvBuff(26 + tmp2 * 16)
                HistoryDatas(tmp2, 11) = RecvBuff(27 + tmp2 * 16)

                HistoryDatas(tmp2, 12) = CalcNByteToInt(RecvBuff, 22 + tmp2 * 16, 25 + tmp2 * 16)
            Next tmp2
            RetCode = RecvBuff(7)
        End If
        DisConnect(Sock, True)
        ' Under Option Strict Off the Boolean converts to Integer, so success returns -1 (True)
        ' and failure returns 0. Callers should test for nonzero, not for 1.
        Return RetCode = 0
    End Function

    ''' <summary>
    ''' Fills a 13-byte frame with no key bytes: length 13 in bytes 2-5, Tid at 6, three time bytes
    ''' from NowDate at 8-10, checksum at 11 and end byte at 12.
    ''' </summary>
    Public Function TestProtocol(ByRef Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef NowDate As DateTime) As Integer
        Dim Sock As Net.Sockets.Socket
        Dim RecvBuff(9) As Byte
        Dim SendBuff(12) As Byte

        Sock = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

        SendBuff(0) = &H6
        SendBuff(1) = &H2
        CalcIntToNByte(13, SendBuff, 2, 5)
        SendBuff(6) = Tid
        SendBuff(7) = &H13
        CalcTimeTo3Byte(NowDate, SendBuff(8), SendBuff(9), SendBuff(10))
        SendBuff(11) = CheckSum(SendBuff, UBound(SendBuff))
        SendBuff(12) = &H3

    End Function

#End Region


End Module
