' Builds a weekly schedule editor form, with three start-to-end periods for each weekday and for
' holidays, each period picked through hour and minute combo boxes. The constructor runs designer
' setup and then calls Add_Time, which fills every hour list with "00" to "23" and every minute
' list with "00" to "59". It then sets the TextBox1 length limit from Parameter.Language and
' replaces captions with strings looked up in Parameter.ini. Add_Time_start resets all 96 boxes to
' their first entry, so it depends on Add_Time having filled them first.
Imports System.IO.Ports
Partial Public Class Set_TimeZone
    Inherits SubForm

    ''' <summary>
    ''' Seven labels are declared WithEvents so that handlers can attach to them through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    ''' <summary>
    ''' Set_Time gets no localized text in the constructor, unlike Cancel and the three Set_All
    ''' buttons, so its caption stays as set at design time.
    ''' </summary>
    Friend WithEvents Set_Time As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Set_All_1 As System.Windows.Forms.Button
    Friend WithEvents Set_All_2 As System.Windows.Forms.Button
    Friend WithEvents Set_All_3 As System.Windows.Forms.Button

    ''' <summary>
    ''' Order matters here: InitializeComponent must create the combo boxes, labels and text box
    ''' before Add_Time fills them and the captions are assigned, otherwise those members are
    ''' Nothing and the calls throw NullReferenceException.
    ''' </summary>
    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後新增任何初始設定。
        Add_Time()
        ' Only the exact string "ENGLISH" selects the 15-character limit, and any other language
        ' value gives 7. MaxLength restricts only what the user types, so text assigned to
        ' TextBox1 in code is not cut to this length.
        If Parameter.Language <> "ENGLISH" Then
            TextBox1.MaxLength = 7
        Else
            TextBox1.MaxLength = 15
        End If
        '手動設定成員文字
        Me.Label1.Text = Parameter.ini.Item("Timezone_Name")
        ' Captions come from Parameter.ini by key. Label2 uses key "Max7", and Label3 to Label10
        ' follow the day order Mon through Sun and then Holiday, the same order as the combo box
        ' groups in Add_Time.
        Me.Label2.Text = Parameter.ini.Item("Max7")
        Me.Label3.Text = Parameter.ini.Item("Mon")
        Me.Label4.Text = Parameter.ini.Item("Tues")
        Me.Label5.Text = Parameter.ini.Item("Wed")
        Me.Label6.Text = Parameter.ini.Item("Thur")
        Me.Label7.Text = Parameter.ini.Item("Fri")
        Me.Label8.Text = Parameter.ini.Item("Sat")
        Me.Label9.Text = Parameter.ini.Item("Sun")
        Me.Label10.Text = Parameter.ini.Item("Holiday")
        ' Cancel shows the "Exit" string rather than a separate cancel entry.
        Me.Cancel.Text = Parameter.ini.Item("Exit")
        ' All three Set_All buttons share the single "SET" entry, so changing that key relabels
        ' them together.
        Me.Set_All_1.Text = Parameter.ini.Item("SET")
        Me.Set_All_2.Text = Parameter.ini.Item("SET")
        Me.Set_All_3.Text = Parameter.ini.Item("SET")

    End Sub
    ''' <summary>
    ''' Selects index 0, the "00" entry, in every hour and minute box for all eight day groups, so
    ''' each of the three periods per day reads 00:00 to 00:00. Setting SelectedIndex to 0 on an
    ''' empty list throws ArgumentOutOfRangeException, so this must run only after Add_Time has
    ''' filled the lists. SelectedIndexChanged is raised for each box whose index actually changes,
    ''' so any handlers bound to these boxes fire during the reset.
    ''' </summary>
    Private Sub Add_Time_start()
        Mon_1_start_h.SelectedIndex = 0
        Mon_1_end_h.SelectedIndex = 0
        Mon_2_start_h.SelectedIndex = 0
        Mon_2_end_h.SelectedIndex = 0
        Mon_3_start_h.SelectedIndex = 0
        Mon_3_end_h.SelectedIndex = 0

        ' Minute boxes follow the hour boxes of the same day. Index 0 in a minute list is also
        ' "00", since both lists start at zero.
        Mon_1_start_m.SelectedIndex = 0
        Mon_1_end_m.SelectedIndex = 0
        Mon_2_start_m.SelectedIndex = 0
        Mon_2_end_m.SelectedIndex = 0
        Mon_3_start_m.SelectedIndex = 0
        Mon_3_end_m.SelectedIndex = 0

        Tues_1_start_h.SelectedIndex = 0
        Tues_1_end_h.SelectedIndex = 0
        Tues_2_start_h.SelectedIndex = 0
        Tues_2_end_h.SelectedIndex = 0
        Tues_3_start_h.SelectedIndex = 0
        Tues_3_end_h.SelectedIndex = 0

        Tues_1_start_m.SelectedIndex = 0
        Tues_1_end_m.SelectedIndex = 0
        Tues_2_start_m.SelectedIndex = 0
        Tues_2_end_m.SelectedIndex = 0
        Tues_3_start_m.SelectedIndex = 0
        Tues_3_end_m.SelectedIndex = 0

        Wed_1_start_h.SelectedIndex = 0
        Wed_1_end_h.SelectedIndex = 0
        Wed_2_start_h.SelectedIndex = 0
        Wed_2_end_h.SelectedIndex = 0
        Wed_3_start_h.SelectedIndex = 0
        Wed_3_end_h.SelectedIndex = 0

        Wed_1_start_m.SelectedIndex = 0
        Wed_1_end_m.SelectedIndex = 0
        Wed_2_start_m.SelectedIndex = 0
        Wed_2_end_m.SelectedIndex = 0
        Wed_3_start_m.SelectedIndex = 0
        Wed_3_end_m.SelectedIndex = 0

        Thur_1_start_h.SelectedIndex = 0
        Thur_1_end_h.SelectedIndex = 0
        Thur_2_start_h.SelectedIndex = 0
        Thur_2_end_h.SelectedIndex = 0
        Thur_3_start_h.SelectedIndex = 0
        Thur_3_end_h.SelectedIndex = 0

        Thur_1_start_m.SelectedIndex = 0
        Thur_1_end_m.SelectedIndex = 0
        Thur_2_start_m.SelectedIndex = 0
        Thur_2_end_m.SelectedIndex = 0
        Thur_3_start_m.SelectedIndex = 0
        Thur_3_end_m.SelectedIndex = 0

        Fri_1_start_h.SelectedIndex = 0
        Fri_1_end_h.SelectedIndex = 0
        Fri_2_start_h.SelectedIndex = 0
        Fri_2_end_h.SelectedIndex = 0
        Fri_3_start_h.SelectedIndex = 0
        Fri_3_end_h.SelectedIndex = 0

        Fri_1_start_m.SelectedIndex = 0
        Fri_1_end_m.SelectedIndex = 0
        Fri_2_start_m.SelectedIndex = 0
        Fri_2_end_m.SelectedIndex = 0
        Fri_3_start_m.SelectedIndex = 0
        Fri_3_end_m.SelectedIndex = 0

        Sat_1_start_h.SelectedIndex = 0
        Sat_1_end_h.SelectedIndex = 0
        Sat_2_start_h.SelectedIndex = 0
        Sat_2_end_h.SelectedIndex = 0
        Sat_3_start_h.SelectedIndex = 0
        Sat_3_end_h.SelectedIndex = 0

        Sat_1_start_m.SelectedIndex = 0
        Sat_1_end_m.SelectedIndex = 0
        Sat_2_start_m.SelectedIndex = 0
        Sat_2_end_m.SelectedIndex = 0
        Sat_3_start_m.SelectedIndex = 0
        Sat_3_end_m.SelectedIndex = 0

        Sun_1_start_h.SelectedIndex = 0
        Sun_1_end_h.SelectedIndex = 0
        Sun_2_start_h.SelectedIndex = 0
        Sun_2_end_h.SelectedIndex = 0
        Sun_3_start_h.SelectedIndex = 0
        Sun_3_end_h.SelectedIndex = 0

        Sun_1_start_m.SelectedIndex = 0
        Sun_1_end_m.SelectedIndex = 0
        Sun_2_start_m.SelectedIndex = 0
        Sun_2_end_m.SelectedIndex = 0
        Sun_3_start_m.SelectedIndex = 0
        Sun_3_end_m.SelectedIndex = 0

        ' The holiday group is reset in the same way as the seven weekdays, giving 8 groups of 12
        ' boxes, 96 in total.
        Hol_1_start_h.SelectedIndex = 0
        Hol_1_end_h.SelectedIndex = 0
        Hol_2_start_h.SelectedIndex = 0
        Hol_2_end_h.SelectedIndex = 0
        Hol_3_start_h.SelectedIndex = 0
        Hol_3_end_h.SelectedIndex = 0

        Hol_1_start_m.SelectedIndex = 0
        Hol_1_end_m.SelectedIndex = 0
        Hol_2_start_m.SelectedIndex = 0
        Hol_2_end_m.SelectedIndex = 0
        Hol_3_start_m.SelectedIndex = 0
        Hol_3_end_m.SelectedIndex = 0


    End Sub
    ''' <summary>
    ''' Appends items without clearing first, so a second call would double every list. For example,
    ''' an hour box would hold 48 entries with "00" at index 0 and again at index 24, breaking the
    ''' rule that an item's index equals its value.
    ''' </summary>
    Private Sub Add_Time()
        ' Format(i, "00") pads to two digits, so i = 7 adds "07" and i = 23 adds "23". Each hour
        ' box ends up with 24 string items, and each item's index equals its hour.
        For i = 0 To 23
            ' Items are strings, not numbers, so code reading a choice must parse SelectedItem or
            ' use SelectedIndex, which equals the numeric value here.
            Mon_1_start_h.Items.Add(Format(i, "00"))
            Mon_1_end_h.Items.Add(Format(i, "00"))
            Mon_2_start_h.Items.Add(Format(i, "00"))
            Mon_2_end_h.Items.Add(Format(i, "00"))
            Mon_3_start_h.Items.Add(Format(i, "00"))
            Mon_3_end_h.Items.Add(Format(i, "00"))

            Tues_1_start_h.Items.Add(Format(i, "00"))
            Tues_1_end_h.Items.Add(Format(i, "00"))
            Tues_2_start_h.Items.Add(Format(i, "00"))
            Tues_2_end_h.Items.Add(Format(i, "00"))
            Tues_3_start_h.Items.Add(Format(i, "00"))
            Tues_3_end_h.Items.Add(Format(i, "00"))

            Wed_1_start_h.Items.Add(Format(i, "00"))
            Wed_1_end_h.Items.Add(Format(i, "00"))
            Wed_2_start_h.Items.Add(Format(i, "00"))
            Wed_2_end_h.Items.Add(Format(i, "00"))
            Wed_3_start_h.Items.Add(Format(i, "00"))
            Wed_3_end_h.Items.Add(Format(i, "00"))

            Thur_1_start_h.Items.Add(Format(i, "00"))
            Thur_1_end_h.Items.Add(Format(i, "00"))
            Thur_2_start_h.Items.Add(Format(i, "00"))
            Thur_2_end_h.Items.Add(Format(i, "00"))
            Thur_3_start_h.Items.Add(Format(i, "00"))
            Thur_3_end_h.Items.Add(Format(i, "00"))

            Fri_1_start_h.Items.Add(Format(i, "00"))
            Fri_1_end_h.Items.Add(Format(i, "00"))
            Fri_2_start_h.Items.Add(Format(i, "00"))
            Fri_2_end_h.Items.Add(Format(i, "00"))
            Fri_3_start_h.Items.Add(Format(i, "00"))
            Fri_3_end_h.Items.Add(Format(i, "00"))

            Sat_1_start_h.Items.Add(Format(i, "00"))
            Sat_1_end_h.Items.Add(Format(i, "00"))
            Sat_2_start_h.Items.Add(Format(i, "00"))
            Sat_2_end_h.Items.Add(Format(i, "00"))
            Sat_3_start_h.Items.Add(Format(i, "00"))
            Sat_3_end_h.Items.Add(Format(i, "00"))

            Sun_1_start_h.Items.Add(Format(i, "00"))
            Sun_1_end_h.Items.Add(Format(i, "00"))
            Sun_2_start_h.Items.Add(Format(i, "00"))
            Sun_2_end_h.Items.Add(Format(i, "00"))
            Sun_3_start_h.Items.Add(Format(i, "00"))
            Sun_3_end_h.Items.Add(Format(i, "00"))

            Hol_1_start_h.Items.Add(Format(i, "00"))
            Hol_1_end_h.Items.Add(Format(i, "00"))
            Hol_2_start_h.Items.Add(Format(i, "00"))
            Hol_2_end_h.Items.Add(Format(i, "00"))
            Hol_3_start_h.Items.Add(Format(i, "00"))
            Hol_3_end_h.Items.Add(Format(i, "00"))
        Next
        ' Minute lists get 60 entries, from "00" at index 0 to "59" at index 59, so again each
        ' index equals its minute value.
        For i = 0 To 59
            Mon_1_start_m.Items.Add(Format(i, "00"))
            Mon_1_end_m.Items.Add(Format(i, "00"))
            Mon_2_start_m.Items.Add(Format(i, "00"))
            Mon_2_end_m.Items.Add(Format(i, "00"))
            Mon_3_start_m.Items.Add(Format(i, "00"))
            Mon_3_end_m.Items.Add(Format(i, "00"))

            Tues_1_start_m.Items.Add(Format(i, "00"))
            Tues_1_end_m.Items.Add(Format(i, "00"))
            Tues_2_start_m.Items.Add(Format(i, "00"))
            Tues_2_end_m.Items.Add(Format(i, "00"))
            Tues_3_start_m.Items.Add(Format(i, "00"))
            Tues_3_end_m.Items.Add(Format(i, "00"))

            Wed_1_start_m.Items.Add(Format(i, "00"))
            Wed_1_end_m.Items.Add(Format(i, "00"))
            Wed_2_start_m.Items.Add(Format(i, "00"))
            Wed_2_end_m.Items.Add(Format(i, "00"))
            Wed_3_start_m.Items.Add(Format(i, "00"))
            Wed_3_end_m.Items.Add(Format(i, "00"))

            Thur_1_start_m.Items.Add(Format(i, "00"))
            Thur_1_end_m.Items.Add(Format(i, "00"))
            Thur_2_start_m.Items.Add(Format(i, "00"))
            Thur_2_end_m.Items.Add(Format(i, "00"))
            Thur_3_start_m.Items.Add(Format(i, "00"))
            Thur_3_end_m.Items.Add(Format(i, "00"))

            Fri_1_start_m.Items.Add(Format(i, "00"))
            Fri_1_end_m.Items.Add(Format(i, "00"))
            Fri_2_start_m.Items.Add(Format(i, "00"))
            Fri_2_end_m.Items.Add(Format(i, "00"))
            Fri_3_start_m.Items.Add(Format(i, "00"))
            Fri_3_end_m.Items.Add(Format(i, "00"))

            Sat_1_start_m.Items.Add(Format(i, "00"))
            Sat_1_end_m.Items.Add(Format(i, "00"))
            Sat_2_start_m.Items.Add(Format(i, "00"))
            Sat_2_end_m.Items.Add(Format(i, "00"))
            Sat_3_start_m.Items.Add(Format(i, "00"))
            Sat_3_end_m.Items.Add(Format(i, "00"))

            Sun_1_start_m.Items.Add(Format(i, "00"))
            Sun_1_end_m.Items.Add(Format(i, "00"))
            Sun_2_start_m.Items.Add(Format(i, "00"))
            Sun_2_end_m.Items.Add(Format(i, "00"))
            Sun_3_start_m.Items.Add(Format(i, "00"))
            Sun_3_end_m.Items.Add(Format(i, "00"))


            ' Holiday minute boxes are filled last in this loop, so once it ends all 96 boxes hold
            ' their full lists before Add_Time_start or any other code sets a selection.
            Hol_1_start_m.Items.Add(Format(i, "00"))
            Hol_1_end_m.Items.Add(Format(i, "00"))
            Hol_2_start_m.Items.Add(Format(i, "00"))
            Hol_2_end_m.Items.Add(Format(i, "00"))
            Hol_3_start_m.Items.Add(Format(i, "00"))
            Hol_3_end_m.Items.Add(Format(i, "00"))


        Next


    End Sub


End Class
