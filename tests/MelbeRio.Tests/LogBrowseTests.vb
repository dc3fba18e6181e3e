''' <summary>
''' Seed rows and the DoorLog screen as the History Log menu opens it, shared by the log tests.
''' </summary>
Public Module LogSeed
    ''' <summary>Two terminals, two departments and designations, a named function key, and users 1001 (Ann, sales) and 1002 (Bob, stores).</summary>
    Public ReadOnly People As String() = {
        "INSERT INTO TerminalInfo (TERMINAL_ID, TERMINAL_NAME, TERMINAL_IP, CONNECTION_PORT) VALUES ('001', 'Front', '127.0.0.1', 2000)",
        "INSERT INTO TerminalInfo (TERMINAL_ID, TERMINAL_NAME, TERMINAL_IP, CONNECTION_PORT) VALUES ('002', 'Back', '127.0.0.2', 2000)",
        "INSERT INTO Department (DEPARTMENT_ID, DEPARTMENT_NAME) VALUES (1, 'Sales'), (2, 'Stores')",
        "INSERT INTO Designation (DESIGNATION_ID, DESIGNATION_NAME) VALUES (1, 'Clerk'), (2, 'Boss')",
        "UPDATE FkeyData SET FKEY_NAME = 'Lunch' WHERE FKEY_IDX = 1",
        "INSERT INTO UserData (USER_ID, FIRSTNAME, LASTNAME, EMPLOYEE_ID, DEPARTMENT_ID, DESIGNATION_ID, WORK_START, WORK_END) VALUES (1001, 'Ann', 'Lee', '77', 1, 1, '09:00', '18:00')",
        "INSERT INTO UserData (USER_ID, FIRSTNAME, LASTNAME, EMPLOYEE_ID, DEPARTMENT_ID, DESIGNATION_ID, WORK_START, WORK_END) VALUES (1002, 'Bob', 'Ray', '88', 2, 2, '08:00', '17:00')"}

    ''' <summary>SQL for n logs of user 1001 on terminal 001, one a minute from 2026-01-01 00:01 on; LOGID = minute.</summary>
    Public Function Logs(ByVal n As Integer) As String
        ' A recursive CTE yields x = 1 to n. LOG_DAY moves on a day every 1440 minutes, and
        ' LOG_TIME keeps only x mod 1440 minutes on the 1899-12-30 base date. For x = 1441, x /
        ' 1440 = 1 moves LOG_DAY one day past the start, and 1441 % 1440 = 1 gives '1899-12-30
        ' 00:01:00'.
        Return "WITH RECURSIVE c(x) AS (SELECT 1 UNION ALL SELECT x + 1 FROM c WHERE x < " & n & ") " &
               "INSERT INTO DoorLog (LOGID, TERMINAL_ID, LOG_DAY, LOG_TIME, USER_ID, ACCESS_INDICATION, VERIFICATION_SOURCE, VERIFY, FUNCTION_KEY, SLAVE_TID, DOOR_NUMBER) " &
               "SELECT x, '001', date('2026-01-01', '+' || (x / 1440) || ' days') || ' 00:00:00', '1899-12-30 ' || time(x % 1440 * 60, 'unixepoch'), 1001, 'IN', 'CARD', 'ok', 0, 1, 0 FROM c"
    End Function

    ''' <summary>One log row.</summary>
    Public Function Log(ByVal id As Integer, ByVal terminal As String, ByVal day As String, ByVal time As String, ByVal user As Integer, Optional ByVal fkey As Integer = 0, Optional ByVal door As Integer = 0) As String
        ' Uses the same split as Logs: the date at midnight in LOG_DAY and the clock time on the
        ' 1899-12-30 base in LOG_TIME. Hand-made rows therefore share the layout of generated
        ' ones.
        Return String.Format("INSERT INTO DoorLog (LOGID, TERMINAL_ID, LOG_DAY, LOG_TIME, USER_ID, ACCESS_INDICATION, VERIFICATION_SOURCE, VERIFY, FUNCTION_KEY, SLAVE_TID, DOOR_NUMBER) " &
                             "VALUES ({0}, '{1}', '{2} 00:00:00', '1899-12-30 {3}', {4}, 'IN', 'CARD', 'ok', {5}, 1, {6})", id, terminal, day, time, user, fkey, door)
    End Function

    Public ReadOnly Property Screen As MelbeRio.DoorLog
        Get
            ' Returns the My.Forms default instance, the same object the menu opens, so tests can
            ' read its controls after OpenLogs.
            Return MelbeRio.My.MyProject.Forms.DoorLog
        End Get
    End Property

    ''' <summary>Opens the log screen as the History Log menu does.</summary>
    Public Function OpenLogs() As MelbeRio.DoorLog
        ' The real menu item runs the screen's own loading, so the grid already holds the first
        ' page when this returns.
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Main_HistoryLog.PerformClick())
        Return UI.Get(Function() Screen)
    End Function

    ''' <summary>The LOGIDs shown in the grid, top to bottom.</summary>
    Public Function Shown() As List(Of Integer)
        Return UI.Get(Function() Screen.dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CInt(r.Cells("LOGID").Value)).ToList())
    End Function

    ''' <summary>Runs the steps on the dialog's UI thread after the handler returns, once no message box is open, so the message boxes they open are answered (Mono does not fire a timer again while its tick runs).</summary>
    Public Sub Later(ByVal d As Form, ByVal steps As Action)
        ' The timer ticks on the UI thread, so the steps can touch the dialog's controls directly.
        ' Ticks are only delivered once the dialog's modal loop is pumping messages.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' A visible Mono MessageBoxForm means a box is still waiting for
                               ' its answer. This tick returns, and the next one, 50 ms later,
                               ' checks again.
                               If Application.OpenForms.Cast(Of Form)().Any(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible) Then Return
                               ' Stopping and disposing before the steps makes them run once, even
                               ' if they open message boxes that pump further messages.
                               t.Stop()
                               t.Dispose()
                               Try
                                   steps()
                               Catch ex As Exception
                                   ' The error is kept for Opened, and the dialog is closed so its
                                   ' modal call returns instead of hanging the test.
                                   LaterError = ex
                                   d.Close()
                               End Try
                           End Sub
        t.Start()
    End Sub

    ''' <summary>What the last steps given to Later threw; Opened rethrows it.</summary>
    Public LaterError As Exception

    ''' <summary>Runs the action that opens a dialog (its steps queued with Later), then rethrows what the steps threw.</summary>
    Public Sub Opened(ByVal open As Action)
        ' Cleared first so an error from an earlier dialog is not rethrown here.
        LaterError = Nothing
        UI.Run(open)
        ' The wrapper keeps the original error as InnerException and puts its text in the message.
        If LaterError IsNot Nothing Then Throw New Exception("In the dialog: " & LaterError.ToString(), LaterError)
    End Sub

    Public Function Count(ByVal table As String) As Integer
        ' COUNT(*) comes back from Scalar as a 64-bit value, which CInt narrows. The table name is
        ' pasted into the SQL as given.
        Return CInt(Program.Scalar("SELECT COUNT(*) FROM " & table))
    End Function
End Module

Public Class LogBrowseTests
    <Fact>
    Public Sub BrowsesPagesNewestFirstWithTheirLabels()
        ' With 1234 logs and 500 a page there are 3 pages (500, 500, 234), and the first shows
        ' LOGIDs 1234 down to 735.
        Program.Restart(People.Concat({Logs(1234)}).ToArray())
        Dim f = OpenLogs()
        Assert.Equal(Enumerable.Range(735, 500).Reverse(), Shown())
        Assert.Equal("Ann", UI.Get(Function() f.dgv.Rows(0).Cells("FIRSTNAME").Value.ToString()))
        Assert.Equal("Sales", UI.Get(Function() f.dgv.Rows(0).Cells("DEPARTMENT_NAME").Value.ToString()))
        Assert.Equal("Front", UI.Get(Function() f.dgv.Rows(0).Cells("TERMINAL_NAME").Value.ToString()))
        Assert.EndsWith(":3", UI.Get(Function() f.ToolStripLabel1.Text))
        Assert.EndsWith(":1234", UI.Get(Function() f.ToolStripLabel2.Text))
        ' ToolStripButton4 goes to the next page (734 to 235). ToolStripButton5 goes to the last
        ' page, which holds the remaining 234 and leaves no next page. Button2 and Button1 then
        ' step back to the previous and first pages.
        UI.Run(Sub() f.ToolStripButton4.PerformClick())
        Assert.Equal(Enumerable.Range(235, 500).Reverse(), Shown())
        UI.Run(Sub() f.ToolStripButton5.PerformClick())
        Assert.Equal(Enumerable.Range(1, 234).Reverse(), Shown())
        Assert.False(UI.Get(Function() f.ToolStripButton4.Enabled))
        UI.Run(Sub() f.ToolStripButton2.PerformClick())
        Assert.Equal(Enumerable.Range(235, 500).Reverse(), Shown())
        UI.Run(Sub() f.ToolStripButton1.PerformClick())
        Assert.Equal(Enumerable.Range(735, 500).Reverse(), Shown())
        ' Choosing 100 a page gives ceiling(1234 / 100) = 13 pages and reloads from the first
        ' page, 1234 down to 1135.
        UI.Run(Sub() f.pagesize_cb.SelectedItem = "100")
        Assert.EndsWith(":13", UI.Get(Function() f.ToolStripLabel1.Text))
        Assert.Equal(Enumerable.Range(1135, 100).Reverse(), Shown())
    End Sub

    <Fact>
    Public Sub PagesShowEachLogOnceNewestFirstWhenIdsRunAgainstDates()
        ' Logs 61-150 were loaded later but are older, one a day back from 2025-12-31 at 23:00; the odd ones are on terminal 001.
        Program.Restart(People.Concat({Logs(60)}).Concat(Enumerable.Range(61, 90).Select(
            Function(x) Log(x, If(x Mod 2 = 1, "001", "002"), New Date(2025, 12, 31).AddDays(61 - x).ToString("yyyy-MM-dd"), "23:00:00", 1001))).ToArray())
        Dim f = OpenLogs()
        ' walk takes the current page, then keeps clicking next while it is enabled. Any log shown
        ' twice or skipped across a page break therefore shows up in the list.
        Dim walk = Function() As List(Of Integer)
                       Dim all As List(Of Integer) = Shown()
                       While UI.Get(Function() f.ToolStripButton4.Enabled)
                           UI.Run(Sub() f.ToolStripButton4.PerformClick())
                           all.AddRange(Shown())
                       End While
                       Return all
                   End Function
        UI.Run(Sub() f.pagesize_cb.SelectedItem = "100")
        ' Order follows date and time, not LOGID. Logs 60 down to 1 share the newest day, then 61
        ' runs back to 150, which is 89 days older; the 150 rows span two pages of 100.
        Assert.Equal(Enumerable.Range(1, 60).Reverse().Concat(Enumerable.Range(61, 90)), walk())
        UI.Run(Sub()
                   f.Base_TerminalID.SetItemChecked(0, True)
                   f.Query.PerformClick()
               End Sub)
        ' Ticking terminal index 0 ('001') keeps logs 1 to 60 and the odd ones from 61 to 149.
        ' These are 2i + 1 for i = 30 to 74, 45 in all.
        Assert.Equal(Enumerable.Range(1, 60).Reverse().Concat(Enumerable.Range(30, 45).Select(Function(i) 2 * i + 1)), walk())
    End Sub

    <Fact>
    Public Sub PagesAfterGotoTheLastPageAreFull()
        ' Started with one page, the page box takes no typing; Get All after logs for two pages opens it.
        Program.Restart(People)
        Dim f = OpenLogs()
        Assert.True(UI.Get(Function() f.ToolStripTextBox1.ReadOnly))
        ' The logs arrive after the screen opened, so it still shows one empty page. ToolStrip
        ' item 3 then reloads it with 1000 rows, which make two pages.
        Program.Execute(Logs(1000))
        UI.Run(Sub() f.ToolStrip.Items(3).PerformClick())
        Assert.False(UI.Get(Function() f.ToolStripTextBox1.ReadOnly))
        Assert.Equal(100, UI.Get(Function() f.ToolStripTextBox1.Width))
        UI.Run(Sub()
                   f.ToolStripTextBox1.Text = "2"
                   ' ToolStripButton3 jumps to the page typed in the box; page 2 of 1000 is the
                   ' oldest 500, LOGIDs 500 down to 1.
                   f.ToolStripButton3.PerformClick()
               End Sub)
        Assert.Equal(Enumerable.Range(1, 500).Reverse(), Shown())
        UI.Run(Sub() f.ToolStripButton1.PerformClick())
        Assert.Equal(Enumerable.Range(501, 500).Reverse(), Shown())
        UI.Run(Sub()
                   f.ToolStripTextBox1.Text = "3"
                   f.ToolStripButton3.PerformClick()
               End Sub)
        ' Page 3 is past the last page, so 'Page Erro' is shown and the grid keeps page 1.
        Assert.Equal("Page Erro", UI.Messages.Last())
        Assert.Equal(Enumerable.Range(501, 500).Reverse(), Shown())
        ' An empty box is no page either.
        UI.Run(Sub()
                   f.ToolStripTextBox1.Text = ""
                   f.ToolStripButton3.PerformClick()
               End Sub)
        Assert.Equal({"Page Erro", "Page Erro"}, UI.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub SearchByTerminalCardDepartmentDesignationKeyDoorEmployeeAndDates()
        Program.Restart(People.Concat({
            Log(1, "001", "2026-03-01", "08:00:00", 1001, 1, 0),
            Log(2, "002", "2026-03-02", "09:00:00", 1002, 0, 2),
            Log(3, "002", "2026-03-05", "10:00:00", 1001, 0, 0)}).ToArray())
        Dim f = OpenLogs()
        ' Each search clears the terminal ticks, the text boxes and the four enabling checkboxes
        ' before fill sets one filter, so only that filter applies. The combo selections are left
        ' as they were but count only while their checkbox is ticked.
        Dim search = Function(fill As Action) As List(Of Integer)
                         UI.Run(Sub()
                                    For i = 0 To f.Base_TerminalID.Items.Count - 1
                                        f.Base_TerminalID.SetItemChecked(i, False)
                                    Next
                                    f.Seacher_Card_NO.Text = "" : f.Emploee_txt.Text = "" : f.Function_key.Text = ""
                                    f.CheckBox1.Checked = False : f.CheckBox2.Checked = False : f.CheckBox3.Checked = False : f.CheckBox4.Checked = False
                                    fill()
                                    f.Query.PerformClick()
                                End Sub)
                         Return Shown()
                     End Function
        ' Terminal index 1 is '002', which holds logs 2 and 3, shown newest first.
        Assert.Equal({3, 2}, search(Sub() f.Base_TerminalID.SetItemChecked(1, True)))
        Assert.Equal({3, 1}, search(Sub() f.Seacher_Card_NO.Text = "1001"))
        ' Department index 2 is Stores (Bob) and designation index 1 is Clerk (Ann). Each applies
        ' only with its checkbox ticked.
        Assert.Equal({2}, search(Sub()
                                     f.CheckBox2.Checked = True
                                     f.Department.SelectedIndex = 2
                                 End Sub))
        Assert.Equal({3, 1}, search(Sub()
                                        f.CheckBox3.Checked = True
                                        f.Designation.SelectedIndex = 1
                                    End Sub))
        ' The key is matched by its FKEY_NAME, 'Lunch' for key 1. Door index 2 matches DOOR_NUMBER
        ' 2.
        Assert.Equal({1}, search(Sub() f.Function_key.Text = "Lunch"))
        Assert.Equal({2}, search(Sub()
                                     f.CheckBox4.Checked = True
                                     f.Door_number.SelectedIndex = 2
                                 End Sub))
        Assert.Equal({2}, search(Sub() f.Emploee_txt.Text = "88"))
        ' The range includes both end days and leaves out log 3, three days after the end.
        Assert.Equal({2, 1}, search(Sub()
                                        f.CheckBox1.Checked = True
                                        f.Start_Day.Value = New Date(2026, 3, 1)
                                        f.End_Day.Value = New Date(2026, 3, 2)
                                    End Sub))
        ' Label8 reports how many rows the last search found.
        Assert.StartsWith(MelbeRio.Parameter.ini("Find") & " 2", UI.Get(Function() f.Label8.Text))
        Assert.Empty(UI.Messages)
    End Sub

    <Fact>
    Public Sub SearchShowsItsFirstPageFromAnyPage()
        Program.Restart(People.Concat({Logs(1234)}).ToArray())
        Dim f = OpenLogs()
        ' Starting from the last page, a new query must return to page 1 of its own results. Here
        ' that is all 1234 logs, since every one is on terminal 001.
        UI.Run(Sub() f.ToolStripButton5.PerformClick())
        UI.Run(Sub()
                   f.Base_TerminalID.SetItemChecked(0, True)
                   f.Query.PerformClick()
               End Sub)
        Assert.Equal(Enumerable.Range(735, 500).Reverse(), Shown())
        Assert.EndsWith(":3", UI.Get(Function() f.ToolStripLabel1.Text))
    End Sub

    <Fact>
    Public Sub DeletesTickedLogsAndAllLogs()
        Program.Restart(People.Concat({Logs(5)}).ToArray())
        Dim f = OpenLogs()
        ' Grid rows 0 and 2 are LOGIDs 5 and 3. Ticking their first cell and clicking ToolStrip
        ' item 0 deletes just those two.
        UI.Run(Sub()
                   f.dgv.Rows(0).Cells(0).Value = True
                   f.dgv.Rows(2).Cells(0).Value = True
                   f.ToolStrip.Items(0).PerformClick()
               End Sub)
        Assert.Equal(MelbeRio.Parameter.ini("LogDeleted") & "!", UI.Messages.Last())
        Assert.Equal({4, 2, 1}, Shown())
        Assert.Equal(3, Count("DoorLog"))
        ' ToolStrip item 7 empties both the DoorLog table and the grid.
        UI.Run(Sub() f.ToolStrip.Items(7).PerformClick())
        Assert.Empty(Shown())
        Assert.Equal(0, Count("DoorLog"))
    End Sub

    <Fact>
    Public Sub CancelledDeleteKeepsTheLogs()
        Program.Restart(People.Concat({Logs(2)}).ToArray())
        Dim f = OpenLogs()
        ' UI.Answer makes the confirmation return Cancel, so delete-all must leave both rows.
        UI.Answer(DialogResult.Cancel)
        UI.Run(Sub() f.ToolStrip.Items(7).PerformClick())
        Assert.Equal(2, Count("DoorLog"))
    End Sub
End Class
