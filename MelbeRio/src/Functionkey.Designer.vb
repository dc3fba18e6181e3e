<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Functionkey
    Inherits MelbeRio.BaseNoList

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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Seacher_Functionkey = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "FKey Name"
        '
        'Seacher_Functionkey
        '
        Me.Seacher_Functionkey.Location = New System.Drawing.Point(55, 67)
        Me.Seacher_Functionkey.MaxLength = 20
        Me.Seacher_Functionkey.Name = "Seacher_Functionkey"
        Me.Seacher_Functionkey.Size = New System.Drawing.Size(100, 22)
        Me.Seacher_Functionkey.TabIndex = 12
        '
        'Functionkey
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(452, 661)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Seacher_Functionkey)
        Me.Name = "Functionkey"
        Me.Controls.SetChildIndex(Me.Seacher_Functionkey, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Seacher_Functionkey As System.Windows.Forms.TextBox
End Class
