<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetFunctionkey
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
        Me.Set_Fun = New System.Windows.Forms.Button
        Me.Set_Number = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Set_Functionkey_Name = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Set_Functionkey_key = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Set_Fun
        '
        Me.Set_Fun.Location = New System.Drawing.Point(109, 173)
        Me.Set_Fun.Name = "Set_Fun"
        Me.Set_Fun.Size = New System.Drawing.Size(75, 23)
        Me.Set_Fun.TabIndex = 24
        Me.Set_Fun.Text = "SET"
        Me.Set_Fun.UseVisualStyleBackColor = True
        '
        'Set_Number
        '
        Me.Set_Number.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Set_Number.FormattingEnabled = True
        Me.Set_Number.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.Set_Number.Location = New System.Drawing.Point(56, 130)
        Me.Set_Number.Name = "Set_Number"
        Me.Set_Number.Size = New System.Drawing.Size(63, 20)
        Me.Set_Number.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(54, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 12)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Number"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(54, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 12)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "FunctionKey Name"
        '
        'Set_Functionkey_Name
        '
        Me.Set_Functionkey_Name.Location = New System.Drawing.Point(56, 32)
        Me.Set_Functionkey_Name.MaxLength = 7
        Me.Set_Functionkey_Name.Name = "Set_Functionkey_Name"
        Me.Set_Functionkey_Name.Size = New System.Drawing.Size(128, 22)
        Me.Set_Functionkey_Name.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(56, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 12)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Functionkey"
        '
        'Set_Functionkey_key
        '
        Me.Set_Functionkey_key.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Set_Functionkey_key.FormattingEnabled = True
        Me.Set_Functionkey_key.Items.AddRange(New Object() {"None", "F1", "F2", "F3", "F4"})
        Me.Set_Functionkey_key.Location = New System.Drawing.Point(56, 82)
        Me.Set_Functionkey_key.Name = "Set_Functionkey_key"
        Me.Set_Functionkey_key.Size = New System.Drawing.Size(63, 20)
        Me.Set_Functionkey_key.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(190, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 12)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "(Max 15 Char)"
        '
        'Set_Functionkey
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(273, 266)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Set_Fun)
        Me.Controls.Add(Me.Set_Number)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Set_Functionkey_Name)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Set_Functionkey_key)
        Me.Name = "Set_Functionkey"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Set_Fun As System.Windows.Forms.Button
    Friend WithEvents Set_Number As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Set_Functionkey_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Set_Functionkey_key As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
