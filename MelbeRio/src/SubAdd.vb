''' <summary>
''' Form that lists terminals from the TerminalInfo table in a checked list, with buttons to check
''' or uncheck every item. On load it connects to RemoteDB only if needed, fills a DataSet, closes
''' the connection and binds the list with TERMINAL_ID as its value.
''' </summary>
Public Class SubAdd

    Private Sub SubAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet
        If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
        RemoteDB.GetDataSet("TerminalInfo", ds)
        RemoteDB.Data_Close()
        Sub_TerminalID.DataSource = ds.Tables("TerminalInfo")
        Sub_TerminalID.ValueMember = "TERMINAL_ID"
        Me.Label1.Text = Parameter.ini("Terminal")
        Me.Ter_Checked.Text = Parameter.ini("Checked")
        Me.Ter_UnChecked.Text = Parameter.ini("UnChecked")
    End Sub

    Private Sub Ter_UnChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ter_UnChecked.Click
        Dim i As Integer
        For i = 0 To Sub_TerminalID.Items.Count - 1
            ' The 0 converts to False, which unchecks the item.
            Sub_TerminalID.SetItemChecked(i, 0)
        Next
    End Sub

    Private Sub Ter_Checked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ter_Checked.Click
        Dim i As Integer
        For i = 0 To Sub_TerminalID.Items.Count - 1
            ' The 1 converts to True, which checks the item.
            Sub_TerminalID.SetItemChecked(i, 1)
        Next
    End Sub

    Private Sub Sub_TerminalID_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles Sub_TerminalID.Format
        Dim view As DataRowView = e.ListItem
        If view IsNot Nothing Then
            ' The id is zero-padded to three digits, so id 7 with name Gate displays as 007-Gate.
            e.Value = String.Format("{0:000}-{1}", CInt(view("terminal_id")), view("terminal_name"))
        End If
    End Sub
End Class
