<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Up_User
    Inherits MelbeRio.SubAdd

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Send = New System.Windows.Forms.Button
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Send
        '
        Me.Send.Location = New System.Drawing.Point(117, 179)
        Me.Send.Name = "Send"
        Me.Send.Size = New System.Drawing.Size(75, 23)
        Me.Send.TabIndex = 11
        Me.Send.Text = "Send"
        Me.Send.UseVisualStyleBackColor = True
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.Location = New System.Drawing.Point(12, 208)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(239, 20)
        Me.ProgressBarX1.TabIndex = 13
        Me.ProgressBarX1.Text = "ProgressBarX1"
        Me.ProgressBarX1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 231)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 12)
        Me.Label2.TabIndex = 14
        Me.Label2.Visible = False
        '
        'Up_User
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(263, 247)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.Send)
        Me.Name = "Up_User"
        Me.Controls.SetChildIndex(Me.Send, 0)
        Me.Controls.SetChildIndex(Me.ProgressBarX1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Send As System.Windows.Forms.Button
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
