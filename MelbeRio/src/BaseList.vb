' Drives a form that pairs a grid, whose first column is a tick box, with a checked list of
' terminals. Load sets captions from Parameter.ini by key, and a style change fills the terminal
' list from the remote TerminalInfo table and renews its captions. The tick-all and untick-all
' buttons set every grid row or list item, and a click elsewhere in a grid row flips that row's
' tick.
Imports System.Data

Public Class BaseList

    Private Sub Checked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checked.Click
        For i As Integer = 0 To DataGridView.Rows.Count - 1
            DataGridView.Rows(i).Cells(0).Value = True
        Next
    End Sub

    Private Sub UnChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnChecked.Click
        For i As Integer = 0 To DataGridView.Rows.Count - 1
            DataGridView.Rows(i).Cells(0).Value = False
        Next
    End Sub

    Private Sub BaseList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Query.Text = Parameter.ini("Query")
        Label1.Text = Parameter.ini("Terminal")
        Ter_Checked.Text = Parameter.ini("Checked")
        Ter_UnChecked.Text = Parameter.ini("UnChecked")
        Checked.Text = Parameter.ini("Checked")
        UnChecked.Text = Parameter.ini("UnChecked")

    End Sub

    Private Sub Query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Query.Click
        For i As Integer = 0 To Base_TerminalID.Items.Count - 1
            If Base_TerminalID.GetItemChecked(i) Then
                ' Each checked item is selected in turn, so the last checked one stays selected.
                ' With none checked, the selection is left as it was.
                Base_TerminalID.SelectedIndex = i
            End If
        Next
    End Sub

    Private Sub Ter_Checked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ter_Checked.Click
        For i As Integer = 0 To Base_TerminalID.Items.Count - 1
            Base_TerminalID.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub Ter_UnChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ter_UnChecked.Click
        For i As Integer = 0 To Base_TerminalID.Items.Count - 1
            Base_TerminalID.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub DataGridView_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView.CellContentClick
        ' The grid ticks a clicked tick box itself. Ending the edit keeps the tick at once, so a
        ' toolbar button, which takes no focus, reads it.
        If e.ColumnIndex = 0 Then DataGridView.EndEdit()
    End Sub

    Private Sub DataGridView_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView.CellMouseClick
        ' With no rows or a click on a column header there is no row to toggle; a click on the
        ' tick box itself is ticked by the grid.
        If DataGridView.Rows.Count = 0 OrElse e.RowIndex < 0 OrElse e.ColumnIndex = 0 Then
            Exit Sub
        End If

        Dim CurrentRowIndex As Integer = DataGridView.CurrentRow.Index

        ' A cell with no value converts to False here, so an empty tick box becomes ticked.
        If DataGridView.Rows(CurrentRowIndex).Cells(0).Value Then
            DataGridView.Rows(CurrentRowIndex).Cells(0).Value = False
        Else
            DataGridView.Rows(CurrentRowIndex).Cells(0).Value = True
        End If

        DataGridView.CurrentRow.Selected = True
    End Sub

    Private Sub BaseList_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged
        Dim ds As New DataSet

        ' Connects only when no connection is open and closes it after the single fetch, so the
        ' list is refilled from the database on each style change.
        If Not RemoteDB.IsConnOK() Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.GetDataSet("TerminalInfo", ds)
        RemoteDB.Data_Close()

        Base_TerminalID.DataSource = ds.Tables("TerminalInfo")
        ' Items are keyed by TERMINAL_ID, and their shown text comes from the Format handler
        ' below.
        Base_TerminalID.ValueMember = "TERMINAL_ID"


        Label1.Text = Parameter.ini("Terminal")
        Ter_Checked.Text = Parameter.ini("Checked")
        Ter_UnChecked.Text = Parameter.ini("UnChecked")
    End Sub

    Private Sub Base_TerminalID_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles Base_TerminalID.Format
        Dim dv As DataRowView = e.ListItem
        ' With no bound row, the handler leaves the item's text as the list computed it.
        If dv Is Nothing Then Exit Sub

        ' The id is padded to three digits: terminal_id 7 with name Gate gives 007-Gate. An id
        ' that CInt cannot convert throws.
        e.Value = String.Format("{0:000}-{1}", CInt(dv!terminal_id), dv!terminal_name)
    End Sub
End Class
