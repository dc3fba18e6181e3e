''' <summary>
''' Adds or edits one door on an access terminal. It fills its lists from the remote database and
''' from localized ini strings. When Status is not "Add", it loads an existing door from the shared
''' DataS array; on save it packs the fields back into DataS, pushes them to the terminal and writes
''' the Door table. Construction fills the fixed lists and timezones; Load binds terminals, reads
''' the terminal type and, when editing, keeps the door's Uid; Shown then applies defaults or stored
''' values. The Door_type field is refreshed on each terminal or door change and decides which
''' controls show and which trigger choices AddTrigger offers. Closing asks the door list to reload.
''' </summary>
Public Class SetDoor

  ''' <summary>
  ''' Database key of the door being edited, copied from DataS(18) in Load because a save
  ''' redimensions DataS to 16 slots and loses it; Mod_Door uses it in its where clause.
  ''' </summary>
  Dim Uid As Double
  ''' <summary>
  ''' Terminal model code read from TerminalInfo.Type for the selected terminal; compared against
  ''' "630", "830", "870" and "880" to choose visible fields and trigger options.
  ''' </summary>
  Dim Door_type As String = ""

  ''' <summary>
  ''' Add_Data fills the fixed lists before any selection is set; every caption comes from the ini
  ''' lookup so the form follows the loaded language.
  ''' </summary>
  Sub New()
    InitializeComponent()
    Add_Data()
    Add_Timezone()
    Cancel.Text = ini.Item("Exit")

    TabPage1.Text = ini.Item("Info")
    TabPage2.Text = ini.Item("Data")
    Label1.Text = ini.Item("Terminal")
    Label2.Text = ini.Item("Door")
    Label3.Text = ini.Item("Door_Name")

    Label4.Text = ini.Item("F+P")
    Label5.Text = ini.Item("C+P")
    Label6.Text = ini.Item("Door_Type")
    Label7.Text = ini.Item("Reader_Type")
    Label8.Text = ini.Item("Install")
    Label9.Text = ini.Item("Trigger")
    Label10.Text = ini.Item("Lock_Time")
    Label11.Text = ini.Item("Exit_Button")

    Label12.Text = ini.Item("Double_Badge")
    Label13.Text = ini.Item("Double_Badge_Applied")
    Label14.Text = ini.Item("Anti_Pass")
    Label15.Text = ini.Item("IN")
    Label16.Text = ini.Item("OUT")
    Label17.Text = ini.Item("Lock_Release")

    Label18.Text = ini.Item("1~255")
    Label22.Text = ini.Item("Door_Open")
    Label20.Text = ini.Item("1~255")
    Label19.Text = ini.Item("Log")

  End Sub

    ''' <summary>
    ''' Binds the terminal list to all TerminalInfo rows sorted by terminal_id, opening the
    ''' connection only if needed and closing it right after the read, the same pattern the other
    ''' database calls here use.
    ''' </summary>
    Private Sub Add_Terminal()
        Dim oTerminal As New DataSet
        Dim oView As DataView

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.GetDataSet("TerminalInfo", oTerminal)
        RemoteDB.Data_Close()

        ' An empty filter with OriginalRows shows the rows as loaded; no DisplayMember is set, so
        ' the list shows the id itself.
        oView = New DataView(oTerminal.Tables("TerminalInfo"), "", "terminal_id", DataViewRowState.OriginalRows)

        Terminal_id.ValueMember = ("terminal_id")
        Terminal_id.DataSource = oView

    End Sub

    Private Sub Add_Timezone()
        Dim oTimezone As New DataSet
        Dim oTimezone_1 As New DataSet
        Dim oTimezone_2 As New DataSet
        Dim oTimezone_3 As New DataSet
        Dim oTimezone_4 As New DataSet

        Dim oView As DataView

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If

        RemoteDB.GetDataSet("Timezone", oTimezone)
        RemoteDB.Data_Close()
        ' These assignments make the four extra names refer to the same DataSet as oTimezone, so
        ' all five lists read one table; each list still gets its own DataView, which keeps their
        ' selections independent.
        oTimezone_1 = oTimezone
        oTimezone_2 = oTimezone
        oTimezone_3 = oTimezone
        oTimezone_4 = oTimezone

        oView = New DataView(oTimezone.Tables("Timezone"), "", "Timezone_id", DataViewRowState.OriginalRows)

        FP_PW.ValueMember = ("Timezone_id")
        FP_PW.DisplayMember = ("Timezone_name")
        FP_PW.DataSource = oView

        oView = New DataView(oTimezone_1.Tables("Timezone"), "", "Timezone_id", DataViewRowState.OriginalRows)

        CARD_PW.ValueMember = ("Timezone_id")
        CARD_PW.DisplayMember = ("Timezone_name")
        CARD_PW.DataSource = oView

        oView = New DataView(oTimezone_2.Tables("Timezone"), "", "Timezone_id", DataViewRowState.OriginalRows)

        Lock_Release.ValueMember = ("Timezone_id")
        Lock_Release.DisplayMember = ("Timezone_name")
        Lock_Release.DataSource = oView

        oView = New DataView(oTimezone_3.Tables("Timezone"), "", "Timezone_id", DataViewRowState.OriginalRows)

        Exit_Button.ValueMember = ("Timezone_id")
        Exit_Button.DisplayMember = ("Timezone_name")
        Exit_Button.DataSource = oView

        oView = New DataView(oTimezone_4.Tables("Timezone"), "", "Timezone_id", DataViewRowState.OriginalRows)

        Double_Badge.ValueMember = ("Timezone_id")
        Double_Badge.DisplayMember = ("Timezone_name")
        Double_Badge.DataSource = oView

    End Sub

    ''' <summary>
    ''' Item order matters: for door type, double-badge side and access log the SelectedIndex is
    ''' stored as the code, while reader types are remapped on load and save.
    ''' </summary>
    Private Sub Add_Data()
        Door_Type_1.Items.Add(ini.Item("DoorAccess"))
        Door_Type_1.Items.Add(ini.Item("LiftAccess"))
        Door_Type_1.Items.Add(ini.Item("CarParkAccess"))
        Door_Type_1.Items.Add(ini.Item("TimeAttendance"))

        In_Reader_Type.Items.Add(ini.Item("None"))
        In_Reader_Type.Items.Add(ini.Item("NBDE"))
        In_Reader_Type.Items.Add(ini.Item("BF603"))
        In_Reader_Type.Items.Add(ini.Item("BF30"))
        ' The fifth reader entry, index 4, corresponds to stored reader code 7.
        In_Reader_Type.Items.Add("WG Reader(on BF20/50)")

        Out_Reader_Type.Items.Add(ini.Item("None"))
        Out_Reader_Type.Items.Add(ini.Item("NBDE"))
        Out_Reader_Type.Items.Add(ini.Item("BF603"))
        Out_Reader_Type.Items.Add(ini.Item("BF30"))
        Out_Reader_Type.Items.Add("WG Reader(on BF50)")

        Double_Badge_Applied.Items.Add(ini.Item("Both"))
        Double_Badge_Applied.Items.Add(ini.Item("IN"))
        Double_Badge_Applied.Items.Add(ini.Item("Out"))

        Access_Log.Items.Add(ini.Item("Ignored"))
        Access_Log.Items.Add(ini.Item("Recorded"))

    End Sub

  ''' <summary>
  ''' Rebuilds the trigger list for the current terminal and door, rereading Door_type, and resets
  ''' the selection to the first entry, so a stored trigger must be restored after this runs.
  ''' </summary>
  Private Sub AddTrigger()

    If RemoteDB.IsConnOK = False Then
      RemoteDB.Data_Connect()
    End If

    Door_type = RemoteDB.GetOneDataSet("TerminalInfo", "Type", ("Terminal_id = '" & Terminal_id.SelectedValue & "'"))
    RemoteDB.Data_Close()

    Trigger.Items.Clear()
    ' Door index 0 is the main door: it offers BUILT_IN, BF20 and either BF50 (types 630, 830) or
    ' BF333; other doors offer None, BF20, BF50 and BF333.
    If Door_id.SelectedIndex = 0 Then
      Trigger.Items.Add("BUILT_IN")
      Trigger.Items.Add("BF20")
      If Door_type = "630" Or Door_type = "830" Then
        Trigger.Items.Add("BF50")
      Else
        Trigger.Items.Add("BF333")
      End If

    Else
      Trigger.Items.Add("None")
      Trigger.Items.Add("BF20")
      Trigger.Items.Add("BF50")
      Trigger.Items.Add("BF333")
    End If
    Trigger.SelectedIndex = 0

  End Sub

  ''' <summary>
  ''' Refreshes the door list on the Door form once this dialog closes, whether or not anything was
  ''' saved.
  ''' </summary>
  Private Sub Set_Door_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Door.GetAllDoorData()
  End Sub

  ''' <summary>
  ''' Runs before Shown: terminals are bound and Uid captured here, before Shown rewrites the
  ''' controls and before a save redimensions DataS.
  ''' </summary>
  Private Sub Set_Door_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    Add_Terminal()
    AddTrigger()

    If Status = "Add" Then
      Me.Text = ini.Item("Add_Door")
      Set_Door_Data.Text = ini.Item("Add")
    Else
      Uid = DataS(18)

      Me.Text = ini.Item("Mod_Door")
      Set_Door_Data.Text = ini.Item("Edit")
    End If

  End Sub

    ''' <summary>
    ''' Timezones are rebound here before defaults or stored values are applied to the timezone
    ''' lists.
    ''' </summary>
    Private Sub Set_Door_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        Add_Timezone()
        If Status = "Add" Then
            Door_id.SelectedIndex = 0
            Door_Type_1.SelectedIndex = 0
            In_Reader_Type.SelectedIndex = 0
            Out_Reader_Type.SelectedIndex = 0
            Trigger.SelectedIndex = 0
            Double_Badge_Applied.SelectedIndex = 0
            Anti_Pass_in.SelectedIndex = 0
            Anti_Pass_out.SelectedIndex = 0
            ' Both times default to 10, and logging defaults to index 1, Recorded.
            Lock_Release_Time.Text = 10
            Door_Open_Time.Text = 10
            Access_Log.SelectedIndex = 1
            TextBox1.Text = ""
            Terminal_id.Enabled = True
            ' Parsed as (Door_type = "630") = False And ..., so the door picker is enabled only
            ' for terminals other than 630 and 830, which the terminal change handler pins to the
            ' main door.
            If Door_type = "630" = False And Door_type = "830" = False Then
                Door_id.Enabled = True
            End If

        Else
            ' Setting the terminal runs its change handler, which reloads Door_type and may force
            ' door index 0; the stored door is set afterwards and its handler rebuilds the trigger
            ' list, so the trigger is restored only after both.
            Terminal_id.SelectedValue = DataS(16)
            ' DataS(0) holds either "MainDoor" or the door number, which is used directly as the
            ' list index.
            If DataS(0) = "MainDoor" Then
                Door_id.SelectedIndex = 0
            Else
                Door_id.SelectedIndex = DataS(0)
            End If

            TextBox1.Text = DataS(17)
            Lock_Release_Time.Text = DataS(1)
            Door_Open_Time.Text = DataS(2)
            CARD_PW.SelectedValue = CLng(DataS(3))
            Lock_Release.SelectedValue = CLng(DataS(4))
            Exit_Button.SelectedValue = CLng(DataS(5))
            FP_PW.SelectedValue = CLng(DataS(6))
            Anti_Pass_in.SelectedIndex = DataS(7)
            Anti_Pass_out.SelectedIndex = DataS(8)
            ' Trigger codes map to list items as 0 None, 1 BF20, 3 BF333, 4 BUILT_IN, 6 BF50;
            ' Set_Door_Data_Click holds the reverse mapping.
            If DataS(9) = "0" Then
                Trigger.SelectedItem = "None"
            ElseIf DataS(9) = "1" Then
                Trigger.SelectedItem = "BF20"
            ElseIf DataS(9) = "3" Then
                Trigger.SelectedItem = "BF333"
            ElseIf DataS(9) = "4" Then
                Trigger.SelectedItem = "BUILT_IN"
            ElseIf DataS(9) = "6" Then
                Trigger.SelectedItem = "BF50"
            End If
            Door_Type_1.SelectedIndex = DataS(10)
            ' Stored reader code to list index: 0 and 1 stay, 2 becomes 3 (BF30), 7 becomes 4 (WG
            ' reader), anything else drops by one, so code 3 selects index 2 (BF603).
            If DataS(11) = 0 Or DataS(11) = 1 Then
                In_Reader_Type.SelectedIndex = DataS(11)
            ElseIf DataS(11) = 2 Then
                In_Reader_Type.SelectedIndex = 3
            ElseIf DataS(11) = 7 Then
                In_Reader_Type.SelectedIndex = 4
            Else
                In_Reader_Type.SelectedIndex = DataS(11) - 1
            End If

            If DataS(12) = 0 Or DataS(12) = 1 Then
                Out_Reader_Type.SelectedIndex = DataS(12)
            ElseIf DataS(12) = 2 Then
                Out_Reader_Type.SelectedIndex = 3
            ElseIf DataS(12) = 7 Then
                Out_Reader_Type.SelectedIndex = 4
            Else
                Out_Reader_Type.SelectedIndex = DataS(12) - 1
            End If

            Double_Badge.SelectedValue = CLng(DataS(13))
            Double_Badge_Applied.SelectedIndex = DataS(14)
            Access_Log.SelectedIndex = DataS(15)

            ' Terminal and door identify the record, so they are locked while editing.
            Terminal_id.Enabled = False
            Door_id.Enabled = False

        End If

    End Sub

  Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' The main door (index 0) hides door type and reader fields and resets them to their first
  ''' entries, showing the fingerprint timezone only for types other than 870, 880 and 830. Any
  ''' other door shows those fields, hides the fingerprint timezone and resets both password
  ''' timezones to the first entry.
  ''' </summary>
  Private Sub Door_id_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Door_id.SelectedIndexChanged

    If Door_id.SelectedIndex = 0 Then
            Label6.Visible = False
            Label7.Visible = False
            Door_Type_1.Visible = False
            In_Reader_Type.Visible = False
            Label8.Visible = False
            Out_Reader_Type.Visible = False
            Label5.Visible = True
            If Door_type <> "870" And Door_type <> "880" And Door_type <> "830" Then
                Label4.Visible = True
                FP_PW.Visible = True
            End If
            Door_Type_1.SelectedIndex = 0
            In_Reader_Type.SelectedIndex = 0
            Out_Reader_Type.SelectedIndex = 0
        Else
            Label6.Visible = True
            Label7.Visible = True
            Door_Type_1.Visible = True
            In_Reader_Type.Visible = True
            Label8.Visible = True
            Out_Reader_Type.Visible = True
            Label4.Visible = False
            Label5.Visible = False
            FP_PW.Visible = False
            FP_PW.SelectedIndex = 0
            CARD_PW.SelectedIndex = 0
        End If

        ' Trigger choices depend on the door index, so the list is rebuilt after every door
        ' change.
        AddTrigger()

  End Sub

    ''' <summary>
    ''' Validates the name and both times, packs the form into DataS slots 0 to 15, then hands off
    ''' to Add_Door or Mod_Door by Status; each failed check switches to the tab holding the field
    ''' and stops before DataS is touched.
    ''' </summary>
    Private Sub Set_Door_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_Door_Data.Click

        If TextBox1.Text = "" Then
            TabControl1.SelectedTab = TabPage1
            TextBox1.Focus()
            MsgBox(ini.Item("INE") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Lock_Release_Time.Text = "" Then
            TabControl1.SelectedTab = TabPage2
            Lock_Release_Time.Focus()
            MsgBox(ini.Item("INE") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Door_Open_Time.Text = "" Then
            TabControl1.SelectedTab = TabPage2
            Door_Open_Time.Focus()
            MsgBox(ini.Item("INE") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim nLockTime As Integer
        Dim nOpenTime As Integer
        If Not Integer.TryParse(Lock_Release_Time.Text, nLockTime) Then
            TabControl1.SelectedTab = TabPage2
            Lock_Release_Time.Focus()
            MsgBox(ini.Item("INE") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Not Integer.TryParse(Door_Open_Time.Text, nOpenTime) Then
            TabControl1.SelectedTab = TabPage2
            Door_Open_Time.Focus()
            MsgBox(ini.Item("INE") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Stops on an empty terminal list, since both save paths read SelectedValue.ToString.
        If Terminal_id.SelectedValue = Nothing Then
            MsgBox(ini.Item("INE") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' ReDim without Preserve clears DataS and shrinks it to 16 slots, dropping the terminal,
        ' name and Uid entries read in edit mode.
        ReDim DataS(15)

        ' The stored door number is index + 1, so the main door is "1" and list index 2 becomes
        ' "3"; Add_Door turns it back into the Door_id text.
        DataS(0) = Door_id.SelectedIndex + 1
        ' Slot 1 takes the open time and slot 2 the lock time, matching the Open_Time and
        ' Lock_Time columns written later.
        DataS(1) = nOpenTime.ToString()
        DataS(2) = nLockTime.ToString()
        DataS(3) = CARD_PW.SelectedValue
        DataS(4) = Lock_Release.SelectedValue
        DataS(5) = Exit_Button.SelectedValue
        DataS(6) = FP_PW.SelectedValue
        DataS(7) = Anti_Pass_in.SelectedIndex
        DataS(8) = Anti_Pass_out.SelectedIndex

        ' Inverse of the trigger mapping in Set_Door_Shown: the item text picks the code sent to
        ' the terminal and stored.
        If Trigger.SelectedItem.ToString = "None" Then
            DataS(9) = 0
        ElseIf Trigger.SelectedItem.ToString = "BF20" Then
            DataS(9) = 1
        ElseIf Trigger.SelectedItem.ToString = "BF333" Then
            DataS(9) = 3
        ElseIf Trigger.SelectedItem.ToString = "BUILT_IN" Then
            DataS(9) = 4
        ElseIf Trigger.SelectedItem.ToString = "BF50" Then
            DataS(9) = 6
        End If

        DataS(10) = Door_Type_1.SelectedIndex

        ' Inverse of the reader mapping in Set_Door_Shown: index 2 (BF603) gives 3, index 3 (BF30)
        ' gives 2, index 4 gives 7.
        If In_Reader_Type.SelectedIndex = 0 Or In_Reader_Type.SelectedIndex = 1 Then
            DataS(11) = In_Reader_Type.SelectedIndex
        ElseIf In_Reader_Type.SelectedIndex = 3 Then
            DataS(11) = 2
        ElseIf In_Reader_Type.SelectedIndex = 4 Then
            DataS(11) = 7
        Else
            DataS(11) = In_Reader_Type.SelectedIndex + 1
        End If

        If Out_Reader_Type.SelectedIndex = 0 Or Out_Reader_Type.SelectedIndex = 1 Then
            DataS(12) = Out_Reader_Type.SelectedIndex
        ElseIf Out_Reader_Type.SelectedIndex = 3 Then
            DataS(12) = 2
        ElseIf Out_Reader_Type.SelectedIndex = 4 Then
            DataS(12) = 7
        Else
            DataS(12) = Out_Reader_Type.SelectedIndex + 1
        End If

        DataS(13) = Double_Badge.SelectedValue
        DataS(14) = Double_Badge_Applied.SelectedIndex
        DataS(15) = Access_Log.SelectedIndex


        If Status = "Add" Then
            Add_Door()
        Else
            Mod_Door()
        End If

    End Sub

    ''' <summary>
    ''' Refuses a door already stored for this terminal, then writes the settings to the terminal
    ''' through SetDoorSetting and inserts the Door row only if that succeeds; any failure on the
    ''' way, including an unreachable terminal, ends in the same failure message.
    ''' </summary>
    Private Sub Add_Door()
        Dim Ip As String, Port As Integer
        Dim Tid As String, Door_name As String
        ' This local Uid shadows the class field and holds only the lookup result.
        Dim Uid As String

        Tid = ""
        Ip = ""
        Dim Flag As Boolean = False
        Dim DataHash As New Hashtable

        Tid = Terminal_id.SelectedValue.ToString
        CommonTool.GetTerInfo(Tid, Ip, Port)

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If

        If Door_id.SelectedIndex = 0 Then
            Uid = RemoteDB.GetOneDataSet("Door", "Tid", ("Tid = '" & Tid & "' and Door_id ='MainDoor'"))
        Else
            Uid = RemoteDB.GetOneDataSet("Door", "Tid", ("Tid = '" & Tid & "' and Door_id ='" & Door_id.SelectedIndex.ToString & "'"))
        End If

        RemoteDB.Data_Close()

        ' The code treats a result of "0" as no matching door; anything else means the terminal
        ' already has this door.
        If Uid <> "0" Then
            TabControl1.SelectedTab = TabPage1
            MsgBox(ini.Item("TDHE") & "!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If IsIPExist(Ip, Port) = True Then
            Door_name = TextBox1.Text
            If SetDoorSetting(Tid, Ip, Port, 1, DataS, Door_name) = True Then
                DataHash.Add("Tid", Tid)
                DataHash.Add("Door_name", Door_name)
                ' Uid is the terminal id followed by the door number text, so terminal "12" with
                ' door number "3" gives "123".
                DataHash.Add("Uid", Tid & DataS(0))
                ' Converts the door number back to the Door_id form used in the table: "1" becomes
                ' "MainDoor", "3" becomes "2".
                If DataS(0) = "1" Then
                    DataHash.Add("Door_id", "MainDoor")
                Else
                    DataHash.Add("Door_id", (Convert.ToInt16(DataS(0)) - 1).ToString)
                End If

                DataHash.Add("Open_Time", DataS(1))
                DataHash.Add("Lock_time", DataS(2))
                DataHash.Add("Card_PW", DataS(3))
                DataHash.Add("NoLock", DataS(4))
                DataHash.Add("Open_Button", DataS(5))
                DataHash.Add("FP_PW", DataS(6))
                DataHash.Add("Anti_Pass_in", DataS(7))
                DataHash.Add("Anti_Pass_out", DataS(8))
                DataHash.Add("Relay_Trigger", DataS(9))
                DataHash.Add("Door_Type", DataS(10))
                DataHash.Add("In_Reader_Type", DataS(11))
                DataHash.Add("Out_Reader_Type", DataS(12))
                DataHash.Add("Double_Badge", DataS(13))
                DataHash.Add("Double_Applied", DataS(14))
                DataHash.Add("Access_Log", DataS(15))

                If RemoteDB.IsConnOK = False Then
                    RemoteDB.Data_Connect()
                End If

                Flag = RemoteDB.Data("Add", "Door", DataHash, Nothing)
                RemoteDB.Data_Close()

            End If
        End If

        If Flag = True Then
            MsgBox(ini.Item("ADIS") & "!", MsgBoxStyle.OkOnly)
        Else
            MsgBox(ini.Item("ADIF") & "!", MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' Pushes the edited settings to the terminal first and updates the Door row only if the
    ''' terminal accepted them; an unreachable terminal shows a disconnect message and stops.
    ''' </summary>
    Private Sub Mod_Door()

        Dim Ip As String, Port As Integer
        Dim Tid As String, Door_name As String
        Dim oCmd As String

        Tid = ""
        Ip = ""
        Dim Flag As Boolean = False
        oCmd = ""

        Tid = Terminal_id.SelectedValue.ToString
        CommonTool.GetTerInfo(Tid, Ip, Port)

        If IsIPExist(Ip, Port) = True Then
            Door_name = TextBox1.Text
            If SetDoorSetting(Tid, Ip, Port, 1, DataS, Door_name) = True Then
                ' Only the door name is text, so quotes in it are doubled, turning Gate 'A' into
                ' Gate ''A''; the other values are numeric codes appended as they are, and the row
                ' is picked by the Uid captured in Set_Door_Load.
                oCmd = ("Update Door set " & _
                         "Door_name = '" & Replace(Door_name, "'", "''") & "' , " & _
                         "FP_PW =" & DataS(6) & " , " & _
                         "Card_PW = " & DataS(3) & " , " & _
                         "Door_Type = " & DataS(10) & " , " & _
                         "In_Reader_Type = " & DataS(11) & " , " & _
                         "Out_Reader_Type = " & DataS(12) & " , " & _
                         "Relay_Trigger = " & DataS(9) & " , " & _
                         "NoLock = " & DataS(4) & " , " & _
                         "Open_Button = " & DataS(5) & " , " & _
                         "Double_Badge = " & DataS(13) & " , " & _
                         "Double_Applied = " & DataS(14) & " , " & _
                         "Anti_Pass_in = " & DataS(7) & " , " & _
                         "Anti_Pass_out = " & DataS(8) & " , " & _
                         "Lock_Time = " & DataS(2) & " , " & _
                         "Open_Time = " & DataS(1) & " , " & _
                         "Access_Log = " & DataS(15) & _
                         " where Uid = " & Uid)

                If RemoteDB.IsConnOK = False Then
                    RemoteDB.Data_Connect()
                End If

                Flag = RemoteDB.Decide_Data(oCmd)
                RemoteDB.Data_Close()

            End If

        Else
            MsgBox(ini.Item("Terminal") & " IP:" & (Ip + ini.Item("Disconnect")), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If Flag = True Then
            MsgBox(ini.Item("MDIS") & "!", MsgBoxStyle.OkOnly)
        Else
            MsgBox(ini.Item("MDIF") & "!", MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' Rereads the terminal type: 870 and 880 hide the fingerprint timezone, 830 also hides it and
    ''' fixes the main door, 630 fixes the main door but shows it, any other type frees the door and
    ''' shows it. The trigger list is rebuilt afterwards because its options depend on the type.
    ''' </summary>
    Private Sub Terminal_id_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Terminal_id.SelectedIndexChanged

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        Door_type = RemoteDB.GetOneDataSet("TerminalInfo", "Type", ("Terminal_id = '" & Terminal_id.SelectedValue & "'"))
        RemoteDB.Data_Close()

        If Door_type = "870" Or Door_type = "880" Then
            Label4.Visible = False
            FP_PW.Visible = False
            Door_id.Enabled = True
        ElseIf Door_type = "830" Then
            Label4.Visible = False
            FP_PW.Visible = False
            Door_id.Enabled = False
            Door_id.SelectedIndex = 0
        ElseIf Door_type = "630" Then
            Door_id.Enabled = False
            Door_id.SelectedIndex = 0
            Label4.Visible = True
            FP_PW.Visible = True
        Else
            Door_id.Enabled = True
            Label4.Visible = True
            FP_PW.Visible = True
        End If
        AddTrigger()
    End Sub

End Class
