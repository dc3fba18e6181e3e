<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserData
    Inherits BaseList

    'Form 將覆寫 Dispose 以清除元件清單。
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.User_Id = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Department = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Designation = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Employee_Id = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FirstName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LastName = New System.Windows.Forms.TextBox()
        Me.CheckBox = New System.Windows.Forms.CheckBox()
        Me.DateTime1 = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Card_State = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Card_Check = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.txtCompanyId = New System.Windows.Forms.TextBox()
        Me.txtIdentityId = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 223)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "USERID"
        '
        'User_Id
        '
        Me.User_Id.Location = New System.Drawing.Point(55, 238)
        Me.User_Id.Name = "User_Id"
        Me.User_Id.Size = New System.Drawing.Size(100, 22)
        Me.User_Id.TabIndex = 10
        Me.User_Id.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(71, 266)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Department"
        '
        'Department
        '
        Me.Department.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Department.FormattingEnabled = True
        Me.Department.Location = New System.Drawing.Point(55, 283)
        Me.Department.Name = "Department"
        Me.Department.Size = New System.Drawing.Size(100, 20)
        Me.Department.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(71, 314)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 12)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Designation"
        '
        'Designation
        '
        Me.Designation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Designation.FormattingEnabled = True
        Me.Designation.Location = New System.Drawing.Point(55, 329)
        Me.Designation.Name = "Designation"
        Me.Designation.Size = New System.Drawing.Size(100, 20)
        Me.Designation.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(59, 359)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 12)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "EmployeeID"
        '
        'Employee_Id
        '
        Me.Employee_Id.Location = New System.Drawing.Point(55, 374)
        Me.Employee_Id.Name = "Employee_Id"
        Me.Employee_Id.Size = New System.Drawing.Size(100, 22)
        Me.Employee_Id.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(59, 403)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 12)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "FirstName"
        '
        'FirstName
        '
        Me.FirstName.Location = New System.Drawing.Point(55, 418)
        Me.FirstName.Name = "FirstName"
        Me.FirstName.Size = New System.Drawing.Size(100, 22)
        Me.FirstName.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(59, 448)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 12)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "LastName"
        '
        'LastName
        '
        Me.LastName.Location = New System.Drawing.Point(55, 463)
        Me.LastName.Name = "LastName"
        Me.LastName.Size = New System.Drawing.Size(100, 22)
        Me.LastName.TabIndex = 20
        '
        'CheckBox
        '
        Me.CheckBox.AutoSize = True
        Me.CheckBox.Location = New System.Drawing.Point(55, 489)
        Me.CheckBox.Name = "CheckBox"
        Me.CheckBox.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox.TabIndex = 26
        Me.CheckBox.UseVisualStyleBackColor = True
        '
        'DateTime1
        '
        Me.DateTime1.Checked = False
        Me.DateTime1.CustomFormat = "yyyy/MM/dd"
        Me.DateTime1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTime1.Location = New System.Drawing.Point(55, 509)
        Me.DateTime1.Name = "DateTime1"
        Me.DateTime1.Size = New System.Drawing.Size(114, 22)
        Me.DateTime1.TabIndex = 25
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(82, 491)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 12)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Reg Date"
        '
        'Card_State
        '
        Me.Card_State.Checked = False
        Me.Card_State.CustomFormat = "yyyy/MM/dd"
        Me.Card_State.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Card_State.Location = New System.Drawing.Point(55, 555)
        Me.Card_State.Name = "Card_State"
        Me.Card_State.Size = New System.Drawing.Size(114, 22)
        Me.Card_State.TabIndex = 29
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(76, 534)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Card State"
        '
        'Card_Check
        '
        Me.Card_Check.AutoSize = True
        Me.Card_Check.Location = New System.Drawing.Point(55, 534)
        Me.Card_Check.Name = "Card_Check"
        Me.Card_Check.Size = New System.Drawing.Size(15, 14)
        Me.Card_Check.TabIndex = 27
        Me.Card_Check.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(366, 2657)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 12)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Total:"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(55, 266)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 31
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(55, 312)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 32
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'txtCompanyId
        '
        Me.txtCompanyId.Location = New System.Drawing.Point(55, 238)
        Me.txtCompanyId.Name = "txtCompanyId"
        Me.txtCompanyId.Size = New System.Drawing.Size(50, 22)
        Me.txtCompanyId.TabIndex = 33
        Me.txtCompanyId.Visible = False
        '
        'txtIdentityId
        '
        Me.txtIdentityId.Location = New System.Drawing.Point(105, 238)
        Me.txtIdentityId.Name = "txtIdentityId"
        Me.txtIdentityId.Size = New System.Drawing.Size(50, 22)
        Me.txtIdentityId.TabIndex = 33
        Me.txtIdentityId.Visible = False
        '
        'UserData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(518, 503)
        Me.Controls.Add(Me.txtIdentityId)
        Me.Controls.Add(Me.txtCompanyId)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Card_State)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Card_Check)
        Me.Controls.Add(Me.CheckBox)
        Me.Controls.Add(Me.DateTime1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.User_Id)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Department)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Designation)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Employee_Id)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.LastName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.FirstName)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "UserData"
        Me.Controls.SetChildIndex(Me.FirstName, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.LastName, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Employee_Id, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Designation, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Department, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.User_Id, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.DateTime1, 0)
        Me.Controls.SetChildIndex(Me.CheckBox, 0)
        Me.Controls.SetChildIndex(Me.Card_Check, 0)
        Me.Controls.SetChildIndex(Me.Label9, 0)
        Me.Controls.SetChildIndex(Me.Card_State, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.CheckBox1, 0)
        Me.Controls.SetChildIndex(Me.CheckBox2, 0)
        Me.Controls.SetChildIndex(Me.txtCompanyId, 0)
        Me.Controls.SetChildIndex(Me.txtIdentityId, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents User_Id As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Department As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Designation As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Employee_Id As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LastName As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DateTime1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Card_State As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Card_Check As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtCompanyId As System.Windows.Forms.TextBox
    Friend WithEvents txtIdentityId As System.Windows.Forms.TextBox
End Class
