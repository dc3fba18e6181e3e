' Shows the rows of the AutoLog database table in a grid with a tick box on each row, and lets the
' user delete the ticked rows, delete all rows, or write the Time and Message columns to a text
' file. Each database step calls RemoteDB.Data_Connect only when IsConnOK is False, and closes the
' connection again afterward. GetAllLog fills the shared ds, BindingSource and myTable.
' DataGridView_Type then builds the grid columns from myTable, so it must run after GetAllLog.
' After a delete, or a cancelled delete, the table is read again so the grid shows what remains.
Imports System.Data.OleDb
Imports System.Data.Sql
Public Class AutoLog
    ''' <summary>
    ''' Holds the "AutoLog" table filled by GetAllLog; the same DataSet is passed to ExecuteSQL on
    ''' every reload.
    ''' </summary>
    Dim ds As New DataSet
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' Points at ds.Tables("AutoLog"), whose column names DataGridView_Type reads to build one grid
    ''' column each.
    ''' </summary>
    Dim myTable As New DataTable

    Public Sub New()
        InitializeComponent()
        delete_bt.Text = ini.Item("Del")
        DelAll_bt.Text = ini.Item("DelAll")
        SeleAll_bt.Text = ini.Item("Checked")
        Cancelall_bt.Text = ini.Item("UnChecked")
        OutputLog_bt.Text = ini.Item("OutputLog")
        Close_bt.Text = ini.Item("Close")
        Me.Text = ini.Item("AutoLog")
        ' Order matters here: GetAllLog must fill myTable before DataGridView_Type reads its
        ' columns, and the Load handler then reads the table once more.
        Call GetAllLog()
        Call DataGridView_Type()
    End Sub
    Private Sub GetAllLog()
        Dim Sql As String
        Sql = "Select * from AutoLog"
        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL(Sql, ds, "AutoLog")

       
        RemoteDB.Data_Close()

        ' This is set before DataGridView_Type binds the grid to BindingSource.
        BindingSource.DataSource = ds.Tables("AutoLog")

        myTable = ds.Tables("AutoLog")
    End Sub
    Private Sub AutoLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GetAllLog()

    End Sub

    Private Sub DataGridView_Type()
        ' Columns are built by hand below, so automatic generation is turned off to avoid a second
        ' set of columns.
        DataGridView1.AutoGenerateColumns = False
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.RowHeadersVisible = False
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.AutoResizeColumns()
        Try
            DataGridView1.DataSource = BindingSource
            Dim DSet As New DataSet
          

            DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText


            If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
            ' Reads the header captions for the AutoLog columns: each row maps a column name held
            ' in Fiel to its caption in the column named by Parameter.Language.
            RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'AutoLog'", DSet, "Table")
            RemoteDB.Data_Close()
            ' Cleared first so that only the captions read just above are in Parameter.table when
            ' headers are looked up.
            Parameter.table.Clear()
            Using dr As DataTableReader = DSet.CreateDataReader
                While (dr.Read())
                    Parameter.table.Add(dr.Item("Fiel").ToString, dr.Item(Parameter.Language).ToString)
                End While
            End Using
            ' One read-only text column per table column, bound by column name, with the caption
            ' found for that name in Parameter.table as its header.
            For i As Integer = 0 To myTable.Columns.Count - 1

                Dim column As New DataGridViewTextBoxColumn()
                column.DataPropertyName = myTable.Columns(i).ToString
                If myTable.Columns(i).ToString = "Time" Then
                    column.DefaultCellStyle.Format = "yyyy/MM/dd HH:mm:ss"
                End If
                column.HeaderText = Parameter.table.Item(myTable.Columns(i).ToString)
                column.Name = myTable.Columns(i).ToString
                DataGridView1.Columns.Add(column)
                column.Dispose()
            Next
            ' The tick box column is unbound and goes in at index 0, so every data column moves up
            ' by one: the table's first column becomes grid index 1, its second index 2 and its
            ' third index 3.
            DataGridView1.Columns.Insert(0, New DataGridViewCheckBoxColumn)
            With DataGridView1.Columns(0)
                .HeaderText = "SET"
                .Frozen = True
                .DividerWidth = 1
            End With
            DataGridView1.Columns(0).Width = 30
            DataGridView1.Columns(2).Width = 160
            DataGridView1.Columns(3).Width = 480
            For Each column As DataGridViewColumn In DataGridView1.Columns
                If column.Index <> 0 Then
                    column.ReadOnly = True
                End If
                If column.Index = 1 Then
                    ' Grid index 1, the table's first column, is hidden; a hidden column stays
                    ' bound and keeps its cell values.
                    column.Visible = False
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)


        End Try
    End Sub
    Private Sub delete_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delete_bt.Click
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim msgboxresults As Integer
        Dim flag As Boolean = True
        Dim Hash As New Hashtable
        ' This first pass only counts ticked rows; a box that was never touched holds Nothing,
        ' which does not compare equal to True.
        For k As Integer = 0 To DataGridView1.RowCount - 1 Step 1
            If DataGridView1.Rows(k).Cells(0).Value = True Then
                j = j + 1
            End If
        Next
        If j = 0 Then
            MsgBox(ini.Item("NDIS"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Nothing is deleted unless the user answers OK.
        msgboxresults = MsgBox(ini.Item("AYSTDD"), MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton1)
        If msgboxresults = vbOK Then
            While i < DataGridView1.Rows.Count
                If DataGridView1.Rows(i).Cells(0).Value Then
                    ' Hash carries one pair, the AutoID column name and this row's AutoID value,
                    ' and is cleared after the call, so each Del call names exactly one row.
                    Hash.Add(DataGridView1.Columns("AutoID").Name.ToString, DataGridView1.Rows(i).Cells("AutoID").Value)
                    If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
                    ' flag stays True only while every row so far has been deleted.
                    flag = RemoteDB.Data("Del", "AutoLog", Hash, Nothing) And flag
                    j = j + 1
                    Hash.Clear()
                End If
                i = i + 1
            End While

            ' The connection stays open across the loop and is closed once here.
            RemoteDB.Data_Close()

            If flag = True Then
                MsgBox(ini.Item("LogDeleted") + "!")
            ElseIf j = 0 Then
                MsgBox(ini.Item("NDIS"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            Else
                MsgBox(ini.Item("LogDeleteFail") + "!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If
        End If
        ' Reloads on every path, including Cancel.
        Call GetAllLog()
    End Sub

    Private Sub DelAll_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelAll_bt.Click
        Dim Sql As String
        Dim flag As Boolean = False
        Dim j As Integer = 0
        If MsgBox(ini.Item("AYSTDD"), MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton1) = MsgBoxResult.Ok Then


            If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
            ' Removes every row of AutoLog in one statement; the Boolean from Decide_Data alone
            ' decides which message is shown.
            Sql = "Delete from AutoLog"
            flag = RemoteDB.Decide_Data(Sql)
            RemoteDB.Data_Close()
            If flag = True Then
                MsgBox(ini.Item("LogDeleted") + "!")
            Else
                MsgBox(ini.Item("LogDeleteFail") + "!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If


        End If
        Call GetAllLog()
    End Sub

    Private Sub SeleAll_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeleAll_bt.Click
        For i As Integer = 0 To DataGridView1.RowCount - 1
            ' Ticks every row, including rows scrolled out of view.
            DataGridView1.Rows(i).Cells(0).Value = True
        Next


    End Sub

    Private Sub Cancelall_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancelall_bt.Click
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(i).Cells(0).Value = False
        Next
    End Sub

    ''' <summary>
    ''' A click on a row outside the tick box flips the tick of the current row; the grid ticks the
    ''' box itself.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick

        ' RowIndex is -1 for the header row.
        If e.RowIndex < 0 OrElse e.ColumnIndex = 0 Then Exit Sub
        If (DataGridView1.Rows.Count <> 0) Then
            Dim index As Integer = DataGridView1.CurrentRow.Index
            ' A box holding Nothing tests as False here, so the first click on an untouched row
            ' ticks it.
            If (DataGridView1.Rows(index).Cells(0).Value) Then
                DataGridView1.Rows(index).Cells(0).Value = False

            Else
                DataGridView1.Rows(index).Cells(0).Value = True
            End If
            DataGridView1.CurrentRow.Selected = True
        End If
       

    End Sub

    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
            If DataGridView1.IsCurrentCellDirty = True Then
                ' A tick box edit otherwise stays uncommitted until the cell loses focus;
                ' committing on the dirty change writes the new tick into Cells(0).Value at once.
                DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If

       
    End Sub

    Private Sub OutputLog_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutputLog_bt.Click
        Dim filedia As New SaveFileDialog()
        Dim Sql As String
        Dim Data As String = ""
        Dim Datatable As New DataTable
        Dim dss As New DataSet
        Dim filePath As String = Nothing
        ' This only checks the grid; the export itself reads the table again below.
        If (DataGridView1.Rows.Count = 0) Then
            MsgBox(Parameter.ini.Item("NoData"))
            Exit Sub
        End If
        filedia.RestoreDirectory = True
        If (filedia.ShowDialog = Windows.Forms.DialogResult.OK) Then
            filePath = filedia.FileName
            ' ".txt" is always appended, so a chosen name of log.txt is saved as log.txt.txt.
            filePath = filePath + ".txt"
            ' Reads from the database, not the grid, so every row is exported whether ticked or
            ' not, with only the two columns listed here.
            Sql = "SELECT Time,Message from AutoLog"
            If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
            RemoteDB.ExecuteSQL(Sql, dss, "AutoLog")
            RemoteDB.Data_Close()
            Datatable = dss.Tables("AutoLog")


            Try

                My.Computer.FileSystem.WriteAllText(filePath, "", False, System.Text.Encoding.Default)
                For i As Integer = 0 To Datatable.Rows.Count - 1

                    Dim row As DataRow = Datatable.Rows(i) 'Getting Each Row of Data Table 
                    For j As Integer = 0 To Datatable.Columns.Count - 1 'Seeting Each Column of The Data Table 

                        ' Each line is the Time text, a tab, then Message and a line break; a row
                        ' whose Message is "Started" gives its Time text, a tab and "Started".
                        If (j = 0) Then 'Data Writing for 1st Column of the Data Table 
                            Data = Data + row(j).ToString
                        End If
                        If (j = 1) Then ' Similarly For the Next Column
                            Data = Data + (ControlChars.Tab + row(j) + System.Environment.NewLine)
                        End If
                        
                    Next
                    ' Every row is appended to the file, which was emptied before the loop.
                    My.Computer.FileSystem.WriteAllText(filePath, Data, True, System.Text.Encoding.Default)
                    Data = ""
                Next
                MsgBox(Parameter.ini.Item("OutputLog") + Parameter.ini.Item("Success") + "!")

            Catch ex As Exception
                ' Any exception while writing lands here, and the full exception text is shown
                ' after the Fail message.
                MsgBox(Parameter.ini.Item("OutputLog") + Parameter.ini.Item("Fail") + "!" + ex.ToString)
            End Try


        End If
    End Sub

    Private Sub Close_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_bt.Click
        Me.Close()
    End Sub
End Class
