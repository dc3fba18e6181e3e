<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Set_Terminal
    Inherits MelbeRio.SubForm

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

    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TerInfo As System.Windows.Forms.TabPage
    Friend WithEvents Ter_Work As System.Windows.Forms.TabPage
    Friend WithEvents FP As System.Windows.Forms.TabPage
    Friend WithEvents Ter_Comm As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Ter_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Ter_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Ter_Title As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Accessory As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Access_Close As System.Windows.Forms.RadioButton
    Friend WithEvents Access_Open As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Master_Slave As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents WG_Input As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents External_Reader As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents WG_Output_Close As System.Windows.Forms.RadioButton
    Friend WithEvents WG_Output_Open As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents WG_Output As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Access_Event_Ignored As System.Windows.Forms.RadioButton
    Friend WithEvents Access_Event_Recorded As System.Windows.Forms.RadioButton
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Cardid_Format_Code As System.Windows.Forms.RadioButton
    Friend WithEvents Cardid_Format_Raw As System.Windows.Forms.RadioButton
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Set_Ter As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents DB_Clock_Close As System.Windows.Forms.RadioButton
    Friend WithEvents DB_Clock_Open As System.Windows.Forms.RadioButton
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Keyin_id_No As System.Windows.Forms.RadioButton
    Friend WithEvents Keyin_id_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Funkey_Mode_Auto As System.Windows.Forms.RadioButton
    Friend WithEvents Funkey_Mode_Manual As System.Windows.Forms.RadioButton
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Dup_FP_Disallowed As System.Windows.Forms.RadioButton
    Friend WithEvents Dup_FP_Allowed As System.Windows.Forms.RadioButton
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents FP_Mode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents FP_Mode_N As System.Windows.Forms.RadioButton
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Security_Level As System.Windows.Forms.ComboBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents IP_2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents IP_1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents IP_3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Subnet_2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Subnet_1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents IP_4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Dns_4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Dns_3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Dns_2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Dns_1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gateway_4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gateway_3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gateway_2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gateway_1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Subnet_4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Subnet_3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Ter_id As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Late_Time As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Ter_Port As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Lcd_Sleep_Time As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Main_Time_Minute As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Main_Time_Hour As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Last_Scan_Time As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Tmpsize As System.Windows.Forms.ComboBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Key_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents Key_No As System.Windows.Forms.RadioButton
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Key_6 As System.Windows.Forms.TextBox
    Friend WithEvents Key_5 As System.Windows.Forms.TextBox
    Friend WithEvents Key_4 As System.Windows.Forms.TextBox
    Friend WithEvents Key_3 As System.Windows.Forms.TextBox
    Friend WithEvents Key_2 As System.Windows.Forms.TextBox
    Friend WithEvents Key_1 As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label60 As System.Windows.Forms.Label
End Class
