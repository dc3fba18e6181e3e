''' <summary>Shared steps of the reference-data screens: open a menu, press a toolbar item, read a grid.</summary>
Friend Module Screens
    ''' <summary>Clicks a menu item of MainForm by name and returns the default instance of the child form it shows.</summary>
    Public Function Open(ByVal menuItem As String, ByVal formName As String) As Form
        ' The click runs on the UI thread; the form is then looked up by Name among the visible
        ' open forms, and First throws when none is showing.
        UI.Run(Sub() Find(menuItem).PerformClick())
        Return UI.Get(Function() Application.OpenForms.Cast(Of Form)().First(Function(f) f.Name = formName AndAlso f.Visible))
    End Function

    Public Function Find(ByVal menuItem As String) As ToolStripMenuItem
        Dim main As Form = MelbeRio.My.MyProject.Forms.MainForm
        ' Menu items are reached as properties of MainForm by name, non-public ones included; an
        ' unknown name makes GetProperty return Nothing, and the GetValue call then fails.
        Return CType(main.GetType().GetProperty(menuItem, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(main), ToolStripMenuItem)
    End Function

    ''' <summary>Presses the toolbar item at this index (the screens add them in code by index).</summary>
    Public Sub Tool(ByVal f As Form, ByVal index As Integer)
        ' Cleared first so that a failure caught in an earlier dialog is not blamed on this press.
        Failure = Nothing
        UI.Run(Sub() UI.Find(Of ToolStrip)(f, "ToolStrip").Items(index).PerformClick())
        ' A dialog step's exception was caught inside the queued step, so it is rethrown here on
        ' the test thread, with the dialog's exception kept as the inner one.
        If Failure IsNot Nothing Then Throw New Exception("In the dialog: " & Failure.ToString(), Failure)
    End Sub

    ''' <summary>What a queued dialog step threw; the dialog is then closed so that the job returns.</summary>
    Public Failure As Exception

    ''' <summary>The text of one column of every grid row.</summary>
    Public Function Column(ByVal f As Form, ByVal name As String, Optional ByVal grid As String = "DataGridView") As List(Of String)
        ' Convert.ToString turns Nothing and DBNull cells into "", so empty cells read as empty
        ' strings.
        Return UI.Get(Function() UI.Find(Of DataGridView)(f, grid).Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells(name).Value)).ToList())
    End Function

    ''' <summary>Makes the grid row whose column holds this value the current one; ticks it when asked.</summary>
    Public Sub Pick(ByVal f As Form, ByVal name As String, ByVal value As String, Optional ByVal tick As Boolean = False, Optional ByVal grid As String = "DataGridView")
        UI.Run(Sub()
                   Dim g As DataGridView = UI.Find(Of DataGridView)(f, grid)
                   ' The first row with matching text wins, and First throws when no row matches.
                   Dim row As DataGridViewRow = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(r.Cells(name).Value) = value)
                   ' Setting CurrentCell moves the current row, which the edit toolbar item works
                   ' on.
                   g.CurrentCell = row.Cells(name)
                   ' Column 0 is the tick box; its value is set directly, with no mouse events,
                   ' unlike ClickTick.
                   If tick Then row.Cells(0).Value = True
               End Sub)
    End Sub

    ''' <summary>Clicks the tick box of the grid row whose column holds this value, as the mouse does (down, up, click).</summary>
    Public Sub ClickTick(ByVal f As Form, ByVal name As String, ByVal value As String, Optional ByVal grid As String = "DataGridView")
        UI.Run(Sub()
                   Dim g As DataGridView = UI.Find(Of DataGridView)(f, grid)
                   Dim row As Integer = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(r.Cells(name).Value) = value).Index
                   ' The point is the centre of the row's tick cell as drawn, so the row has to be
                   ' on screen; a cell at X 10 with width 20 gives X 20.
                   Dim box As Drawing.Rectangle = g.GetCellDisplayRectangle(0, row, False)
                   Dim e As New MouseEventArgs(MouseButtons.Left, 1, box.X + box.Width \ 2, box.Y + box.Height \ 2, 0)
                   For Each handler As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
                       ' The protected handlers are invoked in the order a real click raises them,
                       ' so anything the grid or form does on those events runs too.
                       GetType(DataGridView).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {e})
                   Next
               End Sub)
    End Sub

    ''' <summary>Runs a step of a dialog after the form handler returns, so that the message boxes it shows are answered.</summary>
    Public Sub Settle()
        ' UI's poll forgets a closed dialog only on a tick while it is hidden; a default instance
        ' shown again at once would be taken as already handled.
        Threading.Thread.Sleep(300)
    End Sub

    Public Sub Later(ByVal d As Form, ByVal act As Action)
        ' BeginInvoke returns at once, and the step runs later on the form's UI thread, after the
        ' handler that is running now has returned.
        d.BeginInvoke(act)
    End Sub

    ''' <summary>Queues a handler for the dialog that sets the named text box and presses the named button.</summary>
    Public Sub Fill(ByVal formName As String, ByVal box As String, ByVal text As String, ByVal button As String)
        ' A Dialog whose setup sets one text box, so the dialog is also closed after the button.
        Dialog(formName, Sub(d) UI.Find(Of TextBox)(d, box).Text = text, button)
    End Sub

    ''' <summary>Queues a handler for the dialog that fills it (after its Shown) and presses the named button, then closes it.</summary>
    Public Sub Dialog(ByVal formName As String, ByVal setup As Action(Of Form), ByVal button As String, Optional ByVal close As Boolean = True)
        ' Settle comes first so that a default-instance dialog closed a moment ago is not taken as
        ' already handled.
        Settle()
        ' The handler fires when a form of this name appears; the step itself is posted with
        ' Later.
        UI.OnForm(formName, Sub(d)
                                Later(d, Sub()
                                             Try
                                                 setup(d)
                                                 UI.Click(d, button)
                                             Catch ex As Exception
                                                 ' Failure carries the exception to Tool, which
                                                 ' rethrows it once the toolbar click returns.
                                                 Failure = ex
                                                 ' Forcing close on failure ends the dialog, so the
                                                 ' click that opened it can return.
                                                 close = True
                                             Finally
                                                 ' The button may already have closed or disposed the
                                                 ' dialog; close = False leaves an open dialog as the
                                                 ' button left it.
                                                 If close AndAlso Not d.IsDisposed AndAlso d.Visible Then d.Close()
                                             End Try
                                         End Sub)
                            End Sub)
    End Sub
End Module

Public Class DepartmentTests
    <Fact>
    Public Sub AddEditSearchAndDeleteADepartment()
        ' UserData 7 already points at department 2, which the add below creates, so the delete
        ' has a user to reset.
        Program.Restart("INSERT INTO Department VALUES (1, 'Sales')",
                        "INSERT INTO UserData (USER_ID, DEPARTMENT_ID) VALUES (7, 2)")
        Dim f As Form = Screens.Open("Main_Department", "Department")
        Screens.Fill("Set_Department", "Set_Department_Name", "Research", "Set_Dep")
        Screens.Tool(f, 0)
        ' The new department gets id 2, the next after the seeded 1.
        Assert.Equal("Research", Program.Scalar("SELECT DEPARTMENT_NAME FROM Department WHERE DEPARTMENT_ID = 2"))
        Assert.Contains("Research", Screens.Column(f, "department_name"))

        Screens.Pick(f, "department_id", "2")
        Screens.Fill("Set_Department", "Set_Department_Name", "Labs", "Set_Dep")
        Screens.Tool(f, 2)
        Assert.Equal("Labs", Program.Scalar("SELECT DEPARTMENT_NAME FROM Department WHERE DEPARTMENT_ID = 2"))

        ' The search "ab" matches Labs but not Sales, so one row is left.
        UI.Run(Sub() UI.Find(Of TextBox)(f, "Seacher_Department").Text = "ab")
        UI.Run(Sub() UI.Click(f, "Query"))
        Assert.Equal({"Labs"}, Screens.Column(f, "department_name"))

        Screens.Pick(f, "department_id", "2", True)
        ' Sets the answer for the message box the delete shows.
        UI.Answer(DialogResult.OK)
        Screens.Tool(f, 1)
        ' SQLite returns COUNT and integer columns as Long, hence 0L.
        Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM Department WHERE DEPARTMENT_ID = 2"))
        ' Deleting a department sets the users pointing at it back to 0.
        Assert.Equal(0L, Program.Scalar("SELECT DEPARTMENT_ID FROM UserData WHERE USER_ID = 7"))
        ' Messages in step order: the add, the edit, then two for the delete.
        Assert.Equal({MelbeRio.Parameter.ini("ADIS") & "!", MelbeRio.Parameter.ini("MDIS") & "!", MelbeRio.Parameter.ini("AYSTDD"), MelbeRio.Parameter.ini("LogDeleted") & "!"}, UI.Messages)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheDepartmentsWhoseTickBoxesWereClicked()
        Program.Restart("INSERT INTO Department VALUES (1, 'Sales'), (2, 'Labs'), (3, 'Ops')")
        Dim f As Form = Screens.Open("Main_Department", "Department")
        ' The ticks go through the mouse handlers rather than being set, so the grid's own
        ' checkbox handling decides what is ticked.
        Screens.ClickTick(f, "department_name", "Sales")
        Screens.ClickTick(f, "department_name", "Ops")
        UI.Answer(DialogResult.OK)
        Screens.Tool(f, 1)
        Assert.Equal(MelbeRio.Parameter.ini("LogDeleted") & "!", UI.Messages.Last())
        ' Only Labs is left among ids above 0; rows with id 0 are kept out of the check.
        Assert.Equal("Labs", Program.Scalar("SELECT group_concat(DEPARTMENT_NAME) FROM Department WHERE DEPARTMENT_ID > 0"))
    End Sub

    <Fact>
    Public Sub RdbFindsADepartmentByANameWithAQuote()
        Program.Restart("INSERT INTO Department (DEPARTMENT_ID, DEPARTMENT_NAME) VALUES (7, 'O''Brien')")
        ' A SystemInfo file is written to the current directory, which Restart set to the test
        ' folder, before RDB.Connect, and it is deleted again in Finally.
        IO.File.WriteAllLines("SystemInfo", {"DB_TYPE:ACCESS", "DB_Provider:Microsoft.Jet.OLEDB.4.0", "DB_DataSource:BF.mdb"})
        Try
            Dim conds As New MelbeRio.Pairs
            ' The value holds a single quote, so both lookups must still find the stored name: id
            ' 7 and exactly one row.
            conds.Add("DEPARTMENT_NAME", "O'Brien")
            Assert.True(MelbeRio.RDB.Connect())
            Assert.Equal("7", MelbeRio.RDB.GetOneValueFromDB("Department", "DEPARTMENT_ID", conds))
            Assert.Equal(1, MelbeRio.RDB.GetDataTableFromDB("Department", {"DEPARTMENT_ID"}, conds).Rows.Count)
        Finally
            MelbeRio.RDB.DisConnect()
            IO.File.Delete("SystemInfo")
        End Try
    End Sub
End Class

Public Class DesignationTests
    <Fact>
    Public Sub AddEditSearchAndDeleteADesignation()
        ' No designation is seeded, while user 7 already points at id 1, the id the first add
        ' receives.
        Program.Restart("INSERT INTO UserData (USER_ID, DESIGNATION_ID) VALUES (7, 1)")
        Dim f As Form = Screens.Open("Main_Designation", "Designation")
        Screens.Fill("Set_Designation", "Set_Designation_Name", "Clerk", "Set_Des")
        Screens.Tool(f, 0)
        Assert.Equal("Clerk", Program.Scalar("SELECT DESIGNATION_NAME FROM Designation WHERE DESIGNATION_ID = 1"))

        Screens.Pick(f, "designation_id", "1")
        Screens.Fill("Set_Designation", "Set_Designation_Name", "Manager", "Set_Des")
        Screens.Tool(f, 2)
        Assert.Equal("Manager", Program.Scalar("SELECT DESIGNATION_NAME FROM Designation WHERE DESIGNATION_ID = 1"))

        ' The search "nag" matches Manager only.
        UI.Run(Sub() UI.Find(Of TextBox)(f, "Seacher_Designation").Text = "nag")
        UI.Run(Sub() UI.Click(f, "Query"))
        Assert.Equal({"Manager"}, Screens.Column(f, "designation_name"))

        Screens.Pick(f, "designation_id", "1", True)
        ' Unlike the department delete, no answer is set and no messages are checked here.
        Screens.Tool(f, 1)
        Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM Designation WHERE DESIGNATION_ID = 1"))
        Assert.Equal(0L, Program.Scalar("SELECT DESIGNATION_ID FROM UserData WHERE USER_ID = 7"))
        ' After the delete the grid lists only a NONE row.
        Assert.Equal({"NONE"}, Screens.Column(f, "designation_name"))
    End Sub
End Class

Public Class HolidayTests
    <Fact>
    Public Sub AddEditSearchAndDeleteAHoliday()
        Program.Restart("INSERT INTO Holiday VALUES (1, 1, 1, 'New Year')")
        Dim f As Form = Screens.Open("Main_Holiday", "Holiday")
        Screens.Dialog("Set_Holiday", Sub(d)
                                          ' Items are chosen by their text, so the value must be
                                          ' one the combo holds.
                                          UI.Find(Of ComboBox)(d, "Hol_Mon").SelectedItem = "12"
                                          UI.Find(Of ComboBox)(d, "Hol_Day").SelectedItem = "25"
                                          UI.Find(Of TextBox)(d, "Set_Holiday_Name").Text = "Christmas"
                                      End Sub, "Set_Hol")
        Screens.Tool(f, 0)
        ' Month, day and name are joined with '/' in one query; the new holiday is id 2.
        Assert.Equal("12/25/Christmas", Program.Scalar("SELECT HOLIDAY_MON || '/' || HOLIDAY_DAY || '/' || HOLIDAY_NAME FROM Holiday WHERE HOLIDAY_ID = 2"))

        Screens.Pick(f, "holiday_id", "2")
        Screens.Dialog("Set_Holiday", Sub(d)
                                          UI.Find(Of ComboBox)(d, "Hol_Day").SelectedItem = "26"
                                          UI.Find(Of TextBox)(d, "Set_Holiday_Name").Text = "Boxing Day"
                                      End Sub, "Set_Hol")
        Screens.Tool(f, 2)
        Assert.Equal("12/26/Boxing Day", Program.Scalar("SELECT HOLIDAY_MON || '/' || HOLIDAY_DAY || '/' || HOLIDAY_NAME FROM Holiday WHERE HOLIDAY_ID = 2"))

        ' Lower-case "box" is expected to find "Boxing Day".
        UI.Run(Sub() UI.Find(Of TextBox)(f, "Search_Holiday").Text = "box")
        UI.Run(Sub() UI.Click(f, "Query"))
        Assert.Equal({"Boxing Day"}, Screens.Column(f, "holiday_name"))

        Screens.Pick(f, "holiday_id", "2", True)
        Screens.Tool(f, 1)
        Assert.Equal(0L, Program.Scalar("SELECT COUNT(*) FROM Holiday WHERE HOLIDAY_ID = 2"))
        Assert.Equal({"New Year"}, Screens.Column(f, "holiday_name"))
    End Sub
End Class

Public Class FunctionkeyTests
    <Fact>
    Public Sub NameRenameSearchAndClearAFunctionKey()
        Program.Restart()
        Dim f As Form = Screens.Open("Main_FunctionkeyDefine", "Functionkey")
        Screens.Dialog("Set_Functionkey", Sub(d)
                                              UI.Find(Of ComboBox)(d, "Set_Functionkey_key").SelectedItem = "F2"
                                              UI.Find(Of ComboBox)(d, "Set_Number").SelectedItem = "3"
                                              UI.Find(Of TextBox)(d, "Set_Functionkey_Name").Text = "Lunch"
                                          End Sub, "Set_Fun")
        Screens.Tool(f, 0)
        ' Naming F2 with number 3 fills the row at FKEY_IDX 16, and the row count stays 43 because
        ' no row is inserted.
        Assert.Equal("Lunch", Program.Scalar("SELECT FKEY_NAME FROM FkeyData WHERE FKEY_IDX = 16"))
        Assert.Equal(43L, Program.Scalar("SELECT COUNT(*) FROM FkeyData"))
        ' The grid lists only keys that have a name, here just Lunch.
        Assert.Equal({"Lunch"}, Screens.Column(f, "fkey_name"))

        Screens.Pick(f, "fkey_idx", "16")
        Screens.Fill("Set_Functionkey", "Set_Functionkey_Name", "Break", "Set_Fun")
        Screens.Tool(f, 2)
        Assert.Equal("Break", Program.Scalar("SELECT FKEY_NAME FROM FkeyData WHERE FKEY_IDX = 16"))

        ' A search with no match empties the grid; "rea" then finds Break.
        UI.Run(Sub() UI.Find(Of TextBox)(f, "Seacher_Functionkey").Text = "zzz")
        UI.Run(Sub() UI.Click(f, "Query"))
        Assert.Empty(Screens.Column(f, "fkey_name"))
        UI.Run(Sub() UI.Find(Of TextBox)(f, "Seacher_Functionkey").Text = "rea")
        UI.Run(Sub() UI.Click(f, "Query"))
        Assert.Equal({"Break"}, Screens.Column(f, "fkey_name"))

        Screens.Pick(f, "fkey_idx", "16", True)
        Screens.Tool(f, 1)
        ' Delete clears the name to "" but keeps the row, so the count stays 43, and the grid,
        ' which lists named keys only, is empty.
        Assert.Equal("", Program.Scalar("SELECT FKEY_NAME FROM FkeyData WHERE FKEY_IDX = 16"))
        Assert.Equal(43L, Program.Scalar("SELECT COUNT(*) FROM FkeyData"))
        Assert.Empty(Screens.Column(f, "fkey_name"))
    End Sub
End Class
