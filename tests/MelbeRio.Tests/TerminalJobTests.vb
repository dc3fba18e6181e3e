''' <summary>
''' The jobs of the Terminal screen, run against the stand-in terminal: add and push settings, edit,
''' delete, clocks, user counts, status column, the daily clock sync and the web page.
''' </summary>
Public Class TerminalJobTests
    ''' <summary>The screen the program shows: the default instance of the UI thread (each thread has its own).</summary>
    Private Shared Function Screen() As Form
        Return UI.Get(Function() MelbeRio.My.MyProject.Forms.TerminalInfo)
    End Function

    Friend Shared Sub Tool(ByVal f As Form, ByVal index As Integer)
        UI.Run(Sub() UI.Find(Of ToolStrip)(f, "ToolStrip").Items(index).PerformClick())
    End Sub

    ''' <summary>Ticks the grid rows whose column has one of these values.</summary>
    Friend Shared Sub Tick(ByVal f As Form, ByVal column As String, ParamArray values() As String)
        UI.Run(Sub()
                   For Each r As DataGridViewRow In UI.Find(Of DataGridView)(f, "DataGridView").Rows
                       r.Cells(0).Value = values.Contains(Convert.ToString(r.Cells(column).Value))
                   Next
               End Sub)
    End Sub

    Friend Shared Function GridColumn(ByVal f As Form, ByVal column As String) As String()
        ' Rows(i), not an enumeration of Rows, which may hand out shared rows without the unbound values.
        Return UI.Get(Function()
                          Dim g As DataGridView = UI.Find(Of DataGridView)(f, "DataGridView")
                          Return Enumerable.Range(0, g.Rows.Count).Select(Function(i) Convert.ToString(g.Rows(i).Cells(column).Value)).ToArray()
                      End Function)
    End Function

    ''' <summary>The text of the last result window (resultfm) opened, then closes it.</summary>
    Friend Shared Function Result() As String
        Return UI.Get(Function()
                          Dim fm As MelbeRio.resultfm = Application.OpenForms.OfType(Of MelbeRio.resultfm)().LastOrDefault()
                          If fm Is Nothing Then Return Nothing
                          Dim text As String = fm.Message
                          fm.Close()
                          Return text
                      End Function)
    End Function

    Friend Shared Sub WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > until Then Throw New TimeoutException("condition not met in " & seconds & " s")
            Threading.Thread.Sleep(1000)
        End While
    End Sub

    ''' <summary>
    ''' Opens a dialog with open (on another thread, since it blocks until the dialog closes), then
    ''' runs work on it through UI.Run, so that the message boxes the work shows are answered; the
    ''' dialog is closed afterwards if the work left it open.
    ''' </summary>
    Friend Shared Sub Dialog(ByVal name As String, ByVal open As Action, ByVal work As Action(Of Form))
        Dim shown As Form = Nothing
        Dim ready As New Threading.ManualResetEvent(False)
        UI.OnForm(name, Sub(f)
                            shown = f
                            ready.Set()
                        End Sub)
        Dim opening As Threading.Tasks.Task = Threading.Tasks.Task.Run(open)
        If Not ready.WaitOne(20000) Then Throw New TimeoutException(name & " did not open")
        Try
            UI.Run(Sub() work(shown))
        Finally
            UI.Run(Sub() If Not shown.IsDisposed AndAlso shown.Visible Then shown.Close())
            opening.Wait(20000)
            ' A closed dialog is only hidden; disposed, it cannot reach the next test's screens.
            UI.Run(Sub() shown.Dispose())
        End Try
        If opening.IsFaulted Then Throw opening.Exception
    End Sub

    <Fact>
    Public Sub AddTerminalStoresItAndPushesItsSettings()
        Using t As New TerminalStandIn(7)
            Program.Restart()
            Dim parts As String() = t.Ip.Split("."c)
            Dialog("Set_Terminal", Sub() Tool(Screen(), 0), Sub(f)
                                          UI.Find(Of Control)(f, "Ter_id").Text = "7"
                                          UI.Find(Of Control)(f, "Ter_Title").Text = "Lobby"
                                          UI.Find(Of Control)(f, "Ter_Name").Text = "Front door"
                                          For i As Integer = 0 To 3
                                              UI.Find(Of Control)(f, "IP_" & (i + 1)).Text = parts(i)
                                          Next
                                          UI.Click(f, "Set_Ter")
                                      End Sub)
            Assert.Equal(t.Ip, Program.Scalar("SELECT TERMINAL_IP FROM TerminalInfo WHERE TERMINAL_ID = '7'"))
            Tool(Screen(), 3)
            Assert.Contains("7", GridColumn(Screen(), "terminal_id"))
            Dim state As String = t.Show()
            Assert.Contains("saved yes; reboots 1", state)
            Assert.Contains("""Lobby""", state)
            Assert.DoesNotContain("error", t.Lines)
        End Using
    End Sub

    <Fact>
    Public Sub EditingTheIdMovesItsUserTermRowsAndDeleteTouchesOnlyTheDatabase()
        Using t As New TerminalStandIn(3)
            Program.Restart(t.Row(), "INSERT INTO UserTerm VALUES ('3', 11)", "INSERT INTO UserTerm VALUES ('3', 12)")
            Tick(Screen(), "terminal_id", "3")
            UI.Run(Sub() UI.Find(Of DataGridView)(Screen(), "DataGridView").CurrentCell = UI.Find(Of DataGridView)(Screen(), "DataGridView").Rows(0).Cells(1))
            Dialog("Set_Terminal", Sub() Tool(Screen(), 2), Sub(f)
                                                                 UI.Find(Of Control)(f, "Ter_id").Text = "4"
                                                                 UI.Click(f, "Set_Ter")
                                                             End Sub)
            Assert.Equal(2L, Program.Scalar("SELECT COUNT(*) FROM UserTerm WHERE TERMINAL_ID = '4'"))
            Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM UserTerm WHERE TERMINAL_ID = '3'"))
            Tool(Screen(), 3)
            Assert.Equal({"4"}, GridColumn(Screen(), "terminal_id"))

            Tick(Screen(), "terminal_id", "4")
            UI.Answer(DialogResult.OK)
            Tool(Screen(), 1)
            Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM TerminalInfo"))
            Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM UserTerm"))
            Assert.Empty(GridColumn(Screen(), "terminal_id"))
        End Using
    End Sub

    <Fact>
    Public Sub SetClocksNowAndRefreshUserCounts()
        Using t As New TerminalStandIn(2)
            Program.Restart(t.Row(), "UPDATE TerminalInfo SET REG_USERS = 5")
            Tick(Screen(), "terminal_id", "2")
            Tool(Screen(), 4)
            Assert.Contains("TERMINAL 2", UI.Messages.Last())
            Assert.Contains("cmd 0x11 ok", t.Lines)
            Assert.Contains("cmd 0x13 ok", t.Lines)
            Assert.Contains("clock " & Date.Now.ToString("yyyy-MM-dd HH:mm"), t.Show())

            Tool(Screen(), 5)
            Assert.Equal(0L, Program.Scalar("SELECT REG_USERS FROM TerminalInfo"))
            Assert.Contains("cmd 0x04 ok", t.Lines)
        End Using
    End Sub

    <Fact>
    Public Sub DailyClockSyncRunsInTheHourSet()
        Using t As New TerminalStandIn(5)
            Program.Restart(t.Row(), "UPDATE SYSTEM_P SET parameter_1 = '3', parameter_2 = '" & Date.Now.ToString("HH") & "' WHERE sp_name = 'Time_Sync'")
            WaitUntil(Function() t.Lines.Contains("cmd 0x13 ok"))
            Assert.Contains("clock " & Date.Now.ToString("yyyy-MM-dd HH:"), t.Show())
        End Using
    End Sub

    <Fact>
    Public Sub SavingTheSyncHourAgainKeepsTheDailySyncOn()
        Using t As New TerminalStandIn(8)
            Program.Restart(t.Row())
            UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.GetType().GetMethod("Main_AutoBackupSetup_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(MelbeRio.My.MyProject.Forms.MainForm, {Nothing, EventArgs.Empty}))
            Dim ab As Form = UI.Get(Function() Application.OpenForms.Cast(Of Form)().Last(Function(x) x.IsMdiChild AndAlso x.Visible AndAlso x.Name = "AutoBak"))
            UI.Run(Sub()
                       UI.Find(Of CheckBox)(ab, "CheckBox2").Checked = True
                       UI.Find(Of ComboBox)(ab, "set_ter_time").SelectedItem = Date.Now.ToString("HH")
                       UI.Click(ab, "Button1")
                       UI.Click(ab, "Button1")
                   End Sub)
            Assert.Equal(2, UI.Messages.Count)
            Assert.Equal(Date.Now.Hour, CInt(Program.Scalar("SELECT parameter_2 FROM SYSTEM_P WHERE sp_name = 'Time_Sync'")))
            WaitUntil(Function() t.Lines.Contains("cmd 0x13 ok"))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheTerminalsWebPage()
        Using t As New TerminalStandIn(6)
            ' An "explorer" first on PATH that runs stubs/explorer and keeps the page it prints.
            Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "explorer-" & Process.GetCurrentProcess().Id)
            IO.Directory.CreateDirectory(dir)
            Dim page As String = IO.Path.Combine(dir, "page.html")
            Dim real As String = IO.Path.GetFullPath(IO.Path.Combine(Program.Folder, "..", "..", "..", "..", "..", "stubs", "explorer"))
            IO.File.WriteAllText(IO.Path.Combine(dir, "explorer"), "#!/bin/bash" & vbLf & """" & real & """ ""$@"" > """ & page & """" & vbLf)
            Process.Start("chmod", "+x " & IO.Path.Combine(dir, "explorer")).WaitForExit()
            Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
            Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
            Try
                Program.Restart(t.Row())
                UI.Run(Sub()
                           Dim g As DataGridView = UI.Find(Of DataGridView)(Screen(), "DataGridView")
                           g.CurrentCell = g.Rows(0).Cells(1)
                           g.GetType().GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellMouseEventArgs(1, 0, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))})
                       End Sub)
                WaitUntil(Function() IO.File.Exists(page) AndAlso IO.File.ReadAllText(page).Contains("</p>"))
                Assert.Contains("Terminal 6", IO.File.ReadAllText(page))
            Finally
                Environment.SetEnvironmentVariable("PATH", oldPath)
                IO.Directory.Delete(dir, True)
            End Try
        End Using
    End Sub
End Class
