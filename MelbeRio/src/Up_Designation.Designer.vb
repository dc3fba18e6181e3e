<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Up_Designation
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
        Me.Send_Des = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Send_Des
        '
        Me.Send_Des.Location = New System.Drawing.Point(117, 181)
        Me.Send_Des.Name = "Send_Des"
        Me.Send_Des.Size = New System.Drawing.Size(75, 23)
        Me.Send_Des.TabIndex = 11
        Me.Send_Des.Text = "Send"
        Me.Send_Des.UseVisualStyleBackColor = True
        '
        'Up_Designation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(263, 241)
        Me.Controls.Add(Me.Send_Des)
        Me.Name = "Up_Designation"
        Me.Controls.SetChildIndex(Me.Send_Des, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Send_Des As System.Windows.Forms.Button
End Class
