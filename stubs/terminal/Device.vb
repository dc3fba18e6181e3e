' The memory and the commands of the plain stand-in terminal described at the top of Program.vb.
'
' Offsets in the comments are those of MelbeRio/src/SCProtocol*.vb. Request offsets are given
' without the key (with the key every byte from 8 on moves 6 along); reply offsets are where the
' program reads them. A reply is 08 02, its total length (u32, big-endian), the terminal id, the
' status, data from byte 8, a checksum (sum of all bytes before it, mod 256) and 03, sent in one write.

Public Class Device

    Public Const MaxFrame As Integer = 1048576

    ' Status byte 7, with the meanings SCProtocol.vb GetErrorMsg gives them.
    Private Const Success As Byte = 0
    Private Const NotRegistered As Byte = 3
    Private Const BadChecksum As Byte = 4
    Private Const BadPacket As Byte = 5
    Private Const UnknownCommand As Byte = 8
    Private Const BadParameter As Byte = 9

    Private ReadOnly Id As Byte
    Private ReadOnly Key As Byte()
    Private ReadOnly Address As String
    Private ReadOnly Port As Integer
    Private ReadOnly Gate As New Object()

    ' The terminal's clock runs with the machine's clock, moved by what 0x11 and 0x13 set.
    Private ClockOffset As TimeSpan = TimeSpan.Zero
    ' 0xAB data as sent (request bytes 8 .. N-3 without the key), by user id.
    Private ReadOnly Users As New SortedDictionary(Of UInteger, Byte())
    ' 0x26 values as sent, by SysPara.
    Private ReadOnly Parameters As New SortedDictionary(Of Integer, Byte())
    Private SecurityLevel As Integer = -1
    Private DuplicateFingers As Integer = -1
    Private Saved As Boolean
    Private Reboots As Integer
    ' Records by id, each holding the bytes that follow the id in the request.
    Private ReadOnly TimeSets As New SortedDictionary(Of Byte, Byte())      ' 0xA6: start h, m, end h, m
    Private ReadOnly TimeZones As New SortedDictionary(Of Byte, Byte())     ' 0xA7: name (15), 24 time-set ids
    Private ReadOnly Groups As New SortedDictionary(Of Byte, Byte())        ' 0xA8: name (15), time zone, door 1, door 2, 6 zeros
    Private ReadOnly Holidays As New SortedDictionary(Of Byte, Byte())      ' 0xAA: month, day, text (20)
    Private ReadOnly Departments As New SortedDictionary(Of Byte, Byte())   ' 0xAD: name (15)
    Private ReadOnly Designations As New SortedDictionary(Of Byte, Byte())  ' 0xAC: name (15)
    Private ReadOnly FunctionKeys As New SortedDictionary(Of Byte, Byte())  ' 0x29: name (15)
    Private ReadOnly Doors As New SortedDictionary(Of Byte, Byte())         ' 0xA9: name (20), 15 settings
    Private ReadOnly Log As New List(Of LogRecord)

    Private Class LogRecord
        Public Bytes As Byte()      ' the 16 bytes of one record in the 0x32/0x39 reply
        Public Fetched As Boolean   ' sent by 0x32 or 0x39 already
    End Class

    Public Sub New(ByVal id As Byte, ByVal key As Byte(), ByVal address As String, ByVal port As Integer)
        Me.Id = id
        Me.Key = key
        Me.Address = address
        Me.Port = port
    End Sub

    ''' <summary>Checks one whole frame (Program.vb has read its length) and returns the reply.</summary>
    Public Function Handle(ByVal frame As Byte()) As Byte()
        Dim n As Integer = frame.Length
        Dim cmd As Byte = frame(7)
        Dim sum As Integer = Checksum(frame, n - 2)
        If frame(n - 1) <> 3 Then Return Refuse(cmd, BadPacket, "last byte " & Hex2(frame(n - 1)) & ", not 03")
        If frame(n - 2) <> sum Then Return Refuse(cmd, BadChecksum, "checksum " & Hex2(frame(n - 2)) & ", the bytes add up to " & Hex2(sum))
        If frame(6) <> Id Then Return Refuse(cmd, BadPacket, "frame for terminal " & frame(6) & ", this is terminal " & Id)
        Dim start As Integer = 8
        If Key IsNot Nothing Then
            If n < 16 OrElse Not Enumerable.SequenceEqual(Slice(frame, 8, 6), Key) Then Return Refuse(cmd, BadPacket, "key missing or wrong")
            start = 14
        End If
        Dim data As Byte() = Slice(frame, start, n - 2 - start)
        SyncLock Gate
            Return Run(cmd, data)
        End SyncLock
    End Function

    ''' <summary>The answer to a frame whose first 6 bytes are unusable; the connection is then closed.</summary>
    Public Function BadHead(ByVal head As Byte(), ByVal length As Long) As Byte()
        Program.Say("frame refused: starts " & BitConverter.ToString(head) & " (length " & length & "), error " & BadPacket)
        Return Reply(BadPacket, New Byte() {})
    End Function

    Private Function Run(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        Select Case cmd
            Case &H1 : Return DeleteUser(cmd, d)
            Case &H3 : Return IsRegistered(cmd, d)
            Case &H4 : Return CountUsers(cmd, d)
            Case &H11 : Return SetDate(cmd, d)
            Case &H13 : Return SetTime(cmd, d)
            Case &H18 : Return SaveConfiguration(cmd, d)
            Case &H25 : Return SetSecurityLevel(cmd, d)
            Case &H26 : Return SetParameter(cmd, d)
            Case &H28 : Return Reboot(cmd, d)
            Case &H29 : Return SetNamed(cmd, d, FunctionKeys, "function key", 42)
            Case &H2C : Return SetDuplicateFingers(cmd, d)
            Case &H32 : Return SendLog(cmd, d, False)
            Case &H33 : Return EraseLog(cmd, d)
            Case &H39 : Return SendLog(cmd, d, True)
            Case &H40 : Return ListUsers(cmd, d)
            Case &HA6 : Return SetRecords(cmd, d, TimeSets, 5, "time sets")
            Case &HA7 : Return SetRecords(cmd, d, TimeZones, 40, "time zones")
            Case &HA8 : Return SetRecords(cmd, d, Groups, 25, "groups")
            Case &HA9 : Return SetDoor(cmd, d)
            Case &HAA : Return SetRecords(cmd, d, Holidays, 23, "holidays")
            Case &HAB : Return SetUser(cmd, d)
            Case &HAC : Return SetNamed(cmd, d, Designations, "designation", 255)
            Case &HAD : Return SetNamed(cmd, d, Departments, "department", 255)
            Case &HC6 : Return EraseAll(cmd, d, TimeSets, "time sets")
            Case &HC7 : Return EraseAll(cmd, d, TimeZones, "time zones")
            Case &HC8 : Return EraseAll(cmd, d, Groups, "groups")
            Case &HCA : Return EraseAll(cmd, d, Holidays, "holidays")
            Case &HDB : Return SendUser(cmd, d)
            Case Else : Return Refuse(cmd, UnknownCommand, "not one of the commands the screens send")
        End Select
    End Function

#Region "Users"

    ' 0x01 DeleteUser: [8..11] user id. Reply 10 bytes.
    Private Function DeleteUser(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 4 Then Return WrongLength(cmd, d, "4")
        Dim user As UInteger = U32(d, 0)
        If Not Users.Remove(user) Then Return Refuse(cmd, NotRegistered, "user " & user & " not registered")
        Return Answer(cmd, New Byte() {}, "user " & user & " deleted, " & Users.Count & " held")
    End Function

    ' 0x03 IsUserRegistered: [8..11] user id. Reply 10 bytes; status 0 = registered, 3 = not.
    Private Function IsRegistered(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 4 Then Return WrongLength(cmd, d, "4")
        Dim user As UInteger = U32(d, 0)
        If Not Users.ContainsKey(user) Then Return Refuse(cmd, NotRegistered, "user " & user & " not registered")
        Return Answer(cmd, New Byte() {}, "user " & user & " registered")
    End Function

    ' 0x04 GetAllUsersNumber. Reply 12 bytes: [8..9] count.
    Private Function CountUsers(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 0 Then Return WrongLength(cmd, d, "0")
        Dim count As Integer = Math.Min(Users.Count, 65535)
        Return Answer(cmd, New Byte() {CByte(count >> 8), CByte(count And 255)}, count & " users")
    End Function

    ' 0x40 GetUserList. Reply 10 + 4n bytes: the ids (u32) from [8]; the program takes n from the length.
    Private Function ListUsers(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 0 Then Return WrongLength(cmd, d, "0")
        Dim data(4 * Users.Count - 1) As Byte
        Dim i As Integer = 0
        For Each user As UInteger In Users.Keys
            PutU32(data, 4 * i, user)
            i += 1
        Next
        Return Answer(cmd, data, Users.Count & " user ids sent")
    End Function

    ' 0xAB SetUserDatas: [8..11] id, [12] overwrite flag, [13..94] the user's fields, [95] finger
    ' count A2, [96..97] template length A1, [98..] A2 templates of A1 bytes. N = 100 + A1 * A2.
    ' Kept as sent; 0xDB returns it.
    Private Function SetUser(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length < 90 Then Return WrongLength(cmd, d, "90 + fingers x template length")
        Dim fingers As Integer = d(87)
        Dim templateLength As Integer = d(88) * 256 + d(89)
        If d.Length <> 90 + fingers * templateLength Then Return WrongLength(cmd, d, "90 + " & fingers & " x " & templateLength)
        Dim user As UInteger = U32(d, 0)
        Dim replaced As Boolean = Users.ContainsKey(user)
        Users(user) = d
        Return Answer(cmd, New Byte() {Count8(Users.Count)},
                      "user " & user & " """ & Text(d, 15, 15) & """ " & If(replaced, "replaced", "stored") &
                      ", " & fingers & " finger(s) x " & templateLength & " bytes, " & Users.Count & " held")
    End Function

    ' 0xDB GetUserDatas: [8..11] id. The reply mirrors the 0xAB frame: [9..12] id, [13..] the bytes
    ' 0xAB sent at [13..], so it is as long as that frame was without the key. Byte 8 is unused.
    Private Function SendUser(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 4 Then Return WrongLength(cmd, d, "4")
        Dim user As UInteger = U32(d, 0)
        Dim stored As Byte() = Nothing
        If Not Users.TryGetValue(user, stored) Then Return Refuse(cmd, NotRegistered, "user " & user & " not registered")
        Dim data(stored.Length - 1) As Byte
        PutU32(data, 1, user)
        Array.Copy(stored, 5, data, 5, stored.Length - 5)
        Dim size As Integer = data.Length + 10
        Return Answer(cmd, data, "user " & user & " """ & Text(stored, 15, 15) & """ sent, " & size & " bytes" &
                      If(size > 1025, " (more than the 1025 the program reads, so it drops the templates)", ""))
    End Function

#End Region

#Region "Clock and settings"

    Private Function Clock() As DateTime
        Return DateTime.Now + ClockOffset
    End Function

    ' 0x11 SetDateOfTerminal: [8] year - 2000, [9] month, [10] day, [11] weekday (0 = Sunday). Reply 10.
    Private Function SetDate(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 4 Then Return WrongLength(cmd, d, "4")
        Dim year As Integer = 2000 + d(0)
        If d(1) < 1 OrElse d(1) > 12 OrElse d(2) < 1 OrElse d(2) > DateTime.DaysInMonth(year, d(1)) OrElse d(3) > 6 Then
            Return Refuse(cmd, BadParameter, "invalid date " & year & "-" & d(1) & "-" & d(2) & " weekday " & d(3))
        End If
        Dim day As New DateTime(year, d(1), d(2))
        ClockOffset = day + Clock().TimeOfDay - DateTime.Now
        Return Answer(cmd, New Byte() {}, "date " & day.ToString("yyyy-MM-dd") &
                      If(CInt(day.DayOfWeek) <> d(3), " (weekday sent " & d(3) & ", but it is a " & day.DayOfWeek.ToString() & ")", ""))
    End Function

    ' 0x13 SetTimeOfTerminal: [8] hour, [9] minute, [10] second. Reply 10.
    Private Function SetTime(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 3 Then Return WrongLength(cmd, d, "3")
        If d(0) > 23 OrElse d(1) > 59 OrElse d(2) > 59 Then Return Refuse(cmd, BadParameter, "invalid time " & d(0) & ":" & d(1) & ":" & d(2))
        ClockOffset = Clock().Date + New TimeSpan(d(0), d(1), d(2)) - DateTime.Now
        Return Answer(cmd, New Byte() {}, "time " & Clock().ToString("HH:mm:ss") & ", clock " & Clock().ToString("yyyy-MM-dd HH:mm:ss"))
    End Function

    ' 0x18 SaveConf. Reply 10.
    Private Function SaveConfiguration(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 0 Then Return WrongLength(cmd, d, "0")
        Saved = True
        Return Answer(cmd, New Byte() {}, "configuration saved: " & Parameters.Count & " parameters, security level " & SecurityLevel & ", duplicate fingers " & DuplicateFingers)
    End Function

    ' 0x25 SetSecurityLevel: [8] level 0-4. Reply 10.
    Private Function SetSecurityLevel(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 1 Then Return WrongLength(cmd, d, "1")
        If d(0) > 4 Then Return Refuse(cmd, BadParameter, "security level " & d(0) & ", not 0-4")
        SecurityLevel = d(0)
        Saved = False
        Return Answer(cmd, New Byte() {}, "security level " & SecurityLevel)
    End Function

    ' 0x2C DupFP: [8] 0 = duplicate fingerprints allowed, 1 = not (Set_Terminal.Save.vb). Reply 10.
    Private Function SetDuplicateFingers(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 1 Then Return WrongLength(cmd, d, "1")
        If d(0) > 1 Then Return Refuse(cmd, BadParameter, "duplicate-finger setting " & d(0) & ", not 0 or 1")
        DuplicateFingers = d(0)
        Saved = False
        Return Answer(cmd, New Byte() {}, "duplicate fingers " & If(d(0) = 0, "allowed", "refused"))
    End Function

    ' 0x26 SetTerminalParameter: [8] SysPara, the value from [9]; its width depends on SysPara
    ' (SCProtocol.Parameters.vb). Reply 10.
    Private Function SetParameter(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length < 1 Then Return WrongLength(cmd, d, "1 + value")
        Dim para As Integer = d(0)
        Dim width As Integer
        Select Case para
            Case 0, 1 : width = 15
            Case 5 : width = 64
            Case 11, 25 : width = 2
            Case 14, 20, 21, 22, 23 : width = 4
            Case Else : width = 1
        End Select
        If d.Length <> 1 + width Then Return WrongLength(cmd, d, CStr(1 + width))
        Parameters(para) = Slice(d, 1, width)
        Saved = False
        Return Answer(cmd, New Byte() {}, "parameter " & para & " = " & ParameterText(para, Parameters(para)))
    End Function

    Private Function ParameterText(ByVal para As Integer, ByVal v As Byte()) As String
        Select Case para
            Case 0, 1, 5 : Return """" & Text(v, 0, v.Length) & """"
            Case 11 : Return v(0).ToString("00") & ":" & v(1).ToString("00")
            Case 14, 25 : Return CStr(v.Aggregate(0L, Function(a, b) a * 256 + b))
            Case 20, 21, 22, 23 : Return String.Join(".", v)
            Case Else : Return CStr(v(0))
        End Select
    End Function

    ' 0x28 SetTerminalReboot. Reply 10. The stand-in keeps its memory and its port.
    Private Function Reboot(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 0 Then Return WrongLength(cmd, d, "0")
        Reboots += 1
        Return Answer(cmd, New Byte() {}, "reboot " & Reboots & " (memory and port kept" & If(Saved, "", "; settings were changed after the last save") & ")")
    End Function

#End Region

#Region "Tables"

    ' 0x29 SetFKeyDefine, 0xAC SetDesignation, 0xAD SetDepartment: [8] index, [9..23] name (15).
    ' Reply 10 for 0x29, 11 for 0xAC/0xAD ([8] = how many are held). Function keys are 0-42, the
    ' slots of the FkeyData table that Up_Functionkey.vb sends from.
    Private Function SetNamed(ByVal cmd As Byte, ByVal d As Byte(), ByVal table As SortedDictionary(Of Byte, Byte()), ByVal what As String, ByVal highest As Integer) As Byte()
        If d.Length <> 16 Then Return WrongLength(cmd, d, "16")
        If d(0) > highest Then Return Refuse(cmd, BadParameter, what & " " & d(0) & ", not 0-" & highest)
        table(d(0)) = Slice(d, 1, 15)
        Dim data As Byte() = If(cmd = &H29, New Byte() {}, New Byte() {Count8(table.Count)})
        Return Answer(cmd, data, what & " " & d(0) & " = """ & Text(d, 1, 15) & """, " & table.Count & " held")
    End Function

    ' 0xA6 SetTimeSets, 0xA7 SetTimeZones, 0xA8 AddGroup, 0xAA SetHolidaySets: [8] count n, then n
    ' records of a fixed size, each starting with its id. A record replaces the one with the same id
    ' (the screens send the last full batch twice). Reply 11: [8] = how many are held.
    Private Function SetRecords(ByVal cmd As Byte, ByVal d As Byte(), ByVal table As SortedDictionary(Of Byte, Byte()), ByVal size As Integer, ByVal what As String) As Byte()
        If d.Length < 1 OrElse d.Length <> 1 + d(0) * size Then Return WrongLength(cmd, d, "1 + " & size & " x count")
        Dim ids As New List(Of Integer)
        For i As Integer = 0 To d(0) - 1
            Dim at As Integer = 1 + i * size
            table(d(at)) = Slice(d, at + 1, size - 1)
            ids.Add(d(at))
        Next
        Return Answer(cmd, New Byte() {Count8(table.Count)},
                      d(0) & " " & what & " stored" & If(ids.Count > 0, " (ids " & Ranges(ids) & ")", "") & ", " & table.Count & " held")
    End Function

    ' 0xC6 DelAllTimeSets, 0xC7 DelAllTimeZones, 0xC8 DelAllGroup, 0xCA DelAllHolidays. Reply 11.
    Private Function EraseAll(ByVal cmd As Byte, ByVal d As Byte(), ByVal table As SortedDictionary(Of Byte, Byte()), ByVal what As String) As Byte()
        If d.Length <> 0 Then Return WrongLength(cmd, d, "0")
        Dim count As Integer = table.Count
        table.Clear()
        Return Answer(cmd, New Byte() {0}, count & " " & what & " erased")
    End Function

    ' 0xA9 SetDoorSetting: [8] 0, [9] door, [10..29] name (20), [30..44] 15 settings, [45] 0. Reply 11.
    Private Function SetDoor(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 38 Then Return WrongLength(cmd, d, "38")
        Doors(d(1)) = Slice(d, 2, 35)
        Return Answer(cmd, New Byte() {Count8(Doors.Count)},
                      "door " & d(1) & " """ & Text(d, 2, 20) & """ settings " & String.Join(",", Slice(d, 22, 15)) & ", " & Doors.Count & " held")
    End Function

#End Region

#Region "Access log"

    ''' <summary>The "swipe" line on standard input: one access-log record stamped with the terminal's clock.</summary>
    Public Function Swipe(ByVal user As UInteger, ByVal door As Byte) As String
        SyncLock Gate
            Dim now As DateTime = Clock()
            If now.Year < 2000 OrElse now.Year > 2255 Then Return "swipe refused: the clock year " & now.Year & " does not fit the record"
            Dim stored As Byte() = Nothing
            Dim known As Boolean = Users.TryGetValue(user, stored)
            Dim r(15) As Byte
            r(0) = CByte(now.Second) : r(1) = CByte(now.Minute) : r(2) = CByte(now.Hour)
            r(3) = CByte(now.Day) : r(4) = CByte(now.Month) : r(5) = CByte(now.Year - 2000)
            r(6) = 1                                         ' access indication: IN
            ' Verification source 1-7 (FINGER, CARD, ...): the user's work mode (0xAB [55]) when it is
            ' one of those, else CARD.
            r(7) = 2
            If known AndAlso stored(47) >= 1 AndAlso stored(47) <= 7 Then r(7) = stored(47)
            r(8) = CByte(If(known, 1, 133))                  ' 1 success in a valid time zone, 133 unregistered user
            r(9) = 0                                         ' no function key
            PutU32(r, 10, user)
            r(14) = 0                                        ' slave terminal: none
            r(15) = door
            Log.Add(New LogRecord With {.Bytes = r})
            Return "swipe user " & user & If(known, " """ & Text(stored, 15, 15) & """", " (not registered)") &
                   " door " & door & " at " & now.ToString("yyyy-MM-dd HH:mm:ss") & ": " & Log.Count & " records, " &
                   Log.Where(Function(x) Not x.Fetched).Count() & " not fetched"
        End SyncLock
    End Function

    ' 0x32 GetAllHistorys (all records) and 0x39 GetNewHistorys (those not sent before). Reply
    ' 14 + 16n bytes: [8..11] n, 16-byte records from [12]. Both mark what they send as fetched.
    Private Function SendLog(ByVal cmd As Byte, ByVal d As Byte(), ByVal onlyNew As Boolean) As Byte()
        If d.Length <> 0 Then Return WrongLength(cmd, d, "0")
        Dim picked As List(Of LogRecord) = Log.Where(Function(x) Not onlyNew OrElse Not x.Fetched).ToList()
        Dim data(3 + 16 * picked.Count) As Byte
        PutU32(data, 0, CUInt(picked.Count))
        For i As Integer = 0 To picked.Count - 1
            Array.Copy(picked(i).Bytes, 0, data, 4 + 16 * i, 16)
            picked(i).Fetched = True
        Next
        Return Answer(cmd, data, picked.Count & If(onlyNew, " new", "") & " records sent, " & Log.Count & " held")
    End Function

    ' 0x33 DelAllHistorys. Reply 10.
    Private Function EraseLog(ByVal cmd As Byte, ByVal d As Byte()) As Byte()
        If d.Length <> 0 Then Return WrongLength(cmd, d, "0")
        Dim count As Integer = Log.Count
        Log.Clear()
        Return Answer(cmd, New Byte() {}, count & " records erased")
    End Function

#End Region

#Region "Showing"

    ''' <summary>The "show" line on standard input.</summary>
    Public Function Describe() As String
        SyncLock Gate
            Dim lines As New List(Of String)
            lines.Add("terminal " & Id & " at " & Address & ":" & Port & ", clock " & Clock().ToString("yyyy-MM-dd HH:mm:ss ddd"))
            lines.Add("users " & Users.Count & If(Users.Count = 0, "", ": " & String.Join(", ", Users.Select(
                Function(u) u.Key & " """ & Text(u.Value, 15, 15) & """ " & u.Value(87) & "x" & (u.Value(88) * 256 + u.Value(89))))))
            lines.Add("parameters " & Parameters.Count & If(Parameters.Count = 0, "", ": " & String.Join(", ", Parameters.Select(Function(p) p.Key & "=" & ParameterText(p.Key, p.Value)))) &
                      "; security level " & If(SecurityLevel < 0, "unset", CStr(SecurityLevel)) &
                      "; duplicate fingers " & If(DuplicateFingers < 0, "unset", If(DuplicateFingers = 0, "allowed", "refused")) &
                      "; saved " & If(Saved, "yes", "no") & "; reboots " & Reboots)
            lines.Add("time sets " & TimeSets.Count & ", time zones " & TimeZones.Count & ", groups " & Groups.Count &
                      ", holidays " & Holidays.Count & ", departments " & Departments.Count & ", designations " & Designations.Count &
                      ", function keys " & FunctionKeys.Count & ", doors " & Doors.Count)
            lines.Add("access log " & Log.Count & " records, " & Log.Where(Function(x) Not x.Fetched).Count() & " not fetched")
            Return String.Join(Environment.NewLine, lines)
        End SyncLock
    End Function

    ''' <summary>The one line of the web page: the terminal id, and its name when 0x26 parameter 1 set one.</summary>
    Public Function PageLine() As String
        SyncLock Gate
            Dim name As String = ""
            If Parameters.ContainsKey(1) Then name = Text(Parameters(1), 0, 15)
            Dim title As String = "Terminal " & Id & If(name = "", "", " " & name)
            Return "<!DOCTYPE html><title>" & WebUtility.HtmlEncode(title) & "</title><p>" & WebUtility.HtmlEncode(title) &
                   " at " & Address & ", port " & Port & " (a stand-in, not a device)</p>"
        End SyncLock
    End Function

#End Region

#Region "Bytes"

    Private Function Answer(ByVal cmd As Byte, ByVal data As Byte(), ByVal note As String) As Byte()
        Program.Say("cmd 0x" & Hex2(cmd) & " ok " & note)
        Return Reply(Success, data)
    End Function

    ' Every refusal is a 10-byte reply; each caller reads the status at byte 7 before anything else.
    Private Function Refuse(ByVal cmd As Byte, ByVal status As Byte, ByVal why As String) As Byte()
        Program.Say("cmd 0x" & Hex2(cmd) & " error " & status & " (" & why & ")")
        Return Reply(status, New Byte() {})
    End Function

    Private Function WrongLength(ByVal cmd As Byte, ByVal d As Byte(), ByVal expected As String) As Byte()
        Return Refuse(cmd, BadPacket, d.Length & " data bytes, expected " & expected & If(Key Is Nothing, " (was a key sent?)", ""))
    End Function

    Private Function Reply(ByVal status As Byte, ByVal data As Byte()) As Byte()
        Dim r(data.Length + 9) As Byte
        r(0) = 8
        r(1) = 2
        PutU32(r, 2, CUInt(r.Length))
        r(6) = Id
        r(7) = status
        Array.Copy(data, 0, r, 8, data.Length)
        r(r.Length - 2) = CByte(Checksum(r, r.Length - 2))
        r(r.Length - 1) = 3
        Return r
    End Function

    ''' <summary>Sum of the first count bytes, mod 256.</summary>
    Private Shared Function Checksum(ByVal b As Byte(), ByVal count As Integer) As Integer
        Dim sum As Integer = 0
        For i As Integer = 0 To count - 1
            sum = (sum + b(i)) And 255
        Next
        Return sum
    End Function

    Private Shared Function Slice(ByVal b As Byte(), ByVal start As Integer, ByVal count As Integer) As Byte()
        Dim r(count - 1) As Byte
        Array.Copy(b, start, r, 0, count)
        Return r
    End Function

    Private Shared Function U32(ByVal b As Byte(), ByVal at As Integer) As UInteger
        Return (CUInt(b(at)) << 24) Or (CUInt(b(at + 1)) << 16) Or (CUInt(b(at + 2)) << 8) Or b(at + 3)
    End Function

    Private Shared Sub PutU32(ByVal b As Byte(), ByVal at As Integer, ByVal value As UInteger)
        b(at) = CByte(value >> 24)
        b(at + 1) = CByte((value >> 16) And 255UI)
        b(at + 2) = CByte((value >> 8) And 255UI)
        b(at + 3) = CByte(value And 255UI)
    End Sub

    ''' <summary>2,3,4,5,9 gives "2-5,9".</summary>
    Private Shared Function Ranges(ByVal ids As List(Of Integer)) As String
        Dim parts As New List(Of String)
        Dim sorted As List(Of Integer) = ids.Distinct().OrderBy(Function(v) v).ToList()
        Dim i As Integer = 0
        While i < sorted.Count
            Dim j As Integer = i
            While j + 1 < sorted.Count AndAlso sorted(j + 1) = sorted(j) + 1
                j += 1
            End While
            parts.Add(If(j = i, CStr(sorted(i)), sorted(i) & "-" & sorted(j)))
            i = j + 1
        End While
        Return String.Join(",", parts)
    End Function

    Private Shared Function Count8(ByVal count As Integer) As Byte
        Return CByte(Math.Min(count, 255))
    End Function

    Private Shared Function Hex2(ByVal value As Integer) As String
        Return value.ToString("X2")
    End Function

    ' Text fields are Big5 (GB2312 when the program runs in CHS), zero-padded; shown here as Big5.
    Private Shared ReadOnly TextEncoding As Encoding = PickEncoding()

    Private Shared Function PickEncoding() As Encoding
        Try
            Return Encoding.GetEncoding("big5")
        Catch ex As ArgumentException
            Return Encoding.ASCII
        Catch ex As NotSupportedException
            Return Encoding.ASCII
        End Try
    End Function

    Private Shared Function Text(ByVal b As Byte(), ByVal start As Integer, ByVal count As Integer) As String
        Dim length As Integer = 0
        While length < count AndAlso b(start + length) <> 0
            length += 1
        End While
        Return TextEncoding.GetString(b, start, length)
    End Function

#End Region

End Class
