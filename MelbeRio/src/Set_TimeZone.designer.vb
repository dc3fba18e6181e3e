Partial Class Set_TimeZone
    Inherits SubForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Mon_2_start_h = New System.Windows.Forms.ComboBox
        Me.Mon_2_end_h = New System.Windows.Forms.ComboBox
        Me.Mon_3_start_h = New System.Windows.Forms.ComboBox
        Me.Mon_3_end_h = New System.Windows.Forms.ComboBox
        Me.Tues_1_end_h = New System.Windows.Forms.ComboBox
        Me.Tues_1_start_h = New System.Windows.Forms.ComboBox
        Me.Tues_2_end_h = New System.Windows.Forms.ComboBox
        Me.Tues_2_start_h = New System.Windows.Forms.ComboBox
        Me.Tues_3_end_h = New System.Windows.Forms.ComboBox
        Me.Tues_3_start_h = New System.Windows.Forms.ComboBox
        Me.Wed_1_end_h = New System.Windows.Forms.ComboBox
        Me.Wed_1_start_h = New System.Windows.Forms.ComboBox
        Me.Wed_2_end_h = New System.Windows.Forms.ComboBox
        Me.Wed_2_start_h = New System.Windows.Forms.ComboBox
        Me.Wed_3_end_h = New System.Windows.Forms.ComboBox
        Me.Wed_3_start_h = New System.Windows.Forms.ComboBox
        Me.Thur_1_end_h = New System.Windows.Forms.ComboBox
        Me.Thur_1_start_h = New System.Windows.Forms.ComboBox
        Me.Thur_2_end_h = New System.Windows.Forms.ComboBox
        Me.Thur_2_start_h = New System.Windows.Forms.ComboBox
        Me.Thur_3_end_h = New System.Windows.Forms.ComboBox
        Me.Thur_3_start_h = New System.Windows.Forms.ComboBox
        Me.Fri_1_end_h = New System.Windows.Forms.ComboBox
        Me.Fri_1_start_h = New System.Windows.Forms.ComboBox
        Me.Fri_2_end_h = New System.Windows.Forms.ComboBox
        Me.Fri_2_start_h = New System.Windows.Forms.ComboBox
        Me.Fri_3_end_h = New System.Windows.Forms.ComboBox
        Me.Fri_3_start_h = New System.Windows.Forms.ComboBox
        Me.Sat_1_end_h = New System.Windows.Forms.ComboBox
        Me.Sat_1_start_h = New System.Windows.Forms.ComboBox
        Me.Sat_3_end_h = New System.Windows.Forms.ComboBox
        Me.Sat_3_start_h = New System.Windows.Forms.ComboBox
        Me.Sat_2_end_h = New System.Windows.Forms.ComboBox
        Me.Sat_2_start_h = New System.Windows.Forms.ComboBox
        Me.Sun_3_end_h = New System.Windows.Forms.ComboBox
        Me.Sun_3_start_h = New System.Windows.Forms.ComboBox
        Me.Sun_2_end_h = New System.Windows.Forms.ComboBox
        Me.Sun_2_start_h = New System.Windows.Forms.ComboBox
        Me.Sun_1_end_h = New System.Windows.Forms.ComboBox
        Me.Sun_1_start_h = New System.Windows.Forms.ComboBox
        Me.Hol_3_end_h = New System.Windows.Forms.ComboBox
        Me.Hol_3_start_h = New System.Windows.Forms.ComboBox
        Me.Hol_2_end_h = New System.Windows.Forms.ComboBox
        Me.Hol_2_start_h = New System.Windows.Forms.ComboBox
        Me.Hol_1_end_h = New System.Windows.Forms.ComboBox
        Me.Hol_1_start_h = New System.Windows.Forms.ComboBox
        Me.Mon_1_start_h = New System.Windows.Forms.ComboBox
        Me.Mon_1_end_h = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Hol_1_start_m = New System.Windows.Forms.ComboBox
        Me.Mon_1_start_m = New System.Windows.Forms.ComboBox
        Me.Sun_1_start_m = New System.Windows.Forms.ComboBox
        Me.Sat_1_start_m = New System.Windows.Forms.ComboBox
        Me.Fri_1_start_m = New System.Windows.Forms.ComboBox
        Me.Thur_1_start_m = New System.Windows.Forms.ComboBox
        Me.Wed_1_start_m = New System.Windows.Forms.ComboBox
        Me.Tues_1_start_m = New System.Windows.Forms.ComboBox
        Me.Hol_1_end_m = New System.Windows.Forms.ComboBox
        Me.Mon_1_end_m = New System.Windows.Forms.ComboBox
        Me.Sun_1_end_m = New System.Windows.Forms.ComboBox
        Me.Sat_1_end_m = New System.Windows.Forms.ComboBox
        Me.Fri_1_end_m = New System.Windows.Forms.ComboBox
        Me.Thur_1_end_m = New System.Windows.Forms.ComboBox
        Me.Wed_1_end_m = New System.Windows.Forms.ComboBox
        Me.Tues_1_end_m = New System.Windows.Forms.ComboBox
        Me.Hol_2_start_m = New System.Windows.Forms.ComboBox
        Me.Mon_2_start_m = New System.Windows.Forms.ComboBox
        Me.Sun_2_start_m = New System.Windows.Forms.ComboBox
        Me.Sat_2_start_m = New System.Windows.Forms.ComboBox
        Me.Fri_2_start_m = New System.Windows.Forms.ComboBox
        Me.Thur_2_start_m = New System.Windows.Forms.ComboBox
        Me.Wed_2_start_m = New System.Windows.Forms.ComboBox
        Me.Tues_2_start_m = New System.Windows.Forms.ComboBox
        Me.Hol_2_end_m = New System.Windows.Forms.ComboBox
        Me.Mon_2_end_m = New System.Windows.Forms.ComboBox
        Me.Sun_2_end_m = New System.Windows.Forms.ComboBox
        Me.Sat_2_end_m = New System.Windows.Forms.ComboBox
        Me.Fri_2_end_m = New System.Windows.Forms.ComboBox
        Me.Thur_2_end_m = New System.Windows.Forms.ComboBox
        Me.Wed_2_end_m = New System.Windows.Forms.ComboBox
        Me.Tues_2_end_m = New System.Windows.Forms.ComboBox
        Me.Hol_3_start_m = New System.Windows.Forms.ComboBox
        Me.Mon_3_start_m = New System.Windows.Forms.ComboBox
        Me.Sun_3_start_m = New System.Windows.Forms.ComboBox
        Me.Sat_3_start_m = New System.Windows.Forms.ComboBox
        Me.Fri_3_start_m = New System.Windows.Forms.ComboBox
        Me.Thur_3_start_m = New System.Windows.Forms.ComboBox
        Me.Wed_3_start_m = New System.Windows.Forms.ComboBox
        Me.Tues_3_start_m = New System.Windows.Forms.ComboBox
        Me.Hol_3_end_m = New System.Windows.Forms.ComboBox
        Me.Mon_3_end_m = New System.Windows.Forms.ComboBox
        Me.Sun_3_end_m = New System.Windows.Forms.ComboBox
        Me.Sat_3_end_m = New System.Windows.Forms.ComboBox
        Me.Fri_3_end_m = New System.Windows.Forms.ComboBox
        Me.Thur_3_end_m = New System.Windows.Forms.ComboBox
        Me.Wed_3_end_m = New System.Windows.Forms.ComboBox
        Me.Tues_3_end_m = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.Set_Time = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.Set_All_1 = New System.Windows.Forms.Button
        Me.Set_All_2 = New System.Windows.Forms.Button
        Me.Set_All_3 = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel26.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Time Zone Name"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(125, 19)
        Me.TextBox1.MaxLength = 7
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(118, 22)
        Me.TextBox1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(258, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "(Max 7 Char)"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(35, 189)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Friday"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(30, 232)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 12)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Saturday"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(33, 275)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 12)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Sunday"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(32, 322)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 12)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Holiday"
        '
        'Mon_2_start_h
        '
        Me.Mon_2_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_2_start_h.FormattingEnabled = True
        Me.Mon_2_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Mon_2_start_h.MaxLength = 2
        Me.Mon_2_start_h.Name = "Mon_2_start_h"
        Me.Mon_2_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Mon_2_start_h.TabIndex = 0
        '
        'Mon_2_end_h
        '
        Me.Mon_2_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_2_end_h.FormattingEnabled = True
        Me.Mon_2_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Mon_2_end_h.MaxLength = 2
        Me.Mon_2_end_h.Name = "Mon_2_end_h"
        Me.Mon_2_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Mon_2_end_h.TabIndex = 2
        '
        'Mon_3_start_h
        '
        Me.Mon_3_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_3_start_h.FormattingEnabled = True
        Me.Mon_3_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Mon_3_start_h.MaxLength = 2
        Me.Mon_3_start_h.Name = "Mon_3_start_h"
        Me.Mon_3_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Mon_3_start_h.TabIndex = 0
        '
        'Mon_3_end_h
        '
        Me.Mon_3_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_3_end_h.FormattingEnabled = True
        Me.Mon_3_end_h.Location = New System.Drawing.Point(165, 7)
        Me.Mon_3_end_h.MaxLength = 2
        Me.Mon_3_end_h.Name = "Mon_3_end_h"
        Me.Mon_3_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Mon_3_end_h.TabIndex = 2
        '
        'Tues_1_end_h
        '
        Me.Tues_1_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_1_end_h.FormattingEnabled = True
        Me.Tues_1_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Tues_1_end_h.MaxLength = 2
        Me.Tues_1_end_h.Name = "Tues_1_end_h"
        Me.Tues_1_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Tues_1_end_h.TabIndex = 2
        '
        'Tues_1_start_h
        '
        Me.Tues_1_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_1_start_h.FormattingEnabled = True
        Me.Tues_1_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Tues_1_start_h.MaxLength = 2
        Me.Tues_1_start_h.Name = "Tues_1_start_h"
        Me.Tues_1_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Tues_1_start_h.TabIndex = 0
        '
        'Tues_2_end_h
        '
        Me.Tues_2_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_2_end_h.FormattingEnabled = True
        Me.Tues_2_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Tues_2_end_h.MaxLength = 2
        Me.Tues_2_end_h.Name = "Tues_2_end_h"
        Me.Tues_2_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Tues_2_end_h.TabIndex = 2
        '
        'Tues_2_start_h
        '
        Me.Tues_2_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_2_start_h.FormattingEnabled = True
        Me.Tues_2_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Tues_2_start_h.MaxLength = 2
        Me.Tues_2_start_h.Name = "Tues_2_start_h"
        Me.Tues_2_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Tues_2_start_h.TabIndex = 0
        '
        'Tues_3_end_h
        '
        Me.Tues_3_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_3_end_h.FormattingEnabled = True
        Me.Tues_3_end_h.Location = New System.Drawing.Point(165, 7)
        Me.Tues_3_end_h.MaxLength = 2
        Me.Tues_3_end_h.Name = "Tues_3_end_h"
        Me.Tues_3_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Tues_3_end_h.TabIndex = 2
        '
        'Tues_3_start_h
        '
        Me.Tues_3_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_3_start_h.FormattingEnabled = True
        Me.Tues_3_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Tues_3_start_h.MaxLength = 2
        Me.Tues_3_start_h.Name = "Tues_3_start_h"
        Me.Tues_3_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Tues_3_start_h.TabIndex = 0
        '
        'Wed_1_end_h
        '
        Me.Wed_1_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_1_end_h.FormattingEnabled = True
        Me.Wed_1_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Wed_1_end_h.MaxLength = 2
        Me.Wed_1_end_h.Name = "Wed_1_end_h"
        Me.Wed_1_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Wed_1_end_h.TabIndex = 2
        '
        'Wed_1_start_h
        '
        Me.Wed_1_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_1_start_h.FormattingEnabled = True
        Me.Wed_1_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Wed_1_start_h.MaxLength = 2
        Me.Wed_1_start_h.Name = "Wed_1_start_h"
        Me.Wed_1_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Wed_1_start_h.TabIndex = 0
        '
        'Wed_2_end_h
        '
        Me.Wed_2_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_2_end_h.FormattingEnabled = True
        Me.Wed_2_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Wed_2_end_h.MaxLength = 2
        Me.Wed_2_end_h.Name = "Wed_2_end_h"
        Me.Wed_2_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Wed_2_end_h.TabIndex = 2
        '
        'Wed_2_start_h
        '
        Me.Wed_2_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_2_start_h.FormattingEnabled = True
        Me.Wed_2_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Wed_2_start_h.MaxLength = 2
        Me.Wed_2_start_h.Name = "Wed_2_start_h"
        Me.Wed_2_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Wed_2_start_h.TabIndex = 0
        '
        'Wed_3_end_h
        '
        Me.Wed_3_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_3_end_h.FormattingEnabled = True
        Me.Wed_3_end_h.Location = New System.Drawing.Point(165, 7)
        Me.Wed_3_end_h.MaxLength = 2
        Me.Wed_3_end_h.Name = "Wed_3_end_h"
        Me.Wed_3_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Wed_3_end_h.TabIndex = 2
        '
        'Wed_3_start_h
        '
        Me.Wed_3_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_3_start_h.FormattingEnabled = True
        Me.Wed_3_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Wed_3_start_h.MaxLength = 2
        Me.Wed_3_start_h.Name = "Wed_3_start_h"
        Me.Wed_3_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Wed_3_start_h.TabIndex = 0
        '
        'Thur_1_end_h
        '
        Me.Thur_1_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_1_end_h.FormattingEnabled = True
        Me.Thur_1_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Thur_1_end_h.MaxLength = 2
        Me.Thur_1_end_h.Name = "Thur_1_end_h"
        Me.Thur_1_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Thur_1_end_h.TabIndex = 2
        '
        'Thur_1_start_h
        '
        Me.Thur_1_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_1_start_h.FormattingEnabled = True
        Me.Thur_1_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Thur_1_start_h.MaxLength = 2
        Me.Thur_1_start_h.Name = "Thur_1_start_h"
        Me.Thur_1_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Thur_1_start_h.TabIndex = 0
        '
        'Thur_2_end_h
        '
        Me.Thur_2_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_2_end_h.FormattingEnabled = True
        Me.Thur_2_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Thur_2_end_h.MaxLength = 2
        Me.Thur_2_end_h.Name = "Thur_2_end_h"
        Me.Thur_2_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Thur_2_end_h.TabIndex = 2
        '
        'Thur_2_start_h
        '
        Me.Thur_2_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_2_start_h.FormattingEnabled = True
        Me.Thur_2_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Thur_2_start_h.MaxLength = 2
        Me.Thur_2_start_h.Name = "Thur_2_start_h"
        Me.Thur_2_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Thur_2_start_h.TabIndex = 0
        '
        'Thur_3_end_h
        '
        Me.Thur_3_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_3_end_h.FormattingEnabled = True
        Me.Thur_3_end_h.Location = New System.Drawing.Point(165, 7)
        Me.Thur_3_end_h.MaxLength = 2
        Me.Thur_3_end_h.Name = "Thur_3_end_h"
        Me.Thur_3_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Thur_3_end_h.TabIndex = 2
        '
        'Thur_3_start_h
        '
        Me.Thur_3_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_3_start_h.FormattingEnabled = True
        Me.Thur_3_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Thur_3_start_h.MaxLength = 2
        Me.Thur_3_start_h.Name = "Thur_3_start_h"
        Me.Thur_3_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Thur_3_start_h.TabIndex = 0
        '
        'Fri_1_end_h
        '
        Me.Fri_1_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_1_end_h.FormattingEnabled = True
        Me.Fri_1_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Fri_1_end_h.MaxLength = 2
        Me.Fri_1_end_h.Name = "Fri_1_end_h"
        Me.Fri_1_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Fri_1_end_h.TabIndex = 2
        '
        'Fri_1_start_h
        '
        Me.Fri_1_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_1_start_h.FormattingEnabled = True
        Me.Fri_1_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Fri_1_start_h.MaxLength = 2
        Me.Fri_1_start_h.Name = "Fri_1_start_h"
        Me.Fri_1_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Fri_1_start_h.TabIndex = 0
        '
        'Fri_2_end_h
        '
        Me.Fri_2_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_2_end_h.FormattingEnabled = True
        Me.Fri_2_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Fri_2_end_h.MaxLength = 2
        Me.Fri_2_end_h.Name = "Fri_2_end_h"
        Me.Fri_2_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Fri_2_end_h.TabIndex = 2
        '
        'Fri_2_start_h
        '
        Me.Fri_2_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_2_start_h.FormattingEnabled = True
        Me.Fri_2_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Fri_2_start_h.MaxLength = 2
        Me.Fri_2_start_h.Name = "Fri_2_start_h"
        Me.Fri_2_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Fri_2_start_h.TabIndex = 0
        '
        'Fri_3_end_h
        '
        Me.Fri_3_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_3_end_h.FormattingEnabled = True
        Me.Fri_3_end_h.Location = New System.Drawing.Point(165, 7)
        Me.Fri_3_end_h.MaxLength = 2
        Me.Fri_3_end_h.Name = "Fri_3_end_h"
        Me.Fri_3_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Fri_3_end_h.TabIndex = 2
        '
        'Fri_3_start_h
        '
        Me.Fri_3_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_3_start_h.FormattingEnabled = True
        Me.Fri_3_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Fri_3_start_h.MaxLength = 2
        Me.Fri_3_start_h.Name = "Fri_3_start_h"
        Me.Fri_3_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Fri_3_start_h.TabIndex = 0
        '
        'Sat_1_end_h
        '
        Me.Sat_1_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_1_end_h.FormattingEnabled = True
        Me.Sat_1_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Sat_1_end_h.MaxLength = 2
        Me.Sat_1_end_h.Name = "Sat_1_end_h"
        Me.Sat_1_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Sat_1_end_h.TabIndex = 2
        '
        'Sat_1_start_h
        '
        Me.Sat_1_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_1_start_h.FormattingEnabled = True
        Me.Sat_1_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Sat_1_start_h.MaxLength = 2
        Me.Sat_1_start_h.Name = "Sat_1_start_h"
        Me.Sat_1_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Sat_1_start_h.TabIndex = 0
        '
        'Sat_3_end_h
        '
        Me.Sat_3_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_3_end_h.FormattingEnabled = True
        Me.Sat_3_end_h.Location = New System.Drawing.Point(165, 7)
        Me.Sat_3_end_h.MaxLength = 2
        Me.Sat_3_end_h.Name = "Sat_3_end_h"
        Me.Sat_3_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Sat_3_end_h.TabIndex = 2
        '
        'Sat_3_start_h
        '
        Me.Sat_3_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_3_start_h.FormattingEnabled = True
        Me.Sat_3_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Sat_3_start_h.MaxLength = 2
        Me.Sat_3_start_h.Name = "Sat_3_start_h"
        Me.Sat_3_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Sat_3_start_h.TabIndex = 0
        '
        'Sat_2_end_h
        '
        Me.Sat_2_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_2_end_h.FormattingEnabled = True
        Me.Sat_2_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Sat_2_end_h.MaxLength = 2
        Me.Sat_2_end_h.Name = "Sat_2_end_h"
        Me.Sat_2_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Sat_2_end_h.TabIndex = 2
        '
        'Sat_2_start_h
        '
        Me.Sat_2_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_2_start_h.FormattingEnabled = True
        Me.Sat_2_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Sat_2_start_h.MaxLength = 2
        Me.Sat_2_start_h.Name = "Sat_2_start_h"
        Me.Sat_2_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Sat_2_start_h.TabIndex = 0
        '
        'Sun_3_end_h
        '
        Me.Sun_3_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_3_end_h.FormattingEnabled = True
        Me.Sun_3_end_h.Location = New System.Drawing.Point(165, 7)
        Me.Sun_3_end_h.MaxLength = 2
        Me.Sun_3_end_h.Name = "Sun_3_end_h"
        Me.Sun_3_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Sun_3_end_h.TabIndex = 2
        '
        'Sun_3_start_h
        '
        Me.Sun_3_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_3_start_h.FormattingEnabled = True
        Me.Sun_3_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Sun_3_start_h.MaxLength = 2
        Me.Sun_3_start_h.Name = "Sun_3_start_h"
        Me.Sun_3_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Sun_3_start_h.TabIndex = 0
        '
        'Sun_2_end_h
        '
        Me.Sun_2_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_2_end_h.FormattingEnabled = True
        Me.Sun_2_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Sun_2_end_h.MaxLength = 2
        Me.Sun_2_end_h.Name = "Sun_2_end_h"
        Me.Sun_2_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Sun_2_end_h.TabIndex = 2
        '
        'Sun_2_start_h
        '
        Me.Sun_2_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_2_start_h.FormattingEnabled = True
        Me.Sun_2_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Sun_2_start_h.MaxLength = 2
        Me.Sun_2_start_h.Name = "Sun_2_start_h"
        Me.Sun_2_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Sun_2_start_h.TabIndex = 0
        '
        'Sun_1_end_h
        '
        Me.Sun_1_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_1_end_h.FormattingEnabled = True
        Me.Sun_1_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Sun_1_end_h.MaxLength = 2
        Me.Sun_1_end_h.Name = "Sun_1_end_h"
        Me.Sun_1_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Sun_1_end_h.TabIndex = 2
        '
        'Sun_1_start_h
        '
        Me.Sun_1_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_1_start_h.FormattingEnabled = True
        Me.Sun_1_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Sun_1_start_h.MaxLength = 2
        Me.Sun_1_start_h.Name = "Sun_1_start_h"
        Me.Sun_1_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Sun_1_start_h.TabIndex = 0
        '
        'Hol_3_end_h
        '
        Me.Hol_3_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_3_end_h.FormattingEnabled = True
        Me.Hol_3_end_h.Location = New System.Drawing.Point(165, 11)
        Me.Hol_3_end_h.MaxLength = 2
        Me.Hol_3_end_h.Name = "Hol_3_end_h"
        Me.Hol_3_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Hol_3_end_h.TabIndex = 2
        '
        'Hol_3_start_h
        '
        Me.Hol_3_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_3_start_h.FormattingEnabled = True
        Me.Hol_3_start_h.Location = New System.Drawing.Point(4, 11)
        Me.Hol_3_start_h.MaxLength = 2
        Me.Hol_3_start_h.Name = "Hol_3_start_h"
        Me.Hol_3_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Hol_3_start_h.TabIndex = 0
        '
        'Hol_2_end_h
        '
        Me.Hol_2_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_2_end_h.FormattingEnabled = True
        Me.Hol_2_end_h.Location = New System.Drawing.Point(163, 11)
        Me.Hol_2_end_h.MaxLength = 2
        Me.Hol_2_end_h.Name = "Hol_2_end_h"
        Me.Hol_2_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Hol_2_end_h.TabIndex = 2
        '
        'Hol_2_start_h
        '
        Me.Hol_2_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_2_start_h.FormattingEnabled = True
        Me.Hol_2_start_h.Location = New System.Drawing.Point(4, 11)
        Me.Hol_2_start_h.MaxLength = 2
        Me.Hol_2_start_h.Name = "Hol_2_start_h"
        Me.Hol_2_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Hol_2_start_h.TabIndex = 0
        '
        'Hol_1_end_h
        '
        Me.Hol_1_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_1_end_h.FormattingEnabled = True
        Me.Hol_1_end_h.Location = New System.Drawing.Point(163, 11)
        Me.Hol_1_end_h.MaxLength = 2
        Me.Hol_1_end_h.Name = "Hol_1_end_h"
        Me.Hol_1_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Hol_1_end_h.TabIndex = 2
        '
        'Hol_1_start_h
        '
        Me.Hol_1_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_1_start_h.FormattingEnabled = True
        Me.Hol_1_start_h.Location = New System.Drawing.Point(4, 11)
        Me.Hol_1_start_h.MaxLength = 2
        Me.Hol_1_start_h.Name = "Hol_1_start_h"
        Me.Hol_1_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Hol_1_start_h.TabIndex = 0
        '
        'Mon_1_start_h
        '
        Me.Mon_1_start_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_1_start_h.FormattingEnabled = True
        Me.Mon_1_start_h.Location = New System.Drawing.Point(4, 7)
        Me.Mon_1_start_h.MaxLength = 2
        Me.Mon_1_start_h.Name = "Mon_1_start_h"
        Me.Mon_1_start_h.Size = New System.Drawing.Size(50, 20)
        Me.Mon_1_start_h.TabIndex = 0
        '
        'Mon_1_end_h
        '
        Me.Mon_1_end_h.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_1_end_h.FormattingEnabled = True
        Me.Mon_1_end_h.Location = New System.Drawing.Point(163, 7)
        Me.Mon_1_end_h.MaxLength = 2
        Me.Mon_1_end_h.Name = "Mon_1_end_h"
        Me.Mon_1_end_h.Size = New System.Drawing.Size(50, 20)
        Me.Mon_1_end_h.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Thursday"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Wednesday"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Tuesday"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Monday"
        '
        'Hol_1_start_m
        '
        Me.Hol_1_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_1_start_m.FormattingEnabled = True
        Me.Hol_1_start_m.Location = New System.Drawing.Point(76, 11)
        Me.Hol_1_start_m.MaxLength = 2
        Me.Hol_1_start_m.Name = "Hol_1_start_m"
        Me.Hol_1_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Hol_1_start_m.TabIndex = 1
        '
        'Mon_1_start_m
        '
        Me.Mon_1_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_1_start_m.FormattingEnabled = True
        Me.Mon_1_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Mon_1_start_m.MaxLength = 2
        Me.Mon_1_start_m.Name = "Mon_1_start_m"
        Me.Mon_1_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Mon_1_start_m.TabIndex = 1
        '
        'Sun_1_start_m
        '
        Me.Sun_1_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_1_start_m.FormattingEnabled = True
        Me.Sun_1_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Sun_1_start_m.MaxLength = 2
        Me.Sun_1_start_m.Name = "Sun_1_start_m"
        Me.Sun_1_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Sun_1_start_m.TabIndex = 1
        '
        'Sat_1_start_m
        '
        Me.Sat_1_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_1_start_m.FormattingEnabled = True
        Me.Sat_1_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Sat_1_start_m.MaxLength = 2
        Me.Sat_1_start_m.Name = "Sat_1_start_m"
        Me.Sat_1_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Sat_1_start_m.TabIndex = 1
        '
        'Fri_1_start_m
        '
        Me.Fri_1_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_1_start_m.FormattingEnabled = True
        Me.Fri_1_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Fri_1_start_m.MaxLength = 2
        Me.Fri_1_start_m.Name = "Fri_1_start_m"
        Me.Fri_1_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Fri_1_start_m.TabIndex = 1
        '
        'Thur_1_start_m
        '
        Me.Thur_1_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_1_start_m.FormattingEnabled = True
        Me.Thur_1_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Thur_1_start_m.MaxLength = 2
        Me.Thur_1_start_m.Name = "Thur_1_start_m"
        Me.Thur_1_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Thur_1_start_m.TabIndex = 1
        '
        'Wed_1_start_m
        '
        Me.Wed_1_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_1_start_m.FormattingEnabled = True
        Me.Wed_1_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Wed_1_start_m.MaxLength = 2
        Me.Wed_1_start_m.Name = "Wed_1_start_m"
        Me.Wed_1_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Wed_1_start_m.TabIndex = 1
        '
        'Tues_1_start_m
        '
        Me.Tues_1_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_1_start_m.FormattingEnabled = True
        Me.Tues_1_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Tues_1_start_m.MaxLength = 2
        Me.Tues_1_start_m.Name = "Tues_1_start_m"
        Me.Tues_1_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Tues_1_start_m.TabIndex = 1
        '
        'Hol_1_end_m
        '
        Me.Hol_1_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_1_end_m.FormattingEnabled = True
        Me.Hol_1_end_m.Location = New System.Drawing.Point(237, 11)
        Me.Hol_1_end_m.MaxLength = 2
        Me.Hol_1_end_m.Name = "Hol_1_end_m"
        Me.Hol_1_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Hol_1_end_m.TabIndex = 3
        '
        'Mon_1_end_m
        '
        Me.Mon_1_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_1_end_m.FormattingEnabled = True
        Me.Mon_1_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Mon_1_end_m.MaxLength = 2
        Me.Mon_1_end_m.Name = "Mon_1_end_m"
        Me.Mon_1_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Mon_1_end_m.TabIndex = 3
        '
        'Sun_1_end_m
        '
        Me.Sun_1_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_1_end_m.FormattingEnabled = True
        Me.Sun_1_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Sun_1_end_m.MaxLength = 2
        Me.Sun_1_end_m.Name = "Sun_1_end_m"
        Me.Sun_1_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Sun_1_end_m.TabIndex = 3
        '
        'Sat_1_end_m
        '
        Me.Sat_1_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_1_end_m.FormattingEnabled = True
        Me.Sat_1_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Sat_1_end_m.MaxLength = 2
        Me.Sat_1_end_m.Name = "Sat_1_end_m"
        Me.Sat_1_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Sat_1_end_m.TabIndex = 3
        '
        'Fri_1_end_m
        '
        Me.Fri_1_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_1_end_m.FormattingEnabled = True
        Me.Fri_1_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Fri_1_end_m.MaxLength = 2
        Me.Fri_1_end_m.Name = "Fri_1_end_m"
        Me.Fri_1_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Fri_1_end_m.TabIndex = 3
        '
        'Thur_1_end_m
        '
        Me.Thur_1_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_1_end_m.FormattingEnabled = True
        Me.Thur_1_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Thur_1_end_m.MaxLength = 2
        Me.Thur_1_end_m.Name = "Thur_1_end_m"
        Me.Thur_1_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Thur_1_end_m.TabIndex = 3
        '
        'Wed_1_end_m
        '
        Me.Wed_1_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_1_end_m.FormattingEnabled = True
        Me.Wed_1_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Wed_1_end_m.MaxLength = 2
        Me.Wed_1_end_m.Name = "Wed_1_end_m"
        Me.Wed_1_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Wed_1_end_m.TabIndex = 3
        '
        'Tues_1_end_m
        '
        Me.Tues_1_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_1_end_m.FormattingEnabled = True
        Me.Tues_1_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Tues_1_end_m.MaxLength = 2
        Me.Tues_1_end_m.Name = "Tues_1_end_m"
        Me.Tues_1_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Tues_1_end_m.TabIndex = 3
        '
        'Hol_2_start_m
        '
        Me.Hol_2_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_2_start_m.FormattingEnabled = True
        Me.Hol_2_start_m.Location = New System.Drawing.Point(76, 11)
        Me.Hol_2_start_m.MaxLength = 2
        Me.Hol_2_start_m.Name = "Hol_2_start_m"
        Me.Hol_2_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Hol_2_start_m.TabIndex = 1
        '
        'Mon_2_start_m
        '
        Me.Mon_2_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_2_start_m.FormattingEnabled = True
        Me.Mon_2_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Mon_2_start_m.MaxLength = 2
        Me.Mon_2_start_m.Name = "Mon_2_start_m"
        Me.Mon_2_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Mon_2_start_m.TabIndex = 1
        '
        'Sun_2_start_m
        '
        Me.Sun_2_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_2_start_m.FormattingEnabled = True
        Me.Sun_2_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Sun_2_start_m.MaxLength = 2
        Me.Sun_2_start_m.Name = "Sun_2_start_m"
        Me.Sun_2_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Sun_2_start_m.TabIndex = 1
        '
        'Sat_2_start_m
        '
        Me.Sat_2_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_2_start_m.FormattingEnabled = True
        Me.Sat_2_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Sat_2_start_m.MaxLength = 2
        Me.Sat_2_start_m.Name = "Sat_2_start_m"
        Me.Sat_2_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Sat_2_start_m.TabIndex = 1
        '
        'Fri_2_start_m
        '
        Me.Fri_2_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_2_start_m.FormattingEnabled = True
        Me.Fri_2_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Fri_2_start_m.MaxLength = 2
        Me.Fri_2_start_m.Name = "Fri_2_start_m"
        Me.Fri_2_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Fri_2_start_m.TabIndex = 1
        '
        'Thur_2_start_m
        '
        Me.Thur_2_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_2_start_m.FormattingEnabled = True
        Me.Thur_2_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Thur_2_start_m.MaxLength = 2
        Me.Thur_2_start_m.Name = "Thur_2_start_m"
        Me.Thur_2_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Thur_2_start_m.TabIndex = 1
        '
        'Wed_2_start_m
        '
        Me.Wed_2_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_2_start_m.FormattingEnabled = True
        Me.Wed_2_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Wed_2_start_m.MaxLength = 2
        Me.Wed_2_start_m.Name = "Wed_2_start_m"
        Me.Wed_2_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Wed_2_start_m.TabIndex = 1
        '
        'Tues_2_start_m
        '
        Me.Tues_2_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_2_start_m.FormattingEnabled = True
        Me.Tues_2_start_m.Location = New System.Drawing.Point(76, 7)
        Me.Tues_2_start_m.MaxLength = 2
        Me.Tues_2_start_m.Name = "Tues_2_start_m"
        Me.Tues_2_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Tues_2_start_m.TabIndex = 1
        '
        'Hol_2_end_m
        '
        Me.Hol_2_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_2_end_m.FormattingEnabled = True
        Me.Hol_2_end_m.Location = New System.Drawing.Point(237, 11)
        Me.Hol_2_end_m.MaxLength = 2
        Me.Hol_2_end_m.Name = "Hol_2_end_m"
        Me.Hol_2_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Hol_2_end_m.TabIndex = 3
        '
        'Mon_2_end_m
        '
        Me.Mon_2_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_2_end_m.FormattingEnabled = True
        Me.Mon_2_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Mon_2_end_m.MaxLength = 2
        Me.Mon_2_end_m.Name = "Mon_2_end_m"
        Me.Mon_2_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Mon_2_end_m.TabIndex = 3
        '
        'Sun_2_end_m
        '
        Me.Sun_2_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_2_end_m.FormattingEnabled = True
        Me.Sun_2_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Sun_2_end_m.MaxLength = 2
        Me.Sun_2_end_m.Name = "Sun_2_end_m"
        Me.Sun_2_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Sun_2_end_m.TabIndex = 3
        '
        'Sat_2_end_m
        '
        Me.Sat_2_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_2_end_m.FormattingEnabled = True
        Me.Sat_2_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Sat_2_end_m.MaxLength = 2
        Me.Sat_2_end_m.Name = "Sat_2_end_m"
        Me.Sat_2_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Sat_2_end_m.TabIndex = 3
        '
        'Fri_2_end_m
        '
        Me.Fri_2_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_2_end_m.FormattingEnabled = True
        Me.Fri_2_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Fri_2_end_m.MaxLength = 2
        Me.Fri_2_end_m.Name = "Fri_2_end_m"
        Me.Fri_2_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Fri_2_end_m.TabIndex = 3
        '
        'Thur_2_end_m
        '
        Me.Thur_2_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_2_end_m.FormattingEnabled = True
        Me.Thur_2_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Thur_2_end_m.MaxLength = 2
        Me.Thur_2_end_m.Name = "Thur_2_end_m"
        Me.Thur_2_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Thur_2_end_m.TabIndex = 3
        '
        'Wed_2_end_m
        '
        Me.Wed_2_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_2_end_m.FormattingEnabled = True
        Me.Wed_2_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Wed_2_end_m.MaxLength = 2
        Me.Wed_2_end_m.Name = "Wed_2_end_m"
        Me.Wed_2_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Wed_2_end_m.TabIndex = 3
        '
        'Tues_2_end_m
        '
        Me.Tues_2_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_2_end_m.FormattingEnabled = True
        Me.Tues_2_end_m.Location = New System.Drawing.Point(237, 7)
        Me.Tues_2_end_m.MaxLength = 2
        Me.Tues_2_end_m.Name = "Tues_2_end_m"
        Me.Tues_2_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Tues_2_end_m.TabIndex = 3
        '
        'Hol_3_start_m
        '
        Me.Hol_3_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_3_start_m.FormattingEnabled = True
        Me.Hol_3_start_m.Location = New System.Drawing.Point(77, 11)
        Me.Hol_3_start_m.MaxLength = 2
        Me.Hol_3_start_m.Name = "Hol_3_start_m"
        Me.Hol_3_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Hol_3_start_m.TabIndex = 1
        '
        'Mon_3_start_m
        '
        Me.Mon_3_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_3_start_m.FormattingEnabled = True
        Me.Mon_3_start_m.Location = New System.Drawing.Point(77, 7)
        Me.Mon_3_start_m.MaxLength = 2
        Me.Mon_3_start_m.Name = "Mon_3_start_m"
        Me.Mon_3_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Mon_3_start_m.TabIndex = 1
        '
        'Sun_3_start_m
        '
        Me.Sun_3_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_3_start_m.FormattingEnabled = True
        Me.Sun_3_start_m.Location = New System.Drawing.Point(77, 7)
        Me.Sun_3_start_m.MaxLength = 2
        Me.Sun_3_start_m.Name = "Sun_3_start_m"
        Me.Sun_3_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Sun_3_start_m.TabIndex = 1
        '
        'Sat_3_start_m
        '
        Me.Sat_3_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_3_start_m.FormattingEnabled = True
        Me.Sat_3_start_m.Location = New System.Drawing.Point(77, 7)
        Me.Sat_3_start_m.MaxLength = 2
        Me.Sat_3_start_m.Name = "Sat_3_start_m"
        Me.Sat_3_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Sat_3_start_m.TabIndex = 1
        '
        'Fri_3_start_m
        '
        Me.Fri_3_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_3_start_m.FormattingEnabled = True
        Me.Fri_3_start_m.Location = New System.Drawing.Point(77, 7)
        Me.Fri_3_start_m.MaxLength = 2
        Me.Fri_3_start_m.Name = "Fri_3_start_m"
        Me.Fri_3_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Fri_3_start_m.TabIndex = 1
        '
        'Thur_3_start_m
        '
        Me.Thur_3_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_3_start_m.FormattingEnabled = True
        Me.Thur_3_start_m.Location = New System.Drawing.Point(77, 7)
        Me.Thur_3_start_m.MaxLength = 2
        Me.Thur_3_start_m.Name = "Thur_3_start_m"
        Me.Thur_3_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Thur_3_start_m.TabIndex = 1
        '
        'Wed_3_start_m
        '
        Me.Wed_3_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_3_start_m.FormattingEnabled = True
        Me.Wed_3_start_m.Location = New System.Drawing.Point(77, 7)
        Me.Wed_3_start_m.MaxLength = 2
        Me.Wed_3_start_m.Name = "Wed_3_start_m"
        Me.Wed_3_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Wed_3_start_m.TabIndex = 1
        '
        'Tues_3_start_m
        '
        Me.Tues_3_start_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_3_start_m.FormattingEnabled = True
        Me.Tues_3_start_m.Location = New System.Drawing.Point(77, 7)
        Me.Tues_3_start_m.MaxLength = 2
        Me.Tues_3_start_m.Name = "Tues_3_start_m"
        Me.Tues_3_start_m.Size = New System.Drawing.Size(50, 20)
        Me.Tues_3_start_m.TabIndex = 1
        '
        'Hol_3_end_m
        '
        Me.Hol_3_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Hol_3_end_m.FormattingEnabled = True
        Me.Hol_3_end_m.Location = New System.Drawing.Point(240, 11)
        Me.Hol_3_end_m.MaxLength = 2
        Me.Hol_3_end_m.Name = "Hol_3_end_m"
        Me.Hol_3_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Hol_3_end_m.TabIndex = 3
        '
        'Mon_3_end_m
        '
        Me.Mon_3_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Mon_3_end_m.FormattingEnabled = True
        Me.Mon_3_end_m.Location = New System.Drawing.Point(240, 7)
        Me.Mon_3_end_m.MaxLength = 2
        Me.Mon_3_end_m.Name = "Mon_3_end_m"
        Me.Mon_3_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Mon_3_end_m.TabIndex = 3
        '
        'Sun_3_end_m
        '
        Me.Sun_3_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sun_3_end_m.FormattingEnabled = True
        Me.Sun_3_end_m.Location = New System.Drawing.Point(240, 7)
        Me.Sun_3_end_m.MaxLength = 2
        Me.Sun_3_end_m.Name = "Sun_3_end_m"
        Me.Sun_3_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Sun_3_end_m.TabIndex = 3
        '
        'Sat_3_end_m
        '
        Me.Sat_3_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Sat_3_end_m.FormattingEnabled = True
        Me.Sat_3_end_m.Location = New System.Drawing.Point(240, 7)
        Me.Sat_3_end_m.MaxLength = 2
        Me.Sat_3_end_m.Name = "Sat_3_end_m"
        Me.Sat_3_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Sat_3_end_m.TabIndex = 3
        '
        'Fri_3_end_m
        '
        Me.Fri_3_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Fri_3_end_m.FormattingEnabled = True
        Me.Fri_3_end_m.Location = New System.Drawing.Point(240, 7)
        Me.Fri_3_end_m.MaxLength = 2
        Me.Fri_3_end_m.Name = "Fri_3_end_m"
        Me.Fri_3_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Fri_3_end_m.TabIndex = 3
        '
        'Thur_3_end_m
        '
        Me.Thur_3_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Thur_3_end_m.FormattingEnabled = True
        Me.Thur_3_end_m.Location = New System.Drawing.Point(240, 7)
        Me.Thur_3_end_m.MaxLength = 2
        Me.Thur_3_end_m.Name = "Thur_3_end_m"
        Me.Thur_3_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Thur_3_end_m.TabIndex = 3
        '
        'Wed_3_end_m
        '
        Me.Wed_3_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Wed_3_end_m.FormattingEnabled = True
        Me.Wed_3_end_m.Location = New System.Drawing.Point(240, 7)
        Me.Wed_3_end_m.MaxLength = 2
        Me.Wed_3_end_m.Name = "Wed_3_end_m"
        Me.Wed_3_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Wed_3_end_m.TabIndex = 3
        '
        'Tues_3_end_m
        '
        Me.Tues_3_end_m.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Tues_3_end_m.FormattingEnabled = True
        Me.Tues_3_end_m.Location = New System.Drawing.Point(240, 7)
        Me.Tues_3_end_m.MaxLength = 2
        Me.Tues_3_end_m.Name = "Tues_3_end_m"
        Me.Tues_3_end_m.Size = New System.Drawing.Size(50, 20)
        Me.Tues_3_end_m.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 303.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel26, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel25, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel24, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel23, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel22, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel21, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel20, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel19, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel18, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel17, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel16, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel15, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel14, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel13, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel12, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel11, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel9, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel8, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel7, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(27, 89)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1018, 355)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.ColumnCount = 7
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.Label58, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Hol_3_start_h, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Hol_3_end_m, 6, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Hol_3_start_m, 2, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Hol_3_end_h, 4, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Label59, 5, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Label83, 3, 0)
        Me.TableLayoutPanel26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(715, 307)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(297, 42)
        Me.TableLayoutPanel26.TabIndex = 34
        '
        'Label58
        '
        Me.Label58.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(62, 15)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(8, 12)
        Me.Label58.TabIndex = 109
        Me.Label58.Text = ":"
        '
        'Label59
        '
        Me.Label59.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(223, 15)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(8, 12)
        Me.Label59.TabIndex = 110
        Me.Label59.Text = ":"
        '
        'Label83
        '
        Me.Label83.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(141, 15)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(11, 12)
        Me.Label83.TabIndex = 111
        Me.Label83.Text = "~"
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.ColumnCount = 7
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.Label36, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Hol_2_start_h, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Hol_2_start_m, 2, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Hol_2_end_h, 4, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Hol_2_end_m, 6, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Label37, 5, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Label68, 3, 0)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(412, 307)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.RowCount = 1
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(294, 42)
        Me.TableLayoutPanel25.TabIndex = 33
        '
        'Label36
        '
        Me.Label36.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(61, 15)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(8, 12)
        Me.Label36.TabIndex = 109
        Me.Label36.Text = ":"
        '
        'Label37
        '
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(220, 15)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(8, 12)
        Me.Label37.TabIndex = 110
        Me.Label37.Text = ":"
        '
        'Label68
        '
        Me.Label68.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(139, 15)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(11, 12)
        Me.Label68.TabIndex = 111
        Me.Label68.Text = "~"
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.ColumnCount = 7
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.Label34, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Hol_1_start_h, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Hol_1_start_m, 2, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Hol_1_end_h, 4, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Hol_1_end_m, 6, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Label35, 5, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Label67, 3, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(109, 307)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(294, 42)
        Me.TableLayoutPanel24.TabIndex = 32
        '
        'Label34
        '
        Me.Label34.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(61, 15)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(8, 12)
        Me.Label34.TabIndex = 109
        Me.Label34.Text = ":"
        '
        'Label35
        '
        Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(220, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(8, 12)
        Me.Label35.TabIndex = 110
        Me.Label35.Text = ":"
        '
        'Label67
        '
        Me.Label67.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(139, 15)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(11, 12)
        Me.Label67.TabIndex = 111
        Me.Label67.Text = "~"
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.ColumnCount = 7
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.Label56, 0, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Sun_3_start_h, 0, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Sun_3_start_m, 2, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Sun_3_end_m, 6, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Sun_3_end_h, 4, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Label57, 5, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Label82, 3, 0)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(715, 264)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.RowCount = 1
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(297, 34)
        Me.TableLayoutPanel23.TabIndex = 31
        '
        'Label56
        '
        Me.Label56.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(62, 11)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(8, 12)
        Me.Label56.TabIndex = 109
        Me.Label56.Text = ":"
        '
        'Label57
        '
        Me.Label57.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(223, 11)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(8, 12)
        Me.Label57.TabIndex = 110
        Me.Label57.Text = ":"
        '
        'Label82
        '
        Me.Label82.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(141, 11)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(11, 12)
        Me.Label82.TabIndex = 111
        Me.Label82.Text = "~"
        '
        'TableLayoutPanel22
        '
        Me.TableLayoutPanel22.ColumnCount = 7
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.Label38, 0, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Sun_2_start_h, 0, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Sun_2_start_m, 2, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Sun_2_end_h, 4, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Sun_2_end_m, 6, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Label39, 5, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Label69, 3, 0)
        Me.TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(412, 264)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel22.RowCount = 1
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel22.TabIndex = 30
        '
        'Label38
        '
        Me.Label38.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(61, 11)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(8, 12)
        Me.Label38.TabIndex = 109
        Me.Label38.Text = ":"
        '
        'Label39
        '
        Me.Label39.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(220, 11)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(8, 12)
        Me.Label39.TabIndex = 110
        Me.Label39.Text = ":"
        '
        'Label69
        '
        Me.Label69.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(139, 11)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(11, 12)
        Me.Label69.TabIndex = 111
        Me.Label69.Text = "~"
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.ColumnCount = 7
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.Label32, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.Sun_1_start_h, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.Sun_1_start_m, 2, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.Sun_1_end_h, 4, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.Sun_1_end_m, 6, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.Label33, 5, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.Label66, 3, 0)
        Me.TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(109, 264)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.RowCount = 1
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel21.TabIndex = 29
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(61, 11)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(8, 12)
        Me.Label32.TabIndex = 109
        Me.Label32.Text = ":"
        '
        'Label33
        '
        Me.Label33.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(220, 11)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(8, 12)
        Me.Label33.TabIndex = 110
        Me.Label33.Text = ":"
        '
        'Label66
        '
        Me.Label66.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(139, 11)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(11, 12)
        Me.Label66.TabIndex = 111
        Me.Label66.Text = "~"
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.ColumnCount = 7
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.Label54, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Sat_3_start_h, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Sat_3_start_m, 2, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Sat_3_end_h, 4, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Sat_3_end_m, 6, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Label55, 5, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Label81, 3, 0)
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(715, 221)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 1
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(297, 34)
        Me.TableLayoutPanel20.TabIndex = 28
        '
        'Label54
        '
        Me.Label54.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(62, 11)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(8, 12)
        Me.Label54.TabIndex = 109
        Me.Label54.Text = ":"
        '
        'Label55
        '
        Me.Label55.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(223, 11)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(8, 12)
        Me.Label55.TabIndex = 110
        Me.Label55.Text = ":"
        '
        'Label81
        '
        Me.Label81.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(141, 11)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(11, 12)
        Me.Label81.TabIndex = 111
        Me.Label81.Text = "~"
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.ColumnCount = 7
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.Label40, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Sat_2_start_h, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Sat_2_start_m, 2, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Sat_2_end_h, 4, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Sat_2_end_m, 6, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Label41, 5, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Label70, 3, 0)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(412, 221)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel19.TabIndex = 27
        '
        'Label40
        '
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(61, 11)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(8, 12)
        Me.Label40.TabIndex = 109
        Me.Label40.Text = ":"
        '
        'Label41
        '
        Me.Label41.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(220, 11)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(8, 12)
        Me.Label41.TabIndex = 110
        Me.Label41.Text = ":"
        '
        'Label70
        '
        Me.Label70.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(139, 11)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(11, 12)
        Me.Label70.TabIndex = 111
        Me.Label70.Text = "~"
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.ColumnCount = 7
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.Label30, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Sat_1_start_h, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Sat_1_start_m, 2, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Sat_1_end_h, 4, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Sat_1_end_m, 6, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Label31, 5, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Label65, 3, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(109, 221)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel18.TabIndex = 26
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(61, 11)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(8, 12)
        Me.Label30.TabIndex = 109
        Me.Label30.Text = ":"
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(220, 11)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(8, 12)
        Me.Label31.TabIndex = 110
        Me.Label31.Text = ":"
        '
        'Label65
        '
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(139, 11)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(11, 12)
        Me.Label65.TabIndex = 111
        Me.Label65.Text = "~"
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 7
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.Label52, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.Fri_3_start_h, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.Fri_3_start_m, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.Fri_3_end_h, 4, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.Fri_3_end_m, 6, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.Label53, 5, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.Label80, 3, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(715, 178)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(297, 34)
        Me.TableLayoutPanel17.TabIndex = 25
        '
        'Label52
        '
        Me.Label52.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(62, 11)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(8, 12)
        Me.Label52.TabIndex = 109
        Me.Label52.Text = ":"
        '
        'Label53
        '
        Me.Label53.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(223, 11)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(8, 12)
        Me.Label53.TabIndex = 110
        Me.Label53.Text = ":"
        '
        'Label80
        '
        Me.Label80.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(141, 11)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(11, 12)
        Me.Label80.TabIndex = 111
        Me.Label80.Text = "~"
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 7
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Label42, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Fri_2_start_h, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Fri_2_start_m, 2, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Fri_2_end_h, 4, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Fri_2_end_m, 6, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label43, 5, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label71, 3, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(412, 178)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel16.TabIndex = 24
        '
        'Label42
        '
        Me.Label42.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(61, 11)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(8, 12)
        Me.Label42.TabIndex = 109
        Me.Label42.Text = ":"
        '
        'Label43
        '
        Me.Label43.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(220, 11)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(8, 12)
        Me.Label43.TabIndex = 110
        Me.Label43.Text = ":"
        '
        'Label71
        '
        Me.Label71.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(139, 11)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(11, 12)
        Me.Label71.TabIndex = 111
        Me.Label71.Text = "~"
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 7
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.Label28, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Fri_1_start_h, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Fri_1_start_m, 2, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Fri_1_end_h, 4, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Fri_1_end_m, 6, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Label29, 5, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Label64, 3, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(109, 178)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel15.TabIndex = 23
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(61, 11)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(8, 12)
        Me.Label28.TabIndex = 109
        Me.Label28.Text = ":"
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(220, 11)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(8, 12)
        Me.Label29.TabIndex = 110
        Me.Label29.Text = ":"
        '
        'Label64
        '
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(139, 11)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(11, 12)
        Me.Label64.TabIndex = 111
        Me.Label64.Text = "~"
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 7
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.Label50, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Thur_3_start_h, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Thur_3_start_m, 2, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Thur_3_end_h, 4, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Thur_3_end_m, 6, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Label51, 5, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Label79, 3, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(715, 135)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(297, 34)
        Me.TableLayoutPanel14.TabIndex = 22
        '
        'Label50
        '
        Me.Label50.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(62, 11)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(8, 12)
        Me.Label50.TabIndex = 109
        Me.Label50.Text = ":"
        '
        'Label51
        '
        Me.Label51.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(223, 11)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(8, 12)
        Me.Label51.TabIndex = 110
        Me.Label51.Text = ":"
        '
        'Label79
        '
        Me.Label79.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(141, 11)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(11, 12)
        Me.Label79.TabIndex = 111
        Me.Label79.Text = "~"
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 7
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Label44, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Thur_2_start_h, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Thur_2_start_m, 2, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Thur_2_end_h, 4, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Thur_2_end_m, 6, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Label45, 5, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Label72, 3, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(412, 135)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel13.TabIndex = 21
        '
        'Label44
        '
        Me.Label44.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(61, 11)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(8, 12)
        Me.Label44.TabIndex = 109
        Me.Label44.Text = ":"
        '
        'Label45
        '
        Me.Label45.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(220, 11)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(8, 12)
        Me.Label45.TabIndex = 110
        Me.Label45.Text = ":"
        '
        'Label72
        '
        Me.Label72.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(139, 11)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(11, 12)
        Me.Label72.TabIndex = 111
        Me.Label72.Text = "~"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 7
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Thur_1_start_h, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Thur_1_start_m, 2, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Thur_1_end_h, 4, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Thur_1_end_m, 6, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Label27, 5, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Label63, 3, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(109, 135)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel12.TabIndex = 20
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(61, 11)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(8, 12)
        Me.Label26.TabIndex = 109
        Me.Label26.Text = ":"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(220, 11)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(8, 12)
        Me.Label27.TabIndex = 110
        Me.Label27.Text = ":"
        '
        'Label63
        '
        Me.Label63.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(139, 11)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(11, 12)
        Me.Label63.TabIndex = 111
        Me.Label63.Text = "~"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 7
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label48, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Wed_3_start_h, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Wed_3_start_m, 2, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Wed_3_end_h, 4, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Wed_3_end_m, 6, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label49, 5, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label78, 3, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(715, 92)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(297, 34)
        Me.TableLayoutPanel11.TabIndex = 19
        '
        'Label48
        '
        Me.Label48.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(62, 11)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(8, 12)
        Me.Label48.TabIndex = 109
        Me.Label48.Text = ":"
        '
        'Label49
        '
        Me.Label49.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(223, 11)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(8, 12)
        Me.Label49.TabIndex = 110
        Me.Label49.Text = ":"
        '
        'Label78
        '
        Me.Label78.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(141, 11)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(11, 12)
        Me.Label78.TabIndex = 111
        Me.Label78.Text = "~"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 7
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Label46, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Wed_2_start_h, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Wed_2_start_m, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Wed_2_end_h, 4, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Wed_2_end_m, 6, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Label47, 5, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Label73, 3, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(412, 92)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel9.TabIndex = 18
        '
        'Label46
        '
        Me.Label46.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(61, 11)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(8, 12)
        Me.Label46.TabIndex = 109
        Me.Label46.Text = ":"
        '
        'Label47
        '
        Me.Label47.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(220, 11)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(8, 12)
        Me.Label47.TabIndex = 110
        Me.Label47.Text = ":"
        '
        'Label73
        '
        Me.Label73.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(139, 11)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(11, 12)
        Me.Label73.TabIndex = 111
        Me.Label73.Text = "~"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 7
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label24, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Wed_1_start_h, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Wed_1_start_m, 2, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Wed_1_end_h, 4, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Wed_1_end_m, 6, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label25, 5, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label62, 3, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(109, 92)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel8.TabIndex = 17
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(61, 11)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(8, 12)
        Me.Label24.TabIndex = 109
        Me.Label24.Text = ":"
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(220, 11)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(8, 12)
        Me.Label25.TabIndex = 110
        Me.Label25.Text = ":"
        '
        'Label62
        '
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(139, 11)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(11, 12)
        Me.Label62.TabIndex = 111
        Me.Label62.Text = "~"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 7
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label22, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Tues_3_start_h, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Tues_3_start_m, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Tues_3_end_h, 4, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Tues_3_end_m, 6, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label23, 5, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label77, 3, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(715, 49)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(297, 34)
        Me.TableLayoutPanel7.TabIndex = 16
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(62, 11)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(8, 12)
        Me.Label22.TabIndex = 109
        Me.Label22.Text = ":"
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(223, 11)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(8, 12)
        Me.Label23.TabIndex = 110
        Me.Label23.Text = ":"
        '
        'Label77
        '
        Me.Label77.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(141, 11)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(11, 12)
        Me.Label77.TabIndex = 111
        Me.Label77.Text = "~"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 7
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Tues_2_start_h, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Tues_2_start_m, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Tues_2_end_h, 4, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Tues_2_end_m, 6, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label21, 5, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label74, 3, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(412, 49)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel6.TabIndex = 15
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(61, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(8, 12)
        Me.Label20.TabIndex = 109
        Me.Label20.Text = ":"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(220, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(8, 12)
        Me.Label21.TabIndex = 110
        Me.Label21.Text = ":"
        '
        'Label74
        '
        Me.Label74.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(139, 11)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(11, 12)
        Me.Label74.TabIndex = 111
        Me.Label74.Text = "~"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 7
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Tues_1_start_h, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Tues_1_start_m, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Tues_1_end_h, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Tues_1_end_m, 6, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label19, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label61, 3, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(109, 49)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel5.TabIndex = 14
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(61, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(8, 12)
        Me.Label18.TabIndex = 109
        Me.Label18.Text = ":"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(220, 11)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(8, 12)
        Me.Label19.TabIndex = 110
        Me.Label19.Text = ":"
        '
        'Label61
        '
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(139, 11)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(11, 12)
        Me.Label61.TabIndex = 111
        Me.Label61.Text = "~"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 7
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Mon_3_start_h, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Mon_3_start_m, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Mon_3_end_m, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Mon_3_end_h, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label17, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label76, 3, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(715, 6)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(297, 34)
        Me.TableLayoutPanel4.TabIndex = 13
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(62, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(8, 12)
        Me.Label16.TabIndex = 109
        Me.Label16.Text = ":"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(223, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(8, 12)
        Me.Label17.TabIndex = 110
        Me.Label17.Text = ":"
        '
        'Label76
        '
        Me.Label76.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(141, 11)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(11, 12)
        Me.Label76.TabIndex = 111
        Me.Label76.Text = "~"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label60, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Mon_1_start_h, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Mon_1_start_m, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Mon_1_end_h, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Mon_1_end_m, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 5, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(109, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'Label60
        '
        Me.Label60.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(139, 11)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(11, 12)
        Me.Label60.TabIndex = 2
        Me.Label60.Text = "~"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(61, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(8, 12)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = ":"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(220, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(8, 12)
        Me.Label13.TabIndex = 110
        Me.Label13.Text = ":"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 7
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Mon_2_start_h, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Mon_2_start_m, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Mon_2_end_h, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Mon_2_end_m, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label15, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label75, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(412, 6)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel3.TabIndex = 12
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(61, 11)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(8, 12)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = ":"
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(220, 11)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(8, 12)
        Me.Label15.TabIndex = 110
        Me.Label15.Text = ":"
        '
        'Label75
        '
        Me.Label75.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(139, 11)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(11, 12)
        Me.Label75.TabIndex = 111
        Me.Label75.Text = "~"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 7
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'Set_Time
        '
        Me.Set_Time.Location = New System.Drawing.Point(443, 460)
        Me.Set_Time.Name = "Set_Time"
        Me.Set_Time.Size = New System.Drawing.Size(75, 23)
        Me.Set_Time.TabIndex = 1
        Me.Set_Time.Text = "Set"
        Me.Set_Time.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(602, 460)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 109
        Me.Cancel.Text = "Exit"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'Set_All_1
        '
        Me.Set_All_1.Location = New System.Drawing.Point(140, 60)
        Me.Set_All_1.Name = "Set_All_1"
        Me.Set_All_1.Size = New System.Drawing.Size(75, 23)
        Me.Set_All_1.TabIndex = 110
        Me.Set_All_1.Text = "SET"
        Me.Set_All_1.UseVisualStyleBackColor = True
        '
        'Set_All_2
        '
        Me.Set_All_2.Location = New System.Drawing.Point(443, 60)
        Me.Set_All_2.Name = "Set_All_2"
        Me.Set_All_2.Size = New System.Drawing.Size(75, 23)
        Me.Set_All_2.TabIndex = 111
        Me.Set_All_2.Text = "SET"
        Me.Set_All_2.UseVisualStyleBackColor = True
        '
        'Set_All_3
        '
        Me.Set_All_3.Location = New System.Drawing.Point(748, 60)
        Me.Set_All_3.Name = "Set_All_3"
        Me.Set_All_3.Size = New System.Drawing.Size(75, 23)
        Me.Set_All_3.TabIndex = 112
        Me.Set_All_3.Text = "SET"
        Me.Set_All_3.UseVisualStyleBackColor = True
        '
        'Set_TimeZone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1064, 498)
        Me.Controls.Add(Me.Set_All_3)
        Me.Controls.Add(Me.Set_All_2)
        Me.Controls.Add(Me.Set_All_1)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Set_Time)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Set_TimeZone"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel25.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel24.PerformLayout()
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel23.PerformLayout()
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
