Imports MelbeRio.Zalvilin.MelbeRio.WinAP

''' <summary>
''' The User Data screen (list, search, delete) and the two User Data Backup jobs under Other Tools
''' (Lead-in from another .mdb, User Data Transfer to a new .mdb).
''' </summary>
Public Class UserDataTests
    Implements IDisposable

    ''' <summary>Two departments, two designations, three users, two terminals; 255 is on terminal 1, 1000 on 2.</summary>
    Private Shared ReadOnly Seed() As String = {
        "INSERT INTO Department VALUES (1,'Sales'),(2,'Works')",
        "INSERT INTO Designation VALUES (1,'Clerk'),(2,'Boss')",
        "INSERT INTO UserData (USER_ID,FIRSTNAME,LASTNAME,EMPLOYEE_ID,DEPARTMENT_ID,DESIGNATION_ID,GROUP_ID,STATUS,WORK_MODE,WORK_START,WORK_END,CARD_STATE,CARD_START,CARD_END,FINGER_NUM,REGDATE,REGUSER,REGISTER_MODE,USER_PW,FINGER1) VALUES " &
        "(65546,'Ann','Lee','E100',1,1,1,1,4,'00:00','00:00',1,'2026-01-01 00:00:00','2026-12-31 00:00:00',1,'2026-03-01 00:00:00','admin',1,'',X'0102030405')," &
        "(255,'Bob','Kay','E200',2,2,1,1,4,'00:00','00:00',0,'2026-01-01 00:00:00','2026-06-30 00:00:00',0,'2026-04-01 00:00:00','admin',4,'',NULL)," &
        "(1000,'Cid','Moe','X300',1,2,1,1,4,'00:00','00:00',0,'2026-01-01 00:00:00','2026-06-30 00:00:00',0,'2026-04-01 00:00:00','admin',4,'',NULL)",
        "INSERT INTO TerminalInfo (TERMINAL_ID,TERMINAL_TITLE,TERMINAL_NAME,TERMINAL_IP) VALUES ('1','T1','Front','127.0.0.1'),('2','T2','Back','127.0.0.2')",
        "INSERT INTO UserTerm VALUES ('1',255),('2',1000)"}

    ''' <summary>
    ''' Each instance gets its own folder under the system temp path, made unique by a GUID in "N"
    ''' form (32 hex digits, no hyphens). Files written by one instance never collide with
    ''' another's, and Dispose removes the whole folder with everything the transfer and lead-in
    ''' cases wrote.
    ''' </summary>
    Private ReadOnly temp As String = IO.Path.Combine(IO.Path.GetTempPath(), "users-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' The folder must exist before Transfer or the SQLite connections write out.mdb, back.mdb,
        ' staff.mdb or fingers.mdb into it.
        IO.Directory.CreateDirectory(temp)
    End Sub

    ''' <summary>The card mode is kept by the program between starts of the tests; put the start-up mode back.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Some cases switch the shared context to setting values 1 and 2. Both fields are set back
        ' here so the next case does not start in the mode the last one left.
        MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal
        MelbeRioContext.Current.CardManage.WGmode = WGmode.Format34
        ' If the folder cannot be removed, the error is swallowed, so cleanup alone never turns a
        ' passing case into a failure.
        Try
            IO.Directory.Delete(temp, True)
        Catch
        End Try
    End Sub

    ''' <summary>Starts the program on the seed rows plus setup SQL, reads the card mode as a start does, opens User Data from its menu.</summary>
    Private Function OpenUserData(ParamArray setupSql() As String) As MelbeRio.UserData
        ' Seed rows go in before the extra statements, so those statements can change or remove
        ' seeded rows, as "DELETE FROM Department" and the SETTING updates do.
        Program.Restart(Seed.Concat(setupSql).ToArray())
        ' The mode is read after the restart and setup SQL, so a CardMode row changed by setupSql
        ' is already in force when the list formats card numbers.
        MelbeRioContext.Current.CardManage.UpdateCardMode()
        ' The form is opened through its menu item, as a user would. The default instance is then
        ' handed back, so later helpers work on the same window.
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Main_UserData.PerformClick())
        Return UI.Get(Function() MelbeRio.My.MyProject.Forms.UserData)
    End Function

    ''' <summary>The shown grid: column name → cell text, one dictionary per row.</summary>
    Private Shared Function Rows(ByVal f As MelbeRio.UserData) As List(Of Dictionary(Of String, String))
        ' Every cell is read inside a single UI.Get call, the same wrapper used for all other form
        ' access here, so one snapshot covers the whole grid.
        Return UI.Get(Function()
                          Dim result As New List(Of Dictionary(Of String, String))
                          Dim grid As DataGridView = UI.Find(Of DataGridView)(f, "DataGridView")
                          For Each r As DataGridViewRow In grid.Rows
                              Dim d As New Dictionary(Of String, String)
                              For Each c As DataGridViewColumn In grid.Columns
                                  ' Columns without a name are skipped because they cannot serve
                                  ' as keys. Convert.ToString turns a Nothing cell into "", so
                                  ' blank cells come back as empty strings.
                                  If c.Name <> "" Then d(c.Name) = Convert.ToString(r.Cells(c.Index).Value)
                              Next
                              result.Add(d)
                          Next
                          Return result
                      End Function)
    End Function

    Private Shared Function Shown(ByVal f As MelbeRio.UserData, ByVal column As String) As String()
        ' Values are sorted as text, not numbers. For example, ids 65546, 255 and 1000 come back
        ' as {"1000", "255", "65546"}, which is the order every expected array here uses. A column
        ' name missing from a row throws.
        Return Rows(f).Select(Function(r) r(column)).OrderBy(Function(x) x).ToArray()
    End Function

    ''' <summary>Clears the search boxes, lets fill set some, and clicks Query.</summary>
    Private Shared Function Search(ByVal f As MelbeRio.UserData, ByVal fill As Action) As String()
        ' Every criterion is cleared before fill runs, so each call stands alone and no box, tick
        ' or terminal from an earlier search narrows the next one.
        UI.Run(Sub()
                   For Each name As String In {"User_Id", "txtCompanyId", "txtIdentityId", "Employee_Id", "FirstName", "LastName"}
                       UI.Find(Of TextBox)(f, name).Text = ""
                   Next
                   For Each name As String In {"CheckBox1", "CheckBox2", "CheckBox", "Card_Check"}
                       UI.Find(Of CheckBox)(f, name).Checked = False
                   Next
                   ' Unticking the terminals by index covers however many terminals the restart
                   ' loaded; with the seed data that is two.
                   Dim terms As CheckedListBox = UI.Find(Of CheckedListBox)(f, "Base_TerminalID")
                   For i As Integer = 0 To terms.Items.Count - 1
                       terms.SetItemChecked(i, False)
                   Next
                   ' fill runs inside the same UI.Run as the reset and the Query click, so its
                   ' changes land after the reset and before the query.
                   fill()
                   UI.Click(f, "Query")
               End Sub)
        ' The result uses re_user_id, the plain id, not USER_ID, which holds the formatted card
        ' number (255 is shown there as "0000000255").
        Return Shown(f, "re_user_id")
    End Function

    Private Shared Sub Pick(ByVal f As Form, ByVal combo As String, ByVal text As String)
        Dim c As ComboBox = UI.Find(Of ComboBox)(f, combo)
        ' FindStringExact gives -1 when no item matches, which leaves the box with no selection.
        ' Pick does no marshalling of its own; it is only called from fill actions, which already
        ' run inside UI.Run.
        c.SelectedIndex = c.FindStringExact(text)
    End Sub

    Private Shared Sub Tick(ByVal f As MelbeRio.UserData, ByVal ParamArray userIds() As String)
        UI.Run(Sub()
                   Dim grid As DataGridView = UI.Find(Of DataGridView)(f, "DataGridView")
                   For Each r As DataGridViewRow In grid.Rows
                       ' Cell 0 is set to True on every row whose re_user_id is in userIds; ids
                       ' not in the grid are simply ignored. This tick is what the delete button
                       ' reads.
                       If userIds.Contains(Convert.ToString(r.Cells("re_user_id").Value)) Then r.Cells(0).Value = True
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub MenuListsUsersWithNamesAndCardNumbers()
        Dim f As MelbeRio.UserData = OpenUserData()
        Dim bob As Dictionary(Of String, String) = Rows(f).Single(Function(r) r("re_user_id") = "255")
        ' In the start-up decimal mode the card number is zero-padded to ten digits, so 255
        ' becomes "0000000255". The department and designation names come from joins on the seeded
        ' ids 2 and 2.
        Assert.Equal("0000000255", bob("USER_ID"))
        Assert.Equal("Works", bob("DEPARTMENT_NAME"))
        Assert.Equal("Boss", bob("DESIGNATION_NAME"))
        Assert.Equal(3, Rows(f).Count)
        Assert.Equal(MelbeRio.Parameter.ini("Total") & " 3 " & MelbeRio.Parameter.ini("Log1"), UI.Get(Function() UI.Find(Of Label)(f, "Label10").Text))
    End Sub

    <Fact>
    Public Sub ListShowsCardNumbersInTheCardModeOfSetting()
        ' Setting value 1 shows the card in hex padded to eight digits, so 255 becomes "000000FF".
        Dim f As MelbeRio.UserData = OpenUserData("UPDATE SETTING SET [value] = 1 WHERE [key] = 'CardMode'")
        Assert.Equal("000000FF", Rows(f).Single(Function(r) r("re_user_id") = "255")("USER_ID"))
        ' Reopening restarts the program. With value 2, 65546 (65536 + 10) is shown as two
        ' five-digit parts: "00001" and "00010".
        f = OpenUserData("UPDATE SETTING SET [value] = 2 WHERE [key] = 'CardMode'")
        Assert.Equal("0000100010", Rows(f).Single(Function(r) r("re_user_id") = "65546")("USER_ID"))
    End Sub

    <Fact>
    Public Sub SearchFiltersByEachCriterion()
        Dim f As MelbeRio.UserData = OpenUserData()
        ' The box is looked up again on each use rather than held, since it is found by name on
        ' the current form each time.
        Dim terms As Func(Of CheckedListBox) = Function() UI.Find(Of CheckedListBox)(f, "Base_TerminalID")
        ' Item 0 is terminal 1, and UserTerm links only user 255 to it; ticking items 0 and 1 adds
        ' user 1000 from terminal 2.
        Assert.Equal({"255"}, Search(f, Sub() terms().SetItemChecked(0, True)))
        Assert.Equal({"1000", "255"}, Search(f, Sub()
                                                   terms().SetItemChecked(0, True)
                                                   terms().SetItemChecked(1, True)
                                               End Sub))
        ' The id box matches on part of the id: "655" is inside 65546 but not inside 255 or 1000.
        Assert.Equal({"65546"}, Search(f, Sub() UI.Find(Of TextBox)(f, "User_Id").Text = "655"))
        ' CheckBox1 switches the Department filter on; Sales has id 1, which users 65546 and 1000
        ' carry. Adding Designation Boss (id 2) leaves only 1000.
        Assert.Equal({"1000", "65546"}, Search(f, Sub()
                                                     UI.Find(Of CheckBox)(f, "CheckBox1").Checked = True
                                                     Pick(f, "Department", "Sales")
                                                 End Sub))
        Assert.Equal({"1000"}, Search(f, Sub()
                                             UI.Find(Of CheckBox)(f, "CheckBox1").Checked = True
                                             Pick(f, "Department", "Sales")
                                             UI.Find(Of CheckBox)(f, "CheckBox2").Checked = True
                                             Pick(f, "Designation", "Boss")
                                         End Sub))
        ' The match ignores case: "x3" finds EMPLOYEE_ID X300. Likewise, "bo" and "ka" below find
        ' Bob Kay.
        Assert.Equal({"1000"}, Search(f, Sub() UI.Find(Of TextBox)(f, "Employee_Id").Text = "x3"))
        Assert.Equal({"255"}, Search(f, Sub()
                                            UI.Find(Of TextBox)(f, "FirstName").Text = "bo"
                                            UI.Find(Of TextBox)(f, "LastName").Text = "ka"
                                        End Sub))
        Assert.Equal({"1000", "255"}, Search(f, Sub()
                                                   ' The registration-date filter with 2026-04-01
                                                   ' matches the REGDATE of 255 and 1000 but not 65546,
                                                   ' whose REGDATE is 2026-03-01.
                                                   UI.Find(Of CheckBox)(f, "CheckBox").Checked = True
                                                   UI.Find(Of DateTimePicker)(f, "DateTime1").Value = New Date(2026, 4, 1)
                                               End Sub))
        Assert.Equal({"65546"}, Search(f, Sub()
                                              ' The card date 2026-12-31 equals only 65546's
                                              ' CARD_END; the other two end on 2026-06-30.
                                              UI.Find(Of CheckBox)(f, "Card_Check").Checked = True
                                              UI.Find(Of DateTimePicker)(f, "Card_State").Value = New Date(2026, 12, 31)
                                          End Sub))
    End Sub

    ''' <summary>An empty search lists everyone (it sent "… where" and showed no one).</summary>
    <Fact>
    Public Sub EmptySearchListsEveryone()
        Dim f As MelbeRio.UserData = OpenUserData()
        Assert.Equal({"1000", "255", "65546"}, Search(f, Sub()
                                                          End Sub))
        ' After a search the count label uses the "Find" text where the opening list used "Total".
        Assert.Equal(MelbeRio.Parameter.ini("Find") & " 3 " & MelbeRio.Parameter.ini("Log1"), UI.Get(Function() UI.Find(Of Label)(f, "Label10").Text))
    End Sub

    ''' <summary>
    ''' With every department deleted the Department box is empty and adds no clause; a ticked
    ''' Department box then put " and " before the designation clause alone.
    ''' </summary>
    <Fact>
    Public Sub DesignationSearchWithTheEmptyDepartmentBoxTicked()
        ' Users are still listed with every department gone. Only Designation Boss is picked, and
        ' it matches 1000 and 255, whose DESIGNATION_ID is 2.
        Dim f As MelbeRio.UserData = OpenUserData("DELETE FROM Department")
        Assert.Equal({"1000", "255"}, Search(f, Sub()
                                                   UI.Find(Of CheckBox)(f, "CheckBox1").Checked = True
                                                   UI.Find(Of CheckBox)(f, "CheckBox2").Checked = True
                                                   Pick(f, "Designation", "Boss")
                                               End Sub))
    End Sub

    <Fact>
    Public Sub CardSearchFollowsTheCardMode()
        Dim f As MelbeRio.UserData = OpenUserData("UPDATE SETTING SET [value] = 1 WHERE [key] = 'CardMode'")
        ' In hex mode the id box is read as hex, so "ff" finds 255. "zz" is not hex, so the search
        ' shows the CardLimited_8 message instead; its result is discarded.
        Assert.Equal({"255"}, Search(f, Sub() UI.Find(Of TextBox)(f, "User_Id").Text = "ff"))
        Search(f, Sub() UI.Find(Of TextBox)(f, "User_Id").Text = "zz")
        Assert.Equal(MelbeRio.Parameter.ini("CardLimited_8"), UI.Messages.Last())
        f = OpenUserData("UPDATE SETTING SET [value] = 2 WHERE [key] = 'CardMode'")
        ' In mode 2 the card is entered as two parts: company 1 with identity 10 gives 65546. A
        ' company id with no identity only raises PleaseEnterCard.
        Assert.Equal({"65546"}, Search(f, Sub()
                                              UI.Find(Of TextBox)(f, "txtCompanyId").Text = "1"
                                              UI.Find(Of TextBox)(f, "txtIdentityId").Text = "10"
                                          End Sub))
        Search(f, Sub()
                      UI.Find(Of TextBox)(f, "txtCompanyId").Text = "1"
                  End Sub)
        Assert.Equal(MelbeRio.Parameter.ini("PleaseEnterCard"), UI.Messages.Last())
    End Sub

    <Fact>
    Public Sub HiddenXmlExportAndImportKeepAUsersFinger()
        OpenUserData()
        Dim main As MelbeRio.MainForm = UI.Get(Function() MelbeRio.My.MyProject.Forms.MainForm)
        ' Both handlers are private instance methods of MainForm, so they are found by reflection.
        ' They are invoked on the UI side with a Nothing sender and EventArgs.Empty.
        Dim run = Sub(handler As String) UI.Run(Sub() GetType(MelbeRio.MainForm).GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, {Nothing, EventArgs.Empty}))
        Try
            ' The first handler writes the users out to the hard-coded e:\test.xml. Every user is
            ' then deleted, and the second handler reads the file back in.
            run("TestToolStripMenuItem_Click")
            Program.Execute("DELETE FROM UserData")
            run("Test1ToolStripMenuItem_Click")
        Finally
            ' The file is removed in Finally, so it does not outlive the case even when a handler
            ' throws.
            IO.File.Delete("e:\test.xml")
        End Try
        ' The five finger bytes seeded for 65546 must survive the round trip unchanged.
        Assert.Equal(New Byte() {1, 2, 3, 4, 5}, CType(Program.Scalar("SELECT FINGER1 FROM UserData WHERE USER_ID = 65546"), Byte()))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTickedUsersAndTheirTerminalRows()
        Dim f As MelbeRio.UserData = OpenUserData()
        Tick(f, "255", "1000")
        ' The OK answer is queued before the click, so the confirmation box the delete button
        ' raises is accepted.
        UI.Answer(DialogResult.OK)
        ' Item 1 of the toolbar is the delete button; all three delete cases here reach it by
        ' index.
        UI.Run(Sub() UI.Find(Of ToolStrip)(f, "ToolStrip").Items(1).PerformClick())
        Assert.Equal(MelbeRio.Parameter.ini("LogDeleted") & "!", UI.Messages.Last())
        Assert.Equal({"65546"}, Shown(f, "re_user_id"))
        Assert.Equal(1L, Program.Scalar("SELECT COUNT(*) FROM UserData"))
        ' UserTerm is empty because its only two rows belonged to 255 and 1000, the two users
        ' deleted.
        Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM UserTerm"))
    End Sub

    <Fact>
    Public Sub DeleteWithNothingTickedOrCancelledKeepsEveryone()
        Dim f As MelbeRio.UserData = OpenUserData()
        UI.Answer(DialogResult.OK)
        ' With nothing ticked, the button shows the NDIS message instead of deleting.
        UI.Run(Sub() UI.Find(Of ToolStrip)(f, "ToolStrip").Items(1).PerformClick())
        Assert.Equal(MelbeRio.Parameter.ini("NDIS") & "!", UI.Messages.Last())
        Tick(f, "255")
        ' Cancel at the confirmation leaves all three users and both terminal links in place.
        UI.Answer(DialogResult.Cancel)
        UI.Run(Sub() UI.Find(Of ToolStrip)(f, "ToolStrip").Items(1).PerformClick())
        Assert.Equal(3L, Program.Scalar("SELECT COUNT(*) FROM UserData"))
        Assert.Equal(2L, Program.Scalar("SELECT COUNT(*) FROM UserTerm"))
    End Sub

    ''' <summary>Saves the file dialog that opens next under the given name, as a user types it and clicks the button.</summary>
    Private Shared Sub ChooseFile(ByVal path As String)
        ' The handler must be registered before the click that opens the dialog, as Transfer does.
        ' It picks the visible editable combo, which is the file-name box, and matches the button
        ' only by the English texts Save or Open.
        UI.OnForm("DialogForm", Sub(d)
                                    Dim box As ComboBox = AllControls(d).OfType(Of ComboBox)().First(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                                    box.Text = path
                                    AllControls(d).OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                                End Sub)
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        ' Controls are flattened depth-first, each parent before its children, so nested panels of
        ' the dialog are searched too.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Menu Other Tools → User Data Backup → User Data Transfer into a new file.</summary>
    Private Sub Transfer(ByVal path As String)
        ChooseFile(path)
        ' This click opens the file dialog that ChooseFile answered in advance, then writes the
        ' new file at that path.
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Msin_UserDataTransfer.PerformClick())
    End Sub

    ''' <summary>Menu Other Tools → User Data Backup → Lead-in; fills the file, table and mapped columns, clicks Lead in.</summary>
    Private Sub LeadIn(ByVal path As String, ByVal table As String, ByVal map As Dictionary(Of String, String))
        UI.OnForm("Lead_in_UserData", Sub(d)
                                          UI.Find(Of TextBox)(d, "File_Name").Text = path
                                          UI.Find(Of TextBox)(d, "Tabel_Name").Text = table
                                          ' boxes(0), User_ID, has no tick box: the loop runs
                                          ' CheckBox1 to CheckBox16 against boxes(1) to boxes(16).
                                          ' So CheckBox1 is User_Pwd, CheckBox15 is Finger1 and
                                          ' CheckBox16 is Finger2. The User_ID text box is filled
                                          ' whenever it is mapped.
                                          Dim boxes As String() = {"User_ID", "User_Pwd", "Designation_ID", "Department_ID", "First_Name", "Last_Name", "Group_ID", "Status",
                                                                   "Work_Mode", "Work_Start", "Work_End", "Employee_ID", "Card_State", "Card_Start", "Card_End", "Finger1", "Finger2"}
                                          For i As Integer = 1 To 16
                                              UI.Find(Of CheckBox)(d, "CheckBox" & i).Checked = map.ContainsKey(boxes(i))
                                          Next
                                          ' Each key names a text box on the dialog, and its value
                                          ' names the column to read from the source table.
                                          For Each kv As KeyValuePair(Of String, String) In map
                                              UI.Find(Of TextBox)(d, kv.Key).Text = kv.Value
                                          Next
                                          ' After the handler: the message box it opens is answered by the next poll.
                                          d.BeginInvoke(New MethodInvoker(Sub()
                                                                              UI.Click(d, "Button1")
                                                                              ' Closing the dialog after the click frees its
                                                                              ' default instance for the next LeadIn.
                                                                              d.Close()
                                                                          End Sub))
                                      End Sub)
        ' Opening the dialog from the menu triggers the handler registered above.
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Main_Leadin.PerformClick())
    End Sub

    ''' <summary>
    ''' Each dialog field is paired with the UserData column of the same meaning, so a file written
    ''' by Transfer maps back onto itself column for column.
    ''' </summary>
    Private Shared ReadOnly AllColumns As New Dictionary(Of String, String) From {
        {"User_ID", "USER_ID"}, {"User_Pwd", "USER_PW"}, {"Designation_ID", "DESIGNATION_ID"}, {"Department_ID", "DEPARTMENT_ID"},
        {"First_Name", "FIRSTNAME"}, {"Last_Name", "LASTNAME"}, {"Group_ID", "GROUP_ID"}, {"Status", "STATUS"}, {"Work_Mode", "WORK_MODE"},
        {"Work_Start", "WORK_START"}, {"Work_End", "WORK_END"}, {"Employee_ID", "EMPLOYEE_ID"}, {"Card_State", "CARD_STATE"},
        {"Card_Start", "CARD_START"}, {"Card_End", "CARD_END"}, {"Finger1", "FINGER1"}, {"Finger2", "FINGER2"}}

    <Fact>
    Public Sub TransferWritesEveryUserWithFingerprintsToANewFile()
        OpenUserData()
        Dim file As String = IO.Path.Combine(temp, "out.mdb")
        Transfer(file)
        Assert.Equal(MelbeRio.Parameter.ini("UDTIS") & "!", UI.Messages.Last())
        ' The written file is opened as an SQLite database, so the .mdb output is read here
        ' through Mono.Data.Sqlite.
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
            con.Open()
            Dim cmd As Mono.Data.Sqlite.SqliteCommand = con.CreateCommand()
            cmd.CommandText = "SELECT COUNT(*) FROM UserData"
            Assert.Equal(3L, cmd.ExecuteScalar())
            cmd.CommandText = "SELECT FINGER1 FROM UserData WHERE USER_ID = 65546"
            Assert.Equal(New Byte() {1, 2, 3, 4, 5}, CType(cmd.ExecuteScalar(), Byte()))
            cmd.CommandText = "SELECT FIRSTNAME || ' ' || EMPLOYEE_ID || ' ' || CARD_END FROM UserData WHERE USER_ID = 255"
            ' SQLite's || joins the fields as text, so Bob's name, employee id and card end date
            ' are checked in one value.
            Assert.Equal("Bob E200 2026-06-30 00:00:00", cmd.ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub LeadInReadsATransferredFileBackAndReportsUsersAlreadyThere()
        OpenUserData()
        Dim file As String = IO.Path.Combine(temp, "back.mdb")
        Transfer(file)
        ' Every user except 1000 is removed, so 1000 is already there when the file is read back.
        Program.Execute("DELETE FROM UserData WHERE USER_ID <> 1000")
        LeadIn(file, "UserData", AllColumns)
        ' Total counts all three rows read from the file, including 1000, which is also named in
        ' the message as already present.
        Assert.Equal(MelbeRio.Parameter.ini("LIF") & MelbeRio.Parameter.ini("User_id") & ": 1000" & vbCrLf & MelbeRio.Parameter.ini("Total") & ": 3" & MelbeRio.Parameter.ini("Log1"), UI.Messages.Last())
        Assert.Equal(3L, Program.Scalar("SELECT COUNT(*) FROM UserData"))
        Assert.Equal(New Byte() {1, 2, 3, 4, 5}, CType(Program.Scalar("SELECT FINGER1 FROM UserData WHERE USER_ID = 65546"), Byte()))
        ' Ann comes back with her departments, card end and REGISTER_MODE 1, the mode seeded with
        ' her finger.
        Assert.Equal("Ann Lee E100 1 1 2026-12-31 00:00:00 1", Program.Scalar("SELECT FIRSTNAME || ' ' || LASTNAME || ' ' || EMPLOYEE_ID || ' ' || DEPARTMENT_ID || ' ' || DESIGNATION_ID || ' ' || CARD_END || ' ' || REGISTER_MODE FROM UserData WHERE USER_ID = 65546"))
    End Sub

    <Fact>
    Public Sub LeadInMapsOnlyTheTickedColumnsOfAnyTable()
        OpenUserData()
        Dim file As String = IO.Path.Combine(temp, "staff.mdb")
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
            con.Open()
            Dim cmd As Mono.Data.Sqlite.SqliteCommand = con.CreateCommand()
            ' The table uses its own column names. Row 78 has an empty Pin so the case can show
            ' how the mode changes without a password.
            cmd.CommandText = "CREATE TABLE Staff (Card INTEGER, Pin TEXT, Who TEXT); INSERT INTO Staff VALUES (77, '1234', 'Dee'), (78, '', 'Eve')"
            cmd.ExecuteNonQuery()
        End Using
        LeadIn(file, "Staff", New Dictionary(Of String, String) From {{"User_ID", "Card"}, {"User_Pwd", "Pin"}, {"First_Name", "Who"}})
        Assert.Equal(MelbeRio.Parameter.ini("LIUIS") & "!" & vbCrLf & MelbeRio.Parameter.ini("Total") & ": 2" & MelbeRio.Parameter.ini("Log1"), UI.Messages.Last())
        ' Only the mapped fields come from the file. WORK_MODE 4 and WORK_START 00:00 are filled
        ' in by the program. In these cases mode 1 goes with a finger, 2 with a password only and
        ' 4 with neither.
        Assert.Equal("Dee 1234 2 4 00:00", Program.Scalar("SELECT FIRSTNAME || ' ' || USER_PW || ' ' || REGISTER_MODE || ' ' || WORK_MODE || ' ' || WORK_START FROM UserData WHERE USER_ID = 77"))
        Assert.Equal(4L, Program.Scalar("SELECT REGISTER_MODE FROM UserData WHERE USER_ID = 78"))
    End Sub

    ''' <summary>
    ''' An empty finger cell leaves that row without a finger: with Finger1 alone mapped it stopped
    ''' the import, with both mapped an empty Finger1 beside a filled Finger2 gave register mode 4.
    ''' </summary>
    <Fact>
    Public Sub LeadInTakesRowsWithAnEmptyFingerCell()
        OpenUserData()
        Dim file As String = IO.Path.Combine(temp, "fingers.mdb")
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
            con.Open()
            Dim cmd As Mono.Data.Sqlite.SqliteCommand = con.CreateCommand()
            ' User 77 has only F2 and user 78 has only F1, so each mapping leaves exactly one of
            ' them without a finger.
            cmd.CommandText = "CREATE TABLE Staff (Card INTEGER, F1 BLOB, F2 BLOB); INSERT INTO Staff VALUES (77, NULL, X'0102'), (78, X'0506', NULL)"
            cmd.ExecuteNonQuery()
        End Using
        ' The query gives "id:mode:fingers" for 77 and 78, in id order and separated by a space.
        Dim users As String = "SELECT group_concat(USER_ID || ':' || REGISTER_MODE || ':' || FINGER_NUM, ' ') FROM (SELECT * FROM UserData WHERE USER_ID IN (77, 78) ORDER BY USER_ID)"
        ' With only Finger1 mapped, 77's NULL F1 leaves it without a finger (mode 4, count 0),
        ' while 78 gets mode 1 with one finger.
        LeadIn(file, "Staff", New Dictionary(Of String, String) From {{"User_ID", "Card"}, {"Finger1", "F1"}})
        Assert.Equal("77:4:0 78:1:1", Convert.ToString(Program.Scalar(users)))
        ' Both users are removed so the second import adds them fresh, rather than reporting them
        ' as already there.
        Program.Execute("DELETE FROM UserData WHERE USER_ID IN (77, 78)")
        ' The dialog is the same default instance: UI's poll must see it closed before it opens again.
        Threading.Thread.Sleep(300)
        ' With both columns mapped, 77 takes its finger from F2, so both users end with mode 1 and
        ' one finger.
        LeadIn(file, "Staff", New Dictionary(Of String, String) From {{"User_ID", "Card"}, {"Finger1", "F1"}, {"Finger2", "F2"}})
        Assert.Equal("77:1:1 78:1:1", Convert.ToString(Program.Scalar(users)))
    End Sub
End Class
