<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Group
    Inherits BaseNoList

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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Group_name = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(53, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Name"
        '
        'Group_name
        '
        Me.Group_name.Location = New System.Drawing.Point(55, 63)
        Me.Group_name.Name = "Group_name"
        Me.Group_name.Size = New System.Drawing.Size(100, 22)
        Me.Group_name.TabIndex = 10
        '
        'Group
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(452, 661)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Group_name)
        Me.Name = "Group"
        Me.Controls.SetChildIndex(Me.Group_name, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Group_name As System.Windows.Forms.TextBox
 
End Class
