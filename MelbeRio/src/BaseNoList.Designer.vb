<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseNoList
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
        Me.DataGridView = New System.Windows.Forms.DataGridView
        Me.UnChecked = New System.Windows.Forms.Button
        Me.Checked = New System.Windows.Forms.Button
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
        Me.ToolStrip.Size = New System.Drawing.Size(40, 671)
        Me.ToolStrip.TabIndex = 1
        Me.ToolStrip.Text = "ToolStrip"
        '
        'Query
        '
        Me.Query.Location = New System.Drawing.Point(55, 12)
        Me.Query.Name = "Query"
        Me.Query.Size = New System.Drawing.Size(75, 23)
        Me.Query.TabIndex = 2
        Me.Query.Text = "Query"
        Me.Query.UseVisualStyleBackColor = True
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
        Me.DataGridView.Size = New System.Drawing.Size(250, 600)
        Me.DataGridView.TabIndex = 5
        '
        'UnChecked
        '
        Me.UnChecked.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UnChecked.Location = New System.Drawing.Point(286, 627)
        Me.UnChecked.Name = "UnChecked"
        Me.UnChecked.Size = New System.Drawing.Size(75, 23)
        Me.UnChecked.TabIndex = 8
        Me.UnChecked.Text = "UnChecked"
        Me.UnChecked.UseVisualStyleBackColor = True
        '
        'Checked
        '
        Me.Checked.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Checked.Location = New System.Drawing.Point(194, 627)
        Me.Checked.Name = "Checked"
        Me.Checked.Size = New System.Drawing.Size(75, 23)
        Me.Checked.TabIndex = 7
        Me.Checked.Text = "Checked"
        Me.Checked.UseVisualStyleBackColor = True
        '
        'BaseNoList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(452, 671)
        Me.Controls.Add(Me.UnChecked)
        Me.Controls.Add(Me.Checked)
        Me.Controls.Add(Me.DataGridView)
        Me.Controls.Add(Me.Query)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "BaseNoList"
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents Query As System.Windows.Forms.Button
    Friend WithEvents DataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents UnChecked As System.Windows.Forms.Button
    Friend WithEvents Checked As System.Windows.Forms.Button
End Class
