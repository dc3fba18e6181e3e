' A Windows Forms screen that lists the function-key records from the FkeyData table in a grid and
' lets the user add, edit, delete and search them through a five-button toolbar. The constructor
' builds the toolbar first, then loads the data into the shared DataSet and DataTable, and only
' then builds the grid columns from that table's schema, so this order must be kept. All database
' work goes through RemoteDB: each operation opens the connection if it is not already open and
' closes it afterward. Add and Edit pass their mode through the shared Status value (and, for
' Edit, the DataS array) to the SetFunctionkey dialog. Deletion blanks FKEY_NAME rather than
' removing the row, and the list queries exclude rows whose name is blank.
Partial Public Class Functionkey
#Region "变量定义"
    ''' <summary>
    ''' Holds the FkeyData table filled by GetAllFunData and refilled by QueryData.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' The grid binds to this BindingSource rather than directly to the table, so GetAllFunData can
    ''' swap in a freshly filled table without rebinding the grid.
    ''' </summary>
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' The table's columns drive which grid columns DataGridView_Type creates, so it must be filled
    ''' before that method runs.
    ''' </summary>
    Dim myTable As New DataTable
#End Region

#Region "初始化"
    Public Sub New()
        InitializeComponent()
        ' The toolbar items must exist before the lines below set their captions by index 0 to 4.
        ToolStripAdd()

        Me.Text = ini("Functionkey")
        Label2.Text = ini("Functionkey_Name")
        ToolStrip.Items(0).Text = ini("Add")
        ToolStrip.Items(1).Text = ini("Del")
        ToolStrip.Items(2).Text = ini("Edit")
        ToolStrip.Items(3).Text = ini("Updata")
        ToolStrip.Items(4).Text = ini("GetAll")

        ' Loading runs first because DataGridView_Type reads myTable.Columns to build the grid,
        ' and those columns would be empty without the query.
        GetAllFunData()
        DataGridView_Type()
    End Sub
#End Region

#Region "ToolStrip事件"

#Region "ToolStripAdd"
    Private Sub ToolStripAdd()
        ' The array order fixes each button's index. Icon file names and the handler wiring in
        ' ToolStripAddItem depend on these positions, so reordering the entries would attach the
        ' wrong handlers and icons.
        Dim ToolStr(4) As String
        ToolStr(0) = "Add"
        ToolStr(1) = "Del"
        ToolStr(2) = "Edit"
        ToolStr(3) = "Updata"
        ToolStr(4) = "GetAll"
        ToolStripAddItem(ToolStr)
    End Sub

    ''' <summary>
    ''' Items.Item(i) only matches the item just added if the ToolStrip starts with no items.
    ''' </summary>
    Private Sub ToolStripAddItem(ByVal ToolStr() As String)
        For i As Integer = 0 To UBound(ToolStr)
            ToolStrip.Items.Add(ToolStr(i))
            ToolStrip.Items.Item(i).AutoSize = False
            ToolStrip.Items.Item(i).Size = New System.Drawing.Size(50, 40)
            ToolStrip.Items.Item(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            ' The icon path is built from the button key. For example, "Del" loads
            ' images/Icons/Del_in.gif relative to the working directory. A missing file makes
            ' Image.FromFile throw, which stops construction of the form.
            ToolStrip.Items(i).Image = Image.FromFile("images/Icons/" & ToolStr(i).ToString & "_in.gif")
            ToolStrip.Items(i).ImageScaling = ToolStripItemImageScaling.None
        Next

        AddHandler ToolStrip.Items(0).Click, AddressOf Adds_Click
        AddHandler ToolStrip.Items(1).Click, AddressOf Del_Click
        AddHandler ToolStrip.Items(2).Click, AddressOf Edit_Click
        AddHandler ToolStrip.Items(3).Click, AddressOf Updata_Click
        AddHandler ToolStrip.Items(4).Click, AddressOf GetAll_Click

        ' The four mouse events swap the icon between the _in, _out and _click variants, which
        ' gives a hover and pressed effect.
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

        ' The Query button is wired here because it is a designer control rather than one of the
        ' generated toolbar items.
        AddHandler Query.Click, AddressOf QueryData
    End Sub
#End Region

#Region "Add"
    Private Sub Adds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Status tells the SetFunctionkey dialog which mode it was opened in. Edit_Click sets it
        ' to "Mod".
        Status = "Add"
        My.Forms.SetFunctionkey.ShowDialog()
    End Sub
#End Region

#Region "Del"
    Private Sub Del_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim HowMs As Integer = 0
        Dim answer As Integer
        Dim Del As Boolean = False

        ' The Hashtable is refilled for every checked row and cleared after the update, because
        ' Hashtable.Add throws if a key is already present.
        Dim RwdelData As New Hashtable
        answer = MsgBox(ini("AYSTDD"), MsgBoxStyle.OkCancel)
        If answer = vbOK Then
            For i = 0 To DataGridView.Rows.Count - 1
                ' Cell 0 is the checkbox column that DataGridView_Type inserts, so only ticked
                ' rows are processed.
                If DataGridView.Rows(i).Cells(0).Value Then
                    RwdelData.Add(DataGridView.Columns("FKEY_IDX").Name.ToString, DataGridView.Rows(i).Cells("fkey_idx").Value)
                    ' Blanking FKEY_NAME through a "Mod" update keyed on FKEY_IDX acts as the
                    ' delete. The row stays in the table, but the FKEY_NAME<>'' filter in
                    ' GetAllFunData hides it.
                    RwdelData.Add(DataGridView.Columns("FKEY_NAME").Name.ToString, "")
                    ' The connection is opened lazily inside the loop and closed once after it, so
                    ' it is only touched when at least one row is checked.
                    If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect() '資料庫開啟
                    Del = RemoteDB.Data("Mod", "FKeyData", RwdelData, "FKEY_IDX") '資料庫更新
                    ' HowMs counts the ticked rows. It lets the message below tell "nothing
                    ' selected" apart from a failed update.
                    HowMs += 1
                    RwdelData.Clear()
                End If
            Next
            RemoteDB.Data_Close() '資料庫關閉
            ' Del holds the return value of the most recent update call only. With rows 2 and 5
            ' ticked, the success message depends on the update for row 5.
            If Del = True Then
                MsgBox(ini("LogDeleted") & "!")
            Else
                If HowMs = 0 Then
                    MsgBox(ini("NDIS") & "!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox(ini("LogDeleteFail") & "!", MsgBoxStyle.Critical)
                End If
            End If
            ' Reloading refreshes the grid through the shared BindingSource, so blanked rows
            ' disappear from view.
            GetAllFunData()
        End If
    End Sub
#End Region

#Region "GetAll"
    Private Sub GetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetAllFunData()
    End Sub
#End Region

#Region "GetAllData"
    Public Sub GetAllFunData()
        Dim FunSQL As String
        ' Rows with an empty FKEY_NAME are excluded, which is how records emptied by Del_Click are
        ' kept out of the list.
        FunSQL = "Select * From FkeyData where FKEY_NAME<>'' "
        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.ExecuteSQL(FunSQL, ds, "FkeyData")
        RemoteDB.Data_Close()

        ' Pointing the BindingSource at the table updates the grid, since the grid's DataSource is
        ' the BindingSource.
        BindingSource.DataSource = ds.Tables("FkeyData")
        myTable = ds.Tables("FkeyData")
    End Sub
#End Region

#Region "DataGridView_Type"
    Private Sub DataGridView_Type()

        ' Columns are built by hand below so their headers can be localised, so automatic
        ' generation is switched off.
        DataGridView.AutoGenerateColumns = False
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowHeadersVisible = False
        DataGridView.DataSource = BindingSource

        Dim Column As DataGridViewTextBoxColumn
        Dim tempds As New DataSet

        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText

        '加入DataGridView欄位
        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect() '資料庫開啟
        End If
        ' Each row of this lookup maps a field name (column "Fiel") to its caption in the current
        ' Language column. The rows are loaded into the shared table collection, which is cleared
        ' first so that captions from a previous lookup do not remain.
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'Fkeydata'", tempds, "Table") '資料庫查詢並傳入至DataSet
        RemoteDB.Data_Close() '資料庫關閉
        table.Clear()
        Using tempdr As System.Data.DataTableReader = tempds.CreateDataReader '實例化DataReader
            While tempdr.Read
                table.Add(tempdr("Fiel").ToString, tempdr(Language).ToString)
            End While
        End Using
        For i As Integer = 0 To myTable.Columns.Count - 1
            Column = New DataGridViewTextBoxColumn
            Column.DataPropertyName = myTable.Columns(i).ToString
            ' The header text is looked up by the data column's name, so every FkeyData column
            ' needs a matching entry in the lookup rows to get a caption.
            Column.HeaderText = table(myTable.Columns(i).ToString)
            Column.Name = myTable.Columns(i).ToString
            DataGridView.Columns.Add(Column)
            Column.Dispose()
        Next
        ' Inserting at position 0 shifts every data column one place to the right, so the first
        ' data column now has index 1. Del_Click reads this checkbox as Cells(0).
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn) 'CheckBox

        '設置及定位DataGridView欄位
        With (DataGridView.Columns(0))
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With

        '設置DataGridView唯獨
        Dim c As DataGridViewColumn
        ' Only the checkbox column stays editable. Index 1 to 3 are the first three data columns
        ' of FkeyData after the shift, and they are hidden but remain available by name, as with
        ' "fkey_idx" in Edit_Click and Del_Click.
        For Each c In DataGridView.Columns
            If c.Index <> 0 Then
                c.ReadOnly = True
            End If
            If c.Index = 1 OrElse c.Index = 2 OrElse c.Index = 3 Then
                c.Visible = False
            End If
        Next
    End Sub
#End Region

#Region "Query"
    Private Sub QueryData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FunSQL As String
        ' The search starts from the same non-blank-name filter as GetAllFunData, so records
        ' blanked by Del_Click never appear in results either.
        FunSQL = "Select * From FkeyData WHERE FKEY_NAME<>'' "
        If Not Seacher_Functionkey.Text = "" Then
            ' Each single quote in the search text is doubled so it stays inside the SQL string
            ' literal. For example, a'b becomes a''b, giving LIKE '%a''b%'. An empty box leaves
            ' only the base filter.
            FunSQL += " AND fkey_name like '%" & Replace(Seacher_Functionkey.Text, "'", "''") & "%' "
        End If
        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.ExecuteSQL(FunSQL, ds, "FKeyData")
        RemoteDB.Data_Close()

    End Sub
#End Region

#Region "Edit"
    Private Sub Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SelectRw As Integer
        ' DataS carries the selected row's values to SetFunctionkey: DataS(0) holds the index and
        ' DataS(1) holds the name.
        ReDim DataS(1)
        If DataGridView.Rows.Count = 0 Then
            MsgBox(ini("NoData") & "!", MsgBoxStyle.Exclamation)
        Else
            ' The current row, not a ticked checkbox, decides which record is edited.
            SelectRw = DataGridView.CurrentRow.Index
            DataS(0) = DataGridView.Rows(SelectRw).Cells("fkey_idx").Value.ToString
            DataS(1) = DataGridView.Rows(SelectRw).Cells("fkey_name").Value.ToString
            ' "Mod" switches SetFunctionkey into edit mode, using the values placed in DataS.
            Status = "Mod"
            My.Forms.SetFunctionkey.ShowDialog()
        End If
    End Sub
#End Region

#Region "Updata"
    Private Sub Updata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        My.Forms.Up_Functionkey.ShowDialog()
    End Sub
#End Region

#Region "Add圖片事件"
    ''' <summary>
    ''' Pressing shows the _click icon. Releasing or leaving the button restores _in, and moving
    ''' over it shows _out.
    ''' </summary>
    Public Sub Add_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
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
    Public Sub Add_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_out.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
#End Region

#Region "Del圖片事件"
    ''' <summary>
    ''' The same press, release, leave and hover icon scheme as Add is used here, applied to toolbar
    ''' index 1.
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
#End Region

#Region "Edit圖片事件"
    ''' <summary>
    ''' The same icon scheme is applied to toolbar index 2.
    ''' </summary>
    Public Sub Edit_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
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
#End Region

#Region "Updata圖片事件"
    ''' <summary>
    ''' The same icon scheme is applied to toolbar index 3.
    ''' </summary>
    Public Sub Updata_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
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
#End Region

#Region "GetAll圖片事件"
    ''' <summary>
    ''' The same icon scheme is applied to toolbar index 4.
    ''' </summary>
    Public Sub GetAll_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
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
#End Region

#End Region

End Class
