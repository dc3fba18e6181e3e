Imports MelbeRio.Zalvilin.MelbeRio.WinAP

Public Class UserData
    ''' <summary>
    ''' Shared by GetAllUserData, GetOneUserData and QueryData, each of which runs its query into
    ''' the table named "UserData" inside this one DataSet and then reads that table back from it.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Only bound to the grid briefly, while DataGridView_Type builds the columns; every later load
    ''' swaps the grid's DataSource to a DataView.
    ''' </summary>
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' Holds the last table loaded by GetOneUserData or GetAllUserData. DataGridView_Type builds
    ''' grid columns from its column list, so it must already hold the query schema when that method
    ''' runs. QueryData binds its result without updating this field.
    ''' </summary>
    Dim myTable As New DataTable

    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent, because it adds items to ToolStrip and wires
        ' Query.Click, and both controls are created there.
        ToolStripAdd()
    End Sub

    ''' <summary>
    ''' Order matters here. The toolbar items already exist (the constructor added them), so their
    ''' texts can be set. GetOneUserData loads a single row so that myTable carries the column
    ''' schema before DataGridView_Type builds columns from it. The full list is loaded later, in
    ''' UserData_Shown.
    ''' </summary>
    Private Sub UserData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = ini("UserData")
        Label2.Text = ini("User_id")
        Label3.Text = ini("Department")
        Label4.Text = ini("Designation")
        Label5.Text = ini("Employee_id")
        Label6.Text = ini("FirstName")
        Label8.Text = ini("RegDate")
        Label9.Text = ini("Card_Check")

        ' Indexes 0 to 6 follow the order of the names array in ToolStripAdd, and those same names
        ' are the keys passed to ini.
        ToolStrip.Items(0).Text = ini("Add")
        ToolStrip.Items(1).Text = ini("Del")
        ToolStrip.Items(2).Text = ini("Edit")
        ToolStrip.Items(3).Text = ini("Updata")
        ToolStrip.Items(4).Text = ini("Delter")
        ToolStrip.Items(5).Text = ini("UpdataC")
        ToolStrip.Items(6).Text = ini("GetAll")
        GetOneUserData()
        DataGridView_Type()
        Add_Dep_Des()

        ' Matches DataGridView_Type, which hides grid column 3 (LASTNAME) under the same Language
        ' test, so the last-name filter and its column disappear together.
        If Language <> "ENGLISH" Then
            Label7.Visible = False
            LastName.Visible = False
        End If

        ChangeMode()

    End Sub

    ''' <summary>
    ''' Shows either the single card box (User_Id) for Decimal or Hex mode, or the company/identity
    ''' pair for any other mode. It clears the text of the boxes it leaves hidden, so QueryData's
    ''' "is anything filled in" checks only see input the user can see.
    ''' </summary>
    Public Sub ChangeMode()
        User_Id.Visible = False
        txtCompanyId.Visible = False
        txtIdentityId.Visible = False

        If Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal Or
           Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then

            User_Id.Visible = True
            txtCompanyId.Text = ""
            txtIdentityId.Text = ""
        Else
            txtCompanyId.Visible = True
            txtIdentityId.Visible = True
            User_Id.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Each name is used three ways: as the toolbar item text, as the stem of its icon file, and as
    ''' the ini key in UserData_Load.
    ''' </summary>
    Private Sub ToolStripAdd()
        '加到ToolStrip.ITEM
        Dim ToolStr() As String = {"Add", "Del", "Edit", "Updata", "Delter", "UpdataC", "GetAll"}
        ToolStripAddItem(ToolStr)
    End Sub
    ''' <summary>
    ''' Assumes the toolbar starts empty. Items(i) must be the item just added for ToolStr(i), and
    ''' the handlers below are bound by fixed index 0 to 6. The array therefore needs at least seven
    ''' names, in exactly this order.
    ''' </summary>
    Private Sub ToolStripAddItem(ByVal ToolStr() As String)
        '加到ToolStrip.ITEM
        For i As Integer = 0 To UBound(ToolStr)
            ToolStrip.Items.Add(ToolStr(i))
            ToolStrip.Items(i).AutoSize = False
            ToolStrip.Items(i).Size = New Size(50, 40)
            ToolStrip.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            ' For example "Add" loads images/Icons/Add_in.gif. The path is relative, so
            ' Image.FromFile resolves it against the process's current directory.
            ToolStrip.Items(i).Image = Image.FromFile("images/Icons/" + ToolStr(i).ToString + "_in.gif")
            ToolStrip.Items(i).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Next
        ' Click actions are bound by position. Reordering the names array would attach each action
        ' to a different button.
        AddHandler ToolStrip.Items(0).Click, AddressOf Adds_Click
        AddHandler ToolStrip.Items(1).Click, AddressOf Del_Click
        AddHandler ToolStrip.Items(2).Click, AddressOf Edit_Click
        AddHandler ToolStrip.Items(3).Click, AddressOf Updata_Click
        AddHandler ToolStrip.Items(4).Click, AddressOf Delter_Click
        AddHandler ToolStrip.Items(5).Click, AddressOf UpdataC_Click
        AddHandler ToolStrip.Items(6).Click, AddressOf GetAll_Click

        ' The four mouse events swap the icon: "_click" while pressed, "_out" while the pointer
        ' moves over the item, and "_in" on release or leave.
        AddHandler ToolStrip.Items(0).MouseDown, AddressOf Add_MouseDown
        AddHandler ToolStrip.Items(1).MouseDown, AddressOf Del_MouseDown
        AddHandler ToolStrip.Items(2).MouseDown, AddressOf Edit_MouseDown
        AddHandler ToolStrip.Items(3).MouseDown, AddressOf Updata_MouseDown
        AddHandler ToolStrip.Items(4).MouseDown, AddressOf Delter_MouseDown
        AddHandler ToolStrip.Items(5).MouseDown, AddressOf UpdataC_MouseDown
        AddHandler ToolStrip.Items(6).MouseDown, AddressOf GetAll_MouseDown

        AddHandler ToolStrip.Items(0).MouseLeave, AddressOf Add_MouseLeave
        AddHandler ToolStrip.Items(1).MouseLeave, AddressOf Del_MouseLeave
        AddHandler ToolStrip.Items(2).MouseLeave, AddressOf Edit_MouseLeave
        AddHandler ToolStrip.Items(3).MouseLeave, AddressOf Updata_MouseLeave
        AddHandler ToolStrip.Items(4).MouseLeave, AddressOf Delter_MouseLeave
        AddHandler ToolStrip.Items(5).MouseLeave, AddressOf UpdataC_MouseLeave
        AddHandler ToolStrip.Items(6).MouseLeave, AddressOf GetAll_MouseLeave

        AddHandler ToolStrip.Items(0).MouseUp, AddressOf Add_MouseUp
        AddHandler ToolStrip.Items(1).MouseUp, AddressOf Del_MouseUp
        AddHandler ToolStrip.Items(2).MouseUp, AddressOf Edit_MouseUp
        AddHandler ToolStrip.Items(3).MouseUp, AddressOf Updata_MouseUp
        AddHandler ToolStrip.Items(4).MouseUp, AddressOf Delter_MouseUp
        AddHandler ToolStrip.Items(5).MouseUp, AddressOf UpdataC_MouseUp
        AddHandler ToolStrip.Items(6).MouseUp, AddressOf GetAll_MouseUp

        AddHandler ToolStrip.Items(0).MouseMove, AddressOf Add_MouseMove
        AddHandler ToolStrip.Items(1).MouseMove, AddressOf Del_MouseMove
        AddHandler ToolStrip.Items(2).MouseMove, AddressOf Edit_MouseMove
        AddHandler ToolStrip.Items(3).MouseMove, AddressOf Updata_MouseMove
        AddHandler ToolStrip.Items(4).MouseMove, AddressOf Delter_MouseMove
        AddHandler ToolStrip.Items(5).MouseMove, AddressOf UpdataC_MouseMove
        AddHandler ToolStrip.Items(6).MouseMove, AddressOf GetAll_MouseMove

        AddHandler Query.Click, AddressOf QueryData
    End Sub
    ''' <summary>
    ''' Sets the shared Status to "Add" before opening SetUSerData modally. Edit_Click sets "Mod" on
    ''' the same path before reaching that dialog.
    ''' </summary>
    Private Sub Adds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Status = "Add"
        SetUSerData.ShowDialog()
    End Sub
    ''' <summary>
    ''' After an OK confirmation, deletes every row whose check box is ticked. It removes the user
    ''' record through RemoteDB.Data and the user's userterm rows through a direct statement, then
    ''' reports one combined outcome and reloads the full list.
    ''' </summary>
    Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index_Count As Integer = 0
        Dim Row As Integer = 0
        Dim Result As Integer
        Dim allDeleted As Boolean = False
        Dim Command As String
        Dim htSelect As New Hashtable
        Result = MsgBox(ini("AYSTDD"), MsgBoxStyle.OkCancel)

        If Result = MsgBoxResult.Ok Then
            For Row = 0 To DataGridView.Rows.Count - 1
                ' Cells(0) is the check-box column that DataGridView_Type inserts at index 0.
                If DataGridView.Rows(Row).Cells(0).Value = True Then
                    ' The key is the name of grid column 1. The check-box column shifts every data
                    ' column by one, so this is USER_ID. The value comes from the hidden
                    ' re_user_id column.
                    htSelect.Add(DataGridView.Columns(1).Name.ToString, DataGridView.Rows(Row).Cells("re_user_id").Value)
                    If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
                    ' The first deletion (Index_Count = 0) takes its own result; each later one is
                    ' ANDed with the running value, so one failure keeps it False. For example,
                    ' results True, False, True give True, False, False. Because And does not
                    ' short-circuit, Data runs for every checked row.
                    allDeleted = RemoteDB.Data("Del", "UserData", htSelect, Nothing) And (Index_Count = 0 OrElse allDeleted)

                    ' Issued for each checked row whatever the Data call returned.
                    Command = "Delete from userterm where user_id = " & DataGridView.Rows(Row).Cells("re_user_id").Value
                    RemoteDB.Decide_Data(Command)
                    Index_Count += 1
                    ' Cleared so the next checked row can Add the same key again; otherwise
                    ' Hashtable.Add would throw on the duplicate key.
                    htSelect.Clear()
                End If
            Next
            ' The connection is closed once after the loop. Inside the loop it is only reopened
            ' when IsConnOK reports it down.
            RemoteDB.Data_Close()
            ' All deletions succeeded shows LogDeleted; no ticked rows shows NDIS; any failure
            ' shows LogDeleteFail. The grid is reloaded in every case.
            If allDeleted = True Then
                MsgBox(ini("LogDeleted") & "!", MsgBoxStyle.OkOnly)
            ElseIf Index_Count = 0 Then
                MsgBox(ini("NDIS") & "!", MsgBoxStyle.Exclamation)
            Else
                MsgBox(ini("LogDeleteFail") & "!", MsgBoxStyle.Critical)
            End If
            GetAllUserData()
        End If
    End Sub
    ''' <summary>
    ''' Loads the full USERDATA record of the current row (not the ticked rows) into the shared
    ''' DataS array and two fingerprint byte arrays, then sets Status to "Mod" and hands the
    ''' fingerprints to SetUSerData.User_Type.
    ''' </summary>
    Private Sub Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Row As Integer
        Dim BDS As New DataSet
        Dim BDT As DataTable
        Dim sql As String
        ' An upper bound of 15 gives 16 slots, 0 to 15, one per column copied below.
        DataS = New String(15) {}
        ' 384-byte buffers, indexes 0 to 383. They are kept when the column is DBNull; otherwise
        ' they are replaced by the stored array at whatever length it has.
        Dim Finger1() As Byte = New Byte(383) {}
        Dim Finger2() As Byte = New Byte(383) {}
        ' With no rows, CurrentRow would be Nothing, so the method stops before reading it.
        If DataGridView.Rows.Count = 0 Then
            MsgBox(ini("NoData") & "!", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Row = DataGridView.CurrentRow.Index
        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
        ' Keyed on the hidden re_user_id of the current row. Rows(0) below assumes this query
        ' returns the record.
        sql = "select * from USERDATA where user_id=" + DataGridView.Rows(Row).Cells("re_user_id").Value.ToString()
        RemoteDB.ExecuteSQL(sql, BDS, "USERDATA")
        RemoteDB.Data_Close()
        BDT = BDS.Tables("USERDATA")

        ' The slot order set here is the only column-to-index mapping for DataS; any code reading
        ' DataS must use these same positions.
        DataS(0) = BDT.Rows(0)("user_id").ToString()
        DataS(1) = BDT.Rows(0)("user_pw").ToString()
        DataS(2) = BDT.Rows(0)("designation_id").ToString()
        DataS(3) = BDT.Rows(0)("department_id").ToString()
        DataS(4) = BDT.Rows(0)("firstname").ToString()
        DataS(5) = BDT.Rows(0)("lastname").ToString()
        DataS(6) = BDT.Rows(0)("status").ToString()
        DataS(7) = BDT.Rows(0)("work_mode").ToString()
        DataS(8) = BDT.Rows(0)("work_start").ToString()
        DataS(9) = BDT.Rows(0)("work_end").ToString()
        DataS(10) = BDT.Rows(0)("employee_id").ToString()
        DataS(11) = BDT.Rows(0)("card_state").ToString()
        DataS(12) = BDT.Rows(0)("card_start").ToString()
        DataS(13) = BDT.Rows(0)("card_end").ToString()
        DataS(14) = BDT.Rows(0)("finger_num").ToString()
        DataS(15) = BDT.Rows(0)("Group_id").ToString()
        If (BDT.Rows(0)("finger1") IsNot DBNull.Value) Then
            Finger1 = DirectCast(BDT.Rows(0)("finger1"), Byte())
        End If
        If (BDT.Rows(0)("finger2") IsNot DBNull.Value) Then
            Finger2 = DirectCast(BDT.Rows(0)("finger2"), Byte())
        End If
        Parameter.Status = "Mod"
        SetUSerData.User_Type(Finger1, Finger2)
    End Sub
    ''' <summary>
    ''' Collects re_user_id from every ticked row and passes exactly those ids to
    ''' Up_User.Up_UserData.
    ''' </summary>
    Private Sub Updata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Row As Integer = 0
        Dim Index_Count As Integer = 0
        Dim Index As Integer = 0
        ' A VB upper bound of Rows.Count gives one slot more than the row count. For example, 5
        ' rows gives Data(0..5); if 2 rows are ticked, the ReDim below trims it to Data(0..1).
        Dim Data(DataGridView.Rows.Count) As String
        For Row = 0 To DataGridView.Rows.Count - 1
            If DataGridView.Rows(Row).Cells(0).Value = True Then
                Data(Index) = DataGridView.Rows(Row).Cells("re_user_id").Value
                Index += 1
                Index_Count += 1
            End If
        Next
        If Index_Count = 0 Then
            MsgBox(ini("NDIS") & "!", MsgBoxStyle.Exclamation)
        Else
            ' Preserve keeps the collected ids and drops the unused trailing slots, so the callee
            ' sees no empty entries.
            ReDim Preserve Data(Index_Count - 1)
            Up_User.Up_UserData(Data)
        End If
    End Sub
    ''' <summary>
    ''' Same collection as Updata_Click, but the ids go to del_user_ter.Del_UserData.
    ''' </summary>
    Private Sub Delter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Row As Integer = 0
        Dim Index_Count As Integer = 0
        Dim Index As Integer = 0
        Dim Data(DataGridView.Rows.Count) As String
        For Row = 0 To DataGridView.Rows.Count - 1
            If DataGridView.Rows(Row).Cells(0).Value = True Then
                Data(Index) = DataGridView.Rows(Row).Cells("re_user_id").Value
                Index += 1
                Index_Count += 1
            End If
        Next
        If Index_Count = 0 Then
            MsgBox(ini("NDIS") & "!", MsgBoxStyle.Exclamation)
        Else
            ReDim Preserve Data(Index_Count - 1)
            del_user_ter.Del_UserData(Data)
        End If
    End Sub
    Private Sub UpdataC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        down_user.ShowDialog()
    End Sub
    Private Sub GetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetAllUserData()
    End Sub
    ''' <summary>
    ''' Left joins keep users that have no matching department or designation; their name columns
    ''' come back null. The grid then shows the table returned by CardNoCnange, not the raw query
    ''' result, and myTable is replaced with it.
    ''' </summary>
    Public Sub GetAllUserData()
        Dim sql As String
        sql = "Select DISTINCT US.USER_ID , US.FIRSTNAME , US.LASTNAME , US.EMPLOYEE_ID , DP.DEPARTMENT_NAME , DS.DESIGNATION_NAME , US.USER_PW , US.DESIGNATION_ID , US.DEPARTMENT_ID , US.GROUP_ID , US.STATUS , US.WORK_MODE , US.WORK_START , US.WORK_END , US.REGISTER_MODE , US.CARD_STATE , US.CARD_START , US.CARD_END , US.FINGER_NUM , US.OVERWRITE , US.REGDATE , US.REGUSER From (USERDATA As US left join DEPARTMENT As DP on US.DEPARTMENT_ID = DP.DEPARTMENT_ID) left join DESIGNATION As DS on  US.DESIGNATION_ID = DS.DESIGNATION_ID"
        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL(sql, ds, "UserData")
        RemoteDB.Data_Close()
        myTable = ds.Tables("UserData")

        Dim bt As DataTable

        bt = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardNoCnange(myTable)
        myTable = bt

        DataGridView.DataSource = bt.DefaultView
        ' AllowUserToAddRows is False, so Rows.Count is exactly the number of loaded records.
        Label10.Text = ini("Total") & " " & DataGridView.Rows.Count.ToString & " " & ini("Log1")
    End Sub

    ''' <summary>
    ''' Uses the same column list and order as GetAllUserData and QueryData, with Top 1 and no
    ''' DISTINCT. Its only job at load time is to give myTable the schema whose column positions
    ''' DataGridView_Type depends on. Its result does not pass through CardNoCnange.
    ''' </summary>
    Public Sub GetOneUserData()
        Dim sql As String
        sql = "Select Top 1 US.USER_ID , US.FIRSTNAME , US.LASTNAME , US.EMPLOYEE_ID , DP.DEPARTMENT_NAME , DS.DESIGNATION_NAME , US.USER_PW , US.DESIGNATION_ID , US.DEPARTMENT_ID , US.GROUP_ID , US.STATUS , US.WORK_MODE , US.WORK_START , US.WORK_END , US.REGISTER_MODE , US.CARD_STATE , US.CARD_START , US.CARD_END , US.FINGER_NUM , US.OVERWRITE , US.REGDATE , US.REGUSER From (USERDATA As US left join DEPARTMENT As DP on US.DEPARTMENT_ID = DP.DEPARTMENT_ID) left join DESIGNATION As DS on  US.DESIGNATION_ID = DS.DESIGNATION_ID"
        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL(sql, ds, "UserData")
        RemoteDB.Data_Close()
        myTable = ds.Tables("UserData")

        DataGridView.DataSource = myTable.DefaultView
        Label10.Text = ini("Find") & " " & DataGridView.Rows.Count.ToString & " " & ini("Log1")

    End Sub

    ''' <summary>
    ''' Builds the grid columns by hand from myTable's columns. Header texts come from the [Table]
    ''' rows for USERDATA: Fiel holds the column name, and the column named by the current Language
    ''' value holds the header.
    ''' </summary>
    Private Sub DataGridView_Type()
        DataGridView.DataSource = Nothing
        DataGridView.AutoGenerateColumns = False
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowHeadersVisible = False
        ' Columns are added manually, so AutoGenerateColumns must stay False. Otherwise binding a
        ' DataView later would add a second set of columns.
        DataGridView.DataSource = BindingSource

        Dim textColumn As DataGridViewTextBoxColumn
        Dim Table_Ds As New DataSet
        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText
        Dim fielName As String
        '==Select
        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'USERDATA'", Table_Ds, "Table")
        RemoteDB.Data_Close()

        ' Emptied before refilling, so entries from an earlier call do not remain alongside the
        ' new ones.
        table.Clear()

        Using fromreader As DataTableReader = Table_Ds.CreateDataReader()
            Do While fromreader.Read

                fielName = fromreader.Item("Fiel").ToString
                ' For example, when Language is "ENGLISH", the header for each field is read from
                ' that row's ENGLISH column.
                table.Add(fromreader.Item("Fiel").ToString, fromreader.Item(Language).ToString)
            Loop
        End Using


        ' One text column per table column. DataPropertyName and Name are both the column name, so
        ' binding fills the cells and cells can be read by name.
        For idx As Integer = 0 To myTable.Columns.Count - 1

            textColumn = New DataGridViewTextBoxColumn()
            textColumn.DataPropertyName = myTable.Columns(idx).ToString()
            If myTable.Columns(idx).ToString() = "REGDATE" Then
                ' Shows only the date part of REGDATE, year first with "/" separators.
                textColumn.DefaultCellStyle.Format = "yyyy/MM/dd"
            End If

            textColumn.HeaderText = table(myTable.Columns(idx).ToString())
            textColumn.Name = myTable.Columns(idx).ToString()
            DataGridView.Columns.Add(textColumn)

            textColumn.Dispose()
        Next

        ' 另外加入 user_id column (隱藏)
        For idx As Integer = 0 To myTable.Columns.Count - 1
            ' The match is case-insensitive and trimmed. It adds a hidden column bound to a
            ' re_user_id field, which Del_Click, Edit_Click, Updata_Click and Delter_Click read as
            ' each row's key.
            If myTable.Columns(idx).ToString.ToLower.Trim.Equals("user_id") Then

                textColumn = New DataGridViewTextBoxColumn()
                textColumn.DataPropertyName = "re_user_id"
                If myTable.Columns(idx).ToString() = "REGDATE" Then
                    textColumn.DefaultCellStyle.Format = "yyyy/MM/dd"
                End If

                textColumn.HeaderText = table("re_user_id")
                textColumn.Name = "re_user_id"
                textColumn.Visible = False
                DataGridView.Columns.Add(textColumn)

                textColumn.Dispose()
            End If
        Next

        ' Inserted last, at position 0, so every data column's grid index is its myTable index
        ' plus one. With the query's column order, grid 1 is USER_ID, grid 3 is LASTNAME, and
        ' grids 7, 8, 9 and 20 are USER_PW, DESIGNATION_ID, DEPARTMENT_ID and OVERWRITE.
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn)
        With DataGridView.Columns.Item(0)
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With

        Dim dc As DataGridViewColumn
        For Each dc In DataGridView.Columns
            ' Only the check-box column stays editable.
            If Not dc.Index = 0 Then dc.ReadOnly = True
            ' These fixed positions assume the select list order above. Adding or reordering query
            ' columns would hide different columns.
            If dc.Index = 7 Or dc.Index = 8 Or dc.Index = 9 Or dc.Index = 20 Then
                dc.Visible = False
            End If
            If Language <> "ENGLISH" AndAlso dc.Index = 3 Then
                dc.Visible = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' First validates any card input, then appends filter clauses to a fixed joined SELECT. The
    ''' join includes USERTERM so that terminals can be filtered. Finally it runs the query and
    ''' binds the CardNoCnange result.
    ''' </summary>
    Private Sub QueryData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim row As Integer = 0
        Dim sql As String
        Dim BT As DataTable
        Dim Count_Start As Integer = 0
        Dim Card As String = ""

        Dim CompanyId As String
        Dim IdentityId As String

        ' 檢查卡號的格式
        If Not String.IsNullOrEmpty(Me.User_Id.Text) Or
           Not String.IsNullOrEmpty(Me.txtCompanyId.Text) Or
           Not String.IsNullOrEmpty(Me.txtIdentityId.Text) Then

            ' CheckCardNo returns a non-empty message when the input is rejected. The message is
            ' shown and no query runs.
            If Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal Or
               Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                Dim Message As String = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CheckCardNo(User_Id.Text, "")
                If Not String.IsNullOrEmpty(Message) Then
                    MessageBox.Show(Message)
                    Exit Sub
                End If
            Else
                Dim Message As String = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CheckCardNo(Me.txtCompanyId.Text, Me.txtIdentityId.Text)
                If Not String.IsNullOrEmpty(Message) Then
                    MessageBox.Show(Message)
                    Exit Sub
                End If
            End If
        End If


        ' ======================

        sql = "Select DISTINCT US.USER_ID , US.FIRSTNAME , US.LASTNAME , US.EMPLOYEE_ID , DP.DEPARTMENT_NAME , DS.DESIGNATION_NAME , US.USER_PW , US.DESIGNATION_ID , US.DEPARTMENT_ID , US.GROUP_ID , US.STATUS , US.WORK_MODE , US.WORK_START , US.WORK_END , US.REGISTER_MODE , US.CARD_STATE , US.CARD_START , US.CARD_END , US.FINGER_NUM , US.OVERWRITE , US.REGDATE , US.REGUSER From ((USERDATA As US left join DEPARTMENT As DP on US.DEPARTMENT_ID = DP.DEPARTMENT_ID) left join DESIGNATION As DS on  US.DESIGNATION_ID = DS.DESIGNATION_ID ) LEFT join USERTERM AS UT on US.USER_ID = UT.USER_ID where  "
        ' Counts the ticked terminals first, so the opening parenthesis and the " and " joins are
        ' only added when at least one terminal is ticked.
        For row = 0 To Base_TerminalID.Items.Count - 1
            If Base_TerminalID.GetItemChecked(row) Then
                Count_Start += 1
            End If
        Next
        If Count_Start > 0 Then
            sql += " ("
        End If
        For row = 0 To Base_TerminalID.Items.Count - 1
            If Base_TerminalID.GetItemChecked(row) Then
                ' SelectedValue is only read for the selected item, so each ticked row is selected
                ' in turn. The list is left with the last ticked item selected.
                Base_TerminalID.SelectedIndex = row
                sql += " UT.terminal_id = '" + Base_TerminalID.SelectedValue.ToString + "' or"
            End If
        Next
        If Count_Start > 0 Then
            ' StripStr is passed 2, the length of the trailing "or". With terminals T1 and T2
            ' ticked, the group ends "UT.terminal_id = 'T2' )".
            sql = StripStr(sql, "Right", 2) + ")"
        End If

        Card = ""
        ' Runs only when some card box has text. ChangeMode has emptied the boxes that are hidden
        ' in the current mode.
        If Not User_Id.Text = "" Or Not txtCompanyId.Text = "" Or Not txtIdentityId.Text = "" Then
            If Count_Start > 0 Then
                sql += " and "
            End If

            Select Case Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardMode

                Case CardMode.Decimal
                    ' Decimal input is limited to 10 characters. Here Card already carries the
                    ' closing "%'", while the Hex and CompanyNum branches append it when building
                    ' sql. For example, input 123 gives " US.User_Id LIKE '%123%'".
                    If User_Id.Text.Length > 10 Then
                        MessageBox.Show(Parameter.ini("Max10Card"))
                        Exit Sub
                    End If

                    ' Single quotes are doubled so the typed text stays inside the SQL string
                    ' literal.
                    Card = User_Id.Text.Replace("'", "''") + "%'"
                    sql += " US.User_Id LIKE '%" + Card
                Case CardMode.Hex

                    ' Hex input is limited to 8 characters and is converted by getSourceCard
                    ' before matching.
                    If User_Id.Text.Length > 8 Then
                        MessageBox.Show(Parameter.ini("Max8Card"))
                        Exit Sub
                    End If

                    Card = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.getSourceCard(User_Id.Text.Replace("'", "''"), False)
                    sql += " US.User_Id LIKE '%" + Card + "%'"
                Case CardMode.CompanyNum
                    If User_Id.Text.Length > 10 Then
                        MessageBox.Show(Parameter.ini("Max10Card_Comp"))
                        Exit Sub
                    End If

                    ' Company and identity parts are quote-escaped separately and combined by
                    ' getSourceCard into the value to match.
                    CompanyId = txtCompanyId.Text.Replace("'", "''")
                    IdentityId = txtIdentityId.Text.Replace("'", "''")

                    Card = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.getSourceCard(CompanyId, IdentityId, False)
                    sql += " US.User_Id LIKE '%" + Card + "%'"
            End Select
        End If
        ' =====================================================

        If Not Me.Department.SelectedIndex = -1 And CheckBox1.Checked = True Then
            ' Each clause prepends " and " when any earlier clause was written. A non-empty Card
            ' marks that the card clause was added.
            If Count_Start > 0 Or Card <> "" Then
                sql += " and "
            End If

            ' Appended without quotes: the value is the Department_id ValueMember set in
            ' Add_Dep_Des.
            sql += " US.Department_id = " & Me.Department.SelectedValue
        End If
        If Not Me.Designation.SelectedIndex = -1 And CheckBox2.Checked = True Then
            If Count_Start > 0 Or Card <> "" Or (Not Me.Department.SelectedIndex = -1 And CheckBox1.Checked = True) Then
                sql += " and "
            End If
            sql += " US.Designation_id = " & Me.Designation.SelectedValue
        End If
        If Not Employee_Id.Text = "" Then
            If Count_Start > 0 Or Card <> "" Or CheckBox1.Checked = True Or CheckBox2.Checked = True Then
                sql += " and "
            End If
            ' Employee id, first name and last name all match as substrings through LIKE with "%"
            ' on both sides.
            sql += " US.Employee_Id like '%" + Employee_Id.Text.Replace("'", "''") + "%'"
        End If
        If Not FirstName.Text = "" Then
            If Count_Start > 0 Or Card <> "" Or CheckBox1.Checked = True Or CheckBox2.Checked = True Or Not Employee_Id.Text = "" Then
                sql += " and "
            End If
            sql += " US.FirstName like '%" + FirstName.Text.Replace("'", "''") + "%'"
        End If
        If Not LastName.Text = "" Then
            If Count_Start > 0 Or Card <> "" Or CheckBox1.Checked = True Or CheckBox2.Checked = True Or Not Employee_Id.Text = "" Or Not FirstName.Text = "" Then
                sql += " and "
            End If
            sql += " US.LastName like '%" + LastName.Text.Replace("'", "''") + "%'"
        End If
        If CheckBox.Checked = True Then
            If Count_Start > 0 Or Card <> "" Or CheckBox1.Checked = True Or CheckBox2.Checked = True Or Not Employee_Id.Text = "" Or Not FirstName.Text = "" Or Not LastName.Text = "" Then
                sql += " and "
            End If
            ' The quoted slashes make Format emit a literal "/" rather than the culture's date
            ' separator. The # delimiters make the value a date literal in the SQL.
            sql += " US.RegDate = #" + Format(DateTime1.Value.Date, "yyyy '/' MM '/' dd") + "#"
        End If
        If Card_Check.Checked = True Then
            If Count_Start > 0 Or Card <> "" Or CheckBox1.Checked = True Or CheckBox2.Checked = True Or Not Employee_Id.Text = "" Or Not FirstName.Text = "" Or Not LastName.Text = "" Or CheckBox.Checked = True Then
                sql += " and "
            End If
            ' Matches users whose card state is 1 and whose card end equals the chosen day.
            sql += " US.CARD_STATE = 1 and US.CARD_END = #" + Format(Card_State.Value.Date, "yyyy '/' MM '/' dd") + "#"
        End If

        ' With no filter at all, StripStr is passed 7, the length of "where" plus its two trailing
        ' spaces, leaving a query with no WHERE clause.
        If Count_Start = 0 And Card = "" And CheckBox1.Checked = False And CheckBox2.Checked = False And Employee_Id.Text = "" And FirstName.Text = "" And LastName.Text = "" And CheckBox.Checked = False And Card_Check.Checked = False Then
            sql = StripStr(sql, "Right", 7)
        End If
        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL(sql, ds, "UserData")
        RemoteDB.Data_Close()

        ' VB names are case-insensitive, so bt is the BT local declared above.
        bt = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardNoCnange(ds.Tables("UserData"))

        DataGridView.DataSource = bt.DefaultView

        ' Labelled "Find", like GetOneUserData; only GetAllUserData uses "Total".
        Label10.Text = ini("Find") & " " & DataGridView.Rows.Count.ToString & " " & ini("Log1")

    End Sub
    ''' <summary>
    ''' Fills the Department and Designation combo boxes from their tables, sorted by id. QueryData
    ''' reads the ids through SelectedValue.
    ''' </summary>
    Private Sub Add_Dep_Des()
        Dim DT1 As New DataSet
        Dim linkRDT1 As DataView
        Dim DTy As New DataSet
        Dim linkRDTy1 As DataView

        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
        RemoteDB.GetDataSet("Department", DT1)
        RemoteDB.Data_Close()

        ' Empty filter and sort by Department_id. OriginalRows shows rows as loaded, without
        ' pending edits.
        linkRDT1 = New DataView(DT1.Tables("Department"), "", "Department_id", DataViewRowState.OriginalRows)
        Department.ValueMember = "Department_id"
        Department.DisplayMember = "Department_name"
        Department.DataSource = linkRDT1

        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()

        RemoteDB.GetDataSet("Designation", DTy)
        RemoteDB.Data_Close()

        linkRDTy1 = New DataView(DTy.Tables("Designation"), "", "Designation_id", DataViewRowState.OriginalRows)
        Designation.ValueMember = "Designation_id"
        Designation.DisplayMember = "Designation_name"
        Designation.DataSource = linkRDTy1

    End Sub
    ''' <summary>
    ''' Pressing the Add button shows its "_click" image. The file name's case differs from the
    ''' "Add_in.gif" loaded at startup, and this relies on the file system ignoring case.
    ''' </summary>
    Public Overloads Sub Add_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_click.gif")
        ToolStrip.Items(0).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' Release restores the resting "_in" image, just as MouseLeave does below.
    ''' </summary>
    Public Overloads Sub Add_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Add_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' Raised on every pointer move over the item, so the "_out" file is loaded again on each move.
    ''' </summary>
    Public Overloads Sub Add_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_out.gif")
        ToolStrip.Items(0).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Del_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_click.gif")
        ToolStrip.Items(1).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Del_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Del_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(1).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Del_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_out.gif")
        ToolStrip.Items(1).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Edit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_click.gif")
        ToolStrip.Items(2).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Edit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Edit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_in.gif")
        ToolStrip.Items(2).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Edit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_out.gif")
        ToolStrip.Items(2).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Updata_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_click.gif")
        ToolStrip.Items(3).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Updata_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Updata_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_in.gif")
        ToolStrip.Items(3).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Updata_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_out.gif")
        ToolStrip.Items(3).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Delter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Same press/release/hover pattern as Add, applied to item 4.
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/delter_Click.gif")
        ToolStrip.Items(4).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Delter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/delter_in.gif")
        ToolStrip.Items(4).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Delter_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/delter_in.gif")
        ToolStrip.Items(4).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub Delter_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/delter_out.gif")
        ToolStrip.Items(4).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub UpdataC_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(5).Image = Image.FromFile("images/Icons/UpdataC_click.gif")
        ToolStrip.Items(5).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub UpdataC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(5).Image = Image.FromFile("images/Icons/UpdataC_in.gif")
        ToolStrip.Items(5).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub UpdataC_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(5).Image = Image.FromFile("images/Icons/UpdataC_in.gif")
        ToolStrip.Items(5).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub UpdataC_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(5).Image = Image.FromFile("images/Icons/UpdataC_out.gif")
        ToolStrip.Items(5).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub GetAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Same pattern for item 6, the last button, which reloads the full list.
        ToolStrip.Items(6).Image = Image.FromFile("images/Icons/GetAll_click.gif")
        ToolStrip.Items(6).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub GetAll_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(6).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(6).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub GetAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip.Items(6).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(6).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub
    Public Overloads Sub GetAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(6).Image = Image.FromFile("images/Icons/GetAll_out.gif")
        ToolStrip.Items(6).ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Runs after Load, so the single row from GetOneUserData is replaced by the full list once the
    ''' form is visible. myTable is replaced at the same time.
    ''' </summary>
    Private Sub UserData_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        GetAllUserData()
    End Sub

    Private Sub UserData_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged
        ' 改變語系, 變更Label10 位置   通常改變語系會改變字串長度
        Add_Dep_Des()
        ' Places the count label 100 pixels right of and 5 pixels below the UnChecked control.
        Label10.Location = New Point(UnChecked.Location.X + 100, UnChecked.Location.Y + 5)
    End Sub
End Class
