<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Lead_in_UserData
    Inherits System.Windows.Forms.Form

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.File_Name = New System.Windows.Forms.TextBox
        Me.Open_File = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Tabel_Name = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.User_ID = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label6 = New System.Windows.Forms.Label
        Me.User_Pwd = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Designation_ID = New System.Windows.Forms.TextBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Department_ID = New System.Windows.Forms.TextBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.First_Name = New System.Windows.Forms.TextBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Last_Name = New System.Windows.Forms.TextBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Group_ID = New System.Windows.Forms.TextBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Status = New System.Windows.Forms.TextBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Work_Mode = New System.Windows.Forms.TextBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Work_Start = New System.Windows.Forms.TextBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Work_End = New System.Windows.Forms.TextBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Employee_ID = New System.Windows.Forms.TextBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Card_State = New System.Windows.Forms.TextBox
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Card_Start = New System.Windows.Forms.TextBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Card_End = New System.Windows.Forms.TextBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Finger1 = New System.Windows.Forms.TextBox
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Finger2 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "File"
        '
        'File_Name
        '
        Me.File_Name.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.File_Name.Location = New System.Drawing.Point(90, 4)
        Me.File_Name.Name = "File_Name"
        Me.File_Name.Size = New System.Drawing.Size(100, 22)
        Me.File_Name.TabIndex = 0
        '
        'Open_File
        '
        Me.Open_File.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Open_File.Location = New System.Drawing.Point(239, 3)
        Me.Open_File.Name = "Open_File"
        Me.Open_File.Size = New System.Drawing.Size(75, 23)
        Me.Open_File.TabIndex = 2
        Me.Open_File.Text = "Explore"
        Me.Open_File.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Tabel Name"
        '
        'Tabel_Name
        '
        Me.Tabel_Name.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Tabel_Name.Location = New System.Drawing.Point(90, 36)
        Me.Tabel_Name.Name = "Tabel_Name"
        Me.Tabel_Name.Size = New System.Drawing.Size(100, 22)
        Me.Tabel_Name.TabIndex = 1
        Me.Tabel_Name.Text = "userdata"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.30168!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.62011!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Open_File, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Tabel_Name, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.File_Name, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(358, 65)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(43, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "User ID"
        '
        'User_ID
        '
        Me.User_ID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.User_ID.Location = New System.Drawing.Point(143, 34)
        Me.User_ID.Name = "User_ID"
        Me.User_ID.Size = New System.Drawing.Size(100, 22)
        Me.User_ID.TabIndex = 0
        Me.User_ID.Text = "user_id"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(43, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Fiel Name"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(143, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Corresponding Fiel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.User_ID, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.User_Pwd, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Designation_ID, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox3, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Department_ID, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox4, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.First_Name, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox5, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Last_Name, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox6, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Group_ID, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox7, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Status, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox8, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Work_Mode, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox9, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Work_Start, 2, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox10, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Work_End, 2, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox11, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 1, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Employee_ID, 2, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox12, 0, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 1, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Card_State, 2, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox13, 0, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 1, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Card_Start, 2, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox14, 0, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 1, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.Card_End, 2, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox15, 0, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.Label20, 1, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.Finger1, 2, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox16, 0, 17)
        Me.TableLayoutPanel2.Controls.Add(Me.Label21, 1, 17)
        Me.TableLayoutPanel2.Controls.Add(Me.Finger2, 2, 17)
        Me.TableLayoutPanel2.Controls.Add(Me.Label22, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label25, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label26, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label27, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label28, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label29, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label30, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label31, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label32, 3, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label33, 3, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label34, 3, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label35, 3, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Label36, 3, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label37, 3, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Label38, 3, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.Label39, 3, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.Label40, 3, 17)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 83)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 18
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(388, 544)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(43, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "User Password"
        '
        'User_Pwd
        '
        Me.User_Pwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.User_Pwd.Enabled = False
        Me.User_Pwd.Location = New System.Drawing.Point(143, 64)
        Me.User_Pwd.Name = "User_Pwd"
        Me.User_Pwd.Size = New System.Drawing.Size(100, 22)
        Me.User_Pwd.TabIndex = 1
        Me.User_Pwd.Text = "user_pw"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(43, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Designation ID"
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.Location = New System.Drawing.Point(12, 68)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 12
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(12, 98)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 13
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Designation_ID
        '
        Me.Designation_ID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Designation_ID.Enabled = False
        Me.Designation_ID.Location = New System.Drawing.Point(143, 94)
        Me.Designation_ID.Name = "Designation_ID"
        Me.Designation_ID.Size = New System.Drawing.Size(100, 22)
        Me.Designation_ID.TabIndex = 2
        Me.Designation_ID.Text = "designation_id"
        '
        'CheckBox3
        '
        Me.CheckBox3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(12, 128)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 15
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(43, 129)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 12)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Department ID"
        '
        'Department_ID
        '
        Me.Department_ID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Department_ID.Enabled = False
        Me.Department_ID.Location = New System.Drawing.Point(143, 124)
        Me.Department_ID.Name = "Department_ID"
        Me.Department_ID.Size = New System.Drawing.Size(100, 22)
        Me.Department_ID.TabIndex = 3
        Me.Department_ID.Text = "department_id"
        '
        'CheckBox4
        '
        Me.CheckBox4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(12, 158)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 18
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(43, 159)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 12)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "First Name"
        '
        'First_Name
        '
        Me.First_Name.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.First_Name.Enabled = False
        Me.First_Name.Location = New System.Drawing.Point(143, 154)
        Me.First_Name.Name = "First_Name"
        Me.First_Name.Size = New System.Drawing.Size(100, 22)
        Me.First_Name.TabIndex = 4
        Me.First_Name.Text = "firstname"
        '
        'CheckBox5
        '
        Me.CheckBox5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(12, 188)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5.TabIndex = 21
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(43, 189)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 12)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "LASTNAME"
        '
        'Last_Name
        '
        Me.Last_Name.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Last_Name.Enabled = False
        Me.Last_Name.Location = New System.Drawing.Point(143, 184)
        Me.Last_Name.Name = "Last_Name"
        Me.Last_Name.Size = New System.Drawing.Size(100, 22)
        Me.Last_Name.TabIndex = 5
        Me.Last_Name.Text = "lastname"
        '
        'CheckBox6
        '
        Me.CheckBox6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(12, 218)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6.TabIndex = 24
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(43, 219)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 12)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Group ID"
        '
        'Group_ID
        '
        Me.Group_ID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Group_ID.Enabled = False
        Me.Group_ID.Location = New System.Drawing.Point(143, 214)
        Me.Group_ID.Name = "Group_ID"
        Me.Group_ID.Size = New System.Drawing.Size(100, 22)
        Me.Group_ID.TabIndex = 6
        Me.Group_ID.Text = "group_id"
        '
        'CheckBox7
        '
        Me.CheckBox7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(12, 248)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox7.TabIndex = 27
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(43, 249)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 12)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Status"
        '
        'Status
        '
        Me.Status.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Status.Enabled = False
        Me.Status.Location = New System.Drawing.Point(143, 244)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(100, 22)
        Me.Status.TabIndex = 7
        Me.Status.Text = "status"
        '
        'CheckBox8
        '
        Me.CheckBox8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(12, 278)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 30
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(43, 279)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 12)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Work Mode"
        '
        'Work_Mode
        '
        Me.Work_Mode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Work_Mode.Enabled = False
        Me.Work_Mode.Location = New System.Drawing.Point(143, 274)
        Me.Work_Mode.Name = "Work_Mode"
        Me.Work_Mode.Size = New System.Drawing.Size(100, 22)
        Me.Work_Mode.TabIndex = 8
        Me.Work_Mode.Text = "work_mode"
        '
        'CheckBox9
        '
        Me.CheckBox9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(12, 308)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 33
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(43, 309)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 12)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "Work Start"
        '
        'Work_Start
        '
        Me.Work_Start.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Work_Start.Enabled = False
        Me.Work_Start.Location = New System.Drawing.Point(143, 304)
        Me.Work_Start.Name = "Work_Start"
        Me.Work_Start.Size = New System.Drawing.Size(100, 22)
        Me.Work_Start.TabIndex = 9
        Me.Work_Start.Text = "work_start"
        '
        'CheckBox10
        '
        Me.CheckBox10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(12, 338)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox10.TabIndex = 36
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(43, 339)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 12)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "Work End"
        '
        'Work_End
        '
        Me.Work_End.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Work_End.Enabled = False
        Me.Work_End.Location = New System.Drawing.Point(143, 334)
        Me.Work_End.Name = "Work_End"
        Me.Work_End.Size = New System.Drawing.Size(100, 22)
        Me.Work_End.TabIndex = 10
        Me.Work_End.Text = "work_end"
        '
        'CheckBox11
        '
        Me.CheckBox11.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(12, 368)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 39
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(43, 369)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 12)
        Me.Label16.TabIndex = 40
        Me.Label16.Text = "Employee ID"
        '
        'Employee_ID
        '
        Me.Employee_ID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Employee_ID.Enabled = False
        Me.Employee_ID.Location = New System.Drawing.Point(143, 364)
        Me.Employee_ID.Name = "Employee_ID"
        Me.Employee_ID.Size = New System.Drawing.Size(100, 22)
        Me.Employee_ID.TabIndex = 11
        Me.Employee_ID.Text = "employee_id"
        '
        'CheckBox12
        '
        Me.CheckBox12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(12, 398)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 42
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(43, 399)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 43
        Me.Label17.Text = "Card State"
        '
        'Card_State
        '
        Me.Card_State.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Card_State.Enabled = False
        Me.Card_State.Location = New System.Drawing.Point(143, 394)
        Me.Card_State.Name = "Card_State"
        Me.Card_State.Size = New System.Drawing.Size(100, 22)
        Me.Card_State.TabIndex = 12
        Me.Card_State.Text = "card_state"
        '
        'CheckBox13
        '
        Me.CheckBox13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(12, 428)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 45
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(43, 429)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 12)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "Card Start"
        '
        'Card_Start
        '
        Me.Card_Start.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Card_Start.Enabled = False
        Me.Card_Start.Location = New System.Drawing.Point(143, 424)
        Me.Card_Start.Name = "Card_Start"
        Me.Card_Start.Size = New System.Drawing.Size(100, 22)
        Me.Card_Start.TabIndex = 13
        Me.Card_Start.Text = "card_start"
        '
        'CheckBox14
        '
        Me.CheckBox14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(12, 458)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox14.TabIndex = 48
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(43, 459)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 12)
        Me.Label19.TabIndex = 49
        Me.Label19.Text = "Card End"
        '
        'Card_End
        '
        Me.Card_End.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Card_End.Enabled = False
        Me.Card_End.Location = New System.Drawing.Point(143, 454)
        Me.Card_End.Name = "Card_End"
        Me.Card_End.Size = New System.Drawing.Size(100, 22)
        Me.Card_End.TabIndex = 14
        Me.Card_End.Text = "card_end"
        '
        'CheckBox15
        '
        Me.CheckBox15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(12, 488)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox15.TabIndex = 51
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(43, 489)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(52, 12)
        Me.Label20.TabIndex = 52
        Me.Label20.Text = "FINGER1"
        '
        'Finger1
        '
        Me.Finger1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Finger1.Enabled = False
        Me.Finger1.Location = New System.Drawing.Point(143, 484)
        Me.Finger1.Name = "Finger1"
        Me.Finger1.Size = New System.Drawing.Size(100, 22)
        Me.Finger1.TabIndex = 15
        Me.Finger1.Text = "finger1"
        '
        'CheckBox16
        '
        Me.CheckBox16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(12, 520)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox16.TabIndex = 54
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(43, 521)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 12)
        Me.Label21.TabIndex = 55
        Me.Label21.Text = "FINGER2"
        '
        'Finger2
        '
        Me.Finger2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Finger2.Enabled = False
        Me.Finger2.Location = New System.Drawing.Point(143, 516)
        Me.Finger2.Name = "Finger2"
        Me.Finger2.Size = New System.Drawing.Size(100, 22)
        Me.Finger2.TabIndex = 16
        Me.Finger2.Text = "finger2"
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(3, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(22, 12)
        Me.Label22.TabIndex = 57
        Me.Label22.Text = "Use"
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(263, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(50, 12)
        Me.Label23.TabIndex = 58
        Me.Label23.Text = "Fiel Limit"
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(263, 39)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(126, 12)
        Me.Label24.TabIndex = 59
        Me.Label24.Text = "Number (1~4294967295)"
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(263, 69)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(82, 12)
        Me.Label25.TabIndex = 60
        Me.Label25.Text = "Max 10 Number"
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(263, 99)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(76, 12)
        Me.Label26.TabIndex = 61
        Me.Label26.Text = "0~128 Number"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(263, 129)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(76, 12)
        Me.Label27.TabIndex = 62
        Me.Label27.Text = "0~128 Number"
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(263, 159)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(67, 12)
        Me.Label28.TabIndex = 63
        Me.Label28.Text = "Max 15 Char"
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(263, 189)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(67, 12)
        Me.Label29.TabIndex = 64
        Me.Label29.Text = "Max 15 Char"
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(263, 219)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(76, 12)
        Me.Label30.TabIndex = 65
        Me.Label30.Text = "0~200 Number"
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(263, 249)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(118, 12)
        Me.Label31.TabIndex = 66
        Me.Label31.Text = "1:Activate / 0:Deactivate"
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(263, 279)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(64, 12)
        Me.Label32.TabIndex = 67
        Me.Label32.Text = "0~6 Number"
        '
        'Label33
        '
        Me.Label33.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(263, 309)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(44, 12)
        Me.Label33.TabIndex = 68
        Me.Label33.Text = "HH:MM"
        '
        'Label34
        '
        Me.Label34.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(263, 339)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(44, 12)
        Me.Label34.TabIndex = 69
        Me.Label34.Text = "HH:MM"
        '
        'Label35
        '
        Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(263, 369)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(67, 12)
        Me.Label35.TabIndex = 70
        Me.Label35.Text = "Max 15 Char"
        '
        'Label36
        '
        Me.Label36.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(263, 399)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 12)
        Me.Label36.TabIndex = 71
        Me.Label36.Text = "0: Not / 1: Use"
        '
        'Label37
        '
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(263, 429)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(79, 12)
        Me.Label37.TabIndex = 72
        Me.Label37.Text = "YYYY/MM/DD"
        '
        'Label38
        '
        Me.Label38.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(263, 459)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(79, 12)
        Me.Label38.TabIndex = 73
        Me.Label38.Text = "YYYY/MM/DD"
        '
        'Label39
        '
        Me.Label39.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(263, 489)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(54, 12)
        Me.Label39.TabIndex = 74
        Me.Label39.Text = "383 byte[]"
        '
        'Label40
        '
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(263, 521)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(54, 12)
        Me.Label40.TabIndex = 75
        Me.Label40.Text = "383 byte[]"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(325, 633)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Lead-in"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(17, 633)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "Select All"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(98, 633)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "Cancel All"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Lead_in_UserData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 660)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "Lead_in_UserData"
        Me.Text = "Lead_in_UserData"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents File_Name As System.Windows.Forms.TextBox
    Friend WithEvents Open_File As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Tabel_Name As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents User_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents User_Pwd As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Designation_ID As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Department_ID As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents First_Name As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Last_Name As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Group_ID As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Status As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Work_Mode As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Work_Start As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Work_End As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Employee_ID As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Card_State As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Card_Start As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Card_End As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Finger1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Finger2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
End Class
