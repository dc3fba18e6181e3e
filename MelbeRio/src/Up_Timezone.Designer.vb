<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Up_Timezone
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
        Me.Send = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Send
        '
        Me.Send.Location = New System.Drawing.Point(117, 185)
        Me.Send.Name = "Send"
        Me.Send.Size = New System.Drawing.Size(75, 23)
        Me.Send.TabIndex = 11
        Me.Send.Text = "Send"
        Me.Send.UseVisualStyleBackColor = True
        '
        'Up_Timezone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(263, 245)
        Me.Controls.Add(Me.Send)
        Me.Name = "Up_Timezone"
        Me.Controls.SetChildIndex(Me.Send, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Send As System.Windows.Forms.Button
End Class
