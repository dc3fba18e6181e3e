' Saves terminal settings to the remote database and checks the form's inputs before they are
' saved. Add_Terminal_DB and Mod_Terminal_DB both take a hash table whose keys are field names and
' whose values are field values: the first hands it to RemoteDB as an "Add" on TerminalInfo, and
' the second builds an UPDATE statement from it, keyed on the id in DataS(0). Both open the
' RemoteDB connection if it is not already up and close it afterwards. Decide_Terminal checks that
' every required box is filled before a save. The KeyUp, KeyPress and Validating handlers cap
' numeric values, move focus across the four-part address boxes, and restrict what can be typed in
' the key boxes and in the boxes that take no typing.
Option Explicit On
Imports System.ComponentModel

Partial Public Class Set_Terminal
    Inherits MelbeRio.SubForm

    ''' <summary>
    ''' Returns whatever RemoteDB.Data reports for an "Add" of the hash table into TerminalInfo. It
    ''' connects first only when IsConnOK is false.
    ''' </summary>
    Private Function Add_Terminal_DB(ByVal strStr As Hashtable) As Boolean

        ' strStr -> Hash Table.

        If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()

        ' The result is assigned to the function name before Data_Close runs, so closing the
        ' connection does not change the returned value.
        Add_Terminal_DB = RemoteDB.Data("Add", "TerminalInfo", strStr, Nothing)

        RemoteDB.Data_Close()

    End Function

    ''' <summary>
    ''' Builds "Update TerminalInfo Set f1 = v1,f2 = 'v2' ,..." from every entry, then adds a where
    ''' clause on the id held in DataS(0). It returns True only when Decide_Data accepts that
    ''' update. If the table carries a Terminal_id that differs from DataS(0), UserTerm rows that
    ''' point at the old id are re-pointed to the new one.
    ''' </summary>
    Private Function Mod_Terminal_DB(ByVal strStr As Hashtable) As Boolean

        ' strStr -> Hash Table.

        ' Field -> Field Name, Value -> Field Value.

        Dim Field As DictionaryEntry

        ' Stays 0 when the table has no "Terminal_id" entry.
        Dim DB_Terminal_id As Integer
        ' Starts as False, so a rejected TerminalInfo update returns False and the UserTerm step
        ' is skipped.
        Dim Release_Flag As Boolean
        Dim Msg As String = Nothing

        Dim strSQL As String = "Update TerminalInfo Set "

        For Each Field In strStr

            ' Every entry, including Terminal_id itself, still goes into the SET list below. This
            ' branch only captures the new id for the UserTerm step.
            If Field.Key = "Terminal_id" Then

                DB_Terminal_id = CInt(Field.Value)

            End If

            ' The value's runtime type decides the quoting. Non-strings are written bare, so Port
            ' = 5 becomes "Port = 5,". Strings are wrapped in single quotes with inner quotes
            ' doubled, so O'Neil becomes "Name = 'O''Neil' ,".
            If Field.Value.GetType.ToString <> "System.String" Then

                strSQL += Field.Key & " = " & Field.Value & ","

            Else
                strSQL += Field.Key & " = '" & Replace(CStr(Field.Value), "'", "''") & "' ,"

            End If

        Next

        ' Drops the last character, which is the comma after the final entry. "Set Port = 5,Name =
        ' 'A' ," becomes "Set Port = 5,Name = 'A' ", and the leftover space does no harm before
        ' the where clause.
        strSQL = Strings.Left(strSQL, strSQL.Length - 1)

        ' DataS(0) goes through CInt and back to text, so a stored "7" yields "where Terminal_id =
        ' '7'".
        strSQL = strSQL + " where Terminal_id = '" + CInt(DataS(0)).ToString() + "'"

        ' Reuses an open connection and only reconnects when IsConnOK reports it down.
        If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()

        ' The UserTerm update depends on this one succeeding, so links are never moved to an id
        ' whose TerminalInfo row did not change.
        If RemoteDB.Decide_Data(strSQL) Then

            Release_Flag = True

            ' Release_Flag is already True here, so the UserTerm statement's outcome does not
            ' affect the return value.
            If DB_Terminal_id <> CInt(DataS(0)) Then

                ' With DataS(0) = 3 and a new id of 5 this runs "Update UserTerm Set Terminal_ID =
                ' '5' where Terminal_ID = '3'".
                strSQL = "Update UserTerm Set Terminal_ID = '" & DB_Terminal_id & "' where Terminal_ID = '" & CInt(DataS(0)).ToString() & "'"

                RemoteDB.Decide_Data(strSQL)

            End If

        End If

        ' Runs whether the update succeeded or not, so each call leaves the connection closed.
        RemoteDB.Data_Close()

        Return Release_Flag

    End Function

    ''' <summary>
    ''' Checks for emptiness in a fixed order: the Ter_Comm tab first (IP, subnet, gateway, DNS,
    ''' port), then Ter_Work (last scan time, late time), then TerInfo (terminal id, main time, LCD
    ''' sleep time). At the first empty box it shows the ini message for that field followed by "!",
    ''' switches to that box's tab, focuses the box and returns False. Value ranges are not checked
    ''' here; the KeyUp handlers below deal with those.
    ''' </summary>
    Private Function Decide_Terminal() As Boolean

        ' In VB, comparing a String to Nothing with = treats Nothing as "", so an empty box
        ' matches. One empty octet fails the whole address.
        If IP_1.Text = Nothing _
        OrElse IP_2.Text = Nothing _
        OrElse IP_3.Text = Nothing _
        OrElse IP_4.Text = Nothing Then

            MsgBox(ini("IINV") & "!", MsgBoxStyle.Critical)
            ' The tab is selected before Focus is called, because a control on a hidden tab page
            ' cannot take focus.
            TabControl.SelectedTab = Ter_Comm
            IP_1.Focus()
            Return False

        End If

        ' The same four-part emptiness check as the IP address, using the subnet boxes and message
        ' key.
        If Subnet_1.Text = Nothing _
        OrElse Subnet_2.Text = Nothing _
        OrElse Subnet_3.Text = Nothing _
        OrElse Subnet_4.Text = Nothing Then

            MsgBox(ini("SINV") & "!", MsgBoxStyle.Critical)
            TabControl.SelectedTab = Ter_Comm
            Subnet_1.Focus()
            Return False

        End If

        ' The same pattern again for the gateway octets.
        If Gateway_1.Text = Nothing _
        OrElse Gateway_2.Text = Nothing _
        OrElse Gateway_3.Text = Nothing _
        OrElse Gateway_4.Text = Nothing Then

            MsgBox(ini("GINV") & "!", MsgBoxStyle.Critical)
            TabControl.SelectedTab = Ter_Comm
            Gateway_1.Focus()
            Return False

        End If

        ' The same pattern again for the DNS octets.
        If Dns_1.Text = Nothing _
        OrElse Dns_2.Text = Nothing _
        OrElse Dns_3.Text = Nothing _
        OrElse Dns_4.Text = Nothing Then

            MsgBox(ini("DINV") & "!", MsgBoxStyle.Critical)
            TabControl.SelectedTab = Ter_Comm
            Dns_1.Focus()
            Return False

        End If

        ' Only presence is checked here. Ter_Port_KeyUp enforces the 65535 cap while the user
        ' types.
        If Ter_Port.Text = Nothing Then

            MsgBox(ini("PINV") & "!", MsgBoxStyle.Critical)
            TabControl.SelectedTab = Ter_Comm
            Ter_Port.Focus()
            Return False

        End If

        ' These two boxes sit on the Ter_Work tab, so the tab switch changes from here on.
        If Last_Scan_Time.Text = Nothing Then

            MsgBox(ini("LVSTINV") & "!", MsgBoxStyle.Critical)
            TabControl.SelectedTab = Ter_Work
            Last_Scan_Time.Focus()
            Return False

        End If

        If Late_Time.Text = Nothing Then

            MsgBox(ini("LTINV") & "!", MsgBoxStyle.Critical)
            TabControl.SelectedTab = Ter_Work
            Late_Time.Focus()
            Return False

        End If

        ' From here the boxes sit on the TerInfo tab.
        If Ter_id.Text = Nothing Then

            MsgBox(ini("TIINV") & "!", MsgBoxStyle.Critical)
            TabControl.SelectedTab = TerInfo
            Ter_id.Focus()
            Return False

        End If

        ' Hour and minute are checked together, and focus goes to the hour box even when only the
        ' minute box is empty.
        If Main_Time_Hour.Text = Nothing OrElse _
        Main_Time_Minute.Text = Nothing Then

            MsgBox(ini("MTINV") & "!", MsgBoxStyle.Critical)
            TabControl.SelectedTab = TerInfo
            Main_Time_Hour.Focus()
            Return False

        End If

        If Lcd_Sleep_Time.Text = Nothing Then

            MsgBox(ini("LSTINV") & "!", MsgBoxStyle.Critical)
            TabControl.SelectedTab = TerInfo
            Lcd_Sleep_Time.Focus()
            Return False

        End If

        ' Reached only when every box above has some text.
        Return True

    End Function

    ''' <summary>
    ''' Fires after each key release. Once the box holds three characters, a value of 255 or less
    ''' moves focus to IP_2, and a larger value shows the range message and keeps focus here. "192"
    ''' advances, "300" warns, and a shorter entry such as "10" never advances on its own.
    ''' </summary>
    Private Sub IP_1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IP_1.KeyUp

        If IP_1.Text <> Nothing Then

            If IP_1.Text.Length = 3 Then

                If CInt(IP_1.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    IP_1.Focus()

                Else

                    IP_2.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same auto-advance rule as IP_1; a valid three-character value moves focus to IP_3.
    ''' </summary>
    Private Sub IP_2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IP_2.KeyUp

        If IP_2.Text <> Nothing Then

            If IP_2.Text.Length = 3 Then

                If CInt(IP_2.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    IP_2.Focus()

                Else

                    IP_3.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same rule; a valid three-character value moves focus to IP_4.
    ''' </summary>
    Private Sub IP_3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IP_3.KeyUp

        If IP_3.Text <> Nothing Then

            If IP_3.Text.Length = 3 Then

                If CInt(IP_3.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    IP_3.Focus()

                Else

                    IP_4.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' As the last octet this has no next box and no length test, so the value is checked on every
    ''' key. "25" passes silently and "256" warns on the third key.
    ''' </summary>
    Private Sub IP_4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IP_4.KeyUp

        If IP_4.Text <> Nothing Then

            If CInt(IP_4.Text) > 255 Then

                MsgBox("0~255!", MsgBoxStyle.Critical)
                IP_4.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' The subnet octets follow the IP pattern; a valid three-character value moves focus to
    ''' Subnet_2.
    ''' </summary>
    Private Sub Subnet_1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Subnet_1.KeyUp

        If Subnet_1.Text <> Nothing Then

            If Subnet_1.Text.Length = 3 Then

                If CInt(Subnet_1.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    Subnet_1.Focus()

                Else

                    Subnet_2.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' A valid three-character value moves focus to Subnet_3.
    ''' </summary>
    Private Sub Subnet_2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Subnet_2.KeyUp

        If Subnet_2.Text <> Nothing Then

            If Subnet_2.Text.Length = 3 Then

                If CInt(Subnet_2.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    Subnet_2.Focus()

                Else

                    Subnet_3.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' A valid three-character value moves focus to Subnet_4.
    ''' </summary>
    Private Sub Subnet_3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Subnet_3.KeyUp

        If Subnet_3.Text <> Nothing Then

            If Subnet_3.Text.Length = 3 Then

                If CInt(Subnet_3.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    Subnet_3.Focus()

                Else

                    Subnet_4.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' As the last subnet octet this checks the value on every key without advancing, like IP_4.
    ''' </summary>
    Private Sub Subnet_4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Subnet_4.KeyUp

        If Subnet_4.Text <> Nothing Then

            If CInt(Subnet_4.Text) > 255 Then

                MsgBox("0~255!", MsgBoxStyle.Critical)
                Subnet_4.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' The gateway octets follow the same chain; a valid three-character value moves focus to
    ''' Gateway_2.
    ''' </summary>
    Private Sub Gateway_1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Gateway_1.KeyUp

        If Gateway_1.Text <> Nothing Then

            If Gateway_1.Text.Length = 3 Then

                If CInt(Gateway_1.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    Gateway_1.Focus()

                Else

                    Gateway_2.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' A valid three-character value moves focus to Gateway_3.
    ''' </summary>
    Private Sub Gateway_2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Gateway_2.KeyUp

        If Gateway_2.Text <> Nothing Then

            If Gateway_2.Text.Length = 3 Then

                If CInt(Gateway_2.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    Gateway_2.Focus()

                Else

                    Gateway_3.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' A valid three-character value moves focus to Gateway_4.
    ''' </summary>
    Private Sub Gateway_3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Gateway_3.KeyUp

        If Gateway_3.Text <> Nothing Then

            If Gateway_3.Text.Length = 3 Then

                If CInt(Gateway_3.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    Gateway_3.Focus()

                Else

                    Gateway_4.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' As the last gateway octet this checks the value on every key without advancing.
    ''' </summary>
    Private Sub Gateway_4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Gateway_4.KeyUp

        If Gateway_4.Text <> Nothing Then

            If CInt(Gateway_4.Text) > 255 Then

                MsgBox("0~255!", MsgBoxStyle.Critical)
                Gateway_4.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' The DNS octets follow the same chain; a valid three-character value moves focus to Dns_2.
    ''' </summary>
    Private Sub Dns_1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Dns_1.KeyUp

        If Dns_1.Text <> Nothing Then

            If Dns_1.Text.Length = 3 Then

                If CInt(Dns_1.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    Dns_1.Focus()

                Else

                    Dns_2.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' A valid three-character value moves focus to Dns_3.
    ''' </summary>
    Private Sub Dns_2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Dns_2.KeyUp

        If Dns_2.Text <> Nothing Then

            If Dns_2.Text.Length = 3 Then

                If CInt(Dns_2.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    Dns_2.Focus()

                Else

                    Dns_3.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' A valid three-character value moves focus to Dns_4.
    ''' </summary>
    Private Sub Dns_3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Dns_3.KeyUp

        If Dns_3.Text <> Nothing Then

            If Dns_3.Text.Length = 3 Then

                If CInt(Dns_3.Text) > 255 Then

                    MsgBox("0~255!", MsgBoxStyle.Critical)
                    Dns_3.Focus()

                Else

                    Dns_4.Focus()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' As the last DNS octet this checks the value on every key without advancing.
    ''' </summary>
    Private Sub Dns_4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Dns_4.KeyUp

        If Dns_4.Text <> Nothing Then

            If CInt(Dns_4.Text) > 255 Then

                MsgBox("0~255!", MsgBoxStyle.Critical)
                Dns_4.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Only the upper bound is tested, so "65536" warns and "65535" passes. The text is left in
    ''' place, so the user must correct it.
    ''' </summary>
    Private Sub Ter_Port_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Ter_Port.KeyUp

        If Ter_Port.Text <> Nothing Then

            If CInt(Ter_Port.Text) > 65535 Then

                MsgBox("0~65535!", MsgBoxStyle.Critical)
                Ter_Port.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' The cap here is 86400 instead of 255. The message is shown without the "!" used by the
    ''' address boxes.
    ''' </summary>
    Private Sub Last_Scan_Time_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Last_Scan_Time.KeyUp

        If Last_Scan_Time.Text <> Nothing Then

            If CInt(Last_Scan_Time.Text) > 86400 Then

                MsgBox("0~86400", MsgBoxStyle.Critical)
                Last_Scan_Time.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Late time shares the 255 cap used by the octets.
    ''' </summary>
    Private Sub Late_Time_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Late_Time.KeyUp

        If Late_Time.Text <> Nothing Then

            If CInt(Late_Time.Text) > 255 Then

                MsgBox("0~255", MsgBoxStyle.Critical)
                Late_Time.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' The terminal id is also capped at 255. Decide_Terminal separately requires the box to be
    ''' non-empty.
    ''' </summary>
    Private Sub Ter_id_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Ter_id.KeyUp

        If Ter_id.Text <> Nothing Then

            If CInt(Ter_id.Text) > 255 Then

                MsgBox("0~255", MsgBoxStyle.Critical)
                Ter_id.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Hours run from 0 to 23, so "24" warns.
    ''' </summary>
    Private Sub Main_Time_Hour_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Main_Time_Hour.KeyUp

        If Main_Time_Hour.Text <> Nothing Then

            If CInt(Main_Time_Hour.Text) > 23 Then

                MsgBox("0~23", MsgBoxStyle.Critical)
                Main_Time_Hour.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Minutes run from 0 to 59, so "60" warns.
    ''' </summary>
    Private Sub Main_Time_Minute_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Main_Time_Minute.KeyUp

        If Main_Time_Minute.Text <> Nothing Then

            If CInt(Main_Time_Minute.Text) > 59 Then

                MsgBox("0~59", MsgBoxStyle.Critical)
                Main_Time_Minute.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' The LCD sleep time is capped at 255.
    ''' </summary>
    Private Sub Lcd_Sleep_Time_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Lcd_Sleep_Time.KeyUp

        If Lcd_Sleep_Time.Text <> Nothing Then

            If CInt(Lcd_Sleep_Time.Text) > 255 Then

                MsgBox("0~255", MsgBoxStyle.Critical)
                Lcd_Sleep_Time.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' The character is upper-cased before the check, so a typed "b" is stored as "B". The net
    ''' accepted set is the hex digits 0–9 and A–F plus backspace (&amp;H8). Setting Handled drops
    ''' any other key before it reaches the box.
    ''' </summary>
    Private Sub Key_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Key_1.KeyPress

        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

        Select Case Asc(e.KeyChar)

            Case &H30 To &H39, &H61 To &H66, &H41 To &H46, &H8
                ' If TYPE is Digit, Letter or BackSpace then it's OK. (Without NumPad)

            Case Else
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Cancelling Validating keeps focus in the box, so the user cannot leave it while it holds
    ''' fewer than two characters. An empty box is blocked too.
    ''' </summary>
    Private Sub Key_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Key_1.Validating

        If Key_1.Text.Length < 2 Then

            e.Cancel = True
            MsgBox("Key is 2 char!")

        End If

    End Sub

    ''' <summary>
    ''' Same hex-only, upper-casing filter as Key_1.
    ''' </summary>
    Private Sub Key_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Key_2.KeyPress

        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

        Select Case Asc(e.KeyChar)

            Case &H30 To &H39, &H61 To &H66, &H41 To &H46, &H8
                ' If TYPE is Digit, Letter or BackSpace then it's OK. (Without NumPad)

            Case Else
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Same two-character minimum as Key_1.
    ''' </summary>
    Private Sub Key_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Key_2.Validating

        If Key_2.Text.Length < 2 Then

            e.Cancel = True
            MsgBox("Key is 2 char!")

        End If

    End Sub

    ''' <summary>
    ''' Same hex-only, upper-casing filter as Key_1.
    ''' </summary>
    Private Sub Key_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Key_3.KeyPress

        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

        Select Case Asc(e.KeyChar)

            Case &H30 To &H39, &H61 To &H66, &H41 To &H46, &H8
                ' If TYPE is Digit, Letter or BackSpace then it's OK. (Without NumPad)

            Case Else
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Same two-character minimum as Key_1.
    ''' </summary>
    Private Sub Key_3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Key_3.Validating

        If Key_3.Text.Length < 2 Then

            e.Cancel = True
            MsgBox("Key is 2 char!")

        End If

    End Sub

    ''' <summary>
    ''' Same hex-only, upper-casing filter as Key_1.
    ''' </summary>
    Private Sub Key_4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Key_4.KeyPress

        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

        Select Case Asc(e.KeyChar)

            Case &H30 To &H39, &H61 To &H66, &H41 To &H46, &H8
                ' If TYPE is Digit, Letter or BackSpace then it's OK. (Without NumPad)

            Case Else
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Same two-character minimum as Key_1.
    ''' </summary>
    Private Sub Key_4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Key_4.Validating

        If Key_4.Text.Length < 2 Then

            e.Cancel = True
            MsgBox("Key is 2 char!")

        End If

    End Sub

    ''' <summary>
    ''' Same hex-only, upper-casing filter as Key_1.
    ''' </summary>
    Private Sub Key_5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Key_5.KeyPress

        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

        Select Case Asc(e.KeyChar)

            Case &H30 To &H39, &H61 To &H66, &H41 To &H46, &H8
                ' If TYPE is Digit, Letter or BackSpace then it's OK. (Without NumPad)

            Case Else
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Same two-character minimum as Key_1.
    ''' </summary>
    Private Sub Key_5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Key_5.Validating

        If Key_5.Text.Length < 2 Then

            e.Cancel = True
            MsgBox("Key is 2 char!")

        End If

    End Sub

    ''' <summary>
    ''' Same hex-only, upper-casing filter as Key_1.
    ''' </summary>
    Private Sub Key_6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Key_6.KeyPress

        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

        Select Case Asc(e.KeyChar)

            Case &H30 To &H39, &H61 To &H66, &H41 To &H46, &H8
                ' If TYPE is Digit, Letter or BackSpace then it's OK. (Without NumPad)

            Case Else
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Same two-character minimum as Key_1.
    ''' </summary>
    Private Sub Key_6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Key_6.Validating

        If Key_6.Text.Length < 2 Then

            e.Cancel = True
            MsgBox("Key is 2 char!")

        End If

    End Sub

    ''' <summary>
    ''' Marking every key press handled discards all typed characters, so this box's value cannot be
    ''' typed in.
    ''' </summary>
    Private Sub Security_Level_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Security_Level.KeyPress

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Typing is blocked here in the same way.
    ''' </summary>
    Private Sub Ter_Type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Ter_Type.KeyPress

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Typing is blocked here in the same way.
    ''' </summary>
    Private Sub Tmpsize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tmpsize.KeyPress

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Typing is blocked here in the same way.
    ''' </summary>
    Private Sub Accessory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Accessory.KeyPress

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Typing is blocked here in the same way.
    ''' </summary>
    Private Sub Master_Slave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Master_Slave.KeyPress

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Typing is blocked here in the same way.
    ''' </summary>
    Private Sub External_Reader_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles External_Reader.KeyPress

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Typing is blocked here in the same way.
    ''' </summary>
    Private Sub WG_Input_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WG_Input.KeyPress

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Typing is blocked here in the same way.
    ''' </summary>
    Private Sub WG_Output_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WG_Output.KeyPress

        e.Handled = True

    End Sub

End Class
