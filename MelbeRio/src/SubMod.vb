''' <summary>
''' Form that fetches TerminalInfo from RemoteDB, connecting only when needed and closing
''' afterwards. It binds Mod_Terminal to a view of the original rows sorted by terminal_id, using
''' terminal_id as the value.
''' </summary>
Public Class SubMod

    Private Sub SubMod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet
        If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
        RemoteDB.GetDataSet("TerminalInfo", ds)
        RemoteDB.Data_Close()
        Dim mydvForBT As New DataView(ds.Tables("TerminalInfo"), "", "terminal_id", DataViewRowState.OriginalRows)
        Mod_Terminal.ValueMember = "terminal_id"
        Mod_Terminal.DataSource = mydvForBT
        Me.Label1.Text = Parameter.ini("Terminal")
    End Sub

End Class
