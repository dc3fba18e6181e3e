Public Class AutoLogExportTests
    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>
    ''' System Setup → Auto Backup Setup → View Log → Export Log, saved as "autolog" in the file dialog:
    ''' the program adds ".txt" and writes each run as its time, a tab and its message,
    ''' in place of what the file held.
    ''' </summary>
    <Fact>
    Public Sub ExportsTheRunsToATextFileNamedInTheSaveDialog()
        Program.Restart("INSERT INTO AutoLog ([Time], Message) VALUES ('2026-03-01 02:00:00', 'first'), ('2026-03-02 02:00:00', 'second')")
        Dim path As String = IO.Path.Combine(Program.Folder, "autolog")
        IO.File.WriteAllText(path & ".txt", "old run" & vbCrLf)
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Main_AutoBackupSetup.PerformClick())
        Dim rules = UI.Get(Function() MelbeRio.My.MyProject.Forms.AutoBak)
        UI.OnForm("AutoLog", Sub(x) LogSeed.Later(x, Sub()
                                                 UI.OnForm("DialogForm", Sub(d)
                                                                             AllControls(d).OfType(Of ComboBox)().First(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                                                             AllControls(d).OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                                                         End Sub)
                                                 CType(x, MelbeRio.AutoLog).OutputLog_bt.PerformClick()
                                                 x.Close()
                                             End Sub))
        Opened(Sub() rules.CheckLog_bt.PerformClick())
        Assert.Equal(MelbeRio.Parameter.ini("OutputLog") & MelbeRio.Parameter.ini("Success") & "!", UI.Messages.Last())
        Assert.Equal({CDate("2026-03-01 02:00:00").ToString() & vbTab & "first", CDate("2026-03-02 02:00:00").ToString() & vbTab & "second"},
                     IO.File.ReadAllLines(path & ".txt"))
    End Sub
End Class
