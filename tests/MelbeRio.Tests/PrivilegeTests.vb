''' <summary>
''' Drives the account screen and the login through the real forms, then checks the Privilege and
''' SYSTEM_P rows and the menus each account gets to see. Each test starts from a fresh database
''' with Program.Restart. Any form handler, whether Screens.Dialog or LogInAtStart for the startup
''' login, is queued before the click or restart that shows its form. Account fills the account
''' dialog, and Hashed reads an account's stored PW straight from the database file. UI.Messages
''' collects the text of each message box, so a test can check them in order.
''' </summary>
Public Class PrivilegeTests
    Private Shared Sub Account(ByVal d As Form, ByVal user As String, ByVal pw As String)
        ' Both password boxes get the same text, so the pair matches whenever the dialog is saved.
        UI.Find(Of TextBox)(d, "User").Text = user
        UI.Find(Of TextBox)(d, "Password1").Text = pw
        UI.Find(Of TextBox)(d, "Password2").Text = pw
    End Sub

    ''' <summary>True when the account's stored PW is not the password itself but a hash that checks it.</summary>
    Private Shared Function Hashed(ByVal user As String, ByVal pw As String) As Boolean
        Dim stored As String = CStr(Program.Scalar("SELECT PW FROM Privilege WHERE USER_ID = '" & user & "'"))
        ' A stored PW equal to the password is plain text and gives False without VerifyPassword
        ' being called; otherwise the stored value must verify as a hash of pw.
        Return stored <> pw AndAlso MelbeRio.CommonTool.VerifyPassword(pw, stored)
    End Function

    ''' <summary>Answers the login that the next start shows with this account.</summary>
    Private Shared Sub LogInAtStart(ByVal user As String, ByVal pw As String)
        ' Waits first so that a Login form closed by an earlier start is not taken for this one.
        Screens.Settle()
        ' The handler is registered before the start that shows Login; Later holds back filling
        ' the boxes until the form's own handler has returned, then presses Button1 once.
        UI.OnForm("Login", Sub(d) Screens.Later(d, Sub()
                                                       UI.Find(Of TextBox)(d, "User").Text = user
                                                       UI.Find(Of TextBox)(d, "Password1").Text = pw
                                                       UI.Click(d, "Button1")
                                                   End Sub))
    End Sub

    <Fact>
    Public Sub AddEditAndDeleteAccountsAndTurnTheLoginOn()
        ' The seed gets an ALL account so that one account is left after clerk is deleted below.
        Program.Restart("INSERT INTO Privilege VALUES ('admin', 'secret1', 'ALL')")
        Dim f As Form = Screens.Open("Main_Privilege", "Privilege")
        ' The handler is queued first; Tool(f, 0) then opens Set_Privilege, and the handler fills
        ' it and presses Button1.
        Screens.Dialog("Set_Privilege", Sub(d)
                                            Account(d, "clerk", "secret2")
                                            Dim tree As TreeView = UI.Find(Of TreeView)(d, "TreeView1")
                                            ' Ticked nodes are stored as parent key plus child
                                            ' key, comma joined: 01/01 and 04/01 give "0101,0401".
                                            tree.Nodes("01").Nodes("01").Checked = True
                                            tree.Nodes("04").Nodes("01").Checked = True
                                        End Sub, "Button1")
        ' Index 0 adds, 2 edits and 1 deletes the ticked rows, as the steps below use them.
        Screens.Tool(f, 0)
        Assert.Equal("0101,0401", Program.Scalar("SELECT PRIV_VALUE FROM Privilege WHERE USER_ID = 'clerk'"))
        ' The password typed in the dialog must be kept as a hash, not as secret2 itself.
        Assert.True(Hashed("clerk", "secret2"))
        Assert.Contains("clerk", Screens.Column(f, "user_id"))

        ' Edit shows the account's rights ticked and keeps them with the new password.
        Dim ticked As Boolean = False
        ' Edit works on the grid's current row, so clerk is made current first.
        Screens.Pick(f, "user_id", "clerk")
        Screens.Dialog("Set_Privilege", Sub(d)
                                            ' Read before anything changes, to show that the
                                            ' dialog loads the stored rights.
                                            ticked = UI.Find(Of TreeView)(d, "TreeView1").Nodes("04").Nodes("01").Checked
                                            UI.Find(Of TextBox)(d, "Password1").Text = "secret3"
                                            UI.Find(Of TextBox)(d, "Password2").Text = "secret3"
                                        End Sub, "Button1")
        Screens.Tool(f, 2)
        Assert.True(ticked)
        Assert.Equal("0101,0401", Program.Scalar("SELECT PRIV_VALUE FROM Privilege WHERE USER_ID = 'clerk'"))
        Assert.True(Hashed("clerk", "secret3"))

        ' An edit of the rights alone shows empty password boxes and keeps the stored hash.
        Dim stored As String = CStr(Program.Scalar("SELECT PW FROM Privilege WHERE USER_ID = 'clerk'"))
        Dim boxes As String = Nothing
        Screens.Pick(f, "user_id", "clerk")
        Screens.Dialog("Set_Privilege", Sub(d)
                                            boxes = UI.Find(Of TextBox)(d, "Password1").Text & UI.Find(Of TextBox)(d, "Password2").Text
                                            ' Only a third right is ticked; the password boxes are
                                            ' left as the dialog shows them.
                                            UI.Find(Of TreeView)(d, "TreeView1").Nodes("04").Nodes("02").Checked = True
                                        End Sub, "Button1")
        Screens.Tool(f, 2)
        Assert.Equal("", boxes)
        ' One query checks both columns: PW equal to the hash read before, and the new right 0402
        ' added after 0401.
        Assert.Equal(stored & "|0101,0401,0402", Program.Scalar("SELECT PW || '|' || PRIV_VALUE FROM Privilege WHERE USER_ID = 'clerk'"))

        ' Both ticked: the ALL account stays.
        Screens.Pick(f, "user_id", "clerk", True)
        ' Both rows get the tick column set before one delete; the grid then lists admin alone.
        Screens.Pick(f, "user_id", "admin", True)
        Screens.Tool(f, 1)
        Assert.Equal({"admin"}, Screens.Column(f, "user_id"))

        ' RadioButton1 with Button1 stores Login_Switch as 3 and also sets Parameter.Login_Switch
        ' in memory; RadioButton2 stores 0.
        UI.Run(Sub()
                   UI.Find(Of RadioButton)(f, "RadioButton1").Checked = True
                   UI.Click(f, "Button1")
               End Sub)
        Assert.Equal("3", Program.Scalar("SELECT parameter_1 FROM SYSTEM_P WHERE sp_name = 'Login_Switch'"))
        Assert.True(MelbeRio.Parameter.Login_Switch)
        UI.Run(Sub()
                   UI.Find(Of RadioButton)(f, "RadioButton2").Checked = True
                   UI.Click(f, "Button1")
               End Sub)
        Assert.Equal("0", Program.Scalar("SELECT parameter_1 FROM SYSTEM_P WHERE sp_name = 'Login_Switch'"))
        ' One entry per message box, in step order: the add, both edits, two for the delete and
        ' one for each switch save.
        Assert.Equal({MelbeRio.Parameter.ini("ADIS") & "!", MelbeRio.Parameter.ini("MDIS") & "!", MelbeRio.Parameter.ini("MDIS") & "!", MelbeRio.Parameter.ini("AYSTDD"), MelbeRio.Parameter.ini("LogDeleted") & "!",
                      MelbeRio.Parameter.ini("SIS") & "!", MelbeRio.Parameter.ini("SIS") & "!"}, UI.Messages)
    End Sub

    <Fact>
    Public Sub AUserWithLimitedRightsSeesOnlyTheirMenusAndButtons()
        ' Queued before Restart because the start runs the login; clerk's password is seeded in
        ' plain text here.
        LogInAtStart("clerk", "secret2")
        ' Login_Switch 3 turns the login on, the value the switch test stores.
        Program.Restart("UPDATE SYSTEM_P SET parameter_1 = '3' WHERE sp_name = 'Login_Switch'",
                        "INSERT INTO Privilege VALUES ('admin', 'secret1', 'ALL')",
                        "INSERT INTO Privilege VALUES ('clerk', 'secret2', '0101,0401')")
        Dim seen As String = UI.Get(Function()
                                        Dim m As MelbeRio.MainForm = MelbeRio.My.MyProject.Forms.MainForm
                                        Dim u As MelbeRio.UserData = MelbeRio.My.MyProject.Forms.UserData
                                        Dim items As ToolStripItem() = {m.Main_UserData, m.Main_TerminalInfo, m.Main_HistoryLog, m.Main_SytemSetup, m.Main_Department, m.Main_Designation,
                                                                        m.Main_Group, m.Main_OtherTools, m.Main_Privilege, m.Main_Doorset, u.ToolStrip.Items(0), u.ToolStrip.Items(1)}
                                        ' One mark per item in array order, "+" when Available;
                                        ' the last two marks are the first two toolbar items of
                                        ' UserData.
                                        Return String.Join(" ", items.Select(Function(i) If(i.Available, "+", "-")))
                                    End Function)
        ' Users (query only: no Add, no Del), no terminals or logs, System Setup with Department alone,
        ' and Other Tools without Privilege and Door Set.
        Assert.Equal("+ - - + + - - - - - - -", seen)
        ' RegUser holds the account that passed the login.
        Assert.Equal("clerk", MelbeRio.Parameter.RegUser)
        ' The login hashes a password kept in plain text before.
        Assert.True(Hashed("clerk", "secret2"))
    End Sub

    <Fact>
    Public Sub TheLoginChecksTheStoredHashRefusingAWrongPasswordAndTakingTheRightOne()
        Screens.Settle()
        UI.OnForm("Login", Sub(d) Screens.Later(d, Sub()
                                                       ' One queued step makes both tries on the same form:
                                                       ' the wrong password leaves Login open and shows one
                                                       ' message, and the right one logs in.
                                                       For Each pw As String In {"secret9", "secret2"}
                                                           UI.Find(Of TextBox)(d, "User").Text = "guard"
                                                           UI.Find(Of TextBox)(d, "Password1").Text = pw
                                                           UI.Click(d, "Button1")
                                                       Next
                                                   End Sub))
        Program.Restart("UPDATE SYSTEM_P SET parameter_1 = '3' WHERE sp_name = 'Login_Switch'",
                        "INSERT INTO Privilege VALUES ('guard', '" & MelbeRio.CommonTool.HashPassword("secret2") & "', '0101')")
        ' The single message comes from the wrong try; the right try adds none.
        Assert.Equal({MelbeRio.Parameter.ini("IAPIE") & "!"}, UI.Messages)
        Assert.Equal("guard", MelbeRio.Parameter.RegUser)
    End Sub

    <Fact>
    Public Sub RightsOnlyToTimeZonesAndToTheUserDataLeadInKeepTheirMenus()
        ' Both rights are six-digit codes, one under 04 and one under 01, and neither parent is
        ' granted on its own.
        LogInAtStart("keeper", "secret4")
        Program.Restart("UPDATE SYSTEM_P SET parameter_1 = '3' WHERE sp_name = 'Login_Switch'",
                        "INSERT INTO Privilege VALUES ('keeper', 'secret4', '040601,010801')")
        Dim seen As String = UI.Get(Function()
                                        Dim m As MelbeRio.MainForm = MelbeRio.My.MyProject.Forms.MainForm
                                        Dim items As ToolStripItem() = {m.Main_SytemSetup, m.Main_Timezone, m.Main_Group, m.Main_OtherTools, m.Main_UserDataBackup, m.Main_Leadin, m.Msin_UserDataTransfer, m.Main_IPSeacher}
                                        Return String.Join(" ", items.Select(Function(i) If(i.Available, "+", "-")))
                                    End Function)
        ' Against the array: Main_SytemSetup, Main_Timezone, Main_OtherTools, Main_UserDataBackup
        ' and Main_Leadin are available; Main_Group, Msin_UserDataTransfer and Main_IPSeacher are
        ' not.
        Assert.Equal("+ + - + + + - -", seen)
    End Sub
End Class
