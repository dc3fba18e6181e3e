<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class down_user
    Inherits MelbeRio.SubAdd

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
        Me.Download = New System.Windows.Forms.Button
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.Radio1 = New System.Windows.Forms.RadioButton
        Me.Radio2 = New System.Windows.Forms.RadioButton
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCompanyId = New System.Windows.Forms.TextBox
        Me.txtIdentity = New System.Windows.Forms.TextBox
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Download
        '
        Me.Download.Location = New System.Drawing.Point(117, 239)
        Me.Download.Name = "Download"
        Me.Download.Size = New System.Drawing.Size(75, 23)
        Me.Download.TabIndex = 11
        Me.Download.Text = "Download"
        Me.Download.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgressBar, Me.StatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 270)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(272, 22)
        Me.StatusStrip.TabIndex = 12
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ProgressBar
        '
        Me.ProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Visible = False
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(132, 17)
        Me.StatusLabel.Text = "ToolStripStatusLabel1"
        Me.StatusLabel.Visible = False
        '
        'Radio1
        '
        Me.Radio1.AutoSize = True
        Me.Radio1.Checked = True
        Me.Radio1.Location = New System.Drawing.Point(64, 155)
        Me.Radio1.Name = "Radio1"
        Me.Radio1.Size = New System.Drawing.Size(88, 16)
        Me.Radio1.TabIndex = 13
        Me.Radio1.TabStop = True
        Me.Radio1.Text = "Download All"
        Me.Radio1.UseVisualStyleBackColor = True
        '
        'Radio2
        '
        Me.Radio2.AutoSize = True
        Me.Radio2.Location = New System.Drawing.Point(64, 177)
        Me.Radio2.Name = "Radio2"
        Me.Radio2.Size = New System.Drawing.Size(93, 16)
        Me.Radio2.TabIndex = 14
        Me.Radio2.Text = "Download One"
        Me.Radio2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(64, 211)
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(128, 22)
        Me.TextBox1.TabIndex = 15
        Me.TextBox1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(62, 196)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "User ID"
        '
        'txtCompanyId
        '
        Me.txtCompanyId.Location = New System.Drawing.Point(64, 211)
        Me.txtCompanyId.Name = "txtCompanyId"
        Me.txtCompanyId.Size = New System.Drawing.Size(74, 22)
        Me.txtCompanyId.TabIndex = 17
        Me.txtCompanyId.Visible = False
        '
        'txtIdentity
        '
        Me.txtIdentity.Location = New System.Drawing.Point(144, 211)
        Me.txtIdentity.Name = "txtIdentity"
        Me.txtIdentity.Size = New System.Drawing.Size(67, 22)
        Me.txtIdentity.TabIndex = 17
        Me.txtIdentity.Visible = False
        '
        'down_user
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(272, 292)
        Me.Controls.Add(Me.txtIdentity)
        Me.Controls.Add(Me.txtCompanyId)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Radio2)
        Me.Controls.Add(Me.Radio1)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.Download)
        Me.Name = "down_user"
        Me.Controls.SetChildIndex(Me.Download, 0)
        Me.Controls.SetChildIndex(Me.StatusStrip, 0)
        Me.Controls.SetChildIndex(Me.Radio1, 0)
        Me.Controls.SetChildIndex(Me.Radio2, 0)
        Me.Controls.SetChildIndex(Me.TextBox1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.txtCompanyId, 0)
        Me.Controls.SetChildIndex(Me.txtIdentity, 0)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Download As System.Windows.Forms.Button
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Radio1 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio2 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyId As System.Windows.Forms.TextBox
    Friend WithEvents txtIdentity As System.Windows.Forms.TextBox
End Class
