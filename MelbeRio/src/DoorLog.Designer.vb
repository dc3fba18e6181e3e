<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DoorLog
    Inherits BaseList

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DoorLog))
        Me.Label2 = New System.Windows.Forms.Label
        Me.Seacher_Card_NO = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Start_Day = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.End_Day = New System.Windows.Forms.DateTimePicker
        Me.Department = New System.Windows.Forms.ComboBox
        Me.Designation = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Function_key = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Door_number = New System.Windows.Forms.ComboBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.txtCompanyId = New System.Windows.Forms.TextBox
        Me.txtIdentityId = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.dgv = New System.Windows.Forms.DataGridView
        Me.check1 = New System.Windows.Forms.Button
        Me.uncheck1 = New System.Windows.Forms.Button
        Me.Emploee_txt = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.pagesize_cb = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 262)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Card_NO"
        '
        'Seacher_Card_NO
        '
        Me.Seacher_Card_NO.Location = New System.Drawing.Point(55, 277)
        Me.Seacher_Card_NO.Name = "Seacher_Card_NO"
        Me.Seacher_Card_NO.Size = New System.Drawing.Size(128, 22)
        Me.Seacher_Card_NO.TabIndex = 10
        Me.Seacher_Card_NO.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(71, 459)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Start Date"
        '
        'Start_Day
        '
        Me.Start_Day.Checked = False
        Me.Start_Day.CustomFormat = "yyyy/MM/dd"
        Me.Start_Day.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Start_Day.Location = New System.Drawing.Point(55, 474)
        Me.Start_Day.Name = "Start_Day"
        Me.Start_Day.Size = New System.Drawing.Size(128, 22)
        Me.Start_Day.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(53, 499)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 12)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "End Date"
        '
        'End_Day
        '
        Me.End_Day.Checked = False
        Me.End_Day.CustomFormat = "yyyy/MM/dd"
        Me.End_Day.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.End_Day.Location = New System.Drawing.Point(55, 514)
        Me.End_Day.Name = "End_Day"
        Me.End_Day.Size = New System.Drawing.Size(128, 22)
        Me.End_Day.TabIndex = 14
        '
        'Department
        '
        Me.Department.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Department.FormattingEnabled = True
        Me.Department.Location = New System.Drawing.Point(55, 317)
        Me.Department.Name = "Department"
        Me.Department.Size = New System.Drawing.Size(128, 20)
        Me.Department.TabIndex = 15
        '
        'Designation
        '
        Me.Designation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Designation.FormattingEnabled = True
        Me.Designation.Location = New System.Drawing.Point(55, 355)
        Me.Designation.Name = "Designation"
        Me.Designation.Size = New System.Drawing.Size(128, 20)
        Me.Designation.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(71, 302)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 12)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Department"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(70, 340)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 12)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Designation"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(58, 378)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 12)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Functionkey"
        '
        'Function_key
        '
        Me.Function_key.Location = New System.Drawing.Point(55, 393)
        Me.Function_key.Name = "Function_key"
        Me.Function_key.Size = New System.Drawing.Size(128, 22)
        Me.Function_key.TabIndex = 20
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(55, 459)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 21
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(375, 514)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 12)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Total:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(70, 418)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 12)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Door number"
        '
        'Door_number
        '
        Me.Door_number.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Door_number.FormattingEnabled = True
        Me.Door_number.Items.AddRange(New Object() {"Main Door", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.Door_number.Location = New System.Drawing.Point(55, 433)
        Me.Door_number.MaxDropDownItems = 9
        Me.Door_number.Name = "Door_number"
        Me.Door_number.Size = New System.Drawing.Size(128, 20)
        Me.Door_number.TabIndex = 24
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(55, 302)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 25
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(55, 340)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 26
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(55, 418)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 28
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'txtCompanyId
        '
        Me.txtCompanyId.Location = New System.Drawing.Point(55, 277)
        Me.txtCompanyId.Name = "txtCompanyId"
        Me.txtCompanyId.Size = New System.Drawing.Size(66, 22)
        Me.txtCompanyId.TabIndex = 34
        Me.txtCompanyId.Visible = False
        '
        'txtIdentityId
        '
        Me.txtIdentityId.Location = New System.Drawing.Point(120, 277)
        Me.txtIdentityId.Name = "txtIdentityId"
        Me.txtIdentityId.Size = New System.Drawing.Size(63, 22)
        Me.txtIdentityId.TabIndex = 35
        Me.txtIdentityId.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripTextBox1, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripLabel1, Me.ToolStripLabel2})
        Me.ToolStrip1.Location = New System.Drawing.Point(194, 19)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(309, 25)
        Me.ToolStrip1.TabIndex = 37
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(30, 22)
        Me.ToolStripButton1.Text = "<<"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(24, 22)
        Me.ToolStripButton2.Text = "←"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 25)
        Me.ToolStripTextBox1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(41, 22)
        Me.ToolStripButton3.Text = "Goto"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(24, 22)
        Me.ToolStripButton4.Text = "→"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(30, 22)
        Me.ToolStripButton5.Text = ">>"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripLabel1.Text = "     "
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripLabel2.Text = "     "
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgv.Location = New System.Drawing.Point(194, 47)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.RowTemplate.Height = 24
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(369, 378)
        Me.dgv.TabIndex = 36
        '
        'check1
        '
        Me.check1.Location = New System.Drawing.Point(194, 431)
        Me.check1.Name = "check1"
        Me.check1.Size = New System.Drawing.Size(75, 23)
        Me.check1.TabIndex = 38
        Me.check1.UseVisualStyleBackColor = True
        '
        'uncheck1
        '
        Me.uncheck1.Location = New System.Drawing.Point(284, 431)
        Me.uncheck1.Name = "uncheck1"
        Me.uncheck1.Size = New System.Drawing.Size(75, 23)
        Me.uncheck1.TabIndex = 39
        Me.uncheck1.UseVisualStyleBackColor = True
        '
        'Emploee_txt
        '
        Me.Emploee_txt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Emploee_txt.Location = New System.Drawing.Point(55, 237)
        Me.Emploee_txt.Name = "Emploee_txt"
        Me.Emploee_txt.Size = New System.Drawing.Size(100, 22)
        Me.Emploee_txt.TabIndex = 41
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(55, 221)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 12)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "EmploeeID"
        '
        'pagesize_cb
        '
        Me.pagesize_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pagesize_cb.FormattingEnabled = True
        Me.pagesize_cb.Location = New System.Drawing.Point(661, 24)
        Me.pagesize_cb.Name = "pagesize_cb"
        Me.pagesize_cb.Size = New System.Drawing.Size(65, 20)
        Me.pagesize_cb.TabIndex = 43
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(606, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 12)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Page Size"
        '
        'DoorLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(764, 582)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.pagesize_cb)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Emploee_txt)
        Me.Controls.Add(Me.uncheck1)
        Me.Controls.Add(Me.check1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.txtIdentityId)
        Me.Controls.Add(Me.txtCompanyId)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Door_number)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Function_key)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Department)
        Me.Controls.Add(Me.Designation)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Seacher_Card_NO)
        Me.Controls.Add(Me.Start_Day)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.End_Day)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "DoorLog"
        Me.Controls.SetChildIndex(Me.End_Day, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Start_Day, 0)
        Me.Controls.SetChildIndex(Me.Seacher_Card_NO, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Designation, 0)
        Me.Controls.SetChildIndex(Me.Department, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.Function_key, 0)
        Me.Controls.SetChildIndex(Me.CheckBox1, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.Label9, 0)
        Me.Controls.SetChildIndex(Me.Door_number, 0)
        Me.Controls.SetChildIndex(Me.CheckBox2, 0)
        Me.Controls.SetChildIndex(Me.CheckBox3, 0)
        Me.Controls.SetChildIndex(Me.CheckBox4, 0)
        Me.Controls.SetChildIndex(Me.txtCompanyId, 0)
        Me.Controls.SetChildIndex(Me.txtIdentityId, 0)
        Me.Controls.SetChildIndex(Me.dgv, 0)
        Me.Controls.SetChildIndex(Me.ToolStrip1, 0)
        Me.Controls.SetChildIndex(Me.check1, 0)
        Me.Controls.SetChildIndex(Me.uncheck1, 0)
        Me.Controls.SetChildIndex(Me.Emploee_txt, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.pagesize_cb, 0)
        Me.Controls.SetChildIndex(Me.Label11, 0)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Seacher_Card_NO As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Start_Day As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents End_Day As System.Windows.Forms.DateTimePicker
    Friend WithEvents Department As System.Windows.Forms.ComboBox
    Friend WithEvents Designation As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Function_key As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Door_number As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents txtCompanyId As System.Windows.Forms.TextBox
    Friend WithEvents txtIdentityId As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents check1 As System.Windows.Forms.Button
    Friend WithEvents uncheck1 As System.Windows.Forms.Button
    Friend WithEvents Emploee_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pagesize_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
