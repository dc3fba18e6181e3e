' Terminal settings form: for terminal types other than 630 and 830 it keeps the accessory control
' opposite to the access-open checkbox, selects the ID text on click, closes on cancel, and
' reloads terminal data after closing.
Partial Public Class Set_Terminal
    Inherits MelbeRio.SubForm

    Private Sub Access_open_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Access_Open.CheckedChanged
        ' For type 630 or 830, a change to the checkbox leaves Accessory in whatever state it
        ' already had.
        If Ter_Type.SelectedItem = "630" Then '--- 830 上不能添加與630不同的外接設備，因為830上是沒有IO寄存器的，所以不能控制其他外接設備
            Exit Sub
        ElseIf Ter_Type.SelectedItem = "830" Then
            Exit Sub                         '--- 830 上不能添加與630不同的外接設備，因為830上是沒有IO寄存器的，所以不能控制其他外接設備
        Else
            ' For other types, accessory choice stays available only while access-open is
            ' unchecked.
            If Access_Open.Checked = True Then
                Accessory.Enabled = False
            Else
                Accessory.Enabled = True
            End If
        End If
    End Sub
    Private Sub Ter_id_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ter_id.Click
        ' Selecting the whole ID on click means typing replaces it rather than inserting into it.
        Ter_id.SelectAll()
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub Set_Terminal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, including Cancel, so the terminal list is refreshed even when
        ' nothing was saved.
        TerminalInfo.GetAllTerData()
    End Sub
End Class
