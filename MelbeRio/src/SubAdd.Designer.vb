<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubAdd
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
        Me.Sub_TerminalID = New System.Windows.Forms.CheckedListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Ter_UnChecked = New System.Windows.Forms.Button
        Me.Ter_Checked = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Sub_TerminalID
        '
        Me.Sub_TerminalID.FormattingEnabled = True
        Me.Sub_TerminalID.Location = New System.Drawing.Point(64, 31)
        Me.Sub_TerminalID.Name = "Sub_TerminalID"
        Me.Sub_TerminalID.Size = New System.Drawing.Size(128, 89)
        Me.Sub_TerminalID.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(62, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Terminal"
        '
        'Ter_UnChecked
        '
        Me.Ter_UnChecked.Font = New System.Drawing.Font("PMingLiU", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Ter_UnChecked.Location = New System.Drawing.Point(129, 126)
        Me.Ter_UnChecked.Name = "Ter_UnChecked"
        Me.Ter_UnChecked.Size = New System.Drawing.Size(63, 23)
        Me.Ter_UnChecked.TabIndex = 10
        Me.Ter_UnChecked.Text = "UnChecked"
        Me.Ter_UnChecked.UseVisualStyleBackColor = True
        '
        'Ter_Checked
        '
        Me.Ter_Checked.Font = New System.Drawing.Font("PMingLiU", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Ter_Checked.Location = New System.Drawing.Point(64, 126)
        Me.Ter_Checked.Name = "Ter_Checked"
        Me.Ter_Checked.Size = New System.Drawing.Size(63, 23)
        Me.Ter_Checked.TabIndex = 9
        Me.Ter_Checked.Text = "Checked"
        Me.Ter_Checked.UseVisualStyleBackColor = True
        '
        'SubAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(263, 357)
        Me.Controls.Add(Me.Ter_UnChecked)
        Me.Controls.Add(Me.Ter_Checked)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Sub_TerminalID)
        Me.Name = "SubAdd"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Sub_TerminalID As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Ter_UnChecked As System.Windows.Forms.Button
    Friend WithEvents Ter_Checked As System.Windows.Forms.Button
End Class
