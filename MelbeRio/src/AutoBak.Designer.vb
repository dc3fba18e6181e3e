<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoBak
    Inherits MelbeRio.BaseList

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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Add_Mode = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Add_Day = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Add_Hour = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Add_Minute = New System.Windows.Forms.ComboBox
        Me.Add_AutoBak = New System.Windows.Forms.Button
        Me.Del_AutoBak = New System.Windows.Forms.Button
        Me.RichTextBox1 = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.set_ter_time = New System.Windows.Forms.ComboBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckLog_bt = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Every Mode"
        '
        'Add_Mode
        '
        Me.Add_Mode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Add_Mode.FormattingEnabled = True
        Me.Add_Mode.Location = New System.Drawing.Point(55, 241)
        Me.Add_Mode.Name = "Add_Mode"
        Me.Add_Mode.Size = New System.Drawing.Size(121, 20)
        Me.Add_Mode.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(138, 270)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Day"
        '
        'Add_Day
        '
        Me.Add_Day.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Add_Day.FormattingEnabled = True
        Me.Add_Day.Location = New System.Drawing.Point(55, 267)
        Me.Add_Day.Name = "Add_Day"
        Me.Add_Day.Size = New System.Drawing.Size(63, 20)
        Me.Add_Day.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(138, 296)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Hour"
        '
        'Add_Hour
        '
        Me.Add_Hour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Add_Hour.FormattingEnabled = True
        Me.Add_Hour.Location = New System.Drawing.Point(55, 293)
        Me.Add_Hour.Name = "Add_Hour"
        Me.Add_Hour.Size = New System.Drawing.Size(63, 20)
        Me.Add_Hour.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(138, 322)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 12)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Minute"
        '
        'Add_Minute
        '
        Me.Add_Minute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Add_Minute.FormattingEnabled = True
        Me.Add_Minute.Location = New System.Drawing.Point(55, 319)
        Me.Add_Minute.Name = "Add_Minute"
        Me.Add_Minute.Size = New System.Drawing.Size(63, 20)
        Me.Add_Minute.TabIndex = 16
        '
        'Add_AutoBak
        '
        Me.Add_AutoBak.Location = New System.Drawing.Point(55, 393)
        Me.Add_AutoBak.Name = "Add_AutoBak"
        Me.Add_AutoBak.Size = New System.Drawing.Size(61, 23)
        Me.Add_AutoBak.TabIndex = 17
        Me.Add_AutoBak.Text = "Add"
        Me.Add_AutoBak.UseVisualStyleBackColor = True
        '
        'Del_AutoBak
        '
        Me.Del_AutoBak.Location = New System.Drawing.Point(120, 393)
        Me.Del_AutoBak.Name = "Del_AutoBak"
        Me.Del_AutoBak.Size = New System.Drawing.Size(61, 23)
        Me.Del_AutoBak.TabIndex = 18
        Me.Del_AutoBak.Text = "Del"
        Me.Del_AutoBak.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox1.Location = New System.Drawing.Point(194, 456)
        Me.RichTextBox1.Multiline = True
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(0, 103)
        Me.RichTextBox1.TabIndex = 19
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(55, 345)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(70, 16)
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Text = "ConfSave"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(55, 470)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(89, 23)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "SET"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'set_ter_time
        '
        Me.set_ter_time.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.set_ter_time.FormattingEnabled = True
        Me.set_ter_time.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.set_ter_time.Location = New System.Drawing.Point(55, 444)
        Me.set_ter_time.Name = "set_ter_time"
        Me.set_ter_time.Size = New System.Drawing.Size(70, 20)
        Me.set_ter_time.TabIndex = 27
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(112, 428)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(56, 16)
        Me.CheckBox2.TabIndex = 26
        Me.CheckBox2.Text = "Enable"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(53, 429)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 12)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Time Sync"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(55, 367)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(64, 16)
        Me.CheckBox3.TabIndex = 29
        Me.CheckBox3.Text = "Auto del"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckLog_bt
        '
        Me.CheckLog_bt.Location = New System.Drawing.Point(55, 500)
        Me.CheckLog_bt.Name = "CheckLog_bt"
        Me.CheckLog_bt.Size = New System.Drawing.Size(89, 23)
        Me.CheckLog_bt.TabIndex = 30
        Me.CheckLog_bt.Text = "CheckLog"
        Me.CheckLog_bt.UseVisualStyleBackColor = True
        '
        'AutoBak
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(469, 543)
        Me.Controls.Add(Me.CheckLog_bt)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.set_ter_time)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Add_Mode)
        Me.Controls.Add(Me.Add_Day)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Add_Hour)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Add_Minute)
        Me.Controls.Add(Me.Add_AutoBak)
        Me.Controls.Add(Me.Del_AutoBak)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "AutoBak"
        Me.Controls.SetChildIndex(Me.Del_AutoBak, 0)
        Me.Controls.SetChildIndex(Me.Add_AutoBak, 0)
        Me.Controls.SetChildIndex(Me.Add_Minute, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Add_Hour, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Add_Day, 0)
        Me.Controls.SetChildIndex(Me.Add_Mode, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.RichTextBox1, 0)
        Me.Controls.SetChildIndex(Me.CheckBox1, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.CheckBox2, 0)
        Me.Controls.SetChildIndex(Me.set_ter_time, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.CheckBox3, 0)
        Me.Controls.SetChildIndex(Me.CheckLog_bt, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Add_Mode As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Add_Day As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Add_Hour As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Add_Minute As System.Windows.Forms.ComboBox
    Friend WithEvents Add_AutoBak As System.Windows.Forms.Button
    Friend WithEvents Del_AutoBak As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents set_ter_time As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckLog_bt As System.Windows.Forms.Button
End Class
