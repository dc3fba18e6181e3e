''' <summary>
''' Seeds two terminals with two doors each, opens the door screen and checks its door_name column
''' before and after filtering and deleting. The query lambda sets all three filters at once on the
''' UI thread (terminal checklist index, name text, door combo index), then clicks Query and reads
''' the grid back, so each assertion sees only that call's filters. The delete step first clears the
''' filters, then checks both the Door table and the messages shown.
''' </summary>
Public Class DoorTests
    <Fact>
    Public Sub TheListFiltersByTerminalNameAndDoorAndDeletesFromTheDatabase()
        Program.Restart("INSERT INTO TerminalInfo (TERMINAL_ID, TERMINAL_NAME, TYPE, TERMINAL_IP, CONNECTION_PORT) VALUES ('5', 'Gate', '730', '127.0.0.1', 2000)",
                        "INSERT INTO TerminalInfo (TERMINAL_ID, TERMINAL_NAME, TYPE, TERMINAL_IP, CONNECTION_PORT) VALUES ('6', 'Yard', '730', '127.0.0.2', 2000)",
                        "INSERT INTO Door (UID, TID, DOOR_ID, DOOR_NAME) VALUES (1, '5', 'MainDoor', 'Front')",
                        "INSERT INTO Door (UID, TID, DOOR_ID, DOOR_NAME) VALUES (2, '5', '1', 'Back')",
                        "INSERT INTO Door (UID, TID, DOOR_ID, DOOR_NAME) VALUES (3, '6', 'MainDoor', 'Yard front')",
                        "INSERT INTO Door (UID, TID, DOOR_ID, DOOR_NAME) VALUES (4, '6', '2', 'Shed')")
        Dim f As Form = Screens.Open("Main_Doorset", "Door")
        Assert.Equal({"Front", "Back", "Yard front", "Shed"}, Screens.Column(f, "door_name"))
        ' Only the item at index terminal is left ticked, so -1 unticks them all, which the
        ' results show as no terminal filter. Door index 0 likewise shows every door.
        Dim query = Function(terminal As Integer, name As String, door As Integer) As List(Of String)
                        UI.Run(Sub()
                                   Dim list As CheckedListBox = UI.Find(Of CheckedListBox)(f, "Base_TerminalID")
                                   For i As Integer = 0 To list.Items.Count - 1
                                       list.SetItemChecked(i, i = terminal)
                                   Next
                                   UI.Find(Of TextBox)(f, "Door_name").Text = name
                                   UI.Find(Of ComboBox)(f, "Door_Number").SelectedIndex = door
                                   UI.Click(f, "Query")
                               End Sub)
                        Return Screens.Column(f, "door_name")
                    End Function
        Assert.Equal({"Yard front", "Shed"}, query(1, "", 0))
        Assert.Equal({"Front", "Yard front"}, query(-1, "front", 0))
        ' Door index 1 matches DOOR_ID 'MainDoor' and index 2 matches '1'. So with terminal index
        ' 1 ('Yard') only 'Yard front' remains, and with no terminal only 'Back' does.
        Assert.Equal({"Yard front"}, query(1, "", 1))
        Assert.Equal({"Back"}, query(-1, "", 2))

        query(-1, "", 0)
        Screens.Pick(f, "uid", "2", True)
        Screens.Tool(f, 1)
        Assert.Equal("1,3,4", Program.Scalar("SELECT GROUP_CONCAT(UID, ',') FROM (SELECT UID FROM Door ORDER BY UID)"))
        Assert.Equal({"Front", "Yard front", "Shed"}, Screens.Column(f, "door_name"))
        Assert.Equal({MelbeRio.Parameter.ini("AYSTDD"), MelbeRio.Parameter.ini("LogDeleted") & "!"}, UI.Messages)
    End Sub
End Class
