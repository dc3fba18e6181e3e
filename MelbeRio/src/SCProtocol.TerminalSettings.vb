' Implements one request/reply exchange per call with a terminal over TCP. Each public method
' opens its own IPv4 socket, builds a request frame, sends it through SendAndReceiveData,
' disconnects, and reads fixed reply positions when RetCode is 0. A frame is the bytes 6 and 2, a
' four-byte total length, the terminal number and a command code, then an optional six-byte
' connection key, the payload, a checksum and a closing 3. Request layout shifts with the
' module-level KeyOffset, which each method sets before it writes any field that depends on it.
' The date-time wrappers chain two calls in order.
Option Strict Off
Option Explicit On
Imports System.Net.Sockets
Partial Module SCProtocol

    ''' <summary>
    ''' 取得設備連線人數
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMaxUsersNumber(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Integer
        ' Sends command 5 and returns the two-byte value at reply positions 8 and 9. It returns 0
        ' when the connection or the exchange fails, so RetCode is the only way to tell a failure
        ' from a real zero. The frame layout and the steps set here are repeated, with other codes
        ' and payloads, by every single-request method below.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        ' Without a key the request is 10 bytes: header 0 to 7, checksum at 8, closing byte at 9.
        ' The reply buffer holds 12 bytes.
        Dim SendBuf(9) As Byte
        Dim RecvBuf(11) As Byte
        '------------------------------------------------------

        If IsConnected(TcpSocket) = False Then
            ' RetCode is passed by reference, so whatever Connect leaves in it is what the caller
            ' sees on this early return of 0.
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return 0
            End If
        End If
        ' KeyOffset is module-level state, not a local. It must be set on every call before any
        ' index that adds it is computed.
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ' Grows the frame by the 6 key bytes at positions 8 to 13. Every later field shifts by
            ' KeyOffset, and ReDim Preserve leaves the added bytes zero until they are set.
            ReDim Preserve SendBuf(15)
            ' Each pair of hex digits becomes one byte through the "&H" prefix; for example "1A"
            ' becomes 26. Conn_Key needs at least 12 characters, or Substring throws, and each
            ' pair must be valid hex, or CByte throws.
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        ' Bytes 0 and 1 are the same in every request this module builds, and the last byte is
        ' always 3.
        SendBuf(0) = 6
        SendBuf(1) = 2
        ' Bytes 2 to 5 carry the total frame length including the key, so it equals the array
        ' size: 10 without a key and 16 with one.
        CalcIntToNByte(10 + KeyOffset, SendBuf, 2, 5)
        ' Tid must be a decimal text whose value fits in 0 to 255 (for example "12" becomes 12);
        ' otherwise CByte throws after the socket is already connected.
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 5
        ' CheckSum gets the whole buffer up to UBound. Both the checksum slot and the closing byte
        ' are still zero at this point, so the closing 3 must be written after the checksum, or
        ' the checksum input would change.
        SendBuf(8 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(9 + KeyOffset) = 3
        ' SendAndReceiveData fills RecvBuf and sets RetCode. DisConnect then runs on success and
        ' on failure alike, so no connection outlives the call.
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            ' Reply fields are read at fixed positions from 8 onward whether or not a key was
            ' sent, because the key shifts only the request.
            GetMaxUsersNumber = Calc2ByteToInt(RecvBuf(8), RecvBuf(9))
        Else
            GetMaxUsersNumber = 0
        End If
    End Function

    ''' <summary>
    ''' 取得設備日期
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="NowDate"></param>
    ''' <param name="NowWeek"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDateOfTerminal(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NowDate As Date, ByRef NowWeek As Integer) As Boolean
        ' Sends command 16 and decodes a date from reply bytes 8 to 10 and a weekday from byte 11
        ' of a 14-byte reply. NowDate and NowWeek are left untouched whenever False is returned.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(9) As Byte
        Dim RecvBuf(13) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ' With the key the request grows to 16 bytes, so the checksum lands at 14 and the
            ' closing byte at 15.
            ReDim Preserve SendBuf(15)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(10 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 16
        SendBuf(8 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(9 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            ' NowWeek receives the raw weekday byte exactly as the terminal sent it, with no
            ' mapping to DayOfWeek.
            Calc3ByteToDate(RecvBuf(8), RecvBuf(9), RecvBuf(10), NowDate)
            NowWeek = RecvBuf(11)
        Else
            Return False
        End If

        ' Execution reaches this check only when RetCode is 0, because the else branch above has
        ' already returned False.
        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 設定設備日期
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="NowDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetDateOfTerminal(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NowDate As Date) As Boolean
        ' Sends command 17 with a four-byte payload of three date bytes and a weekday, for a
        ' 14-byte frame (20 with a key). The reply is 10 bytes and only RetCode is inspected.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(13) As Byte
        Dim RecvBuf(9) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(19)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(14 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 17
        ' CalcDateTo3Byte writes straight into the three array elements passed by reference, at 8,
        ' 9 and 10 without a key or 14, 15 and 16 with one.
        CalcDateTo3Byte(NowDate, SendBuf(8 + KeyOffset), SendBuf(9 + KeyOffset), SendBuf(10 + KeyOffset))
        ' The weekday is taken from NowDate through the .NET DayOfWeek enum, where Sunday is 0 and
        ' Saturday is 6. A Wednesday is sent as 3, whatever date the terminal currently holds.
        SendBuf(11 + KeyOffset) = CByte(NowDate.DayOfWeek)
        SendBuf(12 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(13 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            ' A 10-byte reply has no payload, so success depends on RetCode alone.
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 取得設備時間
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="NowDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTimeOfTerminal(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NowDate As Date) As Boolean
        ' Sends command 18 and decodes a time from reply bytes 8 to 10 of a 13-byte reply into
        ' NowDate. NowDate is not written when the exchange fails.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(9) As Byte
        Dim RecvBuf(12) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(15)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(10 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 18
        SendBuf(8 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(9 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            ' Calc3ByteToTime writes through the NowDate reference, so the caller's variable is
            ' changed only on this path.
            Calc3ByteToTime(RecvBuf(8), RecvBuf(9), RecvBuf(10), NowDate)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 設定設備時間
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="NowDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetTimeOfTerminal(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NowDate As Date) As Boolean
        ' Sends command 19 with three time bytes and no weekday. The frame is therefore 13 bytes,
        ' with the checksum at 11 and the closing byte at 12, or 19 bytes with the key, with them
        ' at 17 and 18.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(12) As Byte
        Dim RecvBuf(9) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(18)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If
        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(13 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 19
        ' CalcTimeTo3Byte fills the three payload slots in place before the checksum is computed
        ' over them.
        CalcTimeTo3Byte(NowDate, SendBuf(8 + KeyOffset), SendBuf(9 + KeyOffset), SendBuf(10 + KeyOffset))
        SendBuf(11 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(12 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' 取得設備日期與時間
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="NowDate"></param>
    ''' <param name="NowWeek"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDateTimeOfTerminal(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NowDate As Date, ByRef NowWeek As Integer) As Boolean
        ' Runs two separate round trips, each with its own connection: the date first, then the
        ' time into the same NowDate that the date call has just written. If the date call fails,
        ' the time is never asked for. RetCode holds the code of the last call that ran.
        If GetDateOfTerminal(Tid, Ip, Port, RetCode, NowDate, NowWeek) Then
            If GetTimeOfTerminal(Tid, Ip, Port, RetCode, NowDate) = False Then
                Return False
            End If
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 設定設備日期與時間
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="NowDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetDateTimeOfTerminal(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NowDate As Date) As Boolean
        ' Sends the date frame (command 17) and then the time frame (command 19) from the same
        ' NowDate. If the date succeeds but the time fails, the terminal keeps the new date while
        ' this returns False. True means both replies had RetCode 0.
        If SetDateOfTerminal(Tid, Ip, Port, RetCode, NowDate) Then
            If SetTimeOfTerminal(Tid, Ip, Port, RetCode, NowDate) = False Then
                Return False
            End If
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 設定設備ID碼
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="NewId">設定新的設備編號</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetTerminalId(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NewId As Integer) As Boolean
        ' Sends command 39 with a single payload byte holding the new terminal number, for an
        ' 11-byte frame or 17 with a key.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(10) As Byte
        Dim RecvBuf(9) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(16)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If
        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(11 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 39
        ' NewId has to fit in 0 to 255. A larger value makes CByte throw here, after Connect has
        ' run and before anything is sent.
        SendBuf(8 + KeyOffset) = CByte(NewId)
        SendBuf(9 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(10 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 設定設備重開機
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetTerminalReboot(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean
        ' Sends command 40 with no payload, using the same 10-byte frame as the read-only queries.
        ' True only reflects a reply with RetCode 0.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(9) As Byte
        Dim RecvBuf(9) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(15)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If
        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(10 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 40
        SendBuf(8 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(9 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 設定功能鍵
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="FKIndex">0~19 共20組</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetFKeyDefine(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal FunKeyName As String, ByVal FKIndex As Integer) As Boolean
        ' Sends command 41 with a one-byte key index and a 15-byte label. That gives 8 header
        ' bytes + 1 + 15 + checksum + closing byte = 26 bytes, or 32 with the key, where the
        ' checksum sits at 30 and the closing byte at 31.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(25) As Byte
        Dim RecvBuf(9) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(31)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If
        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(26 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 41
        ' The parameter notes give 0 to 19, but the only limit the code enforces is CByte's 0 to
        ' 255.
        SendBuf(8 + KeyOffset) = CByte(FKIndex)
        ' The label fills the 15 bytes from 9+KeyOffset to 23+KeyOffset in Big5, where a Chinese character takes
        ' two bytes. The checksum therefore sits at 24+KeyOffset.
        CalcStringToNByte(FunKeyName, SendBuf, 9 + KeyOffset, 23 + KeyOffset, "big5")
        SendBuf(24 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(25 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 刪除功能鍵
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="FKIndex">0~19 共20組</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DelFKeyDefine(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal FKIndex As Integer) As Boolean
        ' Sends command 42 with only the key index as payload, in the same 11-byte shape as
        ' SetTerminalId.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(10) As Byte
        Dim RecvBuf(9) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(16)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If
        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(11 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 42
        ' The index goes through the same CByte conversion as in SetFKeyDefine, so values outside
        ' 0 to 255 throw here.
        SendBuf(8 + KeyOffset) = CByte(FKIndex)
        SendBuf(9 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(10 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 取得設備密碼
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetTerminalPassword(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As String
        ' This overload has no NewTpw parameter and reads rather than writes. It sends command 46
        ' and turns the six reply bytes 8 to 13 of a 16-byte reply into the returned text.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(9) As Byte
        Dim RecvBuf(15) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                ' The function returns String, so with Option Strict Off this 0 reaches the caller
                ' as the text "0". RetCode is what marks the failure.
                Return 0
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(15)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If
        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(10 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 46
        SendBuf(8 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(9 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            ' The result comes from Calc6ByteToTpw applied to the six bytes in order, reply
            ' position 8 first.
            SetTerminalPassword = Calc6ByteToTpw(RecvBuf(8), RecvBuf(9), RecvBuf(10), RecvBuf(11), RecvBuf(12), RecvBuf(13))
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' 設定設備密碼
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <param name="NewTpw">設定新密碼，限定6碼</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetTerminalPassword(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NewTpw As String) As Boolean
        ' This overload takes NewTpw and writes it with command 43, a 6-byte payload and a 16-byte
        ' frame (22 with the key). Only RetCode is checked in the reply.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(15) As Byte
        Dim RecvBuf(9) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(21)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If
        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(16 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 43
        ' NewTpw is packed into the six bytes from 8+KeyOffset to 13+KeyOffset, and the parameter notes limit it
        ' to 6 characters.
        CalcTpwTo6Byte(NewTpw, SendBuf(8 + KeyOffset), SendBuf(9 + KeyOffset), SendBuf(10 + KeyOffset), SendBuf(11 + KeyOffset), SendBuf(12 + KeyOffset), SendBuf(13 + KeyOffset))
        ' The checksum goes after the six password bytes, at 14 or 20, and is computed while it
        ' and the closing byte are still zero.
        SendBuf(14 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(15 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 取得設備加密層級
    ''' </summary>
    ''' <param name="Tid">設備編號</param>
    ''' <param name="Ip"></param>
    ''' <param name="Port"></param>
    ''' <param name="RetCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSecurityLevel(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Integer
        ' Sends command 36 and returns the single byte at reply position 8 of an 11-byte reply. It
        ' returns 0 on a failed connection or exchange, so a level of 0 reported by the terminal
        ' can only be told apart through RetCode.
        Dim TcpSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuf(9) As Byte
        Dim RecvBuf(10) As Byte
        '------------------------------------------------------
        If IsConnected(TcpSocket) = False Then
            If Connect(TcpSocket, Ip, Port, RetCode) = False Then
                Return 0
            End If
        End If
        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuf(15)
            SendBuf(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendBuf(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendBuf(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendBuf(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendBuf(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendBuf(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If
        SendBuf(0) = 6
        SendBuf(1) = 2
        CalcIntToNByte(10 + KeyOffset, SendBuf, 2, 5)
        SendBuf(6) = CByte(Tid)
        SendBuf(7) = 36
        SendBuf(8 + KeyOffset) = CheckSum(SendBuf, UBound(SendBuf))
        SendBuf(9 + KeyOffset) = 3
        Call SendAndReceiveData(TcpSocket, SendBuf, RecvBuf, RetCode, True)
        DisConnect(TcpSocket, True)
        '------------------------------------------------------
        If RetCode = 0 Then
            ' The byte widens to Integer, so the result lies in 0 to 255.
            Return RecvBuf(8)
        Else
            Return 0
        End If
    End Function


End Module
