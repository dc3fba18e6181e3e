''' <summary>
''' A Windows Forms screen that lists designation records in a grid, lets the user tick rows to
''' delete them, opens other dialogs to add, edit or bulk-update records, and filters the list by
''' name. The constructor builds five image toolbar buttons and wires their handlers, sets localized
''' captions through ini, loads the data with GetAllDesData and then builds the grid columns with
''' DataGridView_Type. Column building reads myTable, so the load has to run first. The form-level
''' ds, BindingSource and myTable are shared: each load refills the "Designation" table in ds, and
''' the grid shows that table through the BindingSource.
''' </summary>
Public Class Designation
    ''' <summary>
    ''' Shared by GetAllDesData and QueryData, which both fill a table named "Designation" in it;
    ''' the BindingSource is pointed at that table.
    ''' </summary>
    Dim ds As New DataSet
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' Holds the loaded "Designation" table; DataGridView_Type creates one grid column per column
    ''' of this table.
    ''' </summary>
    Dim myTable As New DataTable
    Public Sub New()
        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        '語系處理
        ToolStripAdd()

        ' Captions are set after ToolStripAdd because Items(0) to Items(4) only exist once it has
        ' run, and each index here must match the name order used there.
        Me.Text = ini("Designation")
        Label2.Text = ini("Designation_Name")
        ToolStrip.Items(0).Text = ini("Add")
        ToolStrip.Items(1).Text = ini("Del")
        ToolStrip.Items(2).Text = ini("Edit")
        ToolStrip.Items(3).Text = ini("Updata")
        ToolStrip.Items(4).Text = ini("GetAll")
        'GetList 填匯資料
        GetAllDesData()
        '選 Coulumsn
        DataGridView_Type()
    End Sub

    Private Sub Designation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Each name becomes an item's text and part of its icon file name, e.g. "Del" loads
    ''' "images/Icons/Del_in.gif"; the array order fixes the index every handler below is bound to.
    ''' </summary>
    Private Sub ToolStripAdd()
        Dim tb(4) As String
        tb(0) = "Add"
        tb(1) = "Del"
        tb(2) = "Edit"
        tb(3) = "Updata"
        tb(4) = "GetAll"
        ToolStripAddItem(tb)

    End Sub

    ''' <summary>
    ''' Items(i) is the item just added only while the toolbar held no items before this call.
    ''' Image.FromFile resolves the relative path against the current working directory and throws
    ''' if the file is not there.
    ''' </summary>
    Private Sub ToolStripAddItem(ByVal ToolStr() As String)
        For i As Integer = 0 To UBound(ToolStr)
            ToolStrip.Items.Add(ToolStr(i))
            ToolStrip.Items(i).AutoSize = False
            ToolStrip.Items(i).Size = New System.Drawing.Size(50, 40)
            ToolStrip.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            ToolStrip.Items(i).Image = Image.FromFile("images/Icons/" & ToolStr(i).ToString() & "_in.gif")
            ToolStrip.Items(i).ImageScaling = ToolStripItemImageScaling.None
        Next

        ' Handlers are bound by fixed index, so the array must hold at least five names in the
        ' order Add, Del, Edit, Updata, GetAll.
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

        AddHandler Query.Click, AddressOf QueryData
    End Sub

    ''' <summary>
    ''' Status is set to "Add" before SetDesignation opens modally.
    ''' </summary>
    Private Sub Adds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Status = "Add"
        SetDesignation.ShowDialog()
    End Sub

    ''' <summary>
    ''' After confirmation, walks every row and handles each one whose checkbox in column 0 is
    ''' ticked: it deletes the record by designation_id, then resets matching UserData rows. s
    ''' counts ticked rows and chg records whether any delete succeeded.
    ''' </summary>
    Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim s As Integer = 0
        Dim k As Integer = 0
        Dim y As String
        Dim Hashsave As Hashtable
        Dim chg As Boolean = False
        Hashsave = New Hashtable

        k = MsgBox(ini("AYSTDD"), MsgBoxStyle.OkCancel)
        If k = MsgBoxResult.Ok Then
            Do While (i < DataGridView.Rows.Count)
                ' Column 0 is the checkbox column inserted by DataGridView_Type; an untouched cell
                ' holds Nothing, which converts to False.
                If DataGridView.Rows(i).Cells(0).Value Then

                    ' The key is the grid column named after the table column, and the value is
                    ' that row's id. The table is cleared after each ticked row, so every Data
                    ' call receives exactly one entry.
                    Hashsave.Add(DataGridView.Columns("DESIGNATION_ID").Name.ToString(), DataGridView.Rows(i).Cells("designation_id").Value)
                    ' The connection is reopened per ticked row if it is closed, and closed once
                    ' after the loop.
                    If Not IsConnOK() Then
                        Data_Connect()
                    End If
                    If Data("Del", "Designation", Hashsave) = True Then

                        '該職稱用戶更新為 0
                        y = "Update UserData set Designation_id = 0 where designation_id = " & DataGridView.Rows(i).Cells("designation_id").Value
                        ' Users are reset to designation 0 only when Data reported a successful
                        ' delete for that id.
                        Decide_Data(y)

                        chg = True
                    End If
                    s = s + 1
                    Hashsave.Clear()
                End If

                i = i + 1
            Loop
            Data_Close()
            ' One success decides the message: with 3 rows ticked and 1 deleted, chg is True and
            ' the "deleted" text shows. "NDIS" appears only when nothing was ticked, and the
            ' failure text only when every ticked delete failed.
            If chg = True Then
                MessageBox.Show(ini("LogDeleted") & "!")
            Else
                If s = 0 Then
                    Call MsgBox(ini("NDIS") & "!", MsgBoxStyle.Exclamation)
                Else
                    Call MsgBox(ini("LogDeleteFail") & "!", MsgBoxStyle.Critical)
                End If
            End If

            ' The list is reloaded after any confirmed delete, including when nothing was ticked.
            GetAllDesData()
        End If
    End Sub

    ''' <summary>
    ''' Passes the current row to SetDesignation through the shared DataS array: the id goes in slot
    ''' 0, the name in slot 1, and Status is set to "Mod".
    ''' </summary>
    Private Sub Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReDim DataS(1)

        ' Without this guard, CurrentRow would be Nothing on an empty grid.
        If DataGridView.Rows.Count = 0 Then
            Call MsgBox(ini("NoData") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim i As Integer = DataGridView.CurrentRow.Index

        ' Cells(1) is the first data column, shifted right by the checkbox column. A row whose
        ' value there is 0 is refused with "TDINM" instead of being edited.
        If DataGridView.Rows(i).Cells(1).Value <> 0 Then
            DataS(0) = DataGridView.Rows(i).Cells("designation_id").Value
            DataS(1) = DataGridView.Rows(i).Cells("designation_name").Value.ToString


            Status = "Mod"
            SetDesignation.ShowDialog()
        Else
            Call MsgBox(ini("TDINM") & "!", MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub Updata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Up_Designation.ShowDialog()
    End Sub

    Private Sub GetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetAllDesData()
    End Sub

    ''' <summary>
    ''' Reads the whole Designation table into ds, closes the connection, then repoints the
    ''' BindingSource and myTable at the resulting table.
    ''' </summary>
    Public Sub GetAllDesData()
        If Not IsConnOK() Then
            Data_Connect()
        End If
        GetDataSet("Designation", ds)
        Data_Close()
        BindingSource.DataSource = ds.Tables("Designation")
        myTable = ds.Tables("Designation")
    End Sub

    Private Sub DataGridView_Type()
        '設定 DataGridView 其他部份
        DataGridView.AutoGenerateColumns = False
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowHeadersVisible = False
        DataGridView.DataSource = BindingSource


        Dim i As Integer = 0
        Dim d As DataGridViewTextBoxColumn
        ' This local ds shadows the field, so the header lookup data stays out of the form's grid
        ' data.
        Dim ds As New DataSet


        '交錯式列底色
        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.SystemColors.InactiveCaptionText


        If Not IsConnOK() Then
            Data_Connect()
        End If

        ' Each returned row maps a field name in "Fiel" to a caption held in the column named by
        ' Language; these pairs fill table for the header lookups below.
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'Designation'", ds, "Table")
        RemoteDB.Data_Close()

        table.Clear()
        Using ReadTable As DataTableReader = ds.CreateDataReader
            While ReadTable.Read
                table.Add(ReadTable("Fiel").ToString, ReadTable(Language).ToString)
            End While
        End Using


        ' DataPropertyName binds each column to its field. Name uses the same field name, which is
        ' what lets Del_Click and Edit_Click use Cells("designation_id").
        For i = 0 To myTable.Columns.Count - 1
            d = New DataGridViewTextBoxColumn
            d.DataPropertyName = myTable.Columns(i).ToString
            d.HeaderText = table(myTable.Columns(i).ToString)
            d.Name = myTable.Columns(i).ToString
            DataGridView.Columns.Add(d)
            d.Dispose()
        Next

        'Check
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn)
        ' The checkbox column is inserted after the data columns, so every data column shifts one
        ' place right. Frozen keeps it in view when the grid scrolls sideways.
        With DataGridView.Columns(0)
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With

        ' Make all columns but the checkbox read-only.
        For Each col As DataGridViewColumn In DataGridView.Columns
            ' Only the checkbox column stays editable, so ticking rows is the only edit the grid
            ' allows.
            If col.Index <> 0 Then col.ReadOnly = True
        Next
    End Sub

    ''' <summary>
    ''' Builds a SELECT and adds a LIKE filter only when the search box is not empty; for example,
    ''' "ab" gives "where designation_name like '%ab%'". Single quotes are doubled so a name such as
    ''' O'Neil stays inside the literal. Results go into the "Designation" table of ds.
    ''' </summary>
    Private Sub QueryData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim SQL As String
        SQL = "Select * From Designation "

        If Not Seacher_Designation.Text = "" Then
            SQL = SQL & "where designation_name like '%" & Replace(Seacher_Designation.Text, "'", "''") & "%' "
        End If

        If Not IsConnOK() Then
            Data_Connect()
        End If
        RemoteDB.ExecuteSQL(SQL, ds, "Designation")
        RemoteDB.Data_Close()
    End Sub

#Region "工具列動作 (滑鼠事件)"
    ''' <summary>
    ''' Each button uses three images: "_click" while pressed, "_out" while the pointer moves over
    ''' it, and "_in" after release or when the pointer leaves.
    ''' </summary>
    Public Sub Add_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '按下滑鼠
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_click.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Add_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '放開滑鼠
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Add_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)    '放開滑鼠
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub


    Public Sub Add_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '移動滑鼠
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_out.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' The same three-state pattern applies to item 1. The index and file prefix here must stay in
    ''' step with the name order in ToolStripAdd.
    ''' </summary>
    Public Sub Del_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '按下滑鼠
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_click.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Del_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '放開滑鼠
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Del_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)    '放開滑鼠
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Del_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '移動滑鼠
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_out.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Edit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '按下滑鼠
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_click.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Edit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '放開滑鼠
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Edit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)    '放開滑鼠
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Edit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '移動滑鼠
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_out.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Item 3 follows the same pattern with the "updata" file prefix.
    ''' </summary>
    Public Sub Updata_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '按下滑鼠
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_click.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Updata_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '放開滑鼠
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Updata_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)    '放開滑鼠
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub Updata_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '移動滑鼠
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_out.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Item 4's files use the "GetAll" prefix, the same spelling ToolStripAddItem uses for the
    ''' initial "_in" image.
    ''' </summary>
    Public Sub GetAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '按下滑鼠
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_click.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub GetAll_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '放開滑鼠
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub GetAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)    '放開滑鼠
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' MouseMove fires repeatedly while the pointer moves, so the hover image is loaded from file
    ''' again on every move.
    ''' </summary>
    Public Sub GetAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    '移動滑鼠
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_out.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub

#End Region

End Class
