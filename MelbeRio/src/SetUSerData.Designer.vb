<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetUSerData
    Inherits SubForm

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtModifyId = New System.Windows.Forms.TextBox
        Me.txtIdentifier = New System.Windows.Forms.TextBox
        Me.Group = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.End_Min = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.End_Hour = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Start_Min = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Start_Hour = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Radio_Status2 = New System.Windows.Forms.RadioButton
        Me.Radio_Status1 = New System.Windows.Forms.RadioButton
        Me.Label17 = New System.Windows.Forms.Label
        Me.Password2 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Password1 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Work_Mode = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Last_Name = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.First_name = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Employee_id = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Dep = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Des = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Card_End = New System.Windows.Forms.DateTimePicker
        Me.Card_Start = New System.Windows.Forms.DateTimePicker
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Radio2 = New System.Windows.Forms.RadioButton
        Me.Radio1 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.UserID = New System.Windows.Forms.Label
        Me.User_Id = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.message = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.score = New System.Windows.Forms.TextBox
        Me.Finger2 = New System.Windows.Forms.Button
        Me.Finger1 = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.reader_cb = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Set_UserData = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Label30 = New System.Windows.Forms.Label
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Location = New System.Drawing.Point(12, 21)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(552, 428)
        Me.TabControl.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.txtModifyId)
        Me.TabPage1.Controls.Add(Me.txtIdentifier)
        Me.TabPage1.Controls.Add(Me.Group)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.End_Min)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.End_Hour)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.Start_Min)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Start_Hour)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Controls.Add(Me.Password2)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Password1)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Work_Mode)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Last_Name)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.First_name)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Employee_id)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Dep)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Des)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.UserID)
        Me.TabPage1.Controls.Add(Me.User_Id)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(544, 402)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "DATA"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtModifyId
        '
        Me.txtModifyId.Location = New System.Drawing.Point(234, 124)
        Me.txtModifyId.Name = "txtModifyId"
        Me.txtModifyId.Size = New System.Drawing.Size(175, 22)
        Me.txtModifyId.TabIndex = 39
        Me.txtModifyId.Visible = False
        '
        'txtIdentifier
        '
        Me.txtIdentifier.Location = New System.Drawing.Point(267, 6)
        Me.txtIdentifier.Name = "txtIdentifier"
        Me.txtIdentifier.Size = New System.Drawing.Size(140, 22)
        Me.txtIdentifier.TabIndex = 38
        '
        'Group
        '
        Me.Group.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Group.FormattingEnabled = True
        Me.Group.Location = New System.Drawing.Point(121, 250)
        Me.Group.Name = "Group"
        Me.Group.Size = New System.Drawing.Size(121, 20)
        Me.Group.TabIndex = 37
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 250)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(47, 12)
        Me.Label28.TabIndex = 36
        Me.Label28.Text = "Group："
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(492, 376)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(49, 12)
        Me.Label23.TabIndex = 35
        Me.Label23.Text = "MINUTE"
        '
        'End_Min
        '
        Me.End_Min.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.End_Min.FormattingEnabled = True
        Me.End_Min.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.End_Min.Location = New System.Drawing.Point(441, 373)
        Me.End_Min.Name = "End_Min"
        Me.End_Min.Size = New System.Drawing.Size(45, 20)
        Me.End_Min.TabIndex = 34
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(398, 376)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(37, 12)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "HOUR"
        '
        'End_Hour
        '
        Me.End_Hour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.End_Hour.FormattingEnabled = True
        Me.End_Hour.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.End_Hour.Location = New System.Drawing.Point(347, 373)
        Me.End_Hour.Name = "End_Hour"
        Me.End_Hour.Size = New System.Drawing.Size(45, 20)
        Me.End_Hour.TabIndex = 32
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(321, 376)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(20, 12)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "TO"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(266, 376)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 12)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = "MINUTE"
        '
        'Start_Min
        '
        Me.Start_Min.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Start_Min.FormattingEnabled = True
        Me.Start_Min.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.Start_Min.Location = New System.Drawing.Point(215, 373)
        Me.Start_Min.Name = "Start_Min"
        Me.Start_Min.Size = New System.Drawing.Size(45, 20)
        Me.Start_Min.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(172, 376)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 12)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "HOUR"
        '
        'Start_Hour
        '
        Me.Start_Hour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Start_Hour.FormattingEnabled = True
        Me.Start_Hour.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.Start_Hour.Location = New System.Drawing.Point(121, 373)
        Me.Start_Hour.Name = "Start_Hour"
        Me.Start_Hour.Size = New System.Drawing.Size(45, 20)
        Me.Start_Hour.TabIndex = 29
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 376)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(83, 12)
        Me.Label18.TabIndex = 28
        Me.Label18.Text = "WORK TIME："
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Radio_Status2)
        Me.Panel3.Controls.Add(Me.Radio_Status1)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Location = New System.Drawing.Point(12, 352)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(397, 21)
        Me.Panel3.TabIndex = 27
        '
        'Radio_Status2
        '
        Me.Radio_Status2.AutoSize = True
        Me.Radio_Status2.Location = New System.Drawing.Point(215, 2)
        Me.Radio_Status2.Name = "Radio_Status2"
        Me.Radio_Status2.Size = New System.Drawing.Size(69, 16)
        Me.Radio_Status2.TabIndex = 28
        Me.Radio_Status2.Text = "CANCEL"
        Me.Radio_Status2.UseVisualStyleBackColor = True
        '
        'Radio_Status1
        '
        Me.Radio_Status1.AutoSize = True
        Me.Radio_Status1.Checked = True
        Me.Radio_Status1.Location = New System.Drawing.Point(109, 3)
        Me.Radio_Status1.Name = "Radio_Status1"
        Me.Radio_Status1.Size = New System.Drawing.Size(59, 16)
        Me.Radio_Status1.TabIndex = 27
        Me.Radio_Status1.TabStop = True
        Me.Radio_Status1.Text = "START"
        Me.Radio_Status1.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(-2, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(59, 12)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "STATUS："
        '
        'Password2
        '
        Me.Password2.Location = New System.Drawing.Point(121, 328)
        Me.Password2.MaxLength = 10
        Me.Password2.Name = "Password2"
        Me.Password2.Size = New System.Drawing.Size(107, 22)
        Me.Password2.TabIndex = 25
        Me.Password2.UseSystemPasswordChar = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 331)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(87, 12)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "PASSWORD 2："
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(239, 310)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 12)
        Me.Label15.TabIndex = 23
        Me.Label15.Text = "(6~10 number)"
        '
        'Password1
        '
        Me.Password1.Location = New System.Drawing.Point(121, 300)
        Me.Password1.MaxLength = 10
        Me.Password1.Name = "Password1"
        Me.Password1.Size = New System.Drawing.Size(107, 22)
        Me.Password1.TabIndex = 22
        Me.Password1.UseSystemPasswordChar = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 303)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 12)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "PASSWORD："
        '
        'Work_Mode
        '
        Me.Work_Mode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Work_Mode.FormattingEnabled = True
        Me.Work_Mode.Items.AddRange(New Object() {"Only Finger", "Only Password", "Finger or Password", "Finger and Password", "Card", "Finger or Card"})
        Me.Work_Mode.Location = New System.Drawing.Point(121, 275)
        Me.Work_Mode.Name = "Work_Mode"
        Me.Work_Mode.Size = New System.Drawing.Size(139, 20)
        Me.Work_Mode.TabIndex = 20
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 278)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 12)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "WORK MODE："
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(239, 223)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 12)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "(Most 15 Char)"
        '
        'Last_Name
        '
        Me.Last_Name.Location = New System.Drawing.Point(121, 220)
        Me.Last_Name.MaxLength = 15
        Me.Last_Name.Name = "Last_Name"
        Me.Last_Name.Size = New System.Drawing.Size(107, 22)
        Me.Last_Name.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 223)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 12)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Last name："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(239, 191)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 12)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "(Most 15 Char)"
        '
        'First_name
        '
        Me.First_name.Location = New System.Drawing.Point(121, 188)
        Me.First_name.MaxLength = 15
        Me.First_name.Name = "First_name"
        Me.First_name.Size = New System.Drawing.Size(107, 22)
        Me.First_name.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 188)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 12)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "FIRST NAME："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(239, 166)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "(Most 15 Char)"
        '
        'Employee_id
        '
        Me.Employee_id.Location = New System.Drawing.Point(121, 156)
        Me.Employee_id.MaxLength = 15
        Me.Employee_id.Name = "Employee_id"
        Me.Employee_id.Size = New System.Drawing.Size(107, 22)
        Me.Employee_id.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "EMPLOYEE_ID："
        '
        'Dep
        '
        Me.Dep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Dep.FormattingEnabled = True
        Me.Dep.Location = New System.Drawing.Point(121, 126)
        Me.Dep.Name = "Dep"
        Me.Dep.Size = New System.Drawing.Size(107, 20)
        Me.Dep.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 12)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "DEPARTMENT："
        '
        'Des
        '
        Me.Des.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Des.FormattingEnabled = True
        Me.Des.Location = New System.Drawing.Point(121, 96)
        Me.Des.Name = "Des"
        Me.Des.Size = New System.Drawing.Size(107, 20)
        Me.Des.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "DESIGNATION："
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Card_End)
        Me.Panel2.Controls.Add(Me.Card_Start)
        Me.Panel2.Location = New System.Drawing.Point(32, 61)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(506, 28)
        Me.Panel2.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(251, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "End："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Card Start："
        '
        'Card_End
        '
        Me.Card_End.CustomFormat = "yyyy/MM/dd"
        Me.Card_End.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Card_End.Location = New System.Drawing.Point(293, 3)
        Me.Card_End.Name = "Card_End"
        Me.Card_End.Size = New System.Drawing.Size(134, 22)
        Me.Card_End.TabIndex = 1
        Me.Card_End.Value = New Date(2007, 12, 21, 0, 0, 0, 0)
        '
        'Card_Start
        '
        Me.Card_Start.CustomFormat = "yyyy/MM/dd"
        Me.Card_Start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Card_Start.Location = New System.Drawing.Point(111, 0)
        Me.Card_Start.Name = "Card_Start"
        Me.Card_Start.Size = New System.Drawing.Size(134, 22)
        Me.Card_Start.TabIndex = 0
        Me.Card_Start.Value = New Date(2007, 12, 21, 0, 0, 0, 0)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Radio2)
        Me.Panel1.Controls.Add(Me.Radio1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(6, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(271, 21)
        Me.Panel1.TabIndex = 4
        '
        'Radio2
        '
        Me.Radio2.AutoSize = True
        Me.Radio2.Location = New System.Drawing.Point(201, 3)
        Me.Radio2.Name = "Radio2"
        Me.Radio2.Size = New System.Drawing.Size(52, 16)
        Me.Radio2.TabIndex = 2
        Me.Radio2.Text = "OPEN"
        Me.Radio2.UseVisualStyleBackColor = True
        '
        'Radio1
        '
        Me.Radio1.AutoSize = True
        Me.Radio1.Checked = True
        Me.Radio1.Location = New System.Drawing.Point(115, 1)
        Me.Radio1.Name = "Radio1"
        Me.Radio1.Size = New System.Drawing.Size(59, 16)
        Me.Radio1.TabIndex = 1
        Me.Radio1.TabStop = True
        Me.Radio1.Text = "CLOSE"
        Me.Radio1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "CARD_STATUS："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(413, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "(Most 10 number)"
        '
        'UserID
        '
        Me.UserID.AutoSize = True
        Me.UserID.Location = New System.Drawing.Point(10, 16)
        Me.UserID.Name = "UserID"
        Me.UserID.Size = New System.Drawing.Size(64, 12)
        Me.UserID.TabIndex = 2
        Me.UserID.Text = "USER_ID："
        '
        'User_Id
        '
        Me.User_Id.Location = New System.Drawing.Point(121, 6)
        Me.User_Id.MaxLength = 10
        Me.User_Id.Name = "User_Id"
        Me.User_Id.Size = New System.Drawing.Size(140, 22)
        Me.User_Id.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.message)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.score)
        Me.TabPage2.Controls.Add(Me.Finger2)
        Me.TabPage2.Controls.Add(Me.Finger1)
        Me.TabPage2.Controls.Add(Me.PictureBox2)
        Me.TabPage2.Controls.Add(Me.PictureBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(544, 402)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "FINGER"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(237, 243)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(0, 12)
        Me.Label27.TabIndex = 9
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(33, 243)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(0, 12)
        Me.Label26.TabIndex = 8
        '
        'message
        '
        Me.message.Location = New System.Drawing.Point(419, 133)
        Me.message.Name = "message"
        Me.message.Size = New System.Drawing.Size(119, 22)
        Me.message.TabIndex = 7
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(417, 109)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(57, 12)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "MESSAGE"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(417, 36)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(42, 12)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "SCORE"
        '
        'score
        '
        Me.score.Location = New System.Drawing.Point(419, 60)
        Me.score.Name = "score"
        Me.score.Size = New System.Drawing.Size(119, 22)
        Me.score.TabIndex = 4
        '
        'Finger2
        '
        Me.Finger2.Location = New System.Drawing.Point(239, 258)
        Me.Finger2.Name = "Finger2"
        Me.Finger2.Size = New System.Drawing.Size(147, 23)
        Me.Finger2.TabIndex = 3
        Me.Finger2.Text = "FINGER2"
        Me.Finger2.UseVisualStyleBackColor = True
        '
        'Finger1
        '
        Me.Finger1.Location = New System.Drawing.Point(35, 258)
        Me.Finger1.Name = "Finger1"
        Me.Finger1.Size = New System.Drawing.Size(147, 23)
        Me.Finger1.TabIndex = 2
        Me.Finger1.Text = "FINGER1"
        Me.Finger1.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Location = New System.Drawing.Point(226, 27)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(170, 200)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(23, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(170, 200)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.reader_cb)
        Me.TabPage3.Controls.Add(Me.Label29)
        Me.TabPage3.Controls.Add(Me.Button5)
        Me.TabPage3.Controls.Add(Me.TextBox2)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.TextBox1)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(544, 402)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Mifare"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'reader_cb
        '
        Me.reader_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.reader_cb.FormattingEnabled = True
        Me.reader_cb.Location = New System.Drawing.Point(119, 24)
        Me.reader_cb.Name = "reader_cb"
        Me.reader_cb.Size = New System.Drawing.Size(121, 20)
        Me.reader_cb.TabIndex = 10
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(33, 27)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(68, 12)
        Me.Label29.TabIndex = 9
        Me.Label29.Text = "Select Reader"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(227, 142)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "Format"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.Location = New System.Drawing.Point(26, 180)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(276, 22)
        Me.TextBox2.TabIndex = 5
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(128, 142)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Read"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(26, 142)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Write"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(26, 88)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Close"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(119, 61)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(156, 22)
        Me.TextBox1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(26, 59)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Open"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Set_UserData
        '
        Me.Set_UserData.Location = New System.Drawing.Point(391, 468)
        Me.Set_UserData.Name = "Set_UserData"
        Me.Set_UserData.Size = New System.Drawing.Size(75, 23)
        Me.Set_UserData.TabIndex = 0
        Me.Set_UserData.Text = "SET"
        Me.Set_UserData.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(485, 468)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 0
        Me.Cancel.Text = "EXIT"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'Timer
        '
        Me.Timer.Interval = 1000
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(335, 191)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(171, 12)
        Me.Label30.TabIndex = 40
        Me.Label30.Text = "Disallow : . , ! @ # $ % ^ & * ? _ ~ '' '"
        '
        'SetUSerData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(576, 503)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Set_UserData)
        Me.Controls.Add(Me.TabControl)
        Me.Name = "SetUSerData"
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Set_UserData As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UserID As System.Windows.Forms.Label
    Friend WithEvents User_Id As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Radio2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Card_End As System.Windows.Forms.DateTimePicker
    Friend WithEvents Card_Start As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dep As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Des As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents First_name As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Employee_id As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Work_Mode As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Last_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Password1 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Radio_Status2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio_Status1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Password2 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents End_Min As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents End_Hour As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Start_Min As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Start_Hour As System.Windows.Forms.ComboBox
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents message As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents score As System.Windows.Forms.TextBox
    Friend WithEvents Finger2 As System.Windows.Forms.Button
    Friend WithEvents Finger1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents Group As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtIdentifier As System.Windows.Forms.TextBox
    Friend WithEvents txtModifyId As System.Windows.Forms.TextBox
    Friend WithEvents reader_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
End Class
