' Builds fixed-layout command frames for a door controller, sends each one over a new TCP
' connection and reads a reply of fixed size. Every function follows the same path: connect, size
' the send and receive buffers, optionally splice in six key bytes from Parameter.Conn_Key, and
' write the header (0x06, 0x02, a length field at 2..5, the Tid byte, and a command code at 7). It
' then writes the payload, a checksum and a 0x03 trailer, and calls SendAndReceiveData and then
' DisConnect. Each call rewrites the module-level KeyOffset, which shifts every field after the
' header. Read functions copy values out of fixed reply positions only when RetCode comes back
' zero.
Imports System.Net.Sockets
Imports System.Runtime.InteropServices.Marshal
Partial Module SCProtocol

    '(10.77)
    ' ******************************************
    '取消所有区合法卡内容
    '******************************************
    Public Function DelAllGroup(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Integer

        ' Sends command 0xC8 with no payload. The result is RetCode as Connect or
        ' SendAndReceiveData left it, and callers elsewhere in the module treat zero as success.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        ' A failed connect returns its error code without sending anything.
        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return RetCode
            End If
        End If

        ' The receive buffer is sized for an 11-byte reply. ReDim Preserve below only grows
        ' SendData, and the new slots stay zero until they are written.
        ReDim SendData(10 - 1)
        ReDim RecvData(11 - 1)

        ' With Key_Switch on, six key bytes parsed from twelve hex characters of Conn_Key go into
        ' positions 8..13. KeyOffset = 6 then moves every later field, the checksum and the trailer six
        ' places along. A Conn_Key shorter than twelve characters, or holding non-hex text, makes
        ' Substring or CByte throw before anything is sent.
        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(16 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            ' KeyOffset must be reset here because it is module-level, and an earlier call with
            ' the key switched on may have left it at 6.
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        ' 10 + KeyOffset equals the array length: eight head bytes, the checksum and the trailer, plus six
        ' when the key is present, giving 16.
        CalcIntToNByte(10 + KeyOffset, SendData, 2, 5)

        ' CByte(Tid) parses the string as a number, so Tid must read as a value from 0 to 255 (for
        ' example "1" gives 0x01), or the conversion throws.
        SendData(6) = CByte(Tid)
        SendData(7) = &HC8

        ' CheckSum runs after every earlier byte is filled and before the trailer is written, so
        ' the trailer slot still holds zero when it runs. Any field written after this line is not
        ' reflected in the value CheckSum saw.
        SendData(8 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(9 + KeyOffset) = &H3

        ' Only RetCode from this exchange reaches the caller, and RecvData is never inspected.
        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)
        ' DisConnect runs whatever RetCode came back, so the socket is closed after both a
        ' successful and a failed exchange.
        DisConnect(oSocket, True)

        Return RetCode
    End Function

    '(10.78)
    ' ******************************************
    '取得区机料内容
    '******************************************
    Public Function GetOneGroup(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal GroupIdx As Integer, ByRef Group As Integer(), ByRef GroupName As String) As Integer

        ' Sends command 0xD8 with a one-byte group index and, on success, unpacks a 36-byte reply
        ' into Group and GroupName.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return RetCode
            End If
        End If

        ReDim SendData(11 - 1)
        ReDim RecvData(36 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(17 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        ' With GroupIdx added, the length is 11 without the key and 17 with it, matching the two
        ' sizes given to SendData.
        CalcIntToNByte(11 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &HD8


        ' GroupIdx must be between 0 and 255 or CByte throws.
        SendData(8 + KeyOffset) = CByte(GroupIdx)
        SendData(9 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(10 + KeyOffset) = &H3

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)

        ' The outputs are left untouched when the exchange fails, so callers must check the result
        ' before reading Group or GroupName.
        If (RetCode = 0) Then
            ' Group is reallocated here to four entries, so the caller need not size it, and any
            ' array passed in is replaced.
            ReDim Group(4 - 1)
            Group(0) = RecvData(9)
            ' GroupName is decoded as Big5 from reply bytes 10..24, which lie between the first
            ' value at byte 9 and the three values at 25..27.
            GroupName = CalcNByteToString(RecvData, 10, 24, "big5")
            Group(1) = RecvData(25)
            Group(2) = RecvData(26)
            Group(3) = RecvData(27)
            ' RetCode is overwritten with reply byte 7, so after a successful exchange the
            ' function returns that byte rather than zero.
            RetCode = RecvData(7)
        End If

        DisConnect(oSocket, True)

        Return RetCode
    End Function

    '(10.79)
    ' ******************************************
    '设置门基本设定
    '******************************************
    Public Function SetDoorSetting(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal data() As String, ByVal Location As String) As Boolean

        ' Sends command 0xA9 with a payload built from data and Location. Without the key the
        ' payload fills frame bytes 8..45, which is 38 bytes. The function returns True only when
        ' RetCode is zero.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                ' Return 0 converts to False, and RetCode keeps the code Connect set.
                Return 0
            End If
        End If

        ReDim SendData(48 - 1)
        ReDim RecvData(11 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(54 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        ' The frame length is 48, or 54 with the key, which are the same values used to size
        ' SendData.
        CalcIntToNByte(48 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &HA9

        SendData(8 + KeyOffset) = &H0
        ' data needs at least sixteen entries. data(0) goes at 9 + KeyOffset, and data(1)..data(15) go at
        ' 30 + KeyOffset..44 + KeyOffset; each must convert to 0..255.
        SendData(9 + KeyOffset) = CByte(data(0))

        ' Location fills the twenty bytes 10 + KeyOffset..29 + KeyOffset as Big5.
        CalcStringToNByte(Location, SendData, 10 + KeyOffset, 29 + KeyOffset, "big5")

        SendData(30 + KeyOffset) = CByte(data(1))
        SendData(31 + KeyOffset) = CByte(data(2))
        SendData(32 + KeyOffset) = CByte(data(3))
        SendData(33 + KeyOffset) = CByte(data(4))
        SendData(34 + KeyOffset) = CByte(data(5))
        SendData(35 + KeyOffset) = CByte(data(6))
        SendData(36 + KeyOffset) = CByte(data(7))
        SendData(37 + KeyOffset) = CByte(data(8))
        SendData(38 + KeyOffset) = CByte(data(9))
        SendData(39 + KeyOffset) = CByte(data(10))
        SendData(40 + KeyOffset) = CByte(data(11))
        SendData(41 + KeyOffset) = CByte(data(12))
        SendData(42 + KeyOffset) = CByte(data(13))
        SendData(43 + KeyOffset) = CByte(data(14))
        SendData(44 + KeyOffset) = CByte(data(15))
        ' Bytes 8 + KeyOffset and 45 + KeyOffset are always sent as zero.
        SendData(45 + KeyOffset) = &H0
        
        ' Without the key the checksum lands at 46 and the trailer at 47, the last index of the
        ' 48-byte array.
        SendData(46 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(47 + KeyOffset) = &H3

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)
        DisConnect(oSocket, True)

        Return (RetCode = 0)
    End Function

    '(10.80)
    ' ******************************************
    '读回门基本设定
    '******************************************
    Public Function GetDoorSetting(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal Door As Integer, ByRef Record As Integer(), ByRef Location As String) As Boolean

        ' Sends command 0xD9 with a door number and reads back, from a 49-byte reply, the fields
        ' that SetDoorSetting writes.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return 0
            End If
        End If

        ReDim SendData(12 - 1)
        ReDim RecvData(49 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(18 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        CalcIntToNByte(12 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &HD9

        SendData(8 + KeyOffset) = &H0
        ' Door must be between 0 and 255. Byte 8 + KeyOffset is sent as zero, as in
        ' SetDoorSetting.
        SendData(9 + KeyOffset) = CByte(Door)

        SendData(10 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(11 + KeyOffset) = &H3

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)
        ' Record is not reallocated, so the caller must pass an array with at least sixteen
        ' entries, or assigning Record(15) throws.
        If (RetCode = 0) Then
            ' Location comes from reply bytes 11..30 (twenty bytes of Big5) and Record(0) from
            ' byte 10. Each field therefore sits one byte later than where SetDoorSetting placed
            ' it in its request.
            Location = CalcNByteToString(RecvData, 11, 30, "big5")
            Record(0) = RecvData(10)
            ' Record(i) takes reply byte 30 + i, so Record(1) is byte 31 and Record(15) is byte
            ' 45.
            For i As Integer = 1 To 15
                Record(i) = RecvData(30 + i)
            Next
        End If

        DisConnect(oSocket, True)

        ' The result tests reply byte 7, which is separate from RetCode; the caller receives
        ' RetCode through the ByRef argument.
        Return RecvData(7) = 0
    End Function

    '(10.81)
    ' ******************************************
    '设置保安旁通
    '******************************************
    Public Function SetSecurityByPass(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal Door As Integer, ByVal IsOpen As Boolean) As Integer

        ' Sends command 0xB9 with a zero byte, a door number and a flag, and returns RetCode.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return RetCode
            End If
        End If

        ReDim SendData(13 - 1)
        ReDim RecvData(11 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(19 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        CalcIntToNByte(13 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &HB9

        SendData(8 + KeyOffset) = &H0
        SendData(9 + KeyOffset) = CByte(Door)
        ' The flag is inverted: IsOpen True sends 0 and False sends 1. IIf yields an Object, which
        ' is converted to Byte on assignment.
        SendData(10 + KeyOffset) = IIf(IsOpen, 0, 1)
        SendData(11 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(12 + KeyOffset) = &H3

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)
        DisConnect(oSocket, True)

        Return RetCode
    End Function

    '(10.82)
    ' ******************************************
    '设置事件触发
    '******************************************
    Public Function SetEventTrigger(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal EventType As Integer, ByVal RelayNO As Integer, ByVal HoldTime As Integer) As Integer

        ' Sends command 0x69 with three one-byte values and returns RetCode.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return RetCode
            End If
        End If

        ReDim SendData(13 - 1)
        ReDim RecvData(11 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(19 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        CalcIntToNByte(13 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &H69


        ' EventType, RelayNO and HoldTime are Integers stored straight into bytes, so each must be
        ' between 0 and 255 or the implicit conversion throws an OverflowException.
        SendData(8 + KeyOffset) = EventType
        SendData(9 + KeyOffset) = RelayNO
        SendData(10 + KeyOffset) = HoldTime
        SendData(11 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(12 + KeyOffset) = &H3

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)
        DisConnect(oSocket, True)

        Return RetCode
    End Function

    '(10.83)
    ' ******************************************
    '读回事件触发
    '******************************************
    Public Function GetEventTrigger(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef EventType As Integer(,)) As Boolean

        ' Sends command 0x79 with no payload and reads a reply of variable length in two steps.
        ' The first step reads a 10-byte head that gives the total length and the record count.
        ' The second reads the remaining bytes, which are split into three-byte records.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return 0
            End If
        End If

        ReDim SendData(10 - 1)
        ' Only the 10-byte head is requested first. RecvData is grown to the full length once the
        ' head has passed the check below.
        ReDim RecvData(10 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(16 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        CalcIntToNByte(10 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &H79


        SendData(8 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(9 + KeyOffset) = &H3

        Dim Datalen As Integer
        Dim packets As Integer

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)

        If (RetCode = 0) Then

            ' Reply bytes 2..5 give the total length, and byte 9 gives the number of three-byte
            ' records.
            Datalen = CalcNByteToInt(RecvData, 2, 5)
            packets = CalcNByteToInt(RecvData, 9, 9)
            ' The head is rejected with RetCode -4 unless the count is between 0 and 255 and the
            ' length leaves room for every record without exceeding 777 bytes (12 + 255 * 3). For
            ' example, 3 records need a length of at least 10 + 9 = 19.
            If packets < 0 OrElse packets > 255 OrElse Datalen < 10 + packets * 3 OrElse Datalen > 12 + 255 * 3 Then
                RetCode = -4
                DisConnect(oSocket, True)
                Return False
            End If
            ' Preserve keeps the ten head bytes in place while RecvData grows to Datalen.
            ReDim Preserve RecvData(Datalen - 1)


            Dim body(1 - 1) As Byte
            ' Allbytes is set to the number of bytes still expected after the head, just before
            ' the second SendAndReceiveData call. That call passes False and a one-byte
            ' placeholder in body.
            Allbytes = Datalen - 10
            SendAndReceiveData(oSocket, SendData, body, RetCode, False)
            If RetCode = -4 Then
                DisConnect(oSocket, True)
                Return False
            End If
            ' body must hold at least Datalen - 10 bytes, because the copy below reads body(0)
            ' through body(Datalen - 11).
            If body Is Nothing OrElse body.Length < Datalen - 10 Then
                RetCode = -4
                DisConnect(oSocket, True)
                Return False
            End If
            ' Body byte k lands at reply index 10 + k, so the record offsets below count from the
            ' start of the whole reply.
            For i As Integer = 10 To UBound(RecvData)
                RecvData(i) = body(i - 10)
            Next
            ' EventType is reallocated to packets rows of three columns. A count of zero gives an
            ' array with no rows, and the loop below does not run.
            ReDim EventType(packets - 1, 3 - 1)
            ' Record i spans reply bytes 10 + 3i to 12 + 3i. For i = 2 that is bytes 16, 17 and
            ' 18, which the length check guarantees are present.
            For i As Integer = 0 To packets - 1
                EventType(i, 0) = RecvData(10 + i * 3)
                EventType(i, 1) = RecvData(11 + i * 3)
                EventType(i, 2) = RecvData(12 + i * 3)
            Next
        End If

        DisConnect(oSocket, True)

        Return RecvData(7) = 0
    End Function

    '(10.84)
    ' ******************************************
    '设置门反潜回
    '******************************************
    Public Function SetDoorAnti(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal Passback As Integer, ByVal Times As Integer) As Boolean

        ' Sends command 0xE9 with a one-byte Passback and a two-byte Times, and returns True only
        ' when RetCode is zero.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return 0
            End If
        End If

        ReDim SendData(13 - 1)
        ReDim RecvData(11 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(19 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        ' The length is 13, or 19 with the key: eight header bytes, one for Passback, two for
        ' Times, then the checksum and trailer.
        CalcIntToNByte(13 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &HE9

        SendData(8 + KeyOffset) = Passback

        ' Times takes the two bytes 9 + KeyOffset and 10 + KeyOffset, so it must fit in two bytes. Passback must
        ' fit in one.
        CalcIntToNByte(Times, SendData, 9 + KeyOffset, 10 + KeyOffset)

        SendData(11 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(12 + KeyOffset) = &H3

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)
        DisConnect(oSocket, True)

        Return (RetCode = 0)
    End Function

    '(10.85)
    ' ******************************************
    '读回门反潜回
    '******************************************
    Public Function GetDoorPassback(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef Passback As Integer, ByRef Times As Integer) As Boolean

        ' Sends command 0xF9 with no payload and reads a 14-byte reply holding the values that
        ' SetDoorAnti writes.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return 0
            End If
        End If

        ReDim SendData(10 - 1)
        ReDim RecvData(14 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(16 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        CalcIntToNByte(10 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &HF9

        SendData(8 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(9 + KeyOffset) = &H3

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)
        If (RetCode = 0) Then
            ' Passback comes from reply byte 9, and Times from the two bytes 10..11, matching the
            ' two-byte field SetDoorAnti sends. Both are left unchanged when RetCode is nonzero.
            Passback = RecvData(9)
            Times = CalcNByteToInt(RecvData, 10, 11)
        End If

        DisConnect(oSocket, True)
        Return RecvData(7) = 0
    End Function

    '(10.86)
    ' ******************************************
    '设置双门连锁
    '******************************************
    Public Function SetDualDoorInterlocking(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal Interlocking As Integer) As Integer

        ' Sends command 0x99 with the single byte Interlocking, which must be between 0 and 255,
        ' and returns RetCode.
        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return RetCode
            End If
        End If

        ReDim SendData(11 - 1)
        ReDim RecvData(11 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(17 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2


        CalcIntToNByte(11 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &H99

        SendData(8 + KeyOffset) = Interlocking
        SendData(9 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(10 + KeyOffset) = &H3

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)
        DisConnect(oSocket, True)

        Return RetCode
    End Function


    ''' <summary>
    ''' Sends command 0x89 with no payload and reads a 12-byte reply. On success, status takes reply
    ''' byte 9, and the result is True when reply byte 7 is zero.
    ''' </summary>
    Public Function GetDualDoor(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef status As Integer) As Boolean

        Dim oSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendData As Byte()
        Dim RecvData As Byte()

        If Not IsConnected(oSocket) Then
            If (Not Connect(oSocket, Ip, Port, RetCode)) Then
                Return 0
            End If
        End If

        ReDim SendData(10 - 1)
        ReDim RecvData(12 - 1)

        If (Parameter.Key_Switch) Then
            KeyOffset = 6
            ReDim Preserve SendData(16 - 1)
            SendData(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            SendData(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            SendData(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            SendData(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            SendData(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            SendData(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendData(0) = &H6
        SendData(1) = &H2

        CalcIntToNByte(10 + KeyOffset, SendData, 2, 5)

        SendData(6) = CByte(Tid)
        SendData(7) = &H89


        SendData(8 + KeyOffset) = CheckSum(SendData, UBound(SendData))

        SendData(9 + KeyOffset) = &H3

        SendAndReceiveData(oSocket, SendData, RecvData, RetCode, True)

        If (RetCode = 0) Then
            status = RecvData(9)
        End If

        DisConnect(oSocket, True)

        Return RecvData(7) = 0
    End Function

End Module
