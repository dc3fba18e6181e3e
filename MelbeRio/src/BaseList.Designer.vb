<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseList
    Inherits MelbeRio.BaseForm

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
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.Query = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Base_TerminalID = New System.Windows.Forms.CheckedListBox
        Me.DataGridView = New System.Windows.Forms.DataGridView
        Me.Checked = New System.Windows.Forms.Button
        Me.UnChecked = New System.Windows.Forms.Button
        Me.Ter_Checked = New System.Windows.Forms.Button
        Me.Ter_UnChecked = New System.Windows.Forms.Button
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.AutoSize = False
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip.Size = New System.Drawing.Size(40, 466)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip"
        '
        'Query
        '
        Me.Query.Location = New System.Drawing.Point(55, 12)
        Me.Query.Name = "Query"
        Me.Query.Size = New System.Drawing.Size(75, 23)
        Me.Query.TabIndex = 1
        Me.Query.Text = "Query"
        Me.Query.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(53, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Terminal"
        '
        'Base_TerminalID
        '
        Me.Base_TerminalID.FormattingEnabled = True
        Me.Base_TerminalID.Location = New System.Drawing.Point(55, 62)
        Me.Base_TerminalID.Name = "Base_TerminalID"
        Me.Base_TerminalID.Size = New System.Drawing.Size(128, 123)
        Me.Base_TerminalID.TabIndex = 3
        '
        'DataGridView
        '
        Me.DataGridView.AllowUserToAddRows = False
        Me.DataGridView.AllowUserToDeleteRows = False
        Me.DataGridView.AllowUserToResizeRows = False
        Me.DataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView.Location = New System.Drawing.Point(194, 12)
        Me.DataGridView.MultiSelect = False
        Me.DataGridView.Name = "DataGridView"
        Me.DataGridView.RowTemplate.Height = 24
        Me.DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView.Size = New System.Drawing.Size(246, 403)
        Me.DataGridView.TabIndex = 4
        '
        'Checked
        '
        Me.Checked.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Checked.Location = New System.Drawing.Point(194, 431)
        Me.Checked.Name = "Checked"
        Me.Checked.Size = New System.Drawing.Size(75, 23)
        Me.Checked.TabIndex = 5
        Me.Checked.Text = "Checked"
        Me.Checked.UseVisualStyleBackColor = True
        '
        'UnChecked
        '
        Me.UnChecked.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UnChecked.Location = New System.Drawing.Point(284, 431)
        Me.UnChecked.Name = "UnChecked"
        Me.UnChecked.Size = New System.Drawing.Size(75, 23)
        Me.UnChecked.TabIndex = 6
        Me.UnChecked.Text = "UnChecked"
        Me.UnChecked.UseVisualStyleBackColor = True
        '
        'Ter_Checked
        '
        Me.Ter_Checked.Font = New System.Drawing.Font("新細明體", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Ter_Checked.Location = New System.Drawing.Point(55, 191)
        Me.Ter_Checked.Name = "Ter_Checked"
        Me.Ter_Checked.Size = New System.Drawing.Size(63, 23)
        Me.Ter_Checked.TabIndex = 7
        Me.Ter_Checked.Text = "Checked"
        Me.Ter_Checked.UseVisualStyleBackColor = True
        '
        'Ter_UnChecked
        '
        Me.Ter_UnChecked.Font = New System.Drawing.Font("新細明體", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Ter_UnChecked.Location = New System.Drawing.Point(120, 191)
        Me.Ter_UnChecked.Name = "Ter_UnChecked"
        Me.Ter_UnChecked.Size = New System.Drawing.Size(63, 23)
        Me.Ter_UnChecked.TabIndex = 8
        Me.Ter_UnChecked.Text = "UnChecked"
        Me.Ter_UnChecked.UseVisualStyleBackColor = True
        '
        'BaseList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(452, 466)
        Me.Controls.Add(Me.Ter_UnChecked)
        Me.Controls.Add(Me.Ter_Checked)
        Me.Controls.Add(Me.UnChecked)
        Me.Controls.Add(Me.Checked)
        Me.Controls.Add(Me.DataGridView)
        Me.Controls.Add(Me.Base_TerminalID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Query)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "BaseList"
        Me.ShowInTaskbar = False
        Me.Text = " "
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents Query As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Base_TerminalID As System.Windows.Forms.CheckedListBox
    Friend WithEvents DataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents Checked As System.Windows.Forms.Button
    Friend WithEvents UnChecked As System.Windows.Forms.Button
    Friend WithEvents Ter_Checked As System.Windows.Forms.Button
    Friend WithEvents Ter_UnChecked As System.Windows.Forms.Button
End Class
