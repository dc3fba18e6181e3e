Partial Class Set_Terminal
    Inherits MelbeRio.SubForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TerInfo = New System.Windows.Forms.TabPage
        Me.Tmpsize = New System.Windows.Forms.ComboBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Lcd_Sleep_Time = New System.Windows.Forms.MaskedTextBox
        Me.Main_Time_Minute = New System.Windows.Forms.MaskedTextBox
        Me.Main_Time_Hour = New System.Windows.Forms.MaskedTextBox
        Me.Ter_id = New System.Windows.Forms.MaskedTextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Access_Event_Ignored = New System.Windows.Forms.RadioButton
        Me.Access_Event_Recorded = New System.Windows.Forms.RadioButton
        Me.Label23 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Cardid_Format_Code = New System.Windows.Forms.RadioButton
        Me.Cardid_Format_Raw = New System.Windows.Forms.RadioButton
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.WG_Output = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.WG_Output_Close = New System.Windows.Forms.RadioButton
        Me.WG_Output_Open = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.WG_Input = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.External_Reader = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Master_Slave = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Accessory = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Access_Close = New System.Windows.Forms.RadioButton
        Me.Access_Open = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Ter_Type = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Ter_Name = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Ter_Title = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Ter_Work = New System.Windows.Forms.TabPage
        Me.Last_Scan_Time = New System.Windows.Forms.MaskedTextBox
        Me.Late_Time = New System.Windows.Forms.MaskedTextBox
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Funkey_Mode_Auto = New System.Windows.Forms.RadioButton
        Me.Funkey_Mode_Manual = New System.Windows.Forms.RadioButton
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Keyin_id_No = New System.Windows.Forms.RadioButton
        Me.Keyin_id_Yes = New System.Windows.Forms.RadioButton
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.DB_Clock_Close = New System.Windows.Forms.RadioButton
        Me.DB_Clock_Open = New System.Windows.Forms.RadioButton
        Me.Label26 = New System.Windows.Forms.Label
        Me.FP = New System.Windows.Forms.TabPage
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Dup_FP_Disallowed = New System.Windows.Forms.RadioButton
        Me.Dup_FP_Allowed = New System.Windows.Forms.RadioButton
        Me.Label36 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.FP_Mode_1 = New System.Windows.Forms.RadioButton
        Me.FP_Mode_N = New System.Windows.Forms.RadioButton
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Security_Level = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Ter_Comm = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Key_6 = New System.Windows.Forms.TextBox
        Me.Key_5 = New System.Windows.Forms.TextBox
        Me.Key_4 = New System.Windows.Forms.TextBox
        Me.Key_3 = New System.Windows.Forms.TextBox
        Me.Key_2 = New System.Windows.Forms.TextBox
        Me.Key_1 = New System.Windows.Forms.TextBox
        Me.Key_Yes = New System.Windows.Forms.RadioButton
        Me.Key_No = New System.Windows.Forms.RadioButton
        Me.Ter_Port = New System.Windows.Forms.MaskedTextBox
        Me.Dns_4 = New System.Windows.Forms.MaskedTextBox
        Me.Dns_3 = New System.Windows.Forms.MaskedTextBox
        Me.Dns_2 = New System.Windows.Forms.MaskedTextBox
        Me.Dns_1 = New System.Windows.Forms.MaskedTextBox
        Me.Gateway_4 = New System.Windows.Forms.MaskedTextBox
        Me.Gateway_3 = New System.Windows.Forms.MaskedTextBox
        Me.Gateway_2 = New System.Windows.Forms.MaskedTextBox
        Me.Gateway_1 = New System.Windows.Forms.MaskedTextBox
        Me.Subnet_4 = New System.Windows.Forms.MaskedTextBox
        Me.Subnet_3 = New System.Windows.Forms.MaskedTextBox
        Me.Subnet_2 = New System.Windows.Forms.MaskedTextBox
        Me.Subnet_1 = New System.Windows.Forms.MaskedTextBox
        Me.IP_4 = New System.Windows.Forms.MaskedTextBox
        Me.IP_3 = New System.Windows.Forms.MaskedTextBox
        Me.IP_2 = New System.Windows.Forms.MaskedTextBox
        Me.IP_1 = New System.Windows.Forms.MaskedTextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Set_Ter = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label60 = New System.Windows.Forms.Label
        Me.TabControl.SuspendLayout()
        Me.TerInfo.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Ter_Work.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.FP.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Ter_Comm.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TerInfo)
        Me.TabControl.Controls.Add(Me.Ter_Work)
        Me.TabControl.Controls.Add(Me.FP)
        Me.TabControl.Controls.Add(Me.Ter_Comm)
        Me.TabControl.Location = New System.Drawing.Point(12, 14)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(631, 462)
        Me.TabControl.TabIndex = 0
        '
        'TerInfo
        '
        Me.TerInfo.BackColor = System.Drawing.Color.Transparent
        Me.TerInfo.Controls.Add(Me.Tmpsize)
        Me.TerInfo.Controls.Add(Me.Label54)
        Me.TerInfo.Controls.Add(Me.Lcd_Sleep_Time)
        Me.TerInfo.Controls.Add(Me.Main_Time_Minute)
        Me.TerInfo.Controls.Add(Me.Main_Time_Hour)
        Me.TerInfo.Controls.Add(Me.Ter_id)
        Me.TerInfo.Controls.Add(Me.Label25)
        Me.TerInfo.Controls.Add(Me.Label24)
        Me.TerInfo.Controls.Add(Me.Panel4)
        Me.TerInfo.Controls.Add(Me.Panel3)
        Me.TerInfo.Controls.Add(Me.Label21)
        Me.TerInfo.Controls.Add(Me.Label20)
        Me.TerInfo.Controls.Add(Me.Label19)
        Me.TerInfo.Controls.Add(Me.Label18)
        Me.TerInfo.Controls.Add(Me.Label17)
        Me.TerInfo.Controls.Add(Me.Label16)
        Me.TerInfo.Controls.Add(Me.Label15)
        Me.TerInfo.Controls.Add(Me.WG_Output)
        Me.TerInfo.Controls.Add(Me.Label14)
        Me.TerInfo.Controls.Add(Me.Panel2)
        Me.TerInfo.Controls.Add(Me.Label12)
        Me.TerInfo.Controls.Add(Me.WG_Input)
        Me.TerInfo.Controls.Add(Me.Label11)
        Me.TerInfo.Controls.Add(Me.Label10)
        Me.TerInfo.Controls.Add(Me.External_Reader)
        Me.TerInfo.Controls.Add(Me.Label9)
        Me.TerInfo.Controls.Add(Me.Label8)
        Me.TerInfo.Controls.Add(Me.TextBox1)
        Me.TerInfo.Controls.Add(Me.Master_Slave)
        Me.TerInfo.Controls.Add(Me.Label7)
        Me.TerInfo.Controls.Add(Me.Accessory)
        Me.TerInfo.Controls.Add(Me.Label6)
        Me.TerInfo.Controls.Add(Me.Panel1)
        Me.TerInfo.Controls.Add(Me.Ter_Type)
        Me.TerInfo.Controls.Add(Me.Label4)
        Me.TerInfo.Controls.Add(Me.Ter_Name)
        Me.TerInfo.Controls.Add(Me.Label3)
        Me.TerInfo.Controls.Add(Me.Ter_Title)
        Me.TerInfo.Controls.Add(Me.Label2)
        Me.TerInfo.Controls.Add(Me.Label1)
        Me.TerInfo.Location = New System.Drawing.Point(4, 22)
        Me.TerInfo.Name = "TerInfo"
        Me.TerInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TerInfo.Size = New System.Drawing.Size(623, 436)
        Me.TerInfo.TabIndex = 0
        Me.TerInfo.Text = "TERINFO"
        Me.TerInfo.UseVisualStyleBackColor = True
        '
        'Tmpsize
        '
        Me.Tmpsize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Tmpsize.FormattingEnabled = True
        Me.Tmpsize.Items.AddRange(New Object() {"352", "384"})
        Me.Tmpsize.Location = New System.Drawing.Point(414, 43)
        Me.Tmpsize.Name = "Tmpsize"
        Me.Tmpsize.Size = New System.Drawing.Size(106, 20)
        Me.Tmpsize.TabIndex = 43
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(313, 46)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(52, 12)
        Me.Label54.TabIndex = 42
        Me.Label54.Text = "TMPSIZE"
        '
        'Lcd_Sleep_Time
        '
        Me.Lcd_Sleep_Time.Culture = New System.Globalization.CultureInfo("")
        Me.Lcd_Sleep_Time.Location = New System.Drawing.Point(133, 407)
        Me.Lcd_Sleep_Time.Mask = "000"
        Me.Lcd_Sleep_Time.Name = "Lcd_Sleep_Time"
        Me.Lcd_Sleep_Time.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Lcd_Sleep_Time.Size = New System.Drawing.Size(100, 22)
        Me.Lcd_Sleep_Time.TabIndex = 3
        Me.Lcd_Sleep_Time.Text = "1"
        '
        'Main_Time_Minute
        '
        Me.Main_Time_Minute.Culture = New System.Globalization.CultureInfo("")
        Me.Main_Time_Minute.Location = New System.Drawing.Point(354, 321)
        Me.Main_Time_Minute.Mask = "90"
        Me.Main_Time_Minute.Name = "Main_Time_Minute"
        Me.Main_Time_Minute.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Main_Time_Minute.Size = New System.Drawing.Size(47, 22)
        Me.Main_Time_Minute.TabIndex = 41
        Me.Main_Time_Minute.Text = "0"
        '
        'Main_Time_Hour
        '
        Me.Main_Time_Hour.Culture = New System.Globalization.CultureInfo("")
        Me.Main_Time_Hour.Location = New System.Drawing.Point(235, 321)
        Me.Main_Time_Hour.Mask = "90"
        Me.Main_Time_Hour.Name = "Main_Time_Hour"
        Me.Main_Time_Hour.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Main_Time_Hour.Size = New System.Drawing.Size(47, 22)
        Me.Main_Time_Hour.TabIndex = 3
        Me.Main_Time_Hour.Text = "4"
        '
        'Ter_id
        '
        Me.Ter_id.Culture = New System.Globalization.CultureInfo("")
        Me.Ter_id.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Ter_id.Location = New System.Drawing.Point(133, 15)
        Me.Ter_id.Mask = "000"
        Me.Ter_id.Name = "Ter_id"
        Me.Ter_id.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Ter_id.Size = New System.Drawing.Size(164, 22)
        Me.Ter_id.TabIndex = 40
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(239, 410)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 12)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "(0~255 MINUTE)"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(15, 410)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(95, 12)
        Me.Label24.TabIndex = 37
        Me.Label24.Text = "LCD SLEEP TIME"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Access_Event_Ignored)
        Me.Panel4.Controls.Add(Me.Access_Event_Recorded)
        Me.Panel4.Controls.Add(Me.Label23)
        Me.Panel4.Location = New System.Drawing.Point(17, 378)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(402, 26)
        Me.Panel4.TabIndex = 36
        '
        'Access_Event_Ignored
        '
        Me.Access_Event_Ignored.AutoSize = True
        Me.Access_Event_Ignored.Checked = True
        Me.Access_Event_Ignored.Location = New System.Drawing.Point(251, 5)
        Me.Access_Event_Ignored.Name = "Access_Event_Ignored"
        Me.Access_Event_Ignored.Size = New System.Drawing.Size(74, 16)
        Me.Access_Event_Ignored.TabIndex = 2
        Me.Access_Event_Ignored.TabStop = True
        Me.Access_Event_Ignored.Text = "IGNORED"
        Me.Access_Event_Ignored.UseVisualStyleBackColor = True
        '
        'Access_Event_Recorded
        '
        Me.Access_Event_Recorded.AutoSize = True
        Me.Access_Event_Recorded.Location = New System.Drawing.Point(156, 7)
        Me.Access_Event_Recorded.Name = "Access_Event_Recorded"
        Me.Access_Event_Recorded.Size = New System.Drawing.Size(85, 16)
        Me.Access_Event_Recorded.TabIndex = 1
        Me.Access_Event_Recorded.Text = "RECORDED"
        Me.Access_Event_Recorded.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(-3, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(139, 12)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "ILLEGAL ACCESS EVENT"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Cardid_Format_Code)
        Me.Panel3.Controls.Add(Me.Cardid_Format_Raw)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Location = New System.Drawing.Point(16, 349)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(403, 26)
        Me.Panel3.TabIndex = 35
        '
        'Cardid_Format_Code
        '
        Me.Cardid_Format_Code.AutoSize = True
        Me.Cardid_Format_Code.Location = New System.Drawing.Point(252, 5)
        Me.Cardid_Format_Code.Name = "Cardid_Format_Code"
        Me.Cardid_Format_Code.Size = New System.Drawing.Size(127, 16)
        Me.Cardid_Format_Code.TabIndex = 36
        Me.Cardid_Format_Code.Text = "FACILITY CODE+ID"
        Me.Cardid_Format_Code.UseVisualStyleBackColor = True
        '
        'Cardid_Format_Raw
        '
        Me.Cardid_Format_Raw.AutoSize = True
        Me.Cardid_Format_Raw.Checked = True
        Me.Cardid_Format_Raw.Location = New System.Drawing.Point(157, 7)
        Me.Cardid_Format_Raw.Name = "Cardid_Format_Raw"
        Me.Cardid_Format_Raw.Size = New System.Drawing.Size(84, 16)
        Me.Cardid_Format_Raw.TabIndex = 35
        Me.Cardid_Format_Raw.TabStop = True
        Me.Cardid_Format_Raw.Text = "RAW DATA"
        Me.Cardid_Format_Raw.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(-1, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(152, 12)
        Me.Label22.TabIndex = 34
        Me.Label22.Text = "CARD ID DISPLAY FORMAT"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(470, 324)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(94, 12)
        Me.Label21.TabIndex = 33
        Me.Label21.Text = "(24 HR FORMAT)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(407, 324)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 12)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "(MINUTE)"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(331, 324)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(17, 12)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "："
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(288, 324)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 12)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "(HOUR)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(161, 324)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 12)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "DAILY"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 324)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(119, 12)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "MAINTENANCE TIME"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(331, 298)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(103, 12)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "(DEFAUTL: 26 Bits)"
        '
        'WG_Output
        '
        Me.WG_Output.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WG_Output.FormattingEnabled = True
        Me.WG_Output.Items.AddRange(New Object() {"26 Bits", "34 Bits"})
        Me.WG_Output.Location = New System.Drawing.Point(235, 295)
        Me.WG_Output.Name = "WG_Output"
        Me.WG_Output.Size = New System.Drawing.Size(90, 20)
        Me.WG_Output.TabIndex = 24
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(131, 298)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(99, 12)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "OUTPUT FORMAT"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.WG_Output_Close)
        Me.Panel2.Controls.Add(Me.WG_Output_Open)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Location = New System.Drawing.Point(16, 262)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(309, 27)
        Me.Panel2.TabIndex = 22
        '
        'WG_Output_Close
        '
        Me.WG_Output_Close.AutoSize = True
        Me.WG_Output_Close.Checked = True
        Me.WG_Output_Close.Location = New System.Drawing.Point(212, 8)
        Me.WG_Output_Close.Name = "WG_Output_Close"
        Me.WG_Output_Close.Size = New System.Drawing.Size(71, 16)
        Me.WG_Output_Close.TabIndex = 23
        Me.WG_Output_Close.TabStop = True
        Me.WG_Output_Close.Text = "DISABLE"
        Me.WG_Output_Close.UseVisualStyleBackColor = True
        '
        'WG_Output_Open
        '
        Me.WG_Output_Open.AutoSize = True
        Me.WG_Output_Open.Location = New System.Drawing.Point(117, 8)
        Me.WG_Output_Open.Name = "WG_Output_Open"
        Me.WG_Output_Open.Size = New System.Drawing.Size(68, 16)
        Me.WG_Output_Open.TabIndex = 22
        Me.WG_Output_Open.Text = "ENABLE"
        Me.WG_Output_Open.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(-2, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(106, 12)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "WIEGAND OUTPUT"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(259, 239)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 12)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "(DEFAULT: 34 Bits)"
        '
        'WG_Input
        '
        Me.WG_Input.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WG_Input.FormattingEnabled = True
        Me.WG_Input.Items.AddRange(New Object() {"26 Bits", "34 Bits"})
        Me.WG_Input.Location = New System.Drawing.Point(133, 236)
        Me.WG_Input.Name = "WG_Input"
        Me.WG_Input.Size = New System.Drawing.Size(121, 20)
        Me.WG_Input.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 239)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 12)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "WIEGAND INPUT"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(259, 213)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 12)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "(DEFAULT:OUT)"
        '
        'External_Reader
        '
        Me.External_Reader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.External_Reader.FormattingEnabled = True
        Me.External_Reader.Items.AddRange(New Object() {"OUT", "IN"})
        Me.External_Reader.Location = New System.Drawing.Point(133, 210)
        Me.External_Reader.Name = "External_Reader"
        Me.External_Reader.Size = New System.Drawing.Size(121, 20)
        Me.External_Reader.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 213)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 12)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "EXTERNAL READER"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(424, 185)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(182, 12)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "IP Address of Super Master or Master "
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(133, 182)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(286, 22)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.Text = "0.0.0.0"
        '
        'Master_Slave
        '
        Me.Master_Slave.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Master_Slave.FormattingEnabled = True
        Me.Master_Slave.Items.AddRange(New Object() {"MASTER", "SLAVE"})
        Me.Master_Slave.Location = New System.Drawing.Point(133, 156)
        Me.Master_Slave.Name = "Master_Slave"
        Me.Master_Slave.Size = New System.Drawing.Size(121, 20)
        Me.Master_Slave.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "MASTER/SLAVE"
        '
        'Accessory
        '
        Me.Accessory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Accessory.FormattingEnabled = True
        Me.Accessory.Items.AddRange(New Object() {"NONE", "Mini-Printer(SH-24)", "Modem"})
        Me.Accessory.Location = New System.Drawing.Point(133, 130)
        Me.Accessory.Name = "Accessory"
        Me.Accessory.Size = New System.Drawing.Size(120, 20)
        Me.Accessory.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 133)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "ACCESSORY"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Access_Close)
        Me.Panel1.Controls.Add(Me.Access_Open)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(17, 99)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(308, 25)
        Me.Panel1.TabIndex = 8
        '
        'Access_Close
        '
        Me.Access_Close.AutoSize = True
        Me.Access_Close.Location = New System.Drawing.Point(211, 8)
        Me.Access_Close.Name = "Access_Close"
        Me.Access_Close.Size = New System.Drawing.Size(71, 16)
        Me.Access_Close.TabIndex = 2
        Me.Access_Close.Text = "DISABLE"
        Me.Access_Close.UseVisualStyleBackColor = True
        '
        'Access_Open
        '
        Me.Access_Open.AutoSize = True
        Me.Access_Open.Checked = True
        Me.Access_Open.Location = New System.Drawing.Point(116, 8)
        Me.Access_Open.Name = "Access_Open"
        Me.Access_Open.Size = New System.Drawing.Size(68, 16)
        Me.Access_Open.TabIndex = 1
        Me.Access_Open.TabStop = True
        Me.Access_Open.Text = "ENABLE"
        Me.Access_Open.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(-2, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "ACCESS CONTROL"
        '
        'Ter_Type
        '
        Me.Ter_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Ter_Type.FormattingEnabled = True
        Me.Ter_Type.Items.AddRange(New Object() {"660", "670", "870", "880", "630", "830"})
        Me.Ter_Type.Location = New System.Drawing.Point(414, 15)
        Me.Ter_Type.Name = "Ter_Type"
        Me.Ter_Type.Size = New System.Drawing.Size(106, 20)
        Me.Ter_Type.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(313, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "TERMIANL TYPE"
        '
        'Ter_Name
        '
        Me.Ter_Name.Location = New System.Drawing.Point(133, 71)
        Me.Ter_Name.MaxLength = 15
        Me.Ter_Name.Name = "Ter_Name"
        Me.Ter_Name.Size = New System.Drawing.Size(164, 22)
        Me.Ter_Name.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "NAME"
        '
        'Ter_Title
        '
        Me.Ter_Title.Location = New System.Drawing.Point(133, 43)
        Me.Ter_Title.MaxLength = 15
        Me.Ter_Title.Name = "Ter_Title"
        Me.Ter_Title.Size = New System.Drawing.Size(164, 22)
        Me.Ter_Title.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "TITLE"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "TERMINAL ID"
        '
        'Ter_Work
        '
        Me.Ter_Work.BackColor = System.Drawing.Color.Transparent
        Me.Ter_Work.Controls.Add(Me.Last_Scan_Time)
        Me.Ter_Work.Controls.Add(Me.Late_Time)
        Me.Ter_Work.Controls.Add(Me.Panel7)
        Me.Ter_Work.Controls.Add(Me.Label31)
        Me.Ter_Work.Controls.Add(Me.Label30)
        Me.Ter_Work.Controls.Add(Me.Panel6)
        Me.Ter_Work.Controls.Add(Me.Label28)
        Me.Ter_Work.Controls.Add(Me.Label27)
        Me.Ter_Work.Controls.Add(Me.Panel5)
        Me.Ter_Work.Location = New System.Drawing.Point(4, 22)
        Me.Ter_Work.Name = "Ter_Work"
        Me.Ter_Work.Padding = New System.Windows.Forms.Padding(3)
        Me.Ter_Work.Size = New System.Drawing.Size(623, 436)
        Me.Ter_Work.TabIndex = 1
        Me.Ter_Work.Text = "WORK"
        Me.Ter_Work.UseVisualStyleBackColor = True
        '
        'Last_Scan_Time
        '
        Me.Last_Scan_Time.Culture = New System.Globalization.CultureInfo("")
        Me.Last_Scan_Time.Location = New System.Drawing.Point(340, 47)
        Me.Last_Scan_Time.Mask = "99990"
        Me.Last_Scan_Time.Name = "Last_Scan_Time"
        Me.Last_Scan_Time.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Last_Scan_Time.Size = New System.Drawing.Size(100, 22)
        Me.Last_Scan_Time.TabIndex = 10
        Me.Last_Scan_Time.Text = "0"
        '
        'Late_Time
        '
        Me.Late_Time.Culture = New System.Globalization.CultureInfo("")
        Me.Late_Time.Location = New System.Drawing.Point(184, 110)
        Me.Late_Time.Mask = "990"
        Me.Late_Time.Name = "Late_Time"
        Me.Late_Time.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Late_Time.Size = New System.Drawing.Size(100, 22)
        Me.Late_Time.TabIndex = 9
        Me.Late_Time.Text = "0"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Funkey_Mode_Auto)
        Me.Panel7.Controls.Add(Me.Funkey_Mode_Manual)
        Me.Panel7.Controls.Add(Me.Label32)
        Me.Panel7.Location = New System.Drawing.Point(15, 138)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(383, 30)
        Me.Panel7.TabIndex = 8
        '
        'Funkey_Mode_Auto
        '
        Me.Funkey_Mode_Auto.AutoSize = True
        Me.Funkey_Mode_Auto.Checked = True
        Me.Funkey_Mode_Auto.Location = New System.Drawing.Point(290, 7)
        Me.Funkey_Mode_Auto.Name = "Funkey_Mode_Auto"
        Me.Funkey_Mode_Auto.Size = New System.Drawing.Size(54, 16)
        Me.Funkey_Mode_Auto.TabIndex = 2
        Me.Funkey_Mode_Auto.TabStop = True
        Me.Funkey_Mode_Auto.Text = "AUTO"
        Me.Funkey_Mode_Auto.UseVisualStyleBackColor = True
        '
        'Funkey_Mode_Manual
        '
        Me.Funkey_Mode_Manual.AutoSize = True
        Me.Funkey_Mode_Manual.Location = New System.Drawing.Point(181, 7)
        Me.Funkey_Mode_Manual.Name = "Funkey_Mode_Manual"
        Me.Funkey_Mode_Manual.Size = New System.Drawing.Size(58, 16)
        Me.Funkey_Mode_Manual.TabIndex = 1
        Me.Funkey_Mode_Manual.Text = "Manual"
        Me.Funkey_Mode_Manual.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(-2, 9)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(177, 12)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "FUNCTION KEY TRIGGER MODE"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(290, 113)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(152, 12)
        Me.Label31.TabIndex = 7
        Me.Label31.Text = "(MINUTE,MAXIMUM IS 255)"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(13, 113)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(143, 12)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "ALLOWED LATE IN LIMIT"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Keyin_id_No)
        Me.Panel6.Controls.Add(Me.Keyin_id_Yes)
        Me.Panel6.Controls.Add(Me.Label29)
        Me.Panel6.Location = New System.Drawing.Point(15, 74)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(383, 27)
        Me.Panel6.TabIndex = 4
        '
        'Keyin_id_No
        '
        Me.Keyin_id_No.AutoSize = True
        Me.Keyin_id_No.Checked = True
        Me.Keyin_id_No.Location = New System.Drawing.Point(290, 7)
        Me.Keyin_id_No.Name = "Keyin_id_No"
        Me.Keyin_id_No.Size = New System.Drawing.Size(39, 16)
        Me.Keyin_id_No.TabIndex = 2
        Me.Keyin_id_No.TabStop = True
        Me.Keyin_id_No.Text = "NO"
        Me.Keyin_id_No.UseVisualStyleBackColor = True
        '
        'Keyin_id_Yes
        '
        Me.Keyin_id_Yes.AutoSize = True
        Me.Keyin_id_Yes.Location = New System.Drawing.Point(169, 7)
        Me.Keyin_id_Yes.Name = "Keyin_id_Yes"
        Me.Keyin_id_Yes.Size = New System.Drawing.Size(44, 16)
        Me.Keyin_id_Yes.TabIndex = 1
        Me.Keyin_id_Yes.Text = "YES"
        Me.Keyin_id_Yes.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(-2, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(110, 12)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "DISABLE KEY-IN ID"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(446, 50)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(174, 12)
        Me.Label28.TabIndex = 3
        Me.Label28.Text = "(SECONDS, MAXIMUM IS 86400)"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(149, 50)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(185, 12)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "AFTER THE LAST VERIFIED SCAN"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.DB_Clock_Close)
        Me.Panel5.Controls.Add(Me.DB_Clock_Open)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Location = New System.Drawing.Point(15, 18)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(383, 27)
        Me.Panel5.TabIndex = 0
        '
        'DB_Clock_Close
        '
        Me.DB_Clock_Close.AutoSize = True
        Me.DB_Clock_Close.Checked = True
        Me.DB_Clock_Close.Location = New System.Drawing.Point(290, 8)
        Me.DB_Clock_Close.Name = "DB_Clock_Close"
        Me.DB_Clock_Close.Size = New System.Drawing.Size(71, 16)
        Me.DB_Clock_Close.TabIndex = 2
        Me.DB_Clock_Close.TabStop = True
        Me.DB_Clock_Close.Text = "DISABLE"
        Me.DB_Clock_Close.UseVisualStyleBackColor = True
        '
        'DB_Clock_Open
        '
        Me.DB_Clock_Open.AutoSize = True
        Me.DB_Clock_Open.Location = New System.Drawing.Point(169, 8)
        Me.DB_Clock_Open.Name = "DB_Clock_Open"
        Me.DB_Clock_Open.Size = New System.Drawing.Size(68, 16)
        Me.DB_Clock_Open.TabIndex = 1
        Me.DB_Clock_Open.Text = "ENABLE"
        Me.DB_Clock_Open.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(-2, 10)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(165, 12)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "DOUBLE CLOCK IN CONTROL"
        '
        'FP
        '
        Me.FP.Controls.Add(Me.Panel9)
        Me.FP.Controls.Add(Me.Panel8)
        Me.FP.Controls.Add(Me.Label34)
        Me.FP.Controls.Add(Me.Security_Level)
        Me.FP.Controls.Add(Me.Label33)
        Me.FP.Location = New System.Drawing.Point(4, 22)
        Me.FP.Name = "FP"
        Me.FP.Size = New System.Drawing.Size(623, 436)
        Me.FP.TabIndex = 2
        Me.FP.Text = "FP"
        Me.FP.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Dup_FP_Disallowed)
        Me.Panel9.Controls.Add(Me.Dup_FP_Allowed)
        Me.Panel9.Controls.Add(Me.Label36)
        Me.Panel9.Location = New System.Drawing.Point(17, 84)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(361, 31)
        Me.Panel9.TabIndex = 4
        '
        'Dup_FP_Disallowed
        '
        Me.Dup_FP_Disallowed.AutoSize = True
        Me.Dup_FP_Disallowed.Checked = True
        Me.Dup_FP_Disallowed.Location = New System.Drawing.Point(258, 8)
        Me.Dup_FP_Disallowed.Name = "Dup_FP_Disallowed"
        Me.Dup_FP_Disallowed.Size = New System.Drawing.Size(97, 16)
        Me.Dup_FP_Disallowed.TabIndex = 2
        Me.Dup_FP_Disallowed.TabStop = True
        Me.Dup_FP_Disallowed.Text = "DISALLOWED"
        Me.Dup_FP_Disallowed.UseVisualStyleBackColor = True
        '
        'Dup_FP_Allowed
        '
        Me.Dup_FP_Allowed.AutoSize = True
        Me.Dup_FP_Allowed.Location = New System.Drawing.Point(150, 8)
        Me.Dup_FP_Allowed.Name = "Dup_FP_Allowed"
        Me.Dup_FP_Allowed.Size = New System.Drawing.Size(79, 16)
        Me.Dup_FP_Allowed.TabIndex = 1
        Me.Dup_FP_Allowed.Text = "ALLOWED"
        Me.Dup_FP_Allowed.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(-2, 10)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(146, 12)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "DUPLICATE FP ENROLLED"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.FP_Mode_1)
        Me.Panel8.Controls.Add(Me.FP_Mode_N)
        Me.Panel8.Controls.Add(Me.Label35)
        Me.Panel8.Location = New System.Drawing.Point(17, 48)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(361, 30)
        Me.Panel8.TabIndex = 3
        '
        'FP_Mode_1
        '
        Me.FP_Mode_1.AutoSize = True
        Me.FP_Mode_1.Location = New System.Drawing.Point(258, 9)
        Me.FP_Mode_1.Name = "FP_Mode_1"
        Me.FP_Mode_1.Size = New System.Drawing.Size(47, 16)
        Me.FP_Mode_1.TabIndex = 2
        Me.FP_Mode_1.Text = "1：1"
        Me.FP_Mode_1.UseVisualStyleBackColor = True
        '
        'FP_Mode_N
        '
        Me.FP_Mode_N.AutoSize = True
        Me.FP_Mode_N.Checked = True
        Me.FP_Mode_N.Location = New System.Drawing.Point(150, 9)
        Me.FP_Mode_N.Name = "FP_Mode_N"
        Me.FP_Mode_N.Size = New System.Drawing.Size(49, 16)
        Me.FP_Mode_N.TabIndex = 1
        Me.FP_Mode_N.TabStop = True
        Me.FP_Mode_N.Text = "1：N"
        Me.FP_Mode_N.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(-2, 11)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(136, 12)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "FP VERIFICATION MODE"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(279, 18)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(76, 12)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "(DEFAULT: 2)"
        '
        'Security_Level
        '
        Me.Security_Level.FormattingEnabled = True
        Me.Security_Level.Location = New System.Drawing.Point(160, 15)
        Me.Security_Level.Name = "Security_Level"
        Me.Security_Level.Size = New System.Drawing.Size(110, 20)
        Me.Security_Level.TabIndex = 1
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(15, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(115, 12)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "FP SECURITY LEVEL"
        '
        'Ter_Comm
        '
        Me.Ter_Comm.Controls.Add(Me.GroupBox1)
        Me.Ter_Comm.Controls.Add(Me.Ter_Port)
        Me.Ter_Comm.Controls.Add(Me.Dns_4)
        Me.Ter_Comm.Controls.Add(Me.Dns_3)
        Me.Ter_Comm.Controls.Add(Me.Dns_2)
        Me.Ter_Comm.Controls.Add(Me.Dns_1)
        Me.Ter_Comm.Controls.Add(Me.Gateway_4)
        Me.Ter_Comm.Controls.Add(Me.Gateway_3)
        Me.Ter_Comm.Controls.Add(Me.Gateway_2)
        Me.Ter_Comm.Controls.Add(Me.Gateway_1)
        Me.Ter_Comm.Controls.Add(Me.Subnet_4)
        Me.Ter_Comm.Controls.Add(Me.Subnet_3)
        Me.Ter_Comm.Controls.Add(Me.Subnet_2)
        Me.Ter_Comm.Controls.Add(Me.Subnet_1)
        Me.Ter_Comm.Controls.Add(Me.IP_4)
        Me.Ter_Comm.Controls.Add(Me.IP_3)
        Me.Ter_Comm.Controls.Add(Me.IP_2)
        Me.Ter_Comm.Controls.Add(Me.IP_1)
        Me.Ter_Comm.Controls.Add(Me.Label53)
        Me.Ter_Comm.Controls.Add(Me.Label52)
        Me.Ter_Comm.Controls.Add(Me.Label51)
        Me.Ter_Comm.Controls.Add(Me.Label50)
        Me.Ter_Comm.Controls.Add(Me.Label49)
        Me.Ter_Comm.Controls.Add(Me.Label48)
        Me.Ter_Comm.Controls.Add(Me.Label47)
        Me.Ter_Comm.Controls.Add(Me.Label46)
        Me.Ter_Comm.Controls.Add(Me.Label45)
        Me.Ter_Comm.Controls.Add(Me.Label44)
        Me.Ter_Comm.Controls.Add(Me.Label43)
        Me.Ter_Comm.Controls.Add(Me.Label42)
        Me.Ter_Comm.Controls.Add(Me.Label41)
        Me.Ter_Comm.Controls.Add(Me.Label40)
        Me.Ter_Comm.Controls.Add(Me.Label39)
        Me.Ter_Comm.Controls.Add(Me.Label38)
        Me.Ter_Comm.Controls.Add(Me.Label37)
        Me.Ter_Comm.Location = New System.Drawing.Point(4, 22)
        Me.Ter_Comm.Name = "Ter_Comm"
        Me.Ter_Comm.Size = New System.Drawing.Size(623, 436)
        Me.Ter_Comm.TabIndex = 3
        Me.Ter_Comm.Text = "COMMUNICATION"
        Me.Ter_Comm.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label59)
        Me.GroupBox1.Controls.Add(Me.Label58)
        Me.GroupBox1.Controls.Add(Me.Label57)
        Me.GroupBox1.Controls.Add(Me.Label56)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.Key_6)
        Me.GroupBox1.Controls.Add(Me.Key_5)
        Me.GroupBox1.Controls.Add(Me.Key_4)
        Me.GroupBox1.Controls.Add(Me.Key_3)
        Me.GroupBox1.Controls.Add(Me.Key_2)
        Me.GroupBox1.Controls.Add(Me.Key_1)
        Me.GroupBox1.Controls.Add(Me.Key_Yes)
        Me.GroupBox1.Controls.Add(Me.Key_No)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 222)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(458, 55)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Connection Key"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(385, 24)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(8, 12)
        Me.Label59.TabIndex = 12
        Me.Label59.Text = ":"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(337, 24)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(8, 12)
        Me.Label58.TabIndex = 11
        Me.Label58.Text = ":"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(289, 24)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(8, 12)
        Me.Label57.TabIndex = 10
        Me.Label57.Text = ":"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(241, 24)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(8, 12)
        Me.Label56.TabIndex = 9
        Me.Label56.Text = ":"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(193, 24)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(8, 12)
        Me.Label55.TabIndex = 8
        Me.Label55.Text = ":"
        '
        'Key_6
        '
        Me.Key_6.Location = New System.Drawing.Point(399, 17)
        Me.Key_6.MaxLength = 2
        Me.Key_6.Name = "Key_6"
        Me.Key_6.Size = New System.Drawing.Size(28, 22)
        Me.Key_6.TabIndex = 7
        '
        'Key_5
        '
        Me.Key_5.Location = New System.Drawing.Point(351, 17)
        Me.Key_5.MaxLength = 2
        Me.Key_5.Name = "Key_5"
        Me.Key_5.Size = New System.Drawing.Size(28, 22)
        Me.Key_5.TabIndex = 6
        '
        'Key_4
        '
        Me.Key_4.Location = New System.Drawing.Point(303, 17)
        Me.Key_4.MaxLength = 2
        Me.Key_4.Name = "Key_4"
        Me.Key_4.Size = New System.Drawing.Size(28, 22)
        Me.Key_4.TabIndex = 5
        '
        'Key_3
        '
        Me.Key_3.Location = New System.Drawing.Point(255, 17)
        Me.Key_3.MaxLength = 2
        Me.Key_3.Name = "Key_3"
        Me.Key_3.Size = New System.Drawing.Size(28, 22)
        Me.Key_3.TabIndex = 4
        '
        'Key_2
        '
        Me.Key_2.Location = New System.Drawing.Point(207, 17)
        Me.Key_2.MaxLength = 2
        Me.Key_2.Name = "Key_2"
        Me.Key_2.Size = New System.Drawing.Size(28, 22)
        Me.Key_2.TabIndex = 3
        '
        'Key_1
        '
        Me.Key_1.Location = New System.Drawing.Point(159, 17)
        Me.Key_1.MaxLength = 2
        Me.Key_1.Name = "Key_1"
        Me.Key_1.Size = New System.Drawing.Size(28, 22)
        Me.Key_1.TabIndex = 2
        '
        'Key_Yes
        '
        Me.Key_Yes.AutoSize = True
        Me.Key_Yes.Location = New System.Drawing.Point(86, 18)
        Me.Key_Yes.Name = "Key_Yes"
        Me.Key_Yes.Size = New System.Drawing.Size(55, 16)
        Me.Key_Yes.TabIndex = 1
        Me.Key_Yes.Text = "Enable"
        Me.Key_Yes.UseVisualStyleBackColor = True
        '
        'Key_No
        '
        Me.Key_No.AutoSize = True
        Me.Key_No.Checked = True
        Me.Key_No.Location = New System.Drawing.Point(3, 18)
        Me.Key_No.Name = "Key_No"
        Me.Key_No.Size = New System.Drawing.Size(57, 16)
        Me.Key_No.TabIndex = 0
        Me.Key_No.TabStop = True
        Me.Key_No.Text = "Disable"
        Me.Key_No.UseVisualStyleBackColor = True
        '
        'Ter_Port
        '
        Me.Ter_Port.Culture = New System.Globalization.CultureInfo("")
        Me.Ter_Port.Location = New System.Drawing.Point(104, 179)
        Me.Ter_Port.Mask = "99990"
        Me.Ter_Port.Name = "Ter_Port"
        Me.Ter_Port.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Ter_Port.Size = New System.Drawing.Size(100, 22)
        Me.Ter_Port.TabIndex = 50
        Me.Ter_Port.Text = "2000"
        '
        'Dns_4
        '
        Me.Dns_4.Culture = New System.Globalization.CultureInfo("")
        Me.Dns_4.Location = New System.Drawing.Point(351, 134)
        Me.Dns_4.Mask = "990"
        Me.Dns_4.Name = "Dns_4"
        Me.Dns_4.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Dns_4.Size = New System.Drawing.Size(53, 22)
        Me.Dns_4.TabIndex = 49
        Me.Dns_4.Text = "1"
        '
        'Dns_3
        '
        Me.Dns_3.Culture = New System.Globalization.CultureInfo("")
        Me.Dns_3.Location = New System.Drawing.Point(269, 134)
        Me.Dns_3.Mask = "990"
        Me.Dns_3.Name = "Dns_3"
        Me.Dns_3.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Dns_3.Size = New System.Drawing.Size(53, 22)
        Me.Dns_3.TabIndex = 48
        Me.Dns_3.Text = "1"
        '
        'Dns_2
        '
        Me.Dns_2.Culture = New System.Globalization.CultureInfo("")
        Me.Dns_2.Location = New System.Drawing.Point(187, 134)
        Me.Dns_2.Mask = "990"
        Me.Dns_2.Name = "Dns_2"
        Me.Dns_2.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Dns_2.Size = New System.Drawing.Size(53, 22)
        Me.Dns_2.TabIndex = 47
        Me.Dns_2.Text = "95"
        '
        'Dns_1
        '
        Me.Dns_1.Culture = New System.Globalization.CultureInfo("")
        Me.Dns_1.Location = New System.Drawing.Point(104, 134)
        Me.Dns_1.Mask = "990"
        Me.Dns_1.Name = "Dns_1"
        Me.Dns_1.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Dns_1.Size = New System.Drawing.Size(54, 22)
        Me.Dns_1.TabIndex = 46
        Me.Dns_1.Text = "168"
        '
        'Gateway_4
        '
        Me.Gateway_4.Culture = New System.Globalization.CultureInfo("")
        Me.Gateway_4.Location = New System.Drawing.Point(351, 94)
        Me.Gateway_4.Mask = "990"
        Me.Gateway_4.Name = "Gateway_4"
        Me.Gateway_4.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Gateway_4.Size = New System.Drawing.Size(53, 22)
        Me.Gateway_4.TabIndex = 45
        Me.Gateway_4.Text = "1"
        '
        'Gateway_3
        '
        Me.Gateway_3.Culture = New System.Globalization.CultureInfo("")
        Me.Gateway_3.Location = New System.Drawing.Point(269, 94)
        Me.Gateway_3.Mask = "990"
        Me.Gateway_3.Name = "Gateway_3"
        Me.Gateway_3.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Gateway_3.Size = New System.Drawing.Size(53, 22)
        Me.Gateway_3.TabIndex = 44
        Me.Gateway_3.Text = "0"
        '
        'Gateway_2
        '
        Me.Gateway_2.Culture = New System.Globalization.CultureInfo("")
        Me.Gateway_2.Location = New System.Drawing.Point(187, 94)
        Me.Gateway_2.Mask = "990"
        Me.Gateway_2.Name = "Gateway_2"
        Me.Gateway_2.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Gateway_2.Size = New System.Drawing.Size(53, 22)
        Me.Gateway_2.TabIndex = 43
        Me.Gateway_2.Text = "168"
        '
        'Gateway_1
        '
        Me.Gateway_1.Culture = New System.Globalization.CultureInfo("")
        Me.Gateway_1.Location = New System.Drawing.Point(104, 94)
        Me.Gateway_1.Mask = "990"
        Me.Gateway_1.Name = "Gateway_1"
        Me.Gateway_1.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Gateway_1.Size = New System.Drawing.Size(53, 22)
        Me.Gateway_1.TabIndex = 42
        Me.Gateway_1.Text = "192"
        '
        'Subnet_4
        '
        Me.Subnet_4.Culture = New System.Globalization.CultureInfo("")
        Me.Subnet_4.Location = New System.Drawing.Point(351, 57)
        Me.Subnet_4.Mask = "990"
        Me.Subnet_4.Name = "Subnet_4"
        Me.Subnet_4.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Subnet_4.Size = New System.Drawing.Size(53, 22)
        Me.Subnet_4.TabIndex = 41
        Me.Subnet_4.Text = "0"
        '
        'Subnet_3
        '
        Me.Subnet_3.Culture = New System.Globalization.CultureInfo("")
        Me.Subnet_3.Location = New System.Drawing.Point(269, 57)
        Me.Subnet_3.Mask = "990"
        Me.Subnet_3.Name = "Subnet_3"
        Me.Subnet_3.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Subnet_3.Size = New System.Drawing.Size(53, 22)
        Me.Subnet_3.TabIndex = 40
        Me.Subnet_3.Text = "255"
        '
        'Subnet_2
        '
        Me.Subnet_2.Culture = New System.Globalization.CultureInfo("")
        Me.Subnet_2.Location = New System.Drawing.Point(187, 57)
        Me.Subnet_2.Mask = "990"
        Me.Subnet_2.Name = "Subnet_2"
        Me.Subnet_2.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Subnet_2.Size = New System.Drawing.Size(53, 22)
        Me.Subnet_2.TabIndex = 39
        Me.Subnet_2.Text = "255"
        '
        'Subnet_1
        '
        Me.Subnet_1.Culture = New System.Globalization.CultureInfo("")
        Me.Subnet_1.Location = New System.Drawing.Point(104, 57)
        Me.Subnet_1.Mask = "990"
        Me.Subnet_1.Name = "Subnet_1"
        Me.Subnet_1.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Subnet_1.Size = New System.Drawing.Size(53, 22)
        Me.Subnet_1.TabIndex = 38
        Me.Subnet_1.Text = "255"
        '
        'IP_4
        '
        Me.IP_4.Culture = New System.Globalization.CultureInfo("")
        Me.IP_4.Location = New System.Drawing.Point(351, 15)
        Me.IP_4.Mask = "990"
        Me.IP_4.Name = "IP_4"
        Me.IP_4.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.IP_4.Size = New System.Drawing.Size(53, 22)
        Me.IP_4.TabIndex = 37
        Me.IP_4.Text = "66"
        '
        'IP_3
        '
        Me.IP_3.Culture = New System.Globalization.CultureInfo("")
        Me.IP_3.Location = New System.Drawing.Point(269, 15)
        Me.IP_3.Mask = "990"
        Me.IP_3.Name = "IP_3"
        Me.IP_3.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.IP_3.Size = New System.Drawing.Size(53, 22)
        Me.IP_3.TabIndex = 36
        Me.IP_3.Text = "0"
        '
        'IP_2
        '
        Me.IP_2.Culture = New System.Globalization.CultureInfo("")
        Me.IP_2.Location = New System.Drawing.Point(187, 15)
        Me.IP_2.Mask = "990"
        Me.IP_2.Name = "IP_2"
        Me.IP_2.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.IP_2.Size = New System.Drawing.Size(53, 22)
        Me.IP_2.TabIndex = 35
        Me.IP_2.Text = "168"
        '
        'IP_1
        '
        Me.IP_1.Culture = New System.Globalization.CultureInfo("")
        Me.IP_1.Location = New System.Drawing.Point(105, 15)
        Me.IP_1.Mask = "990"
        Me.IP_1.Name = "IP_1"
        Me.IP_1.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.IP_1.Size = New System.Drawing.Size(53, 22)
        Me.IP_1.TabIndex = 34
        Me.IP_1.Text = "192"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(328, 137)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(17, 12)
        Me.Label53.TabIndex = 33
        Me.Label53.Text = "．"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(246, 137)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(17, 12)
        Me.Label52.TabIndex = 32
        Me.Label52.Text = "．"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(164, 137)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(17, 12)
        Me.Label51.TabIndex = 31
        Me.Label51.Text = "．"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(328, 97)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(17, 12)
        Me.Label50.TabIndex = 30
        Me.Label50.Text = "．"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(246, 97)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(17, 12)
        Me.Label49.TabIndex = 29
        Me.Label49.Text = "．"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(164, 97)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(17, 12)
        Me.Label48.TabIndex = 28
        Me.Label48.Text = "．"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(328, 60)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(17, 12)
        Me.Label47.TabIndex = 27
        Me.Label47.Text = "．"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(246, 60)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(17, 12)
        Me.Label46.TabIndex = 26
        Me.Label46.Text = "．"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(164, 60)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(17, 12)
        Me.Label45.TabIndex = 25
        Me.Label45.Text = "．"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(328, 18)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(17, 12)
        Me.Label44.TabIndex = 24
        Me.Label44.Text = "．"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(246, 18)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(17, 12)
        Me.Label43.TabIndex = 23
        Me.Label43.Text = "．"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(164, 18)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(17, 12)
        Me.Label42.TabIndex = 22
        Me.Label42.Text = "．"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(15, 182)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(34, 12)
        Me.Label41.TabIndex = 4
        Me.Label41.Text = "PORT"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(15, 137)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(27, 12)
        Me.Label40.TabIndex = 3
        Me.Label40.Text = "DNS"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(15, 97)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(62, 12)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "GATEWAY"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(15, 60)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(83, 12)
        Me.Label38.TabIndex = 1
        Me.Label38.Text = "SUBNET MAST"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(15, 18)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(69, 12)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "IP ADDRESS"
        '
        'Set_Ter
        '
        Me.Set_Ter.Location = New System.Drawing.Point(461, 482)
        Me.Set_Ter.Name = "Set_Ter"
        Me.Set_Ter.Size = New System.Drawing.Size(75, 23)
        Me.Set_Ter.TabIndex = 1
        Me.Set_Ter.Text = "SET"
        Me.Set_Ter.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(564, 482)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 2
        Me.Cancel.Text = "EXIT"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 482)
        Me.ProgressBar1.Maximum = 27
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(91, 23)
        Me.ProgressBar1.TabIndex = 3
        Me.ProgressBar1.Visible = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(109, 487)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(0, 12)
        Me.Label60.TabIndex = 4
        Me.Label60.Visible = False
        '
        'Set_Terminal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(655, 512)
        Me.Controls.Add(Me.Label60)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Set_Ter)
        Me.Controls.Add(Me.TabControl)
        Me.Name = "Set_Terminal"
        Me.TabControl.ResumeLayout(False)
        Me.TerInfo.ResumeLayout(False)
        Me.TerInfo.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Ter_Work.ResumeLayout(False)
        Me.Ter_Work.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.FP.ResumeLayout(False)
        Me.FP.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Ter_Comm.ResumeLayout(False)
        Me.Ter_Comm.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
