<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Down_DoorLog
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Down_New = New System.Windows.Forms.RadioButton
        Me.Down_All = New System.Windows.Forms.RadioButton
        Me.ProgressBar = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.StatusLabel1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Download
        '
        Me.Download.Location = New System.Drawing.Point(117, 236)
        Me.Download.Name = "Download"
        Me.Download.Size = New System.Drawing.Size(75, 23)
        Me.Download.TabIndex = 11
        Me.Download.Text = "Download"
        Me.Download.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Down_New)
        Me.Panel1.Controls.Add(Me.Down_All)
        Me.Panel1.Location = New System.Drawing.Point(64, 155)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(128, 47)
        Me.Panel1.TabIndex = 12
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(64, 208)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(64, 16)
        Me.CheckBox1.TabIndex = 30
        Me.CheckBox1.Text = "Auto del"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Down_New
        '
        Me.Down_New.AutoSize = True
        Me.Down_New.Checked = True
        Me.Down_New.Location = New System.Drawing.Point(0, 25)
        Me.Down_New.Name = "Down_New"
        Me.Down_New.Size = New System.Drawing.Size(95, 16)
        Me.Down_New.TabIndex = 1
        Me.Down_New.TabStop = True
        Me.Down_New.Text = "Download New"
        Me.Down_New.UseVisualStyleBackColor = True
        '
        'Down_All
        '
        Me.Down_All.AutoSize = True
        Me.Down_All.Location = New System.Drawing.Point(0, 3)
        Me.Down_All.Name = "Down_All"
        Me.Down_All.Size = New System.Drawing.Size(96, 16)
        Me.Down_All.TabIndex = 0
        Me.Down_All.Text = "Download ALL"
        Me.Down_All.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(-1, 265)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(263, 23)
        Me.ProgressBar.TabIndex = 14
        Me.ProgressBar.TabStop = False
        Me.ProgressBar.Text = "ProgressBarX1"
        Me.ProgressBar.Visible = False
        '
        'StatusLabel1
        '
        Me.StatusLabel1.AutoSize = True
        Me.StatusLabel1.Location = New System.Drawing.Point(62, 265)
        Me.StatusLabel1.Name = "StatusLabel1"
        Me.StatusLabel1.Size = New System.Drawing.Size(0, 12)
        Me.StatusLabel1.TabIndex = 15
        Me.StatusLabel1.Visible = False
        '
        'Down_DoorLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(263, 316)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Download)
        Me.Controls.Add(Me.StatusLabel1)
        Me.Name = "Down_DoorLog"
        Me.Controls.SetChildIndex(Me.StatusLabel1, 0)
        Me.Controls.SetChildIndex(Me.Download, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.ProgressBar, 0)
        Me.Controls.SetChildIndex(Me.CheckBox1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Download As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Down_New As System.Windows.Forms.RadioButton
    Friend WithEvents Down_All As System.Windows.Forms.RadioButton
    Friend WithEvents ProgressBar As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents StatusLabel1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
