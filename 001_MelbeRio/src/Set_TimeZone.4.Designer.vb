Partial Class Set_TimeZone
    Inherits MelbeRio.SubForm

    Friend WithEvents Mon_2_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_2_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_2_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_2_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_2_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_2_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_2_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_2_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_2_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_2_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_2_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_2_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_2_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_2_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_2_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_3_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_3_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_3_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_3_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_3_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_3_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_3_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_3_start_m As System.Windows.Forms.ComboBox
    Friend WithEvents Hol_3_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Mon_3_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sun_3_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Sat_3_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Fri_3_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Thur_3_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Wed_3_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents Tues_3_end_m As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel26 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel25 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel24 As System.Windows.Forms.TableLayoutPanel
End Class
