Partial Class Set_TimeZone
    Inherits MelbeRio.SubForm

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Mon_2_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_2_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_3_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_3_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_1_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_1_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_2_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_2_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_3_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_3_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_1_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_1_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_2_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_2_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_3_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_3_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_1_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_1_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_2_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_2_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_3_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_3_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_1_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_1_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_2_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_2_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_3_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_3_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_1_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_1_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_3_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_3_start_h As System.Windows.Forms.ComboBox
End Class
