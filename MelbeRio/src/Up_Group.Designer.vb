<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Up_Group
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
        Me.Send_Group = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Send_Group
        '
        Me.Send_Group.Location = New System.Drawing.Point(117, 173)
        Me.Send_Group.Name = "Send_Group"
        Me.Send_Group.Size = New System.Drawing.Size(75, 23)
        Me.Send_Group.TabIndex = 11
        Me.Send_Group.Text = "Send"
        Me.Send_Group.UseVisualStyleBackColor = True
        '
        'Up_Group
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(263, 233)
        Me.Controls.Add(Me.Send_Group)
        Me.Name = "Up_Group"
        Me.Controls.SetChildIndex(Me.Send_Group, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Send_Group As System.Windows.Forms.Button

End Class
