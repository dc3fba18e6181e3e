''' <summary>
''' Exercises the export path. Layout opens ConfSave from the main menu with its steps queued
''' through LogSeed.Later, and those steps write GetFormat.ini. ToolStrip item 4 on DoorLog then
''' writes the current search in that layout to a file named from the saved prefix and today's date.
''' Each test deletes the ini first, so none inherits another's layout, and each writes to a fresh
''' folder. The first test covers building, undoing and reloading a layout; the others cover text,
''' Excel, Word and database output and the refusal without a layout.
''' </summary>
Public Class LogExportTests
    Private Shared ReadOnly Ini As String = IO.Path.Combine(Program.Folder, "GetFormat.ini")

    ''' <summary>A fresh empty output folder.</summary>
    Private Shared Function NewFolder() As String
        ' Eight hex digits of a new GUID keep each test's folder apart, since the exported file
        ' names depend only on the date.
        Dim dir As String = IO.Path.Combine(Program.Folder, "out-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>Clicks a field in the list as the user does, picks its width and adds it.</summary>
    Private Shared Sub AddField(ByVal d As MelbeRio.ConfSave, ByVal caption As String, ByVal width As Object)
        d.ListBox.SelectedItem = caption
        ' OnMouseClick is protected on Control, so it is invoked by reflection. This raises the
        ' list's MouseClick handlers, which setting SelectedItem alone does not do.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.ListBox, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        d.Number.SelectedItem = width
        d.Add_Field.PerformClick()
    End Sub

    Private Shared Sub AddText(ByVal d As MelbeRio.ConfSave, ByVal text As String)
        d.TextBox2.Text = text
        d.Add.PerformClick()
    End Sub

    ''' <summary>Opens ConfSave from its menu; the steps run on it, then it closes.</summary>
    Private Shared Sub Layout(ByVal steps As Action(Of MelbeRio.ConfSave))
        ' The dialog is the same default instance each time: UI's poll must see it closed before it opens again.
        Threading.Thread.Sleep(300)
        ' OnForm acts when ConfSave appears. The steps and the Close run only after its load has
        ' finished and no message box is open, and Opened rethrows anything they threw.
        UI.OnForm("ConfSave", Sub(d) LogSeed.Later(d, Sub()
                                                  steps(CType(d, MelbeRio.ConfSave))
                                                  d.Close()
                                              End Sub))
        Opened(Sub() MelbeRio.My.MyProject.Forms.MainForm.Main_ConfSave.PerformClick())
    End Sub

    ''' <summary>Year-month-day;card;first name, saved for the given type, folder and prefix with 2 year digits.</summary>
    Private Shared Sub SaveLayout(ByVal type As String, ByVal folder As String)
        Layout(Sub(d)
                   AddField(d, "Year", 4) : AddText(d, "-")
                   AddField(d, "Month", 2) : AddText(d, "-")
                   AddField(d, "Day", 2) : AddText(d, ";")
                   AddField(d, "User ID", 10) : AddText(d, ";")
                   AddField(d, "First Name", "DEFAULT")
                   ' The radio button is found by name anywhere in the dialog. Radio1 gives .txt,
                   ' Radio2 .xls, Radio3 a table in Log.mdb and Radio4 .doc, as the tests below
                   ' expect.
                   CType(d.Controls.Find(type, True)(0), RadioButton).Checked = True
                   d.TextBox3.Text = folder
                   d.TextBox4.Text = "LG"
                   d.Year.SelectedItem = "2"
                   d.SaveFile.PerformClick()
               End Sub)
    End Sub

    Private Shared Function Today(ByVal ext As String) As String
        ' Matches the 'LG' prefix and the two year digits set in the layouts.
        Return "LG" & Date.Now.ToString("yyMMdd") & ext
    End Function

    Private Shared ReadOnly TwoLogs As String() = People.Concat({
        Log(1, "001", "2026-03-01", "08:00:00", 1001),
        Log(2, "002", "2026-03-02", "09:00:00", 1002)}).ToArray()

    <Fact>
    Public Sub DefinesTheLayoutWithUndoAndReadsItBack()
        IO.File.Delete(Ini)
        Program.Restart()
        Dim folder As String = NewFolder()
        Dim preview As String = Nothing, name As String = Nothing, listed As Integer
        Layout(Sub(d)
                   listed = d.ListBox.Items.Count
                   AddField(d, "Year", 4) : AddText(d, "-")
                   AddField(d, "Employee ID", 15)
                   AddText(d, "!")
                   ' The two Restore clicks undo the '!' text and then the Employee ID field. That
                   ' leaves Year and '-', followed by the Month added next.
                   d.Restore.PerformClick()
                   d.Restore.PerformClick()
                   AddField(d, "Month", 2)
                   d.TextBox3.Text = folder
                   d.TextBox4.Text = "LG"
                   d.Year.SelectedItem = "2"
                   d.Fiel.PerformClick()
                   name = d.TextBox5.Text
                   d.SaveFile.PerformClick()
               End Sub)
        ' TFNE comes from opening the dialog with no GetFormat.ini, and SIS from saving.
        Assert.Equal({MelbeRio.Parameter.ini("TFNE") & "!", MelbeRio.Parameter.ini("SIS") & "!"}, UI.Messages)
        Assert.Equal("LG" & Date.Now.ToString("yyMMdd"), name)
        ' Each numbered line holds a field name, its width and the text after it. Month has no
        ' text, so its third part is empty, and ROAD gets a trailing '/'.
        Assert.Equal({"TYPE=Txt", "ROAD=" & folder & "/", "FIELNAME=LG,2,", "1=YEAR,4,-,", "2=MONTH,2,,"}, IO.File.ReadAllLines(Ini))
        Dim items As String() = Nothing
        Layout(Sub(d)
                   preview = d.TextBox1.Text
                   items = d.ListBox.Items.Cast(Of String)().ToArray()
                   Assert.True(d.Radio1.Checked)
                   Assert.Equal(folder & "/", d.TextBox3.Text)
                   Assert.Equal("2", d.Year.SelectedItem)
                   d.Clear.PerformClick()
                   Assert.Equal("", d.TextBox1.Text)
                   Assert.Equal(listed, d.ListBox.Items.Count)
               End Sub)
        ' Reopening reads the ini back, and the preview shows today's year and month. Used fields
        ' leave the list (Year and Month, hence listed - 2), while the undone Employee ID is back
        ' in it.
        Assert.Equal(Date.Now.ToString("yyyy") & "-" & Date.Now.ToString("MM"), preview)
        Assert.DoesNotContain("Year", items)
        Assert.Contains("Employee ID", items)
        Assert.Equal(listed - 2, items.Length)
    End Sub

    <Fact>
    Public Sub ExportsTheCurrentSearchToATextFile()
        IO.File.Delete(Ini)
        Program.Restart(TwoLogs)
        Dim folder As String = NewFolder()
        SaveLayout("Radio1", folder)
        Dim f = OpenLogs()
        UI.Run(Sub()
                   f.Base_TerminalID.SetItemChecked(1, True)
                   f.Query.PerformClick()
                   f.ToolStrip.Items(4).PerformClick()
               End Sub)
        Assert.Equal("Save Log is Seccess!", UI.Messages.Last())
        ' Only terminal 002 was queried, so the file holds Bob's line alone. It has the date parts
        ' joined by the '-' texts, the user id padded to 10 digits, and the first name.
        Assert.Equal({"2026-03-02;0000001002;Bob"}, IO.File.ReadAllLines(IO.Path.Combine(folder, Today(".txt"))))
    End Sub

    <Fact>
    Public Sub ExportsToExcelAndWordFiles()
        IO.File.Delete(Ini)
        Program.Restart(TwoLogs)
        Dim folder As String = NewFolder()
        SaveLayout("Radio2", folder)
        Dim f = OpenLogs()
        UI.Run(Sub() f.ToolStrip.Items(4).PerformClick())
        ' The Excel file ends each field with a tab and drops the literal texts; rows come newest
        ' first.
        Assert.Equal({"2026" & vbTab & "03" & vbTab & "02" & vbTab & "0000001002" & vbTab & "Bob" & vbTab,
                      "2026" & vbTab & "03" & vbTab & "01" & vbTab & "0000001001" & vbTab & "Ann" & vbTab},
                     IO.File.ReadAllLines(IO.Path.Combine(folder, Today(".xls"))))
        SaveLayout("Radio4", folder)
        UI.Run(Sub() f.ToolStrip.Items(4).PerformClick())
        Assert.Equal(2, IO.File.ReadAllLines(IO.Path.Combine(folder, Today(".doc"))).Length)
        Assert.Equal("Save Log is Seccess!", UI.Messages.Last())
    End Sub

    <Fact>
    Public Sub ExportsToATableInLogMdb()
        IO.File.Delete(Ini)
        Program.Restart(TwoLogs)
        Dim folder As String = NewFolder()
        SaveLayout("Radio3", folder)
        Dim f = OpenLogs()
        UI.Run(Sub() f.ToolStrip.Items(4).PerformClick())
        Assert.Equal("Save Log is Seccess!", UI.Messages.Last())
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(folder, "Log.mdb"))
            con.Open()
            Dim cmd = con.CreateCommand()
            ' Radio3 writes a table named like the file, LG plus yyMMdd, into Log.mdb, which is
            ' opened here with the SQLite provider.
            cmd.CommandText = "SELECT Time_YEAR || Time_MONTH || Time_DAY || '|' || USER_ID || '|' || FIRSTNAME FROM " & Today("") & " ORDER BY USER_ID"
            Dim rows As New List(Of String)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    rows.Add(r.GetString(0))
                End While
            End Using
            Assert.Equal({"20260301|0000001001|Ann", "20260302|0000001002|Bob"}, rows)
        End Using
    End Sub

    <Fact>
    Public Sub ExportWithoutALayoutFails()
        IO.File.Delete(Ini)
        Program.Restart(TwoLogs)
        Dim f = OpenLogs()
        UI.Run(Sub() f.ToolStrip.Items(4).PerformClick())
        Assert.Equal({"no set fiel!", "Save Log is fail!"}, UI.Messages)
    End Sub
End Class
