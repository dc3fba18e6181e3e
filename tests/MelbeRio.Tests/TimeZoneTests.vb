''' <summary>
''' Drives the Time_Zone screen and its Set_TimeZone dialog through the Screens and UI helpers, and
''' checks the Timezone and Timeset tables with SQL after each step. Range fills one slot's four
''' hour and minute boxes. Leave raises the panel's Validating event as focus leaving it would. Zone
''' reads back zone 2's name together with the time sets of four of its slots. The tests add, edit,
''' search and delete a schedule; they check that a range is validated on leaving and that a name is
''' used once; and they check that deleting a zone removes only the time sets no other zone uses.
''' </summary>
Public Class TimeZoneTests
    ''' <summary>Sets one range of the schedule, e.g. Range(d, "Mon_1", "08", "00", "17", "30").</summary>
    Private Shared Sub Range(ByVal d As Form, ByVal slot As String, ByVal sh As String, ByVal sm As String, ByVal eh As String, ByVal em As String)
        UI.Find(Of ComboBox)(d, slot & "_start_h").SelectedItem = sh
        UI.Find(Of ComboBox)(d, slot & "_start_m").SelectedItem = sm
        UI.Find(Of ComboBox)(d, slot & "_end_h").SelectedItem = eh
        UI.Find(Of ComboBox)(d, slot & "_end_m").SelectedItem = em
    End Sub

    ''' <summary>Raises the Validating that focus leaving the panel raises; True when leaving is allowed.</summary>
    Private Shared Function Leave(ByVal d As Form, ByVal panel As String) As Boolean
        Dim e As New ComponentModel.CancelEventArgs()
        ' OnValidating is protected on Control, so it is reached by reflection. It is handed the
        ' same CancelEventArgs that is read back below, and a handler that sets Cancel refuses the
        ' move.
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(UI.Find(Of Control)(d, panel), {e})
        Return Not e.Cancel
    End Function

    ''' <summary>
    ''' IN collapses repeated ids, so slots that share one time set list it once. After Set_All_1,
    ''' MON1, SUN1 and HOL1 share the new set, so the value lists just two sets, in TIME_ID order.
    ''' </summary>
    Private Const Zone As String = "SELECT TIMEZONE_NAME || '|' || (SELECT GROUP_CONCAT(t.TIME_SET, ',') FROM (SELECT TIME_SET FROM Timeset WHERE TIME_ID IN (z.MON1, z.MON2, z.SUN1, z.HOL1) ORDER BY TIME_ID) t) FROM Timezone z WHERE TIMEZONE_ID = 2"

    <Fact>
    Public Sub AddEditSearchAndDeleteAWeeklySchedule()
        Program.Restart()
        Dim f As Form = Screens.Open("Main_Timezone", "Time_Zone")
        Screens.Dialog("Set_TimeZone", Sub(d)
                                           UI.Find(Of TextBox)(d, "TextBox1").Text = "Office"
                                           Range(d, "Mon_1", "08", "00", "17", "30")
                                           UI.Click(d, "Set_All_1")
                                       End Sub, "Set_Time")
        Screens.Tool(f, 0)
        Assert.Equal("Office|00:00~00:00,08:00~17:30", Program.Scalar(Zone))
        ' SQLite yields 1 for a true comparison. So 1 means Set_All_1 copied Mon_1's set to every
        ' day checked and to the holiday, while MON2 stayed at set 1.
        Assert.Equal(1L, Program.Scalar("SELECT MON1 = TUES1 AND MON1 = SAT1 AND MON1 = SUN1 AND MON1 = HOL1 AND MON2 = 1 FROM Timezone WHERE TIMEZONE_ID = 2"))
        Assert.Contains("08:00~17:30", Screens.Column(f, "MON_1"))

        Screens.Pick(f, "timezone_id", "2")
        Screens.Dialog("Set_TimeZone", Sub(d)
                                           ' Sun_1 shows the 17 end hour, so the copied range is
                                           ' loaded back when editing.
                                           Assert.Equal("17", UI.Find(Of ComboBox)(d, "Sun_1_end_h").Text)
                                           UI.Find(Of TextBox)(d, "TextBox1").Text = "Office hours"
                                           Range(d, "Mon_2", "12", "00", "13", "00")
                                       End Sub, "Set_Time")
        Screens.Tool(f, 2)
        Assert.Equal("Office hours|08:00~17:30,12:00~13:00", Program.Scalar(Zone))

        ' The name search matches part of a name, so "hours" finds only "Office hours". The empty
        ' search afterwards restores the full list.
        UI.Run(Sub() UI.Find(Of TextBox)(f, "Time_name").Text = "hours")
        UI.Run(Sub() UI.Click(f, "Query"))
        Assert.Equal({"Office hours"}, Screens.Column(f, "timezone_name"))
        UI.Run(Sub() UI.Find(Of TextBox)(f, "Time_name").Text = "")
        UI.Run(Sub() UI.Click(f, "Query"))

        ' The zone goes, and with it the time sets no zone uses; 0 and 1 are kept.
        Screens.Pick(f, "timezone_id", "2", True)
        Screens.Pick(f, "timezone_id", "1", True)
        Screens.Tool(f, 1)
        Assert.Equal("0,1", Program.Scalar("SELECT GROUP_CONCAT(TIMEZONE_ID, ',') FROM Timezone"))
        Assert.Equal("00:00~00:00,00:00~23:59", Program.Scalar("SELECT GROUP_CONCAT(TIME_SET, ',') FROM (SELECT TIME_SET FROM Timeset ORDER BY TIME_ID)"))
        ' UI.Messages holds every message box of the test in order: the texts of the two saves,
        ' then the two of the delete.
        Assert.Equal({MelbeRio.Parameter.ini("ATIS") & "!", MelbeRio.Parameter.ini("MTIS") & "!", MelbeRio.Parameter.ini("AYSTDD"), MelbeRio.Parameter.ini("LogDeleted") & "!"}, UI.Messages)
    End Sub

    <Fact>
    Public Sub ARangeIsCheckedWhenLeftAndANameIsUsedOnce()
        Program.Restart()
        Dim f As Form = Screens.Open("Main_Timezone", "Time_Zone")
        Dim valid As Boolean() = Nothing
        Screens.Dialog("Set_TimeZone", Sub(d)
                                           ' 22:00 to 06:00 ends before it starts and must be
                                           ' refused on leaving; 06:00 to 22:00 is accepted.
                                           Range(d, "Mon_1", "22", "00", "06", "00")
                                           Dim wrong As Boolean = Leave(d, "TableLayoutPanel2")
                                           Range(d, "Mon_1", "06", "00", "22", "00")
                                           Dim right As Boolean = Leave(d, "TableLayoutPanel2")
                                           ' Typed one-digit minutes: 08:30 to 17:5 is in order.
                                           UI.Find(Of ComboBox)(d, "Mon_1_end_h").Text = "17"
                                           UI.Find(Of ComboBox)(d, "Mon_1_end_m").Text = "5"
                                           UI.Find(Of ComboBox)(d, "Mon_1_start_h").Text = "08"
                                           UI.Find(Of ComboBox)(d, "Mon_1_start_m").Text = "30"
                                           valid = {wrong, right, Leave(d, "TableLayoutPanel2")}
                                           Range(d, "Mon_1", "06", "00", "22", "00")
                                           ' "always" differs from the existing ALWAYS zone only
                                           ' in case, yet the save is refused. The count therefore
                                           ' stays at the two zones the database starts with.
                                           UI.Find(Of TextBox)(d, "TextBox1").Text = "always"
                                       End Sub, "Set_Time")
        Screens.Tool(f, 0)
        Assert.Equal({False, True, True}, valid)
        Assert.Equal(2L, Program.Scalar("SELECT COUNT(*) FROM Timezone"))
        ' The first text comes from the refused 22:00 to 06:00 range, the second from the refused
        ' name.
        Assert.Equal({"Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MelbeRio.Parameter.ini("TNNIE") & "!"}, UI.Messages)
    End Sub

    <Fact>
    Public Sub DeletingAZoneFromTwoFoundRowsKeepsTheTimeSetsOtherZonesUse()
        ' Zone 1 is set to use time set 3 on MON1. Zone 2, LATE, uses set 4 on MON1 and set 1 in
        ' every other slot.
        Program.Restart("INSERT INTO Timeset (TIME_ID, TIME_SET) VALUES (3, '08:00~17:00'), (4, '18:00~22:00')",
                        "UPDATE Timezone SET MON1 = 3 WHERE TIMEZONE_ID = 1",
                        "INSERT INTO Timezone SELECT 2, 'LATE', 4, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1")
        Dim f As Form = Screens.Open("Main_Timezone", "Time_Zone")
        ' "L" occurs in both ALWAYS and LATE, so both rows are found.
        UI.Run(Sub() UI.Find(Of TextBox)(f, "Time_name").Text = "L")
        UI.Run(Sub() UI.Click(f, "Query"))
        Assert.Equal({"ALWAYS", "LATE"}, Screens.Column(f, "timezone_name"))
        Screens.Pick(f, "timezone_id", "2", True)
        Screens.Tool(f, 1)
        ' Zone 1 still uses time set 3; only 4 goes.
        Assert.Equal("1,2,3", Program.Scalar("SELECT GROUP_CONCAT(TIME_ID, ',') FROM (SELECT TIME_ID FROM Timeset ORDER BY TIME_ID)"))
    End Sub
End Class
