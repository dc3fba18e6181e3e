''' <summary>
''' Each test writes import.txt, opens DoorLog and clicks ToolStrip item 5. The Down_Txt handler
''' sets the path and queues a Button2 click and Close through LogSeed.Later, so the load's message
''' boxes are answered first. The checks then read DoorLog and UI.Messages. Rows are comma-separated
''' with ten fields.
''' </summary>
Public Class LogImportTests
    ''' <summary>Loads a text file through DoorLog's Loadlog button and the Down_Txt dialog.</summary>
    Private Sub Import(ByVal ParamArray lines() As String)
        Dim path As String = IO.Path.Combine(Program.Folder, "import.txt")
        IO.File.WriteAllLines(path, lines)
        Dim f = OpenLogs()
        UI.OnForm("Down_Txt", Sub(d)
                                  UI.Find(Of TextBox)(d, "TextBox1").Text = path
                                  LogSeed.Later(d, Sub()
                                               UI.Click(d, "Button2")
                                               d.Close()
                                           End Sub)
                              End Sub)
        Opened(Sub() f.ToolStrip.Items(5).PerformClick())
    End Sub

    <Fact>
    Public Sub ImportsRowsFromACommaSeparatedFile()
        Program.Restart(People)
        Import("1,1001,2026/03/01,08:00:00,1,2,1,16,001,0",
               "2,1002,2026/03/02,17:30:05,2,1,1,0,002,3")
        Assert.Equal(MelbeRio.Parameter.ini("LLFTIS"), UI.Messages.Last())
        Assert.Equal(2, Count("DoorLog"))
        ' In the second row, field five's 2 is stored as OUT and field six's 1 as FINGER. Terminal
        ' and door are copied from fields nine and ten.
        Assert.Equal("2026-03-02 00:00:00|1899-12-30 17:30:05|OUT|FINGER|002|3",
                     Program.Scalar("SELECT LOG_DAY || '|' || LOG_TIME || '|' || ACCESS_INDICATION || '|' || VERIFICATION_SOURCE || '|' || TERMINAL_ID || '|' || DOOR_NUMBER FROM DoorLog WHERE USER_ID = 1002"))
        ' A 16 in field eight is stored as FUNCTION_KEY 1.
        Assert.Equal(1L, Program.Scalar("SELECT FUNCTION_KEY FROM DoorLog WHERE USER_ID = 1001"))
        Assert.Equal(2, Shown().Count)
    End Sub

    <Fact>
    Public Sub ARowCutShortStillLetsTheLaterRowsIn()
        Program.Restart(People)
        Import("1,1001,2026/03/01,08:00:00,1,2,1,0,001,0",
               "2,1002,2026/03/01,09:00:00,1,2,1,0,001",
               "3,1002,2026/03/02,10:00:00,1,2,1,0,001,0",
               "4,1001,2026/03/02,11:00:00,1,2,1,0,001,0")
        ' Row 2 has only nine fields. It is left out with one message of its own, and rows 3 and 4
        ' still load.
        Assert.Equal(3, Count("DoorLog"))
        Assert.Equal(2, UI.Messages.Count)
        Assert.Equal(MelbeRio.Parameter.ini("LLFTIS"), UI.Messages.Last())
    End Sub

    ''' <summary>Access code 3 has no name, so the row is stored with no access indication.</summary>
    <Fact>
    Public Sub ARowWithAnUnnamedAccessCodeIsStored()
        Program.Restart(People)
        Import("1,1001,2026/03/01,08:00:00,3,2,1,0,001,0")
        Assert.Equal(MelbeRio.Parameter.ini("LLFTIS"), UI.Messages.Last())
        Assert.Equal(1, Count("DoorLog"))
        ' ACCESS_INDICATION comes back as DBNull, not as an empty string.
        Assert.IsType(Of DBNull)(Program.Scalar("SELECT ACCESS_INDICATION FROM DoorLog"))
    End Sub

    <Fact>
    Public Sub AMissingFileIsReported()
        Program.Restart(People)
        Dim f = OpenLogs()
        UI.OnForm("Down_Txt", Sub(d)
                                  UI.Find(Of TextBox)(d, "TextBox1").Text = IO.Path.Combine(Program.Folder, "none.txt")
                                  LogSeed.Later(d, Sub()
                                               UI.Click(d, "Button2")
                                               d.Close()
                                           End Sub)
                              End Sub)
        Opened(Sub() f.ToolStrip.Items(5).PerformClick())
        ' A path with no file gives only the TFNE message, without the success text.
        Assert.Equal({MelbeRio.Parameter.ini("TFNE")}, UI.Messages)
    End Sub
End Class
