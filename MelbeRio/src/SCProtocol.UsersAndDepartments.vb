' Builds binary request frames for user, password, department and designation records, sends each
' over a new TCP connection and closes it afterwards. Every frame uses the same layout: bytes 0
' and 1 fixed, a 4-byte total frame length at 2 to 5, the terminal id at 6 and a request code at
' 7. The optional key follows, then the payload, a checksum and a fixed last byte. The
' module-level KeyOffset, Key_Switch and Conn_Key choose where payload fields land, so each
' function sets KeyOffset before computing any index. The two list readers also set the shared
' Allbytes before their second receive.
Imports System.Net.Sockets

Partial Module SCProtocol

    ''' <summary>
    ''' Accepts a list reply only if its length covers 10 header bytes plus 16 bytes per announced
    ''' entry, and stays within 256 entries. For example, Count 3 needs at least 58, and the ceiling
    ''' is always 10 + 16 * 256 = 4106. Long arithmetic keeps a huge length from overflowing before
    ''' the compare.
    ''' </summary>
    Private Function IsListFrameLength(ByVal FrameLength As Long, ByVal Count As Integer) As Boolean
        Return FrameLength >= 10 + 16 * CLng(Count) AndAlso FrameLength <= 10 + 16 * (CLng(Byte.MaxValue) + 1)
    End Function

    ''' <summary>
    ''' Sends one full user record, optionally with two-dimensional fingerprint data FD, and returns
    ''' True only when the exchange leaves RetCode at 0. UserDatas must hold at least 20 entries,
    ''' since indexes 0 to 19 are read. UserName needs index 3 only when UiLanguage is "ENGLISH".
    ''' </summary>
    Public Function SetUserDatas(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef UserId As UInteger, ByRef UserDatas() As Integer, ByRef UserName() As String, ByVal UiLanguage As String, Optional ByRef FD(,) As Byte = Nothing) As Boolean
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim i As Integer
        Dim SendBuffer() As Byte
        Dim ReceiveBuffer() As Byte
        Dim A1 As Integer
        Dim A2 As Integer
        ' A1 is the fingerprint byte count and A2 the fingerprint type, read from the last two
        ' UserDatas slots. The frame grows by A1 * A2 bytes, so with A1 = 512 and A2 = 2 the
        ' unkeyed buffer has 100 + 1024 = 1124 bytes.
        A1 = UserDatas(19)
        A2 = UserDatas(18)
        ' The upper bound 99 + A1 * A2 gives exactly the value later written into the length
        ' field, so the checksum and last byte land on the final two slots.
        ReDim SendBuffer(99 + A1 * A2)
        ReDim ReceiveBuffer(10)
        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return False
            End If
        End If

        ' The key takes bytes 8 to 13 and pushes every later field back by KeyOffset. KeyOffset is shared by the
        ' whole module, so each call sets it before any offset uses it.
        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(99 + A1 * A2 + KeyOffset)
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        ' Frame length is written before the payload and must match the buffer size: 100 fixed
        ' bytes, plus 6 when keyed, plus the fingerprint bytes.
        CalcIntToNByte(100 + KeyOffset + A1 * A2, SendBuffer, 2, 5)
        ' CByte needs Tid to be a number from 0 to 255, or the conversion throws before anything
        ' is sent.
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HAB
        ' The user id fills four bytes, and every later field index adds KeyOffset so the same
        ' layout works with or without the key.
        CalcIntToNByte(UserId, SendBuffer, 8 + KeyOffset, 11 + KeyOffset)
        SendBuffer(12 + KeyOffset) = UserDatas(0)
        SendBuffer(13 + KeyOffset) = UserDatas(1)
        SendBuffer(14 + KeyOffset) = UserDatas(2)
        ' Bytes 15 to 22 are sent as zeros; nothing in UserDatas maps to them.
        For i = 15 To 22
            SendBuffer(i + KeyOffset) = 0
        Next i
        CalcStringToNByte(UserName(0), SendBuffer, 23 + KeyOffset, 37 + KeyOffset, "big5")
        ' Bytes 38 to 52 and 60 to 74 are two 15-byte big5 name fields. For a non-English UI,
        ' UserName(1) goes in the first and the second is zeroed. For English, UserName(3) goes
        ' first and UserName(1) moves to the second field.
        If UiLanguage <> "ENGLISH" Then
            CalcStringToNByte(UserName(1), SendBuffer, 38 + KeyOffset, 52 + KeyOffset, "big5")
            For i = 60 To 74
                SendBuffer(i + KeyOffset) = 0
            Next i
        Else
            CalcStringToNByte(UserName(3), SendBuffer, 38 + KeyOffset, 52 + KeyOffset, "big5")
            CalcStringToNByte(UserName(1), SendBuffer, 60 + KeyOffset, 74 + KeyOffset, "big5")
        End If
        SendBuffer(53 + KeyOffset) = UserDatas(3)
        SendBuffer(54 + KeyOffset) = UserDatas(4)
        SendBuffer(55 + KeyOffset) = UserDatas(5)
        SendBuffer(56 + KeyOffset) = UserDatas(6)
        SendBuffer(57 + KeyOffset) = UserDatas(7)
        SendBuffer(58 + KeyOffset) = UserDatas(8)
        SendBuffer(59 + KeyOffset) = UserDatas(9)
        SendBuffer(75 + KeyOffset) = 0 'BirthdayFlag
        SendBuffer(76 + KeyOffset) = 0 'ReminderFlag
        SendBuffer(77 + KeyOffset) = UserDatas(10)
        SendBuffer(78 + KeyOffset) = UserDatas(11)
        ' The year fields get a one-byte slot here (start and end index equal), unlike the 4-byte
        ' length and id fields.
        CalcIntToNByte(UserDatas(12), SendBuffer, 79 + KeyOffset, 79 + KeyOffset) 'BirthDayYear
        SendBuffer(80 + KeyOffset) = UserDatas(13)
        SendBuffer(81 + KeyOffset) = UserDatas(14)
        CalcIntToNByte(UserDatas(15), SendBuffer, 82 + KeyOffset, 82 + KeyOffset) 'ReminderDayYear
        SendBuffer(83 + KeyOffset) = UserDatas(16)
        SendBuffer(84 + KeyOffset) = UserDatas(17)
        CalcStringToNByte(UserName(2), SendBuffer, 85 + KeyOffset, 94 + KeyOffset, "big5")
        ' The fingerprint type and length go ahead of the data so the receiver can size the
        ' trailing block; the length takes two bytes at 96 to 97.
        SendBuffer(95 + KeyOffset) = A2 'FingerDatasType
        CalcIntToNByte(A1, SendBuffer, 96 + KeyOffset, 97 + KeyOffset) 'FingerDatasLength
        ' Type 0 sends no fingerprint bytes. Type 1 copies row 0 of FD. Any other type copies row
        ' 0 and then row 1 directly after it, A1 bytes apart. FD must be supplied whenever A2 is
        ' not 0.
        If A2 = 0 Then
        ElseIf A2 = 1 Then
            ' When FD's second dimension does not match A1, it is resized, keeping its contents,
            ' so the copy loop can index columns 0 to A1 - 1.
            If UBound(FD, 2) <> A1 - 1 Then ReDim Preserve FD(1, A1)
            For i = 98 To A1 + 97
                SendBuffer(i + KeyOffset) = FD(0, i - 98)
            Next i
        Else
            If UBound(FD, 2) <> A1 - 1 Then ReDim Preserve FD(1, A1)
            ' Row 1 is placed A1 bytes after row 0 in the same pass. For A1 = 512, byte 98 gets
            ' FD(0, 0) and byte 610 gets FD(1, 0).
            For i = 98 To A1 + 97
                SendBuffer(i + KeyOffset) = FD(0, i - 98)
                SendBuffer(i + KeyOffset + A1) = FD(1, i - 98)
            Next i
        End If
        ' The checksum runs over the buffer once every payload byte is in place, so any field
        ' written after this line would not be covered by it.
        SendBuffer(98 + KeyOffset + A1 * A2) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(99 + KeyOffset + A1 * A2) = &H3
        ' The reply is only used for RetCode, and the socket is closed whether or not the exchange
        ' worked.
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        DisConnect(CTSocket, True)
        If RetCode = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Opens its own connection and hands it to the private overload, which sends the request and
    ''' closes the socket. If the connection fails, the numeric 0 is returned through the String
    ''' result, giving "0" instead of a password.
    ''' </summary>
    Public Function GetUserPasswd(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef UserId As String) As String
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return 0
            End If
        End If
        Return GetUserPasswd(CTSocket, Tid, RetCode, UserId)
    End Function

    ''' <summary>
    ''' Asks for the stored password of one user id and decodes it from the reply. The caller must
    ''' already have connected CTSocket. RetCode is not checked here, so a failed exchange still
    ''' returns whatever bytes 85 to 94 of the reply hold.
    ''' </summary>
    Private Function GetUserPasswd(ByRef CTSocket As Socket, ByVal Tid As String, ByRef RetCode As Integer, ByRef UserId As String) As String
        Dim SendBuffer(13) As Byte
        ' The reply is expected to be 95 bytes, and the password is read from its last 10 bytes,
        ' 85 to 94.
        Dim ReceiveBuffer(94) As Byte
        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(19) 'Key長度是6 Bytes，故多開6的容量
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        ' A 14-byte frame (20 with the key): header, 4-byte user id, checksum and last byte.
        CalcIntToNByte(14 + KeyOffset, SendBuffer, 2, 5)
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HDB
        ' UserId arrives as a string and must convert to an Integer, or CInt throws before the
        ' send.
        CalcIntToNByte(CInt(UserId), SendBuffer, 8 + KeyOffset, 11 + KeyOffset)
        SendBuffer(12 + KeyOffset) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(13 + KeyOffset) = &H3
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        DisConnect(CTSocket, True)
        Return CalcNByteToString(ReceiveBuffer, 85, 94, "big5")
    End Function

    ''' <summary>
    ''' Reads the department list in two stages. A 10-byte header gives the total length and entry
    ''' count, and a second receive brings the body. The body is decoded into parallel index and
    ''' name arrays. Returns False on connect failure, a bad length, a short body or a zero entry
    ''' count.
    ''' </summary>
    Public Function GetDepartment(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef DepartmentIdx() As Integer, ByRef DepartmentNames() As String) As Boolean
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim i As Integer, j As Integer
        Dim DataLength As Integer
        Dim ReadOutLength As Integer
        Dim SendBuffer(9) As Byte
        Dim ReceiveBuffer(9) As Byte
        Dim SecondReceiveBuffer() As Byte
        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(15) 'Key長度是6 Bytes，故多開6的容量
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        ' The request carries no payload, only a 10-byte frame (16 with the key).
        CalcIntToNByte(10 + KeyOffset, SendBuffer, 2, 5)
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HDD
        SendBuffer(8 + KeyOffset) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(9 + KeyOffset) = &H3
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        If RetCode = 0 Then
            ' Bytes 2 to 5 of the reply header give the total reply length, and byte 9 the number
            ' of 16-byte entries that follow.
            Dim FrameLength As Long = CLng(Calc4ByteToInt(ReceiveBuffer(2), ReceiveBuffer(3), ReceiveBuffer(4), ReceiveBuffer(5)))
            ReadOutLength = ReceiveBuffer(9)
            ' The length is checked before the buffer is resized, so an inflated or too-short
            ' length cannot drive the ReDim or the entry loop past the data.
            If Not IsListFrameLength(FrameLength, ReadOutLength) Then
                DisConnect(CTSocket, True)
                Return False
            End If
            DataLength = CInt(FrameLength)
            ' ReceiveBuffer grows to the whole reply while keeping the header, so entries can be
            ' indexed from byte 10. For 3 entries and length 58, it spans 0 to 57.
            ReDim Preserve ReceiveBuffer(DataLength - 1)
            ReDim SecondReceiveBuffer(0)

            ' Allbytes is set to the body length just before the second exchange. That call passes
            ' False and a one-element buffer, and it is accepted only if it fills at least
            ' DataLength - 10 bytes.
            Allbytes = DataLength - 10
            SendAndReceiveData(CTSocket, SendBuffer, SecondReceiveBuffer, RetCode, False)
            If RetCode = -4 Then DisConnect(CTSocket, True) : Return False
            ' A missing or short body ends the call, so the copy below never reads past
            ' SecondReceiveBuffer.
            If SecondReceiveBuffer Is Nothing OrElse SecondReceiveBuffer.Length < DataLength - 10 Then
                DisConnect(CTSocket, True)
                Return False
            End If

            ' The body is copied behind the 10 header bytes so that entry offsets can be counted
            ' from the start of the reply.
            For i = 10 To UBound(ReceiveBuffer)
                ReceiveBuffer(i) = SecondReceiveBuffer(i - 10)
            Next
            ' The arrays get ReadOutLength + 1 slots; only 0 to ReadOutLength - 1 are filled, and
            ' the last keeps its default value.
            ReDim DepartmentIdx(ReadOutLength)
            ReDim DepartmentNames(ReadOutLength)
            For j = 0 To ReadOutLength - 1
                ' Entry j starts at 10 + 16 * j, with a one-byte index followed by a 15-byte big5
                ' name. With 3 entries, entry 2 has its index at 42 and its name at 43 to 57.
                DepartmentIdx(j) = ReceiveBuffer(10 + 16 * j)
                DepartmentNames(j) = CalcNByteToString(ReceiveBuffer, 11 + 16 * j, 25 + 16 * j, "big5")
            Next j
            ' After a successful read, RetCode is replaced by byte 7 of the reply header.
            RetCode = ReceiveBuffer(7)
        End If
        DisConnect(CTSocket, True)
        ' The result comes from the entry count byte, so a successful reply with no entries still
        ' returns False. Callers tell an empty list from a failure through RetCode.
        If ReceiveBuffer(9) = 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Stores one department name under an index. The index goes into a single byte, so it must be
    ''' 0 to 255, and the name gets 15 big5 bytes.
    ''' </summary>
    Public Function SetDepartment(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef DepartmentIdx As Integer, ByRef DepartmentName As String) As Boolean
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuffer(25) As Byte
        Dim ReceiveBuffer(10) As Byte
        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(31) 'Key長度是6 Bytes，故多開6的容量
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        ' A 26-byte frame (32 with the key): header, index byte, 15-byte name, checksum and last
        ' byte.
        CalcIntToNByte(26 + KeyOffset, SendBuffer, 2, 5)
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HAD
        ' Assigning the Integer to a Byte slot throws for values outside 0 to 255.
        SendBuffer(8 + KeyOffset) = DepartmentIdx
        ' The name goes into the fixed 15-byte field at 9 to 23, before the checksum at 24.
        CalcStringToNByte(DepartmentName, SendBuffer, 9 + KeyOffset, 23 + KeyOffset, "big5")
        SendBuffer(24 + KeyOffset) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(25 + KeyOffset) = &H3
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        DisConnect(CTSocket, True)
        If RetCode = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Deletes the department stored under one index. Like the other writes, it returns True only
    ''' when the exchange leaves RetCode at 0.
    ''' </summary>
    Public Function DelOneDepartment(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef DepartmentIdx As Integer) As Boolean
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuffer(10) As Byte
        Dim ReceiveBuffer(10) As Byte
        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(16) 'Key長度是6 Bytes，故多開6的容量
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        ' An 11-byte frame (17 with the key): header, one index byte, checksum and last byte.
        CalcIntToNByte(11 + KeyOffset, SendBuffer, 2, 5)
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HBD
        SendBuffer(8 + KeyOffset) = DepartmentIdx
        SendBuffer(9 + KeyOffset) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(10 + KeyOffset) = &H3
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        DisConnect(CTSocket, True)
        If RetCode = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Deletes every department with a payload-free 10-byte request that differs from the list
    ''' request only in its request code.
    ''' </summary>
    Public Function DelAllDepartments(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuffer(9) As Byte
        Dim ReceiveBuffer(10) As Byte
        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(15) 'Key長度是6 Bytes，故多開6的容量
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        ' The length matches the 10-byte buffer, or 16 when keyed, just as in GetDepartment.
        CalcIntToNByte(10 + KeyOffset, SendBuffer, 2, 5)
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HCD
        SendBuffer(8 + KeyOffset) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(9 + KeyOffset) = &H3
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        DisConnect(CTSocket, True)
        If RetCode = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Reads the designation list the same two-stage way as GetDepartment: header, length check,
    ''' body receive, then 16-byte entries. Only the request code and the output arrays differ.
    ''' </summary>
    Public Function GetDesignation(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef DesignationIdx() As Integer, ByRef DesignationNames() As String) As Boolean
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim i As Integer, j As Integer
        Dim DataLength As Integer
        Dim ReadOutLength As Integer
        Dim SendBuffer(9) As Byte
        Dim ReceiveBuffer(9) As Byte
        Dim SecondReceiveBuffer() As Byte

        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(15) 'Key長度是6 Bytes，故多開6的容量
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        CalcIntToNByte(10 + KeyOffset, SendBuffer, 2, 5)
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HDC
        SendBuffer(8 + KeyOffset) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(9 + KeyOffset) = &H3
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        If RetCode = 0 Then
            ' The header length and entry count are checked by IsListFrameLength before any
            ' resizing, just as for departments.
            Dim FrameLength As Long = CLng(Calc4ByteToInt(ReceiveBuffer(2), ReceiveBuffer(3), ReceiveBuffer(4), ReceiveBuffer(5)))
            ReadOutLength = ReceiveBuffer(9)
            If Not IsListFrameLength(FrameLength, ReadOutLength) Then
                DisConnect(CTSocket, True)
                Return False
            End If
            DataLength = CInt(FrameLength)
            ReDim Preserve ReceiveBuffer(DataLength - 1)
            ReDim SecondReceiveBuffer(0)

            Allbytes = DataLength - 10
            SendAndReceiveData(CTSocket, SendBuffer, SecondReceiveBuffer, RetCode, False)
            If RetCode = -4 Then DisConnect(CTSocket, True) : Return False
            If SecondReceiveBuffer Is Nothing OrElse SecondReceiveBuffer.Length < DataLength - 10 Then
                DisConnect(CTSocket, True)
                Return False
            End If

            For i = 10 To UBound(ReceiveBuffer)
                ReceiveBuffer(i) = SecondReceiveBuffer(i - 10)
            Next
            ReDim DesignationIdx(ReadOutLength)
            ReDim DesignationNames(ReadOutLength)
            For j = 0 To ReadOutLength - 1
                DesignationIdx(j) = ReceiveBuffer(10 + 16 * j)
                DesignationNames(j) = CalcNByteToString(ReceiveBuffer, 11 + 16 * j, 25 + 16 * j, "big5")
            Next j
            RetCode = ReceiveBuffer(7)
        End If
        DisConnect(CTSocket, True)
        ' As for departments, an entry count of zero returns False even when the exchange itself
        ' worked.
        If ReceiveBuffer(9) = 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Stores one designation name under an index with the same 26-byte layout as SetDepartment,
    ''' sent under its own request code.
    ''' </summary>
    Public Function SetDesignation(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef DesignationIdx As Integer, ByRef DesignationName As String) As Boolean
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuffer(25) As Byte
        Dim ReceiveBuffer(10) As Byte

        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(31) 'Key長度是6 Bytes，故多開6的容量
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        CalcIntToNByte(26 + KeyOffset, SendBuffer, 2, 5)
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HAC
        ' The index must fit in one byte (0 to 255), or the assignment throws.
        SendBuffer(8 + KeyOffset) = DesignationIdx
        CalcStringToNByte(DesignationName, SendBuffer, 9 + KeyOffset, 23 + KeyOffset, "big5")
        SendBuffer(24 + KeyOffset) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(25 + KeyOffset) = &H3
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        DisConnect(CTSocket, True)
        If RetCode = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Deletes the designation stored under one index with an 11-byte frame, 17 when keyed.
    ''' </summary>
    Public Function DelOneDesignation(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef DesignationIdx As Integer) As Boolean
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuffer(10) As Byte
        Dim ReceiveBuffer(10) As Byte

        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(16) 'Key長度是6 Bytes，故多開6的容量
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        CalcIntToNByte(11 + KeyOffset, SendBuffer, 2, 5)
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HBC
        SendBuffer(8 + KeyOffset) = DesignationIdx
        SendBuffer(9 + KeyOffset) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(10 + KeyOffset) = &H3
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        DisConnect(CTSocket, True)
        If RetCode = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Deletes every designation with a payload-free 10-byte frame and returns True only for
    ''' RetCode 0.
    ''' </summary>
    Public Function DelAllDesignations(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean
        Dim CTSocket As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim SendBuffer(9) As Byte
        Dim ReceiveBuffer(10) As Byte

        If Not IsConnected(CTSocket) Then
            If Not Connect(CTSocket, Ip, Port, RetCode) Then
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve SendBuffer(15) 'Key長度是6 Bytes，故多開6的容量
            SendBuffer(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            SendBuffer(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            SendBuffer(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            SendBuffer(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            SendBuffer(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            SendBuffer(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        SendBuffer(0) = 6
        SendBuffer(1) = 2
        CalcIntToNByte(10 + KeyOffset, SendBuffer, 2, 5)
        SendBuffer(6) = CByte(Tid)
        SendBuffer(7) = &HCC
        SendBuffer(8 + KeyOffset) = CheckSum(SendBuffer, UBound(SendBuffer))
        SendBuffer(9 + KeyOffset) = &H3
        SendAndReceiveData(CTSocket, SendBuffer, ReceiveBuffer, RetCode, True)
        DisConnect(CTSocket, True)
        If RetCode = 0 Then Return True
        Return False
    End Function

End Module
