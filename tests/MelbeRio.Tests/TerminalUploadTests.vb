''' <summary>
''' The reference data each screen uploads to the stand-in terminal: departments, designations,
''' function-key names, holidays, time sets and zones, and groups.
''' </summary>
Public Class TerminalUploadTests
    ''' <summary>Opens a screen from its menu handler, clicks its upload button (toolbar item 3) and sends to every terminal.</summary>
    Private Shared Sub Upload(ByVal handler As String, ByVal screen As String, ByVal dialog As String, ByVal button As String)
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(MelbeRio.My.MyProject.Forms.MainForm, {Nothing, EventArgs.Empty}))
        Dim f As Form = UI.Get(Function() Application.OpenForms.Cast(Of Form)().Last(Function(x) x.IsMdiChild AndAlso x.Visible AndAlso x.Name = screen))
        TerminalJobTests.Dialog(dialog, Sub() TerminalJobTests.Tool(f, 3), Sub(d)
                                                                              Dim list As CheckedListBox = UI.Find(Of CheckedListBox)(d, "Sub_TerminalID")
                                                                              For i As Integer = 0 To list.Items.Count - 1
                                                                                  list.SetItemChecked(i, True)
                                                                              Next
                                                                              UI.Click(d, button)
                                                                          End Sub)
    End Sub

    <Fact>
    Public Sub DepartmentsDesignationsAndFunctionKeys()
        Using t As New TerminalStandIn(1)
            Program.Restart(t.Row(), "INSERT INTO Department VALUES (5, 'Sales')", "INSERT INTO Designation VALUES (6, 'Clerk')",
                            "UPDATE FkeyData SET FKEY_NAME = 'Lunch' WHERE FKEY_IDX = 1")
            Upload("Main_Department_Click", "Department", "Up_Department", "Send_Dep")
            Upload("Main_Designation_Click", "Designation", "Up_Designation", "Send_Des")
            Upload("Main_FunctionkeyDefine_Click", "Functionkey", "Up_Functionkey", "Send_Fun")
            Dim state As String = t.Show()
            Assert.Contains("departments 2, designations 2, function keys 1", state)
            Assert.DoesNotContain("error", t.Lines)
        End Using
    End Sub

    <Fact>
    Public Sub HolidaysTimeSetsZonesAndGroups()
        Using t As New TerminalStandIn(1)
            Program.Restart(t.Row(), "INSERT INTO Holiday VALUES (1, 1, 1, 'New Year')", "INSERT INTO Holiday VALUES (2, 12, 25, 'Christmas')",
                            "INSERT INTO Timeset (TIME_ID, TIME_SET) VALUES (3, '08:00~17:00')",
                            "INSERT INTO Timezone SELECT 2, 'Office', 3, 1, 1, 3, 1, 1, 3, 1, 1, 3, 1, 1, 3, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1",
                            "INSERT INTO Groupt VALUES (2, 'Staff', 2, '1', '1')", "INSERT INTO Group_1 VALUES (2, '1', 2, 1, 0, 'Staff')")
            Upload("Main_Holiday_Click", "Holiday", "Up_Holiday", "Send_Hol")
            Upload("Main_Timezone_Click", "Time_Zone", "Up_Timezone", "Send")
            Upload("Main_Group_Click", "Group", "Up_Group", "Send_Group")
            Dim state As String = t.Show()
            Assert.Contains("time sets 1, time zones 1, groups 1, holidays 2", state)
            Assert.DoesNotContain("error", t.Lines)
        End Using
    End Sub
End Class
