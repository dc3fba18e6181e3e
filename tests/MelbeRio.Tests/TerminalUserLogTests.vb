''' <summary>
''' Users, access logs and doors between the program and the stand-in terminal: upload, delete and
''' download users, download and erase logs, the scheduled download, and a door's settings.
''' </summary>
Public Class TerminalUserLogTests
    ''' <summary>
    ''' Builds one UserData INSERT whose text values come from id, so a user can be recognised after
    ''' a round trip through the terminal. For example, User(12, 0) gives first name Ann12, employee
    ''' E12 and OVERWRITE 0, with no fingers (FINGER_NUM 0), WORK_MODE 4 and a card valid into 2030.
    ''' </summary>
    Private Shared Function User(ByVal id As Integer, ByVal overwrite As Integer) As String
        Return "INSERT INTO UserData (USER_ID, USER_PW, DESIGNATION_ID, DEPARTMENT_ID, FIRSTNAME, LASTNAME, GROUP_ID, STATUS, WORK_MODE, WORK_START, WORK_END, EMPLOYEE_ID, CARD_STATE, CARD_START, CARD_END, FINGER_NUM, REGDATE, REGUSER, REGISTER_MODE, OVERWRITE) " &
               "VALUES (" & id & ", '', 0, 0, 'Ann" & id & "', 'Lee', 1, 0, 4, '08:00', '17:00', 'E" & id & "', 0, '2025-01-01 00:00:00', '2030-12-31 00:00:00', 0, '2025-01-01 00:00:00', 'admin', 4, " & overwrite & ")"
    End Function

    ''' <summary>Runs a main-menu item's handler (the items sit in closed drop-downs) and returns the screen it shows.</summary>
    Private Shared Function Menu(ByVal handler As String, ByVal screen As String) As Form
        ' The handler is a non-public instance method of MainForm. It is found by reflection and
        ' invoked on the UI thread with a null sender and empty EventArgs. A misspelled name makes
        ' GetMethod return Nothing, and the call then fails inside UI.Run.
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(MelbeRio.My.MyProject.Forms.MainForm, {Nothing, EventArgs.Empty}))
        ' Takes the last visible MDI child with the matching Name. Last throws when nothing
        ' matches, so a handler that opened no such screen fails here rather than later.
        Return UI.Get(Function() Application.OpenForms.Cast(Of Form)().Last(Function(f) f.IsMdiChild AndAlso f.Visible AndAlso f.Name = screen))
    End Function

    ''' <summary>
    ''' Ticks every terminal listed in a job dialog's Sub_TerminalID list, so each job in these
    ''' tests goes to all of them. An empty list leaves nothing ticked.
    ''' </summary>
    Private Shared Sub CheckAllTerminals(ByVal f As Form)
        Dim list As CheckedListBox = UI.Find(Of CheckedListBox)(f, "Sub_TerminalID")
        For i As Integer = 0 To list.Items.Count - 1
            list.SetItemChecked(i, True)
        Next
    End Sub

    ''' <summary>Ticks users on the UserData screen and runs a toolbar dialog on the stand-in's terminal.</summary>
    Private Shared Sub UserDialog(ByVal screen As Form, ByVal tool As Integer, ByVal name As String, ByVal button As String, ParamArray ids() As String)
        ' The ids are ticked in the screen's re_user_id grid before the toolbar item is used,
        ' because the dialog's job acts on the ticked users. The dialog handler then ticks all
        ' terminals before clicking the named button.
        TerminalJobTests.Tick(screen, "re_user_id", ids)
        TerminalJobTests.Dialog(name, Sub() TerminalJobTests.Tool(screen, tool), Sub(f)
                                                                                    CheckAllTerminals(f)
                                                                                    UI.Click(f, button)
                                                                                End Sub)
    End Sub

    ''' <summary>Downloads every user of the stand-in's terminal, or the one user id given.</summary>
    Private Shared Sub Download(ByVal screen As Form, Optional ByVal id As String = Nothing)
        ' Toolbar item 5 opens the download dialog. Radio1 asks for all users; Radio2 asks for the
        ' single id typed into TextBox1, which is filled only in the one-user case.
        TerminalJobTests.Dialog("down_user", Sub() TerminalJobTests.Tool(screen, 5), Sub(f)
                                                                                         CheckAllTerminals(f)
                                                                                         UI.Find(Of RadioButton)(f, If(id Is Nothing, "Radio1", "Radio2")).Checked = True
                                                                                         If id IsNot Nothing Then UI.Find(Of TextBox)(f, "TextBox1").Text = id
                                                                                         UI.Click(f, "Download")
                                                                                     End Sub)
    End Sub

    <Fact>
    Public Sub UploadUsersSkipsARegisteredUserWhoseOverwriteIsZero()
        Using t As New TerminalStandIn(1)
            ' User 11 may be overwritten (1) and user 12 may not (0). Neither is on a terminal
            ' yet, so the first upload sends both.
            Program.Restart(t.Row(), User(11, 1), User(12, 0))
            Dim screen As Form = Menu("Main_UserData_Click", "UserData")
            UserDialog(screen, 3, "Up_User", "Send", "11", "12")
            ' The first upload registers both users on terminal 1: the terminal shows two users
            ' and UserTerm gains one row for each.
            Assert.Contains("users 2: 11 ""Ann11""", t.Show())
            Assert.Equal(2L, Program.Scalar("SELECT COUNT(*) FROM UserTerm WHERE TERMINAL_ID = '1'"))

            ' On the second upload 12 is already on the terminal with OVERWRITE 0. The job's
            ' result names it with the IE text, and UserTerm still holds one row for it, not a
            ' duplicate.
            UserDialog(screen, 3, "Up_User", "Send", "11", "12")
            Assert.Contains(MelbeRio.Parameter.ini("User_id") & "12" & MelbeRio.Parameter.ini("IE"), TerminalJobTests.Result())
            Assert.Equal(1L, Program.Scalar("SELECT COUNT(*) FROM UserTerm WHERE USER_ID = 12"))
        End Using
    End Sub

    <Fact>
    Public Sub UploadUsersLeavesOutAUserDeletedAfterTheListWasLoaded()
        Using t As New TerminalStandIn(1)
            Program.Restart(t.Row(), User(11, 1), User(12, 1))
            Dim screen As Form = Menu("Main_UserData_Click", "UserData")
            ' The row is deleted after the screen has loaded its list, so 12 can still be ticked
            ' although its database row is gone.
            Program.Execute("DELETE FROM UserData WHERE USER_ID = 12")
            UserDialog(screen, 3, "Up_User", "Send", "11", "12")
            ' Only 11 reaches the terminal. 12 gets no UserTerm row and is named in the job's
            ' result.
            Assert.Contains("users 1: 11 ""Ann11""", t.Show())
            Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM UserTerm WHERE USER_ID = 12"))
            Assert.Contains(MelbeRio.Parameter.ini("User_id") & "12", TerminalJobTests.Result())
        End Using
    End Sub

    <Fact>
    Public Sub AskingATerminalThatNeverAnswersWhetherAUserIsRegisteredFails()
        ' No terminal rows are loaded: the call below talks straight to the listener.
        Program.Restart()
        ' It takes the connection and never replies.
        Dim silent As New Net.Sockets.TcpListener(Net.IPAddress.Parse("127.0.0.253"), 0)
        ' Binding to port 0 lets the system pick a free port, which is read back from
        ' LocalEndpoint. The listener takes connections into its backlog but never reads or
        ' writes, so the call waits for a reply that never comes.
        silent.Start()
        Try
            Dim ip As String = "127.0.0.253"
            Dim port As Integer = CType(silent.LocalEndpoint, Net.IPEndPoint).Port
            ' code starts at 1, so the assertion shows that the call overwrote it with -4.
            Dim code As Integer = 1
            ' The call runs on the UI thread through UI.Get and must return False instead of
            ' hanging the test.
            Assert.False(UI.Get(Function() MelbeRio.SCProtocol.IsUserRegistered("1", ip, port, "12", code)))
            Assert.Equal(-4, code)
        Finally
            ' Stopping the listener in Finally frees the port even when an assertion fails.
            silent.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteUsersFromTerminalLeavesAUserItDoesNotHold()
        Using t As New TerminalStandIn(1)
            Program.Restart(t.Row(), User(11, 1), User(12, 1))
            Dim screen As Form = Menu("Main_UserData_Click", "UserData")
            ' Only 11 is uploaded, so the terminal holds 11 alone.
            UserDialog(screen, 3, "Up_User", "Send", "11")
            ' This row records 12 on terminal 1 although the terminal never received it, so the
            ' database and the terminal disagree about 12.
            Program.Execute("INSERT INTO UserTerm VALUES ('1', 12)")
            UserDialog(screen, 4, "del_user_ter", "Del_user", "11", "12")
            ' After the delete the terminal holds no users and logs the command as ok, and 11's
            ' UserTerm row is gone.
            Assert.Contains("users 0", t.Show())
            Assert.Contains("cmd 0x01 ok", t.Lines)
            Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM UserTerm WHERE USER_ID = 11"))
            ' 12 was never on the terminal: nothing of it is deleted.
            Assert.Equal(1L, Program.Scalar("SELECT COUNT(*) FROM UserTerm WHERE USER_ID = 12"))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadAllUsersAddsThoseNotInTheDatabaseAndOneUserReplacesOnlyAUserTheTerminalHolds()
        Using t As New TerminalStandIn(1)
            Program.Restart(t.Row(), User(11, 1), User(12, 1))
            Dim screen As Form = Menu("Main_UserData_Click", "UserData")
            ' Both users are uploaded. Then 12's database row and every UserTerm row are removed,
            ' so the terminal holds two users that the database only partly knows.
            UserDialog(screen, 3, "Up_User", "Send", "11", "12")
            Program.Execute("DELETE FROM UserData WHERE USER_ID = 12")
            Program.Execute("DELETE FROM UserTerm")
            ' Downloading all users rebuilds 12 from the terminal's record (Ann12 and E12, as User
            ' made them). It also adds both UserTerm rows again and refreshes the grid so that it
            ' lists 12.
            Download(screen)
            Assert.Equal("Ann12", Program.Scalar("SELECT FIRSTNAME FROM UserData WHERE USER_ID = 12"))
            Assert.Equal("E12", Program.Scalar("SELECT EMPLOYEE_ID FROM UserData WHERE USER_ID = 12"))
            Assert.Equal(2L, Program.Scalar("SELECT COUNT(*) FROM UserTerm WHERE TERMINAL_ID = '1'"))
            Assert.Contains("12", TerminalJobTests.GridColumn(screen, "re_user_id"))

            ' One user: 13 is not on the terminal and stays as it is; 11 is, and the terminal's record replaces the changed one.
            Program.Execute(User(13, 1))
            Program.Execute("UPDATE UserData SET FIRSTNAME = 'Changed' WHERE USER_ID = 11")
            ' The request for 13, which the terminal lacks, must leave a message built from the
            ' User_id and INITT texts, and 13's row keeps Ann13.
            Download(screen, "13")
            ' For 11 the terminal's record replaces the local one, so 'Changed' goes back to
            ' Ann11.
            Download(screen, "11")
            Assert.Contains(MelbeRio.Parameter.ini("User_id") & MelbeRio.Parameter.ini("INITT") & "!", UI.Messages)
            Assert.Equal("Ann13", Program.Scalar("SELECT FIRSTNAME FROM UserData WHERE USER_ID = 13"))
            Assert.Equal("Ann11", Program.Scalar("SELECT FIRSTNAME FROM UserData WHERE USER_ID = 11"))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadAllUsersGoesOnAfterAUserThatFails()
        Using t As New TerminalStandIn(1)
            Program.Restart(t.Row(), User(11, 1), User(12, 1))
            Dim screen As Form = Menu("Main_UserData_Click", "UserData")
            ' With no template size, 11's one finger goes up with a template length of 0, which its download can't store.
            Program.Execute("UPDATE UserData SET FINGER_NUM = 1, FINGER1 = zeroblob(384) WHERE USER_ID = 11")
            Program.Execute("UPDATE TerminalInfo SET TMPSIZE = NULL")
            UserDialog(screen, 3, "Up_User", "Send", "11")
            ' The size is restored before 12 is uploaded, so only 11's record on the terminal
            ' carries the zero length.
            Program.Execute("UPDATE TerminalInfo SET TMPSIZE = 384")
            UserDialog(screen, 3, "Up_User", "Send", "12")
            ' The database is emptied, so the download has to recreate both users. The assertion
            ' needs only 12 to arrive, even though 11 fails.
            Program.Execute("DELETE FROM UserData")
            Program.Execute("DELETE FROM UserTerm")
            Download(screen)
            Assert.Equal("Ann12", Program.Scalar("SELECT FIRSTNAME FROM UserData WHERE USER_ID = 12"))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadAllLogsWithEraseThenEraseTerminalLogs()
        Using t As New TerminalStandIn(1)
            Program.Restart(t.Row(), User(11, 1))
            ' Two access records for user 11; the second is on door 2, as the DOOR_NUMBER count
            ' shows later.
            t.Swipe(11)
            t.Swipe(11, 2)
            Dim screen As Form = Menu("Main_HistoryLog_Click", "DoorLog")
            TerminalJobTests.Dialog("Down_DoorLog", Sub() TerminalJobTests.Tool(screen, 1), Sub(f)
                                                                                               CheckAllTerminals(f)
                                                                                               ' Down_All fetches every record. CheckBox1 erases
                                                                                               ' them from the terminal once they are downloaded,
                                                                                               ' as the terminal's empty log afterwards shows.
                                                                                               UI.Find(Of RadioButton)(f, "Down_All").Checked = True
                                                                                               UI.Find(Of CheckBox)(f, "CheckBox1").Checked = True
                                                                                               UI.Click(f, "Download")
                                                                                           End Sub)
            ' Both records are stored for terminal 1 and user 11, and one of them has door 2.
            Assert.Equal(2L, Program.Scalar("SELECT COUNT(*) FROM DoorLog WHERE TERMINAL_ID = '1' AND USER_ID = 11"))
            Assert.Equal(1L, Program.Scalar("SELECT COUNT(*) FROM DoorLog WHERE DOOR_NUMBER = 2"))
            Assert.Contains("access log 0 records", t.Show())

            ' A fresh record gives the Del_DoorLog job something to clear from the terminal.
            t.Swipe(11)
            TerminalJobTests.Dialog("Del_DoorLog", Sub() TerminalJobTests.Tool(screen, 2), Sub(f)
                                                                                              CheckAllTerminals(f)
                                                                                              UI.Click(f, "Del_Log")
                                                                                          End Sub)
            Assert.Contains("access log 0 records", t.Show())
        End Using
    End Sub

    <Fact>
    Public Sub DownloadWithEraseKeepsTheTerminalsLogsWhenOneFailsToSave()
        Using t As New TerminalStandIn(1)
            ' The trigger makes SQLite abort any DoorLog insert with DOOR_NUMBER 2, so only the
            ' door-1 record can be saved.
            Program.Restart(t.Row(), User(11, 1), "CREATE TRIGGER nodoor2 BEFORE INSERT ON DoorLog WHEN NEW.DOOR_NUMBER = 2 BEGIN SELECT RAISE(ABORT, 'refused'); END")
            t.Swipe(11)
            t.Swipe(11, 2)
            Dim screen As Form = Menu("Main_HistoryLog_Click", "DoorLog")
            TerminalJobTests.Dialog("Down_DoorLog", Sub() TerminalJobTests.Tool(screen, 1), Sub(f)
                                                                                               CheckAllTerminals(f)
                                                                                               UI.Find(Of RadioButton)(f, "Down_All").Checked = True
                                                                                               UI.Find(Of CheckBox)(f, "CheckBox1").Checked = True
                                                                                               UI.Click(f, "Download")
                                                                                           End Sub)
            ' One row is saved. Because the other failed, the terminal is not erased and still
            ' reports both records.
            Assert.Equal(1L, Program.Scalar("SELECT COUNT(*) FROM DoorLog"))
            Assert.Contains("access log 2 records", t.Show())
        End Using
    End Sub

    <Fact>
    Public Sub ScheduledDownloadRunsEveryRuleDueAndStoresRowsOnce()
        Using t As New TerminalStandIn(1)
            ' The rules are due in the current minute; leave room for the run inside it. The
            ' timer skips minute 0 of an hour on its first tick, so that minute is not used.
            If Date.Now.Second > 45 OrElse Date.Now.Minute = 0 Then Threading.Thread.Sleep((61 - Date.Now.Second) * 1000)
            ' The statement is left open at AUTO_CONF, so the two rules differ only in that value,
            ' and both have AUTO_DEL 0. Hour and minute are read after any sleep, so both rules on
            ' group '1' fall due in this minute.
            Dim rule As String = "INSERT INTO AutoBakRule (TERMINAL_GROUP, EVERY_MODE, BAK_DAY, BAK_HOUR, BAK_MIN, AUTO_CONF, AUTO_DEL) VALUES ('1', 'DAY', 0, " & Date.Now.Hour & ", " & Date.Now.Minute & ", "
            ' The record is on the terminal before the program starts, so the scheduled run has
            ' exactly one record to fetch.
            t.Swipe(11)
            ' The first rule exports (there is no GetFormat.ini: a message says so), the second does not.
            Program.Restart(t.Row(), User(11, 1), rule & "1, 0)", rule & "0, 0)")
            ' Waits for the success row in AutoLog. The count then checks that two due rules on
            ' one terminal still store the single record once.
            TerminalJobTests.WaitUntil(Function() CLng(Program.Scalar("SELECT COUNT(*) FROM AutoLog WHERE Message = 'Auto Download Log is Success!'")) > 0)
            Assert.Equal(1L, Program.Scalar("SELECT COUNT(*) FROM DoorLog"))
        End Using
    End Sub

    <Fact>
    Public Sub ScheduledDownloadWhoseExportFailsTurnsTheFormAndTimerOnAgain()
        ' The format file is placed in the program's folder, where the export looks for it.
        Dim format As String = IO.Path.Combine(Program.Folder, "GetFormat.ini")
        Using t As New TerminalStandIn(1)
            ' The rule is due in the current minute; leave room for the run inside it.
            If Date.Now.Second > 45 Then Threading.Thread.Sleep((61 - Date.Now.Second) * 1000)
            t.Swipe(11)
            Program.Restart(t.Row(), User(11, 1))
            ' Mono runs a timer's tick outside the message loop's error handling, so an exception
            ' there ends the process: the tick's handler runs here instead, on a rule due now.
            Dim main As MelbeRio.MainForm = MelbeRio.My.MyProject.Forms.MainForm
            ' The timer is switched off so that only the tick invoked by hand below acts on the
            ' rule.
            UI.Run(Sub() main.Auto_Timer.Enabled = False)
            GetType(MelbeRio.MainForm).GetField("Timer", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(main, -1)
            ' AUTO_CONF 1 makes this rule export, which is the step meant to fail.
            Program.Execute("INSERT INTO AutoBakRule (TERMINAL_GROUP, EVERY_MODE, BAK_DAY, BAK_HOUR, BAK_MIN, AUTO_CONF, AUTO_DEL) VALUES ('1', 'DAY', 0, " & Date.Now.Hour & ", " & Date.Now.Minute & ", 1, 0)")
            ' The export folder can't be made: a file stands in its path.
            IO.File.WriteAllText(format, "TYPE=Txt" & vbCrLf & "ROAD=BF.mdb/Export/" & vbCrLf & "FIELNAME=Log,4," & vbCrLf & "1=USER_ID,10,|," & vbCrLf)
            Try
                ' The tick handler is invoked by reflection on the UI thread. UI.Run wraps
                ' whatever escapes it in a plain Exception whose message holds the inner
                ' exception's full text. That is why Throws expects exactly Exception and finds
                ' the type name in Message.
                Dim failure As Exception = Assert.Throws(Of Exception)(Sub() UI.Run(Sub() GetType(MelbeRio.MainForm).GetMethod("Auto_Timer_Tick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, {Nothing, EventArgs.Empty})))
                Assert.Contains("IOException", failure.Message)
                ' Even after the failure the main form is enabled again and its timer is on, so
                ' later rules can still run.
                Assert.True(UI.Get(Function() main.Enabled AndAlso main.Auto_Timer.Enabled))
            Finally
                ' The file is deleted in Finally so that no later test finds it.
                IO.File.Delete(format)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EditingABuiltInDoorKeepsItsRelayTrigger()
        Using t As New TerminalStandIn(1)
            ' One door row on terminal '1' with RELAY_TRIGGER 4.
            Program.Restart(t.Row(), "INSERT INTO Door (UID, TID, DOOR_ID, DOOR_NAME, LOCK_TIME, OPEN_TIME, CARD_PW, NOLOCK, OPEN_BUTTON, FP_PW, ANTI_PASS_IN, ANTI_PASS_OUT, RELAY_TRIGGER, DOOR_TYPE, IN_READER_TYPE, OUT_READER_TYPE, DOUBLE_BADGE, DOUBLE_APPLIED, ACCESS_LOG) " &
                            "VALUES (1, '1', '0', 'Main', 5, 5, 0, 0, 0, 0, 0, 0, 4, 0, 0, 0, 0, 0, 1)")
            Dim screen As Form = Menu("Main_Doorset_Click", "Door")
            UI.Run(Sub()
                       Dim g As DataGridView = UI.Find(Of DataGridView)(screen, "DataGridView")
                       ' Making a cell of row 0 current selects that door for the Edit item,
                       ' toolbar item 2.
                       g.CurrentCell = g.Rows(0).Cells(1)
                   End Sub)
            TerminalJobTests.Dialog("Set_Door", Sub() TerminalJobTests.Tool(screen, 2), Sub(f)
                                                                                           ' The dialog must show the stored 4 as BUILT_IN.
                                                                                           ' Saving without a change sends the door to the
                                                                                           ' terminal, which logs the command as ok, and the
                                                                                           ' stored trigger stays 4.
                                                                                           Assert.Equal("BUILT_IN", CStr(UI.Find(Of ComboBox)(f, "Trigger").SelectedItem))
                                                                                           UI.Click(f, "Set_Door_Data")
                                                                                       End Sub)
            Assert.Contains("cmd 0xA9 ok", t.Lines)
            Assert.Equal(4L, Program.Scalar("SELECT RELAY_TRIGGER FROM Door WHERE UID = 1"))
        End Using
    End Sub
End Class
