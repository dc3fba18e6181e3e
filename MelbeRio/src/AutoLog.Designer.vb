<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoLog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Close_bt = New System.Windows.Forms.Button
        Me.OutputLog_bt = New System.Windows.Forms.Button
        Me.Cancelall_bt = New System.Windows.Forms.Button
        Me.SeleAll_bt = New System.Windows.Forms.Button
        Me.DelAll_bt = New System.Windows.Forms.Button
        Me.delete_bt = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Close_bt
        '
        Me.Close_bt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Close_bt.Location = New System.Drawing.Point(570, 353)
        Me.Close_bt.Name = "Close_bt"
        Me.Close_bt.Size = New System.Drawing.Size(75, 30)
        Me.Close_bt.TabIndex = 12
        Me.Close_bt.Text = "Close"
        Me.Close_bt.UseVisualStyleBackColor = True
        '
        'OutputLog_bt
        '
        Me.OutputLog_bt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OutputLog_bt.Location = New System.Drawing.Point(403, 353)
        Me.OutputLog_bt.Name = "OutputLog_bt"
        Me.OutputLog_bt.Size = New System.Drawing.Size(75, 30)
        Me.OutputLog_bt.TabIndex = 10
        Me.OutputLog_bt.Text = "Output"
        Me.OutputLog_bt.UseVisualStyleBackColor = True
        '
        'Cancelall_bt
        '
        Me.Cancelall_bt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Cancelall_bt.Location = New System.Drawing.Point(320, 353)
        Me.Cancelall_bt.Name = "Cancelall_bt"
        Me.Cancelall_bt.Size = New System.Drawing.Size(75, 30)
        Me.Cancelall_bt.TabIndex = 11
        Me.Cancelall_bt.Text = "cancel select"
        Me.Cancelall_bt.UseVisualStyleBackColor = True
        '
        'SeleAll_bt
        '
        Me.SeleAll_bt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SeleAll_bt.Location = New System.Drawing.Point(237, 353)
        Me.SeleAll_bt.Name = "SeleAll_bt"
        Me.SeleAll_bt.Size = New System.Drawing.Size(75, 30)
        Me.SeleAll_bt.TabIndex = 9
        Me.SeleAll_bt.Text = "select all"
        Me.SeleAll_bt.UseVisualStyleBackColor = True
        '
        'DelAll_bt
        '
        Me.DelAll_bt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DelAll_bt.Location = New System.Drawing.Point(154, 353)
        Me.DelAll_bt.Name = "DelAll_bt"
        Me.DelAll_bt.Size = New System.Drawing.Size(75, 30)
        Me.DelAll_bt.TabIndex = 8
        Me.DelAll_bt.Text = "delete all"
        Me.DelAll_bt.UseVisualStyleBackColor = True
        '
        'delete_bt
        '
        Me.delete_bt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.delete_bt.Location = New System.Drawing.Point(71, 353)
        Me.delete_bt.Name = "delete_bt"
        Me.delete_bt.Size = New System.Drawing.Size(75, 30)
        Me.delete_bt.TabIndex = 7
        Me.delete_bt.Text = "delete"
        Me.delete_bt.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(12, 12)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(693, 333)
        Me.DataGridView1.TabIndex = 6
        '
        'AutoLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 395)
        Me.Controls.Add(Me.Close_bt)
        Me.Controls.Add(Me.OutputLog_bt)
        Me.Controls.Add(Me.Cancelall_bt)
        Me.Controls.Add(Me.SeleAll_bt)
        Me.Controls.Add(Me.DelAll_bt)
        Me.Controls.Add(Me.delete_bt)
        Me.Controls.Add(Me.DataGridView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "AutoLog"
        Me.Text = "AutoLog"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Close_bt As System.Windows.Forms.Button
    Friend WithEvents OutputLog_bt As System.Windows.Forms.Button
    Friend WithEvents Cancelall_bt As System.Windows.Forms.Button
    Friend WithEvents SeleAll_bt As System.Windows.Forms.Button
    Friend WithEvents DelAll_bt As System.Windows.Forms.Button
    Friend WithEvents delete_bt As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
End Class
