''' <summary>
''' Report opens Log_Start_End from DoorLog's ToolStrip item 6 and sets the output folder and a
''' two-day range. Each test's fill then adjusts the filters, a report button is clicked, and Report
''' returns the lines of the file named from today's date. Button1 writes the first and last swipe
''' per user and day, as .txt or .xls per File_Txt. Button3 writes an attendance file ending in
''' _Att.txt. Seeds come from LogSeed.People, where Ann works 09:00 to 18:00.
''' </summary>
Public Class LogReportTests
    ''' <summary>Ann swipes twice on 1 March (late in, early out) and once on 2 March; Bob once on 2 March with F1.</summary>
    Private Shared ReadOnly Swipes As String() = People.Concat({
        Log(1, "001", "2026-03-01", "09:15:00", 1001),
        Log(2, "002", "2026-03-01", "17:40:00", 1001),
        Log(3, "001", "2026-03-02", "08:30:00", 1001),
        Log(4, "002", "2026-03-02", "07:50:00", 1002, 1)}).ToArray()

    ''' <summary>Opens Log_Start_End from DoorLog's DayLog button; fills it and clicks the button; returns the lines of today's file in a new folder.</summary>
    Private Shared Function Report(ByVal button As String, ByVal ext As String, ByVal fill As Action(Of MelbeRio.Log_Start_End)) As String()
        ' A fresh folder for each call keeps one report's date-named file from being read by the
        ' next.
        Dim folder As String = IO.Path.Combine(Program.Folder, "rep-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(folder)
        Dim f = OpenLogs()
        ' The dialog is the same default instance each time: UI's poll must see it closed before it opens again.
        Threading.Thread.Sleep(300)
        UI.OnForm("Log_Start_End", Sub(x) LogSeed.Later(x, Sub()
                                                       Dim d = CType(x, MelbeRio.Log_Start_End)
                                                       d.TextBox2.Text = folder
                                                       d.Start_Date.Value = New Date(2026, 3, 1)
                                                       d.End_Date.Value = New Date(2026, 3, 2)
                                                       fill(d)
                                                       UI.Click(d, button)
                                                       d.Close()
                                                   End Sub))
        Opened(Sub() f.ToolStrip.Items(6).PerformClick())
        Dim path As String = IO.Path.Combine(folder, Date.Now.ToString("yyyyMMdd") & ext)
        ' A missing file gives an empty array, which is how a refused report is checked.
        Return If(IO.File.Exists(path), IO.File.ReadAllLines(path), {})
    End Function

    <Fact>
    Public Sub DailyFirstAndLastSwipeOfAllUsersToText()
        Program.Restart(Swipes)
        Dim lines = Report("Button1", ".txt", Sub(d) d.All.Checked = True)
        ' There is a header line plus one line per user and day. A day with a single swipe shows
        ' '--:--:--' as its last time.
        Assert.Equal(4, lines.Length)
        Assert.StartsWith("NO.,", lines(0))
        Assert.Matches("^1,0*1001,77,Lee,Ann,Sales,03/01/2026,09:15:00,17:40:00$", lines(1))
        Assert.Matches("^2,0*1001,77,Lee,Ann,Sales,03/02/2026,08:30:00,--:--:--$", lines(2))
        Assert.Matches("^3,0*1002,88,Ray,Bob,Stores,03/02/2026,07:50:00,--:--:--$", lines(3))
    End Sub

    ''' <summary>Ann's first swipe on 2 March has the time of her last on 1 March; the 1 March line still gets its last time.</summary>
    <Fact>
    Public Sub DailyLinesWhenANewDayStartsAtThePreviousLastTime()
        Program.Restart(People.Concat({
            Log(1, "001", "2026-03-01", "09:15:00", 1001),
            Log(2, "001", "2026-03-01", "17:40:00", 1001),
            Log(3, "001", "2026-03-02", "17:40:00", 1001),
            Log(4, "001", "2026-03-02", "18:00:00", 1001)}).ToArray())
        Dim lines = Report("Button1", ".txt", Sub(d) d.All.Checked = True)
        ' Header plus two day lines: the equal times do not merge the days, and the second day
        ' runs 17:40 to 18:00.
        Assert.Equal(3, lines.Length)
        Assert.Matches("^1,0*1001,77,Lee,Ann,Sales,03/01/2026,09:15:00,17:40:00$", lines(1))
        Assert.Matches("^2,0*1001,77,Lee,Ann,Sales,03/02/2026,17:40:00,18:00:00$", lines(2))
    End Sub

    <Fact>
    Public Sub DailyReportOfOneCardOrADepartmentWithTerminalsAndKeyToExcel()
        Program.Restart(Swipes)
        Dim lines = Report("Button1", ".xls", Sub(d)
                                                  d.File_Txt.Checked = False
                                                  d.One.Checked = True
                                                  d.TextBox1.Text = "1001"
                                                  d.Terminal_State.Checked = True
                                                  ' Only terminal index 0 ('001') counts, so Ann's
                                                  ' 17:40 on 002 is dropped and her first day has no
                                                  ' last time. Excel lines are separated by tabs.
                                                  d.Sub_TerminalID.SetItemChecked(0, True)
                                              End Sub)
        Assert.Equal(3, lines.Length)
        Assert.Matches("^1\t0*1001\t77\tLee\tAnn\tSales\t03/01/2026\t09:15:00\t--:--:--$", lines(1))
        Assert.Matches("^2\t0*1001\t.*\t03/02/2026\t08:30:00\t--:--:--$", lines(2))
        lines = Report("Button1", ".txt", Sub(d)
                                              d.File_Txt.Checked = True
                                              d.Terminal_State.Checked = False
                                              d.dep.Checked = True
                                              ' Department index 2 is Stores and key index 1
                                              ' matches Bob's F1 log, so only log 4 remains.
                                              d.dep1.SelectedIndex = 2
                                              d.fkey_state.Checked = True
                                              d.fkey1.SelectedIndex = 1
                                          End Sub)
        Assert.Equal(2, lines.Length)
        Assert.Matches("^1,0*1002,88,Ray,Bob,Stores,03/02/2026,07:50:00,--:--:--$", lines(1))
    End Sub

    <Fact>
    Public Sub AttendanceAgainstWorkStartAndEnd()
        Program.Restart(Swipes)
        Dim lines = Report("Button3", "_Att.txt", Sub(d)
                                                  d.One.Checked = True
                                                  d.TextBox1.Text = "1001"
                                              End Sub)
        Assert.Equal(3, lines.Length)
        ' Against 09:00 to 18:00 on the first day: 09:15 − 09:00 = 00:15, 18:00 − 17:40 = 00:20,
        ' and 17:40 − 09:15 = 08:25. Skip(2) drops the two leading columns.
        Assert.Equal({"Ann", "0000001001", "00:15", "00:20", "00:00", "08:25"}, lines(1).Split(ControlChars.Tab).Skip(2).ToArray())
        ' On the second day 08:30 is before the start, which gives 00:00. With no later swipe,
        ' 18:00 − 08:30 = 09:30, and the last column is 00:00.
        Assert.Equal({"Ann", "0000001001", "00:00", "09:30", "00:00", "00:00"}, lines(2).Split(ControlChars.Tab).Skip(2).ToArray())
        Assert.Contains(MelbeRio.Parameter.ini("OFST"), UI.Messages.Last())
    End Sub

    <Fact>
    Public Sub ReportsRefuseAnEndBeforeTheStart()
        Program.Restart(Swipes)
        ' An end date a month before the start gives only the IER message and writes no file.
        Dim lines = Report("Button1", ".txt", Sub(d) d.End_Date.Value = New Date(2026, 2, 1))
        Assert.Empty(lines)
        Assert.Equal({MelbeRio.Parameter.ini("IER")}, UI.Messages)
    End Sub
End Class
