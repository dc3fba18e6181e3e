<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TerminalInfo
    Inherits MelbeRio.BaseNoList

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
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Ter_id = New System.Windows.Forms.TextBox
        Me.Ter_Title = New System.Windows.Forms.TextBox
        Me.Ter_Name = New System.Windows.Forms.TextBox
        Me.Ter_ip = New System.Windows.Forms.TextBox
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(53, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "TID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 12)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "TITLE"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(53, 154)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "NAME"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(53, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 12)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "IP"
        '
        'Ter_id
        '
        Me.Ter_id.Location = New System.Drawing.Point(55, 63)
        Me.Ter_id.Name = "Ter_id"
        Me.Ter_id.Size = New System.Drawing.Size(100, 22)
        Me.Ter_id.TabIndex = 13
        '
        'Ter_Title
        '
        Me.Ter_Title.Location = New System.Drawing.Point(55, 115)
        Me.Ter_Title.Name = "Ter_Title"
        Me.Ter_Title.Size = New System.Drawing.Size(100, 22)
        Me.Ter_Title.TabIndex = 14
        '
        'Ter_Name
        '
        Me.Ter_Name.Location = New System.Drawing.Point(55, 169)
        Me.Ter_Name.Name = "Ter_Name"
        Me.Ter_Name.Size = New System.Drawing.Size(100, 22)
        Me.Ter_Name.TabIndex = 15
        '
        'Ter_ip
        '
        Me.Ter_ip.Location = New System.Drawing.Point(55, 223)
        Me.Ter_ip.Name = "Ter_ip"
        Me.Ter_ip.Size = New System.Drawing.Size(100, 22)
        Me.Ter_ip.TabIndex = 16
        '
        'Timer
        '
        Me.Timer.Interval = 5000
        '
        'BackgroundWorker
        '
        Me.BackgroundWorker.WorkerReportsProgress = True
        '
        'TerminalInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(452, 661)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Ter_id)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Ter_Title)
        Me.Controls.Add(Me.Ter_Name)
        Me.Controls.Add(Me.Ter_ip)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Name = "TerminalInfo"
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Ter_ip, 0)
        Me.Controls.SetChildIndex(Me.Ter_Name, 0)
        Me.Controls.SetChildIndex(Me.Ter_Title, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Ter_id, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Ter_id As System.Windows.Forms.TextBox
    Friend WithEvents Ter_Title As System.Windows.Forms.TextBox
    Friend WithEvents Ter_Name As System.Windows.Forms.TextBox
    Friend WithEvents Ter_ip As System.Windows.Forms.TextBox
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
End Class
