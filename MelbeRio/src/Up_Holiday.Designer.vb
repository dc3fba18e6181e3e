<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Up_Holiday
    Inherits MelbeRio.SubAdd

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
        Me.Send_Hol = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Send_Hol
        '
        Me.Send_Hol.Location = New System.Drawing.Point(117, 173)
        Me.Send_Hol.Name = "Send_Hol"
        Me.Send_Hol.Size = New System.Drawing.Size(75, 23)
        Me.Send_Hol.TabIndex = 11
        Me.Send_Hol.Text = "SEND"
        Me.Send_Hol.UseVisualStyleBackColor = True
        '
        'Up_Holiday
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(263, 223)
        Me.Controls.Add(Me.Send_Hol)
        Me.Name = "Up_Holiday"
        Me.Controls.SetChildIndex(Me.Send_Hol, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Send_Hol As System.Windows.Forms.Button
End Class
