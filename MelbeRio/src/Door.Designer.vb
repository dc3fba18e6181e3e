<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Door
    Inherits BaseList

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
        Me.Door_name = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Door_Number = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "NAME"
        '
        'Door_name
        '
        Me.Door_name.Location = New System.Drawing.Point(55, 241)
        Me.Door_name.Name = "Door_name"
        Me.Door_name.Size = New System.Drawing.Size(121, 22)
        Me.Door_name.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(53, 277)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Door_Number"
        '
        'Door_Number
        '
        Me.Door_Number.FormattingEnabled = True
        Me.Door_Number.Items.AddRange(New Object() {"ALL", "Main Door", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.Door_Number.Location = New System.Drawing.Point(55, 292)
        Me.Door_Number.Name = "Door_Number"
        Me.Door_Number.Size = New System.Drawing.Size(121, 20)
        Me.Door_Number.TabIndex = 12
        '
        'Door
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(452, 661)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Door_name)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Door_Number)
        Me.Name = "Door"
        Me.Controls.SetChildIndex(Me.Door_Number, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Door_name, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Door_name As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Door_Number As System.Windows.Forms.ComboBox

End Class
