''' <summary>
''' Drives the automatic-backup setup form, opened from the main menu, through UI.Run and UI.Get,
''' then checks what it stored with SQL on AutoBakRule and AutoLog. Each test starts from
''' Program.Restart with its own seed rows, then compares the message boxes collected in UI.Messages
''' and the row counts. RunLog opens the run-log form from the setup form's CheckLog button. A
''' handler registered with UI.OnForm does the test's steps on that form and then closes it.
''' </summary>
Public Class AutoRunTests
    Private Shared Function Rules() As MelbeRio.AutoBak
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Main_AutoBackupSetup.PerformClick())
        Return UI.Get(Function() MelbeRio.My.MyProject.Forms.AutoBak)
    End Function

    Private Shared Function Rule(ByVal uid As Integer) As String
        ' Joins one rule row into a single pipe-separated string, with a null BAK_DAY written as
        ' "null", so one comparison checks every field.
        Return CStr(Program.Scalar("SELECT TERMINAL_GROUP || '|' || EVERY_MODE || '|' || IFNULL(BAK_DAY, 'null') || '|' || BAK_HOUR || '|' || BAK_MIN || '|' || AUTO_CONF || '|' || AUTO_DEL FROM AutoBakRule WHERE uid = " & uid))
    End Function

    <Fact>
    Public Sub AddsMonthWeekAndDayRulesAndDeletesOne()
        Program.Restart(People)
        Dim f = Rules()
        UI.Run(Sub()
                   f.Base_TerminalID.SetItemChecked(0, True)
                   f.Base_TerminalID.SetItemChecked(1, True)
                   f.Add_Mode.SelectedIndex = 0
                   f.Add_Day.SelectedItem = "15"
                   f.Add_Hour.SelectedItem = "07"
                   f.Add_Minute.SelectedItem = "30"
                   f.CheckBox1.Checked = True
                   f.Add_AutoBak.PerformClick()
                   f.Base_TerminalID.SetItemChecked(0, False)
                   f.Add_Mode.SelectedIndex = 1
                   f.Add_Day.SelectedIndex = 2
                   f.CheckBox1.Checked = False
                   f.CheckBox3.Checked = True
                   f.Add_AutoBak.PerformClick()
                   ' The day rule keeps the hour, minute and check boxes left from the week rule.
                   f.Add_Mode.SelectedIndex = 2
                   f.Add_AutoBak.PerformClick()
               End Sub)
        Assert.Equal(Enumerable.Repeat(MelbeRio.Parameter.ini("ADIS") & "!", 3), UI.Messages)
        ' Both terminals ticked give "001,002". The hour "07" and minute "30" are stored as 7 and
        ' 30, and CheckBox1 sets AUTO_CONF to 1.
        Assert.Equal("001,002|MONTH|15|7|30|1|0", Rule(1))
        ' With terminal 0 unticked only "002" remains; day index 2 is stored as 2, and CheckBox3
        ' sets AUTO_DEL to 1.
        Assert.Equal("002|WEEK|2|7|30|0|1", Rule(2))
        Assert.Equal("002|DAY|null|7|30|0|1", Rule(3))
        Assert.Equal(3, UI.Get(Function() f.DataGridView.Rows.Count))
        UI.Run(Sub()
                   ' Grid row 1 is the second rule added, uid 2, which must be the one deleted.
                   f.DataGridView.Rows(1).Cells(0).Value = True
                   f.Del_AutoBak.PerformClick()
               End Sub)
        Assert.Equal(MelbeRio.Parameter.ini("LogDeleted") & "!", UI.Messages.Last())
        Assert.Equal(2, Count("AutoBakRule"))
        Assert.Null(Program.Scalar("SELECT uid FROM AutoBakRule WHERE uid = 2"))
        Assert.Equal(2, UI.Get(Function() f.DataGridView.Rows.Count))
    End Sub

    <Fact>
    Public Sub ARuleNeedsATerminal()
        Program.Restart(People)
        Dim f = Rules()
        ' With no terminal ticked the add is refused with the NTIS message and no row is written.
        UI.Run(Sub() f.Add_AutoBak.PerformClick())
        Assert.Equal({MelbeRio.Parameter.ini("NTIS") & "!"}, UI.Messages)
        Assert.Equal(0, Count("AutoBakRule"))
    End Sub

    Private Shared ReadOnly ThreeRuns As String() = {
        "INSERT INTO AutoLog ([Time], Message) VALUES ('2026-03-01 02:00:00', 'first'), ('2026-03-02 02:00:00', 'second'), ('2026-03-03 02:00:00', 'third')"}

    ''' <summary>Opens the automatic-run log from AutoBak's CheckLog button and runs the steps on it.</summary>
    Private Shared Sub RunLog(ByVal steps As Action(Of MelbeRio.AutoLog))
        Dim f = Rules()
        UI.OnForm("AutoLog", Sub(x) LogSeed.Later(x, Sub()
                                                 steps(CType(x, MelbeRio.AutoLog))
                                                 x.Close()
                                             End Sub))
        Opened(Sub() f.CheckLog_bt.PerformClick())
    End Sub

    <Fact>
    Public Sub ShowsAndDeletesTickedRunsThenAll()
        Program.Restart(ThreeRuns)
        Dim shown As New List(Of String)
        RunLog(Sub(d)
                   For Each r As DataGridViewRow In d.DataGridView1.Rows
                       shown.Add(CStr(r.Cells("Message").Value))
                   Next
                   ' Ticking row 1 deletes "second", leaving "first|third".
                   d.DataGridView1.Rows(1).Cells(0).Value = True
                   d.delete_bt.PerformClick()
               End Sub)
        Assert.Equal({"first", "second", "third"}, shown)
        Assert.Equal(MelbeRio.Parameter.ini("LogDeleted") & "!", UI.Messages.Last())
        Assert.Equal("first|third", CStr(Program.Scalar("SELECT group_concat(Message, '|') FROM AutoLog")))
        Threading.Thread.Sleep(300)
        ' DelAll_bt empties AutoLog without any row being ticked.
        RunLog(Sub(d) d.DelAll_bt.PerformClick())
        Assert.Equal(0, Count("AutoLog"))
    End Sub
End Class
