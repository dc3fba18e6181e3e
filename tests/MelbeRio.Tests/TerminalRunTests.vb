''' <summary>
''' The Terminal screen's status column, and what a run by hand against the stand-in terminals
''' showed wrong: the security level of a new or edited terminal, and the edit of a door.
''' </summary>
Public Class TerminalRunTests
    <Fact>
    Public Sub StatusColumnShowsOnlineForARunningTerminalAndOfflineForOneWithoutAlsoAfterComingBack()
        Using t As New TerminalStandIn(1)
            ' Nothing listens on 127.0.0.250. The poll touches the grid only from the UI thread.
            Control.CheckForIllegalCrossThreadCalls = True
            Try
                Program.Restart(t.Row(), t.Row(id:=2, address:="127.0.0.250"))
                ' The screen the program shows (the default instance of the UI thread).
                Dim screen As Form = UI.Get(Function() MelbeRio.My.MyProject.Forms.TerminalInfo)
                TerminalJobTests.WaitUntil(Function() TerminalJobTests.GridColumn(screen, "Status").All(Function(s) s <> ""))
                Assert.Equal({"Online", "Offline"}, TerminalJobTests.GridColumn(screen, "Status"))
                ' Another screen, back to the Terminal screen, then the terminal stops: the next polls show it.
                UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Main_UserData.PerformClick())
                UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Main_TerminalInfo.PerformClick())
                t.Dispose()
                TerminalJobTests.WaitUntil(Function() TerminalJobTests.GridColumn(screen, "Status")(0) = "Offline")
            Finally
                Control.CheckForIllegalCrossThreadCalls = False
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NewTerminalGetsSecurityLevelTwoAndAnEditedOneKeepsItsLevel()
        Using t As New TerminalStandIn(4)
            Program.Restart(t.Row(), "UPDATE TerminalInfo SET SECURITY_LEVEL = 3")
            Dim screen As Form = UI.Get(Function() MelbeRio.My.MyProject.Forms.TerminalInfo)
            TerminalJobTests.Tick(screen, "terminal_id", "4")
            UI.Run(Sub() UI.Find(Of DataGridView)(screen, "DataGridView").CurrentCell = UI.Find(Of DataGridView)(screen, "DataGridView").Rows(0).Cells(1))
            TerminalJobTests.Dialog("Set_Terminal", Sub() TerminalJobTests.Tool(screen, 2), Sub(f) UI.Click(f, "Set_Ter"))
            Assert.Equal(3, CInt(Program.Scalar("SELECT SECURITY_LEVEL FROM TerminalInfo WHERE TERMINAL_ID = '4'")))
            Assert.Contains("security level 3", t.Lines)

            ' Level 1 is kept too, and a terminal stored without a connection key opens as one with key 00…00.
            Program.Execute("UPDATE TerminalInfo SET SECURITY_LEVEL = 1, CONN_KEY = NULL")
            TerminalJobTests.Tool(screen, 5)
            TerminalJobTests.Dialog("Set_Terminal", Sub() TerminalJobTests.Tool(screen, 2), Sub(f) UI.Click(f, "Set_Ter"))
            Assert.Equal(1, CInt(Program.Scalar("SELECT SECURITY_LEVEL FROM TerminalInfo WHERE TERMINAL_ID = '4'")))
            Assert.Equal("000000000000", Program.Scalar("SELECT CONN_KEY FROM TerminalInfo WHERE TERMINAL_ID = '4'"))

            Dim parts As String() = t.Ip.Split("."c)
            TerminalJobTests.Dialog("Set_Terminal", Sub() TerminalJobTests.Tool(screen, 0), Sub(f)
                                                                                               UI.Find(Of Control)(f, "Ter_id").Text = "5"
                                                                                               For i As Integer = 0 To 3
                                                                                                   UI.Find(Of Control)(f, "IP_" & (i + 1)).Text = parts(i)
                                                                                               Next
                                                                                               UI.Find(Of Control)(f, "Ter_Port").Text = "2001"
                                                                                               UI.Click(f, "Set_Ter")
                                                                                           End Sub)
            Assert.Equal(2, CInt(Program.Scalar("SELECT SECURITY_LEVEL FROM TerminalInfo WHERE TERMINAL_ID = '5'")))
        End Using
    End Sub

    <Fact>
    Public Sub EditedDoorIsStoredWithItsTimeZones()
        Using t As New TerminalStandIn(1)
            Program.Restart(t.Row(), "INSERT INTO Door (UID, TID, DOOR_ID, DOOR_NAME, LOCK_TIME, OPEN_TIME, CARD_PW, NOLOCK, OPEN_BUTTON, FP_PW, ANTI_PASS_IN, ANTI_PASS_OUT, RELAY_TRIGGER, DOOR_TYPE, IN_READER_TYPE, OUT_READER_TYPE, DOUBLE_BADGE, DOUBLE_APPLIED, ACCESS_LOG) " &
                            "VALUES (11, '1', 'MainDoor', 'Lobby', 10, 10, 1, 0, 1, 0, 0, 0, 4, 0, 0, 0, 0, 0, 1)")
            UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.GetType().GetMethod("Main_Doorset_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(MelbeRio.My.MyProject.Forms.MainForm, {Nothing, EventArgs.Empty}))
            Dim screen As Form = UI.Get(Function() Application.OpenForms.Cast(Of Form)().Last(Function(f) f.IsMdiChild AndAlso f.Visible AndAlso f.Name = "Door"))
            UI.Run(Sub()
                       Dim g As DataGridView = UI.Find(Of DataGridView)(screen, "DataGridView")
                       g.CurrentCell = g.Rows(0).Cells(1)
                   End Sub)
            TerminalJobTests.Dialog("Set_Door", Sub() TerminalJobTests.Tool(screen, 2), Sub(f)
                                                                                           UI.Find(Of Control)(f, "TextBox1").Text = "Lobby 2"
                                                                                           UI.Click(f, "Set_Door_Data")
                                                                                       End Sub)
            Assert.Equal(MelbeRio.Parameter.ini("MDIS") & "!", UI.Messages.Last())
            Assert.Equal("Lobby 2", Program.Scalar("SELECT DOOR_NAME FROM Door WHERE UID = 11"))
            Assert.Equal(1L, Program.Scalar("SELECT CARD_PW FROM Door WHERE UID = 11"))
            Assert.Equal(1L, Program.Scalar("SELECT OPEN_BUTTON FROM Door WHERE UID = 11"))
            Assert.Contains("door 1 ""Lobby 2"" settings 10,10,1,0,1,", t.Lines)
        End Using
    End Sub
End Class
