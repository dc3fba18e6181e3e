''' <summary>
''' Manages automatic backup rules kept in the remote "AutoBakRule" table and the terminal time-sync
''' setting. The constructor sets captions from the ini lookup, loads the rules, builds the grid
''' columns with translated headers and fills the time pickers. Each read or write opens the remote
''' connection if it is not open and closes it afterwards. Adding sends one "Add" built from the
''' checked terminals and the chosen schedule, deleting sends one "Del" per ticked grid row, and
''' both then reload the rules. Button1 stores the time-sync choice in SYSTEM_P and, on success,
''' updates the shared settings and the main form's sync timer.
''' </summary>
Public Class AutoBak
    ''' <summary>
    ''' Refilled with the AutoBakRule table on every reload; myTable and BindingSource both point at
    ''' that table.
    ''' </summary>
    Private ds As New DataSet
    Private BindingSource As New BindingSource
    Private myTable As New DataTable
    
    ''' <summary>
    ''' Reloads the rules on every activation as well as after each add or delete.
    ''' </summary>
    Private Sub AutoBak_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call GetAllAutoData()
    End Sub

    Sub New()
        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        Query.Visible = False
        ToolStrip.Visible = False
        Me.Text = CStr(ini.Item("AutoBak"))
        Label2.Text = CStr(ini.Item("Every_Mode"))
        Label3.Text = CStr(ini.Item("Day"))
        Label4.Text = CStr(ini.Item("Hour"))
        Label5.Text = CStr(ini.Item("Minute"))
        Label6.Text = CStr(ini.Item("Time"))
        Add_AutoBak.Text = CStr(ini.Item("Add"))
        Del_AutoBak.Text = CStr(ini.Item("Del"))
        CheckBox3.Text = CStr(ini.Item("Auto_del"))
        CheckBox1.Text = CStr(ini.Item("Conf"))
        CheckBox2.Text = CStr(ini.Item("Enable"))
        Button1.Text = CStr(ini.Item("ConfSave"))
        CheckLog_bt.Text = CStr(ini.Item("CheckLog"))
        Call GetAllAutoData()
        Call DataGridView_Type()
        Call ComboBox_Type()
        Add_Mode.SelectedIndex = 0
        ' These match only because ComboBox_Type has just added the zero-padded strings.
        Add_Hour.SelectedItem = "00"
        Add_Minute.SelectedItem = "00"

        ' CheckBox2 is only ever set here, never cleared, so it stays unchecked unless time sync
        ' is enabled.
        set_ter_time.SelectedItem = Time_Sync_Time
        If Time_Sync_Enable = True Then
            CheckBox2.Checked = True
        End If
        ' The layout is set in code, so designer positions for these controls are replaced.
        DataGridView.Size = New Size(246, 303)
        Checked.Location = New Size(194, 331)
        UnChecked.Location = New Size(284, 331)
        RichTextBox1.Location = New Size(194, 356)
        RichTextBox1.Size = New Size(246, 110)
        DataGridView.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Checked.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        UnChecked.Anchor = AnchorStyles.Top Or AnchorStyles.Left

    End Sub

    ''' <summary>
    ''' Items are zero-padded text, so 7 becomes "07"; the add handler sends the selected text as
    ''' is.
    ''' </summary>
    Private Sub ComboBox_Type()
        Dim I As Integer
        For I = 0 To 23
            Add_Hour.Items.Add(Format(I, "00"))
        Next

        For I = 0 To 59
            Add_Minute.Items.Add(Format(I, "00"))
        Next
    End Sub

    ''' <summary>
    ''' Leaves the connection closed whatever its state was before the call.
    ''' </summary>
    Private Sub GetAllAutoData()
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If

        RemoteDB.GetDataSet("AutoBakRule", ds)
        RemoteDB.Data_Close()

        BindingSource.DataSource = ds.Tables("AutoBakRule")
        myTable = ds.Tables("AutoBakRule")
    End Sub

    ''' <summary>
    ''' Builds text columns by hand from the rule table's columns, with headers taken from a
    ''' translation lookup loaded from the [Table] rows for AUTOBAKRULE.
    ''' </summary>
    Private Sub DataGridView_Type()
        DataGridView.AutoGenerateColumns = False
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowHeadersVisible = False
        DataGridView.DataSource = BindingSource

        Dim Column As Windows.Forms.DataGridViewTextBoxColumn
        Dim SearchDs As New DataSet

        DataGridView.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.SystemColors.InactiveCaptionText                                                                         'set DataGridView Alternating row bkcolor

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'AUTOBAKRULE'", SearchDs, "Table")
        RemoteDB.Data_Close()

        ' Cleared first because this reload also refills the shared lookup; Hashtable-style Add
        ' would reject a repeated Fiel key.
        Parameter.table.Clear()
        With SearchDs
            Using dtr = .CreateDataReader
                While dtr.Read = True
                    ' Each key is a field code, and its value comes from the column named by the
                    ' current language.
                    Parameter.table.Add(dtr.Item("Fiel").ToString, dtr.Item(Parameter.Language).ToString)
                End While
            End Using
        End With

        ' This order sets the indexes used elsewhere: 0 is month, 1 is week and 2 is day.
        Add_Mode.Items.Add(Parameter.table.Item("EVERY_MONTH"))
        Add_Mode.Items.Add(Parameter.table.Item("EVERY_WEEK"))
        Add_Mode.Items.Add(Parameter.table.Item("EVERY_DAY"))

        Dim i As Integer
        For i = 0 To myTable.Columns.Count - 1 Step 1
            Column = New DataGridViewTextBoxColumn
            Column.DataPropertyName = myTable.Columns(i).ToString
            Column.HeaderText = Parameter.table.Item(myTable.Columns(i).ToString)
            Column.Name = myTable.Columns(i).ToString
            DataGridView.Columns.Add(Column)
            Column.Dispose()
        Next i

        ' Inserted after the data columns, so it shifts them right by one; index 1 is then the
        ' first table column, which the loop below hides.
        DataGridView.Columns.Insert(0, New DataGridViewCheckBoxColumn)
        With DataGridView.Columns(0)
            .HeaderText = "SET"
            .Frozen = True
            .DividerWidth = 1
        End With

        For Each item As DataGridViewColumn In DataGridView.Columns
            If item.Index <> 0 Then
                ' Only the checkbox column stays editable.
                item.ReadOnly = True
            End If
            If item.Index = 1 Then
                item.Visible = False
            End If
        Next

    End Sub

    Private Sub Del_AutoBak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Del_AutoBak.Click
        Dim Counter, Delcounter As Integer
        Dim answer As Integer
        Dim HashData As New Hashtable
        Dim Success As Boolean
        Counter = 0
        Delcounter = 0

        answer = MsgBox(ini!AYSTDD, MsgBoxStyle.OkCancel)
        If answer = vbOK Then
            Do While Counter < DataGridView.Rows.Count
                ' An untouched checkbox cell holds Nothing, which VB converts to False, so the row
                ' is skipped.
                If DataGridView.Rows(Counter).Cells(0).Value Then ''勾選要刪除的資料
                    ' The hashtable holds just the uid key and is cleared after each delete, so
                    ' every call deletes one row.
                    HashData.Add(DataGridView.Columns("uid").Name.ToString, DataGridView.Rows(Counter).Cells("uid").Value)

                    If RemoteDB.IsConnOK = False Then
                        RemoteDB.Data_Connect()
                    End If

                    ' The first delete takes its own result, and each later one is ANDed with the
                    ' running value. Results True, False, True give True, False, False, so one
                    ' failure marks the whole batch as failed.
                    Success = RemoteDB.Data("Del", "AutoBakRule", HashData) And (Delcounter = 0 OrElse Success)

                    Delcounter = Delcounter + 1
                    HashData.Clear()
                End If
                Counter = Counter + 1
            Loop
            RemoteDB.Data_Close()

            ' Success is True only when at least one row was deleted and none failed; a zero count
            ' means nothing was ticked.
            If Success = True Then
                MsgBox(ini!LogDeleted & "!")
            ElseIf Delcounter = 0 Then
                MsgBox(ini!NDIS & "!", MsgBoxStyle.Exclamation)
            Else
                MsgBox(ini!LogDeleteFail & "!", MsgBoxStyle.Critical)
            End If
            Call GetAllAutoData()
        End If
    End Sub

    Private Sub Add_Mode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_Mode.SelectedIndexChanged
        Dim I As Integer
        Select Case Add_Mode.SelectedIndex
            Case 0
                Add_Day.Items.Clear()
                Add_Day.Text = ""
                Add_Day.Enabled = True
                For I = 1 To 31
                    Add_Day.Items.Add(Format(I, "00"))
                Next
                Add_Day.SelectedItem = "01"
            Case 1
                Add_Day.Items.Clear()
                Add_Day.Text = ""
                Add_Day.Enabled = True
                Add_Day.Items.Add(ini!Sun)
                Add_Day.Items.Add(ini!Mon)
                Add_Day.Items.Add(ini!Tues)
                Add_Day.Items.Add(ini!Wed)
                Add_Day.Items.Add(ini!Thur)
                Add_Day.Items.Add(ini!Fri)
                Add_Day.Items.Add(ini!Sat)
                ' Index 0 is Sunday, so the weekly bak_day runs from 0 (Sunday) to 6 (Saturday).
                Add_Day.SelectedIndex = 0
            Case 2
                Add_Day.Items.Clear()
                Add_Day.Text = ""
                Add_Day.Enabled = False
        End Select
    End Sub

    Private Sub Add_AutoBak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Add_AutoBak.Click
        Dim SelDay As Integer
        Dim Success As Boolean
        Dim HashData As New Hashtable
        Dim TerminalGroup As String = ""
        Dim EveryMode As String = ""
        Dim k As Integer
        For k = 0 To Base_TerminalID.Items.Count - 1
            If Base_TerminalID.GetItemChecked(k) = True Then
                ' Each checked item is selected in turn so that SelectedValue returns its value;
                ' the values are joined with commas, e.g. "3,7,".
                Base_TerminalID.SelectedIndex = k
                TerminalGroup = TerminalGroup & Base_TerminalID.SelectedValue.ToString & ","
            End If
        Next
        ' VB compares Nothing to a string as an empty string, so this catches the case where no
        ' terminal is checked.
        If TerminalGroup = Nothing Then
            MsgBox(ini!NTIS & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            TerminalGroup = StripStr(TerminalGroup, "Right", 1) ''去掉最後的逗號
        End If

        ''判斷類型
        Select Case Add_Mode.SelectedIndex
            Case 0 '月
                EveryMode = "MONTH"
            Case 1 '週
                EveryMode = "WEEK"
            Case 2 '日
                EveryMode = "DAY"
        End Select

        HashData.Add("terminal_group", TerminalGroup)
        HashData.Add("every_mode", EveryMode)
        ' Daily rules store no bak_day. Monthly rules store the index plus one, so index 4 becomes
        ' "5"; weekly rules store the index itself.
        If EveryMode <> "DAY" Then ''取值
            SelDay = Add_Day.SelectedIndex
            If EveryMode = "MONTH" Then ''dayid
                SelDay = SelDay + 1
            End If
            HashData.Add("bak_day", SelDay.ToString)
        End If

        HashData.Add("bak_hour", Add_Hour.SelectedItem)
        HashData.Add("bak_min", Add_Minute.SelectedItem)
        ' The checkbox states go in as Booleans, unlike the other values, which are strings.
        HashData.Add("Auto_Conf", CheckBox1.Checked)
        HashData.Add("Auto_del", CheckBox3.Checked)

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If

        Success = RemoteDB.Data("Add", "AutoBakRule", HashData)
        RemoteDB.Data_Close()

        HashData.Clear()
        If Success Then
            MsgBox(ini!ADIS & "!")
        Else
            MsgBox(ini!ADIF & "!", MsgBoxStyle.Critical)
        End If
        Call GetAllAutoData()
    End Sub

    ''' <summary>
    ''' Saves time sync as parameter_1 "3" when enabled or "0" when disabled, with the chosen time
    ''' in parameter_2, updating the SYSTEM_P row whose sp_name is "Time_Sync".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Success As Boolean
        Dim HashData As New Hashtable
        If CheckBox2.Checked = True Then
            HashData.Add("parameter_1", "3")
        Else
            HashData.Add("parameter_1", "0")
        End If

        HashData.Add("parameter_2", set_ter_time.SelectedItem)
        HashData.Add("sp_name", "Time_Sync")

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If

        Success = RemoteDB.Data("Mod", "SYSTEM_P", HashData, "sp_name")

        RemoteDB.Data_Close()

        HashData.Clear()

        ' The shared settings and the main form's timer change only after the database update
        ' succeeds, so they stay in step with the stored row.
        If Success Then
            If CheckBox2.Checked = True Then
                Time_Sync_Enable = True
            Else
                Time_Sync_Enable = False
            End If
            Time_Sync_Time = set_ter_time.SelectedItem
            MainForm.Time_S = 25
            If Time_Sync_Enable = True Then
                MainForm.Timer_Sync.Enabled = True
            Else
                MainForm.Timer_Sync.Enabled = False
            End If
            MsgBox(ini!SIS & "!")
        Else
            MsgBox(ini!SIF & "!", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub CheckLog_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckLog_bt.Click
        ' Opens the log window modally, so this form waits until it closes.
        AutoLog.ShowDialog()
    End Sub
End Class
