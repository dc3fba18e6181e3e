''' <summary>
''' The user dialog (UserData → Add / Edit): the card serial read into the id, fingers enrolled on the
''' sensor stand-in, the user saved and shown in the grid; and the card jobs of its Mifare tab
''' (Open, Write, Read, Format, Close) with each reader on the card kept in card.bin.
''' </summary>
Public Class UserCardTests
    ''' <summary>The stand-in card's serial as the program shows it (3C 0A 5E B2, byte 0 lowest).</summary>
    Private Const CardId As String = "2992507452"
    ''' <summary>
    ''' card.bin is kept in the program folder, so the tests can read and edit the card's bytes
    ''' directly.
    ''' </summary>
    Private Shared ReadOnly CardFile As String = IO.Path.Combine(Program.Folder, "card.bin")

    ''' <summary>A blank card, a department and a designation besides NONE, and UserData open as its menu opens it.</summary>
    Private Shared Sub Fresh(ParamArray setupSql() As String)
        ' Deleting the file gives each test the blank card. File.Delete does nothing when the file
        ' is already absent.
        IO.File.Delete(CardFile)
        ' The setup statements are appended after the two inserts, so StoredUser can refer to
        ' department 1 and designation 2.
        Program.Restart(New String() {
            "INSERT INTO Department (DEPARTMENT_ID, DEPARTMENT_NAME) VALUES (1, 'Sales')",
            "INSERT INTO Designation (DESIGNATION_ID, DESIGNATION_NAME) VALUES (2, 'Clerk')"}.Concat(setupSql).ToArray())
        ' The main menu's UserData item is clicked on the UI thread, so UserData is open before
        ' Dialog looks it up.
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Main_UserData.PerformClick())
    End Sub

    ''' <summary>
    ''' Clicks UserData's toolbar item (0 Add, 2 Edit) and, once the dialog it opens is shown, runs steps on it
    ''' and then its Exit. The click is posted and the dialog looked up from the test thread, so the steps run
    ''' while the dialog is modal, and the message boxes they open are answered.
    ''' </summary>
    Private Shared Sub Dialog(ByVal item As Integer, ByVal steps As Action(Of Form))
        Dim opened As Form = Nothing
        Dim userData As Form = UI.Get(Function() CType(MelbeRio.My.MyProject.Forms.UserData, Form))
        Dim failure As Exception = Nothing
        Dim done As Boolean = False
        ' The click is posted with BeginInvoke from inside UI.Run, so Run returns at once. The
        ' toolbar click then opens the modal dialog on the UI thread, and the dialog's modal loop
        ' still serves later Invoke calls from the test thread.
        UI.Run(Sub() userData.BeginInvoke(New MethodInvoker(Sub()
                                                                Try
                                                                    MelbeRio.My.MyProject.Forms.UserData.ToolStrip.Items(item).PerformClick()
                                                                Catch ex As Exception
                                                                    failure = ex
                                                                End Try
                                                                ' done is set only when PerformClick returns, which
                                                                ' happens after the modal dialog has closed, or when
                                                                ' the click threw.
                                                                done = True
                                                            End Sub)))
        Dim deadline As Date = Now.AddSeconds(30)
        ' Polls every 50 ms for a visible form named SetUSerData. It fails at once if the click
        ' threw, and after 30 s it fails with each open form's name, type, visibility and caption.
        While opened Is Nothing
            If failure IsNot Nothing Then Throw New Exception("The toolbar click failed: " & failure.ToString(), failure)
            If Now > deadline Then Throw New TimeoutException("The user dialog did not open. Open forms: " & UI.Get(Function() String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(x) x.Name & "/" & x.GetType().Name & "/" & x.Visible & "/" & x.Text))))
            Threading.Thread.Sleep(50)
            opened = UI.Get(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = "SetUSerData" AndAlso x.Visible))
        End While
        Threading.Thread.Sleep(300)
        Try
            UI.Run(Sub() steps(opened))
        Finally
            ' Cancel is clicked in Finally so the dialog closes even when a step fails. The wait
            ' below then keeps the next Dialog from starting before the posted click has returned;
            ' that wait has no deadline.
            UI.Run(Sub() UI.Click(opened, "Cancel"))
            While Not done
                Threading.Thread.Sleep(50)
            End While
        End Try
    End Sub

    Private Shared Sub Tab(ByVal f As Form, ByVal index As Integer)
        UI.Find(Of TabControl)(f, "TabControl").SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Text and Type work on any control; on a ComboBox they read or set the shown text.
    ''' </summary>
    Private Shared Function Text(ByVal f As Form, ByVal name As String) As String
        Return UI.Find(Of Control)(f, name).Text
    End Function

    Private Shared Sub Type(ByVal f As Form, ByVal name As String, ByVal value As String)
        UI.Find(Of Control)(f, name).Text = value
    End Sub

    ''' <summary>Picks the item shown as text in a drop-down list, as a user does.</summary>
    Private Shared Sub Pick(ByVal f As Form, ByVal name As String, ByVal text As String)
        Dim cb As ComboBox = UI.Find(Of ComboBox)(f, name)
        ' FindStringExact returns -1 when no item matches, which clears the selection, and the
        ' assertion then fails naming the missing text.
        cb.SelectedIndex = cb.FindStringExact(text)
        Assert.Equal(text, cb.Text)
    End Sub

    ''' <summary>On the Mifare tab, closes the reader Add opened and opens the chosen one (0 MR-303U, 1 MR-601-U).</summary>
    Private Shared Sub UseReader(ByVal f As Form, ByVal reader As Integer)
        ' Button2 closes the reader that Add opened, reader_cb chooses the model by index and
        ' Button1 opens it. TextBox1 must then show the OIS text.
        Tab(f, 2)
        UI.Click(f, "Button2")
        UI.Find(Of ComboBox)(f, "reader_cb").SelectedIndex = reader
        UI.Click(f, "Button1")
        Assert.Equal(MelbeRio.Parameter.ini("OIS") & "!", Text(f, "TextBox1"))
    End Sub

    Private Shared Function Cell(ByVal row As Integer, ByVal column As String) As String
        ' Reads the cell's FormattedValue, which is the text the grid shows rather than the
        ' underlying value.
        Return UI.Get(Function() CStr(MelbeRio.My.MyProject.Forms.UserData.DataGridView.Rows(row).Cells(column).FormattedValue))
    End Function

    Private Shared Function Blob(ByVal column As String) As Byte()
        ' Reads the stored bytes of one column from the row whose USER_ID is the card's id.
        Return CType(Program.Scalar("SELECT " & column & " FROM UserData WHERE USER_ID = " & CardId), Byte())
    End Function

    ''' <summary>A stored user on the card's id: Sales, Clerk, NO ACCESS, only finger, two fingers.</summary>
    Private Shared ReadOnly StoredUser As String =
        "INSERT INTO UserData (USER_ID, USER_PW, DESIGNATION_ID, DEPARTMENT_ID, FIRSTNAME, LASTNAME, GROUP_ID, STATUS, WORK_MODE, WORK_START, WORK_END, EMPLOYEE_ID, CARD_STATE, CARD_START, CARD_END, FINGER_NUM, FINGER1, FINGER2, REGDATE, REGUSER, REGISTER_MODE) " &
        "VALUES (" & CardId & ", '', 2, 1, 'Ann', 'Lee', 0, 1, 1, '08:30', '17:45', 'E7', 1, '2026-01-02 00:00:00', '2027-03-04 00:00:00', 2, " &
        "X'11" & New String("A"c, 766) & "', X'22" & New String("B"c, 766) & "', '2026-01-02 00:00:00', 'admin', 1)"

    <Fact>
    Public Sub AddReadsTheCardIdEnrollsTwoFingersAndShowsTheUser()
        ' With no setup there are no user rows, so the card's id is free.
        Fresh()
        Dialog(0, Sub(f)
                      ' The id box is already filled from the card's serial when Add opens.
                      Assert.Equal(CardId, Text(f, "User_Id"))
                      Tab(f, 1)
                      UI.Click(f, "Finger1")
                      UI.Click(f, "Finger2")
                      Tab(f, 0)
                      Type(f, "First_name", "Ann") : Type(f, "Last_Name", "Lee") : Type(f, "Employee_id", "E100")
                      Pick(f, "Dep", "Sales") : Pick(f, "Des", "Clerk")
                      UI.Click(f, "Set_UserData")
                  End Sub)
        ' Saving shows one message box, the ADIS text. The grid then holds only the new user, with
        ' its department and designation names.
        Assert.Equal({MelbeRio.Parameter.ini("ADIS")}, UI.Messages.ToArray())
        Assert.Equal(1, UI.Get(Function() MelbeRio.My.MyProject.Forms.UserData.DataGridView.Rows.Count))
        Assert.Equal(CardId, Cell(0, "USER_ID"))
        Assert.Equal("Ann", Cell(0, "FIRSTNAME"))
        Assert.Equal("Sales", Cell(0, "DEPARTMENT_NAME"))
        Assert.Equal("Clerk", Cell(0, "DESIGNATION_NAME"))
        Assert.Equal("2", Cell(0, "FINGER_NUM"))
        Dim f1 As Byte() = Blob("FINGER1"), f2 As Byte() = Blob("FINGER2")
        ' Each enrolled finger is stored as 384 bytes, and the two enrolments give different
        ' templates.
        Assert.Equal(384, f1.Length)
        Assert.Equal(384, f2.Length)
        Assert.NotEqual(f1, f2)
        ' GROUP_ID 1 is stored although no group was picked.
        Assert.Equal(1L, Program.Scalar("SELECT GROUP_ID FROM UserData"))
    End Sub

    <Fact>
    Public Sub AddReadsTheSameCardIdWithTheMr601UAndAnotherCardsIdWithEachReader()
        Fresh()
        ' This dialog only switches to the MR-601-U and exits without saving. The next dialog
        ' opens with that reader still chosen and reads the same serial.
        Dialog(0, Sub(f) UseReader(f, 1))
        Dialog(0, Sub(f)
                      Assert.Equal("MR-601-U(YOKE)", Text(f, "reader_cb"))
                      Assert.Equal(CardId, Text(f, "User_Id"))
                      Pick(f, "Work_Mode", "Card")
                      UI.Click(f, "Set_UserData")
                  End Sub)
        Assert.Equal({MelbeRio.Parameter.ini("ADIS")}, UI.Messages.ToArray())
        ' The Card work mode is stored as 4.
        Assert.Equal(4L, Program.Scalar("SELECT WORK_MODE FROM UserData WHERE USER_ID = " & CardId))

        ' Another card: serial 11 22 33 44 (and its BCC) in block 0.
        Dim card As Byte() = IO.File.ReadAllBytes(CardFile)
        ' The fifth byte is that BCC: 0x11 xor 0x22 is 0x33, xor 0x33 is 0, and xor 0x44 is 0x44.
        Array.Copy(New Byte() {&H11, &H22, &H33, &H44, &H44}, card, 5)
        IO.File.WriteAllBytes(CardFile, card)
        Dialog(0, Sub(f)
                      ' With byte 0 lowest, 11 22 33 44 reads as 0x44332211 = 1144201745. In the
                      ' same way 3C 0A 5E B2 gives 0xB25E0A3C = 2992507452 for CardId.
                      Assert.Equal("1144201745", Text(f, "User_Id"))
                      Pick(f, "Work_Mode", "Card")
                      UI.Click(f, "Set_UserData")
                  End Sub)
        ' Back on the MR-303U the same new serial is read, and both users are saved.
        Dialog(0, Sub(f) UseReader(f, 0))
        Dialog(0, Sub(f) Assert.Equal("1144201745", Text(f, "User_Id")))
        Assert.Equal(2L, Program.Scalar("SELECT COUNT(*) FROM UserData WHERE USER_ID IN (" & CardId & ", 1144201745)"))
    End Sub

    <Fact>
    Public Sub AddRefusesAMissingPasswordAndAUsedId()
        Fresh(StoredUser)
        Dialog(0, Sub(f)
                      ' Only Password with both password boxes empty is refused with the PIN text,
                      ' and nothing is saved.
                      Pick(f, "Work_Mode", "Only Password")
                      UI.Click(f, "Set_UserData")
                      ' With a finger enrolled, Finger or Password needs no password and goes on to the id.
                      Tab(f, 1)
                      UI.Click(f, "Finger1")
                      Tab(f, 0)
                      Pick(f, "Work_Mode", "Finger or Password")
                      UI.Click(f, "Set_UserData")
                      ' Card also reaches the id check. Both of the last two saves get the CE
                      ' text, since the card's id already belongs to StoredUser.
                      Pick(f, "Work_Mode", "Card")
                      UI.Click(f, "Set_UserData")
                  End Sub)
        Assert.Equal({MelbeRio.Parameter.ini("PIN") & "!", MelbeRio.Parameter.ini("CE") & "!", MelbeRio.Parameter.ini("CE") & "!"}, UI.Messages.ToArray())
        ' The refusals leave StoredUser as the only row, unchanged.
        Assert.Equal(1L, Program.Scalar("SELECT COUNT(*) FROM UserData"))
        Assert.Equal("Ann", Program.Scalar("SELECT FIRSTNAME FROM UserData"))
    End Sub

    <Fact>
    Public Sub EditShowsTheUserAsSavedStoresAChangeAndKeepsTheFingersUnlessEnrolledAgain()
        Fresh(StoredUser)
        ' StoredUser's FINGER1 literal is X'11' followed by 766 hex digits A, 768 digits in all,
        ' so it is 384 bytes: 0x11 then 383 bytes of 0xAA. Both blobs are kept to compare after
        ' each edit.
        Dim f1 As Byte() = Blob("FINGER1"), f2 As Byte() = Blob("FINGER2")
        Dialog(2, Sub(f)
                      ' Edit loads the stored user. GROUP_ID 0 shows as NO ACCESS and WORK_MODE 1
                      ' as Only Finger, and 08:30 to 17:45 is split into the hour and minute
                      ' boxes.
                      Assert.Equal(CardId, Text(f, "User_Id"))
                      Assert.Equal("Ann", Text(f, "First_name"))
                      Assert.Equal("Lee", Text(f, "Last_Name"))
                      Assert.Equal("E7", Text(f, "Employee_id"))
                      Assert.Equal("Sales", Text(f, "Dep"))
                      Assert.Equal("Clerk", Text(f, "Des"))
                      Assert.Equal("NO ACCESS", Text(f, "Group"))
                      Assert.Equal("Only Finger", Text(f, "Work_Mode"))
                      Assert.Equal("08", Text(f, "Start_Hour"))
                      Assert.Equal("45", Text(f, "End_Min"))
                      Type(f, "First_name", "Anna")
                      UI.Click(f, "Set_UserData")
                  End Sub)
        ' Only the name changes: the department, designation and group ids and both finger blobs
        ' are stored as they were.
        Assert.Equal({MelbeRio.Parameter.ini("MDIS")}, UI.Messages.ToArray())
        Assert.Equal("Anna", Program.Scalar("SELECT FIRSTNAME FROM UserData"))
        Assert.Equal(1L, Program.Scalar("SELECT DEPARTMENT_ID FROM UserData"))
        Assert.Equal(2L, Program.Scalar("SELECT DESIGNATION_ID FROM UserData"))
        Assert.Equal(0L, Program.Scalar("SELECT GROUP_ID FROM UserData"))
        Assert.Equal(f1, Blob("FINGER1"))
        Assert.Equal(f2, Blob("FINGER2"))
        Assert.Equal("Anna", Cell(0, "FIRSTNAME"))

        Dialog(2, Sub(f)
                      ' Enrolling Finger1 again replaces only FINGER1, and FINGER_NUM stays 2.
                      Tab(f, 1)
                      UI.Click(f, "Finger1")
                      UI.Click(f, "Set_UserData")
                  End Sub)
        Assert.NotEqual(f1, Blob("FINGER1"))
        Assert.Equal(f2, Blob("FINGER2"))
        Assert.Equal(2L, Program.Scalar("SELECT FINGER_NUM FROM UserData"))
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    Public Sub WritesTheUserToTheCardReadsItBackAndFormatsIt(ByVal reader As Integer)
        Fresh()
        Dim written, formatted As Byte()
        Dialog(0, Sub(f)
                      UseReader(f, reader)
                      Tab(f, 0)
                      Type(f, "First_name", "Bob") : Type(f, "Last_Name", "Kim") : Type(f, "Employee_id", "E200")
                      Pick(f, "Dep", "Sales") : Pick(f, "Des", "Clerk") : Pick(f, "Group", "NO ACCESS")
                      Pick(f, "Work_Mode", "Card") : Pick(f, "Start_Hour", "08")
                      Tab(f, 2)
                      ' Button3 writes the dialog's user to the card, and the file is read
                      ' straight afterwards to keep the written bytes.
                      UI.Click(f, "Button3")
                      Assert.Equal(MelbeRio.Parameter.ini("WIS") & "!", Text(f, "TextBox2"))
                      written = IO.File.ReadAllBytes(CardFile)

                      Tab(f, 0)
                      ' Every field is set to another value before the read, so each value
                      ' asserted afterwards has to come from the card.
                      Type(f, "User_Id", "") : Type(f, "First_name", "") : Type(f, "Last_Name", "") : Type(f, "Employee_id", "")
                      Pick(f, "Dep", "NONE") : Pick(f, "Des", "NONE") : Pick(f, "Group", "FULL ACCESS")
                      Pick(f, "Work_Mode", "Only Finger") : Pick(f, "Start_Hour", "00")
                      Tab(f, 2)
                      UI.Click(f, "Button4")
                      Assert.Equal(MelbeRio.Parameter.ini("RIS") & "!", Text(f, "TextBox2"))
                      Assert.Equal(CardId, Text(f, "User_Id"))
                      Assert.Equal("Bob", Text(f, "First_name"))
                      Assert.Equal("Kim", Text(f, "Last_Name"))
                      Assert.Equal("E200", Text(f, "Employee_id"))
                      Assert.Equal("Sales", Text(f, "Dep"))
                      Assert.Equal("Clerk", Text(f, "Des"))
                      Assert.Equal("NO ACCESS", Text(f, "Group"))
                      Assert.Equal("Card", Text(f, "Work_Mode"))
                      Assert.Equal("08", Text(f, "Start_Hour"))

                      ' Button5 formats the card, then Button2 closes the reader with the CP text.
                      UI.Click(f, "Button5")
                      Assert.Equal(MelbeRio.Parameter.ini("Format_d") & "!", Text(f, "TextBox2"))
                      formatted = IO.File.ReadAllBytes(CardFile)
                      UI.Click(f, "Button2")
                      Assert.Equal(MelbeRio.Parameter.ini("CP") & "!", Text(f, "TextBox1"))
                  End Sub)
        ' None of these card jobs opens a message box; their results show only in TextBox1 and
        ' TextBox2.
        Assert.Empty(UI.Messages)
        ' Block 1 holds the id (big-endian), block 4 the group and the first name, block 6 the department and the employee id.
        Assert.Equal(New Byte() {&HB2, &H5E, &HA, &H3C}, written.Skip(16).Take(4).ToArray())
        Assert.Equal("Bob", System.Text.Encoding.ASCII.GetString(written, 65, 3))
        Assert.Equal("E200", System.Text.Encoding.ASCII.GetString(written, 97, 4))
        ' After formatting, block 0 still holds the serial, while blocks 1 and 2 (32 bytes from
        ' offset 16) are all 0xFF.
        Assert.Equal({&H3C, &HA, &H5E, &HB2}, formatted.Take(4).Select(Function(b) CInt(b)).ToArray())
        Assert.All(formatted.Skip(16).Take(32), Sub(b) Assert.Equal(&HFF, CInt(b)))
        ' Skip(63 * 16) leaves exactly 16 bytes only if card.bin is 64 blocks, 1024 bytes, long.
        ' So this checks the file's size as well as the last block's bytes.
        Assert.Equal(New Byte() {255, 255, 255, 255, 255, 255, &HFF, &H7, &H80, &H69, 255, 255, 255, 255, 255, 255}, formatted.Skip(63 * 16).ToArray())
    End Sub

    <Theory>
    <InlineData(0, "The Block 0 Verification is Fail!")>
    <InlineData(1, "TCWD+ONA")>
    Public Sub ACardWithAnotherKeyIsNotReadWrittenOrFormatted(ByVal reader As Integer, ByVal readMessage As String)
        Fresh()
        Dim before As Byte() = Nothing
        Dim texts As New List(Of String)
        Dialog(0, Sub(f)
                      UseReader(f, reader)
                      ' The card is changed after the reader has opened, so the failures below
                      ' come from the key and not from opening.
                      before = IO.File.ReadAllBytes(CardFile)
                      before(3 * 16) = &H12 ' key A of sector 0 is no longer FF FF FF FF FF FF
                      IO.File.WriteAllBytes(CardFile, before)
                      Type(f, "First_name", "Bob")
                      ' Read, Write and Format run in turn. TextBox2 is cleared before each, so
                      ' each collected text belongs to its own button.
                      For Each button As String In {"Button4", "Button3", "Button5"}
                          UI.Find(Of Control)(f, "TextBox2").Text = ""
                          UI.Click(f, button)
                          texts.Add(Text(f, "TextBox2"))
                      Next
                  End Sub)
        ' InlineData accepts only constants, so the MR-601-U's expected text is built here at run
        ' time from ini texts.
        If readMessage = "TCWD+ONA" Then readMessage = MelbeRio.Parameter.ini("TCWD") & MelbeRio.Parameter.ini("ONA") & "!"
        Assert.Equal(readMessage, UI.Messages(0))
        ' The card's bytes must match what was written before the jobs, so none of the three jobs
        ' changed the card.
        Assert.Equal(before, IO.File.ReadAllBytes(CardFile))
        Assert.DoesNotContain(MelbeRio.Parameter.ini("RIS") & "!", texts)
        Assert.DoesNotContain(MelbeRio.Parameter.ini("WIS") & "!", texts)
        Assert.DoesNotContain(MelbeRio.Parameter.ini("Format_d") & "!", texts)
    End Sub

    <Fact>
    Public Sub WritesNoCardForARefusedWorkModeAndReadsOneFingerBackAsOne()
        Fresh()
        Dim blank As Byte() = Nothing
        Dialog(0, Sub(f)
                      UseReader(f, 0)
                      blank = IO.File.ReadAllBytes(CardFile)
                      Tab(f, 0)
                      Type(f, "First_name", "Bob")
                      ' Only Password with two different passwords: the write must leave the card
                      ' exactly as the blank card read after opening.
                      Pick(f, "Work_Mode", "Only Password")
                      Type(f, "Password1", "secret1") : Type(f, "Password2", "secret2")
                      Tab(f, 2)
                      UI.Click(f, "Button3")
                      Assert.Equal(blank, IO.File.ReadAllBytes(CardFile))
                      Tab(f, 1)
                      UI.Click(f, "Finger1")
                      Tab(f, 0)
                      Pick(f, "Work_Mode", "Only Finger")
                      Tab(f, 2)
                      ' With one finger enrolled and Only Finger chosen, the write succeeds.
                      UI.Click(f, "Button3")
                      Assert.Equal(MelbeRio.Parameter.ini("WIS") & "!", Text(f, "TextBox2"))
                  End Sub)
        Dialog(0, Sub(f)
                      UseReader(f, 0)
                      ' A new dialog reads the card back and the name returns. Saving then shows
                      ' the TPID text first and stores FINGER_NUM 1.
                      UI.Click(f, "Button4")
                      Assert.Equal("Bob", Text(f, "First_name"))
                      UI.Click(f, "Set_UserData")
                  End Sub)
        Assert.Equal(MelbeRio.Parameter.ini("TPID") & "!", UI.Messages(0))
        Assert.Equal(1L, Program.Scalar("SELECT FINGER_NUM FROM UserData"))
    End Sub
End Class
