' Shows door access log records from the database in a paged grid whose rows can be ticked, and
' lets the user filter, delete, clear and export them. Paging state lives in the fields page,
' pagetotal, Total and pagemax. GetTotal has to run before ModPage and Get1000DoorLog, because it
' sets the pagemax that both of them read. QueryData turns the filter controls into a WHERE body
' kept in serch_SQL and turns serch_mode on; getReconrdCount and Get1000DoorLog then add that body
' to their count and page queries until Getall_Click sets the mode back to False. The eight image
' buttons of ToolStrip are created in code and wired by position to click handlers and to mouse
' handlers that swap their icons, while ToolStripButton1 to 5 drive the pager.
Imports MelbeRio.Zalvilin.MelbeRio.WinAP
Imports cydaLor.Utility.Sql

Public Class DoorLog

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Shared target of the ExecuteSQL calls that load log rows. Its "DoorLog" table is refilled by
    ''' each load or search and read back through ds.Tables("DoorLog").
    ''' </summary>
    Dim ds As DataSet = New DataSet()
    ''' <summary>
    ''' Bound to dgv by DataGridView_Type while the columns are built. Later loads replace that
    ''' binding with a DataView of the loaded rows.
    ''' </summary>
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' Last table of log rows loaded. DataGridView_Type creates one grid column for each of its
    ''' columns, so it must be filled before that method runs.
    ''' </summary>
    Dim myTable As DataTable = New DataTable
    ''' <summary>
    ''' Current page, counted from 1. Get1000DoorLog fetches rows (page-1)*pagetotal+1 to
    ''' page*pagetotal of the newest-first order, so page 2 at 500 rows per page means rows 501 to
    ''' 1000.
    ''' </summary>
    Dim page As Integer = 1
    ''' <summary>
    ''' Total is the row count from getReconrdCount. pagemax is the page count GetTotal derives from
    ''' it, and it is at least 1 even when Total is 0.
    ''' </summary>
    Dim Total, pagemax As Integer
    ''' <summary>
    ''' Rows per page, replaced by the choice in pagesize_cb. The starting 500 matches the item that
    ''' the constructor selects.
    ''' </summary>
    Dim pagetotal As Integer = 500
    ''' <summary>
    ''' Page number read from ToolStripTextBox1 by the Goto button. Integer.TryParse leaves it at 0
    ''' when the text is not a whole number.
    ''' </summary>
    Dim toppage As Integer
    ''' <summary>
    ''' Number of rows wanted from the current page, kept as text for the TOP clause: pagetotal, or
    ''' the remainder on the last page.
    ''' </summary>
    Dim topdata As String

    ''' <summary>
    ''' True while the grid shows a search result. The count and page queries then use serch_SQL.
    ''' </summary>
    Dim serch_mode As Boolean = False
    ''' <summary>
    ''' Condition text of the current search without the WHERE keyword, built in step with the query
    ''' in QueryData. When compared with Nothing, VB treats an empty string the same way, so either
    ''' one turns search mode off.
    ''' </summary>
    Dim serch_SQL As String

    ''' <summary>
    ''' Builds the toolbar, fills the page-size list and loads one page so that myTable has columns,
    ''' then builds the grid columns from it. ToolStripAdd has to come first, because Items(0) to
    ''' Items(7) exist only after it runs.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Mono lays the page box out at its TextBox's preferred width, which is 0 there. This keeps
        ' the designer's width of 100.
        ToolStripTextBox1.TextBox.MinimumSize = New Size(100, 0)

        ToolStripAdd()

        Me.Text = Parameter.ini("Log")
        Label2.Text = Parameter.ini("Card_NO")
        Label3.Text = Parameter.ini("Start_Day")
        Label4.Text = Parameter.ini("End_Day")
        Label5.Text = Parameter.ini("Department_Name")
        Label6.Text = Parameter.ini("Designation_Name")
        Label7.Text = Parameter.ini("Functionkey_Name")
        Label9.Text = Parameter.ini("Door_Number")

        ' Captions go by position, in the order ToolStripAdd created the items, so this list and
        ' the name array there must stay aligned.
        ToolStrip.Items(0).Text = Parameter.ini("Del")
        ToolStrip.Items(1).Text = Parameter.ini("UpdataC")
        ToolStrip.Items(2).Text = Parameter.ini("Delter")
        ToolStrip.Items(3).Text = Parameter.ini("GetAll")
        ToolStrip.Items(4).Text = Parameter.ini("Outport")
        ToolStrip.Items(5).Text = Parameter.ini("Loadlog")
        ToolStrip.Items(6).Text = Parameter.ini("DayLog")
        ToolStrip.Items(7).Text = Parameter.ini("DelAll")

        check1.Text = Parameter.ini("Checked")
        uncheck1.Text = Parameter.ini("UnChecked")
        Label10.Text = Parameter.ini("Employee_id")

        Dim pagesize_array() As String = {"100", "500", "1000", "3000", "5000", "8000"}
        For Each str_pagesize_array As String In pagesize_array
            pagesize_cb.Items.Add(str_pagesize_array)
        Next
        ' Selecting the item raises pagesize_cb_SelectedIndexChanged, so pagetotal is set to 500
        ' and a first count and load already happen here.
        pagesize_cb.SelectedIndex = 1


        ' GetTotal sets Total and pagemax, which ModPage and the TOP sizes in Get1000DoorLog
        ' depend on.
        Call GetTotal()
        Call ModPage()
        Call Get1000DoorLog()

        ToolStripLabel1.Text = Parameter.ini("TotalPage") + ":" + pagemax.ToString
        ToolStripTextBox1.Text = page.ToString
        ' Door_number starts on its first entry. The load after it refreshes the rows, and
        ' DataGridView_Type below needs myTable filled by one of these loads.
        Door_number.SelectedIndex = 0
        Call Get1000DoorLog()
        Call Add_Dep_Des()
        ' DataGridView_Type rebinds dgv to the empty BindingSource. The Shown handler loads the
        ' page again afterwards.
        DataGridView_Type()
        ' Shows the card search boxes that fit the current card mode and empties the hidden ones.
        Call ChangeMode()
    End Sub

#End Region
    ''' <summary>
    ''' Runs after the constructor and sets the pager from pagemax once more. The hidden
    ''' DataGridView is the second grid, which only GetAllDoorLog fills, while dgv is the grid on
    ''' show.
    ''' </summary>
    Private Sub DoorLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView.Dock = DockStyle.None
        DataGridView.Visible = False
        Checked.Visible = False
        UnChecked.Visible = False
        '----------------------------------------------------------
        serch_mode = False
        '----------------------------------------------------------
        If pagemax < 2 Then
            ' With a single page, all five pager buttons are off and the page box takes no typing.
            ' Otherwise back and first stay off, because the form opens on page 1.
            ToolStripButton2.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton3.Enabled = False
            ToolStripButton1.Enabled = False
            ToolStripButton5.Enabled = False
            '--------------------------------------
            ToolStripTextBox1.ReadOnly = True
            '--------------------------------------
        Else
            ToolStripButton2.Enabled = True
            ToolStripButton4.Enabled = True
            ToolStripButton3.Enabled = True
            ToolStripButton1.Enabled = False
            ToolStripButton5.Enabled = False
            '--------------------------------------
            ToolStripTextBox1.Enabled = True
            '--------------------------------------
        End If
    End Sub

    ''' <summary>
    ''' Returns every log row joined with the user, department, designation, terminal and function
    ''' key names, newest day first. search is a condition without a leading AND. A non-empty one is
    ''' joined after "WHERE 1=1" with AND, so "DL.DOOR_NUMBER = 1" becomes "WHERE 1=1 AND
    ''' DL.DOOR_NUMBER = 1". Any failure is rethrown as a new Exception whose message is the full
    ''' text of the original.
    ''' </summary>
    Public Function GetAllDataTable(ByVal search As String) As DataTable
        If Not String.IsNullOrEmpty(search) Then
            search = "AND " & search
        End If
        Dim db As New OleDbObject(RemoteDB.AccessDB)
        Try
            db.Open()
            Dim Query As String = ""

            Query = "Select DL.LOGID, DL.TERMINAL_ID, DL.LOG_DAY, DL.LOG_TIME, DL.USER_ID, DL.ACCESS_INDICATION, " & _
                    "DL.VERIFICATION_SOURCE, DL.VERIFY, DL.FUNCTION_KEY, DL.SLAVE_TID, DL.DOOR_NUMBER,UD.EMPLOYEE_ID,UD.FIRSTNAME ,UD.LASTNAME,DP.DEPARTMENT_NAME,DS.DESIGNATION_NAME ,FK.DESCRIPTION ,FK.FKEY_NAME ,TI.TERMINAL_NAME" & _
                    " from ((((DoorLog as DL left join UserData as UD on DL.USER_ID = UD.USER_ID) left join Department as DP on UD.Department_id = DP.Department_id)left join Designation as DS on UD.Designation_id = DS.Designation_id)left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID)left join FkeyData as FK on DL.Function_key=FK.Fkey_idx WHERE 1=1 " & search & " ORDER BY DL.LOG_DAY DESC"

            Dim dt As DataTable = db.getDataTable(Query)
            db.Close()
            Return dt
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Decimal and Hex card numbers are typed into Seacher_Card_NO, and any other mode uses the
    ''' pair txtCompanyId and txtIdentityId. The hidden boxes are emptied because QueryData tests
    ''' all three texts to decide whether a card filter is wanted.
    ''' </summary>
    Public Sub ChangeMode()
        Seacher_Card_NO.Visible = False
        txtCompanyId.Visible = False
        txtIdentityId.Visible = False
        If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
            Seacher_Card_NO.Visible = True

            txtCompanyId.Text = ""
            txtIdentityId.Text = ""
        Else
            txtCompanyId.Visible = True
            txtIdentityId.Visible = True
            Seacher_Card_NO.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads every log row with no paging, newest first with USER_ID as the last tie-break, and
    ''' binds the result to both grids. The count in Label8 comes from dgv.Rows.Count, which equals
    ''' the rows loaded once DataGridView_Type has turned off the new-row line.
    ''' </summary>
    Private Sub GetAllDoorLog()

        Dim Query As String

        Query = "Select DL.LOGID, DL.TERMINAL_ID, DL.LOG_DAY, DL.LOG_TIME, DL.USER_ID, DL.ACCESS_INDICATION, " & _
                "DL.VERIFICATION_SOURCE, DL.VERIFY, DL.FUNCTION_KEY, DL.SLAVE_TID, DL.DOOR_NUMBER,UD.EMPLOYEE_ID,UD.FIRSTNAME,UD.LASTNAME,DP.DEPARTMENT_NAME,DS.DESIGNATION_NAME ,FK.DESCRIPTION ,FK.FKEY_NAME ,TI.TERMINAL_NAME" & _
                " from ((((DoorLog as DL left join UserData as UD on DL.User_ID = UD.User_ID) left join Department as DP on UD.Department_id = DP.Department_id)" & _
                " left join Designation as DS on UD.Designation_id = DS.Designation_id) left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID) left join FkeyData as FK on DL.Function_key=FK.Fkey_idx order by DL.LOG_DAY desc, DL.LOG_TIME desc, DL.USER_ID desc"


        ' Connects only when no connection is open and closes again after the call. Each RemoteDB
        ' query in this form follows this pattern.
        If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL(Query, ds, "DoorLog")
        RemoteDB.Data_Close()
        myTable = ds.Tables("DoorLog")
        ' The loaded table goes through CardManage.CardNoCnange, and the grids show the table it
        ' returns, while myTable keeps the table as loaded.
        Dim dt As DataTable = MelbeRioContext.Current.CardManage.CardNoCnange(myTable)
        DataGridView.AutoGenerateColumns = False
        DataGridView.DataSource = dt.DefaultView
        dgv.AutoGenerateColumns = False
        dgv.DataSource = dt.DefaultView
        Label8.Text = Parameter.ini("Total") & " " & dgv.Rows.Count & " " & Parameter.ini("Log1")
    End Sub

    ''' <summary>
    ''' Loads the rows of the current page, binds them to dgv, then refreshes the page box and
    ''' labels. It needs page, pagetotal, Total and pagemax set beforehand, as GetTotal does.
    ''' ToolStrip1 is disabled during the load and enabled again only after the rows are bound.
    ''' </summary>
    Public Sub Get1000DoorLog()
        Try
            ' Grid and footer follow the form's size at each load.
            dgv.Width = Me.Width - 250
            dgv.Height = Me.Height - 150
            check1.Top = Me.Height - 100
            uncheck1.Top = Me.Height - 100
            Label8.Top = Me.Height - 95
            ToolStrip1.Enabled = False

            ' A full pagetotal of rows, except on the last page, where only the remainder exists.
            ' With Total 1234 and pagetotal 500, pagemax is 3 and page 3 asks for 1234 Mod 500 =
            ' 234 rows. With Total 1500 the remainder is 0, so page 3 asks for a full 500.
            If page = pagemax Then
                If Total Mod pagetotal = 0 Then
                    topdata = pagetotal.ToString
                Else
                    topdata = (Total Mod pagetotal).ToString
                End If
            Else
                topdata = pagetotal.ToString
            End If

            Dim Query As String
            ' An empty or Nothing serch_SQL turns search mode off, so the search branch below
            ' always has a condition after WHERE.
            If serch_SQL = Nothing Then serch_mode = False
            ' Page query in three layers. The innermost takes the newest page*pagetotal rows, the
            ' middle keeps the oldest topdata of those, which are the rows of this page, and the
            ' outer puts them back newest first. Page 2 at 500 rows takes the newest 1000, keeps
            ' rows 501 to 1000 and shows them from 501 down. LOGID is the last sort key in every
            ' layer, so rows with equal day and time keep one order throughout.
            If serch_mode Then
                Query = "SELECT * FROM (SELECT TOP " & topdata & " * FROM (Select Top " & (page * pagetotal).ToString & " DL.LOGID, DL.TERMINAL_ID, DL.LOG_DAY, DL.LOG_TIME, DL.USER_ID, DL.ACCESS_INDICATION, DL.VERIFICATION_SOURCE, DL.VERIFY, DL.FUNCTION_KEY, DL.SLAVE_TID, DL.DOOR_NUMBER,UD.EMPLOYEE_ID,UD.FIRSTNAME ,UD.LASTNAME,DP.DEPARTMENT_NAME,DS.DESIGNATION_NAME ,FK.DESCRIPTION ,FK.FKEY_NAME ,TI.TERMINAL_NAME" & _
                        " from ((((DoorLog as DL left join UserData as UD on DL.USER_ID = UD.USER_ID)left join Department as DP on UD.Department_id = DP.Department_id)left join Designation as DS" & _
                        " on UD.Designation_id = DS.Designation_id)left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID)left join FkeyData as FK on DL.Function_key=FK.Fkey_idx" & _
                        " WHERE " & serch_SQL & " order by DL.LOG_DAY desc, DL.LOG_TIME desc" & _
                        ",DL.LOGID DESC) t ORDER BY LOG_DAY ASC,LOG_TIME ASC,DL.LOGID ASC) t1 ORDER BY LOG_DAY DESC,LOG_TIME DESC,DL.LOGID DESC"
            Else
                ' Same three layers with no filter. WHERE 1=1 keeps the shape of the search
                ' branch.
                Query = "SELECT * FROM (SELECT TOP " & topdata & " * FROM (Select Top " & (page * pagetotal).ToString & " DL.LOGID, DL.TERMINAL_ID, DL.LOG_DAY, DL.LOG_TIME, DL.USER_ID, DL.ACCESS_INDICATION, DL.VERIFICATION_SOURCE, DL.VERIFY, DL.FUNCTION_KEY, DL.SLAVE_TID, DL.DOOR_NUMBER,UD.EMPLOYEE_ID,UD.FIRSTNAME ,UD.LASTNAME,DP.DEPARTMENT_NAME,DS.DESIGNATION_NAME ,FK.DESCRIPTION ,FK.FKEY_NAME ,TI.TERMINAL_NAME" & _
                             " from ((((DoorLog as DL left join UserData as UD on DL.USER_ID = UD.USER_ID)left join Department as DP on UD.Department_id = DP.Department_id)left join Designation as DS" & _
                             " on UD.Designation_id = DS.Designation_id)left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID)left join FkeyData as FK on DL.Function_key=FK.Fkey_idx" & _
                             " WHERE 1=1 order by DL.LOG_DAY desc, DL.LOG_TIME desc,DL.LOGID DESC) t ORDER BY LOG_DAY ASC,LOG_TIME ASC,DL.LOGID ASC) t1 ORDER BY LOG_DAY DESC,LOG_TIME DESC,DL.LOGID DESC"

            End If

            If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
            RemoteDB.ExecuteSQL(Query, ds, "DoorLog")
            RemoteDB.Data_Close()
            myTable = ds.Tables("DoorLog")

            Dim dt As DataTable = MelbeRioContext.Current.CardManage.CardNoCnange(myTable)
            dgv.AutoGenerateColumns = False
            dgv.DataSource = dt.DefaultView

            ToolStrip1.Enabled = True
            ToolStripTextBox1.Text = page.ToString
        Catch ex As Exception
            ' A failure is caught and its text kept only in this local. The labels below are still
            ' refreshed with whatever dgv holds.
            Dim str As String = ex.ToString
        End Try
        ToolStripLabel1.Text = Parameter.ini("TotalPage") + ":" + pagemax.ToString
        ' Label8 shows the number of rows on this page, not Total.
        Label8.Text = Parameter.ini("Top") & " " & dgv.Rows.Count & " " & Parameter.ini("Log1")

    End Sub


    ''' <summary>
    ''' Builds dgv's columns by hand: one text column per column of myTable, with headers from the
    ''' [Table] rows for DoorLog in the current language, plus a tick box column in front. Column
    ''' names equal the data column names, which lets Del_Click read the LOGID cell by name. It adds
    ''' columns each time it runs, and the constructor is its only caller here.
    ''' </summary>
    Private Sub DataGridView_Type()
        dgv.AutoGenerateColumns = False
        dgv.AllowUserToAddRows = False
        dgv.RowHeadersVisible = False
        dgv.DataSource = BindingSource
        Dim newColumn As DataGridViewTextBoxColumn
        Dim ds_table As New DataSet
        dgv.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText

        If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'DoorLog'", ds_table, "Table")
        RemoteDB.Data_Close()
        ' Parameter.table is cleared and refilled with field-to-caption pairs: the Fiel column
        ' gives the key, and the column named by Parameter.Language gives the caption.
        Parameter.table.Clear()

        Using dr As DataTableReader = ds_table.CreateDataReader()
            While dr.Read()
                Parameter.table.Add(dr("Fiel").ToString, dr(Parameter.Language).ToString)
            End While
        End Using

        For i As Integer = 0 To myTable.Columns.Count - 1
            newColumn = New DataGridViewTextBoxColumn()
            newColumn.DataPropertyName = myTable.Columns(i).ToString
            ' In these formats the "/" stands for the culture's date separator. LOG_TIME is shown
            ' as 24-hour time.
            If myTable.Columns(i).ToString = "LOG_DAY" Then
                newColumn.DefaultCellStyle.Format = "yyyy/MM/dd"
            ElseIf myTable.Columns(i).ToString = "LOG_TIME" Then
                newColumn.DefaultCellStyle.Format = "HH:mm:ss"
            End If
            newColumn.HeaderText = Parameter.table.Item(myTable.Columns(i).ToString)
            newColumn.Name = myTable.Columns(i).ToString
            dgv.Columns.Add(newColumn)
            newColumn.Dispose()
        Next

        ' Inserting at 0 shifts every data column up by one, so grid index n holds data column
        ' n-1. The checks below rely on this shift. The box column is frozen, so it stays in view
        ' when the grid scrolls sideways.
        dgv.Columns.Insert(0, New DataGridViewCheckBoxColumn())
        With dgv.Columns(0)
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With
        dgv.Columns(0).Width = 30

        Dim aColumn As DataGridViewColumn
        ' Only the tick box column can be edited. With the select list's column order, index 1 is
        ' LOGID and index 9 is FUNCTION_KEY, and both are hidden. Index 14, LASTNAME, is hidden as
        ' well unless the language is ENGLISH.
        For Each aColumn In dgv.Columns
            If aColumn.Index <> 0 Then
                aColumn.ReadOnly = True
            End If
            If aColumn.Index = 1 Or aColumn.Index = 9 Then
                aColumn.Visible = False
            End If
            If Parameter.Language <> "ENGLISH" Then
                If aColumn.Index = 14 Then
                    aColumn.Visible = False
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Fills the Department and Designation lists, each sorted by id, with the ids as values and
    ''' the names as text. QueryData filters on the selected id and treats 0 as no choice.
    ''' DataViewRowState.OriginalRows shows the rows as loaded. DoorLog_StyleChanged runs this
    ''' again.
    ''' </summary>
    Private Sub Add_Dep_Des()
        Dim Dep_ds As New DataSet, Des_ds As New DataSet
        If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
        RemoteDB.GetDataSet("Department", Dep_ds)
        RemoteDB.Data_Close()
        Dim Dep_dv As New DataView(Dep_ds.Tables("Department"), "", "Department_id", DataViewRowState.OriginalRows)
        Department.ValueMember = "Department_id"
        Department.DisplayMember = "Department_name"
        Department.DataSource = Dep_dv
        If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
        RemoteDB.GetDataSet("Designation", Des_ds)
        RemoteDB.Data_Close()
        Dim Des_dv As New DataView(Des_ds.Tables("Designation"), "", "Designation_id", DataViewRowState.OriginalRows)
        Designation.ValueMember = "Designation_id"
        Designation.DisplayMember = "Designation_name"
        Designation.DataSource = Des_dv
    End Sub

    ''' <summary>
    ''' Names of the eight buttons in toolbar order. Each name picks the button's icon files and, by
    ''' its position, its handlers. Reordering this array means reordering the AddHandler lines and
    ''' the captions in the constructor too.
    ''' </summary>
    Private Sub ToolStripAdd()
        Dim Str(7) As String
        Str(0) = "Del"
        Str(1) = "UpdataC"
        Str(2) = "Delter"
        Str(3) = "GetAll"
        Str(4) = "Outport"
        Str(5) = "Loadlog"
        Str(6) = "DayLog"
        Str(7) = "delAll"

        ToolStripAddItem(Str)

    End Sub

    Private Sub ToolStripAddItem(ByVal ToolStr() As String)

        Dim X As Integer

        ' Each button is fixed at 50 by 40 and shows only its icon. The icon is loaded from
        ' images/Icons/<name>_in.gif, a path taken relative to the working directory. A missing
        ' file makes Image.FromFile throw, and then the form cannot be built.
        For X = 0 To UBound(ToolStr)
            ToolStrip.Items.Add(ToolStr(X))
            ToolStrip.Items(X).AutoSize = False
            ToolStrip.Items(X).Size = New Size(50, 40)
            ToolStrip.Items(X).DisplayStyle = ToolStripItemDisplayStyle.Image
            ToolStrip.Items(X).Image = Image.FromFile("images/Icons/" + ToolStr(X).ToString + "_in.gif")
            ToolStrip.Items(X).ImageScaling = ToolStripItemImageScaling.None

        Next

        ' Handlers are bound by index, so Items(n) must be the button created from Str(n).
        AddHandler ToolStrip.Items(0).Click, AddressOf Del_Click
        AddHandler ToolStrip.Items(1).Click, AddressOf UpdataC_Click
        AddHandler ToolStrip.Items(2).Click, AddressOf Delter_Click
        AddHandler ToolStrip.Items(3).Click, AddressOf Getall_Click
        AddHandler ToolStrip.Items(4).Click, AddressOf Outport_Click
        AddHandler ToolStrip.Items(5).Click, AddressOf Loadlog_Click
        AddHandler ToolStrip.Items(6).Click, AddressOf DayLog_Click
        AddHandler ToolStrip.Items(7).Click, AddressOf delAll_Click

        AddHandler ToolStrip.Items(0).MouseDown, AddressOf Del_MouseDown
        AddHandler ToolStrip.Items(1).MouseDown, AddressOf UpdataC_MouseDown
        AddHandler ToolStrip.Items(2).MouseDown, AddressOf Delter_MouseDown
        AddHandler ToolStrip.Items(3).MouseDown, AddressOf Getall_MouseDown
        AddHandler ToolStrip.Items(4).MouseDown, AddressOf Outport_MouseDown
        AddHandler ToolStrip.Items(5).MouseDown, AddressOf Loadlog_MouseDown
        AddHandler ToolStrip.Items(6).MouseDown, AddressOf DayLog_MouseDown
        AddHandler ToolStrip.Items(7).MouseDown, AddressOf delAll_MouseDown

        AddHandler ToolStrip.Items(0).MouseLeave, AddressOf Del_MouseLeave
        AddHandler ToolStrip.Items(1).MouseLeave, AddressOf UpdataC_MouseLeave
        AddHandler ToolStrip.Items(2).MouseLeave, AddressOf Delter_MouseLeave
        AddHandler ToolStrip.Items(3).MouseLeave, AddressOf Getall_MouseLeave
        AddHandler ToolStrip.Items(4).MouseLeave, AddressOf Outport_MouseLeave
        AddHandler ToolStrip.Items(5).MouseLeave, AddressOf Loadlog_MouseLeave
        AddHandler ToolStrip.Items(6).MouseLeave, AddressOf DayLog_MouseLeave
        AddHandler ToolStrip.Items(7).MouseLeave, AddressOf delAll_MouseLeave

        AddHandler ToolStrip.Items(0).MouseUp, AddressOf Del_MouseUp
        AddHandler ToolStrip.Items(1).MouseUp, AddressOf UpdataC_MouseUp
        AddHandler ToolStrip.Items(2).MouseUp, AddressOf Delter_MouseUp
        AddHandler ToolStrip.Items(3).MouseUp, AddressOf Getall_MouseUp
        AddHandler ToolStrip.Items(4).MouseUp, AddressOf Outport_MouseUp
        AddHandler ToolStrip.Items(5).MouseUp, AddressOf Loadlog_MouseUp
        AddHandler ToolStrip.Items(6).MouseUp, AddressOf DayLog_MouseUp
        AddHandler ToolStrip.Items(7).MouseUp, AddressOf delAll_MouseUp

        AddHandler ToolStrip.Items(0).MouseMove, AddressOf Del_MouseMove
        AddHandler ToolStrip.Items(1).MouseMove, AddressOf UpdataC_MouseMove
        AddHandler ToolStrip.Items(2).MouseMove, AddressOf Delter_MouseMove
        AddHandler ToolStrip.Items(3).MouseMove, AddressOf Getall_MouseMove
        AddHandler ToolStrip.Items(4).MouseMove, AddressOf Outport_MouseMove
        AddHandler ToolStrip.Items(5).MouseMove, AddressOf Loadlog_MouseMove
        AddHandler ToolStrip.Items(6).MouseMove, AddressOf DayLog_MouseMove
        AddHandler ToolStrip.Items(7).MouseMove, AddressOf delAll_MouseMove

        ' The Query button is wired here as well, to QueryData.
        AddHandler Query.Click, AddressOf QueryData
    End Sub

#Region "Form Sub"

    ''' <summary>
    ''' Builds a search from the filter controls, shows its first page, and stores the condition in
    ''' serch_SQL so that later counts and page moves repeat it. Query and serch_SQL receive the
    ''' same pieces in the same order; Query also carries the select and join text. Filters are
    ''' joined with AND, and checked terminals with OR inside brackets. A card number that fails its
    ''' check stops the method before anything changes.
    ''' </summary>
    Private Sub QueryData(ByVal sender As Object, ByVal e As EventArgs)
        '=============================================================
        'Check Card No and Identity ID
        If Not String.IsNullOrEmpty(Seacher_Card_NO.Text) Or Not String.IsNullOrEmpty(txtCompanyId.Text) Or Not String.IsNullOrEmpty(txtIdentityId.Text) Then
            ' Runs only when some card box has text. A non-empty message from CheckCardNo is shown
            ' and ends the search.
            If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                Dim Msg As String = MelbeRioContext.Current.CardManage.CheckCardNo(Seacher_Card_NO.Text, "")
                If Not String.IsNullOrEmpty(Msg) Then
                    MessageBox.Show(Msg)
                    Exit Sub
                End If
            Else
                Dim Msg As String = MelbeRioContext.Current.CardManage.CheckCardNo(txtCompanyId.Text, txtIdentityId.Text)
                If Not String.IsNullOrEmpty(Msg) Then
                    MessageBox.Show(Msg)
                    Exit Sub
                End If
            End If
        End If
        '=============================================================
        Dim checknum As Integer = 0
        Dim i As Integer
        Dim Companyview As String
        Dim Identityview As String
        ' serch_SQL restarts from Nothing. When strings are appended with + or &, VB treats
        ' Nothing as an empty string.
        serch_SQL = Nothing
        ' Both TOP values are pagetotal, so only the newest page of matches is fetched here, which
        ' is page 1.
        Dim Query As String = "SELECT * FROM (SELECT TOP " & pagetotal.ToString & " * FROM (Select Top " & pagetotal.ToString & " DL.LOGID, DL.TERMINAL_ID, DL.LOG_DAY, DL.LOG_TIME, DL.USER_ID, DL.ACCESS_INDICATION, DL.VERIFICATION_SOURCE, DL.VERIFY, DL.FUNCTION_KEY, DL.SLAVE_TID, DL.DOOR_NUMBER,UD.EMPLOYEE_ID ,UD.FIRSTNAME ,UD.LASTNAME,DP.DEPARTMENT_NAME,DS.DESIGNATION_NAME ,FK.DESCRIPTION ,FK.FKEY_NAME ,TI.TERMINAL_NAME" & _
                                " from ((((DoorLog as DL left join UserData as UD on DL.USER_ID = UD.USER_ID)left join Department as DP on UD.Department_id = DP.Department_id)left join Designation as DS" & _
                                " on UD.Designation_id = DS.Designation_id)left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID)left join FkeyData as FK on DL.Function_key=FK.Fkey_idx WHERE "

        ' page goes back to 1 before this ModPage, which still sees the old pagemax. The count and
        ' the pager are redone after the query.
        page = 1
        ToolStripTextBox1.Text = page.ToString
        Call ModPage()


        ' Checked terminals are counted first, so the bracket is opened only when at least one is
        ' checked.
        For i = 0 To Base_TerminalID.Items.Count - 1
            If Base_TerminalID.GetItemChecked(i) = True Then
                checknum = checknum + 1
            End If
        Next

        If checknum > 0 Then
            Query = Query + "("
            serch_SQL = serch_SQL + "("
        End If


        For i = 0 To Base_TerminalID.Items.Count - 1
            If Base_TerminalID.GetItemChecked(i) = True Then
                ' Selecting the item makes SelectedValue the terminal id bound to it. The list's
                ' selection moves to each checked item in turn and ends on the last one.
                Base_TerminalID.SelectedIndex = i
                Query = Query & " DL.terminal_id = '" & Base_TerminalID.SelectedValue.ToString & "'" & " or"
                serch_SQL = serch_SQL & " DL.terminal_id = '" & Base_TerminalID.SelectedValue.ToString & "'" & " or"
            End If
        Next


        If checknum > 0 Then
            ' StripStr is passed 2, the length of the "or" left after the last terminal, before
            ' the bracket is closed. Two checked terminals a and b end up as the bracketed pair
            ' DL.terminal_id = 'a' or DL.terminal_id = 'b'.
            Query = CommonTool.StripStr(Query, "Right", 2) + ")"
            serch_SQL = CommonTool.StripStr(serch_SQL, "Right", 2) + ")"

        End If


        Dim card_num As String = ""

        If Not Seacher_Card_NO.Text = "" Or Not txtCompanyId.Text = "" Or Not txtIdentityId.Text = "" Then
            ' " and " is needed here only when a terminal bracket already stands before the card
            ' filter.
            If Not (checknum <= 0) Then
                Query = Query + " and "
                serch_SQL = serch_SQL + " and "
            End If

            Select Case MelbeRioContext.Current.CardManage.CardMode
                Case CardMode.Decimal
                    ' Decimal numbers are limited to 10 characters and matched as a substring of
                    ' DL.User_Id. Single quotes are doubled to fit the SQL literal.
                    If Seacher_Card_NO.Text.Length > 10 Then
                        MessageBox.Show(Parameter.ini("Max10Card"))
                        Exit Sub
                    Else
                        card_num = Seacher_Card_NO.Text.Replace("'", "''")
                        Query = Query + " DL.User_Id LIKE '%" + card_num + "%'"
                        serch_SQL = serch_SQL + " DL.User_Id LIKE '%" + card_num + "%'"
                    End If
                Case CardMode.Hex
                    ' Hex input is limited to 8 characters, and getSourceCard turns it into the
                    ' stored form before the same substring match.
                    If Seacher_Card_NO.Text.Length > 8 Then
                        MessageBox.Show(Parameter.ini("Max8Card"))
                        Exit Sub
                    Else
                        card_num = MelbeRioContext.Current.CardManage.getSourceCard(Seacher_Card_NO.Text.Replace("'", "''"), False)
                        Query = Query + " DL.User_Id LIKE '%" + card_num + "%'"
                        serch_SQL = serch_SQL + " DL.User_Id LIKE '%" + card_num + "%'"
                    End If
                Case CardMode.CompanyNum

                    If Seacher_Card_NO.Text.Length > 10 Then
                        MessageBox.Show(Parameter.ini("Max10Card_Comp"))
                        Exit Sub
                    End If
                    Dim sizecard As Integer = CInt(Seacher_Card_NO.Text.Length / 2) 'size / 2

                    Companyview = txtCompanyId.Text
                    Identityview = txtIdentityId.Text


                    ' In company mode, getSourceCard combines the company and identity boxes into
                    ' the number matched against DL.User_Id.
                    card_num = MelbeRioContext.Current.CardManage.getSourceCard(Companyview, Identityview, False)
                    Query = Query + " DL.User_Id LIKE '%" + card_num + "%'"
                    serch_SQL = serch_SQL + " DL.User_Id LIKE '%" + card_num + "%'"
            End Select
        End If

        ' The department id is added only when CheckBox2 is ticked and a department other than id
        ' 0 is chosen. Each later filter decides on a leading " and " by asking whether any
        ' terminal, a card number or an earlier filter box is in use. For example, with no
        ' terminal and no card, a ticked CheckBox2 makes the designation filter start with " and
        ' ".
        If Department.SelectedValue <> 0 And CheckBox2.Checked Then
            If Not (checknum <= 0 And card_num = "") Then
                Query = Query + " and "
                serch_SQL = serch_SQL + " and "
            End If
            Query = Query + ("UD.Department_id = " & Department.SelectedValue)
            serch_SQL = serch_SQL + ("UD.Department_id = " & Department.SelectedValue)
        End If

        If Designation.SelectedValue <> 0 And CheckBox3.Checked Then
            If checknum <= 0 And (card_num = "" And Not CheckBox2.Checked) Then
            Else
                Query = Query + " and "
                serch_SQL = serch_SQL + " and "
            End If
            Query = Query + ("UD.Designation_id = " & Designation.SelectedValue)
            serch_SQL = serch_SQL + ("UD.Designation_id = " & Designation.SelectedValue)
        End If

        ' The function key filter matches part of FK.Fkey_name and has no tick box: any text turns
        ' it on.
        If Function_key.Text <> "" Then
            If checknum <= 0 And (card_num = "" And Not CheckBox2.Checked And Not CheckBox3.Checked) Then
            Else
                Query = Query + " and "
                serch_SQL = serch_SQL + " and "
            End If
            Query = Query + "FK.Fkey_name like '%" + Function_key.Text.Replace("'", "''") + "%'"
            serch_SQL = serch_SQL + "FK.Fkey_name like '%" + Function_key.Text.Replace("'", "''") + "%'"
        End If

        If Door_number.Text <> "" And CheckBox4.Checked = True Then
            If checknum <= 0 And (card_num = "" And Not CheckBox2.Checked And Not CheckBox3.Checked And Function_key.Text = "") Then
            Else
                Query = Query + " and "
                serch_SQL = serch_SQL + " and "
            End If
            ' The door is taken from Door_number.SelectedIndex, so list position n stands for the
            ' value n in DL.DOOR_NUMBER.
            Query = Query + "DL.DOOR_NUMBER = " & Door_number.SelectedIndex
            serch_SQL = serch_SQL + "DL.DOOR_NUMBER = " & Door_number.SelectedIndex
        End If

        If Emploee_txt.Text <> "" Then
            If checknum <= 0 And (card_num = "" And Not CheckBox2.Checked And Not CheckBox3.Checked And Function_key.Text = "" And Not CheckBox4.Checked) Then
            Else
                Query = Query + " and "
                serch_SQL = serch_SQL + " and "
            End If
            ' The employee id is an exact text match. Emploee_txt_KeyPress keeps typed input to
            ' digits.
            Query = Query + "UD.EMPLOYEE_ID = '" + Emploee_txt.Text.Replace("'", "''") + "'"
            serch_SQL = serch_SQL + "UD.EMPLOYEE_ID = '" + Emploee_txt.Text.Replace("'", "''") + "'"
        End If

        '-----------------------------------------------------------------------------------------------------------------------------------------
        If CheckBox1.Checked = True Then
            If checknum <= 0 And (card_num = "" And Not CheckBox2.Checked And Not CheckBox3.Checked And Function_key.Text = "" And Not CheckBox4.Checked And Emploee_txt.Text = "") Then
            Else
                Query = Query + " and "
                serch_SQL = serch_SQL + " and "
            End If

            ' Access date literals go between # marks. The slashes are quoted in the format, so
            ' they stay literal slashes instead of the culture's date separator. BETWEEN includes
            ' both ends of the range.
            Query = Query + " DL.LOG_DAY BETWEEN #" + Format(Start_Day.Value, "yyyy '/' MM '/' dd") + "# and #" + Format(End_Day.Value, "yyyy '/' MM '/' dd") + "#"
            serch_SQL = serch_SQL + " DL.LOG_DAY BETWEEN #" + Format(Start_Day.Value, "yyyy '/' MM '/' dd") + "# and #" + Format(End_Day.Value, "yyyy '/' MM '/' dd") + "#"
        End If

        If checknum <= 0 AndAlso card_num = "" AndAlso Department.SelectedValue = 0 AndAlso Designation.SelectedValue = 0 AndAlso Function_key.Text = "" AndAlso Door_number.Text = "" AndAlso CheckBox1.Checked = False Then

            ' "WHERE " is six characters, the length cut from the end here.
            Query = Microsoft.VisualBasic.Left(Query, Query.Length - 6)
            serch_SQL = Microsoft.VisualBasic.Left(serch_SQL, serch_SQL.Length - 6)

        End If

        If serch_SQL = Nothing Then
            ' When no condition was added, "1=1" completes the trailing WHERE.
            Query = Query & "1=1"
        End If
        '---------------------------------------------------------------------------------------------------------------------------------------
        Query = Query + " order by DL.LOG_DAY desc, DL.LOG_TIME desc, DL.LOGID desc" & _
                ") t ORDER BY LOG_DAY ASC,LOG_TIME ASC,DL.LOGID ASC) t1 ORDER BY LOG_DAY DESC,LOG_TIME DESC,DL.LOGID DESC"

        ' The ordering matches Get1000DoorLog's three layers, so this first page equals what
        ' Get1000DoorLog returns for page 1 of the search.
        If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL(Query, ds, "DoorLog")
        RemoteDB.Data_Close()

        ' Search mode turns on only after the query has run. GetTotal then counts the matches, and
        ' moves between pages use serch_SQL.
        serch_mode = True
        Call GetTotal()
        Call ModPage()
        Dim datan As DataTable = MelbeRioContext.Current.CardManage.CardNoCnange(ds.Tables("DoorLog"))
        dgv.AutoGenerateColumns = False
        dgv.DataSource = datan.DefaultView
        ' Label8 reports the rows on this first page, while ToolStripLabel2, set by GetTotal,
        ' shows all matches.
        Label8.Text = Parameter.ini("Find") & " " & dgv.Rows.Count & " " & Parameter.ini("Log1")
    End Sub

    ''' <summary>
    ''' After confirmation, deletes each ticked row of the current page by its LOGID, one
    ''' RemoteDB.Data call per row, with progress shown in MainForm's bar and status label. The
    ''' final message depends on bl and total. bl True means every delete returned True, total 0
    ''' means nothing was ticked, and anything else means at least one delete returned False. The
    ''' page is then recounted and reloaded.
    ''' </summary>
    Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim total As Integer
        Dim count As Integer = 0
        total = 0
        Dim bl As Boolean = False
        Dim ht As Hashtable = New Hashtable

        Dim str As String
        Dim str1 As String

        Dim i As Integer
        Try
            str = Parameter.ini("AYSTDD") + "?"
            i = MsgBox(str, MsgBoxStyle.OkCancel)
            If i = MsgBoxResult.Ok Then
                ' The bar runs from 0 to the row count. Value is set before each row, so it shows
                ' rows looked at, not rows deleted.
                MainForm.ProgressBar.Maximum = dgv.Rows.Count
                MainForm.ProgressBar.Visible = True
                MainForm.StatusLabel1.Visible = True
                MainForm.StatusLabel1.Text = Parameter.ini("TotalDel") & "0" & Parameter.ini("Log1")
                While count < dgv.Rows.Count
                    MainForm.ProgressBar.Value = count
                    ' A tick cell never touched holds Nothing, which VB converts to False, so
                    ' those rows are skipped.
                    If dgv.Rows(count).Cells(0).Value Then
                        MainForm.StatusLabel1.Text = Parameter.ini("TotalDel") & (total + 1) & Parameter.ini("Log1")
                        ' ht holds one key, the LOGID column name, with this row's id. It is
                        ' cleared after each call so that the next row starts empty.
                        ht.Add(dgv.Columns("LOGID").Name.ToString, dgv.Rows(count).Cells("LOGID").Value)
                        If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
                        ' bl stays True only while every delete so far has succeeded. The message
                        ' below reflects it together with total.
                        bl = RemoteDB.Data("Del", "DoorLog", ht, Nothing) And (total = 0 OrElse bl)
                        total = total + 1
                        ht.Clear()
                    End If

                    count = count + 1
                End While

                RemoteDB.Data_Close()
                If bl Then
                    str1 = Parameter.ini("LogDeleted") + "!"
                    MsgBox(str1)
                ElseIf total = 0 Then
                    str1 = Parameter.ini("NDIS") + "!"
                    MsgBox(str1, MsgBoxStyle.Exclamation)
                Else
                    str1 = Parameter.ini("LogDeleteFail") + "!"
                    MsgBox(str1, MsgBoxStyle.Critical)
                End If
                ' GetTotal runs both before and after the reload. page keeps its value, so ModPage
                ' and Get1000DoorLog work with the new pagemax and the old page.
                GetTotal()
                Call ModPage()
                Get1000DoorLog()
                GetTotal()
                MainForm.ProgressBar.Visible = False
                MainForm.StatusLabel1.Visible = False

            End If
        Catch erro As Exception
            MsgBox(erro.ToString)
        End Try
    End Sub

    Private Sub UpdataC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the dialog modally. The grid is not reloaded here when the dialog closes.
        Down_DoorLog.ShowDialog()
    End Sub

    Private Sub Delter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Del_DoorLog.ShowDialog()
    End Sub

    ''' <summary>
    ''' Leaves search mode and reloads. page keeps its value, and serch_SQL keeps the last search,
    ''' which Outport_Click still passes on.
    ''' </summary>
    Private Sub Getall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        serch_mode = False
        Call GetTotal()
        Call ModPage()
        Call Get1000DoorLog()
    End Sub

    Private Sub Outport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bl As Boolean
        ' Hands the last search condition, Nothing if no search was made, to ConfSave.Save_File2
        ' and reports its Boolean result.
        bl = ConfSave.Save_File2(serch_SQL)
        If bl Then
            MsgBox("Save Log is Seccess!")
        Else
            MsgBox("Save Log is fail!")
        End If
    End Sub

    Private Sub Emploee_txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Emploee_txt.KeyPress
        ' Only digits and Backspace get through. Pasted text does not raise KeyPress.
        If e.KeyChar <> ControlChars.Back Then
            e.Handled = Not Char.IsDigit(e.KeyChar)
        End If

    End Sub


    Private Sub Loadlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Down_Txt.ShowDialog()
    End Sub

    Private Sub DayLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Log_Start_End.ShowDialog()
    End Sub

    ''' <summary>
    ''' After confirmation, removes every row of the doorlog table through Decide_Data, then
    ''' recounts and reloads under a wait cursor. serch_mode is left as it was.
    ''' </summary>
    Private Sub delAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim str As String = Parameter.ini("IsDelAll") + "?"
        Dim i As Integer = MsgBox(str, MsgBoxStyle.OkCancel)
        If i = MsgBoxResult.Ok Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If Not RemoteDB.IsConnOK() Then RemoteDB.Data_Connect()
            RemoteDB.Decide_Data("Delete * from doorlog")
            RemoteDB.Data_Close()
            GetTotal()
            Call ModPage()
            Call Get1000DoorLog()
            GetTotal()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub
#End Region


#Region "Tool Control"
    ''' <summary>
    ''' Icon swaps for the Del button: the _click image while pressed, the _in image after release
    ''' or when the pointer leaves, and the _out image while the pointer moves over it. Each event
    ''' loads the file from disk again, MouseMove included.
    ''' </summary>
    Sub Del_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/del_click.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Del_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub


    Sub Del_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/del_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Del_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/del_out.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Same pattern of icon swaps for Items(1), with the UpdataC image files.
    ''' </summary>
    Sub UpdataC_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/UpdataC_click.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub UpdataC_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/UpdataC_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub UpdataC_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/UpdataC_in.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub UpdataC_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/UpdataC_out.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Same pattern for Items(2), with the delter image files.
    ''' </summary>
    Sub Delter_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/delter_Click.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Delter_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/delter_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Delter_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/delter_in.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Delter_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/delter_out.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Same pattern for Items(3), with the GetAll image files.
    ''' </summary>
    Sub Getall_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/GetAll_click.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Getall_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Getall_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Getall_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/GetAll_out.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Same pattern for Items(4), with the outport image files.
    ''' </summary>
    Sub Outport_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/outport_click.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Outport_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/outport_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Outport_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/outport_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Outport_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/outport_out.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Same pattern for Items(5), with the Loadlog image files.
    ''' </summary>
    Sub Loadlog_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(5).Image = Image.FromFile("images/Icons/Loadlog_click.gif")
        ToolStrip.Items(5).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Loadlog_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(5).Image = Image.FromFile("images/Icons/Loadlog_in.gif")
        ToolStrip.Items(5).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Loadlog_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(5).Image = Image.FromFile("images/Icons/Loadlog_in.gif")
        ToolStrip.Items(5).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Loadlog_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(5).Image = Image.FromFile("images/Icons/Loadlog_out.gif")
        ToolStrip.Items(5).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Same pattern for Items(6), with the DayLog image files.
    ''' </summary>
    Sub DayLog_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(6).Image = Image.FromFile("images/Icons/DayLog_click.gif")
        ToolStrip.Items(6).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub DayLog_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(6).Image = Image.FromFile("images/Icons/DayLog_in.gif")
        ToolStrip.Items(6).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub DayLog_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(6).Image = Image.FromFile("images/Icons/DayLog_in.gif")
        ToolStrip.Items(6).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub DayLog_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(6).Image = Image.FromFile("images/Icons/DayLog_out.gif")
        ToolStrip.Items(6).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' Same pattern for Items(7), with the delAll image files.
    ''' </summary>
    Sub delAll_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(7).Image = Image.FromFile("images/Icons/delAll_click.gif")
        ToolStrip.Items(7).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub delAll_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(7).Image = Image.FromFile("images/Icons/delAll_in.gif")
        ToolStrip.Items(7).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub delAll_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ToolStrip.Items(7).Image = Image.FromFile("images/Icons/delAll_in.gif")
        ToolStrip.Items(7).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub delAll_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(7).Image = Image.FromFile("images/Icons/delAll_out.gif")
        ToolStrip.Items(7).ImageScaling = ToolStripItemImageScaling.None
    End Sub
#End Region

    ''' <summary>
    ''' Reloads once the form is on screen. This restores dgv's binding, which DataGridView_Type had
    ''' replaced with the empty BindingSource.
    ''' </summary>
    Private Sub DoorLog_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        GetTotal()
        Call ModPage()
        Call Get1000DoorLog()
    End Sub

    ''' <summary>
    ''' Refreshes the department and designation lists on each style change. The log is reloaded
    ''' only when Parameter.Log_Search_Switch is set, and the flag is cleared so the reload happens
    ''' once for each time it is set.
    ''' </summary>
    Private Sub DoorLog_StyleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.StyleChanged
        Add_Dep_Des()
        If Parameter.Log_Search_Switch = True Then
            GetTotal()
            Call ModPage()
            Call Get1000DoorLog()
            Parameter.Log_Search_Switch = False
        End If
    End Sub

#Region "Tool Control"
    ''' <summary>
    ''' Previous page. It turns on next and last, and when the move lands on page 1 it also turns
    ''' off back and first. ModPage is not called, so these lines alone set the buttons.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If page = 2 Then
            page = page - 1
            Get1000DoorLog()
            ToolStripButton2.Enabled = False
            ToolStripButton1.Enabled = False
            ToolStripButton4.Enabled = True
            ToolStripButton5.Enabled = True
        Else
            page = page - 1
            Get1000DoorLog()
            ToolStripButton4.Enabled = True
            ToolStripButton5.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Next page. Landing on pagemax turns off next and last, and leaving page 1 turns on back and
    ''' first. The pagemax - 1 test comes first, so with two pages the move from page 1 takes the
    ''' first branch.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If page = pagemax - 1 Then
            page = page + 1
            Get1000DoorLog()
            ToolStripButton2.Enabled = True
            ToolStripButton1.Enabled = True
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
        ElseIf page = 1 And pagemax <> 1 Then
            page = page + 1
            Get1000DoorLog()
            ToolStripButton2.Enabled = True
            ToolStripButton1.Enabled = True
        Else
            page = page + 1
            Get1000DoorLog()
        End If
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Integer.TryParse(ToolStripTextBox1.Text, toppage)
        ' Only 1 to pagemax is accepted. Anything else, text that is no number included, shows
        ' "Page Erro" and keeps the current page.
        If toppage > 0 And toppage <= pagemax Then
            page = toppage
            Get1000DoorLog()
            ' ModPage runs after the load, so the buttons match the page jumped to.
            Call ModPage()
        Else
            MsgBox("Page Erro")
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' First page: back and first go off, next and last go on.
        page = 1
        Get1000DoorLog()
        ToolStripButton2.Enabled = False
        ToolStripButton1.Enabled = False
        ToolStripButton4.Enabled = True
        ToolStripButton5.Enabled = True
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Last page: next and last go off, back and first go on.
        page = pagemax
        Get1000DoorLog()
        ToolStripButton4.Enabled = False
        ToolStripButton5.Enabled = False
        ToolStripButton2.Enabled = True
        ToolStripButton1.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' Sets the pager buttons from page and pagemax. The first page disables back, the last page
    ''' disables forward, a single page disables everything including Goto, and a middle page
    ''' enables all. The page box takes typing exactly when Goto is enabled.
    ''' </summary>
    Public Sub ModPage()
        Try
            '第一頁
            If page = 1 And pagemax > 1 Then
                ToolStripButton2.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton4.Enabled = True
                ToolStripButton5.Enabled = True
                ToolStripButton3.Enabled = True
            ElseIf page = pagemax And pagemax <> 1 Then
                ToolStripButton4.Enabled = False
                ToolStripButton5.Enabled = False
                ToolStripButton2.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton3.Enabled = True

            ElseIf page = pagemax And pagemax = 1 Then
                ToolStripButton4.Enabled = False
                ToolStripButton5.Enabled = False
                ToolStripButton2.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton3.Enabled = False
            Else
                ' Reached for a middle page, and also when page lies outside 1 to pagemax, for
                ' example page 3 with pagemax 2.
                ToolStripButton2.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton4.Enabled = True
                ToolStripButton5.Enabled = True
                ToolStripButton3.Enabled = True
            End If
            ToolStripTextBox1.ReadOnly = Not ToolStripButton3.Enabled
        Catch ex As Exception
            ' Any error is shown as its full text.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the rows for the current mode and turns the count into pages by rounding up, with at
    ''' least one page. At 500 rows per page, 0 or 499 rows give 1 page, 500 give 1, 501 give 2 and
    ''' 1234 give 3.
    ''' </summary>
    Public Sub GetTotal()
        Total = getReconrdCount()
        ToolStripLabel2.Text = Parameter.ini("TotalData") + ":" + Total.ToString
        If Fix(Total / pagetotal) = 0 Then
            pagemax = 1
        ElseIf Total Mod pagetotal <> 0 Then
            pagemax = CInt(Fix(Total / pagetotal) + 1)
        Else
            pagemax = CInt(Fix(Total / pagetotal))
        End If
        ToolStripLabel1.Text = Parameter.ini("TotalPage") + ":" + pagemax.ToString
    End Sub

    ''' <summary>
    ''' Counts rows with the same joins as the page query, adding serch_SQL in search mode. On
    ''' failure the error is shown and 0 is returned, which GetTotal turns into one page. The
    ''' connection is closed in Finally whether or not the count succeeds.
    ''' </summary>
    Private Function getReconrdCount() As Integer
        Dim rtTotal As Integer = 0
        ' An empty serch_SQL forces search mode off here, as in Get1000DoorLog, so the count and
        ' the page query agree.
        If serch_SQL = Nothing Then 'P01
            serch_mode = False 'P01
        End If 'P01

        Dim mySql As String

        If Not serch_mode Then
            mySql = "Select COUNT(*) " & _
                    " from ((((DoorLog as DL left join UserData as UD on DL.USER_ID = UD.USER_ID)left join Department as DP on UD.Department_id = DP.Department_id)left join Designation as DS" & _
                    " on UD.Designation_id = DS.Designation_id)left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID)left join FkeyData as FK on DL.Function_key=FK.Fkey_idx WHERE 1=1"
        Else
            mySql = "Select COUNT(*) " & _
                    " from ((((DoorLog as DL left join UserData as UD on DL.USER_ID = UD.USER_ID)left join Department as DP on UD.Department_id = DP.Department_id)left join Designation as DS" & _
                    " on UD.Designation_id = DS.Designation_id)left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID)left join FkeyData as FK on DL.Function_key=FK.Fkey_idx WHERE " & serch_SQL
        End If


        Dim db As New OleDbObject(RemoteDB.AccessDB)
        Try
            db.Open()
            rtTotal = db.getRecordCount(mySql)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            db.Close()
        End Try

        Return rtTotal
    End Function

    ''' <summary>
    ''' Ticks every row of the current page; Del_Click acts on these ticks.
    ''' </summary>
    Private Sub check1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check1.Click

        For X As Integer = 0 To dgv.Rows.Count - 1
            dgv.Rows(X).Cells(0).Value = True

        Next
    End Sub

    ''' <summary>
    ''' Clears the tick on every row of the current page.
    ''' </summary>
    Private Sub uncheck1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uncheck1.Click
        For X As Integer = 0 To dgv.Rows.Count - 1
            dgv.Rows(X).Cells(0).Value = False
        Next

    End Sub

    Private Sub dgv_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellContentClick
        ' The grid ticks a clicked tick box itself. Ending the edit keeps the tick at once, so a
        ' toolbar button, which takes no focus, reads it.
        If e.ColumnIndex = 0 Then dgv.EndEdit()
    End Sub

    Private Sub dgv_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv.CellMouseClick
        ' Rows.Count is checked first because an empty grid has no CurrentRow. A header click has
        ' no row, and a click on the tick box itself is ticked by the grid.
        If dgv.Rows.Count = 0 OrElse e.RowIndex < 0 OrElse e.ColumnIndex = 0 Then Return
        ' A click anywhere else in a row toggles that row's tick.
        Dim i As Integer = dgv.CurrentRow.Index
        If dgv.Rows(i).Cells(0).Value = True Then
            dgv.Rows(i).Cells(0).Value = False
        Else
            dgv.Rows(i).Cells(0).Value = True
        End If
        dgv.CurrentRow.Selected = True
    End Sub

    Private Sub dgv_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.CurrentCellDirtyStateChanged
        ' Commits the tick box value as soon as it changes, so Cells(0).Value reads the new state
        ' straight away.
        If dgv.IsCurrentCellDirty Then
            dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub


    Private Sub pagesize_cb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pagesize_cb.SelectedIndexChanged

        ' CInt reads the item text, which is one of the six numbers the constructor added. The
        ' count and the page are redone with the new size, and page keeps its value.
        Dim int_pagesize As Integer = CInt(pagesize_cb.SelectedItem)
        pagetotal = int_pagesize
        Call GetTotal()
        Call ModPage()
        Call Get1000DoorLog()
    End Sub
End Class
