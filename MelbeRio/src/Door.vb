''' <summary>
''' Shows door records in a grid with a four-button tool strip for adding, deleting, editing and
''' reloading them, plus a filter panel that builds a query. The constructor first loads the Door
''' table into the shared ds and myTable, then builds one grid column per table column with headers
''' looked up from the [Table] rows, so loading must come before grid setup. Add and Edit hand off
''' to the SetDoor dialog through the Status flag, and Edit also through the DataS array; Delete
''' issues one statement per ticked row and then reloads. Each tool strip icon swaps between _in,
''' _out and _click images as the mouse hovers, presses, releases and leaves.
''' </summary>
Public Class Door
    ''' <summary>
    ''' Shared by GetAllDoorData and QueryData; DataGridView_Type declares its own local ds and does
    ''' not use this one.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' The grid's data source; GetAllDoorData repoints it at the freshly loaded Door table on every
    ''' reload.
    ''' </summary>
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' Starts as an empty table with no columns; DataGridView_Type builds the grid columns from its
    ''' column list, so GetAllDoorData must fill it first.
    ''' </summary>
    Dim myTable As New DataTable

    Sub New()
        InitializeComponent()
        ' Must run before the lines below, which index ToolStrip.Items(0) to (3) that only exist
        ' after this call.
        ToolStripAdd() '工作列
        Me.Text = ini("Door")
        Label2.Text = ini("Door_Name")
        Label3.Text = ini("Door_Number")


        ' The items were created with the English keys as text so the icon file names could be
        ' built from them; here only the text is swapped for the looked-up label, and the icons
        ' already loaded stay.
        ToolStrip.Items(0).Text = ini("Add")
        ToolStrip.Items(1).Text = ini("Del")
        ToolStrip.Items(2).Text = ini("Edit")
        ToolStrip.Items(3).Text = ini("GetAll")


        ' Order matters: DataGridView_Type reads myTable's columns, which stay empty until this
        ' load has run.
        GetAllDoorData()
        DataGridView_Type()
    End Sub

    Private Sub ToolStripAdd()
        ' The order of these names fixes the item indices 0 to 3 that ToolStripAddItem and every
        ' mouse handler below rely on.
        Dim str() As String = {"Add", "Del", "Edit", "GetAll"}
        ToolStripAddItem(str)
    End Sub

    Private Sub ToolStripAddItem(ByVal ToolStr() As String)

        ' For "Del" the icon path becomes "images/Icons/Del_in.gif", resolved against the current
        ' working directory; Image.FromFile throws if the file is missing.
        For i = 0 To UBound(ToolStr)
            ToolStrip.Items.Add(ToolStr(i)) 'Add Item Text
            ToolStrip.Items(i).AutoSize = False
            ToolStrip.Items(i).Size = New Size(50, 40)
            ToolStrip.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            ToolStrip.Items(i).Image = Image.FromFile("images/Icons/" + ToolStr(i).ToString + "_in.gif")  'Add Item Icon
            ToolStrip.Items(i).ImageScaling = ToolStripItemImageScaling.None
        Next

        ' Handlers are bound by position, not by name, so reordering the names in ToolStripAdd
        ' would wire the wrong actions.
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

        ' Query is not a tool strip item, but its Click handler is attached here, once per call of
        ' this method.
        AddHandler Query.Click, AddressOf QueryData
    End Sub

    Private Sub Adds_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Status is set before ShowDialog, which blocks until the dialog closes, so SetDoor can
        ' read the mode while it is open.
        Status = "Add"
        SetDoor.ShowDialog()
    End Sub

    ''' <summary>
    ''' Deletes every row whose tick box in column 0 is set. CheckNumber
    ''' counts the ticked rows, so zero means nothing was selected.
    ''' </summary>
    Private Sub Del_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' readouts is overwritten by each delete, so the final message reflects only the last
        ' ticked row's result.
        Dim i% = 0, CheckNumber% = 0, Readout% = 0, UID$
        Dim readouts As Boolean = False
        Readout = MsgBox(ini("AYSTDD"), MsgBoxStyle.OkCancel)
        If Readout = MsgBoxResult.Ok Then

            ' Walks every grid row and sends a separate delete for each ticked one, keyed by that
            ' row's Uid cell.
            While i < DataGridView.Rows.Count
                If CBool(DataGridView.Rows(i).Cells(0).Value) = True Then
                    UID = "Delete from door where Uid = " & DataGridView.Rows(i).Cells("Uid").Value
                    ' The connection is opened lazily inside the loop and closed once after it.
                    If Not IsConnOK() Then Data_Connect()
                    readouts = Decide_Data(UID)
                    CheckNumber = CheckNumber + 1
                End If
                i = i + 1
            End While
            Data_Close()

            If readouts = True Then
                MsgBox(ini("LogDeleted") & "!")
            Else
                ' readouts is False both when nothing was ticked and when the last delete failed;
                ' the tick count tells the two apart.
                If CheckNumber = 0 Then
                    MsgBox(ini("NDIS") & "!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox(ini("LogDeleteFail") & "!", MsgBoxStyle.Critical)
                End If

            End If
            ' Reloading rebinds the grid to a fresh Door table, so deleted rows disappear and tick
            ' boxes reset.
            GetAllDoorData()
        End If
    End Sub

    Private Sub Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nineteen slots, 0 to 18, filled in a fixed column order that SetDoor reads when Status
        ' is "Mod".
        ReDim DataS(18)

        If DataGridView.Rows.Count = 0 Then
            MsgBox(ini("NoData") & "!")
            Exit Sub
        Else
            Dim x As Integer
            ' Edit uses the highlighted row, not the tick boxes that Delete uses; a DBNull cell
            ' becomes an empty string through ToString.
            x = DataGridView.CurrentRow.Index
            DataS(0) = DataGridView.Rows(x).Cells("Door_id").Value.ToString
            DataS(1) = DataGridView.Rows(x).Cells("Lock_Time").Value.ToString
            DataS(2) = DataGridView.Rows(x).Cells("Open_Time").Value.ToString
            DataS(3) = DataGridView.Rows(x).Cells("Card_PW").Value.ToString
            DataS(4) = DataGridView.Rows(x).Cells("NoLock").Value.ToString
            DataS(5) = DataGridView.Rows(x).Cells("Open_Button").Value.ToString
            DataS(6) = DataGridView.Rows(x).Cells("FP_PW").Value.ToString
            DataS(7) = DataGridView.Rows(x).Cells("Anti_Pass_in").Value.ToString
            DataS(8) = DataGridView.Rows(x).Cells("Anti_Pass_out").Value.ToString
            DataS(9) = DataGridView.Rows(x).Cells("Relay_Trigger").Value.ToString
            DataS(10) = DataGridView.Rows(x).Cells("Door_Type").Value.ToString
            DataS(11) = DataGridView.Rows(x).Cells("In_Reader_Type").Value.ToString
            DataS(12) = DataGridView.Rows(x).Cells("Out_Reader_Type").Value.ToString
            DataS(13) = DataGridView.Rows(x).Cells("Double_Badge").Value.ToString
            DataS(14) = DataGridView.Rows(x).Cells("Double_Applied").Value.ToString
            DataS(15) = DataGridView.Rows(x).Cells("Access_Log").Value.ToString
            DataS(16) = DataGridView.Rows(x).Cells("Tid").Value.ToString
            DataS(17) = DataGridView.Rows(x).Cells("Door_name").Value.ToString
            DataS(18) = DataGridView.Rows(x).Cells("Uid").Value.ToString
            Status = "Mod"
            SetDoor.ShowDialog()
        End If

    End Sub

    Private Sub GetAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        GetAllDoorData()
    End Sub

    Sub GetAllDoorData()
        If Not IsConnOK() Then Data_Connect()
        GetDataSet("Door", ds)
        Data_Close()
        ' The BindingSource is repointed rather than the grid itself, so the grid's DataSource set
        ' in DataGridView_Type keeps working.
        BindingSource.DataSource = ds.Tables("Door")
        myTable = ds.Tables("Door")

    End Sub

    Private Sub DataGridView_Type()
        ' With auto-generation off, only the columns added below appear, each tied to a field by
        ' DataPropertyName.
        DataGridView.AutoGenerateColumns = False '不自動產生資料行
        DataGridView.AllowUserToAddRows = False '取消行尾空白行
        DataGridView.RowHeadersVisible = False '去除第一行列首欄位

        DataGridView.DataSource = BindingSource

        Dim ds As New DataSet
        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText '設定交替行背景色
        If Not IsConnOK() Then Data_Connect()
        ExecuteSQL("Select * from [Table] where [Table] = 'Door'", ds, "Table")
        Data_Close()
        table.Clear()
        Using reader As DataTableReader = ds.CreateDataReader
            While reader.Read
                ' Fills table as a lookup from field name (column "Fiel") to header text in the
                ' column named by Language.
                table.Add(reader("Fiel").ToString, reader(Language).ToString)
            End While
        End Using

        Dim j As Integer
        ' For a table with fields Uid, Door_id and Tid this adds three text columns, Uid at index
        ' 0 before the check box column is inserted.
        For j = 0 To myTable.Columns.Count - 1

            Dim column2 = New DataGridViewTextBoxColumn

            column2.DataPropertyName = myTable.Columns(j).ToString

            column2.HeaderText = table(myTable.Columns(j).ToString)

            column2.Name = myTable.Columns(j).ToString
            DataGridView.Columns.Add(column2)
            column2.Dispose()
        Next
        Data_Close()
        ' Inserting at 0 shifts every data column right by one, which is why Del_Click reads tick
        ' boxes from Cells(0).
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn)

        With DataGridView.Columns(0) 'Checkbox
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With

        For Each column_ As DataGridViewColumn In DataGridView.Columns

            If column_.Index <> 0 Then '排除第0欄
                column_.ReadOnly = True '設定只能讀取，不能修改
            End If
            ' Index 1 is now the first data column of myTable, which is hidden; all data columns
            ' are read-only and only the check box can be edited.
            If column_.Index = 1 Then
                column_.Visible = False
            End If
        Next
    End Sub

    Private Sub QueryData(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim CheckedCount As Integer = 0, SQL$
        SQL = "Select * from door "

        For i = 0 To Base_TerminalID.Items.Count - 1
            If (Base_TerminalID.GetItemChecked(i)) Then
                CheckedCount = CheckedCount + 1
            End If
        Next
        ' "where" is added only when at least one filter is set: a ticked terminal, a non-empty
        ' name, or a door number other than index 0.
        If (CheckedCount <= 0 AndAlso Door_name.Text = "" AndAlso Me.Door_Number.SelectedIndex = 0) Then

        Else
            SQL = SQL & "where "

        End If
        If (CheckedCount > 0) Then
            SQL = SQL & " ("
        End If
        For i = 0 To Base_TerminalID.Items.Count - 1
            If (Base_TerminalID.GetItemChecked(i)) Then

                ' Selecting each ticked item in turn is how its SelectedValue is read; it also
                ' changes the list's selection.
                Base_TerminalID.SelectedIndex = i
                SQL = SQL & " Tid = '" & Base_TerminalID.SelectedValue.ToString.Replace("'", "''") & "' or"

            End If
        Next
        If (CheckedCount > 0) Then
            ' With terminals T1 and T2 ticked the text before this step is "Select * from door
            ' where  ( Tid = 'T1' or Tid = 'T2' or", which ends with the trailing "or" left by the
            ' last item.
            SQL = StripStr(SQL, "Right", 2) & " ) "
        End If

        If (Door_name.Text <> "") Then

            If (CheckedCount > 0) Then
                SQL = SQL & " and "
            End If
            SQL = SQL & "Door_name like '%" & Door_name.Text.Replace("'", "''") & "%' "

        End If
        If (Door_Number.SelectedIndex <> 0) Then

            ' Each filter adds " and " only when an earlier filter has already written a
            ' condition.
            If (CheckedCount > 0 OrElse Door_name.Text <> "") Then
                SQL = SQL & " and "
            End If
            ' Index 1 maps to 'MainDoor' and higher indices to the index minus one, so index 3
            ' gives Door_id = '2'.
            If (Door_Number.SelectedIndex = 1) Then
                SQL = SQL & "Door_id = 'MainDoor'"
            Else
                SQL = SQL & "Door_id = '" & (Door_Number.SelectedIndex - 1).ToString & "'"
            End If
        End If


        If Not IsConnOK() Then Data_Connect()
        ' The result goes into the shared ds under the "door" table name, using the same
        ' connection handling as the other loads.
        ExecuteSQL(SQL, ds, "door")
        Data_Close()


    End Sub

    ''' <summary>
    ''' Press shows the _click icon, release and leave restore _in, and moving over the button shows
    ''' _out; each event reloads the image file from disk.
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

    ''' <summary>
    ''' MouseMove fires repeatedly while the pointer stays over the button, so the _out file is read
    ''' again on every move.
    ''' </summary>
    Public Sub Add_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_out.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub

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

    Public Sub GetAll_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/GetAll_click.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub GetAll_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Public Sub GetAll_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Same hover handling as the other buttons, applied to item 3, the reload button.
    ''' </summary>
    Public Sub GetAll_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/GetAll_out.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Door_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Index 0 is the "no door number filter" entry that QueryData skips, so the form opens
        ' with that filter off.
        Door_Number.SelectedIndex = 0

    End Sub
End Class
