
''' <summary>The program's start, login, exit with compaction, backup and restore.</summary>
Public Class StartTests
    ''' <summary>
    ''' The default MainForm instance; after each restart it is a newly built form, because CloseAll
    ''' disposes the default instances and clears their fields.
    ''' </summary>
    Private Shared ReadOnly Property Main As MainForm
        Get
            Return MelbeRio.My.MyProject.Forms.MainForm
        End Get
    End Property

    <Fact>
    Public Sub StartsInEnglishWithTerminalInfoOpenAndItsTimersRun()
        Program.Restart()
        Assert.Equal("ENGLISH", Parameter.Language)
        Assert.True(UI.Get(Function() Main.Visible AndAlso MelbeRio.My.MyProject.Forms.TerminalInfo.Visible))
        Assert.Equal("User Data", UI.Get(Function() Main.Main_UserData.Text))
        ' Waits six seconds so that timer-driven work of the opened forms runs before the checks
        ' that nothing was reported or shown.
        UI.Wait(6000)
        Assert.Empty(UI.Errors)
        Assert.Empty(UI.Messages)
    End Sub

    ''' <summary>
    ''' Queues a handler for the next Login form that fills the user and both password boxes and
    ''' clicks Button1 once per pair, in the order given; it must be called before the restart that
    ''' shows the form.
    ''' </summary>
    Private Shared Sub LogIn(ByVal user As String, ParamArray passwords()() As String)
        UI.OnForm("Login", Sub(f)
                               For Each pair As String() In passwords
                                   UI.Find(Of TextBox)(f, "User").Text = user
                                   UI.Find(Of TextBox)(f, "Password1").Text = pair(0)
                                   UI.Find(Of TextBox)(f, "Password2").Text = pair(1)
                                   UI.Click(f, "Button1")
                               Next
                           End Sub)
    End Sub

    <Fact>
    Public Sub TheFirstLoginCreatesTheAdministratorWithACheckedPassword()
        ' Only two messages are expected, so the first two pairs are refused and the third,
        ' matching pair is taken.
        LogIn("admin", {"abc", "abc"}, {"abcdef", "abcdeg"}, {"abcdef", "abcdef"})
        Program.Restart("UPDATE SYSTEM_P SET parameter_1 = '3' WHERE sp_name = 'Login_Switch'")
        Assert.Equal({Parameter.ini("PIN") & "!", Parameter.ini("TPID") & "!"}, UI.Messages)
        Dim pw As String = CStr(Program.Scalar("SELECT PW FROM Privilege WHERE USER_ID = 'admin' AND PRIV_VALUE = 'ALL'"))
        ' The stored password must differ from the typed text yet still verify against it, so it
        ' is not kept as typed.
        Assert.True(pw <> "abcdef" AndAlso CommonTool.VerifyPassword("abcdef", pw))
        Assert.True(UI.Get(Function() Main.Visible))
    End Sub

    <Fact>
    Public Sub ALaterLoginRefusesAWrongPasswordAndTakesTheRightOne()
        ' One refusal message is expected, then the stored plain 'abcdef' is accepted.
        LogIn("admin", {"wrong1", ""}, {"abcdef", ""})
        Program.Restart("UPDATE SYSTEM_P SET parameter_1 = '3' WHERE sp_name = 'Login_Switch'",
                        "INSERT INTO Privilege (USER_ID, PW, PRIV_VALUE) VALUES ('admin', 'abcdef', 'ALL')")
        Assert.Equal({Parameter.ini("IAPIE") & "!"}, UI.Messages)
        Assert.Equal("admin", Parameter.RegUser)
        Assert.True(UI.Get(Function() Main.Visible))
    End Sub

    <Fact>
    Public Sub ExitCompactsTheDatabaseAndKeepsItsRows()
        ' Filler holds twenty 50000-byte blobs, about 1,000,000 bytes; dropping it frees those
        ' pages inside the file without shrinking it.
        Program.Restart("INSERT INTO Department (DEPARTMENT_ID, DEPARTMENT_NAME) VALUES (5, 'Keep')",
                        "CREATE TABLE Filler AS WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 20) SELECT randomblob(50000) AS b FROM n",
                        "DROP TABLE Filler")
        Dim before As Long = New IO.FileInfo("BF.mdb").Length
        UI.Run(Sub() Main.Main_Exit.PerformClick())
        ' Exit must take off more than 500000 of those freed bytes and leave no AF.mdb behind.
        Assert.True(New IO.FileInfo("BF.mdb").Length < before - 500000)
        Assert.False(IO.File.Exists("AF.mdb"))
        Program.Start()
        ' CloseAll cleared the ini entries, so this count shows the new start loaded them all
        ' again from the compacted file.
        Assert.Equal(420, Parameter.ini.Count)
        Assert.Equal("Keep", Program.Scalar("SELECT DEPARTMENT_NAME FROM Department WHERE DEPARTMENT_ID = 5"))
    End Sub

    <Fact>
    Public Sub BackUpCopiesTheDatabaseAndAsksBeforeOverwritingThenRestoreBringsItBack()
        Program.Restart("INSERT INTO Department (DEPARTMENT_ID, DEPARTMENT_NAME) VALUES (5, 'Saved')")
        ' Without Bak the first backup only copies; the second finds the copy, asks, and gets the
        ' Yes queued by UI.Answer.
        If IO.Directory.Exists("Bak") Then IO.Directory.Delete("Bak", True)
        UI.Run(Sub() Main.Main_Backup.PerformClick())
        UI.Answer(DialogResult.Yes)
        UI.Run(Sub() Main.Main_Backup.PerformClick())
        Assert.Equal({Parameter.ini("BDIS") & "!", "The file had exist" & vbCrLf & "Is cover this file!", Parameter.ini("BDIS") & "!"}, UI.Messages)
        Assert.Equal(IO.File.ReadAllBytes("BF.mdb"), IO.File.ReadAllBytes("Bak/BF.mdb"))

        ' Changing the row on disk after the backup lets the restore be seen to bring back
        ' 'Saved'.
        Program.Execute("UPDATE Department SET DEPARTMENT_NAME = 'Changed' WHERE DEPARTMENT_ID = 5")
        UI.Messages.Clear()
        ' The missing file gives the first message; then the real backup is restored with the same
        ' button.
        UI.OnForm("Restore", Sub(f)
                                 UI.Find(Of TextBox)(f, "TextBox1").Text = IO.Path.Combine(Program.Folder, "Bak", "Missing.Mdb")
                                 UI.Click(f, "Button2")
                                 UI.Find(Of TextBox)(f, "TextBox1").Text = IO.Path.Combine(Program.Folder, "Bak", "BF.mdb")
                                 UI.Click(f, "Button2")
                                 f.Close()
                             End Sub)
        UI.Run(Sub() Main.Main_Restore.PerformClick())
        Assert.Equal({Parameter.ini("NBDF") & "!", Parameter.ini("REIS") & "!"}, UI.Messages)
        Assert.Equal("Saved", Program.Scalar("SELECT DEPARTMENT_NAME FROM Department WHERE DEPARTMENT_ID = 5"))
    End Sub
End Class
