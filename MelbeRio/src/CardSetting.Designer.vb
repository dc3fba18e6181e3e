<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CardSetting
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.radCardMode_1 = New System.Windows.Forms.RadioButton
        Me.radCardMode_2 = New System.Windows.Forms.RadioButton
        Me.radCardMode_3 = New System.Windows.Forms.RadioButton
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.radWG34 = New System.Windows.Forms.RadioButton
        Me.radWG26 = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.radCardMode_1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.radCardMode_2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.radCardMode_3, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 21)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(256, 92)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'radCardMode_1
        '
        Me.radCardMode_1.AutoSize = True
        Me.radCardMode_1.Location = New System.Drawing.Point(3, 3)
        Me.radCardMode_1.Name = "radCardMode_1"
        Me.radCardMode_1.Size = New System.Drawing.Size(97, 16)
        Me.radCardMode_1.TabIndex = 1
        Me.radCardMode_1.TabStop = True
        Me.radCardMode_1.Text = "Decimal display"
        Me.radCardMode_1.UseVisualStyleBackColor = True
        '
        'radCardMode_2
        '
        Me.radCardMode_2.AutoSize = True
        Me.radCardMode_2.Location = New System.Drawing.Point(3, 25)
        Me.radCardMode_2.Name = "radCardMode_2"
        Me.radCardMode_2.Size = New System.Drawing.Size(119, 16)
        Me.radCardMode_2.TabIndex = 2
        Me.radCardMode_2.TabStop = True
        Me.radCardMode_2.Text = "Hexadecimal display"
        Me.radCardMode_2.UseVisualStyleBackColor = True
        '
        'radCardMode_3
        '
        Me.radCardMode_3.AutoSize = True
        Me.radCardMode_3.Location = New System.Drawing.Point(3, 47)
        Me.radCardMode_3.Name = "radCardMode_3"
        Me.radCardMode_3.Size = New System.Drawing.Size(163, 16)
        Me.radCardMode_3.TabIndex = 3
        Me.radCardMode_3.TabStop = True
        Me.radCardMode_3.Text = "Company, Employee Number"
        Me.radCardMode_3.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(66, 192)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(147, 192)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.radWG34, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.radWG26, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 129)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(256, 46)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'radWG34
        '
        Me.radWG34.AutoSize = True
        Me.radWG34.Location = New System.Drawing.Point(3, 3)
        Me.radWG34.Name = "radWG34"
        Me.radWG34.Size = New System.Drawing.Size(54, 16)
        Me.radWG34.TabIndex = 0
        Me.radWG34.TabStop = True
        Me.radWG34.Text = "WG34"
        Me.radWG34.UseVisualStyleBackColor = True
        '
        'radWG26
        '
        Me.radWG26.AutoSize = True
        Me.radWG26.Location = New System.Drawing.Point(3, 25)
        Me.radWG26.Name = "radWG26"
        Me.radWG26.Size = New System.Drawing.Size(54, 16)
        Me.radWG26.TabIndex = 0
        Me.radWG26.TabStop = True
        Me.radWG26.Text = "WG26"
        Me.radWG26.UseVisualStyleBackColor = True
        '
        'CardSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 231)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CardSetting"
        Me.ShowIcon = False
        Me.Text = "CardSetting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents radCardMode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents radCardMode_2 As System.Windows.Forms.RadioButton
    Friend WithEvents radCardMode_3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents radWG34 As System.Windows.Forms.RadioButton
    Friend WithEvents radWG26 As System.Windows.Forms.RadioButton
End Class
