''' <summary>
''' Form that lists holiday records in a grid and lets the user add, delete, edit, upload and reload
''' them from a five-button toolbar. The constructor first builds the toolbar and applies captions
''' looked up in Parameter.ini. It then loads the Holiday table into ds, and only after that builds
''' grid columns from that table's schema, so GetAllHolidayData must run before DataGridView_Type.
''' The grid is bound through BindingSource to the dataset's Holiday table, and a checkbox column
''' inserted at index 0 marks rows for deletion. Add and edit open SetHoliday after setting
''' Parameter.Status, edit also passes the selected row through Parameter.DataS, and each toolbar
''' button swaps its icon file on mouse events.
''' </summary>
Public Class Holiday
    ''' <summary>
    ''' ds holds the Holiday table filled by GetAllHolidayData and QueryData. BindingSource and
    ''' myTable both point at that table, and myTable's columns decide which grid columns
    ''' DataGridView_Type creates.
    ''' </summary>
    Dim ds As New DataSet, BindingSource As New BindingSource, myTable As New DataTable
    Sub New()
        InitializeComponent()
        ' Must come before the caption lines below, which address the five items by index and
        ' would fail on an empty ToolStrip.
        ToolStripAdd()
        Me.Text = Parameter.ini.Item("Holiday")
        Label1.Text = Parameter.ini.Item("Holiday_Name")
        ToolStrip.Items(0).Text = Parameter.ini.Item("Add")
        ToolStrip.Items(1).Text = Parameter.ini.Item("Del")
        ToolStrip.Items(2).Text = Parameter.ini.Item("Edit")
        ToolStrip.Items(3).Text = Parameter.ini.Item("Updata")
        ToolStrip.Items(4).Text = Parameter.ini.Item("GetAll")
        ' Data is loaded first because DataGridView_Type reads myTable's columns. The initial
        ' myTable has no columns, so reversing these two calls would leave the grid with only the
        ' checkbox column.
        GetAllHolidayData()
        DataGridView_Type()
    End Sub

#Region "ToolStrip事件"
    Private Sub ToolStripAdd()
        ' The order here fixes each button's index: 0 Add, 1 Del, 2 Edit, 3 Updata, 4 GetAll. The
        ' constructor's caption lines and every handler below rely on it.
        Dim Toolstr(4) As String
        Toolstr(0) = "Add"
        Toolstr(1) = "Del"
        Toolstr(2) = "Edit"
        Toolstr(3) = "Updata"
        Toolstr(4) = "GetAll"
        ToolStripAddItem(Toolstr)
    End Sub
    Private Sub ToolStripAddItem(ByVal ToolStr() As String)
        Dim k As Integer
        ' Items are addressed by k, so this assumes the ToolStrip starts empty. Each name also
        ' picks its idle icon; for example, "Del" loads images/Icons/Del_in.gif.
        For k = 0 To UBound(ToolStr)
            ToolStrip.Items.Add(ToolStr(k))
            ToolStrip.Items(k).AutoSize = False
            ToolStrip.Items(k).Size = New Size(50, 40)
            ' With image-only display, the Text captions set in the constructor are not drawn on
            ' the buttons.
            ToolStrip.Items(k).DisplayStyle = ToolStripItemDisplayStyle.Image
            ToolStrip.Items(k).Image = Image.FromFile("images/Icons/" + ToolStr(k).ToString + "_in.gif")
            ToolStrip.Items(k).ImageScaling = ToolStripItemImageScaling.None
        Next

        ' Handlers are wired by fixed index, so they must match the order of Toolstr in
        ' ToolStripAdd.
        AddHandler (ToolStrip.Items(0).Click), AddressOf Adds_Click
        AddHandler (ToolStrip.Items(1).Click), AddressOf Del_Click
        AddHandler (ToolStrip.Items(2).Click), AddressOf Edit_Click
        AddHandler (ToolStrip.Items(3).Click), AddressOf Updata_Click
        AddHandler (ToolStrip.Items(4).Click), AddressOf GetAll_Click


        AddHandler (ToolStrip.Items(0).MouseDown), AddressOf Add_MouseDown
        AddHandler (ToolStrip.Items(1).MouseDown), AddressOf Del_MouseDown
        AddHandler (ToolStrip.Items(2).MouseDown), AddressOf Edit_MouseDown
        AddHandler (ToolStrip.Items(3).MouseDown), AddressOf Updata_MouseDown
        AddHandler (ToolStrip.Items(4).MouseDown), AddressOf GetAll_MouseDown


        AddHandler (ToolStrip.Items(0).MouseLeave), AddressOf Add_MouseLeave
        AddHandler (ToolStrip.Items(1).MouseLeave), AddressOf Del_MouseLeave
        AddHandler (ToolStrip.Items(2).MouseLeave), AddressOf Edit_MouseLeave
        AddHandler (ToolStrip.Items(3).MouseLeave), AddressOf Updata_MouseLeave
        AddHandler (ToolStrip.Items(4).MouseLeave), AddressOf GetAll_MouseLeave


        AddHandler (ToolStrip.Items(0).MouseUp), AddressOf Add_MouseUp
        AddHandler (ToolStrip.Items(1).MouseUp), AddressOf Del_MouseUp
        AddHandler (ToolStrip.Items(2).MouseUp), AddressOf Edit_MouseUp
        AddHandler (ToolStrip.Items(3).MouseUp), AddressOf Updata_MouseUp
        AddHandler (ToolStrip.Items(4).MouseUp), AddressOf GetAll_MouseUp


        AddHandler (ToolStrip.Items(0).MouseMove), AddressOf Add_MouseMove
        AddHandler (ToolStrip.Items(1).MouseMove), AddressOf Del_MouseMove
        AddHandler (ToolStrip.Items(2).MouseMove), AddressOf Edit_MouseMove
        AddHandler (ToolStrip.Items(3).MouseMove), AddressOf Updata_MouseMove
        AddHandler (ToolStrip.Items(4).MouseMove), AddressOf GetAll_MouseMove


        ' The search button runs QueryData, separately from the toolbar handlers.
        AddHandler (Query.Click), AddressOf QueryData

    End Sub
    ''' <summary>
    ''' Parameter.Status is set to "Add" before the modal SetHoliday dialog opens, distinguishing it
    ''' from the "Mod" set by Edit_Click.
    ''' </summary>
    Private Sub Adds_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Parameter.Status = "Add"
        SetHoliday.ShowDialog()
    End Sub


    ''' <summary>
    ''' After an OK/Cancel confirmation, deletes every row whose checkbox in column 0 is ticked. It
    ''' makes one Data("Del") call per row and then reloads the table.
    ''' </summary>
    Private Sub Del_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MsgResult As Integer
        Dim i As Integer = 0, Sucessfully As Integer = 0
        Dim Status As Boolean = False
        Dim HolidayDatas As New Hashtable

        MsgResult = MsgBox(Parameter.ini.Item("AYSTDD"), MsgBoxStyle.OkCancel)
        If MsgResult = MsgBoxResult.Ok Then
            While i < DataGridView.Rows.Count
                ' Column 0 is the checkbox column inserted by DataGridView_Type. A box never
                ' touched holds Nothing, which VB converts to False, so that row is skipped.
                If DataGridView.Rows(i).Cells(0).Value Then
                    ' The key is the grid column's Name and the value is that row's id. The
                    ' Hashtable is cleared after each call, so every Data call carries exactly one
                    ' id.
                    HolidayDatas.Add(DataGridView.Columns("HOLIDAY_ID").Name.ToString, DataGridView.Rows(i).Cells("holiday_id").Value)
                    If IsConnOK() = False Then Data_Connect()
                    ' And, not AndAlso, so Data always runs. On the first checked row Sucessfully
                    ' is 0, so Status takes Data's result alone; after that, it is combined with
                    ' the earlier result. Results True, False, True give Status True, False,
                    ' False.
                    Status = Data("Del", "Holiday", HolidayDatas, Nothing) And (Sucessfully = 0 OrElse Status)
                    Sucessfully += 1
                    HolidayDatas.Clear()
                End If
                i += 1
            End While
            ' The connection is opened inside the loop only when a checked row is found, and it is
            ' closed once after the loop.
            Data_Close()
            ' Status is true only when every Data call succeeded. Sucessfully counts checked rows sent, not
            ' confirmed deletions, and zero means nothing was checked.
            If Status Then
                MsgBox(Parameter.ini.Item("LogDeleted") & "!")
            Else
                If Sucessfully = 0 Then
                    MsgBox(Parameter.ini.Item("NDIS") & "!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox(Parameter.ini.Item("LogDeleteFail") & "!", MsgBoxStyle.Critical)
                End If
            End If
            ' The table is reloaded whatever the outcome, so the grid reflects the data after the
            ' delete attempts.
            GetAllHolidayData()
        End If
    End Sub

    ''' <summary>
    ''' Passes the current row to SetHoliday through Parameter.DataS in the order id, month, day,
    ''' name, and sets Parameter.Status to "Mod".
    ''' </summary>
    Private Sub Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim RecordIndex As Integer
        ' ReDim without Preserve gives four empty slots and discards whatever an earlier edit left
        ' there. This happens even when the grid has no rows.
        ReDim Parameter.DataS(3)
        If DataGridView.Rows.Count = 0 Then
            MsgBox(Parameter.ini.Item("NoData") & "!", MsgBoxStyle.Exclamation)
        Else
            RecordIndex = DataGridView.CurrentRow.Index
            ' A row whose id is 0 is refused with an error message instead of being opened.
            If DataGridView.Rows(RecordIndex).Cells("holiday_id").Value <> 0 Then
                Parameter.DataS(0) = DataGridView.Rows(RecordIndex).Cells("holiday_id").Value
                Parameter.DataS(1) = DataGridView.Rows(RecordIndex).Cells("holiday_mon").Value.ToString
                Parameter.DataS(2) = DataGridView.Rows(RecordIndex).Cells("holiday_day").Value.ToString
                Parameter.DataS(3) = DataGridView.Rows(RecordIndex).Cells("holiday_name").Value.ToString
                Parameter.Status = "Mod"
                SetHoliday.ShowDialog()
            Else
                MsgBox(Parameter.ini.Item("TDINM") & "!", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the Up_Holiday dialog modally; this form does not reload its data afterwards.
    ''' </summary>
    Private Sub Updata_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Up_Holiday.ShowDialog()
    End Sub
    Private Sub GetAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Call GetAllHolidayData()
    End Sub
#End Region

#Region "开始查询所有持卡者资料"
    ''' <summary>
    ''' Opens the connection only if IsConnOK reports it down, fills ds via GetDataSet and closes
    ''' it. It then points BindingSource and myTable at the Holiday table, so the grid refreshes
    ''' through its binding.
    ''' </summary>
    Public Sub GetAllHolidayData()
        If IsConnOK() = False Then Data_Connect()
        GetDataSet("Holiday", ds)
        Data_Close()
        BindingSource.DataSource = ds.Tables("Holiday")
        myTable = ds.Tables("Holiday")
    End Sub
    ''' <summary>
    ''' Builds the grid's columns by hand from myTable's schema, with headers translated through the
    ''' [Table] caption rows, and adds a leading checkbox column for selecting rows.
    ''' </summary>
    Private Sub DataGridView_Type()
        ' Columns are created below, so automatic generation is off to avoid a second set.
        DataGridView.AutoGenerateColumns = False
        ' No blank new-row line, so Rows.Count in Del_Click and Edit_Click counts only data rows.
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowHeadersVisible = False
        DataGridView.DataSource = BindingSource
        Dim DBCol As DataGridViewTextBoxColumn,
        col As DataGridViewColumn,
        str As New DataSet

        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText

        If IsConnOK() = False Then Data_Connect()
        ' Each [Table] row for Holiday maps a field name, in column Fiel, to a caption in the
        ' column named by Parameter.Language.
        ExecuteSQL("Select * from [Table] where [Table] = 'Holiday'", str, "Table")
        Data_Close()
        ' Cleared first so entries from an earlier load do not remain.
        Parameter.table.Clear()
        Using dr As DataTableReader = str.CreateDataReader
            Do While dr.Read
                Parameter.table.Add(dr("Fiel").ToString, dr(Parameter.Language).ToString)
            Loop
        End Using
        Dim colIndex As Integer
        For colIndex = 0 To myTable.Columns.Count - 1

            DBCol = New DataGridViewTextBoxColumn

            ' DataPropertyName binds the column to the table field. Name lets code look cells up
            ' by field, as Del_Click and Edit_Click do with holiday_id.
            DBCol.DataPropertyName = myTable.Columns.Item(colIndex).ToString
            DBCol.HeaderText = Parameter.table.Item(myTable.Columns.Item(colIndex).ToString)
            DBCol.Name = myTable.Columns.Item(colIndex).ToString
            DataGridView.Columns.Add(DBCol)

            DBCol.Dispose()

        Next
        ' Inserted after the data columns, so it lands at index 0 and shifts them right; Del_Click
        ' reads Cells(0) as this checkbox.
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn)
        With DataGridView.Columns.Item(0)
            .HeaderText = "SET"
            ' Frozen keeps the checkbox visible while the other columns scroll horizontally.
            .Frozen = True
            .DividerWidth = 1
        End With
        ' Only the checkbox column stays editable; every data column is read-only.
        For Each col In DataGridView.Columns
            If col.Index <> 0 Then
                col.ReadOnly = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reloads the Holiday table filtered by a substring of holiday_name, or unfiltered when the
    ''' search box is empty.
    ''' </summary>
    Private Sub QueryData(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim sql As String = "Select * From Holiday "
        If Search_Holiday.Text <> "" Then
            ' Single quotes are doubled so the text stays one SQL literal; for example, New Year's
            ' becomes '%New Year''s%'.
            sql = sql + "where holiday_name like '%" + Search_Holiday.Text.Replace("'", "''") + "%' "
        End If

        If IsConnOK() = False Then Data_Connect()
        ' Results go into the same ds table that the grid is bound to through BindingSource.
        ExecuteSQL(sql, ds, "Holiday")
        Data_Close()
    End Sub

    
#End Region

#Region "按鈕事件"
#Region "Add"
    ''' <summary>
    ''' Icon states for button 0 are _click while pressed and _out while the pointer moves over it.
    ''' It returns to _in on release or leave.
    ''' </summary>
    Public Sub Add_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Each event loads the GIF from disk again, so Image.FromFile throws if the file is
        ' missing from the path relative to the working directory.
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_click.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_out.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
#End Region

#Region "Del"
    ''' <summary>
    ''' Same icon pattern as Add, for button 1 with the del file prefix.
    ''' </summary>
    Public Sub Del_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_click.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_out.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
#End Region

#Region "Edit"
    ''' <summary>
    ''' Same icon pattern, for button 2 with the edit file prefix.
    ''' </summary>
    Public Sub Edit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_click.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_out.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
#End Region

#Region "Updata"
    ''' <summary>
    ''' Same icon pattern, for button 3 with the updata file prefix.
    ''' </summary>
    Public Sub Updata_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_click.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Updata_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Updata_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Updata_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_out.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
#End Region

    ''' <summary>
    ''' Same icon pattern, for button 4 with the GetAll file prefix.
    ''' </summary>
    Public Sub GetAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_click.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_out.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
#End Region

End Class
