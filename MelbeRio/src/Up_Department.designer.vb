<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Up_Department
    Inherits MelbeRio.SubAdd

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Send_Dep = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Send_Dep
        '
        Me.Send_Dep.Location = New System.Drawing.Point(117, 181)
        Me.Send_Dep.Name = "Send_Dep"
        Me.Send_Dep.Size = New System.Drawing.Size(75, 23)
        Me.Send_Dep.TabIndex = 11
        Me.Send_Dep.Text = "Send"
        Me.Send_Dep.UseVisualStyleBackColor = True
        '
        'Up_Department
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(261, 278)
        Me.Controls.Add(Me.Send_Dep)
        Me.Name = "Up_Department"
        Me.Controls.SetChildIndex(Me.Send_Dep, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Send_Dep As System.Windows.Forms.Button
End Class
