<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Designation
    Inherits BaseNoList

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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Seacher_Designation = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Designation"
        '
        'Seacher_Designation
        '
        Me.Seacher_Designation.Location = New System.Drawing.Point(55, 71)
        Me.Seacher_Designation.MaxLength = 20
        Me.Seacher_Designation.Name = "Seacher_Designation"
        Me.Seacher_Designation.Size = New System.Drawing.Size(100, 22)
        Me.Seacher_Designation.TabIndex = 10
        '
        'Designation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(452, 661)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Seacher_Designation)
        Me.Name = "Designation"
        Me.Controls.SetChildIndex(Me.Seacher_Designation, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Seacher_Designation As System.Windows.Forms.TextBox
End Class
