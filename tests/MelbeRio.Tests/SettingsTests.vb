''' <summary>
''' Checks three settings paths, each on a fresh database. The clock-sync setting on AutoBak writes
''' Time_Sync to SYSTEM_P and turns MainForm's Timer_Sync on or off. The card display setting writes
''' CardMode and WGMode to SETTING and changes how user ids show in the UserData grid. The IP search
''' menu item starts IPSearch.exe as a child of this process, or shows a message when the file is
''' gone. Dialog steps are queued with Screens.Dialog before the menu click that opens them, and
''' child processes are found through /proc.
''' </summary>
Public Class ClockSyncTests
    <Fact>
    Public Sub SavingTheSettingKeepsTheSyncRunningOrStopsIt()
        ' Sync is seeded as on (3) with 05 as its second parameter, so the screen has values to
        ' load.
        Program.Restart("UPDATE SYSTEM_P SET parameter_1 = '3', parameter_2 = '05' WHERE sp_name = 'Time_Sync'")
        Dim main As MelbeRio.MainForm = UI.Get(Function() MelbeRio.My.MyProject.Forms.MainForm)
        Dim f As Form = Screens.Open("Main_AutoBackupSetup", "AutoBak")
        ' The screen shows what SYSTEM_P holds: the box ticked and 05 chosen.
        Assert.True(UI.Get(Function() UI.Find(Of CheckBox)(f, "CheckBox2").Checked))
        Assert.Equal("05", UI.Get(Function() UI.Find(Of ComboBox)(f, "set_ter_time").Text))

        UI.Run(Sub()
                   UI.Find(Of ComboBox)(f, "set_ter_time").SelectedItem = "07"
                   UI.Click(f, "Button1")
               End Sub)
        ' Saving keeps the on flag 3 and writes the new 07.
        Assert.Equal("3|07", Program.Scalar("SELECT parameter_1 || '|' || parameter_2 FROM SYSTEM_P WHERE sp_name = 'Time_Sync'"))
        Assert.True(UI.Get(Function() main.Timer_Sync.Enabled))

        UI.Run(Sub()
                   UI.Find(Of CheckBox)(f, "CheckBox2").Checked = False
                   UI.Click(f, "Button1")
               End Sub)
        ' Unticking stores 0 but keeps 07, and the timer stops.
        Assert.Equal("0|07", Program.Scalar("SELECT parameter_1 || '|' || parameter_2 FROM SYSTEM_P WHERE sp_name = 'Time_Sync'"))
        Assert.False(UI.Get(Function() main.Timer_Sync.Enabled))
        Assert.Equal(Enumerable.Repeat(MelbeRio.Parameter.ini("SIS") & "!", 2), UI.Messages)
    End Sub
End Class

Public Class CardDisplayTests
    <Fact>
    Public Sub HexModeShowsCardNumbersInHexInTheUserGrid()
        ' User id 255 is chosen so that its decimal and hex forms differ: 0000000255 against
        ' 000000FF.
        Program.Restart("INSERT INTO UserData (USER_ID, USER_PW, DESIGNATION_ID, DEPARTMENT_ID, FIRSTNAME, LASTNAME, GROUP_ID, STATUS, WORK_MODE, WORK_START, WORK_END, EMPLOYEE_ID, CARD_STATE, CARD_START, CARD_END, FINGER_NUM, REGDATE, REGUSER, REGISTER_MODE) " &
                        "VALUES (255, '', 0, 0, 'Ann', 'Lee', 1, 0, 0, '00:00', '23:59', 'E1', 0, '2026-01-01 00:00:00', '2030-01-01 00:00:00', 0, '2026-01-01 00:00:00', 'No Login', 0)")
        Dim users As Form = Screens.Open("Main_UserData", "UserData")
        Assert.Contains("0000000255", Screens.Column(users, "user_id"))

        Dim shown As Boolean() = Nothing
        ' The handler records the radio buttons as loaded, picks radCardMode_2 and saves; it is
        ' queued before the menu click below.
        Screens.Dialog("CardSetting", Sub(d)
                                          shown = {UI.Find(Of RadioButton)(d, "radCardMode_1").Checked, UI.Find(Of RadioButton)(d, "radWG34").Checked}
                                          UI.Find(Of RadioButton)(d, "radCardMode_2").Checked = True
                                      End Sub, "btnSave")
        UI.Run(Sub() Screens.Find("CardDisplaySettingToolStripMenuItem").PerformClick())
        Assert.Equal({True, True}, shown)
        ' After the save, CardMode holds 1 and WGMode 0, and the single message is the save
        ' notice.
        Assert.Equal(1L, Program.Scalar("SELECT [value] FROM SETTING WHERE [key] = 'CardMode'"))
        Assert.Equal(0L, Program.Scalar("SELECT [value] FROM SETTING WHERE [key] = 'WGMode'"))
        Assert.Equal({"Save OK."}, UI.Messages)

        ' The user screen is opened again and now shows 255 as FF, padded to eight digits.
        users = Screens.Open("Main_UserData", "UserData")
        Assert.Contains("000000FF", Screens.Column(users, "user_id"))
    End Sub
End Class

Public Class IPSearchTests
    ''' <summary>Ids of the IPSearch.exe processes this test process started.</summary>
    Private Shared Function Started() As List(Of Integer)
        ' Kept as text to compare with the parent id field of each /proc/<pid>/stat.
        Dim mine As String = Diagnostics.Process.GetCurrentProcess().Id.ToString()
        Dim ids As New List(Of Integer)
        For Each d As String In IO.Directory.GetDirectories("/proc")
            Dim id As Integer
            If Not Integer.TryParse(IO.Path.GetFileName(d), id) Then Continue For
            ' A process may end during the scan; reading its files then throws an IOException, and
            ' it is skipped.
            Try
                Dim stat As String = IO.File.ReadAllText(d & "/stat")
                ' The command name sits in parentheses and may hold spaces, so fields are taken
                ' after the last ')': "12 (mono) S 99 ..." gives "S 99 ...", and field 1 is 99.
                Dim ppid As String = stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)(1)
                If ppid = mine AndAlso IO.File.ReadAllText(d & "/cmdline").Contains("IPSearch.exe") Then ids.Add(id)
            Catch ex As IO.IOException
            End Try
        Next
        Return ids
    End Function

    <Fact>
    Public Sub StartsTheUtilityFromTheProgramFolderOrSaysItIsMissing()
        Program.Restart()
        Dim ids As List(Of Integer) = Nothing
        Try
            UI.Run(Sub() Screens.Find("Main_IPSeacher").PerformClick())
            ' Polls up to 50 times at 100 ms, about five seconds, since the child may appear only
            ' after the click returns.
            For i As Integer = 1 To 50
                ids = Started()
                If ids.Count > 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Single(ids)
            Assert.Empty(UI.Messages)
        Finally
            ' Every child found is killed even when an assertion fails, so none outlives the test.
            For Each id As Integer In Started()
                Diagnostics.Process.GetProcessById(id).Kill()
            Next
        End Try

        Dim exe As String = IO.Path.Combine(Program.Folder, "IPSearch.exe")
        ' Moving the file away gives the missing case; Finally puts it back for later runs.
        IO.File.Move(exe, exe & ".away")
        Try
            UI.Run(Sub() Screens.Find("Main_IPSeacher").PerformClick())
        Finally
            IO.File.Move(exe & ".away", exe)
        End Try
        ' The missing file gives this message and starts no child process.
        Assert.Equal({"No this Fiel!"}, UI.Messages)
        Assert.Empty(Started())
    End Sub
End Class
