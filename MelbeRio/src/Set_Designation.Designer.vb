<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetDesignation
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Set_Designation_Name = New System.Windows.Forms.TextBox
        Me.Set_Des = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(68, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 12)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Designation Name"
        '
        'Set_Designation_Name
        '
        Me.Set_Designation_Name.Location = New System.Drawing.Point(70, 63)
        Me.Set_Designation_Name.MaxLength = 7
        Me.Set_Designation_Name.Name = "Set_Designation_Name"
        Me.Set_Designation_Name.Size = New System.Drawing.Size(128, 22)
        Me.Set_Designation_Name.TabIndex = 15
        '
        'Set_Des
        '
        Me.Set_Des.Location = New System.Drawing.Point(123, 100)
        Me.Set_Des.Name = "Set_Des"
        Me.Set_Des.Size = New System.Drawing.Size(75, 23)
        Me.Set_Des.TabIndex = 16
        Me.Set_Des.Text = "Set"
        Me.Set_Des.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(204, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 12)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "(Max 15 Char)"
        '
        'Set_Designation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(292, 166)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Set_Designation_Name)
        Me.Controls.Add(Me.Set_Des)
        Me.Name = "Set_Designation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Set_Designation_Name As System.Windows.Forms.TextBox
    Friend WithEvents Set_Des As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
