' A settings dialog for adding a terminal or editing an existing one. The constructor sets every
' caption through `ini` lookups and binds the security-level list. Load picks the window title and
' button text from `Status`. Shown then either fills in defaults (`Add_shown`) or spreads the
' `DataS` record across the controls (`Mod_shown`). Whenever the model in `Ter_Type` changes,
' `Ter_Type_SelectedIndexChanged` enables, disables and relabels the controls that depend on the
' model, so both fill routines set the model before the controls it governs are used.
Partial Public Class Set_Terminal
    Inherits SubForm

    ''' <summary>
    ''' Captions come only from `ini` keys, so a key missing there shows whatever `ini` returns for
    ''' it. `AddSecurity` runs last so that `Security_Level` is bound before Shown assigns
    ''' `SelectedValue` to it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.TerInfo.Text = ini("TerInfo")
        Me.Ter_Work.Text = ini("Work")
        Me.FP.Text = ini("FP")
        Me.Ter_Comm.Text = ini("Comm")
        Me.Label1.Text = ini("Tid")
        Me.Label2.Text = ini("Title")
        Me.Label3.Text = ini("Name")
        Me.Label4.Text = ini("Type")
        Me.Label5.Text = ini("AccessControl")
        Me.Access_Open.Text = ini("Enable")
        Me.Access_Close.Text = ini("Disable")
        Me.Label6.Text = ini("Accessory")
        Me.Label7.Text = ini("MS")
        Me.Label8.Text = ini("SuperIP")
        Me.Label9.Text = ini("ExReader")
        Me.Label10.Text = ini("DefaultOut")
        Me.Label11.Text = ini("WGInt")
        Me.Label12.Text = ini("Default34")
        Me.Label13.Text = ini("WGOut")
        Me.WG_Output_Open.Text = ini("Enable")
        Me.WG_Output_Close.Text = ini("Disable")
        Me.Label14.Text = ini("OutFormat")
        Me.Label15.Text = ini("Default26")
        Me.Label16.Text = ini("MainTime")
        Me.Label17.Text = ini("Daily")
        Me.Label18.Text = ini("Hour")
        Me.Label20.Text = ini("Minute")

        Me.Label21.Text = ini("24HourFormat")
        Me.Label22.Text = ini("CIDDisplay")
        Me.Cardid_Format_Raw.Text = ini("Raw")
        Me.Cardid_Format_Code.Text = ini("Code")

        Me.Label23.Text = ini("Event")
        Me.Access_Event_Recorded.Text = ini("Recorded")
        Me.Access_Event_Ignored.Text = ini("Ignored")
        Me.Label24.Text = ini("LCDSleepTime")
        Me.Label25.Text = ini("0~255M")
        Me.Label26.Text = ini("DoubleClock")
        Me.DB_Clock_Open.Text = ini("Enable")
        Me.DB_Clock_Close.Text = ini("Disable")
        Me.Label27.Text = ini("LastScan")
        Me.Label28.Text = ini("Max86400")
        Me.Label29.Text = ini("KeyInID")
        Me.Keyin_id_Yes.Text = ini("Yes")
        Me.Keyin_id_No.Text = ini("No")
        Me.Label30.Text = ini("LateTime")
        Me.Label31.Text = ini("Max255")
        Me.Label32.Text = ini("FunctionkeyMode")
        Me.Funkey_Mode_Manual.Text = ini("Manual")

        Me.Funkey_Mode_Auto.Text = ini("Auto")

        Me.Label33.Text = ini("SecurityLevel")
        Me.Label34.Text = ini("Default2")

        Me.Label35.Text = ini("VerificationMode")
        Me.Label36.Text = ini("DuplicaFP")
        Me.Dup_FP_Allowed.Text = ini("Allowed")
        Me.Dup_FP_Disallowed.Text = ini("Disallowed")
        Me.Label37.Text = ini("IP")
        Me.Label38.Text = ini("SubnetMast")
        Me.Label39.Text = ini("GateWay")
        Me.Label41.Text = ini("Port")
        Me.Cancel.Text = ini("Exit")
        Me.Label54.Text = ini("Tmpsize")
        Me.GroupBox1.Text = ini("Conn_Key")
        Me.Key_No.Text = ini("Disable")
        Me.Key_Yes.Text = ini("Enable")
        AddSecurity()
    End Sub
    ''' <summary>
    ''' Builds an eight-row table and binds it as the data source, so `SelectedValue` maps to the
    ''' `Id` column. Rows 0 to 4 show "1" to "5" with Ids 1 to 5, and rows 5 to 7 show named modes
    ''' with Ids 6 to 8.
    ''' </summary>
    Public Sub AddSecurity()
        Dim Table As New DataTable
        Table.Columns.Add(New DataColumn("Display", Type.GetType("System.String")))
        Table.Columns.Add(New DataColumn("Id", Type.GetType("System.Int32")))
        For i As Integer = 0 To 7
            Table.Rows.Add(Table.NewRow)
        Next
        ' `j` only tells the columns apart: column 0 gets the text and column 1 gets the integer.
        ' For example, `i` = 2 fills row 2 with "3" and Id 3.
        For i As Integer = 0 To 4
            For j As Integer = 0 To 1
                If j = 0 Then
                    Table.Rows(i)(j) = (i + 1).ToString
                ElseIf j = 1 Then
                    Table.Rows(i)(j) = i + 1
                End If
            Next
        Next
        Table.Rows(5)(0) = "Auto Normal(FP5020)"
        Table.Rows(5)(1) = 6
        Table.Rows(6)(0) = "Auto Secure(FP5020)"
        Table.Rows(6)(1) = 7
        Table.Rows(7)(0) = "More Secure(FP5020)"
        Table.Rows(7)(1) = 8
        Security_Level.DataSource = Table
        Security_Level.DisplayMember = "Display"
        Security_Level.ValueMember = "Id"
    End Sub
    Private Sub Set_Terminal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the exact value "Add" counts as adding; any other `Status` is treated as modifying.
        If Status = "Add" Then
            Me.Text = ini("Add_Terminal")
            Set_Ter.Text = ini("Add")
        Else
            Me.Text = ini("Mod_Terminal")
            Set_Ter.Text = ini("Edit")
        End If
    End Sub
    Private Sub Set_Terminal_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Each time the form is shown, it opens on the communication tab, whichever tab was
        ' selected before.
        Me.TabControl.SelectedTab = Ter_Comm
        If Status = "Add" Then
            Add_shown()
        Else
            Mod_shown()
        End If
    End Sub
    ''' <summary>
    ''' Resets every field to a fixed default for a new terminal.
    ''' </summary>
    Private Sub Add_shown()
        Ter_id.Text = ""
        Ter_Title.Text = ""
        Ter_Name.Text = ""
        TextBox1.Text = "0.0.0.0"
        Main_Time_Hour.Text = "4"
        Main_Time_Minute.Text = "0"
        Lcd_Sleep_Time.Text = "1"
        Last_Scan_Time.Text = "0"
        Late_Time.Text = "0"

        IP_1.Text = "192"
        IP_2.Text = "168"
        IP_3.Text = "0"
        IP_4.Text = "66"
        Subnet_1.Text = "255"
        Subnet_2.Text = "255"
        Subnet_3.Text = "255"
        Subnet_4.Text = "0"

        Gateway_1.Text = "192"
        Gateway_2.Text = "168"
        Gateway_3.Text = "0"
        Gateway_4.Text = "1"

        Dns_1.Text = "168"
        Dns_2.Text = "95"
        Dns_3.Text = "1"
        Dns_4.Text = "1"

        Ter_Port.Text = "2000"
        ' Selecting model 660 raises the model-change handler, which enables the accessory
        ' controls and adds "Modem" if needed. That happens before `Accessory` is set on the next
        ' line.
        Ter_Type.SelectedItem = "660"
        Accessory.SelectedItem = "NONE"
        Master_Slave.SelectedItem = "MASTER"
        External_Reader.SelectedItem = "OUT"
        WG_Input.SelectedItem = "34 Bits"
        WG_Output.SelectedItem = "26 Bits"
        ' Selects by Id, so Id 2 selects row index 1, the row shown as "2".
        Security_Level.SelectedValue = 2
        Tmpsize.SelectedItem = "352"

        Key_1.Text = "00"
        Key_2.Text = "00"
        Key_3.Text = "00"
        Key_4.Text = "00"
        Key_5.Text = "00"
        Key_6.Text = "00"
    End Sub
    ''' <summary>
    ''' Reads `DataS` as a positional record: 0 to 2 are text fields, most flags are "0" or
    ''' non-zero, and 24 to 27 are dotted addresses. A non-"0" flag, including any value other than
    ''' "0", selects the second option.
    ''' </summary>
    Private Sub Mod_shown()
        Ter_id.Text = DataS(0)
        Ter_Title.Text = DataS(1)
        Ter_Name.Text = DataS(2)
        If DataS(3) = "0" Then
            FP_Mode_N.Checked = True
        Else
            FP_Mode_1.Checked = True
        End If
        ' The meaning of flag 4 is reversed for models 630 and 830, whose buttons read
        ' Standalone/Reader. For example, DataS(4) = "0" checks `Access_Open` on a 630 but
        ' `Access_Close` on a 660.
        If DataS(4) = "0" Then
            If DataS(23) = "630" OrElse DataS(23) = "830" Then
                Access_Open.Checked = True
            Else
                Access_Close.Checked = True
            End If
        Else
            If DataS(23) = "630" OrElse DataS(23) = "830" Then
                Access_Close.Checked = True
            Else
                Access_Open.Checked = True
            End If
        End If
        ' The string is converted to an integer index, so the stored value must be a valid
        ' position in the list and not the item text.
        Master_Slave.SelectedIndex = DataS(5)
        TextBox1.Text = DataS(6)
        Accessory.SelectedIndex = DataS(7)
        External_Reader.SelectedIndex = DataS(8)
        WG_Input.SelectedIndex = DataS(9)
        If DataS(10) = "0" Then
            WG_Output_Close.Checked = True
        Else
            WG_Output_Open.Checked = True
        End If
        WG_Output.SelectedIndex = DataS(11)
        ' DataS(12) holds the time as four characters HHMM. For example, "0430" gives hour "04"
        ' and minute "30". A shorter string makes `Substring` throw.
        Main_Time_Hour.Text = DataS(12).Substring(0, 2)
        Main_Time_Minute.Text = DataS(12).Substring(2, 2)
        If DataS(13) = "0" Then
            Cardid_Format_Raw.Checked = True
        Else
            Cardid_Format_Code.Checked = True
        End If
        If DataS(14) = "0" Then
            DB_Clock_Close.Checked = True
        Else
            DB_Clock_Open.Checked = True
        End If
        Last_Scan_Time.Text = DataS(15)
        If DataS(16) = "0" Then
            Keyin_id_No.Checked = True
        Else
            Keyin_id_Yes.Checked = True
        End If
        If DataS(17) = "0" Then
            Access_Event_Ignored.Checked = True
        Else
            Access_Event_Recorded.Checked = True
        End If
        Late_Time.Text = DataS(18)
        If DataS(19) = "0" Then
            Funkey_Mode_Auto.Checked = True
        Else
            Funkey_Mode_Manual.Checked = True
        End If
        Lcd_Sleep_Time.Text = DataS(20)
        ' An empty level is handled separately because `CInt("")` would throw.
        If DataS(21) = "" Then
            Security_Level.SelectedItem = ""
        Else
            Security_Level.SelectedValue = CInt(DataS(21))
        End If

        If DataS(22) = "0" Then
            Dup_FP_Allowed.Checked = True
        Else
            Dup_FP_Disallowed.Checked = True
        End If
        ' Setting the model raises Ter_Type_SelectedIndexChanged after Security_Level was filled.
        ' For models other than 870, 880 and 830, no selection (index -1) is then replaced by
        ' index 1.
        Ter_Type.SelectedItem = DataS(23)
        Dim tmp() As String
        tmp = DataS(24).Split(".")
        IP_1.Text = tmp(0)
        IP_2.Text = tmp(1)
        IP_3.Text = tmp(2)
        IP_4.Text = tmp(3)
        tmp = DataS(25).Split(".")
        Subnet_1.Text = tmp(0)
        Subnet_2.Text = tmp(1)
        Subnet_3.Text = tmp(2)
        Subnet_4.Text = tmp(3)
        tmp = DataS(26).Split(".")
        Gateway_1.Text = tmp(0)
        Gateway_2.Text = tmp(1)
        Gateway_3.Text = tmp(2)
        Gateway_4.Text = tmp(3)
        tmp = DataS(27).Split(".")
        Dns_1.Text = tmp(0)
        Dns_2.Text = tmp(1)
        Dns_3.Text = tmp(2)
        Dns_4.Text = tmp(3)
        Ter_Port.Text = DataS(28)
        ' Matches by item text, unlike the `SelectedIndex` assignments above.
        Tmpsize.SelectedItem = DataS(29)
        If DataS(30) = "0" Then
            Key_No.Checked = True
        Else
            Key_Yes.Checked = True
        End If
        ' DataS(31) must hold at least twelve characters, read as six two-character pairs. For
        ' example, "001122334455" fills the boxes with "00" through "55".
        Key_1.Text = DataS(31).Substring(0, 2)
        Key_2.Text = DataS(31).Substring(2, 2)
        Key_3.Text = DataS(31).Substring(4, 2)
        Key_4.Text = DataS(31).Substring(6, 2)
        Key_5.Text = DataS(31).Substring(8, 2)
        Key_6.Text = DataS(31).Substring(10, 2)

    End Sub

    ''' <summary>
    ''' Handles three cases. Models 870, 880 and 830 disable security level and both panels. Model
    ''' 630 relabels the access group but keeps those settings enabled. Every other model restores
    ''' the default access labels and enables everything.
    ''' </summary>
    Private Sub Ter_Type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ter_Type.SelectedIndexChanged
        If Ter_Type.SelectedItem = "870" OrElse Ter_Type.SelectedItem = "880" OrElse Ter_Type.SelectedItem = "830" Then
            Security_Level.Enabled = False
            Panel8.Enabled = False
            Panel9.Enabled = False
            ' Within the first group, 870 and 880 keep the accessory controls active but drop the
            ' "Modem" choice. Model 830 instead disables them and uses the Standalone/Reader
            ' wording.
            If Ter_Type.SelectedItem <> "830" Then
                Label5.Text = ini("AccessControl")
                Access_Open.Text = ini("Enable")
                Access_Close.Text = ini("Disable")
                Accessory.Enabled = True
                Master_Slave.Enabled = True
                TextBox1.Enabled = True
                External_Reader.Enabled = True
                Accessory.Items.Remove("Modem")

            Else
                Label5.Text = ini("Application")
                Access_Open.Text = ini("Standalone")
                Access_Close.Text = ini("Reader")
                Accessory.Enabled = False
                Master_Slave.Enabled = False
                TextBox1.Enabled = False
                External_Reader.Enabled = False
            End If

        Else
            ' Model 630 shares the 830 labels and disabled accessory controls, but it still falls
            ' through to enable the security settings below.
            If Ter_Type.SelectedItem = "630" Then
                Label5.Text = ini("Application")
                Access_Open.Text = ini("Standalone")
                Access_Close.Text = ini("Reader")
                Accessory.Enabled = False
                Master_Slave.Enabled = False
                TextBox1.Enabled = False
                External_Reader.Enabled = False

            Else
                ' The count check stops "Modem" from being added again on repeated model changes.
                ' For example, switching 870 to 660 removes it and then adds it back once.
                If Accessory.Items.Count < 3 Then Accessory.Items.Add("Modem")
                Label5.Text = ini("AccessControl")
                Access_Open.Text = ini("Enable")
                Access_Close.Text = ini("Disable")
                Accessory.Enabled = True
                Master_Slave.Enabled = True
                TextBox1.Enabled = True
                External_Reader.Enabled = True
            End If

            Security_Level.Enabled = True
            Panel8.Enabled = True
            Panel9.Enabled = True
            ' Index 1 is the row shown as "2", which matches the Default2 hint. No selection is
            ' replaced by it whenever the fingerprint options are enabled.
            If Security_Level.SelectedIndex < 0 Then Security_Level.SelectedIndex = 1
        End If
    End Sub

End Class
