''' <summary>
''' Same tick grid as BaseList, without the terminal list.
''' </summary>
Public Class BaseNoList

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

    Private Sub BaseNoList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Query.Text = Parameter.ini("Query")
        Checked.Text = Parameter.ini("Checked")
        UnChecked.Text = Parameter.ini("UnChecked")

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

        Dim CurrentRowIndex As Integer = e.RowIndex

        ' A cell with no value counts as unticked, so the first click ticks it.
        If DataGridView.Rows(CurrentRowIndex).Cells(0).Value Then
            DataGridView.Rows(CurrentRowIndex).Cells(0).Value = False
        Else
            DataGridView.Rows(CurrentRowIndex).Cells(0).Value = True
        End If

        ' Keeps the toggled row highlighted.
        DataGridView.Rows(CurrentRowIndex).Selected = True
    End Sub

End Class
