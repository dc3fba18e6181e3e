' Builds fixed-layout binary command frames and sends them over TCP to read, write and delete a
' device's time sets, time zones and groups. Each call uses its own short-lived socket. Every
' function follows the same path: connect, optionally put the six connection-key bytes from
' Parameter.Conn_Key at offsets 8 to 13, and write the header, frame length, terminal id and
' command byte. It then lays out the payload after KeyOffset, writes a checksum and a trailing
' &H3, runs one send-and-receive exchange and disconnects. KeyOffset is module state that each
' function sets before any offset uses it, and a RetCode of zero means success.
Partial Module SCProtocol

#Region "TimeSet"

    ''' <summary>
    ''' Reads one time set. The caller puts the wanted index in TimeSet(0, 0), and on success row 0
    ''' is overwritten with five reply bytes, so TimeSet needs at least one row and five columns.
    ''' Returns True only when RetCode is zero; if the connection fails nothing is sent and TimeSet
    ''' is left untouched.
    ''' </summary>
    Public Function GetTimeSets(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef TimeSet(,) As Integer) As Boolean
        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        ' The request is 11 bytes without a key (upper bound 10) and 17 bytes with one; the reply
        ' buffer holds 16 bytes.
        Dim bufRecv(15) As Byte, bufSend(10) As Byte

        ' A new socket is created on each call, so the connection is opened here and closed by
        ' DisConnect after the single exchange.
        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ' ReDim Preserve zero-fills the six new slots, and every payload offset below moves up
            ' by KeyOffset to make room for the key.
            ReDim Preserve bufSend(16)

            ' Each pair of hex characters in Conn_Key becomes one byte through the &H prefix, so
            ' the key needs at least 12 hex digits; a shorter string makes Substring throw and a
            ' non-hex pair makes CByte throw.
            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        ' The length written here equals the buffer's element count: 11 + 0 = 11 bytes without a
        ' key, 11 + 6 = 17 with one.
        CalcIntToNByte(11 + KeyOffset, bufSend, 2, 5)
        ' Tid is converted numerically, so it must be a numeric string from 0 to 255 or CByte
        ' throws.
        bufSend(6) = CByte(Tid)
        ' Across this module the high nibble of the command byte matches the operation (D read, A
        ' write, B delete one, C delete all) and the low nibble the table (6 time sets, 7 time
        ' zones, 8 groups).
        bufSend(7) = &HD6
        bufSend(8 + KeyOffset) = CByte(TimeSet(0, 0))
        ' CheckSum runs over the whole buffer while the checksum and terminator slots are still
        ' zero; without a key the checksum sits at 9 and &H3 at 10, with a key at 15 and 16.
        bufSend(9 + KeyOffset) = CheckSum(bufSend, UBound(bufSend))
        bufSend(10 + KeyOffset) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        ' The socket is closed whether or not the exchange succeeded, and bufRecv already holds
        ' whatever reply arrived.
        DisConnect(scksend, True)
        If RetCode = 0 Then
            ' The reply fields are read at fixed offsets 9 to 13 whatever KeyOffset is. bufRecv holds 16
            ' bytes.
            TimeSet(0, 0) = bufRecv(9)
            TimeSet(0, 1) = bufRecv(10)
            TimeSet(0, 2) = bufRecv(11)
            TimeSet(0, 3) = bufRecv(12)
            TimeSet(0, 4) = bufRecv(13)
        End If
        Return RetCode = 0

    End Function

    ''' <summary>
    ''' Writes every row of TimeSets in one frame: a count byte, then five bytes per row taken from
    ''' columns 0 to 4. Each value must lie in 0 to 255 or CByte throws before the frame is sent; an
    ''' array with zero rows still sends a frame whose count is 0.
    ''' </summary>
    Public Function SetTimeSets(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef TimeSets(,) As Integer) As Boolean

        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        ' Upper bound 10 + 5n gives 11 + 5n bytes, covering the header through the count byte, 5n
        ' record bytes, the checksum and the terminator. For n = 2 without a key that is 21 bytes,
        ' indices 0 to 20.
        Dim bufRecv(10) As Byte, bufSend(10 + 5 * TimeSets.GetLength(0)) As Byte
        Dim i As Integer

        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve bufSend(10 + 5 * TimeSets.GetLength(0) + KeyOffset)

            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        CalcIntToNByte(10 + 5 * TimeSets.GetLength(0) + 1 + KeyOffset, bufSend, 2, 5)
        bufSend(6) = CByte(Tid)
        bufSend(7) = &HA6
        ' The row count travels in a single byte, so more than 255 rows makes CByte throw.
        bufSend(8 + KeyOffset) = CByte(TimeSets.GetLength(0))

        For i = 0 To TimeSets.GetLength(0) - 1
            ' Row i starts at 9 + KeyOffset + 5i; for n = 2 without a key the rows occupy 9..13
            ' and 14..18.
            bufSend(9 + KeyOffset + 5 * i) = CByte(TimeSets(i, 0))
            bufSend(10 + KeyOffset + 5 * i) = CByte(TimeSets(i, 1))
            bufSend(11 + KeyOffset + 5 * i) = CByte(TimeSets(i, 2))
            bufSend(12 + KeyOffset + 5 * i) = CByte(TimeSets(i, 3))
            bufSend(13 + KeyOffset + 5 * i) = CByte(TimeSets(i, 4))
        Next

        ' (5 * TimeSets.Length) \ 5 reduces to TimeSets.Length, the total element count, which
        ' equals 5n when TimeSets has five columns. With that shape and n = 2 without a key, the
        ' checksum lands at 19 and &H3 at 20, the last two slots.
        bufSend(9 + KeyOffset + (5 * TimeSets.Length) \ 5) = CheckSum(bufSend, UBound(bufSend))
        bufSend(10 + KeyOffset + (5 * TimeSets.Length) \ 5) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        DisConnect(scksend, True)
        ' No reply content is used; success is judged only by RetCode.
        Return RetCode = 0

    End Function

    ''' <summary>
    ''' Deletes the time set numbered TSIndex, which must fit in a byte. It uses the same 11-byte
    ''' frame (17 with a key) as GetTimeSets, with the index as the only payload byte.
    ''' </summary>
    Public Function DelOneTimeSet(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef TSIndex As Integer) As Boolean

        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim bufRecv(10) As Byte, bufSend(10) As Byte

        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve bufSend(16)

            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        CalcIntToNByte(11 + KeyOffset, bufSend, 2, 5)
        bufSend(6) = CByte(Tid)
        bufSend(7) = &HB6
        bufSend(8 + KeyOffset) = CByte(TSIndex)
        bufSend(9 + KeyOffset) = CheckSum(bufSend, UBound(bufSend))
        bufSend(10 + KeyOffset) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        DisConnect(scksend, True)
        Return RetCode = 0

    End Function

    ''' <summary>
    ''' Clears all time sets with a frame that has no payload, so it is one byte shorter: 10 bytes
    ''' without a key, 16 with one.
    ''' </summary>
    Public Function DelAllTimeSets(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean

        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim bufRecv(10) As Byte, bufSend(9) As Byte

        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve bufSend(15)

            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        CalcIntToNByte(10 + KeyOffset, bufSend, 2, 5)
        bufSend(6) = CByte(Tid)
        bufSend(7) = &HC6
        ' With no payload the checksum moves up to 8 + KeyOffset and the terminator to 9 +
        ' KeyOffset, which are again the last two slots.
        bufSend(8 + KeyOffset) = CheckSum(bufSend, UBound(bufSend))
        bufSend(9 + KeyOffset) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        DisConnect(scksend, True)
        Return RetCode = 0

    End Function
#End Region

#Region "TimeZone"

    ''' <summary>
    ''' Reads one time zone whose index the caller puts in TimeZone(0, 0). On success, row 0 gets
    ''' the index from the reply, columns 1 to 24 get reply bytes 25 to 48, and TZName gets the
    ''' decoded name, so TimeZone needs at least 25 columns.
    ''' </summary>
    Public Function GetTimeZones(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef TimeZone(,) As Integer, ByRef TZName As String) As Boolean
        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        ' The 51-byte reply buffer reaches past offset 48, the last field read below.
        Dim bufRecv(50) As Byte, bufSend(10) As Byte

        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve bufSend(16)

            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        CalcIntToNByte(11 + KeyOffset, bufSend, 2, 5)
        bufSend(6) = CByte(Tid)
        bufSend(7) = &HD7
        bufSend(8 + KeyOffset) = CByte(TimeZone(0, 0))
        bufSend(9 + KeyOffset) = CheckSum(bufSend, UBound(bufSend))
        bufSend(10 + KeyOffset) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        ' The socket is closed before parsing; only RetCode decides whether bufRecv is read.
        DisConnect(scksend, True)
        If RetCode = 0 Then
            TimeZone(0, 0) = bufRecv(9)
            ' The name is decoded as Big5 from the span between the index byte at 9 and the first
            ' value byte at 25, the same span SetTimeZones fills.
            TZName = CalcNByteToString(bufRecv, 10, 24, "big5")

            TimeZone(0, 1) = bufRecv(25)
            TimeZone(0, 2) = bufRecv(26)
            TimeZone(0, 3) = bufRecv(27)
            TimeZone(0, 4) = bufRecv(28)
            TimeZone(0, 5) = bufRecv(29)
            TimeZone(0, 6) = bufRecv(30)
            TimeZone(0, 7) = bufRecv(31)
            TimeZone(0, 8) = bufRecv(32)
            TimeZone(0, 9) = bufRecv(33)
            TimeZone(0, 10) = bufRecv(34)
            TimeZone(0, 11) = bufRecv(35)
            TimeZone(0, 12) = bufRecv(36)
            TimeZone(0, 13) = bufRecv(37)
            TimeZone(0, 14) = bufRecv(38)
            TimeZone(0, 15) = bufRecv(39)
            TimeZone(0, 16) = bufRecv(40)
            TimeZone(0, 17) = bufRecv(41)
            TimeZone(0, 18) = bufRecv(42)
            TimeZone(0, 19) = bufRecv(43)
            TimeZone(0, 20) = bufRecv(44)
            TimeZone(0, 21) = bufRecv(45)
            TimeZone(0, 22) = bufRecv(46)
            TimeZone(0, 23) = bufRecv(47)
            TimeZone(0, 24) = bufRecv(48)
        End If

        Return RetCode = 0
    End Function

    ''' <summary>
    ''' Writes every row of TimeZones as a 40-byte record: the index from column 0, the name from
    ''' TZNames(i) and 24 values from columns 1 to 24. TZNames needs at least as many entries as
    ''' TimeZones has rows, and each value must fit in a byte.
    ''' </summary>
    Public Function SetTimeZones(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef TimeZones(,) As Integer, ByRef TZNames() As String) As Boolean

        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        ' For n = 1 without a key the buffer holds 51 bytes: the record at 9..48, the checksum at
        ' 49 and &H3 at 50.
        Dim bufRecv(10) As Byte, bufSend(10 + 40 * TimeZones.GetLength(0)) As Byte
        Dim i As Integer

        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve bufSend(10 + 40 * TimeZones.GetLength(0) + KeyOffset)

            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        CalcIntToNByte(10 + 40 * TimeZones.GetLength(0) + 1 + KeyOffset, bufSend, 2, 5)
        bufSend(6) = CByte(Tid)
        bufSend(7) = &HA7
        bufSend(8 + KeyOffset) = CByte(TimeZones.GetLength(0))

        For i = 0 To TimeZones.GetLength(0) - 1

            ' Record i starts at 9 + KeyOffset + 40i: 1 index byte, the name up to offset 24, then
            ' 24 value bytes at 25..48 relative to that start, which adds up to the 40-byte
            ' stride.
            bufSend(9 + KeyOffset + 40 * i) = CByte(TimeZones(i, 0))

            ' The name bounds include KeyOffset, so the name field shifts with the key like the other
            ' payload bytes.
            CalcStringToNByte(TZNames(i), bufSend, 10 + KeyOffset + 40 * i, 24 + KeyOffset + 40 * i, "big5")

            bufSend(25 + KeyOffset + 40 * i) = CByte(TimeZones(i, 1))
            bufSend(26 + KeyOffset + 40 * i) = CByte(TimeZones(i, 2))
            bufSend(27 + KeyOffset + 40 * i) = CByte(TimeZones(i, 3))
            bufSend(28 + KeyOffset + 40 * i) = CByte(TimeZones(i, 4))
            bufSend(29 + KeyOffset + 40 * i) = CByte(TimeZones(i, 5))
            bufSend(30 + KeyOffset + 40 * i) = CByte(TimeZones(i, 6))
            bufSend(31 + KeyOffset + 40 * i) = CByte(TimeZones(i, 7))
            bufSend(32 + KeyOffset + 40 * i) = CByte(TimeZones(i, 8))
            bufSend(33 + KeyOffset + 40 * i) = CByte(TimeZones(i, 9))
            bufSend(34 + KeyOffset + 40 * i) = CByte(TimeZones(i, 10))
            bufSend(35 + KeyOffset + 40 * i) = CByte(TimeZones(i, 11))
            bufSend(36 + KeyOffset + 40 * i) = CByte(TimeZones(i, 12))
            bufSend(37 + KeyOffset + 40 * i) = CByte(TimeZones(i, 13))
            bufSend(38 + KeyOffset + 40 * i) = CByte(TimeZones(i, 14))
            bufSend(39 + KeyOffset + 40 * i) = CByte(TimeZones(i, 15))
            bufSend(40 + KeyOffset + 40 * i) = CByte(TimeZones(i, 16))
            bufSend(41 + KeyOffset + 40 * i) = CByte(TimeZones(i, 17))
            bufSend(42 + KeyOffset + 40 * i) = CByte(TimeZones(i, 18))
            bufSend(43 + KeyOffset + 40 * i) = CByte(TimeZones(i, 19))
            bufSend(44 + KeyOffset + 40 * i) = CByte(TimeZones(i, 20))
            bufSend(45 + KeyOffset + 40 * i) = CByte(TimeZones(i, 21))
            bufSend(46 + KeyOffset + 40 * i) = CByte(TimeZones(i, 22))
            bufSend(47 + KeyOffset + 40 * i) = CByte(TimeZones(i, 23))
            bufSend(48 + KeyOffset + 40 * i) = CByte(TimeZones(i, 24))
        Next

        ' Both positions come from the row count, so for any n the checksum sits at UBound - 1 and
        ' &H3 at UBound.
        bufSend(9 + KeyOffset + 40 * TimeZones.GetLength(0)) = CheckSum(bufSend, UBound(bufSend))
        bufSend(10 + KeyOffset + 40 * TimeZones.GetLength(0)) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        DisConnect(scksend, True)
        Return RetCode = 0

    End Function

    ''' <summary>
    ''' Deletes time zone TZIndex with the same one-byte-payload frame as DelOneTimeSet; only the
    ''' command byte differs.
    ''' </summary>
    Public Function DelOneTimeZone(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByRef TZIndex As Integer) As Boolean

        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim bufRecv(10) As Byte, bufSend(10) As Byte

        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve bufSend(16)

            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        CalcIntToNByte(11 + KeyOffset, bufSend, 2, 5)
        bufSend(6) = CByte(Tid)
        bufSend(7) = &HB7
        bufSend(8 + KeyOffset) = CByte(TZIndex)
        bufSend(9 + KeyOffset) = CheckSum(bufSend, UBound(bufSend))
        bufSend(10 + KeyOffset) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        DisConnect(scksend, True)
        Return RetCode = 0

    End Function

    ''' <summary>
    ''' Clears all time zones; the frame layout matches DelAllTimeSets except for the command byte.
    ''' </summary>
    Public Function DelAllTimeZones(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer) As Boolean

        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim bufRecv(10) As Byte, bufSend(9) As Byte

        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve bufSend(15)

            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        CalcIntToNByte(10 + KeyOffset, bufSend, 2, 5)
        bufSend(6) = CByte(Tid)
        bufSend(7) = &HC7
        bufSend(8 + KeyOffset) = CheckSum(bufSend, UBound(bufSend))
        bufSend(9 + KeyOffset) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        DisConnect(scksend, True)
        Return RetCode = 0

    End Function
#End Region

#Region "Group"

    ''' <summary>
    ''' Adds each row of Group as a 25-byte record: the index from column 0, the name from
    ''' GroupName(i), three values from columns 1 to 3 and six zero bytes. Group needs at least four
    ''' columns, and GroupName needs at least as many entries as Group has rows.
    ''' </summary>
    Public Function AddGroup(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal Group(,) As Integer, ByVal GroupName() As String) As Boolean
        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        ' Upper bound 10 + 25n: for n = 2 without a key the records fill 9..33 and 34..58, the
        ' checksum goes at 59 and &H3 at 60.
        Dim bufRecv(10) As Byte, bufSend(10 + Group.GetLength(0) * 25) As Byte
        Dim i As Integer

        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return False
            End If
        End If

        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve bufSend(10 + Group.GetLength(0) * 25 + KeyOffset)

            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        CalcIntToNByte(11 + KeyOffset + Group.GetLength(0) * 25, bufSend, 2, 5)
        bufSend(6) = CByte(Tid)
        bufSend(7) = &HA8
        ' The group count is one byte, so more than 255 rows makes CByte throw.
        bufSend(8 + KeyOffset) = CByte(Group.GetLength(0))

        For i = 0 To Group.GetLength(0) - 1
            bufSend(9 + KeyOffset + i * 25) = CByte(Group(i, 0))
            ' The name field uses the same 25-byte stride as the index, so it lands between
            ' offsets 10 and 24 of each record.
            CalcStringToNByte(GroupName(i), bufSend, 10 + KeyOffset + 25 * i, 24 + KeyOffset + 25 * i, "big5")

            bufSend(25 + KeyOffset + i * 25) = CByte(Group(i, 1))
            bufSend(26 + KeyOffset + i * 25) = CByte(Group(i, 2))
            bufSend(27 + KeyOffset + i * 25) = CByte(Group(i, 3))
            ' Offsets 28..33 close out the record (9..33) and are always sent as zero rather than
            ' taken from Group.
            bufSend(28 + KeyOffset + i * 25) = 0
            bufSend(29 + KeyOffset + i * 25) = 0
            bufSend(30 + KeyOffset + i * 25) = 0
            bufSend(31 + KeyOffset + i * 25) = 0
            bufSend(32 + KeyOffset + i * 25) = 0
            bufSend(33 + KeyOffset + i * 25) = 0
        Next

        bufSend(9 + KeyOffset + Group.GetLength(0) * 25) = CheckSum(bufSend, UBound(bufSend))
        bufSend(10 + KeyOffset + Group.GetLength(0) * 25) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        DisConnect(scksend, True)
        Return RetCode = 0

    End Function

    ''' <summary>
    ''' Deletes group GroupIdx. Unlike the other functions it returns RetCode itself, so zero means
    ''' success, and a connection failure returns whatever code Connect left.
    ''' </summary>
    Public Function DelOneGroup(ByVal Tid As String, ByRef Ip As String, ByRef Port As Integer, ByRef RetCode As Integer, ByVal GroupIdx As Integer) As Integer
        Dim scksend As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        Dim bufRecv(10) As Byte, bufSend(10) As Byte

        If IsConnected(scksend) = False Then
            If Connect(scksend, Ip, Port, RetCode) = False Then
                Return RetCode
            End If
        End If


        If Parameter.Key_Switch = True Then
            KeyOffset = 6
            ReDim Preserve bufSend(16)

            bufSend(8) = CByte("&H" & Parameter.Conn_Key.Substring(0, 2))
            bufSend(9) = CByte("&H" & Parameter.Conn_Key.Substring(2, 2))
            bufSend(10) = CByte("&H" & Parameter.Conn_Key.Substring(4, 2))
            bufSend(11) = CByte("&H" & Parameter.Conn_Key.Substring(6, 2))
            bufSend(12) = CByte("&H" & Parameter.Conn_Key.Substring(8, 2))
            bufSend(13) = CByte("&H" & Parameter.Conn_Key.Substring(10, 2))
        Else
            KeyOffset = 0
        End If

        bufSend(0) = &H6
        bufSend(1) = &H2
        CalcIntToNByte(11 + KeyOffset, bufSend, 2, 5)
        bufSend(6) = CByte(Tid)
        bufSend(7) = &HB8
        bufSend(8 + KeyOffset) = CByte(GroupIdx)
        bufSend(9 + KeyOffset) = CheckSum(bufSend, UBound(bufSend))
        bufSend(10 + KeyOffset) = &H3
        SendAndReceiveData(scksend, bufSend, bufRecv, RetCode, True)

        DisConnect(scksend, True)
        ' Callers must test the result against zero, because converting it to a Boolean would turn
        ' success into False.
        Return RetCode

    End Function
#End Region

End Module
