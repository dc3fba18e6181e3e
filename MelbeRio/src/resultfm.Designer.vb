<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class resultfm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.msg_btn = New System.Windows.Forms.Button
        Me.msg_txt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'msg_btn
        '
        Me.msg_btn.Location = New System.Drawing.Point(98, 222)
        Me.msg_btn.Name = "msg_btn"
        Me.msg_btn.Size = New System.Drawing.Size(75, 23)
        Me.msg_btn.TabIndex = 3
        Me.msg_btn.Text = "Close"
        Me.msg_btn.UseVisualStyleBackColor = True
        '
        'msg_txt
        '
        Me.msg_txt.Location = New System.Drawing.Point(7, 7)
        Me.msg_txt.Multiline = True
        Me.msg_txt.Name = "msg_txt"
        Me.msg_txt.ReadOnly = True
        Me.msg_txt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.msg_txt.Size = New System.Drawing.Size(260, 209)
        Me.msg_txt.TabIndex = 2
        '
        'resultfm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(274, 252)
        Me.Controls.Add(Me.msg_btn)
        Me.Controls.Add(Me.msg_txt)
        Me.Name = "resultfm"
        Me.Text = "Message"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents msg_btn As System.Windows.Forms.Button
    Friend WithEvents msg_txt As System.Windows.Forms.TextBox
End Class
