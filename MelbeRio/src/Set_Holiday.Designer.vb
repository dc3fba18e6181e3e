<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetHoliday
    Inherits MelbeRio.SubForm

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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Set_Holiday_Name = New System.Windows.Forms.TextBox()
        Me.Set_Hol = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Hol_Mon = New System.Windows.Forms.ComboBox()
        Me.Hol_Day = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(57, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "HOLIDAY"
        '
        'Set_Holiday_Name
        '
        Me.Set_Holiday_Name.Location = New System.Drawing.Point(59, 51)
        Me.Set_Holiday_Name.Name = "Set_Holiday_Name"
        Me.Set_Holiday_Name.Size = New System.Drawing.Size(115, 22)
        Me.Set_Holiday_Name.TabIndex = 1
        '
        'Set_Hol
        '
        Me.Set_Hol.Location = New System.Drawing.Point(99, 200)
        Me.Set_Hol.Name = "Set_Hol"
        Me.Set_Hol.Size = New System.Drawing.Size(75, 23)
        Me.Set_Hol.TabIndex = 2
        Me.Set_Hol.Text = "SET"
        Me.Set_Hol.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(57, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "MONTH"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(57, 142)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "DAY"
        '
        'Hol_Mon
        '
        Me.Hol_Mon.FormattingEnabled = True
        Me.Hol_Mon.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.Hol_Mon.Location = New System.Drawing.Point(59, 101)
        Me.Hol_Mon.Name = "Hol_Mon"
        Me.Hol_Mon.Size = New System.Drawing.Size(115, 20)
        Me.Hol_Mon.TabIndex = 5
        '
        'Hol_Day
        '
        Me.Hol_Day.FormattingEnabled = True
        Me.Hol_Day.Location = New System.Drawing.Point(59, 157)
        Me.Hol_Day.Name = "Hol_Day"
        Me.Hol_Day.Size = New System.Drawing.Size(115, 20)
        Me.Hol_Day.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(180, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "(Max 20 Char)"
        '
        'Set_Holiday
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(267, 251)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Hol_Day)
        Me.Controls.Add(Me.Hol_Mon)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Set_Hol)
        Me.Controls.Add(Me.Set_Holiday_Name)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Set_Holiday"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Set_Holiday_Name As System.Windows.Forms.TextBox
    Friend WithEvents Set_Hol As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Hol_Mon As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_Day As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
