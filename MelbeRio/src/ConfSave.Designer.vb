<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfSave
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

    '注意:  以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBox = New System.Windows.Forms.ListBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Radio4 = New System.Windows.Forms.RadioButton
        Me.Radio3 = New System.Windows.Forms.RadioButton
        Me.Radio2 = New System.Windows.Forms.RadioButton
        Me.Radio1 = New System.Windows.Forms.RadioButton
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ComboBox = New System.Windows.Forms.ComboBox
        Me.Clear = New System.Windows.Forms.Button
        Me.OpenDirect = New System.Windows.Forms.Button
        Me.SaveFile = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Add = New System.Windows.Forms.Button
        Me.Number = New System.Windows.Forms.ComboBox
        Me.Add_Field = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Year = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Restore = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Fiel = New System.Windows.Forms.Button
        Me.Symbol = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 12)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Table"
        '
        'ListBox
        '
        Me.ListBox.FormattingEnabled = True
        Me.ListBox.ItemHeight = 12
        Me.ListBox.Location = New System.Drawing.Point(112, 24)
        Me.ListBox.Name = "ListBox"
        Me.ListBox.Size = New System.Drawing.Size(143, 76)
        Me.ListBox.Sorted = True
        Me.ListBox.TabIndex = 43
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(14, 229)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(275, 22)
        Me.TextBox3.TabIndex = 41
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Radio4)
        Me.GroupBox1.Controls.Add(Me.Radio3)
        Me.GroupBox1.Controls.Add(Me.Radio2)
        Me.GroupBox1.Controls.Add(Me.Radio1)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 327)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(275, 48)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TYPE"
        '
        'Radio4
        '
        Me.Radio4.AutoSize = True
        Me.Radio4.Location = New System.Drawing.Point(70, 18)
        Me.Radio4.Name = "Radio4"
        Me.Radio4.Size = New System.Drawing.Size(50, 16)
        Me.Radio4.TabIndex = 3
        Me.Radio4.TabStop = True
        Me.Radio4.Text = "Word"
        Me.Radio4.UseVisualStyleBackColor = True
        '
        'Radio3
        '
        Me.Radio3.AutoSize = True
        Me.Radio3.Location = New System.Drawing.Point(196, 18)
        Me.Radio3.Name = "Radio3"
        Me.Radio3.Size = New System.Drawing.Size(45, 16)
        Me.Radio3.TabIndex = 2
        Me.Radio3.TabStop = True
        Me.Radio3.Text = "Mdb"
        Me.Radio3.UseVisualStyleBackColor = True
        '
        'Radio2
        '
        Me.Radio2.AutoSize = True
        Me.Radio2.Location = New System.Drawing.Point(135, 18)
        Me.Radio2.Name = "Radio2"
        Me.Radio2.Size = New System.Drawing.Size(38, 16)
        Me.Radio2.TabIndex = 1
        Me.Radio2.TabStop = True
        Me.Radio2.Text = "Xls"
        Me.Radio2.UseVisualStyleBackColor = True
        '
        'Radio1
        '
        Me.Radio1.AutoSize = True
        Me.Radio1.Location = New System.Drawing.Point(16, 18)
        Me.Radio1.Name = "Radio1"
        Me.Radio1.Size = New System.Drawing.Size(39, 16)
        Me.Radio1.TabIndex = 0
        Me.Radio1.TabStop = True
        Me.Radio1.Text = "Txt"
        Me.Radio1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(14, 159)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.TextBox1.Size = New System.Drawing.Size(275, 52)
        Me.TextBox1.TabIndex = 36
        Me.TextBox1.WordWrap = False
        '
        'ComboBox
        '
        Me.ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox.Enabled = False
        Me.ComboBox.FormattingEnabled = True
        Me.ComboBox.Location = New System.Drawing.Point(14, 24)
        Me.ComboBox.Name = "ComboBox"
        Me.ComboBox.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox.TabIndex = 35
        '
        'Clear
        '
        Me.Clear.Location = New System.Drawing.Point(295, 188)
        Me.Clear.Name = "Clear"
        Me.Clear.Size = New System.Drawing.Size(75, 23)
        Me.Clear.TabIndex = 47
        Me.Clear.Text = "Clear"
        Me.Clear.UseVisualStyleBackColor = True
        '
        'OpenDirect
        '
        Me.OpenDirect.Location = New System.Drawing.Point(295, 227)
        Me.OpenDirect.Name = "OpenDirect"
        Me.OpenDirect.Size = New System.Drawing.Size(75, 23)
        Me.OpenDirect.TabIndex = 48
        Me.OpenDirect.Text = "Explore"
        Me.OpenDirect.UseVisualStyleBackColor = True
        '
        'SaveFile
        '
        Me.SaveFile.Location = New System.Drawing.Point(214, 396)
        Me.SaveFile.Name = "SaveFile"
        Me.SaveFile.Size = New System.Drawing.Size(75, 23)
        Me.SaveFile.TabIndex = 51
        Me.SaveFile.Text = "ConfSave"
        Me.SaveFile.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(112, 115)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(90, 22)
        Me.TextBox2.TabIndex = 53
        '
        'Add
        '
        Me.Add.Location = New System.Drawing.Point(210, 113)
        Me.Add.Name = "Add"
        Me.Add.Size = New System.Drawing.Size(75, 23)
        Me.Add.TabIndex = 54
        Me.Add.Text = "Add"
        Me.Add.UseVisualStyleBackColor = True
        '
        'Number
        '
        Me.Number.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Number.FormattingEnabled = True
        Me.Number.Location = New System.Drawing.Point(261, 24)
        Me.Number.Name = "Number"
        Me.Number.Size = New System.Drawing.Size(109, 20)
        Me.Number.TabIndex = 56
        '
        'Add_Field
        '
        Me.Add_Field.Enabled = False
        Me.Add_Field.Location = New System.Drawing.Point(295, 59)
        Me.Add_Field.Name = "Add_Field"
        Me.Add_Field.Size = New System.Drawing.Size(75, 23)
        Me.Add_Field.TabIndex = 57
        Me.Add_Field.Text = "Add"
        Me.Add_Field.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 214)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 12)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "ROAD"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 260)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "FIEL"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(14, 275)
        Me.TextBox4.MaxLength = 30
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(90, 22)
        Me.TextBox4.TabIndex = 60
        '
        'Year
        '
        Me.Year.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Year.FormattingEnabled = True
        Me.Year.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.Year.Location = New System.Drawing.Point(112, 275)
        Me.Year.Name = "Year"
        Me.Year.Size = New System.Drawing.Size(75, 20)
        Me.Year.TabIndex = 61
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(193, 278)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 12)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "YEAR"
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.Enabled = False
        Me.TextBox5.Location = New System.Drawing.Point(14, 303)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(275, 22)
        Me.TextBox5.TabIndex = 63
        Me.TextBox5.WordWrap = False
        '
        'Restore
        '
        Me.Restore.Location = New System.Drawing.Point(295, 159)
        Me.Restore.Name = "Restore"
        Me.Restore.Size = New System.Drawing.Size(75, 23)
        Me.Restore.TabIndex = 64
        Me.Restore.Text = "Restore"
        Me.Restore.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 12)
        Me.Label5.TabIndex = 65
        Me.Label5.Text = "Expect"
        '
        'Fiel
        '
        Me.Fiel.Location = New System.Drawing.Point(295, 273)
        Me.Fiel.Name = "Fiel"
        Me.Fiel.Size = New System.Drawing.Size(75, 23)
        Me.Fiel.TabIndex = 66
        Me.Fiel.Text = "FielName"
        Me.Fiel.UseVisualStyleBackColor = True
        '
        'Symbol
        '
        Me.Symbol.AutoSize = True
        Me.Symbol.Location = New System.Drawing.Point(12, 118)
        Me.Symbol.Name = "Symbol"
        Me.Symbol.Size = New System.Drawing.Size(41, 12)
        Me.Symbol.TabIndex = 67
        Me.Symbol.Text = "Symbol"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(195, 256)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(60, 16)
        Me.CheckBox1.TabIndex = 68
        Me.CheckBox1.Text = "民國年"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'ConfSave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 431)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Symbol)
        Me.Controls.Add(Me.Fiel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Restore)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Year)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Add_Field)
        Me.Controls.Add(Me.Number)
        Me.Controls.Add(Me.Add)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.SaveFile)
        Me.Controls.Add(Me.OpenDirect)
        Me.Controls.Add(Me.Clear)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBox)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ComboBox)
        Me.Name = "ConfSave"
        Me.Text = "AutoBak"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox As System.Windows.Forms.ListBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Clear As System.Windows.Forms.Button
    Friend WithEvents OpenDirect As System.Windows.Forms.Button
    Friend WithEvents SaveFile As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Add As System.Windows.Forms.Button
    Friend WithEvents Number As System.Windows.Forms.ComboBox
    Friend WithEvents Add_Field As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Year As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Restore As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Fiel As System.Windows.Forms.Button
    Friend WithEvents Symbol As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Radio3 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio4 As System.Windows.Forms.RadioButton

End Class
