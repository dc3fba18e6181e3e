' Windows form that lists time-zone records from the TIMEZONE table in a grid, lets the user tick
' rows to delete them, and opens other dialogs to add, edit or update records. Each time zone
' holds three slots per weekday plus three holiday slots, each an id into TIMESET. The grid shows
' the TIME_SET text for each id and keeps the raw ids in hidden columns. GetAllTimeData must run
' before DataGridView_Type, because the grid's columns are built from the table it loads into the
' shared ds and myTable. A delete also removes TIMESET rows that no remaining time zone still
' uses, and the five toolbar buttons swap their icons on mouse events.
Option Explicit On
Imports System.Windows.Forms
Public Class Time_Zone

    ''' <summary>
    ''' Shared by GetAllTimeData, QueryData and Del_Click: it holds the "Timezone" table shown in
    ''' the grid and, after a delete, the "Timeset" table.
    ''' </summary>
    Dim ds As New DataSet()
    ''' <summary>
    ''' Set as the grid's data source in DataGridView_Type and pointed at ds.Tables("Timezone") by
    ''' GetAllTimeData, so the grid reads whatever that table holds.
    ''' </summary>
    Dim BindingSource As New BindingSource
    ''' <summary>
    ''' The same table object as ds.Tables("Timezone"); its columns decide which grid columns
    ''' DataGridView_Type creates.
    ''' </summary>
    Dim myTable As New DataTable
    Public Sub New()
        InitializeComponent()
        ' The toolbar items must exist before the captions below are set, since those lines reach
        ' them by index 0 to 4.
        ToolStripAdd()
        Me.Text = ini("Timezone")
        Label1.Text = ini("Timezone_Name")
        ToolStrip.Items(0).Text = ini("Add")
        ToolStrip.Items(1).Text = ini("Del")
        ToolStrip.Items(2).Text = ini("Edit")
        ToolStrip.Items(3).Text = ini("Updata")
        ToolStrip.Items(4).Text = ini("GetAll")
        ' Must come before DataGridView_Type: myTable starts with no columns, so building the grid
        ' first would give it only the checkbox column.
        GetAllTimeData()
        DataGridView_Type()
    End Sub
#Region "Add ToolStrip"

    ''' <summary>
    ''' The order of these names fixes each button's index, and the handlers in ToolStripAddItem and
    ''' the captions in New rely on that order.
    ''' </summary>
    Private Sub ToolStripAdd()

        Dim ToolStr(4) As String

        ToolStr = New String() {"Add", "Del", "Edit", "Updata", "GetAll"}

        ToolStripAddItem(ToolStr)
      
    End Sub

    ''' <summary>
    ''' Adds one icon-only button per name, then wires click and mouse events by position. This
    ''' assumes the toolbar was empty, so the first added item has index 0.
    ''' </summary>
    Private Sub ToolStripAddItem(ByVal ToolStr() As String)
        Dim i As Integer

        ' UBound of a five-name array is 4, so the loop runs five times.
        For i = 0 To UBound(ToolStr)

            'Add ToolStrip Item
            ToolStrip.Items.Add(ToolStr(i))

            ' AutoSize is off so the fixed 50 by 40 size holds whatever the icon's size.
            ToolStrip.Items(i).AutoSize = False
            ToolStrip.Items(i).Size = New System.Drawing.Size(50, 40)
            ToolStrip.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            ' The path is relative, so it resolves against the process's current directory; for
            ' "Del" it loads images/Icons/Del_in.gif.
            ToolStrip.Items(i).Image = Image.FromFile("images/Icons/" & ToolStr(i).ToString() & "_in.gif")
            ' With no scaling the icon is drawn at its own pixel size inside the 50 by 40 item.
            ToolStrip.Items(i).ImageScaling = ToolStripItemImageScaling.None
        Next

        'Add ToolStrip Item clickevent
        AddHandler ToolStrip.Items(0).Click, AddressOf Adds_Click
        AddHandler ToolStrip.Items(1).Click, AddressOf Del_Click
        AddHandler ToolStrip.Items(2).Click, AddressOf Edit_Click
        AddHandler ToolStrip.Items(3).Click, AddressOf Updata_Click
        AddHandler ToolStrip.Items(4).Click, AddressOf GetAll_Click

        'Add ToolStrip Item mousedown
        AddHandler ToolStrip.Items(0).MouseDown, AddressOf Add_MouseDown
        AddHandler ToolStrip.Items(1).MouseDown, AddressOf Del_MouseDown
        AddHandler ToolStrip.Items(2).MouseDown, AddressOf Edit_MouseDown
        AddHandler ToolStrip.Items(3).MouseDown, AddressOf Updata_MouseDown
        AddHandler ToolStrip.Items(4).MouseDown, AddressOf GetAll_MouseDown

        'Add ToolStrip Item mouseleave
        AddHandler ToolStrip.Items(0).MouseLeave, AddressOf Add_MouseLeave
        AddHandler ToolStrip.Items(1).MouseLeave, AddressOf Del_MouseLeave
        AddHandler ToolStrip.Items(2).MouseLeave, AddressOf Edit_MouseLeave
        AddHandler ToolStrip.Items(3).MouseLeave, AddressOf Updata_MouseLeave
        AddHandler ToolStrip.Items(4).MouseLeave, AddressOf GetAll_MouseLeave

        'Add ToolStrip Item mouseup
        AddHandler ToolStrip.Items(0).MouseUp, AddressOf Add_MouseUp
        AddHandler ToolStrip.Items(1).MouseUp, AddressOf Del_MouseUp
        AddHandler ToolStrip.Items(2).MouseUp, AddressOf Edit_MouseUp
        AddHandler ToolStrip.Items(3).MouseUp, AddressOf Updata_MouseUp
        AddHandler ToolStrip.Items(4).MouseUp, AddressOf GetAll_MouseUp

        'Add ToolStrip Item mousemove
        AddHandler ToolStrip.Items(0).MouseMove, AddressOf Add_MouseMove
        AddHandler ToolStrip.Items(1).MouseMove, AddressOf Del_MouseMove
        AddHandler ToolStrip.Items(2).MouseMove, AddressOf Edit_MouseMove
        AddHandler ToolStrip.Items(3).MouseMove, AddressOf Updata_MouseMove
        AddHandler ToolStrip.Items(4).MouseMove, AddressOf GetAll_MouseMove

        ' The search button runs the name filter in QueryData.
        AddHandler Query.Click, AddressOf QueryData


    End Sub
#End Region

    ''' <summary>
    ''' Sets the shared Status to "Add" before opening Set_TimeZone; ShowDialog blocks until that
    ''' dialog closes.
    ''' </summary>
    Private Sub Adds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Status = "Add"
        Set_TimeZone.ShowDialog()
    End Sub

    ''' <summary>
    ''' Deletes every ticked row except time zones 0 and 1, then removes TIMESET entries that no
    ''' remaining time zone refers to, and shows a single message describing the outcome.
    ''' </summary>
    Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Check table value for delete value
        Dim i As Integer
        Dim CountNum As Integer = 0 'Count when check value but has number 0 or 1 cannot delete

        Dim SuccessDel As Boolean = False
        ' Reused for each delete: it holds one key, the id column's name, mapped to that row's id.
        Dim Collen As New Hashtable()
        i = 0
        Dim flag As Integer
        Dim ReDataS As String
        flag = MsgBox(ini("AYSTDD"), MsgBoxStyle.OkCancel)

        If flag = MsgBoxResult.Ok Then

            ' Opened once before the loop; Data is called for each ticked row on this connection.
            If Not RemoteDB.IsConnOK Then
                RemoteDB.Data_Connect()
            End If

            Dim DataGridViewCount As Integer = 0

            '-----------------------------Delete action--------------------------
            For DataGridViewCount = 0 To DataGridView.Rows.Count - 1
                ' Column 0 is the checkbox column; a checkbox never touched holds Nothing, which
                ' converts to False here.
                If DataGridView.Rows(DataGridViewCount).Cells(0).Value Then
                    ' Ids 0 and 1 are never deleted; ticking them only raises CountNum, which
                    ' picks the message at the end.
                    If DataGridView.Rows(DataGridViewCount).Cells("timezone_id").Value <> 0 AndAlso DataGridView.Rows(DataGridViewCount).Cells("timezone_id").Value <> 1 Then
                        'Action here
                        Collen.Add(DataGridView.Columns("TIMEZONE_ID").Name.ToString(), DataGridView.Rows(DataGridViewCount).Cells("Timezone_id").Value)
                        ' This stays True only while every delete so far has succeeded, and decides
                        ' the final message.
                        SuccessDel = RemoteDB.Data("Del", "Timezone", Collen, Nothing) And (i = 0 OrElse SuccessDel)
                        ' i counts attempted deletes. The line above joins with And rather than
                        ' AndAlso, so Data runs for every ticked row even after an earlier
                        ' failure.
                        i += 1
                        ' Cleared so the next row's call carries only its own id; Hashtable.Add
                        ' would throw if the same key were added twice.
                        Collen.Clear()
                   
                    Else
                        CountNum += 1

                    End If

                End If
            Next

            ' Starts with every TIME_SET text. Entries still used by a remaining time zone are
            ' struck off below, and whatever is left gets deleted.
            Dim AllData As New List(Of String)

            ' Loads the TIMESET rows so a "Timeset" table in ds can be read next.
            RemoteDB.GetDataSet("Timeset", ds)
            Using TimeSetReader As DataTableReader = ds.Tables("Timeset").CreateDataReader()
                While TimeSetReader.Read()
                    AllData.Add(TimeSetReader("TIME_SET"))
                End While
            End Using

            'Get All data of gridview refresh
            GetAllTimeData()

            ' Grid columns from index 3 on hold the TIME_SET texts (3 to 26) and the raw ids (27
            ' to 50), so c + 3 runs from 3 to Columns.Count - 1. Example: if TIMESET holds A and B
            ' and only A appears in any row, B stays in AllData and is deleted.
            For CDataGridView As Integer = 0 To DataGridView.Rows.Count - 1
                For c As Integer = 0 To DataGridView.Columns.Count - 4
                    If AllData.Contains(DataGridView.Rows(CDataGridView).Cells(c + 3).Value) Then
                        ' Remove takes out one occurrence per match found.
                        AllData.Remove(DataGridView.Rows(CDataGridView).Cells(c + 3).Value)
                    End If
                Next
            Next

            ' GetAllTimeData closed the connection, so it is reopened before the deletes.
            If Not RemoteDB.IsConnOK() Then
                RemoteDB.Data_Connect()
            End If

            For i2 As Integer = 0 To AllData.Count - 1
                ' Quotes are doubled so a value such as a'b is sent as 'a''b' and stays one
                ' literal.
                ReDataS = "Delete from TIMESET where TIME_SET = " & "'" & Replace(AllData(i2), "'", "''") & "'"
                RemoteDB.Decide_Data(ReDataS)
            Next

            RemoteDB.Data_Close()

            ' True only when at least one delete ran and every one of them succeeded.
            If SuccessDel = True Then
                MsgBox(ini("LogDeleted") & "!")
            Else
                ' i = 0 means no delete was attempted: either only ids 0 or 1 were ticked
                ' (CountNum > 0) or nothing was ticked.
                If i = 0 Then
                    If CountNum > 0 Then 'Title can't delete
                        MsgBox(ini("CDCNTD") & "!", MsgBoxStyle.Critical)
                    Else
                        MsgBox(ini("NDIS") & "!", MsgBoxStyle.Exclamation)
                    End If
                Else
                    ' Reached when at least one delete ran and at least one returned False.
                    MsgBox(ini("LogDeleteFail") & "!", MsgBoxStyle.Critical)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies the focused row, not the ticked ones, into the shared DataS array and opens
    ''' Set_TimeZone with Status "Mod".
    ''' </summary>
    Private Sub Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' 26 slots: 0 is the id, 1 the name, and 2 to 25 the 24 slot texts, three per day from
        ' Monday to Sunday and then holidays.
        ReDim DataS(25)

        If DataGridView.Rows.Count = 0 Then
            MsgBox(ini("NoData") & "!", MsgBoxStyle.Exclamation)
        Else
            Dim EditCount As Integer
            EditCount = DataGridView.CurrentRow.Index

            ' Cells(1) is TIMEZONE_ID because the checkbox column sits at 0; a row with id 0 is
            ' refused with a message.
            If DataGridView.Rows(EditCount).Cells(1).Value <> 0 Then

                DataS(0) = DataGridView.Rows(EditCount).Cells("timezone_id").Value
                DataS(1) = DataGridView.Rows(EditCount).Cells("timezone_name").Value.ToString
                ' The slot values copied here are the looked-up TIME_SET texts, not the raw
                ' TIMESET ids.
                DataS(2) = DataGridView.Rows(EditCount).Cells("mon_1").Value
                DataS(3) = DataGridView.Rows(EditCount).Cells("mon_2").Value
                DataS(4) = DataGridView.Rows(EditCount).Cells("mon_3").Value
                DataS(5) = DataGridView.Rows(EditCount).Cells("tues_1").Value
                DataS(6) = DataGridView.Rows(EditCount).Cells("tues_2").Value
                DataS(7) = DataGridView.Rows(EditCount).Cells("tues_3").Value
                DataS(8) = DataGridView.Rows(EditCount).Cells("wed_1").Value
                DataS(9) = DataGridView.Rows(EditCount).Cells("wed_2").Value
                DataS(10) = DataGridView.Rows(EditCount).Cells("wed_3").Value
                DataS(11) = DataGridView.Rows(EditCount).Cells("thur_1").Value
                DataS(12) = DataGridView.Rows(EditCount).Cells("thur_2").Value
                DataS(13) = DataGridView.Rows(EditCount).Cells("thur_3").Value
                DataS(14) = DataGridView.Rows(EditCount).Cells("fri_1").Value
                DataS(15) = DataGridView.Rows(EditCount).Cells("fri_2").Value
                DataS(16) = DataGridView.Rows(EditCount).Cells("fri_3").Value
                DataS(17) = DataGridView.Rows(EditCount).Cells("sat_1").Value
                DataS(18) = DataGridView.Rows(EditCount).Cells("sat_2").Value
                DataS(19) = DataGridView.Rows(EditCount).Cells("sat_3").Value
                DataS(20) = DataGridView.Rows(EditCount).Cells("sun_1").Value
                DataS(21) = DataGridView.Rows(EditCount).Cells("sun_2").Value
                DataS(22) = DataGridView.Rows(EditCount).Cells("sun_3").Value
                DataS(23) = DataGridView.Rows(EditCount).Cells("hol_1").Value
                DataS(24) = DataGridView.Rows(EditCount).Cells("hol_2").Value
                DataS(25) = DataGridView.Rows(EditCount).Cells("hol_3").Value

                Status = "Mod"
                Set_TimeZone.ShowDialog()

            Else
                MsgBox(ini("TDINM") & "!", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens Up_Timezone modally; this form does not reload its grid afterwards.
    ''' </summary>
    Private Sub Updata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Up_Timezone.ShowDialog()

    End Sub


#Region "Import Setup Page"

    ''' <summary>
    ''' Reloads every time zone, without the name filter that QueryData adds.
    ''' </summary>
    Private Sub GetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetAllTimeData()
    End Sub

    Public Sub GetAllTimeData()
        Dim strQuery As String = ""

        ' Each scalar subquery swaps a slot's TIMESET id for its TIME_SET text, giving NULL when
        ' no TIMESET row matches. The raw ids follow, for 50 result columns: id, name, 24 texts
        ' and 24 ids.
        strQuery = "Select TIMEZONE_ID , TIMEZONE_NAME , (SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.MON1 = TIMESET.TIME_ID) AS MON_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.MON2 = TIMESET.TIME_ID) AS MON_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.MON3 = TIMESET.TIME_ID) AS MON_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.TUES1 = TIMESET.TIME_ID) AS TUES_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.TUES2 = TIMESET.TIME_ID) AS TUES_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.TUES3 = TIMESET.TIME_ID) AS TUES_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.WED1 = TIMESET.TIME_ID) AS WED_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.WED2 = TIMESET.TIME_ID) AS WED_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.WED3 = TIMESET.TIME_ID) AS WED_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.THUR1 = TIMESET.TIME_ID) AS THUR_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.THUR2 = TIMESET.TIME_ID) AS THUR_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.THUR3 = TIMESET.TIME_ID) AS THUR_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.FRI1 = TIMESET.TIME_ID) AS FRI_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.FRI2 = TIMESET.TIME_ID) AS FRI_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.FRI3 = TIMESET.TIME_ID) AS FRI_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SAT1 = TIMESET.TIME_ID) AS SAT_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SAT2 = TIMESET.TIME_ID) AS SAT_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SAT3 = TIMESET.TIME_ID) AS SAT_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SUN1 = TIMESET.TIME_ID) AS SUN_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SUN2 = TIMESET.TIME_ID) AS SUN_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SUN3 = TIMESET.TIME_ID) AS SUN_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.HOL1 = TIMESET.TIME_ID) AS HOL_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.HOL2 = TIMESET.TIME_ID) AS HOL_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.HOL3 = TIMESET.TIME_ID) AS HOL_3 , " & _
        "MON1 , MON2 , MON3 , " & _
        "TUES1 ,TUES2 , TUES3 , " & _
        "WED1 , WED2 , WED3 , " & _
        "THUR1 , THUR2 , THUR3 , " & _
        "FRI1 , FRI2 , FRI3 , " & _
        "SAT1 , SAT2 , SAT3 , " & _
        "SUN1 , SUN2 , SUN3 , " & _
        "HOL1 , HOL2 , HOL3 " & _
        "FROM TIMEZONE"

        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If

        ' The rows go into ds under "Timezone", the name BindingSource and myTable are then
        ' pointed at.
        RemoteDB.ExecuteSQL(strQuery, ds, "Timezone")
        RemoteDB.Data_Close()

        BindingSource.DataSource = ds.Tables("Timezone")

        myTable = ds.Tables("Timezone")

    End Sub

    ''' <summary>
    ''' Builds the grid columns by hand from myTable, adds a checkbox column in front, and hides the
    ''' raw id columns.
    ''' </summary>
    Private Sub DataGridView_Type()

        DataGridView.AutoGenerateColumns = False 'disable adding columns automatically
        DataGridView.AllowUserToAddRows = False 'disable new row append by user
        DataGridView.RowHeadersVisible = False
        DataGridView.DataSource = BindingSource 'BindingSource is an object that defined in the "class" part
        Dim col As DataGridViewTextBoxColumn
        ' This local ds shadows the field, so loading the headers leaves the shared Timezone data
        ' untouched.
        Dim ds As New DataSet()

        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = SystemColors.InactiveCaptionText

        If Not RemoteDB.IsConnOK() Then
            RemoteDB.Data_Connect()
        End If

        ' Each row of [Table] for TIMEZONE maps a field name in column Fiel to a header held in
        ' the column named by Language.
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'TIMEZONE'", ds, "Table")
        RemoteDB.Data_Close()


        ' Emptied first so only this form's headers are held.
        table.Clear()
        'Get DataGridview field
        Using TableReader As DataTableReader = ds.CreateDataReader()
            While TableReader.Read()
                table.Add(TableReader("Fiel").ToString(), TableReader(Language).ToString())
            End While
        End Using

        For i As Integer = 0 To myTable.Columns.Count() - 1
            col = New DataGridViewTextBoxColumn
            col.DataPropertyName = myTable.Columns(i).ToString() 'Define field from table 
            ' The header is looked up by the data column's name, so the Fiel values must match the
            ' query's column names.
            col.HeaderText = table(myTable.Columns(i).ToString()) 'Or DataGridView's Column value 
            col.Name = myTable.Columns(i).ToString()
            DataGridView.Columns.Add(col)
            col.Dispose()

        Next

        ' Inserting at 0 shifts every data column right by one: TIMEZONE_ID lands at 1 and the raw
        ' ids at 27 to 50.
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn())
        With DataGridView.Columns(0)
            .HeaderText = "SET"
            .Frozen = True 'Can't slide this column
            .DividerWidth = 1 'Layer size

        End With

        For Each column As DataGridViewColumn In DataGridView.Columns
            If column.Index <> 0 Then
                ' Only the checkbox column stays editable.
                column.ReadOnly = True
            End If

            ' These are the 24 raw id columns. Example: MON1 is result column 26 and sits at index
            ' 27 after the insert; HOL3 is 49 and ends at 50.
            If column.Index = 27 OrElse column.Index = 28 OrElse column.Index = 29 OrElse column.Index = 30 OrElse column.Index = 31 OrElse column.Index = 32 OrElse column.Index = 33 _
                OrElse column.Index = 34 OrElse column.Index = 35 OrElse column.Index = 36 OrElse column.Index = 37 OrElse column.Index = 38 OrElse column.Index = 39 OrElse column.Index = 40 _
                OrElse column.Index = 41 OrElse column.Index = 42 OrElse column.Index = 43 OrElse column.Index = 44 OrElse column.Index = 45 OrElse column.Index = 46 OrElse column.Index = 47 _
                OrElse column.Index = 48 OrElse column.Index = 49 OrElse column.Index = 50 Then

                column.Visible = False
            End If

        Next

    End Sub

    ''' <summary>
    ''' Runs the same query as GetAllTimeData, narrowed to names that contain the search text.
    ''' </summary>
    Private Sub QueryData(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strQuery As String = ""

        strQuery = "Select TIMEZONE_ID , TIMEZONE_NAME , (SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.MON1 = TIMESET.TIME_ID) AS MON_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.MON2 = TIMESET.TIME_ID) AS MON_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.MON3 = TIMESET.TIME_ID) AS MON_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.TUES1 = TIMESET.TIME_ID) AS TUES_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.TUES2 = TIMESET.TIME_ID) AS TUES_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.TUES3 = TIMESET.TIME_ID) AS TUES_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.WED1 = TIMESET.TIME_ID) AS WED_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.WED2 = TIMESET.TIME_ID) AS WED_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.WED3 = TIMESET.TIME_ID) AS WED_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.THUR1 = TIMESET.TIME_ID) AS THUR_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.THUR2 = TIMESET.TIME_ID) AS THUR_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.THUR3 = TIMESET.TIME_ID) AS THUR_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.FRI1 = TIMESET.TIME_ID) AS FRI_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.FRI2 = TIMESET.TIME_ID) AS FRI_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.FRI3 = TIMESET.TIME_ID) AS FRI_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SAT1 = TIMESET.TIME_ID) AS SAT_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SAT2 = TIMESET.TIME_ID) AS SAT_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SAT3 = TIMESET.TIME_ID) AS SAT_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SUN1 = TIMESET.TIME_ID) AS SUN_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SUN2 = TIMESET.TIME_ID) AS SUN_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.SUN3 = TIMESET.TIME_ID) AS SUN_3 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.HOL1 = TIMESET.TIME_ID) AS HOL_1 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.HOL2 = TIMESET.TIME_ID) AS HOL_2 , " & _
        "(SELECT TIME_SET FROM TIMESET WHERE TIMEZONE.HOL3 = TIMESET.TIME_ID) AS HOL_3 , " & _
        "MON1 , MON2 , MON3 , " & _
        "TUES1 ,TUES2 , TUES3 , " & _
        "WED1 , WED2 , WED3 , " & _
        "THUR1 , THUR2 , THUR3 , " & _
        "FRI1 , FRI2 , FRI3 , " & _
        "SAT1 , SAT2 , SAT3 , " & _
        "SUN1 , SUN2 , SUN3 , " & _
        "HOL1 , HOL2 , HOL3 " & _
        "FROM TIMEZONE"


        ' With an empty box no WHERE clause is added, so every time zone is returned.
        If Time_name.Text <> "" Then
            ' The % on both sides matches the text anywhere in the name, so "Day" becomes '%Day%'.
            ' Quotes are doubled as in the delete statement.
            strQuery &= " where timezone_name like" & "'%" & Replace(Time_name.Text, "'", "''") & "%' "
        End If


        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If

        ' Fills the same "Timezone" name that BindingSource is already bound to; BindingSource is
        ' not pointed at it again here.
        RemoteDB.ExecuteSQL(strQuery, ds, "Timezone")
        RemoteDB.Data_Close()

    End Sub
#End Region

#Region "Add ToolStrip Item mouseevent"
    ''' <summary>
    ''' Each button cycles through three icons: _click while pressed, _out while the pointer moves
    ''' over it, and _in otherwise.
    ''' </summary>
    Sub Add_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_click.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' Releasing the button restores the resting icon.
    ''' </summary>
    Sub Add_MouseUp(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' Leaving the button also restores the resting icon, even if it is still pressed.
    ''' </summary>
    Sub Add_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_in.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    ''' <summary>
    ''' MouseMove fires on each pointer movement over the item and reloads the hover icon each time.
    ''' </summary>
    Sub Add_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(0).Image = Image.FromFile("images/Icons/add_out.gif")
        ToolStrip.Items(0).ImageScaling = ToolStripItemImageScaling.None
    End Sub

    ''' <summary>
    ''' The same icon states as the Add button, for the Del button at index 1.
    ''' </summary>
    Sub Del_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(1).Image = Image.FromFile("images/Icons/del_click.gif")
        ToolStrip.Items(1).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Del_MouseUp(ByVal sender As System.Object, ByVal e As MouseEventArgs)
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
    ''' The same icon states, for the Edit button at index 2.
    ''' </summary>
    Sub Edit_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(2).Image = Image.FromFile("images/Icons/edit_click.gif")
        ToolStrip.Items(2).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Edit_MouseUp(ByVal sender As System.Object, ByVal e As MouseEventArgs)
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
    ''' The same icon states, for the Updata button at index 3.
    ''' </summary>
    Sub Updata_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(3).Image = Image.FromFile("images/Icons/updata_click.gif")
        ToolStrip.Items(3).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub Updata_MouseUp(ByVal sender As System.Object, ByVal e As MouseEventArgs)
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
    ''' The same icon states, for the GetAll button at index 4.
    ''' </summary>
    Sub GetAll_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_click.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub GetAll_MouseUp(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub GetAll_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_in.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub
    Sub GetAll_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ToolStrip.Items(4).Image = Image.FromFile("images/Icons/GetAll_out.gif")
        ToolStrip.Items(4).ImageScaling = ToolStripItemImageScaling.None
    End Sub

#End Region


End Class
