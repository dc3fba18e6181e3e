<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetDepartment
    Inherits MelbeRio.SubForm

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
        Me.Label3 = New System.Windows.Forms.Label
        Me.Set_Department_Name = New System.Windows.Forms.TextBox
        Me.Set_Dep = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(68, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Department Name"
        '
        'Set_Department_Name
        '
        Me.Set_Department_Name.Location = New System.Drawing.Point(70, 63)
        Me.Set_Department_Name.MaxLength = 7
        Me.Set_Department_Name.Name = "Set_Department_Name"
        Me.Set_Department_Name.Size = New System.Drawing.Size(128, 22)
        Me.Set_Department_Name.TabIndex = 17
        '
        'Set_Dep
        '
        Me.Set_Dep.Location = New System.Drawing.Point(123, 102)
        Me.Set_Dep.Name = "Set_Dep"
        Me.Set_Dep.Size = New System.Drawing.Size(75, 23)
        Me.Set_Dep.TabIndex = 18
        Me.Set_Dep.Text = "Set"
        Me.Set_Dep.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(204, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 12)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "(Max 15 Char)"
        '
        'Set_Department
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(292, 166)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Set_Department_Name)
        Me.Controls.Add(Me.Set_Dep)
        Me.Name = "Set_Department"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Set_Department_Name As System.Windows.Forms.TextBox
    Friend WithEvents Set_Dep As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
