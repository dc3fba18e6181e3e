Partial Class Set_TimeZone
    Inherits MelbeRio.SubForm

    Friend WithEvents Sat_2_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_2_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_3_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_3_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_2_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_2_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_1_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_1_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_3_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_3_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_2_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_2_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_1_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_1_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_1_start_h As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_1_end_h As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Hol_1_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_1_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_1_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_1_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_1_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_1_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_1_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_1_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_1_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_1_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_1_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_1_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_1_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_1_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_1_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_1_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_2_start_m As System.Windows.Forms.ComboBox
End Class
