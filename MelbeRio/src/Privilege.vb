Imports System.Data.DataTable
''' <summary>
''' Form that lists privilege rows in a grid with a leading checkbox column, shows one toolstrip
''' button each for add, delete, edit and reload, and stores an on/off login switch; every database
''' call opens the shared RemoteDB connection only when it is not already open and closes it right
''' after.
''' </summary>
Public Class Privilege
    ''' <summary>
    ''' Holds the table named "Privilege" filled by GetAllPriData; the same DataSet is reused on
    ''' every reload.
    ''' </summary>
    Dim ds As New DataSet
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' Points at ds.Tables("Privilege") after each load; DataGridView_Type reads its column list to
    ''' build the grid columns.
    ''' </summary>
    Dim myTable As New DataTable
    ''' <summary>
    ''' GetAllPriData must run before DataGridView_Type, because the column loop walks
    ''' myTable.Columns; with no loaded table no data columns would be created.
    ''' </summary>
    Private Sub Privilege_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Query.Visible = False
        ToolStripAdd()
        Me.Text = ini("Privilege")
        ToolStrip.Items(0).Text = ini("Add")
        ToolStrip.Items(1).Text = ini("Del")
        ToolStrip.Items(2).Text = ini("Edit")
        ToolStrip.Items(3).Text = ini("GetAll")
        Label1.Text = ini("Login")
        RadioButton1.Text = ini("Enable")
        RadioButton2.Text = ini("Disable")
        Button1.Text = ini("ConfSave")
        GetAllPriData()
        DataGridView_Type()
        ' The radio buttons start from the shared Login_Switch value, which Button1_Click updates
        ' after a successful save.
        If Login_Switch = True Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
    End Sub
    Private Sub ToolStripAdd()
        ' The array order fixes the item indexes 0 to 3, and ToolStripAddItem wires its handlers
        ' by those fixed indexes, so reordering these names would attach actions to the wrong
        ' buttons.
        Dim ToolStr(0 To 3) As String
        ToolStr(0) = "Add"
        ToolStr(1) = "Del"
        ToolStr(2) = "Edit"
        ToolStr(3) = "GetAll"
        ToolStripAddItem(ToolStr)
    End Sub
    Private Sub ToolStripAddItem(ByVal ToolStr() As String)
        ' Items(i) is the item just added only while the toolstrip starts empty, since Items.Add
        ' appends to the end.
        For i As Integer = 0 To UBound(ToolStr)
            ToolStrip.Items.Add(ToolStr(i))
            ToolStrip.Items(i).AutoSize = False
            ToolStrip.Items(i).Size = New System.Drawing.Size(50, 40)
            ToolStrip.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            ' The icon path is built from the name, for example "Del" gives
            ' "images/Icons/Del_in.gif", resolved relative to the working directory.
            ToolStrip.Items(i).Image = Drawing.Image.FromFile("images/Icons/" & ToolStr(i).ToString & "_in.gif")
            ToolStrip.Items(i).ImageScaling = ToolStripItemImageScaling.None
        Next
        AddHandler ToolStrip.Items(0).Click, AddressOf Adds_Click
        AddHandler ToolStrip.Items(1).Click, AddressOf Del_Click
        AddHandler ToolStrip.Items(2).Click, AddressOf Edit_Click
        AddHandler ToolStrip.Items(3).Click, AddressOf GetAll_Click
        AddHandler ToolStrip.Items(0).MouseDown, AddressOf Add_MouseDown
        AddHandler ToolStrip.Items(1).MouseDown, AddressOf Del_MouseDown
        AddHandler ToolStrip.Items(2).MouseDown, AddressOf Edit_MouseDown
        AddHandler ToolStrip.Items(3).MouseDown, AddressOf GetAll_MouseDown
        AddHandler ToolStrip.Items(0).MouseLeave, AddressOf Add_MouseLeave
        AddHandler ToolStrip.Items(1).MouseLeave, AddressOf Del_MouseLeave
        AddHandler ToolStrip.Items(2).MouseLeave, AddressOf Edit_MouseLeave
        AddHandler ToolStrip.Items(3).MouseLeave, AddressOf GetAll_MouseLeave
        AddHandler ToolStrip.Items(0).MouseUp, AddressOf Add_MouseUp
        AddHandler ToolStrip.Items(1).MouseUp, AddressOf Del_MouseUp
        AddHandler ToolStrip.Items(2).MouseUp, AddressOf Edit_MouseUp
        AddHandler ToolStrip.Items(3).MouseUp, AddressOf GetAll_MouseUp
        AddHandler ToolStrip.Items(0).MouseMove, AddressOf Add_MouseMove
        AddHandler ToolStrip.Items(1).MouseMove, AddressOf Del_MouseMove
        AddHandler ToolStrip.Items(2).MouseMove, AddressOf Edit_MouseMove
        AddHandler ToolStrip.Items(3).MouseMove, AddressOf GetAll_MouseMove
    End Sub
    ''Toolstrip点击事件
    '添加
    Private Sub Adds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Status is shared state that SetPrivilege reads when it opens; "Add" is set without
        ' filling DataS.
        Status = "Add"
        SetPrivilege.ShowDialog()
    End Sub
    '删除
    Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim del_no As Integer = 0
        Dim msg As Integer
        Dim del_sql As String
        Dim flag As Boolean = False
        ' Nothing is deleted unless the user answers OK.
        msg = MsgBox(ini("AYSTDD"), vbOKCancel)
        If msg = MsgBoxResult.Ok Then
            Do While i < DataGridView.Rows.Count
                ' Cells(0) is the checkbox column inserted by DataGridView_Type; an unticked cell
                ' with no value converts to False.
                If DataGridView.Rows(i).Cells(0).Value Then
                    ' Rows whose fourth grid column holds "ALL" are skipped and not counted in
                    ' del_no.
                    If DataGridView.Rows(i).Cells(3).Value <> "ALL" Then
                        ' Cells(1) is the first data column, used as User_id; single quotes are
                        ' doubled so a value such as O'Neil becomes O''Neil inside the quoted
                        ' literal.
                        del_sql = "Delete From Privilege where User_id = '" & Replace(DataGridView.Rows(i).Cells(1).Value & "", "'", "''") & "'"
                        If Not RemoteDB.IsConnOK Then
                            RemoteDB.Data_Connect()
                        End If
                        ' flag is overwritten on each delete, so after the loop it holds the
                        ' result of the last executed statement only.
                        flag = RemoteDB.Decide_Data(del_sql)
                        del_no = del_no + 1
                    End If
                End If
                i = i + 1
            Loop
            RemoteDB.Data_Close()
            If flag = True Then
                MsgBox(ini("LogDeleted") & "!")
            Else
                ' del_no separates "nothing was ticked" from "deletes ran but the last one
                ' reported failure"; for example two ticked rows, one marked "ALL", give del_no =
                ' 1.
                If del_no = 0 Then
                    MsgBox(ini("NDIS") & "!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox(ini("LogDeleteFail") & "!", MsgBoxStyle.Critical)
                End If
            End If
            ' The grid is reloaded whether or not the deletes succeeded, which clears all ticks.
            GetAllPriData()
        End If
    End Sub
    '修改
    Private Sub Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' DataS gets three slots, filled from grid columns 1 to 3 of the current row, that is, the
        ' first three data columns after the checkbox.
        ReDim DataS(2)
        ' Guard for an empty grid, where CurrentRow has no row to read.
        If DataGridView.Rows.Count = 0 Then
            MsgBox(ini("NoData") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim RowIndex As Integer = DataGridView.CurrentRow.Index
        DataS(0) = DataGridView.Rows(RowIndex).Cells(1).Value
        DataS(1) = DataGridView.Rows(RowIndex).Cells(2).Value.ToString
        DataS(2) = DataGridView.Rows(RowIndex).Cells(3).Value.ToString
        ' "Mod" tells SetPrivilege to use the values copied into DataS.
        Status = "Mod"
        SetPrivilege.ShowDialog()
    End Sub
    '返回所有
    Private Sub GetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetAllPriData()
    End Sub
    '返回所有数据
    Public Sub GetAllPriData()
        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.GetDataSet("Privilege", ds)
        RemoteDB.Data_Close()
        BindingSource.DataSource = ds.Tables("Privilege")
        myTable = ds.Tables("Privilege")
    End Sub
    '显示类型
    Private Sub DataGridView_Type()
        Dim tempCol As DataGridViewTextBoxColumn
        Dim tb_temp As New DataSet
        DataGridView.AutoGenerateColumns = False
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowHeadersVisible = False
        DataGridView.DataSource = BindingSource
        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText
        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If
        ' Column captions come from rows of the [Table] table tagged 'PRIVILEGE'; each row maps a
        ' field name in "Fiel" to a caption in the column named by Parameter.Language.
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'PRIVILEGE'", tb_temp, "Table")
        RemoteDB.Data_Close()
        ' The shared table lookup is emptied first so a second call does not add the same field
        ' names again.
        table.Clear()
        Using Reader As DataTableReader = tb_temp.CreateDataReader
            Do While Reader.Read
                table.Add(Reader("Fiel").ToString, Reader(Parameter.Language).ToString)
            Loop
        End Using
        For i As Integer = 0 To myTable.Columns.Count - 1
            tempCol = New DataGridViewTextBoxColumn
            tempCol.DataPropertyName = myTable.Columns(i).ToString
            ' The header lookup uses the data column name as its key, so each data column needs a
            ' matching "Fiel" entry.
            tempCol.HeaderText = table(myTable.Columns(i).ToString)
            tempCol.Name = myTable.Columns(i).ToString
            DataGridView.Columns.Add(tempCol)
            tempCol.Dispose()
        Next
        ' Inserting the checkbox at index 0 shifts every data column right by one, so grid index k
        ' shows myTable column k-1; Del_Click and Edit_Click rely on this offset.
        DataGridView.Columns.Insert(0, New System.Windows.Forms.DataGridViewCheckBoxColumn)
        With DataGridView.Columns(0)
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With
        Dim dgc As DataGridViewColumn
        For Each dgc In DataGridView.Columns
            ' Only the checkbox column stays editable.
            If Not dgc.Index = 0 Then dgc.ReadOnly = True
            ' Because of the one-column shift, this hides data column Count-2; with four data
            ' columns the grid has five, and grid index 3, the third data column, is hidden.
            If dgc.Index = myTable.Columns.Count - 1 Then dgc.Visible = False
        Next
    End Sub
    ''' <summary>
    ''' Each button has three icon states: "_click" while pressed, "_in" at rest or after the
    ''' pointer leaves, and "_out" while the pointer moves over it.
    ''' </summary>
    Public Sub Add_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Drawing.Image.FromFile("images/Icons/add_click.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Drawing.Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(0).Image = Drawing.Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The image file is reloaded from disk on every MouseMove event while the pointer is over
        ' the button.
        ToolStrip.Items(0).Image = Drawing.Image.FromFile("images/Icons/add_out.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub


    Public Sub Del_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Drawing.Image.FromFile("images/Icons/del_click.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Drawing.Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(1).Image = Drawing.Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Drawing.Image.FromFile("images/Icons/del_out.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub


    Public Sub Edit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Drawing.Image.FromFile("images/Icons/edit_click.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Drawing.Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(2).Image = Drawing.Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Drawing.Image.FromFile("images/Icons/edit_out.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub


    Public Sub GetAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Drawing.Image.FromFile("images/Icons/GetAll_click.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Drawing.Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(3).Image = Drawing.Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Drawing.Image.FromFile("images/Icons/GetAll_out.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim para As New Hashtable
        Dim flag As Boolean
        If RadioButton1.Checked = True Then
            ' The enabled state is saved as "3" and the disabled state as "0" in parameter_1;
            ' parameter_2 is always "0".
            para.Add("parameter_1", "3")
        Else
            para.Add("parameter_1", "0")
        End If
        para.Add("parameter_2", "0")
        para.Add("sp_name", "Login_Switch")
        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If
        ' RemoteDB.Data returns a Boolean success flag that decides whether the in-memory switch
        ' is updated.
        flag = RemoteDB.Data("Mod", "SYSTEM_P", para, "sp_name")
        RemoteDB.Data_Close()
        para.Clear()
        ' Login_Switch changes only after a successful save, so the shared value keeps matching
        ' what was stored; on failure the radio buttons and Login_Switch may differ until the form
        ' is reopened.
        If flag = True Then
            If RadioButton1.Checked = True Then
                Login_Switch = True
            Else
                Login_Switch = False
            End If
            MsgBox(ini("SIS") & "!")
        Else
            MsgBox(ini("SIF") & "!", MsgBoxStyle.Critical)
        End If
    End Sub
End Class
