''' <summary>
''' Drives the group screen through the Set_Group dialog. Adding a group writes a Groupt row and a
''' Group_1 row for the terminal; editing reloads its door boxes and must keep Group_1 in step; a
''' name query and a delete follow. UI.Messages collects every message across a test, so the last
''' assertion lists the add, modify, confirm and deleted texts in order. The second test checks the
''' refusals: no add without a terminal, and no delete of GID 1, which exists after a bare Restart.
''' </summary>
Public Class GroupTests
    Private Shared ReadOnly Terminal As String() = {
        "INSERT INTO TerminalInfo (TERMINAL_ID, TERMINAL_NAME, TYPE, TERMINAL_IP, CONNECTION_PORT) VALUES ('5', 'Gate', '730', '127.0.0.1', 2000)",
        "INSERT INTO Door (UID, TID, DOOR_ID, DOOR_NAME) VALUES (1, '5', 'MainDoor', 'Main')",
        "INSERT INTO Door (UID, TID, DOOR_ID, DOOR_NAME) VALUES (2, '5', '1', 'Back')",
        "INSERT INTO Door (UID, TID, DOOR_ID, DOOR_NAME) VALUES (3, '5', '2', 'Side')"}

    ''' <summary>
    ''' Checked is set directly, so CheckedChanged handlers on the dialog still run as they would on
    ''' a click.
    ''' </summary>
    Private Shared Sub Tick(ByVal d As Form, ParamArray boxes() As String)
        For Each b As String In boxes
            UI.Find(Of CheckBox)(d, b).Checked = True
        Next
    End Sub

    <Fact>
    Public Sub AddEditSearchAndDeleteAGroupKeepsItsDoors()
        Program.Restart(Terminal)
        Dim f As Form = Screens.Open("Main_Group", "Group")
        Screens.Dialog("Set_Group", Sub(d)
                                        UI.Find(Of TextBox)(d, "Group_name").Text = "Night"
                                        UI.Find(Of ComboBox)(d, "Timezone").SelectedValue = 1L
                                        Tick(d, "CheckBox0", "CheckBox1", "CheckBox2")
                                    End Sub, "Set_data")
        Screens.Tool(f, 0)
        ' The three ticked boxes are stored as 'M,1,2', MainDoor as M and then the door ids.
        ' TERMINAL_ID joins the padded id with the type, so '5' and '730' give '005-730'.
        Assert.Equal("Night|1|M,1,2|005-730", Program.Scalar("SELECT GROUP_NAME || '|' || TIMEZONE || '|' || DOOR || '|' || TERMINAL_ID FROM Groupt WHERE GID = 2"))
        Assert.Equal("5|224|0", Program.Scalar("SELECT TID || '|' || DOOR_1 || '|' || DOOR_2 FROM Group_1 WHERE GID = 2"))
        Assert.Contains("Night", Screens.Column(f, "group_name"))

        ' Edit shows the stored doors ticked; renaming keeps them in Group_1.
        Dim shown As Boolean() = Nothing
        Screens.Pick(f, "gid", "2")
        Screens.Dialog("Set_Group", Sub(d)
                                        shown = {UI.Find(Of CheckBox)(d, "CheckBox0").Checked, UI.Find(Of CheckBox)(d, "CheckBox1").Checked, UI.Find(Of CheckBox)(d, "CheckBox2").Checked}
                                        UI.Find(Of TextBox)(d, "Group_name").Text = "Late"
                                    End Sub, "Set_data")
        ' Tool 2 opens the dialog queued above for the picked row. After the rename, Group_1
        ' carries the new name while its door values stay 224 and 0.
        Screens.Tool(f, 2)
        Assert.Equal({True, True, True}, shown)
        Assert.Equal("Late|1|M,1,2", Program.Scalar("SELECT GROUP_NAME || '|' || TIMEZONE || '|' || DOOR FROM Groupt WHERE GID = 2"))
        Assert.Equal("Late|224|0", Program.Scalar("SELECT GROUP_NAME || '|' || DOOR_1 || '|' || DOOR_2 FROM Group_1 WHERE GID = 2"))

        UI.Run(Sub() UI.Find(Of TextBox)(f, "Group_name").Text = "lat")
        ' 'lat' finds 'Late', so the name filter matches part of a name regardless of case.
        UI.Run(Sub() UI.Click(f, "Query"))
        Assert.Equal({"Late"}, Screens.Column(f, "group_name"))

        Screens.Pick(f, "gid", "2", True)
        Screens.Tool(f, 1)
        Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM Groupt WHERE GID = 2"))
        Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM Group_1 WHERE GID = 2"))
        Assert.Equal({MelbeRio.Parameter.ini("ADIS") & "!", MelbeRio.Parameter.ini("MDIS") & "!", MelbeRio.Parameter.ini("AYSTDD"), MelbeRio.Parameter.ini("LogDeleted") & "!"}, UI.Messages)
    End Sub

    <Fact>
    Public Sub AddingIsRefusedWithoutATerminalAndTheBuiltInGroupsAreKept()
        Program.Restart()
        Dim f As Form = Screens.Open("Main_Group", "Group")
        Screens.Tool(f, 0)
        Assert.Single(UI.Messages)
        Assert.StartsWith(MelbeRio.Parameter.ini("None"), UI.Messages(0))
        UI.Messages.Clear()

        Screens.Pick(f, "gid", "1", True)
        Screens.Tool(f, 1)
        ' Two groups exist from the start, and GID 1 is still among them after the refused delete.
        Assert.Equal(2L, Program.Scalar("SELECT COUNT(*) FROM Groupt"))
        Assert.Equal({MelbeRio.Parameter.ini("AYSTDD"), MelbeRio.Parameter.ini("CDCNTD") & "!"}, UI.Messages)
    End Sub
End Class
