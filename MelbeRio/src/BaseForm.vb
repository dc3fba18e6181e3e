''' <summary>
''' On load, maximizes the form and hides its title-bar control box.
''' </summary>
Public Class BaseForm

    Private Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Me.ControlBox = False
    End Sub
End Class
