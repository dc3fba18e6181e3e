<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetDoor
  Inherits SubForm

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
    Me.TabControl1 = New System.Windows.Forms.TabControl
    Me.TabPage1 = New System.Windows.Forms.TabPage
    Me.TextBox1 = New System.Windows.Forms.TextBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.Door_id = New System.Windows.Forms.ComboBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.Terminal_id = New System.Windows.Forms.ComboBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.TabPage2 = New System.Windows.Forms.TabPage
    Me.Label8 = New System.Windows.Forms.Label
    Me.Access_Log = New System.Windows.Forms.ComboBox
    Me.Label19 = New System.Windows.Forms.Label
    Me.Label20 = New System.Windows.Forms.Label
    Me.Door_Open_Time = New System.Windows.Forms.TextBox
    Me.Label22 = New System.Windows.Forms.Label
    Me.Label18 = New System.Windows.Forms.Label
    Me.Lock_Release_Time = New System.Windows.Forms.TextBox
    Me.Label17 = New System.Windows.Forms.Label
    Me.Anti_Pass_out = New System.Windows.Forms.ComboBox
    Me.Label16 = New System.Windows.Forms.Label
    Me.Anti_Pass_in = New System.Windows.Forms.ComboBox
    Me.Label15 = New System.Windows.Forms.Label
    Me.Label14 = New System.Windows.Forms.Label
    Me.Double_Badge_Applied = New System.Windows.Forms.ComboBox
    Me.Label13 = New System.Windows.Forms.Label
    Me.Double_Badge = New System.Windows.Forms.ComboBox
    Me.Label12 = New System.Windows.Forms.Label
    Me.Exit_Button = New System.Windows.Forms.ComboBox
    Me.Label11 = New System.Windows.Forms.Label
    Me.Lock_Release = New System.Windows.Forms.ComboBox
    Me.Label10 = New System.Windows.Forms.Label
    Me.Trigger = New System.Windows.Forms.ComboBox
    Me.Label9 = New System.Windows.Forms.Label
    Me.Out_Reader_Type = New System.Windows.Forms.ComboBox
    Me.Label6 = New System.Windows.Forms.Label
    Me.Label4 = New System.Windows.Forms.Label
    Me.In_Reader_Type = New System.Windows.Forms.ComboBox
    Me.FP_PW = New System.Windows.Forms.ComboBox
    Me.CARD_PW = New System.Windows.Forms.ComboBox
    Me.Label7 = New System.Windows.Forms.Label
    Me.Label5 = New System.Windows.Forms.Label
    Me.Door_Type_1 = New System.Windows.Forms.ComboBox
    Me.Set_Door_Data = New System.Windows.Forms.Button
    Me.Cancel = New System.Windows.Forms.Button
    Me.TabControl1.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    Me.TabPage2.SuspendLayout()
    Me.SuspendLayout()
    '
    'TabControl1
    '
    Me.TabControl1.Controls.Add(Me.TabPage1)
    Me.TabControl1.Controls.Add(Me.TabPage2)
    Me.TabControl1.Location = New System.Drawing.Point(12, 12)
    Me.TabControl1.Name = "TabControl1"
    Me.TabControl1.SelectedIndex = 0
    Me.TabControl1.Size = New System.Drawing.Size(527, 337)
    Me.TabControl1.TabIndex = 0
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.TextBox1)
    Me.TabPage1.Controls.Add(Me.Label3)
    Me.TabPage1.Controls.Add(Me.Door_id)
    Me.TabPage1.Controls.Add(Me.Label2)
    Me.TabPage1.Controls.Add(Me.Terminal_id)
    Me.TabPage1.Controls.Add(Me.Label1)
    Me.TabPage1.Location = New System.Drawing.Point(4, 22)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage1.Size = New System.Drawing.Size(519, 311)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = "Info"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'TextBox1
    '
    Me.TextBox1.Location = New System.Drawing.Point(27, 200)
    Me.TextBox1.MaxLength = 20
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(222, 22)
    Me.TextBox1.TabIndex = 5
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(25, 175)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(46, 12)
    Me.Label3.TabIndex = 4
    Me.Label3.Text = "Location"
    '
    'Door_id
    '
    Me.Door_id.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Door_id.FormattingEnabled = True
    Me.Door_id.Items.AddRange(New Object() {"Main Door", "1", "2", "3", "4", "5", "6", "7", "8"})
    Me.Door_id.Location = New System.Drawing.Point(27, 124)
    Me.Door_id.Name = "Door_id"
    Me.Door_id.Size = New System.Drawing.Size(121, 20)
    Me.Door_id.TabIndex = 3
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(25, 100)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(29, 12)
    Me.Label2.TabIndex = 2
    Me.Label2.Text = "Door"
    '
    'Terminal_id
    '
    Me.Terminal_id.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Terminal_id.FormattingEnabled = True
    Me.Terminal_id.Location = New System.Drawing.Point(27, 49)
    Me.Terminal_id.Name = "Terminal_id"
    Me.Terminal_id.Size = New System.Drawing.Size(121, 20)
    Me.Terminal_id.TabIndex = 1
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(25, 25)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(47, 12)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Terminal"
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.Label8)
    Me.TabPage2.Controls.Add(Me.Access_Log)
    Me.TabPage2.Controls.Add(Me.Label19)
    Me.TabPage2.Controls.Add(Me.Label20)
    Me.TabPage2.Controls.Add(Me.Door_Open_Time)
    Me.TabPage2.Controls.Add(Me.Label22)
    Me.TabPage2.Controls.Add(Me.Label18)
    Me.TabPage2.Controls.Add(Me.Lock_Release_Time)
    Me.TabPage2.Controls.Add(Me.Label17)
    Me.TabPage2.Controls.Add(Me.Anti_Pass_out)
    Me.TabPage2.Controls.Add(Me.Label16)
    Me.TabPage2.Controls.Add(Me.Anti_Pass_in)
    Me.TabPage2.Controls.Add(Me.Label15)
    Me.TabPage2.Controls.Add(Me.Label14)
    Me.TabPage2.Controls.Add(Me.Double_Badge_Applied)
    Me.TabPage2.Controls.Add(Me.Label13)
    Me.TabPage2.Controls.Add(Me.Double_Badge)
    Me.TabPage2.Controls.Add(Me.Label12)
    Me.TabPage2.Controls.Add(Me.Exit_Button)
    Me.TabPage2.Controls.Add(Me.Label11)
    Me.TabPage2.Controls.Add(Me.Lock_Release)
    Me.TabPage2.Controls.Add(Me.Label10)
    Me.TabPage2.Controls.Add(Me.Trigger)
    Me.TabPage2.Controls.Add(Me.Label9)
    Me.TabPage2.Controls.Add(Me.Out_Reader_Type)
    Me.TabPage2.Controls.Add(Me.Label6)
    Me.TabPage2.Controls.Add(Me.Label4)
    Me.TabPage2.Controls.Add(Me.In_Reader_Type)
    Me.TabPage2.Controls.Add(Me.FP_PW)
    Me.TabPage2.Controls.Add(Me.CARD_PW)
    Me.TabPage2.Controls.Add(Me.Label7)
    Me.TabPage2.Controls.Add(Me.Label5)
    Me.TabPage2.Controls.Add(Me.Door_Type_1)
    Me.TabPage2.Location = New System.Drawing.Point(4, 22)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage2.Size = New System.Drawing.Size(519, 311)
    Me.TabPage2.TabIndex = 1
    Me.TabPage2.Text = "Data"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(298, 54)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(85, 12)
    Me.Label8.TabIndex = 8
    Me.Label8.Text = "Out Reader Type"
    '
    'Access_Log
    '
    Me.Access_Log.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Access_Log.FormattingEnabled = True
    Me.Access_Log.Location = New System.Drawing.Point(171, 274)
    Me.Access_Log.Name = "Access_Log"
    Me.Access_Log.Size = New System.Drawing.Size(121, 20)
    Me.Access_Log.TabIndex = 32
    '
    'Label19
    '
    Me.Label19.AutoSize = True
    Me.Label19.Location = New System.Drawing.Point(25, 277)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(58, 12)
    Me.Label19.TabIndex = 31
    Me.Label19.Text = "Access Log"
    '
    'Label20
    '
    Me.Label20.AutoSize = True
    Me.Label20.Location = New System.Drawing.Point(247, 250)
    Me.Label20.Name = "Label20"
    Me.Label20.Size = New System.Drawing.Size(167, 12)
    Me.Label20.TabIndex = 30
    Me.Label20.Text = "Sec ( 1 - 255, 10 = factory default)"
    '
    'Door_Open_Time
    '
    Me.Door_Open_Time.Location = New System.Drawing.Point(171, 247)
    Me.Door_Open_Time.MaxLength = 3
    Me.Door_Open_Time.Name = "Door_Open_Time"
    Me.Door_Open_Time.Size = New System.Drawing.Size(70, 22)
    Me.Door_Open_Time.TabIndex = 29
    Me.Door_Open_Time.Text = "10"
    '
    'Label22
    '
    Me.Label22.AutoSize = True
    Me.Label22.Location = New System.Drawing.Point(25, 250)
    Me.Label22.Name = "Label22"
    Me.Label22.Size = New System.Drawing.Size(114, 12)
    Me.Label22.TabIndex = 28
    Me.Label22.Text = "Door Open Delay Time"
    '
    'Label18
    '
    Me.Label18.AutoSize = True
    Me.Label18.Location = New System.Drawing.Point(247, 223)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(167, 12)
    Me.Label18.TabIndex = 27
    Me.Label18.Text = "Sec ( 1 - 255, 10 = factory default)"
    '
    'Lock_Release_Time
    '
    Me.Lock_Release_Time.Location = New System.Drawing.Point(171, 220)
    Me.Lock_Release_Time.MaxLength = 3
    Me.Lock_Release_Time.Name = "Lock_Release_Time"
    Me.Lock_Release_Time.Size = New System.Drawing.Size(70, 22)
    Me.Lock_Release_Time.TabIndex = 26
    Me.Lock_Release_Time.Text = "10"
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.Location = New System.Drawing.Point(25, 223)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(94, 12)
    Me.Label17.TabIndex = 25
    Me.Label17.Text = "Lock Release Time"
    '
    'Anti_Pass_out
    '
    Me.Anti_Pass_out.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Anti_Pass_out.FormattingEnabled = True
    Me.Anti_Pass_out.Items.AddRange(New Object() {"NONE", "1", "2", "3", "4", "5", "6", "7", "8"})
    Me.Anti_Pass_out.Location = New System.Drawing.Point(293, 195)
    Me.Anti_Pass_out.Name = "Anti_Pass_out"
    Me.Anti_Pass_out.Size = New System.Drawing.Size(81, 20)
    Me.Anti_Pass_out.TabIndex = 24
    '
    'Label16
    '
    Me.Label16.AutoSize = True
    Me.Label16.Location = New System.Drawing.Point(258, 198)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(28, 12)
    Me.Label16.TabIndex = 23
    Me.Label16.Text = "OUT"
    '
    'Anti_Pass_in
    '
    Me.Anti_Pass_in.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Anti_Pass_in.FormattingEnabled = True
    Me.Anti_Pass_in.Items.AddRange(New Object() {"NONE", "1", "2", "3", "4", "5", "6", "7", "8"})
    Me.Anti_Pass_in.Location = New System.Drawing.Point(171, 195)
    Me.Anti_Pass_in.Name = "Anti_Pass_in"
    Me.Anti_Pass_in.Size = New System.Drawing.Size(81, 20)
    Me.Anti_Pass_in.TabIndex = 22
    '
    'Label15
    '
    Me.Label15.AutoSize = True
    Me.Label15.Location = New System.Drawing.Point(148, 198)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(17, 12)
    Me.Label15.TabIndex = 21
    Me.Label15.Text = "IN"
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Location = New System.Drawing.Point(25, 198)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(103, 12)
    Me.Label14.TabIndex = 20
    Me.Label14.Text = "Anti Pass Back Level"
    '
    'Double_Badge_Applied
    '
    Me.Double_Badge_Applied.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Double_Badge_Applied.FormattingEnabled = True
    Me.Double_Badge_Applied.Location = New System.Drawing.Point(404, 169)
    Me.Double_Badge_Applied.Name = "Double_Badge_Applied"
    Me.Double_Badge_Applied.Size = New System.Drawing.Size(81, 20)
    Me.Double_Badge_Applied.TabIndex = 19
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Location = New System.Drawing.Point(341, 172)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(57, 12)
    Me.Label13.TabIndex = 18
    Me.Label13.Text = "Applied on"
    '
    'Double_Badge
    '
    Me.Double_Badge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Double_Badge.FormattingEnabled = True
    Me.Double_Badge.Location = New System.Drawing.Point(214, 166)
    Me.Double_Badge.Name = "Double_Badge"
    Me.Double_Badge.Size = New System.Drawing.Size(121, 20)
    Me.Double_Badge.TabIndex = 17
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Location = New System.Drawing.Point(25, 172)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(165, 12)
    Me.Label12.TabIndex = 16
    Me.Label12.Text = "Double Badge Control Time Zone"
    '
    'Exit_Button
    '
    Me.Exit_Button.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Exit_Button.FormattingEnabled = True
    Me.Exit_Button.Location = New System.Drawing.Point(171, 140)
    Me.Exit_Button.Name = "Exit_Button"
    Me.Exit_Button.Size = New System.Drawing.Size(121, 20)
    Me.Exit_Button.TabIndex = 15
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Location = New System.Drawing.Point(25, 143)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(113, 12)
    Me.Label11.TabIndex = 14
    Me.Label11.Text = "Exit Button Time Zone"
    '
    'Lock_Release
    '
    Me.Lock_Release.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Lock_Release.FormattingEnabled = True
    Me.Lock_Release.Location = New System.Drawing.Point(171, 112)
    Me.Lock_Release.Name = "Lock_Release"
    Me.Lock_Release.Size = New System.Drawing.Size(121, 20)
    Me.Lock_Release.TabIndex = 13
    '
    'Label10
    '
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(25, 115)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(121, 12)
    Me.Label10.TabIndex = 12
    Me.Label10.Text = "Lock Release Time Zone"
    '
    'Trigger
    '
    Me.Trigger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Trigger.FormattingEnabled = True
    Me.Trigger.Location = New System.Drawing.Point(171, 81)
    Me.Trigger.Name = "Trigger"
    Me.Trigger.Size = New System.Drawing.Size(121, 20)
    Me.Trigger.TabIndex = 11
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(25, 84)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(70, 12)
    Me.Label9.TabIndex = 10
    Me.Label9.Text = "Relay Trigger"
    '
    'Out_Reader_Type
    '
    Me.Out_Reader_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Out_Reader_Type.FormattingEnabled = True
    Me.Out_Reader_Type.Location = New System.Drawing.Point(389, 51)
    Me.Out_Reader_Type.Name = "Out_Reader_Type"
    Me.Out_Reader_Type.Size = New System.Drawing.Size(121, 20)
    Me.Out_Reader_Type.TabIndex = 9
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(25, 25)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(56, 12)
    Me.Label6.TabIndex = 4
    Me.Label6.Text = "Door Type"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(25, 25)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(119, 12)
    Me.Label4.TabIndex = 0
    Me.Label4.Text = "Finger + Pin Time Zone "
    '
    'In_Reader_Type
    '
    Me.In_Reader_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.In_Reader_Type.FormattingEnabled = True
    Me.In_Reader_Type.Location = New System.Drawing.Point(171, 51)
    Me.In_Reader_Type.Name = "In_Reader_Type"
    Me.In_Reader_Type.Size = New System.Drawing.Size(121, 20)
    Me.In_Reader_Type.TabIndex = 7
    '
    'FP_PW
    '
    Me.FP_PW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FP_PW.FormattingEnabled = True
    Me.FP_PW.Location = New System.Drawing.Point(171, 22)
    Me.FP_PW.Name = "FP_PW"
    Me.FP_PW.Size = New System.Drawing.Size(121, 20)
    Me.FP_PW.TabIndex = 2
    '
    'CARD_PW
    '
    Me.CARD_PW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.CARD_PW.FormattingEnabled = True
    Me.CARD_PW.Location = New System.Drawing.Point(171, 51)
    Me.CARD_PW.Name = "CARD_PW"
    Me.CARD_PW.Size = New System.Drawing.Size(121, 20)
    Me.CARD_PW.TabIndex = 3
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(25, 54)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(78, 12)
    Me.Label7.TabIndex = 5
    Me.Label7.Text = "In Reader Type"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(25, 54)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(109, 12)
    Me.Label5.TabIndex = 1
    Me.Label5.Text = "Card + Pin Time Zone"
    '
    'Door_Type_1
    '
    Me.Door_Type_1.FormattingEnabled = True
    Me.Door_Type_1.Location = New System.Drawing.Point(171, 22)
    Me.Door_Type_1.Name = "Door_Type_1"
    Me.Door_Type_1.Size = New System.Drawing.Size(121, 20)
    Me.Door_Type_1.TabIndex = 6
    '
    'Set_Door_Data
    '
    Me.Set_Door_Data.Location = New System.Drawing.Point(276, 367)
    Me.Set_Door_Data.Name = "Set_Door_Data"
    Me.Set_Door_Data.Size = New System.Drawing.Size(75, 23)
    Me.Set_Door_Data.TabIndex = 1
    Me.Set_Door_Data.Text = "Set"
    Me.Set_Door_Data.UseVisualStyleBackColor = True
    '
    'Cancel
    '
    Me.Cancel.Location = New System.Drawing.Point(408, 367)
    Me.Cancel.Name = "Cancel"
    Me.Cancel.Size = New System.Drawing.Size(75, 23)
    Me.Cancel.TabIndex = 2
    Me.Cancel.Text = "Exit"
    Me.Cancel.UseVisualStyleBackColor = True
    '
    'Set_Door
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.ClientSize = New System.Drawing.Size(551, 413)
    Me.Controls.Add(Me.Cancel)
    Me.Controls.Add(Me.Set_Door_Data)
    Me.Controls.Add(Me.TabControl1)
    Me.Name = "Set_Door"
    Me.TabControl1.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TabPage1.PerformLayout()
    Me.TabPage2.ResumeLayout(False)
    Me.TabPage2.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
  Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Door_id As System.Windows.Forms.ComboBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Terminal_id As System.Windows.Forms.ComboBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
  Friend WithEvents Exit_Button As System.Windows.Forms.ComboBox
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents Lock_Release As System.Windows.Forms.ComboBox
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents Trigger As System.Windows.Forms.ComboBox
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Out_Reader_Type As System.Windows.Forms.ComboBox
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents In_Reader_Type As System.Windows.Forms.ComboBox
  Friend WithEvents Door_Type_1 As System.Windows.Forms.ComboBox
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents CARD_PW As System.Windows.Forms.ComboBox
  Friend WithEvents FP_PW As System.Windows.Forms.ComboBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Access_Log As System.Windows.Forms.ComboBox
  Friend WithEvents Label19 As System.Windows.Forms.Label
  Friend WithEvents Label20 As System.Windows.Forms.Label
  Friend WithEvents Door_Open_Time As System.Windows.Forms.TextBox
  Friend WithEvents Label22 As System.Windows.Forms.Label
  Friend WithEvents Label18 As System.Windows.Forms.Label
  Friend WithEvents Lock_Release_Time As System.Windows.Forms.TextBox
  Friend WithEvents Label17 As System.Windows.Forms.Label
  Friend WithEvents Anti_Pass_out As System.Windows.Forms.ComboBox
  Friend WithEvents Label16 As System.Windows.Forms.Label
  Friend WithEvents Anti_Pass_in As System.Windows.Forms.ComboBox
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents Double_Badge_Applied As System.Windows.Forms.ComboBox
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents Double_Badge As System.Windows.Forms.ComboBox
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents Set_Door_Data As System.Windows.Forms.Button
  Friend WithEvents Cancel As System.Windows.Forms.Button
End Class
