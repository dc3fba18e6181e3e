' Shows the Department table in a grid with a toolbar whose five buttons open SetDepartment to add
' or edit, delete the ticked rows, open Up_Department, and reload, plus a search by department
' name. The constructor builds the toolbar, labels it, loads data with GetAllDepData, and only
' then builds the grid columns from the loaded table, so that order must be kept. The form-level
' ds, BindingSource and myTable are shared: GetAllDepData and QueryData fill the Department table
' in ds, and the grid reads it through BindingSource. Add and edit pass their inputs to
' SetDepartment through Parameter.Status and Parameter.DataS.
Imports System.Drawing.SystemColors
Imports cydaLor

Public Class Department
    '****************************************************
    'Function Name   : Department()   
    'Purpose         : 初始化表單   
    'Example         : 
    'Remarks         : 
    '****************************************************
    Public Sub New()
        InitializeComponent()
        ' ToolStripAdd must run first, because the five items it creates are the ones the next
        ' lines reach by index 0 to 4 to set their text from ini.
        ToolStripAdd()
        Me.Text = ini("Department")
        Label2.Text = ini("Department_Name")
        ToolStrip.Items(0).Text = ini("Add")
        ToolStrip.Items(1).Text = ini("Del")
        ToolStrip.Items(2).Text = ini("Edit")
        ToolStrip.Items(3).Text = ini("Updata")
        ToolStrip.Items(4).Text = ini("GetAll")
        ' Loads ds and myTable before DataGridView_Type, which makes one grid column per column of
        ' myTable; with the calls swapped, myTable would still be the empty New DataTable and the
        ' grid would get no data columns.
        GetAllDepData()
        DataGridView_Type()
    End Sub
    '****************************************************
    'Function Name   : ToolStripAdd()   
    'Purpose         : 添加工具列
    'Remarks         :     查詢            ,添加、刪除、編輯 、  
    '****************************************************
    Private Sub ToolStripAdd()
        Dim ToolStr() As String
        ReDim ToolStr(4)
        ' ReDim ToolStr(4) gives five slots, indices 0 to 4; each name is also the file stem of
        ' its icon, e.g. "Del" loads images/Icons/Del_in.gif.
        ToolStr(0) = "Add"
        ToolStr(1) = "Del"
        ToolStr(2) = "Edit"
        ToolStr(3) = "Updata"
        ToolStr(4) = "GetAll"
        ToolStripAddItem(ToolStr)

    End Sub

    '****************************************************
    'Function Name   : ToolStripAddItem()
    'Input           : ToolStr
    'Purpose         : 往工具列添加東西以及定義事件
    'Remarks         : ToolStripAdd()調用
    '****************************************************
    Private Sub ToolStripAddItem(ByVal ToolStr() As String)
        Dim Item As Integer
        ' Items are added in array order, so each item's index equals its array index; the handler
        ' wiring below relies on that match, e.g. index 1 is Del.
        For Item = 0 To UBound(ToolStr) Step 1
            ToolStrip.Items.Add(ToolStr(Item))
            ' AutoSize is off so the fixed 50 by 40 size takes effect, and with DisplayStyle Image
            ' only the icon is drawn, not the text set in the constructor.
            ToolStrip.Items(Item).AutoSize = False
            ToolStrip.Items(Item).Size = New Size(50, 40)
            ToolStrip.Items(Item).DisplayStyle = ToolStripItemDisplayStyle.Image
            ToolStrip.Items(Item).Image = Image.FromFile("images/Icons/" + ToolStr(Item).ToString + "_in.gif")
            ToolStrip.Items(Item).ImageScaling = ToolStripItemImageScaling.None
        Next
        ' Each item gets a Click handler that does the work plus four mouse handlers that only
        ' swap its icon.
        AddHandler ToolStrip.Items(0).Click, AddressOf Adds_Click
        AddHandler ToolStrip.Items(1).Click, AddressOf Del_Click
        AddHandler ToolStrip.Items(2).Click, AddressOf Edit_Click
        AddHandler ToolStrip.Items(3).Click, AddressOf Updata_Click
        AddHandler ToolStrip.Items(4).Click, AddressOf GetAll_Click

        AddHandler ToolStrip.Items(0).MouseDown, AddressOf Add_MouseDown
        AddHandler ToolStrip.Items(1).MouseDown, AddressOf Del_MouseDown
        AddHandler ToolStrip.Items(2).MouseDown, AddressOf Edit_MouseDown
        AddHandler ToolStrip.Items(3).MouseDown, AddressOf Updata_MouseDown
        AddHandler ToolStrip.Items(4).MouseDown, AddressOf GetAll_MouseDown

        AddHandler ToolStrip.Items(0).MouseLeave, AddressOf Add_MouseLeave
        AddHandler ToolStrip.Items(1).MouseLeave, AddressOf Del_MouseLeave
        AddHandler ToolStrip.Items(2).MouseLeave, AddressOf Edit_MouseLeave
        AddHandler ToolStrip.Items(3).MouseLeave, AddressOf Updata_MouseLeave
        AddHandler ToolStrip.Items(4).MouseLeave, AddressOf GetAll_MouseLeave

        AddHandler ToolStrip.Items(0).MouseUp, AddressOf Add_MouseUp
        AddHandler ToolStrip.Items(1).MouseUp, AddressOf Del_MouseUp
        AddHandler ToolStrip.Items(2).MouseUp, AddressOf Edit_MouseUp
        AddHandler ToolStrip.Items(3).MouseUp, AddressOf Updata_MouseUp
        AddHandler ToolStrip.Items(4).MouseUp, AddressOf GetAll_MouseUp

        AddHandler ToolStrip.Items(0).MouseMove, AddressOf Add_MouseMove
        AddHandler ToolStrip.Items(1).MouseMove, AddressOf Del_MouseMove
        AddHandler ToolStrip.Items(2).MouseMove, AddressOf Edit_MouseMove
        AddHandler ToolStrip.Items(3).MouseMove, AddressOf Updata_MouseMove
        AddHandler ToolStrip.Items(4).MouseMove, AddressOf GetAll_MouseMove

        ' The Query button runs QueryData, separate from the toolbar items.
        AddHandler Query.Click, AddressOf QueryData
    End Sub


    Private Sub Adds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Status is set to "Add" before the modal SetDepartment dialog opens, and ShowDialog
        ' blocks until that form closes.
        Parameter.Status = "Add"
        SetDepartment.ShowDialog()
    End Sub

    Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim DelRow As Integer = 0
        Dim CountRows As Integer = 0

        Dim AND_SaveData As String
        Dim DataSql As New Collections.Hashtable

        ' Becomes True once any row's delete succeeds and then picks the success message, even if
        ' other ticked rows failed.
        Dim Flag_CheckDATA As Boolean = False


        ' Nothing is deleted unless the user answers OK.
        Dim Msg1 As Integer = MsgBox(ini("AYSTDD"), MsgBoxStyle.OkCancel)
        If Msg1 = MsgBoxResult.Ok Then
            '最外层循环个数
            Do While DelRow < DataGridView.Rows.Count
                ' Cell 0 is the checkbox column inserted by DataGridView_Type; an empty cell value
                ' converts to False, so only ticked rows go on.
                If CBool(DataGridView.Rows(DelRow).Cells(0).Value) Then
                    '将修改过的数据放到Hashtable里
                    DataSql.Add(DataGridView.Columns("DEPARTMENT_ID").Name.ToString, DataGridView.Rows(DelRow).Cells("department_id").Value)


                    ' The connection is opened only when a ticked row is reached and not already
                    ' open, and is closed once after the loop.
                    If Not IsConnOK() Then Data_Connect()
                    If Data("Del", "Department", DataSql, Nothing) Then
                        'Sql頭
                        AND_SaveData = "Update UserData set Department_id = 0" & " where department_id = " & DataGridView.Rows(DelRow).Cells("department_id").Value

                        ' Runs only after Data reports success: users still pointing at the
                        ' removed id are set to Department_id 0, e.g. deleting id 7 runs Update
                        ' UserData set Department_id = 0 where department_id = 7.
                        Decide_Data(AND_SaveData)
                        Flag_CheckDATA = True
                        'Sql尾
                    End If
                    ' Counts every ticked row, including those whose delete returned False.
                    CountRows += 1
                    DataSql.Clear()
                End If
                DelRow += 1

            Loop
            Data_Close()

            ' Any success shows LogDeleted, no ticked row shows NDIS, and ticked rows with no
            ' success show LogDeleteFail; e.g. two ticked with one deleted gives LogDeleted.
            If Flag_CheckDATA Then
                MsgBox(ini("LogDeleted") & "!")
            ElseIf CountRows = 0 Then
                MsgBox(ini("NDIS") & "!", MsgBoxStyle.Exclamation)
            Else
                MsgBox(ini("LogDeleteFail") & "!", MsgBoxStyle.Critical)
            End If

            ' Reloads ds so the deleted rows drop out of the grid.
            GetAllDepData()

        End If
    End Sub

    Private Sub Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' ReDim without Preserve makes two empty slots, 0 for the id and 1 for the name, so no
        ' values from an earlier edit survive.
        ReDim Parameter.DataS(1)
        If DataGridView.Rows.Count = 0 Then
            MsgBox(ini("NoData") & "!", MsgBoxStyle.Exclamation)
        Else


            ' Edit works on the current row, not on the ticked rows that Del_Click uses.
            With DataGridView.CurrentRow
                Dim DelRow As Integer = .Index
                ' Cells(1) is the first data column because the checkbox sits at 0; a row holding
                ' 0 there gets TDINM instead of the dialog.
                If DataGridView.Rows(DelRow).Cells(1).Value <> 0 Then
                    Parameter.DataS(0) = DataGridView.Rows(DelRow).Cells("department_id").Value
                    Parameter.DataS(1) = DataGridView.Rows(DelRow).Cells("department_name").Value.ToString

                    Parameter.Status = "Mod"
                    SetDepartment.ShowDialog()
                Else
                    MsgBox(ini("TDINM") & "!", MsgBoxStyle.Critical)
                End If
            End With

        End If

    End Sub

    Private Sub Updata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens Up_Department modally.
        Up_Department.ShowDialog()
    End Sub

    Private Sub GetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetAllDepData()
    End Sub

    ''' <summary>
    ''' ds holds the Department table filled by GetAllDepData and QueryData, BindingSource is the
    ''' grid's data source, and myTable gives DataGridView_Type its column list.
    ''' </summary>
    Private ds As New DataSet
    Private BindingSource As New BindingSource
    Private myTable As New DataTable
    ''' <summary>
    ''' Fills the Department table of ds through GetDataSet, closes the connection, and rebinds
    ''' BindingSource and myTable to that table so the grid shows the fresh rows.
    ''' </summary>
    Sub GetAllDepData()
        If Not IsConnOK() Then Data_Connect()
        GetDataSet("Department", ds)
        Data_Close()

        BindingSource.DataSource = ds.Tables("Department")
        myTable = ds.Tables("Department")

    End Sub
    Private Sub DataGridView_Type()
        Dim DataGrid As DataGridViewTextBoxColumn
        ' Columns are built by hand below, so auto-generation is off; with it on, binding would
        ' add a second set of columns.
        DataGridView.AutoGenerateColumns = False
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowHeadersVisible = False

        DataGridView.DataSource = BindingSource
        '設置整個DataGridView樣式
        Dim Checks As New DataSet
        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText

        If Not IsConnOK() Then Data_Connect()
        ' Reads the [Table] rows tagged Department; each row maps a field name in column Fiel to a
        ' header text held in the column named by Parameter.Language.
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'Department'", Checks, "Table")
        Data_Close()

        ' Parameter.table is emptied first so it holds only these Department pairs.
        Parameter.table.Clear()
        Using ck As DataTableReader = Checks.CreateDataReader()
            While ck.Read
                Parameter.table.Add(ck("Fiel").ToString, ck(Parameter.Language).ToString)
            End While
        End Using
        Dim Rows As Integer = 0

        For Rows = 0 To myTable.Columns.Count - 1 Step 1
            DataGrid = New DataGridViewTextBoxColumn
            ' DataPropertyName binds the column to its table field, and Name lets other methods
            ' reach cells by field name, as Del_Click and Edit_Click do with department_id.
            DataGrid.DataPropertyName = myTable.Columns(Rows).ToString
            ' Header text is looked up by the field name, e.g. a department_name column shows the
            ' text stored for Fiel department_name.
            DataGrid.HeaderText = Parameter.table(myTable.Columns(Rows).ToString)
            DataGrid.Name = myTable.Columns(Rows).ToString

            DataGridView.Columns.Add(DataGrid)
            DataGrid.Dispose()
        Next

        Data_Close()

        ' Inserting at index 0 after the data columns shifts each of them one place right, which
        ' is why Del_Click reads the tick from Cells(0) and Edit_Click reads the first field from
        ' Cells(1).
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn)
        With DataGridView.Columns(0)
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With
        With DataGridView.Columns
            For Each co As DataGridViewColumn In DataGridView.Columns
                ' Every column but the checkbox is read-only, so the tick box is the only cell a
                ' user can change.
                If co.Index <> 0 Then
                    co.ReadOnly = True
                End If
            Next
        End With

    End Sub

    Private Sub QueryData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim AND_DATA As String
        Dim i As Integer, s As Integer = 0
        AND_DATA = "Select * From Department "


        ' An empty search box leaves the query unfiltered; otherwise the text is matched anywhere
        ' in department_name, with each single quote doubled so it stays inside the SQL string,
        ' e.g. a'b becomes like '%a''b%'.
        If Seacher_Department.Text <> "" Then AND_DATA &= "where department_name like '%" & Replace(Seacher_Department.Text, "'", "''") & "%' "

        If Not IsConnOK() Then Data_Connect()
        ' Results are written under the Department table name in ds, the table that GetAllDepData
        ' bound to BindingSource.
        RemoteDB.ExecuteSQL(AND_DATA, ds, "Department")
        Data_Close()

    End Sub
    ''' <summary>
    ''' Icon states for item 0: MouseDown shows the _click image, MouseUp and MouseLeave restore
    ''' _in, and MouseMove shows _out; the Del, Edit, Updata and GetAll groups below repeat this for
    ''' items 1 to 4.
    ''' </summary>
    Public Sub Add_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The relative path is resolved against the process's current directory, so the images
        ' folder must sit there.
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_click.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' MouseMove fires on every pointer move over the item, so the _out file is loaded from disk
    ''' again each time.
    ''' </summary>
    Public Sub Add_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_out.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' Same icon states for item 1, the Del button.
    ''' </summary>
    Public Sub Del_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_click.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_out.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    '*************************************************************************
    Public Sub Edit_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Same icon states for item 2, the Edit button.
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_click.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_out.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    '****************************************************
    Public Sub Updata_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Same icon states for item 3, the Updata button.
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_click.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Updata_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Updata_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Updata_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_out.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    '******************************************************
    Public Sub GetAll_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Same icon states for item 4, the GetAll button; these file names start with GetAll to
        ' match the name in ToolStripAdd.
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_click.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_out.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
End Class
