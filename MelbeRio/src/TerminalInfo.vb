' Shows the TerminalInfo table in a grid with a checkbox column for picking rows, and acts on the
' picked or current rows from a six-button tool strip. Adding and editing go through the
' Set_Terminal dialog, with values passed in Parameter. Deleting goes through RemoteDB against
' TerminalInfo and UserTerm, and clock setting and user counts go to the terminals through
' SCProtocol. The constructor must build the buttons, then load the data into the field ds, then
' build the columns from that table, then start the timer. Each timer tick hands the row addresses
' to a background worker that probes every terminal by UDP and reports an online or offline text
' per row index back to the UI thread, which writes it into the Status column.
Imports System.ComponentModel
Imports System.Threading
Imports System.Net.Sockets

Public Class TerminalInfo
    Inherits BaseNoList
    ''' <summary>
    ''' Holds the TerminalInfo table loaded by GetAllTerData and the search results of QueryData;
    ''' the grid sees it through BindingSource.
    ''' </summary>
    Dim ds As New DataSet
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' Points at the same TerminalInfo table as ds; DataGridView_Type reads its columns to build
    ''' the grid, so it must be loaded first.
    ''' </summary>
    Dim myTable As New DataTable

    Sub New()
        InitializeComponent()
        ' The buttons must exist before their texts are set below, since Items(0) to Items(5) are
        ' addressed by index.
        ToolStripAdd()
        Me.Text = ini.Item("Terminal")
        ''[INI文件必备代码]^^^^^^^^^^
        Label1.Text = ini.Item("Tid")
        Label2.Text = ini.Item("Title")
        Label3.Text = ini.Item("Name")
        Label4.Text = ini.Item("IP")
        ToolStrip.Items(0).Text = ini.Item("Add")
        ToolStrip.Items(1).Text = ini.Item("Del")
        ToolStrip.Items(2).Text = ini.Item("Edit")
        ToolStrip.Items(3).Text = ini.Item("GetAll")
        ToolStrip.Items(4).Text = ini.Item("Time")
        ToolStrip.Items(5).Text = ini.Item("Reflesh")
        ' Data is loaded before the columns are made, because DataGridView_Type builds one column
        ' per column of myTable; the timer starts last so the first poll sees the filled rows.
        GetAllTerData()
        DataGridView_Type()
        Timer.Enabled = True
    End Sub

    Private Sub ToolStripAdd()
        ' The order of these names fixes each button's index, which the handlers and icon routines
        ' below address as 0 to 5, and each name is also the stem of its icon file.
        ToolStripAddItem(New String() {"Add", "Del", "Edit", "GetAll", "Time", "Reflesh"})
    End Sub

    Private Sub ToolStripAddItem(ByVal ToolStr() As String)
        For i As Integer = 0 To UBound(ToolStr)
            ToolStrip.Items.Add(ToolStr(i))
            ToolStrip.Items(i).AutoSize = False
            ToolStrip.Items(i).Size = New Size(50, 40)
            ToolStrip.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            ' For example "Del" loads images/Icons/Del_in.gif; the path is relative, so it
            ' resolves against the process's current directory, and Image.FromFile throws if the
            ' file is not there.
            ToolStrip.Items(i).Image = System.Drawing.Image.FromFile("images/Icons/" & ToolStr(i).ToString & "_in" & ".gif")
            ToolStrip.Items(i).ImageScaling = ToolStripItemImageScaling.None
        Next

        ' Wiring depends on the index order set above: item 0 is Add, 1 Del, 2 Edit, 3 GetAll, 4
        ' Time, 5 Reflesh.
        AddHandler ToolStrip.Items(0).Click, AddressOf Adds_Click
        AddHandler ToolStrip.Items(1).Click, AddressOf Del_Click
        AddHandler ToolStrip.Items(2).Click, AddressOf Edit_Click
        AddHandler ToolStrip.Items(3).Click, AddressOf GetAll_Click
        AddHandler ToolStrip.Items(4).Click, AddressOf Time_Click
        AddHandler ToolStrip.Items(5).Click, AddressOf Reflesh_Click
        AddHandler ToolStrip.Items(0).MouseDown, AddressOf Add_MouseDown
        AddHandler ToolStrip.Items(1).MouseDown, AddressOf Del_MouseDown
        AddHandler ToolStrip.Items(2).MouseDown, AddressOf Edit_MouseDown
        AddHandler ToolStrip.Items(3).MouseDown, AddressOf GetAll_MouseDown
        AddHandler ToolStrip.Items(4).MouseDown, AddressOf Time_MouseDown
        AddHandler ToolStrip.Items(5).MouseDown, AddressOf Reflesh_MouseDown
        AddHandler ToolStrip.Items(0).MouseLeave, AddressOf Add_MouseLeave
        AddHandler ToolStrip.Items(1).MouseLeave, AddressOf Del_MouseLeave
        AddHandler ToolStrip.Items(2).MouseLeave, AddressOf Edit_MouseLeave
        AddHandler ToolStrip.Items(3).MouseLeave, AddressOf GetAll_MouseLeave
        AddHandler ToolStrip.Items(4).MouseLeave, AddressOf Time_MouseLeave
        AddHandler ToolStrip.Items(5).MouseLeave, AddressOf Reflesh_MouseLeave
        AddHandler ToolStrip.Items(0).MouseUp, AddressOf Add_MouseUp
        AddHandler ToolStrip.Items(1).MouseUp, AddressOf Del_MouseUp
        AddHandler ToolStrip.Items(2).MouseUp, AddressOf Edit_MouseUp
        AddHandler ToolStrip.Items(3).MouseUp, AddressOf GetAll_MouseUp
        AddHandler ToolStrip.Items(4).MouseUp, AddressOf Time_MouseUp
        AddHandler ToolStrip.Items(5).MouseUp, AddressOf Reflesh_MouseUp
        AddHandler ToolStrip.Items(0).MouseMove, AddressOf Add_MouseMove
        AddHandler ToolStrip.Items(1).MouseMove, AddressOf Del_MouseMove
        AddHandler ToolStrip.Items(2).MouseMove, AddressOf Edit_MouseMove
        AddHandler ToolStrip.Items(3).MouseMove, AddressOf GetAll_MouseMove
        AddHandler ToolStrip.Items(4).MouseMove, AddressOf Time_MouseMove
        AddHandler ToolStrip.Items(5).MouseMove, AddressOf Reflesh_MouseMove
        AddHandler Query.Click, AddressOf QueryData
        AddHandler DataGridView.CellMouseDoubleClick, AddressOf DataGridView_CellMouseDoubleClick
    End Sub


    ''' <summary>
    ''' Opens the current row's terminal address as a web page through explorer.
    ''' </summary>
    Private Sub DataGridView_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        If DataGridView.Rows.Count = 0 Then
            MsgBox(ini.Item("NoData") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim Index As Integer = DataGridView.CurrentRow.Index
        ' Convert.ToString turns a DBNull address into an empty string, which CheckHostName rates
        ' Unknown, so nothing is launched for it.
        Dim TerIP As String = Convert.ToString(DataGridView.Rows(Index).Cells("terminal_ip").Value)
        If Uri.CheckHostName(TerIP) <> UriHostNameType.Unknown Then
            Shell("explorer http://" & TerIP, AppWinStyle.NormalFocus)
        End If
    End Sub

    Private Sub Adds_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Status tells Set_Terminal through Parameter which mode to open in; Edit_Click sets "Mod"
        ' instead, and the grid is not reloaded here after the dialog closes.
        Parameter.Status = "Add"
        Set_Terminal.ShowDialog()
    End Sub

    Private Sub Del_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim flag As Integer
        Dim DeleResult As Boolean = False
        Dim SqlCondDic As New Hashtable
        ' Nothing is deleted unless the user confirms with OK.
        flag = MsgBox(ini.Item("AYSTDD"), MsgBoxStyle.OkCancel)
        If flag = MsgBoxResult.Ok Then
            While i < DataGridView.Rows.Count
                ' Column 0 is the checkbox column added in DataGridView_Type; a box never ticked
                ' holds Nothing, which CType turns into False.
                If CType(DataGridView.Rows(i).Cells(0).Value, Boolean) = True Then
                    ' The condition holds one key at a time; Hashtable.Add throws on a duplicate
                    ' key, so the Clear below must run before the next checked row is added.
                    SqlCondDic.Add(DataGridView.Columns("TERMINAL_ID").Name.ToString, DataGridView.Rows(i).Cells("terminal_id").Value)
                    If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()
                    ' UserTerm rows for the terminal are removed only after its TerminalInfo row
                    ' was deleted; the result of that second delete is not used.
                    If RemoteDB.Data("Del", "TerminalInfo", SqlCondDic, Nothing) Then
                        RemoteDB.Data("Del", "UserTerm", SqlCondDic, Nothing)
                        DeleResult = True
                    End If
                    ' j counts checked rows whether or not their delete worked.
                    j = j + 1
                    SqlCondDic.Clear()
                End If
                i += 1
            End While
            RemoteDB.Data_Close()
            ' One successful delete is enough for the success message; the failure message appears
            ' only when rows were checked and none were deleted, and NDIS only when no row was
            ' checked. Example: three checked rows with one deleted give the success text.
            If DeleResult Then
                MsgBox(ini.Item("LogDeleted") & "!", MsgBoxStyle.OkOnly)
            Else
                If j = 0 Then
                    MsgBox(ini.Item("NDIS") & "!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox(ini.Item("LogDeleteFail") & "!", MsgBoxStyle.Critical)
                End If
            End If
            ' Reloads so deleted terminals leave the grid; this also runs after a failure.
            GetAllTerData()
        End If
    End Sub

    Private Sub Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A fresh 32-slot array is made on every call, even when the grid is empty and the method
        ' returns.
        Parameter.DataS = New String(31) {}
        If DataGridView.Rows.Count = 0 Then
            MsgBox(ini.Item("NoData") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim Index As Integer = DataGridView.CurrentRow.Index
        ' Slots 0 to 31 follow a fixed column order, so any change here must match the code that
        ' reads Parameter.DataS; a DBNull cell becomes an empty string through ToString.
        Parameter.DataS(0) = DataGridView.Rows(Index).Cells("terminal_id").Value.ToString
        Parameter.DataS(1) = DataGridView.Rows(Index).Cells("terminal_title").Value.ToString
        Parameter.DataS(2) = DataGridView.Rows(Index).Cells("terminal_name").Value.ToString
        Parameter.DataS(3) = DataGridView.Rows(Index).Cells("fp_verification").Value.ToString
        Parameter.DataS(4) = DataGridView.Rows(Index).Cells("door_control").Value.ToString
        Parameter.DataS(5) = DataGridView.Rows(Index).Cells("master_slave").Value.ToString
        Parameter.DataS(6) = DataGridView.Rows(Index).Cells("superc_ip").Value.ToString
        Parameter.DataS(7) = DataGridView.Rows(Index).Cells("accessory").Value.ToString
        Parameter.DataS(8) = DataGridView.Rows(Index).Cells("external_reader").Value.ToString
        Parameter.DataS(9) = DataGridView.Rows(Index).Cells("wg_input").Value.ToString
        Parameter.DataS(10) = DataGridView.Rows(Index).Cells("wg_output").Value.ToString
        Parameter.DataS(11) = DataGridView.Rows(Index).Cells("wg_output_format").Value.ToString
        Parameter.DataS(12) = DataGridView.Rows(Index).Cells("maintain_time").Value.ToString
        Parameter.DataS(13) = DataGridView.Rows(Index).Cells("card_display").Value.ToString
        Parameter.DataS(14) = DataGridView.Rows(Index).Cells("double_clock").Value.ToString
        Parameter.DataS(15) = DataGridView.Rows(Index).Cells("double_clock_time").Value.ToString
        Parameter.DataS(16) = DataGridView.Rows(Index).Cells("keyin_card").Value.ToString
        Parameter.DataS(17) = DataGridView.Rows(Index).Cells("record_fail_event").Value.ToString
        Parameter.DataS(18) = DataGridView.Rows(Index).Cells("late_time").Value.ToString
        Parameter.DataS(19) = DataGridView.Rows(Index).Cells("functionkey_mode").Value.ToString
        Parameter.DataS(20) = DataGridView.Rows(Index).Cells("screen_saver").Value.ToString
        Parameter.DataS(21) = DataGridView.Rows(Index).Cells("security_level").Value.ToString
        Parameter.DataS(22) = DataGridView.Rows(Index).Cells("dup_fp").Value.ToString
        Parameter.DataS(23) = DataGridView.Rows(Index).Cells("type").Value.ToString
        Parameter.DataS(24) = DataGridView.Rows(Index).Cells("terminal_ip").Value.ToString
        Parameter.DataS(25) = DataGridView.Rows(Index).Cells("terminal_subnet").Value.ToString
        Parameter.DataS(26) = DataGridView.Rows(Index).Cells("terminal_gateway").Value.ToString
        Parameter.DataS(27) = DataGridView.Rows(Index).Cells("terminal_dns").Value.ToString
        Parameter.DataS(28) = DataGridView.Rows(Index).Cells("connection_port").Value.ToString
        Parameter.DataS(29) = DataGridView.Rows(Index).Cells("tmpsize").Value.ToString
        Parameter.DataS(30) = DataGridView.Rows(Index).Cells("KEY_SWITCH").Value.ToString
        ' A key stored empty or short is filled out with "0" to the 12 characters Set_Terminal
        ' cuts into six boxes.
        Parameter.DataS(31) = DataGridView.Rows(Index).Cells("CONN_KEY").Value.ToString.PadRight(12, "0"c)
        ' The mode is set after DataS is filled, then the dialog opens modally.
        Parameter.Status = "Mod"
        Set_Terminal.ShowDialog()
    End Sub

    Private Sub GetAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        GetAllTerData()
    End Sub

    ''' <summary>
    ''' Sends the current date and then the time to each checked terminal and gathers one line of
    ''' result text per terminal.
    ''' </summary>
    Private Sub Time_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim Port As Integer
        Dim Id As String = ""
        Dim IP As String = ""
        Dim TimeMsg As String = ""
        While (i < DataGridView.Rows.Count)
            If CBool(DataGridView.Rows(i).Cells(0).Value) Then
                Id = CStr(DataGridView.Rows(i).Cells("Terminal_id").Value)
                IP = CStr(DataGridView.Rows(i).Cells("Terminal_ip").Value)
                ' Port and Key_Switch take the cell values by implicit conversion, which throws if
                ' a cell cannot be converted.
                Port = DataGridView.Rows(i).Cells("CONNECTION_PORT").Value
                ' The row's key settings are put into Parameter before any SCProtocol call for
                ' that row, overwriting the previous row's values.
                Parameter.Key_Switch = DataGridView.Rows(i).Cells("Key_Switch").Value
                Parameter.Conn_Key = DataGridView.Rows(i).Cells("Conn_key").Value.ToString
                ' A terminal not reachable at its address and port gets the Disconnect text and is
                ' sent nothing.
                If SCProtocol.IsIPExist(IP, Port) Then
                    ' The time is sent only after the date was accepted, and only the date result
                    ' decides between the IS and IF text; DateTime.Now is read separately for each
                    ' call.
                    If SCProtocol.SetDateOfTerminal(Id, IP, Port, 1, DateTime.Now) Then
                        Call SCProtocol.SetTimeOfTerminal(Id, IP, Port, 1, DateTime.Now)
                        TimeMsg += "TERMINAL " + Id & ini.Item("IS") & "!" & vbCrLf
                    Else
                        TimeMsg += "TERMINAL " + Id & ini.Item("IF") & "!" & vbCrLf
                    End If
                Else
                    TimeMsg += "TERMINAL " + Id & ini.Item("Disconnect") & "!" & vbCrLf
                End If
                j += 1
            End If
            i += 1
        End While

        ' j is the number of checked rows; with none, the NDIS warning replaces the summary.
        If j = 0 Then
            MsgBox(ini.Item("NDIS") & "!", MsgBoxStyle.Exclamation)
        Else
            MsgBox(TimeMsg)
        End If

    End Sub

    ''' <summary>
    ''' Unlike Del and Time, this walks every row, checked or not, reads each online terminal's
    ''' registered user count and stores it in REG_USERS.
    ''' </summary>
    Private Sub Reflesh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim Temp As Integer = 0
        Dim Msg As String = Nothing
        Dim SSqlCmd As String = Nothing
        While i < DataGridView.Rows.Count
            If (DataGridView.Rows.Count <> 0) Then
                If SCProtocol.IsIPExist(DataGridView.Rows(i).Cells("terminal_ip").Value, DataGridView.Rows(i).Cells("connection_port").Value) Then
                    Parameter.Key_Switch = DataGridView.Rows(i).Cells("Key_Switch").Value
                    Parameter.Conn_Key = DataGridView.Rows(i).Cells("Conn_key").Value.ToString
                    ' Key settings are loaded into Parameter before the count is requested, as in
                    ' Time_Click.
                    Temp = SCProtocol.GetAllUsersNumber(DataGridView.Rows(i).Cells("terminal_id").Value, DataGridView.Rows(i).Cells("terminal_ip").Value, DataGridView.Rows(i).Cells("connection_port").Value, 1)
                    ' Example: terminal id A'7 with 35 users gives "Update TerminalInfo Set
                    ' REG_USERS = 35 where TERMINAL_ID = 'A''7'"; doubling the quote keeps the id
                    ' inside the string literal, and the count is an Integer, so it needs no
                    ' quoting.
                    SSqlCmd = "Update TerminalInfo Set REG_USERS = " + CType(Temp, String) + " where TERMINAL_ID = '" & Replace(Convert.ToString(DataGridView.Rows(i).Cells("terminal_id").Value), "'", "''") & "'"
                    ' The connection opened here stays open across rows and is closed by the
                    ' GetAllTerData call at the end.
                    If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()
                    If Not RemoteDB.Decide_Data(SSqlCmd) Then
                        Msg += "Terminal : " & DataGridView.Rows(i).Cells("terminal_id").Value & " is Fail! " & vbCrLf
                    End If
                Else
                    Msg += "Terminal : " & DataGridView.Rows(i).Cells("terminal_id").Value & " is off-line! " & vbCrLf
                End If
            End If
            i += 1
        End While

        ' Msg stays Nothing only if every row was online and updated; VB's = also treats an empty
        ' string as equal to Nothing.
        If Msg = Nothing Then
            MsgBox(ini.Item("RUISS") & "!")
        Else
            MsgBox(Msg, MsgBoxStyle.Critical)
        End If

        ' Reloads so the new REG_USERS values show.
        GetAllTerData()

    End Sub

    ''' <summary>
    ''' Replaces the grid's data with the whole TerminalInfo table, opening the connection only if
    ''' needed and closing it afterwards; it is Public, so code outside the form can call it.
    ''' </summary>
    Public Sub GetAllTerData()
        If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()
        RemoteDB.GetDataSet("TerminalInfo", ds)
        RemoteDB.Data_Close()
        ' Rebinding points BindingSource and myTable at whatever table ds now holds under that
        ' name.
        BindingSource.DataSource = ds.Tables("TerminalInfo")
        myTable = ds.Tables("TerminalInfo")
    End Sub

    ''' <summary>
    ''' Builds the grid's columns once: a checkbox column at index 0, an unbound Status column, then
    ''' one read-only text column per column of myTable with a translated header.
    ''' </summary>
    Private Sub DataGridView_Type()
        Dim Column As DataGridViewTextBoxColumn
        ' Turned off so only the columns made here appear; each bound column's Name equals its
        ' data column name, which is how other methods reach cells such as Cells("terminal_ip").
        DataGridView.AutoGenerateColumns = False
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowHeadersVisible = False
        DataGridView.DataSource = BindingSource
        ' This local ds hides the field of the same name, so the label lookup below fills a
        ' separate DataSet and leaves the grid's data untouched.
        Dim ds As New DataSet
        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText
        '添加一个CheckBox列  
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn)
        With DataGridView.Columns(0)
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With


        Column = New DataGridViewTextBoxColumn
        Column.HeaderText = ini.Item("Status")
        ' The column's Name is the translated text, and ProgressChanged finds the cell with the
        ' same ini.Item("Status") lookup, so both must resolve to the same string.
        Column.Name = ini.Item("Status")
        DataGridView.Columns.Add(Column)
        Column.Dispose()
        '添加列
        If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'TERMINALDATA'", ds, "Table")
        RemoteDB.Data_Close()
        ' Emptied first, then each row of the label query maps a field name from Fiel to its label
        ' in the column named by Parameter.Language.
        table.Clear()
        Using idtrTable As DataTableReader = ds.CreateDataReader
            While idtrTable.Read()
                table.Add(idtrTable("Fiel").ToString, idtrTable(Parameter.Language).ToString)
            End While
        End Using

        For i As Integer = 0 To myTable.Columns.Count - 1
            Column = New DataGridViewTextBoxColumn()
            Column.DataPropertyName = myTable.Columns(i).ToString()
            ' The header is the label stored in table under the data column's name, so each
            ' TerminalInfo column is looked up by its exact name there.
            Column.HeaderText = table(myTable.Columns(i).ToString())
            Column.Name = myTable.Columns(i).ToString()
            DataGridView.Columns.Add(Column)
            Column.Dispose()
        Next
        ' Every column except the checkbox column is made read-only, so ticking rows is the only
        ' edit a user can make in the grid.
        For Each col As DataGridViewColumn In DataGridView.Columns
            If Not col.Index = 0 Then
                col.ReadOnly = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a LIKE query from the four search boxes, ignoring any left empty, and loads the
    ''' result into ds under TerminalInfo, the table name GetAllTerData bound the grid to.
    ''' </summary>
    Private Sub QueryData(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Sql As String = "Select * From TerminalInfo "
        ' An empty Text compares equal to Nothing, so "where " is added only when at least one box
        ' has text.
        If Ter_id.Text = Nothing And Ter_Title.Text = Nothing And Ter_Name.Text = Nothing And Ter_ip.Text = Nothing Then
        Else
            Sql = Sql & "where "
        End If

        If Ter_id.Text <> Nothing Then
            ' Each filled box adds one condition ending in " and", with single quotes doubled;
            ' example: Ter_id 12 and Ter_ip 10.0 give "Select * From TerminalInfo where
            ' Terminal_id like '%12%' and Terminal_ip like '%10.0%' and" before trimming.
            Sql = Sql & " Terminal_id like '%" & Replace(Ter_id.Text, "'", "''") & "%' and"
        End If
        If Ter_Title.Text <> Nothing Then
            Sql = Sql & " Terminal_Title like '%" & Replace(Ter_Title.Text, "'", "''") & "%' and"
        End If
        If Ter_Name.Text <> Nothing Then
            Sql = Sql & " Terminal_Name like '%" & Replace(Ter_Name.Text, "'", "''") & "%' and"
        End If
        If Ter_ip.Text <> Nothing Then
            Sql = Sql & " Terminal_ip like '%" & Replace(Ter_ip.Text, "'", "''") & "%' and"
        End If

        If Ter_id.Text = Nothing And Ter_Title.Text = Nothing And Ter_Name.Text = Nothing And Ter_ip.Text = Nothing Then
        Else
            ' Trimmed from the right only under the same test that added "where ", so the
            ' unfiltered query is passed on as built.
            Sql = CommonTool.StripStr(Sql, "Right", 3)
        End If

        If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL(Sql, ds, "TerminalInfo")
        RemoteDB.Data_Close()
    End Sub

#Region "图标控制"
    'Add按键图标设置 +++++++++++++++++++++++++++++
    Public Sub Add_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Every button uses the same three icon states: _click while pressed, _out while the
        ' pointer moves over it, and _in on release or leave; each event reads the file from disk
        ' again.
        ToolStrip.Items(0).Image = System.Drawing.Image.FromFile("images/Icons/add_click" & ".gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = System.Drawing.Image.FromFile("images/Icons/add_in" & ".gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(0).Image = System.Drawing.Image.FromFile("images/Icons/add_in" & ".gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Add_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = System.Drawing.Image.FromFile("images/Icons/add_out" & ".gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    'Del按键图标设置 +++++++++++++++++++++++++++++
    Public Sub Del_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = System.Drawing.Image.FromFile("images/Icons/del_click" & ".gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = System.Drawing.Image.FromFile("images/Icons/del_in" & ".gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(1).Image = System.Drawing.Image.FromFile("images/Icons/del_in" & ".gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Del_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = System.Drawing.Image.FromFile("images/Icons/del_out" & ".gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    'Edit按键图标设置 +++++++++++++++++++++++++++++
    Public Sub Edit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = System.Drawing.Image.FromFile("images/Icons/edit_click" & ".gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = System.Drawing.Image.FromFile("images/Icons/edit_in" & ".gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(2).Image = System.Drawing.Image.FromFile("images/Icons/edit_in" & ".gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Edit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = System.Drawing.Image.FromFile("images/Icons/edit_out" & ".gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    'GetAll按键图标设置 +++++++++++++++++++++++++++++
    Public Sub GetAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = System.Drawing.Image.FromFile("images/Icons/GetAll_click" & ".gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = System.Drawing.Image.FromFile("images/Icons/GetAll_in" & ".gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(3).Image = System.Drawing.Image.FromFile("images/Icons/GetAll_in" & ".gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub GetAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = System.Drawing.Image.FromFile("images/Icons/GetAll_out" & ".gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    'Time按键图标设置 +++++++++++++++++++++++++++++
    Public Sub Time_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = System.Drawing.Image.FromFile("images/Icons/Time_click" & ".gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Time_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = System.Drawing.Image.FromFile("images/Icons/Time_in" & ".gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Time_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(4).Image = System.Drawing.Image.FromFile("images/Icons/Time_in" & ".gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Time_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = System.Drawing.Image.FromFile("images/Icons/Time_out" & ".gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    'Reflesh按键图标设置 +++++++++++++++++++++++++++++
    Public Sub Reflesh_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(5).Image = System.Drawing.Image.FromFile("images/Icons/Reflesh_click" & ".gif")
        ToolStrip.Items(5).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Reflesh_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(5).Image = System.Drawing.Image.FromFile("images/Icons/Reflesh_in" & ".gif")
        ToolStrip.Items(5).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Reflesh_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(5).Image = System.Drawing.Image.FromFile("images/Icons/Reflesh_in" & ".gif")
        ToolStrip.Items(5).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Public Sub Reflesh_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(5).Image = System.Drawing.Image.FromFile("images/Icons/Reflesh_out" & ".gif")
        ToolStrip.Items(5).ImageScaling = ToolStripItemImageScaling.None
    End Sub
#End Region

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' The timer is paused while the poll is started and resumed afterwards; a busy worker
        ' means the previous poll is still running, so that tick is skipped and polls never
        ' overlap.
        Timer.Enabled = False
        If BackgroundWorker.IsBusy Then
        Else
            ' The worker gets the addresses and hands each status back through ReportProgress, so
            ' only the UI thread touches the grid.
            BackgroundWorker.RunWorkerAsync(DataGridView.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("terminal_ip").Value.ToString).ToArray())
        End If
        Timer.Enabled = True
    End Sub

    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        Dim Num As Integer = 0
        ' One UDP socket serves all addresses in turn.
        Dim theSocket As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        Dim theBuff(511) As Byte
        Dim SendBuff() As Byte
        SendBuff = System.Text.Encoding.UTF8.GetBytes("ZALVILIN TECH INC.")
        ' The probe is the encoded text resized to exactly 20 bytes, keeping its leading bytes,
        ' with byte 16 then set to 4.
        ReDim Preserve SendBuff(19)
        SendBuff(16) = 4
        Num = 0
        Dim ips() As String = e.Argument

        While (Num < ips.Length)
            Try
                ' Connect on a UDP socket only fixes the peer for Send and Receive; port 5050 and
                ' a 5000 ms receive timeout apply to each terminal.
                theSocket.Connect(ips(Num), 5050)
                theSocket.ReceiveTimeout = 5000
                theSocket.Send(SendBuff)
                theSocket.Receive(theBuff)
                ' A reply whose byte 16 is 5 counts as online; any other reply counts as offline.
                If theBuff(16) = &H5 Then
                    ' Num is passed in the progress slot as the row index, not as a percentage;
                    ' the address array keeps the grid's row order.
                    BackgroundWorker.ReportProgress(Num, ini.Item("Online"))
                Else
                    BackgroundWorker.ReportProgress(Num, ini.Item("Off-line"))
                End If
            Catch ex As Exception
                ' A timeout or socket error also means offline; the socket is closed and replaced
                ' so the next address starts on a new one.
                theSocket.Close()
                theSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
                BackgroundWorker.ReportProgress(Num, ini.Item("Off-line"))
            End Try

            Num = Num + 1
        End While
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and writes the reported text into the unbound Status cell of the row
    ''' at the reported index.
    ''' </summary>
    Private Sub BackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker.ProgressChanged
        ' A refresh may have shortened the list since the poll began.
        If e.ProgressPercentage < DataGridView.Rows.Count Then DataGridView.Rows(e.ProgressPercentage).Cells.Item(ini.Item("Status")).Value = e.UserState
    End Sub

    Private Sub TerminalInfo_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' Polling stops while the form is inactive and is restarted by StyleChanged and the Terminal menu.
        Timer.Enabled = False
    End Sub

    Private Sub TerminalInfo_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged
        ' Polling resumes whenever the form's style changes.
        Timer.Enabled = True
    End Sub
End Class
