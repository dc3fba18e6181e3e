''' <summary>
''' Shows the rows of the Groupt table in a grid and lets the user add, delete, edit and filter
''' groups from a five-button toolbar. The constructor builds the toolbar, sets captions through
''' ini, loads the data with GetAllGroupData and then builds the grid columns from the loaded table,
''' so the load has to come first. The fields ds, BindingSource and myTable share one Groupt table:
''' GetAllGroupData and QueryData fill ds, BindingSource feeds it to the grid, and myTable supplies
''' the column list. Add and Edit set the shared Status (Edit also fills DataS) before opening
''' SetGroup, while Delete runs its SQL here and reloads afterwards.
''' </summary>
Public Class Group
    ''' <summary>
    ''' Holds the Groupt table; GetAllGroupData and QueryData both write into this one DataSet.
    ''' </summary>
    Dim ds As DataSet = New DataSet
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' Starts empty and is replaced by ds.Tables("Groupt") on each load; DataGridView_Type reads
    ''' its columns, so it has none until GetAllGroupData has run.
    ''' </summary>
    Dim myTable As DataTable = New DataTable

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        '***用控件修改***ToolStrip**
        ToolStripAdd()
        '语言替换****Start
        Me.Text = ini("Group")
        Label1.Text = ini("Group_Name")

        ' Items are found by position, so ToolStripAdd must run before these captions are set; the
        ' text is not drawn because each item shows only its image.
        ToolStrip.Items(0).Text = ini("Add")
        ToolStrip.Items(1).Text = ini("Del")
        ToolStrip.Items(2).Text = ini("Edit")
        ToolStrip.Items(3).Text = ini("Updata")
        ToolStrip.Items(4).Text = ini("GetAll")
        '语言替换****Start

        GetAllGroupData()
        ' Must follow GetAllGroupData: the grid columns are built from myTable, which is empty
        ' before the first load.
        DataGridView_Type()

    End Sub

    '***用控件修改***ToolStrip**
    Private Sub ToolStripAdd()
        ' The order of these names fixes each button's index, which ToolStripAddItem and the mouse
        ' handlers use to find it; the names also pick the icon files.
        Dim ToolStr(4) As String
        ToolStr(0) = "Add"
        ToolStr(1) = "Del"
        ToolStr(2) = "Edit"
        ToolStr(3) = "Updata"
        ToolStr(4) = "GetAll"

        ToolStripAddItem(ToolStr)

    End Sub

    '***用控件修改***ToolStrip****Start
    Private Sub ToolStripAddItem(ByVal ToolStr() As String)
        Dim i As Integer
        ' Items(i) assumes the strip was empty before, so the i-th name lands at index i. Icon
        ' paths are relative to the working directory, e.g. "Del" loads images/Icons/Del_in.gif.
        For i = 0 To UBound(ToolStr)
            ToolStrip.Items.Add(ToolStr(i))
            ToolStrip.Items(i).AutoSize = False
            ToolStrip.Items(i).Size = New Size(50, 40)
            ToolStrip.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            ToolStrip.Items(i).Image = Image.FromFile("images/Icons/" & ToolStr(i).ToString & "_in.gif")

            ToolStrip.Items(i).ImageScaling = ToolStripItemImageScaling.None
        Next
        ' Handlers are wired by index, matching the order in ToolStripAdd: 0 Add, 1 Del, 2 Edit, 3
        ' Updata, 4 GetAll.
        AddHandler ToolStrip.Items(0).Click, New System.EventHandler(AddressOf Adds_Click)
        AddHandler ToolStrip.Items(1).Click, New System.EventHandler(AddressOf Del_Click)
        AddHandler ToolStrip.Items(2).Click, New System.EventHandler(AddressOf Edit_Click)
        AddHandler ToolStrip.Items(3).Click, New System.EventHandler(AddressOf Updata_Click)
        AddHandler ToolStrip.Items(4).Click, New System.EventHandler(AddressOf GetAll_Click)

        ' The mouse events swap icons: moving shows the _out image, pressing the _click image, and
        ' releasing or leaving restores the _in image.
        AddHandler ToolStrip.Items(0).MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf Add_MouseDown)
        AddHandler ToolStrip.Items(1).MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf Del_MouseDown)
        AddHandler ToolStrip.Items(2).MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf Edit_MouseDown)
        AddHandler ToolStrip.Items(3).MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf Updata_MouseDown)
        AddHandler ToolStrip.Items(4).MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf GetAll_MouseDown)

        AddHandler ToolStrip.Items(0).MouseLeave, New System.EventHandler(AddressOf Add_MouseLeave)
        AddHandler ToolStrip.Items(1).MouseLeave, New System.EventHandler(AddressOf Del_MouseLeave)
        AddHandler ToolStrip.Items(2).MouseLeave, New System.EventHandler(AddressOf Edit_MouseLeave)
        AddHandler ToolStrip.Items(3).MouseLeave, New System.EventHandler(AddressOf Updata_MouseLeave)
        AddHandler ToolStrip.Items(4).MouseLeave, New System.EventHandler(AddressOf GetAll_MouseLeave)

        AddHandler ToolStrip.Items(0).MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf Add_MouseUp)
        AddHandler ToolStrip.Items(1).MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf Del_MouseUp)
        AddHandler ToolStrip.Items(2).MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf Edit_MouseUp)
        AddHandler ToolStrip.Items(3).MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf Updata_MouseUp)
        AddHandler ToolStrip.Items(4).MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf GetAll_MouseUp)

        AddHandler ToolStrip.Items(0).MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf Add_MouseMove)
        AddHandler ToolStrip.Items(1).MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf Del_MouseMove)
        AddHandler ToolStrip.Items(2).MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf Edit_MouseMove)
        AddHandler ToolStrip.Items(3).MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf Updata_MouseMove)
        AddHandler ToolStrip.Items(4).MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf GetAll_MouseMove)

        ' The Query button filters the grid by group name through QueryData.
        AddHandler Query.Click, New System.EventHandler(AddressOf QueryData)
    End Sub
    '***用控件修改***ToolStrip****Start

    Private Sub Adds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsConnOK() = False Then
            Data_Connect()
        End If
        Dim TERMINAL_ID As String

        ' A result of "0" is treated as no terminal on record, and adding a group is refused until
        ' one exists.
        TERMINAL_ID = GetOneDataSet("TERMINALINFO", "TERMINAL_ID")

        Data_Close()

        If TERMINAL_ID = "0" Then
            MsgBox(ini("None") + ini("TerInfo") + "!" + ini("Please") + ini("To") + ini("Terminal") + ini("Sets") + ini("TerInfo") + "!", MsgBoxStyle.Critical, Nothing)
            Exit Sub
        End If
        ' Status is set to "Add" before SetGroup opens modally; Edit_Click sets "Mod" on the same
        ' shared value. The grid is not reloaded here after the dialog closes.
        Status = "Add"
        SetGroup.ShowDialog()
    End Sub

    Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' i walks the grid rows, j counts groups sent for deletion, and n counts checked rows
        ' skipped because their Gid is 0 or 1.
        Dim i As Integer, j As Integer
        Dim s As String
        Dim MSG As Integer

        Dim n As Integer


        Dim Reault As Boolean = False
        Dim hash As New Hashtable
        i = 0
        j = 0
        n = 0

        MSG = MsgBox(ini("AYSTDD"), MsgBoxStyle.OkCancel, Nothing)
        ' Cancel skips everything, including the refresh.
        If MSG = MsgBoxResult.Ok Then

            While i < DataGridView.Rows.Count
                ' Cells(0) is the checkbox column that DataGridView_Type inserts at index 0; only
                ' checked rows are considered.
                If DataGridView.Rows(i).Cells(0).Value Then
                    ' Groups with Gid 0 and 1 are never deleted; checking them only raises n.
                    If DataGridView.Rows(i).Cells("Gid").Value <> 0 AndAlso DataGridView.Rows(i).Cells("Gid").Value <> 1 Then

                        ' The key is the grid column's stored name, found case-insensitively from
                        ' "GID". hash holds just this one Gid because it is cleared at the end of
                        ' each pass, and Hashtable.Add throws on a repeated key.
                        hash.Add(DataGridView.Columns("GID").Name.ToString(), DataGridView.Rows(i).Cells("Gid").Value)

                        If IsConnOK() = False Then
                            Data_Connect()
                        End If

                        ' Reault stays True only while every group so far has been deleted, and
                        ' decides the message after the loop.
                        Reault = Data("Del", "Groupt", hash, Nothing) And (j = 0 OrElse Reault)

                        ' Floors of the group are deleted next; here the Gid is quoted as text,
                        ' while the Group_1 delete below uses it as a number.
                        s = "Delete from FLOOR where Gid = '" & DataGridView.Rows(i).Cells("Gid").Value.ToString & "'"
                        Decide_Data(s)

                        ' COUNTER (n, 1) sets the FLOORID autonumber to seed n with step 1. The
                        ' seed follows the highest FLOORID left, so other groups' floors keep
                        ' their ids. It runs once for every deleted group.
                        Decide_Data("ALTER TABLE FLOOR ALTER COLUMN FLOORID COUNTER (" & CInt(GetOneDataSet("FLOOR", "MAX(FLOORID)")) + 1 & ", 1)")

                        ' Rows of Group_1 for the same Gid go last. All statements in this pass
                        ' run whether or not the Data call above succeeded.
                        s = "Delete from Group_1 where Gid = " & DataGridView.Rows(i).Cells("Gid").Value
                        Decide_Data(s)
                        j = j + 1
                        hash.Clear()

                    Else
                        n = n + 1
                    End If
                End If
                i = i + 1
            End While
            Data_Close()

            ' Reault True means every attempted delete succeeded, even if protected rows were also
            ' checked. Otherwise j = 0 splits into only protected rows checked (n > 0) or nothing
            ' checked. Example: checked Gids 5 and 7 with the second delete failing give j = 2 and
            ' Reault False, so the failure message appears.
            If Reault = True Then
                MsgBox(ini("LogDeleted") + "!", MsgBoxStyle.OkOnly, Nothing)
            Else
                If j = 0 Then
                    If n > 0 Then
                        MsgBox(ini("CDCNTD") + "!", MsgBoxStyle.Critical, Nothing)
                    Else
                        MsgBox(ini("NDIS") + "!", MsgBoxStyle.Exclamation, Nothing)
                    End If
                Else
                    MsgBox(ini("LogDeleteFail") + "!", MsgBoxStyle.Critical, Nothing)
                End If

            End If

            ' Reloads after every confirmed run, so rows already deleted disappear even when a
            ' later one failed.
            GetAllGroupData()
        End If


    End Sub
    Private Sub Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SelectEdit As Integer, Terminal_ID As Integer
        ' DataS gets five slots, 0 to 4, filled below before SetGroup opens.
        ReDim DataS(4)
        ' CurrentRow is read next, so an empty grid has to be caught first.
        If DataGridView.Rows.Count = 0 Then
            MsgBox(ini("NoData") + "!", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If
        SelectEdit = DataGridView.CurrentRow.Index
        ' Remove(3, 4) drops the four characters at positions 3 to 6 and keeps the rest, so the
        ' cell needs at least seven characters. Example: "0051234" becomes "005", then 5, and the
        ' lookup below compares TERMINAL_ID with '5', so leading zeros are lost.
        Terminal_ID = Convert.ToInt32(DataGridView.Rows(SelectEdit).Cells("TERMINAL_ID").Value.ToString.Remove(3, 4))

        If IsConnOK() = False Then
            Data_Connect()
        End If
        ' A "0" result means the terminal is gone and editing stops; the connection is closed on
        ' both paths.
        If GetOneDataSet("TERMINALINFO", "TERMINAL_IP", "TERMINAL_ID = '" & Terminal_ID.ToString & "'") = "0" Then
            MsgBox(ini("TerIsDel") + Environment.NewLine + ini("AddAgain"), MsgBoxStyle.OkOnly, Nothing)
            Data_Close()
            Exit Sub
        End If
        Data_Close()

        ' As in Del_Click, Gid 0 and 1 cannot be edited.
        If DataGridView.Rows(SelectEdit).Cells("Gid").Value <> 0 AndAlso DataGridView.Rows(SelectEdit).Cells("Gid").Value <> 1 Then

            DataS(0) = DataGridView.Rows(SelectEdit).Cells("Gid").Value
            DataS(1) = DataGridView.Rows(SelectEdit).Cells("Group_name").Value.ToString
            DataS(2) = DataGridView.Rows(SelectEdit).Cells("Timezone").Value.ToString
            DataS(3) = DataGridView.Rows(SelectEdit).Cells("Door").Value.ToString
            ' Slot 4 gets the full cell text, not the shortened id used for the lookup above.
            DataS(4) = DataGridView.Rows(SelectEdit).Cells("TERMINAL_ID").Value.ToString

            Status = "Mod"
            SetGroup.ShowDialog()
        Else
            MsgBox(ini("TDINM") + "!", MsgBoxStyle.Critical, Nothing)
            Exit Sub
        End If


    End Sub
    Private Sub Updata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens Up_Group modally; nothing on this form is reloaded afterwards.
        Up_Group.ShowDialog()
    End Sub
    Private Sub GetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetAllGroupData()
    End Sub


    ''' <summary>
    ''' Fills ds from Groupt through GetDataSet, closes the connection, then points BindingSource
    ''' and myTable at the resulting table, and the grid follows through BindingSource.
    ''' </summary>
    Sub GetAllGroupData()
        If IsConnOK() = False Then
            Data_Connect()
        End If

        GetDataSet("Groupt", ds)
        Data_Close()
        BindingSource.DataSource = ds.Tables("Groupt")
        myTable = ds.Tables("Groupt")
    End Sub

    ''' <summary>
    ''' Builds the grid once: a read-only text column for each column of myTable, with headers from
    ''' the language rows of [Table], plus an editable checkbox column in front. It needs myTable
    ''' loaded and is called only from the constructor, so later loads do not rebuild columns.
    ''' </summary>
    Private Sub DataGridView_Type()

        '创建DataGridView构建方法
        Dim DataGridCol As DataGridViewTextBoxColumn
        Dim ds1 As DataSet = New DataSet

        '设置DataGridView基本属性
        DataGridView.AutoGenerateColumns = False
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowHeadersVisible = False
        DataGridView.DataSource = BindingSource

        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText

        '获取语言信息
        If IsConnOK() = False Then
            Data_Connect()
        End If

        ' Reads the caption rows for the Group screen; each row maps a field name in Fiel to its
        ' text in the column named by Language.
        ExecuteSQL("Select * from [Table] where [Table] = 'Group'", ds1, "Table")
        Data_Close()

        ' table is cleared first so only the captions read for this screen remain.
        table.Clear()
        Using dr As DataTableReader = ds1.CreateDataReader
            While dr.Read()
                table.Add(dr("Fiel").ToString, dr(Language).ToString)
            End While
        End Using

        For i As Integer = 0 To myTable.Columns.Count - 1
            DataGridCol = New DataGridViewTextBoxColumn
            DataGridCol.DataPropertyName = myTable.Columns(i).ToString
            ' The header is looked up by the data column's name, so each column of Groupt is
            ' expected to have a Fiel entry of the same name.
            DataGridCol.HeaderText = table.Item(myTable.Columns(i).ToString)
            DataGridCol.Name = myTable.Columns(i).ToString
            DataGridView.Columns.Add(DataGridCol)
            DataGridCol.Dispose()
        Next
        ' Inserted after the loop, the checkbox shifts every data column one place right; it has
        ' no DataPropertyName, so its ticks are not stored in Groupt.
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn)

        With DataGridView.Columns(0)
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With

        Dim column As DataGridViewColumn
        For Each column In DataGridView.Columns

            ' All but the checkbox column are read-only, so ticking rows for Del_Click is the only
            ' edit the grid allows.
            If column.Index <> 0 Then
                column.ReadOnly = True
            End If

        Next


    End Sub

    '************判断
    Private Sub QueryData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim PANEL_counts As Integer = 0
        Dim Sql As String

        ' An empty name box leaves the query without a WHERE clause and returns every group.
        ' Otherwise single quotes are doubled, e.g. ab'c becomes ab''c, and the text is matched
        ' anywhere in Group_name.
        Sql = "Select * From Groupt "
        If Group_name.Text <> "" Then
            Sql = Sql + "where Group_name like '%" & Group_name.Text.Replace("'", "''") & "%'"
        End If

        If IsConnOK() = False Then
            Data_Connect()
        End If

        ' The result goes into the same ds table "Groupt" that BindingSource shows.
        ExecuteSQL(Sql, ds, "Groupt")
        Data_Close()

    End Sub

    '***用控件修改***ToolStrip**

#Region "鼠标事件"
    ''' <summary>
    ''' Pressed look: the _click icon. Each of these handlers reloads its image from disk, and
    ''' MouseMove fires on every pointer movement over the button.
    ''' </summary>
    Sub Add_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_click.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' Releasing and leaving restore the resting _in icon that ToolStripAddItem loaded first.
    ''' </summary>
    Sub Add_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Add_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' Hover look: the _out icon, replaced again on the next press or leave.
    ''' </summary>
    Sub Add_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_out.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub


    ''' <summary>
    ''' The same three icon states for the Del button at index 1.
    ''' </summary>
    Sub Del_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_click.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Del_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Del_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Del_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_out.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub


    ''' <summary>
    ''' The same three icon states for the Edit button at index 2.
    ''' </summary>
    Sub Edit_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_click.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Edit_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Edit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Edit_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_out.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub


    ''' <summary>
    ''' The same three icon states for the Updata button at index 3.
    ''' </summary>
    Sub Updata_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_click.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Updata_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Updata_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Updata_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_out.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub


    ''' <summary>
    ''' The same three icon states for the GetAll button at index 4; these file names start with a
    ''' capital G, as in ToolStripAdd.
    ''' </summary>
    Sub GetAll_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_click.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub GetAll_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub GetAll_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' Hover image for GetAll; like the other MouseMove handlers it runs repeatedly while the
    ''' pointer moves over the button.
    ''' </summary>
    Sub GetAll_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_out.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
#End Region

End Class
