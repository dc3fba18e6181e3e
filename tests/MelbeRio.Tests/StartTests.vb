Public Class StartTests
    <Fact>
    Public Sub StartsInEnglishWithTerminalInfoOpen()
        Program.Restart()
        Assert.Equal("ENGLISH", MelbeRio.Parameter.Language)
        Assert.True(UI.Get(Function() MelbeRio.My.MyProject.Forms.MainForm.Visible))
        Assert.True(UI.Get(Function() MelbeRio.My.MyProject.Forms.TerminalInfo.Visible))
        Assert.Equal(MelbeRio.Parameter.ini("Main_UserData"), UI.Get(Function() MelbeRio.My.MyProject.Forms.MainForm.Main_UserData.Text))
        Assert.Empty(UI.Messages)
    End Sub
End Class
