Imports System
Imports System.Net.Sockets
Imports System.IO

Partial Module SCProtocol

    '將手持端設定成某一種密碼等級
    'Tid：The number of the terminal
    'Ip:SC's ip
    'Port:SC's port
    'RetCode:Result
    'NewSLevel:密碼等級(0,1,2,3,4)
    Public Function SetSecurityLevel(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NewSLevel As Integer) As Boolean
        Dim Client_Socket, Server_Socket As Socket

        Dim Bytes_To_Write(10), PacketToSC() As Byte
        ' Without the key the request is 11 bytes (indices 0 to 10): index 8 carries NewSLevel, 9
        ' the checksum and 10 the end marker. The reply buffer PacketToSC holds 10 bytes.
        Bytes_To_Write = New Byte(10) {}   '設定byte陣列Bytes_ToWrite的長度
        PacketToSC = New Byte(9) {} '設定byte陣列PacketToSC的長度

        Client_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        ' Connect runs whenever IsConnected reports the freshly created socket as unconnected. If
        ' Connect fails, RetCode keeps whatever Connect set and nothing is sent.
        If IsConnected(Client_Socket) = False Then '檢查Socket是否已經連上SC了
            If Connect(Client_Socket, Ip, Port, RetCode) = False Then '連上SC
                Return False
            End If
        End If

        ' Key_Switch, KeyOffset and Conn_Key are module-level state shared by all the request
        ' builders. KeyOffset is reassigned here before each packet, so when the key occupies
        ' indices 8 to 13 the data, checksum and end-marker indices all shift by 6.
        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve Bytes_To_Write(16)
            ' Each pair of hex digits in Conn_Key becomes one byte through the "&H" literal
            ' conversion. Conn_Key must therefore hold at least 12 hex characters, or Substring or
            ' CByte throws.
            Bytes_To_Write(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            Bytes_To_Write(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            Bytes_To_Write(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            Bytes_To_Write(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            Bytes_To_Write(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            Bytes_To_Write(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        ' Every request built here starts with &H6 then &H2 and ends with &H3; the methods differ
        ' only in the function code at index 7 and in the bytes that follow it.
        Bytes_To_Write(0) = &H6 '設定第1個byte
        Bytes_To_Write(1) = &H2  '設定第2個byte是Case
        ' The length field equals the full array length: 11 without the key, or 17 with it, since
        ' ReDim to bound 16 gives 17 elements.
        CalcIntToNByte(11 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
        ' CByte parses Tid as a decimal number, so it must be a numeric string from 0 to 255.
        ' Otherwise the conversion throws before anything is sent.
        Bytes_To_Write(6) = CByte(Tid) '設定第6個byte是Tid
        Bytes_To_Write(7) = &H25 '設定第7個byte是Function Code
        ' CByte throws OverflowException for a level outside 0..255.
        Bytes_To_Write(8 + KeyOffset) = CByte(NewSLevel) '設定第8個byte是作何種設定

        ' CheckSum runs after every other field is filled but before the end marker is written, so
        ' the checksum slot and the last slot still hold zero when it runs. The bytes CheckSum
        ' sees therefore depend on this order.
        Bytes_To_Write(9 + KeyOffset) = CByte(CheckSum(Bytes_To_Write, UBound(Bytes_To_Write))) '按照手冊說明計算第9和第10個bytes
        Bytes_To_Write(10 + KeyOffset) = &H3 '設定最後一個byte

        '將封包傳送到SC，並取SC回傳的封包給PacketToSC
        SendAndReceiveData(Client_Socket, Bytes_To_Write, PacketToSC, RetCode, True)

        '將Socket關閉
        DisConnect(Client_Socket, True)

        ' Success depends only on the RetCode left by SendAndReceiveData; the reply bytes in
        ' PacketToSC are not inspected here.
        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Uses the same request layout as SetSecurityLevel, with function code &amp;H2C and Stat as
    ''' the data byte. Because the result type is Integer, the Boolean returns convert to -1 on
    ''' success and 0 on failure.
    ''' </summary>
    Public Function DupFP(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef Stat As Integer) As Integer
        'Ip:SC's ip
        'Port:SC's port
        'RetCode:Result
        Dim Client_Socket, Server_Socket As Socket
        Dim Bytes_To_Write(11), PacketToSC() As Byte
        ' This 11-element array replaces the declared one and matches the length of 11 written
        ' below.
        Bytes_To_Write = New Byte(10) {}   '設定byte陣列Bytes_ToWrite的長度
        PacketToSC = New Byte(9) {} '設定byte陣列PacketToSC的長度

        Client_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        If IsConnected(Client_Socket) = False Then '檢查Socket是否已經連上SC了
            If Connect(Client_Socket, Ip, Port, RetCode) = False Then '連上SC
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve Bytes_To_Write(16)
            Bytes_To_Write(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            Bytes_To_Write(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            Bytes_To_Write(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            Bytes_To_Write(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            Bytes_To_Write(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            Bytes_To_Write(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        Bytes_To_Write(0) = &H6 '設定第1個byte
        Bytes_To_Write(1) = &H2  '設定第2個byte是Case
        CalcIntToNByte(11 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
        Bytes_To_Write(6) = CByte(Tid) '設定第6個byte是Tid
        Bytes_To_Write(7) = &H2C '設定第7個byte是Function Code
        ' Stat passes through CByte, so values outside 0..255 throw before anything is sent.
        Bytes_To_Write(8 + KeyOffset) = CByte(Stat)  '設定第8個byte是作何種設定

        Bytes_To_Write(9 + KeyOffset) = CByte(CheckSum(Bytes_To_Write, UBound(Bytes_To_Write))) '按照手冊說明計算第9和第10個bytes
        Bytes_To_Write(10 + KeyOffset) = &H3 '設定最後一個byte

        '將封包傳送到SC，並取SC回傳的封包給PacketToSC
        SendAndReceiveData(Client_Socket, Bytes_To_Write, PacketToSC, RetCode, True)

        '將Socket關閉
        DisConnect(Client_Socket, True)

        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    '設定手持端的系統參數
    'Ip:SC's ip
    'Port:SC's port
    'RetCode:Result
    'SysPara:欲設定的系統參數
    'Data:欲設定的系統參數值
    Public Function SetTerminalParameter(ByVal Tid As String, ByVal Ip As String, ByVal Port As Integer, ByRef RetCode As Integer, ByVal SysPara As Integer, ByVal Data As String) As Boolean
        ' Builds a variable-length request whose payload shape depends on SysPara. It is the only
        ' method here that sets 6-second send and receive timeouts on the socket.
        Dim i, j As Integer
        Dim Client_Socket, Server_Socket As Socket
        Dim Bytes_To_Write(14), PacketToSC() As Byte
        Dim Temp As String()
        ' Starting with 15 elements leaves room for the key at indices 8 to 13 without resizing.
        ' Each Select branch then resizes the array to the exact packet length.
        Bytes_To_Write = New Byte(14) {}    '設定byte陣列Bytes_ToWrite的長度
        PacketToSC = New Byte(9) {} '設定byte陣列PacketToSC的長度

        Client_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Client_Socket.SendTimeout = 6000
        Client_Socket.ReceiveTimeout = 6000
        If IsConnected(Client_Socket) = False Then '檢查Socket是否已經連上SC了
            If Connect(Client_Socket, Ip, Port, RetCode) = False Then '連上SC
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            Bytes_To_Write(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            Bytes_To_Write(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            Bytes_To_Write(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            Bytes_To_Write(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            Bytes_To_Write(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            Bytes_To_Write(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        Bytes_To_Write(0) = &H6 '設定第1個byte
        Bytes_To_Write(1) = &H2 '設定第2個byte是Case
        Bytes_To_Write(6) = CByte(Tid) '設定第6個byte是Tid
        Bytes_To_Write(7) = &H26 '設定第7個byte是Function Code
        ' The parameter number sits at 8 + KeyOffset and its value starts at 9 + KeyOffset. The
        ' length field is written only inside each branch, after the array size is fixed.
        Bytes_To_Write(8 + KeyOffset) = CByte(SysPara) '設定第8個byte是哪一個系統參數

        '再依據系統參數，處理其餘的bytes
        Select Case SysPara
            Case 0, 1  '0是Server,1是GPRS Access Point Name
                ' Upper bound 25 + KeyOffset gives 26 + KeyOffset bytes. Without the key, bytes
                ' 9..23 hold 15 bytes of big5 text, the checksum is at 24 and the end marker at
                ' 25.
                ReDim Preserve Bytes_To_Write(24 + KeyOffset + 1)
                CalcIntToNByte(26 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
                CalcStringToNByte(Data, Bytes_To_Write, 9 + KeyOffset, 23 + KeyOffset, "big5")
            ' Holds 64 bytes of big5 text at 9..72 (plus KeyOffset), for a total of 75 + KeyOffset
            ' bytes.
            Case 5
                ReDim Preserve Bytes_To_Write(73 + KeyOffset + 1)
                CalcIntToNByte(75 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
                CalcStringToNByte(Data, Bytes_To_Write, 9 + KeyOffset, 72 + KeyOffset, "big5")
            ' Data is read as a number and written across the two bytes 9..10, for a total of 13 +
            ' KeyOffset bytes.
            Case 25
                ReDim Preserve Bytes_To_Write(11 + KeyOffset + 1)
                CalcIntToNByte(13 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
                CalcIntToNByte(CLng(Data), Bytes_To_Write, 9 + KeyOffset, 10 + KeyOffset)
            ' Data is read as two two-digit decimal fields; for example "0830" becomes bytes 8 and
            ' 30. Data shorter than four characters makes Substring throw.
            Case 11
                ReDim Preserve Bytes_To_Write(11 + KeyOffset + 1)
                CalcIntToNByte(13 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
                Bytes_To_Write(9 + KeyOffset) = CByte(Data.Substring(0, 2))
                Bytes_To_Write(10 + KeyOffset) = CByte(Data.Substring(2, 2))
            ' A four-byte numeric value at 9..12, for a total of 15 + KeyOffset bytes.
            Case 14
                ReDim Preserve Bytes_To_Write(13 + KeyOffset + 1)
                CalcIntToNByte(15 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
                CalcIntToNByte(CLng(Data), Bytes_To_Write, 9 + KeyOffset, 12 + KeyOffset)
            Case 20, 21, 22, 23
                ReDim Preserve Bytes_To_Write(13 + KeyOffset + 1)
                Temp = Data.Split(".")
                CalcIntToNByte(15 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度 
                Bytes_To_Write(9 + KeyOffset) = CByte(Temp(0))
                Bytes_To_Write(10 + KeyOffset) = CByte(Temp(1))
                Bytes_To_Write(11 + KeyOffset) = CByte(Temp(2))
                Bytes_To_Write(12 + KeyOffset) = CByte(Temp(3))
            ' Any other parameter carries one byte. With KeyOffset 0 this shrinks the 15-element
            ' array to 12, and ReDim Preserve keeps the header bytes already written.
            Case Else
                ReDim Preserve Bytes_To_Write(10 + KeyOffset + 1)
                CalcIntToNByte(12 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
                Bytes_To_Write(9 + KeyOffset) = CByte(Data)
        End Select

        ' The checksum and end-marker positions come from UBound because the packet length varies
        ' per branch. For example, Case Else without the key puts the checksum at index 10 and the
        ' end marker at 11.
        Bytes_To_Write(UBound(Bytes_To_Write) - 1) = CByte(CheckSum(Bytes_To_Write, UBound(Bytes_To_Write))) '按照手冊說明計算最後第二個byte
        Bytes_To_Write(UBound(Bytes_To_Write)) = &H3 '設定最後一個byte

        '將封包傳送到SC，並取SC回傳的封包給PacketToSC
        SendAndReceiveData(Client_Socket, Bytes_To_Write, PacketToSC, RetCode, True)

        '將Socket關閉
        DisConnect(Client_Socket, True)

        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    '使用者取得手持端的系統參數
    Public Function GetTerminalParameter(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef SysPara As Integer, Optional ByVal RetType As String = "int") As String
        '回傳的封包總長度
        Dim i, len As Integer
        '傳送和回傳封包的陣列
        Dim Bytes_To_Write(10), Bytes_To_Read(), Temp_Receive() As Byte
        Dim Client_Socket, Server_Socket As Socket
        Dim RetStr As String

        ' Sends an 11-byte query (17 with the key) and reads the reply in two steps: first a
        ' 9-byte head into Bytes_To_Read, then the rest once the head gives the total length.
        Bytes_To_Write = New Byte(10) {}    '設定byte陣列Bytes_ToWrite的長度
        Bytes_To_Read = New Byte(8) {}   '設定Byte陣列Bytes_ToRead長度為9個Bytes
        Client_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        If IsConnected(Client_Socket) = False Then '檢查Socket是否已經連上SC了
            If Connect(Client_Socket, Ip, Port, RetCode) = False Then '連上SC
                ' The return type is String, so this 0 reaches the caller as "0". The later
                ' failure paths return "False" or an empty string.
                Return 0
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve Bytes_To_Write(16)
            Bytes_To_Write(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            Bytes_To_Write(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            Bytes_To_Write(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            Bytes_To_Write(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            Bytes_To_Write(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            Bytes_To_Write(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        Bytes_To_Write(0) = &H6 '設定第1個byte
        Bytes_To_Write(1) = &H2  '設定第2個byte是Case
        CalcIntToNByte(11 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
        Bytes_To_Write(6) = CByte(Tid) '設定第6個byte是Tid
        Bytes_To_Write(7) = &H2D '設定第7個byte是Function Code
        Bytes_To_Write(8 + KeyOffset) = CByte(SysPara) '設定第8個byte是哪一個系統參數
        Bytes_To_Write(9 + KeyOffset) = CByte(CheckSum(Bytes_To_Write, UBound(Bytes_To_Write))) '按照手冊說明，計算第9和第10個bytes
        Bytes_To_Write(10 + KeyOffset) = &H3 '設定最後一個byte

        '將封包傳送到SC，並取SC回傳的封包給Bytes_To_Read
        SendAndReceiveData(Client_Socket, Bytes_To_Write, Bytes_To_Read, RetCode, True)
        ' Return False becomes the string "False". The socket is closed first because the
        ' connection stays open between the two reads.
        If RetCode <> 0 Then DisConnect(Client_Socket, True) : Return False

        '取得RetCode後再計算要取得最新的長度
        len = CalcNByteToInt(Bytes_To_Read, 2, 5)
        '依據傳回來的封包長度，設定新的Bytes_To_Read長度
        ReDim Preserve Bytes_To_Read(len - 1)
        ' Bytes_To_Read is grown to the total length read from its bytes 2..5, keeping the 9 head
        ' bytes. Temp_Receive starts with one element, and the module-level Allbytes holds the
        ' remaining count len - 9. For example, len 13 gives Allbytes 4, which later fills indices
        ' 9..12.
        ReDim Temp_Receive(0)
        Allbytes = len - 9
        ' Called with False on the still-open socket to collect the remaining bytes counted by
        ' Allbytes.
        SendAndReceiveData(Client_Socket, Bytes_To_Write, Temp_Receive, RetCode, False)

        '將Socket關閉
        DisConnect(Client_Socket, True)

        ' -4 is the only code tested after the second read; any other code still lets the copy
        ' run. The final decoding happens only when RetCode is 0.
        If RetCode = -4 Then
            Return "False"
        Else
            ' Copies the tail so that Bytes_To_Read holds the whole reply at its original offsets.
            ' Temp_Receive must hold at least len - 9 bytes.
            For i = 9 To UBound(Bytes_To_Read)
                Bytes_To_Read(i) = Temp_Receive(i - 9)
            Next
        End If

        RetStr = ""
        '依據RetType，組合要回傳給User的字串
        If RetCode = 0 Then
            Select Case RetType
                Case "int"
                    RetStr = CalcNByteToInt(Bytes_To_Read, 9, len - 3)
                Case "str"
                    For i = 9 To len - 3
                        RetStr = CalcNByteToString(Bytes_To_Read, 9, len - 3, "big5")
                    Next
                Case "ip"
                    RetStr = Bytes_To_Read(9).ToString & "." & Bytes_To_Read(10).ToString & "." & Bytes_To_Read(11).ToString & "." & Bytes_To_Read(12).ToString
                Case "time"
                    RetStr = Bytes_To_Read(9).ToString & ":" & Bytes_To_Read(10).ToString
            End Select
        End If

        Return RetStr
    End Function

    '設定不同密碼等級使用的密碼
    'Ip:SC's ip
    'Port:SC's port
    'RetCode:Result
    'NewTpw:欲設定的密碼，為6個bytes
    Public Function SetWebLoginPassword(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef NewTpw As String) As Boolean
        Dim Client_Socket, Server_Socket As Socket
        Dim Bytes_To_Write(15), PacketToSC() As Byte
        ' The request is 16 bytes without the key: indices 8..13 hold the password, 14 the
        ' checksum and 15 the end marker. With the key, ReDim to bound 21 gives 22 bytes, matching
        ' the length 16 + 6.
        Bytes_To_Write = New Byte(15) {}   '設定byte陣列Bytes_ToWrite的長度
        PacketToSC = New Byte(9) {} '設定byte陣列PacketToSC的長度

        Client_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        If IsConnected(Client_Socket) = False Then '檢查Socket是否已經連上SC了
            If Connect(Client_Socket, Ip, Port, RetCode) = False Then '連上SC
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve Bytes_To_Write(21)
            Bytes_To_Write(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            Bytes_To_Write(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            Bytes_To_Write(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            Bytes_To_Write(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            Bytes_To_Write(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            Bytes_To_Write(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        Bytes_To_Write(0) = &H6 '設定第1個byte
        Bytes_To_Write(1) = &H2 '設定第2個byte是Case
        CalcIntToNByte(16 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
        Bytes_To_Write(6) = CByte(Tid) '設定第6個byte是Tid
        Bytes_To_Write(7) = &H2B '設定第7個byte是Function Code
        ' Array elements are passed ByRef, so CalcTpwTo6Byte writes the six password bytes
        ' directly into the packet.
        CalcTpwTo6Byte(NewTpw, Bytes_To_Write(8 + KeyOffset), Bytes_To_Write(9 + KeyOffset), Bytes_To_Write(10 + KeyOffset), Bytes_To_Write(11 + KeyOffset), Bytes_To_Write(12 + KeyOffset), Bytes_To_Write(13 + KeyOffset)) '設定密碼

        Bytes_To_Write(14 + KeyOffset) = CByte(CheckSum(Bytes_To_Write, UBound(Bytes_To_Write))) '按照手冊說明，計算檢查碼
        Bytes_To_Write(15 + KeyOffset) = &H3 '設定最後一個byte

        '將封包傳送到SC，並取SC回傳的封包給PacketToSC
        SendAndReceiveData(Client_Socket, Bytes_To_Write, PacketToSC, RetCode, True)

        '將Socket關閉
        DisConnect(Client_Socket, True)

        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    '將手持端參數存入SC
    'Ip:SC's ip
    'Port:SC's port
    'RetCode:Result
    Public Function SaveConf(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean
        Dim Client_Socket, Server_Socket As Socket
        Dim Bytes_To_Write(9), PacketToSC() As Byte
        ' This request has no data field: 10 bytes, with the checksum at 8 + KeyOffset directly
        ' after the function code, or 16 bytes with the key.
        Bytes_To_Write = New Byte(9) {}    '設定byte陣列Bytes_ToWrite的長度
        PacketToSC = New Byte(9) {} '設定byte陣列PacketToSC的長度

        Client_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        If IsConnected(Client_Socket) = False Then '檢查Socket是否已經連上SC了
            If Connect(Client_Socket, Ip, Port, RetCode) = False Then '連上SC
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve Bytes_To_Write(15)
            Bytes_To_Write(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            Bytes_To_Write(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            Bytes_To_Write(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            Bytes_To_Write(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            Bytes_To_Write(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            Bytes_To_Write(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        Bytes_To_Write(0) = &H6 '設定第1個byte
        Bytes_To_Write(1) = &H2 '設定第2個byte是Case
        CalcIntToNByte(10 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
        Bytes_To_Write(6) = CByte(Tid) '設定第6個byte是Tid
        Bytes_To_Write(7) = &H18 '設定第7個byte是Function Code
        Bytes_To_Write(8 + KeyOffset) = CByte(CheckSum(Bytes_To_Write, UBound(Bytes_To_Write))) '按照手冊說明，計算第8個byte
        Bytes_To_Write(9 + KeyOffset) = &H3 '設定最後一個byte

        '將封包傳送到SC，並取SC回傳的封包給PacketToSC
        SendAndReceiveData(Client_Socket, Bytes_To_Write, PacketToSC, RetCode, True)

        '將Socket關閉
        DisConnect(Client_Socket, True)

        If RetCode = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    '要求使用者帳號列表
    'Ip:SC's ip
    'Port:SC's port
    'RetCode:Result
    'UserList:回傳的User List，每個user是4個bytes
    Public Function GetUserList(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef UserList() As String) As Integer
        Dim i, len As Integer
        Dim Client_Socket, Server_Socket As Socket
        Dim Bytes_To_Write(9), Bytes_To_Read(), Temp_Receive() As Byte
        Bytes_To_Write = New Byte(9) {}    '設定byte陣列Bytes_ToWrite的長度
        ' The first read takes an 8-byte head. Its bytes 2..5 give the total reply length, and
        ' byte 7 is later taken as the result code.
        Bytes_To_Read = New Byte(7) {}   '設定byte陣列Bytes_ToRead的長度為8

        Client_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        If IsConnected(Client_Socket) = False Then '檢查Socket是否已經連上SC了
            If Connect(Client_Socket, Ip, Port, RetCode) = False Then '連上SC
                ' A connection failure returns 0, the same value that Nothing gives on the other
                ' failure paths. Callers must check RetCode to tell an empty list from an error.
                Return 0
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve Bytes_To_Write(15)
            Bytes_To_Write(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            Bytes_To_Write(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            Bytes_To_Write(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            Bytes_To_Write(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            Bytes_To_Write(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            Bytes_To_Write(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        Bytes_To_Write(0) = &H6 '設定第1個byte
        Bytes_To_Write(1) = &H2 '設定第2個byte是Case
        CalcIntToNByte(10 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
        Bytes_To_Write(6) = CByte(Tid) '設定第6個byte是Tid
        Bytes_To_Write(7) = &H40 '設定第7個byte是Function Code
        Bytes_To_Write(8 + KeyOffset) = CByte(CheckSum(Bytes_To_Write, UBound(Bytes_To_Write))) '按照手冊說明，計算第8個byte
        Bytes_To_Write(9 + KeyOffset) = &H3 '設定最後一個byte

        '將封包傳送到SC，並取SC回傳的封包給Bytes_To_Read
        SendAndReceiveData(Client_Socket, Bytes_To_Write, Bytes_To_Read, RetCode, True)

        If RetCode = 0 Then
            '取得RetCode後再計算要取得最新的長度
            len = Calc4ByteToInt(Bytes_To_Read(2), Bytes_To_Read(3), Bytes_To_Read(4), Bytes_To_Read(5))
            '依據傳回來的封包長度，設定新的Bytes_To_Read長度
            ReDim Preserve Bytes_To_Read(len - 1)
            ReDim Temp_Receive(0)
            ' Allbytes = len - 8 tells the follow-up read how many bytes remain after the head.
            Allbytes = len - 8
            '將封包傳送到SC，並取SC回傳的封包給Temp_Receive
            SendAndReceiveData(Client_Socket, Bytes_To_Write, Temp_Receive, RetCode, False)
            If RetCode = -4 Then
                DisConnect(Client_Socket, True)
                Return Nothing
            Else
                ' Copies indices 8 through len - 2; the last index is not filled from
                ' Temp_Receive.
                For i = 8 To UBound(Bytes_To_Read) - 1
                    Bytes_To_Read(i) = Temp_Receive(i - 8)
                Next
            End If

            ' The status byte in the reply replaces the transport RetCode, so a nonzero status
            ' from the SC leads to the Nothing (0) return below and leaves UserList unchanged.
            RetCode = Bytes_To_Read(7)
        End If

        '將Socket關閉
        DisConnect(Client_Socket, True)

        If RetCode = 0 Then
            ' The / operator yields a Double, which ReDim rounds to an integer bound. For len 20,
            ' UBound is 19, so (19 - 10) / 4 - 1 = 1.25 gives bound 1 and two entries; the loop
            ' then reads users from bytes 8..11 and 12..15.
            ReDim UserList((UBound(Bytes_To_Read) - 10) / 4 - 1) 'size  = total length - 10, each time run 4 bytes
            For i = 8 To Bytes_To_Read.Length - 6 Step 4
                UserList((i - 8) / 4) = CalcNByteToInt(Bytes_To_Read, i, i + 3)
            Next

            ' Returns the number of entries. The user values themselves are passed back through
            ' the ByRef UserList.
            Return UserList.Length
        Else
            Return Nothing
        End If
    End Function

    '要求SC底下連線的手持端Tid列表
    'Ip:SC's ip
    'Port:SC's port
    'RetCode:Result
    'SlaveList:回傳的Sub Terminal List，每1個bytes稱為一個Slave
    Public Function GetSlaveList(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef SlaveList() As String) As Integer
        Dim Client_Socket, Server_Socket As Socket
        Dim Bytes_To_Write(9), Bytes_To_Read() As Byte
        Bytes_To_Write = New Byte(9) {}    '設定byte陣列Bytes_ToWrite的長度
        ' The reply is read into one fixed 71-byte buffer, instead of the two-step read used by
        ' GetUserList and GetTerminalParameter.
        Bytes_To_Read = New Byte(70) {}   '設定byte陣列Bytes_ToRead的長度為71

        Client_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        If IsConnected(Client_Socket) = False Then '檢查Socket是否已經連上SC了
            If Connect(Client_Socket, Ip, Port, RetCode) = False Then '連上SC
                Return 0
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve Bytes_To_Write(15)
            Bytes_To_Write(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            Bytes_To_Write(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            Bytes_To_Write(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            Bytes_To_Write(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            Bytes_To_Write(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            Bytes_To_Write(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        Bytes_To_Write(0) = &H6 '設定第1個byte
        Bytes_To_Write(1) = &H2 '設定第2個byte是Case
        CalcIntToNByte(10 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
        Bytes_To_Write(6) = CByte(Tid) '設定第6個byte是Tid
        Bytes_To_Write(7) = &H64 '設定第7個byte是Function Code
        Bytes_To_Write(8 + KeyOffset) = CByte(CheckSum(Bytes_To_Write, UBound(Bytes_To_Write))) '按照手冊說明，計算第8個byte
        Bytes_To_Write(9 + KeyOffset) = &H3 '設定最後一個byte

        '將封包傳送到SC，並取SC回傳的封包給Bytes_To_Read
        SendAndReceiveData(Client_Socket, Bytes_To_Write, Bytes_To_Read, RetCode, True)

        '將Socket關閉
        DisConnect(Client_Socket, True)

        If RetCode = 0 Then
            ' Byte 8 is the slave count, and each byte from 9 onward is one Tid. For example,
            ' count 3 with bytes 1, 2 and 5 gives {"1", "2", "5"}, and a count of 0 gives an empty
            ' array through ReDim SlaveList(-1).
            ReDim SlaveList(Bytes_To_Read(8) - 1)
            For i As Integer = 0 To Bytes_To_Read(8) - 1
                SlaveList(i) = Bytes_To_Read(9 + i).ToString
            Next

            ' Returns the count as an Integer. The failure path returns Nothing, which is 0 for
            ' Integer.
            Return Bytes_To_Read(8)
        Else
            Return Nothing
        End If
    End Function

    '使用者藉由序號，取得Serial Number
    'Ip:SC's ip
    'Port:SC's port
    'RetCode:Result
    'SerialNumber:回傳的Serial Number，有6個bytes
    Public Function GetSerialNumber(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef SerialNumber() As String) As Boolean
        Dim Client_Socket, Server_Socket As Socket
        Dim Bytes_To_Write(9), Bytes_To_Read() As Byte
        Bytes_To_Write = New Byte(9) {}    '設定byte陣列Bytes_ToWrite的長度
        ' Uses a 16-byte reply buffer; the serial number occupies bytes 8..13.
        Bytes_To_Read = New Byte(15) {}   '設定byte陣列Bytes_ToRead的長度為16

        Client_Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        If IsConnected(Client_Socket) = False Then '檢查Socket是否已經連上SC了
            If Connect(Client_Socket, Ip, Port, RetCode) = False Then '連上SC
                Return False
            End If
        End If

        If Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve Bytes_To_Write(15)
            Bytes_To_Write(8) = CByte("&H" & Conn_Key.Substring(0, 2))
            Bytes_To_Write(9) = CByte("&H" & Conn_Key.Substring(2, 2))
            Bytes_To_Write(10) = CByte("&H" & Conn_Key.Substring(4, 2))
            Bytes_To_Write(11) = CByte("&H" & Conn_Key.Substring(6, 2))
            Bytes_To_Write(12) = CByte("&H" & Conn_Key.Substring(8, 2))
            Bytes_To_Write(13) = CByte("&H" & Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        Bytes_To_Write(0) = &H6 '設定第1個byte
        Bytes_To_Write(1) = &H2 '設定第2個byte是Case
        CalcIntToNByte(10 + KeyOffset, Bytes_To_Write, 2, 5) '設定第3~5個bytes是該封包的長度
        Bytes_To_Write(6) = CByte(Tid) '設定第6個byte是Tid
        Bytes_To_Write(7) = &H61 '設定第7個byte是Function Code
        Bytes_To_Write(8 + KeyOffset) = CByte(CheckSum(Bytes_To_Write, UBound(Bytes_To_Write))) '按照手冊說明，計算第8個byte
        Bytes_To_Write(9 + KeyOffset) = &H3 '設定最後一個byte

        '將封包傳送到SC，並取SC回傳的封包給Bytes_To_Read
        SendAndReceiveData(Client_Socket, Bytes_To_Write, Bytes_To_Read, RetCode, True)

        '將Socket關閉
        DisConnect(Client_Socket, True)

        ' On success, CalcNByteToHexArray turns the six bytes 8..13 into SerialNumber; on failure
        ' SerialNumber is left as the caller passed it.
        If RetCode = 0 Then
            '取出序號的內容
            CalcNByteToHexArray(Bytes_To_Read, 8, 13, SerialNumber)
        End If

        Return RetCode = 0
    End Function

End Module
