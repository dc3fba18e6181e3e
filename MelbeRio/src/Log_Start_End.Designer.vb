<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Log_Start_End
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dep = New System.Windows.Forms.RadioButton
        Me.One = New System.Windows.Forms.RadioButton
        Me.All = New System.Windows.Forms.RadioButton
        Me.Terminal_State = New System.Windows.Forms.CheckBox
        Me.Sub_TerminalID = New System.Windows.Forms.CheckedListBox
        Me.Ter_UnChecked = New System.Windows.Forms.Button
        Me.Ter_Checked = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Start_Date = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.End_Date = New System.Windows.Forms.DateTimePicker
        Me.File_Xls = New System.Windows.Forms.RadioButton
        Me.File_Txt = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.dep1 = New System.Windows.Forms.ComboBox
        Me.fkey_state = New System.Windows.Forms.CheckBox
        Me.fkey1 = New System.Windows.Forms.ComboBox
        Me.fkey2 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCompanyId = New System.Windows.Forms.TextBox()
        Me.txtIdentityId = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dep)
        Me.Panel1.Controls.Add(Me.One)
        Me.Panel1.Controls.Add(Me.All)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(128, 71)
        Me.Panel1.TabIndex = 0
        '
        'dep
        '
        Me.dep.AutoSize = True
        Me.dep.Location = New System.Drawing.Point(3, 47)
        Me.dep.Name = "dep"
        Me.dep.Size = New System.Drawing.Size(77, 16)
        Me.dep.TabIndex = 2
        Me.dep.Text = "Department"
        Me.dep.UseVisualStyleBackColor = True
        '
        'One
        '
        Me.One.AutoSize = True
        Me.One.Location = New System.Drawing.Point(3, 25)
        Me.One.Name = "One"
        Me.One.Size = New System.Drawing.Size(66, 16)
        Me.One.TabIndex = 1
        Me.One.Text = "One User"
        Me.One.UseVisualStyleBackColor = True
        '
        'All
        '
        Me.All.AutoSize = True
        Me.All.Checked = True
        Me.All.Location = New System.Drawing.Point(3, 3)
        Me.All.Name = "All"
        Me.All.Size = New System.Drawing.Size(61, 16)
        Me.All.TabIndex = 0
        Me.All.TabStop = True
        Me.All.Text = "All User"
        Me.All.UseVisualStyleBackColor = True
        '
        'Terminal_State
        '
        Me.Terminal_State.AutoSize = True
        Me.Terminal_State.Location = New System.Drawing.Point(157, 12)
        Me.Terminal_State.Name = "Terminal_State"
        Me.Terminal_State.Size = New System.Drawing.Size(104, 16)
        Me.Terminal_State.TabIndex = 1
        Me.Terminal_State.Text = "Choose Terminal"
        Me.Terminal_State.UseVisualStyleBackColor = True
        '
        'Sub_TerminalID
        '
        Me.Sub_TerminalID.FormattingEnabled = True
        Me.Sub_TerminalID.Location = New System.Drawing.Point(154, 34)
        Me.Sub_TerminalID.Name = "Sub_TerminalID"
        Me.Sub_TerminalID.Size = New System.Drawing.Size(128, 89)
        Me.Sub_TerminalID.TabIndex = 2
        Me.Sub_TerminalID.Visible = False
        '
        'Ter_UnChecked
        '
        Me.Ter_UnChecked.Font = New System.Drawing.Font("新細明體", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Ter_UnChecked.Location = New System.Drawing.Point(222, 129)
        Me.Ter_UnChecked.Name = "Ter_UnChecked"
        Me.Ter_UnChecked.Size = New System.Drawing.Size(63, 23)
        Me.Ter_UnChecked.TabIndex = 12
        Me.Ter_UnChecked.Text = "UnChecked"
        Me.Ter_UnChecked.UseVisualStyleBackColor = True
        Me.Ter_UnChecked.Visible = False
        '
        'Ter_Checked
        '
        Me.Ter_Checked.Font = New System.Drawing.Font("新細明體", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Ter_Checked.Location = New System.Drawing.Point(157, 129)
        Me.Ter_Checked.Name = "Ter_Checked"
        Me.Ter_Checked.Size = New System.Drawing.Size(63, 23)
        Me.Ter_Checked.TabIndex = 11
        Me.Ter_Checked.Text = "Checked"
        Me.Ter_Checked.UseVisualStyleBackColor = True
        Me.Ter_Checked.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "User ID"
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(12, 101)
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(128, 22)
        Me.TextBox1.TabIndex = 14
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(210, 357)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Output"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 260)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 12)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Start Date"
        '
        'Start_Date
        '
        Me.Start_Date.CustomFormat = "yyyy/MM/dd"
        Me.Start_Date.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Start_Date.Location = New System.Drawing.Point(12, 275)
        Me.Start_Date.Name = "Start_Date"
        Me.Start_Date.Size = New System.Drawing.Size(128, 22)
        Me.Start_Date.TabIndex = 17
        Me.Start_Date.Value = New Date(2008, 4, 15, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 300)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 12)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "End Date"
        '
        'End_Date
        '
        Me.End_Date.CustomFormat = "yyyy/MM/dd"
        Me.End_Date.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.End_Date.Location = New System.Drawing.Point(12, 315)
        Me.End_Date.Name = "End_Date"
        Me.End_Date.Size = New System.Drawing.Size(128, 22)
        Me.End_Date.TabIndex = 19
        Me.End_Date.Value = New Date(2008, 4, 15, 0, 0, 0, 0)
        '
        'File_Xls
        '
        Me.File_Xls.AutoSize = True
        Me.File_Xls.Location = New System.Drawing.Point(6, 43)
        Me.File_Xls.Name = "File_Xls"
        Me.File_Xls.Size = New System.Drawing.Size(44, 16)
        Me.File_Xls.TabIndex = 1
        Me.File_Xls.Text = "XLS"
        Me.File_Xls.UseVisualStyleBackColor = True
        '
        'File_Txt
        '
        Me.File_Txt.AutoSize = True
        Me.File_Txt.Checked = True
        Me.File_Txt.Location = New System.Drawing.Point(5, 21)
        Me.File_Txt.Name = "File_Txt"
        Me.File_Txt.Size = New System.Drawing.Size(45, 16)
        Me.File_Txt.TabIndex = 0
        Me.File_Txt.TabStop = True
        Me.File_Txt.Text = "TXT"
        Me.File_Txt.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(158, 285)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 12)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Folder"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.Enabled = False
        Me.TextBox2.Location = New System.Drawing.Point(160, 300)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(125, 22)
        Me.TextBox2.TabIndex = 22
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(210, 328)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 23
        Me.Button2.Text = "Explore"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.Location = New System.Drawing.Point(15, 415)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(270, 22)
        Me.ProgressBarX1.TabIndex = 24
        Me.ProgressBarX1.Text = "ProgressBarX1"
        Me.ProgressBarX1.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(103, 440)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 12)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.File_Xls)
        Me.GroupBox1.Controls.Add(Me.File_Txt)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 343)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(121, 64)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Output"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(210, 386)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 27
        Me.Button3.Text = "Attendance"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'dep1
        '
        Me.dep1.Enabled = False
        Me.dep1.FormattingEnabled = True
        Me.dep1.Location = New System.Drawing.Point(12, 144)
        Me.dep1.Name = "dep1"
        Me.dep1.Size = New System.Drawing.Size(128, 20)
        Me.dep1.TabIndex = 28
        '
        'fkey_state
        '
        Me.fkey_state.AutoSize = True
        Me.fkey_state.Location = New System.Drawing.Point(12, 179)
        Me.fkey_state.Name = "fkey_state"
        Me.fkey_state.Size = New System.Drawing.Size(82, 16)
        Me.fkey_state.TabIndex = 29
        Me.fkey_state.Text = "Functionkey"
        Me.fkey_state.UseVisualStyleBackColor = True
        '
        'fkey1
        '
        Me.fkey1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fkey1.Enabled = False
        Me.fkey1.FormattingEnabled = True
        Me.fkey1.Items.AddRange(New Object() {"None", "F1", "F2", "F3", "F4", "IN", "OUT"})
        Me.fkey1.Location = New System.Drawing.Point(12, 201)
        Me.fkey1.Name = "fkey1"
        Me.fkey1.Size = New System.Drawing.Size(80, 20)
        Me.fkey1.TabIndex = 30
        '
        'fkey2
        '
        Me.fkey2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fkey2.Enabled = False
        Me.fkey2.FormattingEnabled = True
        Me.fkey2.Items.AddRange(New Object() {"None", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.fkey2.Location = New System.Drawing.Point(12, 227)
        Me.fkey2.Name = "fkey2"
        Me.fkey2.Size = New System.Drawing.Size(80, 20)
        Me.fkey2.TabIndex = 31
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 12)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Department"
        '
        'txtCompanyId
        '
        Me.txtCompanyId.Location = New System.Drawing.Point(12, 101)
        Me.txtCompanyId.Name = "txtCompanyId"
        Me.txtCompanyId.Size = New System.Drawing.Size(60, 22)
        Me.txtCompanyId.TabIndex = 33
        Me.txtCompanyId.Visible = False
        '
        'txtIdentityId
        '
        Me.txtIdentityId.Location = New System.Drawing.Point(78, 101)
        Me.txtIdentityId.Name = "txtIdentityId"
        Me.txtIdentityId.Size = New System.Drawing.Size(60, 22)
        Me.txtIdentityId.TabIndex = 33
        Me.txtIdentityId.Visible = False
        '
        'Log_Start_End
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(293, 457)
        Me.Controls.Add(Me.txtIdentityId)
        Me.Controls.Add(Me.txtCompanyId)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.fkey2)
        Me.Controls.Add(Me.fkey1)
        Me.Controls.Add(Me.fkey_state)
        Me.Controls.Add(Me.dep1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.End_Date)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Start_Date)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Ter_UnChecked)
        Me.Controls.Add(Me.Ter_Checked)
        Me.Controls.Add(Me.Sub_TerminalID)
        Me.Controls.Add(Me.Terminal_State)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Log_Start_End"
        Me.Text = "Log_Start_End"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents One As System.Windows.Forms.RadioButton
    Friend WithEvents All As System.Windows.Forms.RadioButton
    Friend WithEvents Terminal_State As System.Windows.Forms.CheckBox
    Friend WithEvents Sub_TerminalID As System.Windows.Forms.CheckedListBox
    Friend WithEvents Ter_UnChecked As System.Windows.Forms.Button
    Friend WithEvents Ter_Checked As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Start_Date As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents End_Date As System.Windows.Forms.DateTimePicker
    Friend WithEvents File_Xls As System.Windows.Forms.RadioButton
    Friend WithEvents File_Txt As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents dep As System.Windows.Forms.RadioButton
    Friend WithEvents dep1 As System.Windows.Forms.ComboBox
    Friend WithEvents fkey_state As System.Windows.Forms.CheckBox
    Friend WithEvents fkey1 As System.Windows.Forms.ComboBox
    Friend WithEvents fkey2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyId As System.Windows.Forms.TextBox
    Friend WithEvents txtIdentityId As System.Windows.Forms.TextBox
End Class
