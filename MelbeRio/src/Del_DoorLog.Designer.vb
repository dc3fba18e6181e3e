<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Del_DoorLog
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
        Me.Del_Log = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Del_Log
        '
        Me.Del_Log.Location = New System.Drawing.Point(117, 168)
        Me.Del_Log.Name = "Del_Log"
        Me.Del_Log.Size = New System.Drawing.Size(75, 23)
        Me.Del_Log.TabIndex = 11
        Me.Del_Log.Text = "DEL"
        Me.Del_Log.UseVisualStyleBackColor = True
        '
        'Del_DoorLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(263, 220)
        Me.Controls.Add(Me.Del_Log)
        Me.Name = "Del_DoorLog"
        Me.Controls.SetChildIndex(Me.Del_Log, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Del_Log As System.Windows.Forms.Button
End Class
