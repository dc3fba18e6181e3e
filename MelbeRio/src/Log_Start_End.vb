' Exports door-log punches for a date range in two shapes: a raw listing with each user's first
' and last punch per day, and a per-day attendance summary. On load the form fills a checked
' terminal list and a department combo from RemoteDB and sets localized captions from ini. Button1
' builds one Jet SQL query from the filter controls, runs it through RemoteDB and folds
' consecutive rows of the same user and day into one output line. Button3 opens BF.mdb through
' OleDb, selects the matching users and calls LogCompare for each. LogCompare rereads that user's
' punches and appends one late, leave-early, overtime and working-time line per day. Both exports
' append to a file in TextBox2's folder named after today's date, with commas for .txt and tabs
' for .xls.
Option Strict Off
Option Explicit On
Imports cydaLor
Imports MelbeRio.Zalvilin.MelbeRio.WinAP

''' <summary>
''' The filter controls (One, All, dep, Terminal_State, fkey_state, the date pickers, TextBox2,
''' File_Txt) are read directly by Button1, Button3 and LogCompare, so LogCompare uses whatever the
''' form shows while Button3's loop is running.
''' </summary>
Public Class Log_Start_End
    Private Sub Log_Start_End_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the TerminalInfo table is filled into this DataSet; the terminal list binds to it
        ' after the connection is closed.
        Dim ds As DataSet = New DataSet
        '取得Ter_id 到 listbox
        If Not RemoteDB.IsConnOK Then
            ' RemoteDB is connected only when it reports no live connection, and it is closed
            ' again right after the fetch, the same pattern every query in this form follows.
            RemoteDB.Data_Connect()
        End If

        RemoteDB.GetDataSet("TerminalInfo", ds)

        RemoteDB.Data_Close()
        ' The view has an empty row filter, is sorted on terminal_id and shows the rows' original
        ' versions, so the checked list shows every fetched terminal in ascending id order.
        Dim dv As DataView = New DataView(ds.Tables("TerminalInfo"), "", "terminal_id", DataViewRowState.OriginalRows)

        ' Both ValueMember and DisplayMember are terminal_id, so the text shown and the value the
        ' query builders read back through SelectedValue are the same id.
        Sub_TerminalID.DataSource = dv
        'listbox 選單內容
        Sub_TerminalID.ValueMember = "terminal_id"

        'Listbox 顯示內容
        Sub_TerminalID.DisplayMember = "terminal_id"


        '設定語言資訊
        Me.Text = ini("Log_Start_End")
        ' Label1 is given a caption here and again from the User_id key below, so the later
        ' assignment is the one shown.
        Label1.Text = ini("Terminal")
        Label6.Text = ini("Department")
        Ter_Checked.Text = ini("Checked")
        Ter_UnChecked.Text = ini("UnChecked")
        All.Text = ini("UserAll")
        One.Text = ini("UserOne")
        dep.Text = ini("LabelDepartment")
        fkey_state.Text = ini("Functionkey")
        Terminal_State.Text = ini("ChooseTer")
        Label1.Text = ini("User_id")
        Button1.Text = ini("OutputLog")
        Label2.Text = ini("Start_Day")
        Label3.Text = ini("End_Day")
        Button2.Text = ini("Explore")
        Button3.Text = ini("Att")
        GroupBox1.Text = ini("OutFormat")
        Label4.Text = ini("Road")

        ' The short date string is converted back to a Date, so both pickers start at today with
        ' no time part.
        Start_Date.Value = Date.Now.ToShortDateString
        End_Date.Value = Date.Now.ToShortDateString
        ' The department combo is filled here, after the captions, so dep1 already holds
        ' departments when the radio buttons first raise their events.
        Me.Add_Dep_Des()
        ' Index 0 in both function-key combos makes functionkey return "0" until the user picks
        ' something else.
        Me.fkey1.SelectedIndex = 0
        Me.fkey2.SelectedIndex = 0

        '卡號顯示及輸入判斷

        Me.txtCompanyId.Visible = False
        ' All three card inputs start hidden, then the card mode reveals either the single box or
        ' the company and identity pair.
        Me.txtIdentityId.Visible = False
        Me.TextBox1.Visible = False

        ' Decimal and Hex card modes take one card number in TextBox1; any other mode builds the
        ' card from a company id plus an identity id.
        If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
            Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then

            Me.TextBox1.Visible = True
        Else
            Me.txtCompanyId.Visible = True
            Me.txtIdentityId.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Ticks every terminal in the list. Its click only matters to the queries while Terminal_State
    ''' is checked.
    ''' </summary>
    Private Sub Ter_Checked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ter_Checked.Click

        Dim i As Integer
        For i = 0 To Sub_TerminalID.Items.Count - 1
            Sub_TerminalID.SetItemChecked(i, True)
        Next i

    End Sub

    ''' <summary>
    ''' Clears every tick. With none ticked, the query builders skip the terminal clause even when
    ''' Terminal_State is checked.
    ''' </summary>
    Private Sub Ter_UnChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ter_UnChecked.Click
        Dim i As Integer
        For i = 0 To Sub_TerminalID.Items.Count - 1
            Sub_TerminalID.SetItemChecked(i, False)
        Next i

    End Sub

    ''' <summary>
    ''' Acts only when All becomes checked. Turning All off is handled by the handler of the radio
    ''' button that was turned on.
    ''' </summary>
    Private Sub All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles All.CheckedChanged
        If All.Checked = True Then
            '若設備 CARD_MODE 為十進位或十六進位的話
            '則關閉輸入欄位
            If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
                Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                ' In single-box card modes only TextBox1 is disabled, because the company and
                ' identity boxes are hidden in those modes.
                Me.TextBox1.Enabled = False
            Else
                Me.txtCompanyId.Enabled = False
                Me.txtIdentityId.Enabled = False
            End If
            ' The department combo is disabled because the All query ignores departments.
            dep1.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Handles both directions. When One is turned on, the card input for the current mode is
    ''' enabled; when it is turned off, the input is disabled and dep1 is enabled.
    ''' </summary>
    Private Sub One_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles One.CheckedChanged
        If One.Checked = True Then
            '若設備 CARD_MODE 為十進位或十六進位的話
            '則開啟輸入欄位
            If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
                Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                Me.TextBox1.Enabled = True
            Else
                Me.txtCompanyId.Enabled = True
                Me.txtIdentityId.Enabled = True
            End If
            ' A single-user export ignores the department, so the combo is locked while One is
            ' checked.
            dep1.Enabled = False
        Else
            '若設備 CARD_MODE 為十進位或十六進位的話
            '則關閉輸入欄位
            If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
                Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                Me.TextBox1.Enabled = False
            Else
                Me.txtCompanyId.Enabled = False
                Me.txtIdentityId.Enabled = False

            End If
            ' Leaving One enables dep1 for the department export. All_CheckedChanged disables it
            ' again when All is the new choice.
            dep1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills dep1 from the Department table, sorted by Department_id. It shows Department_name and
    ''' yields Department_id, which the department exports splice into SQL unquoted.
    ''' </summary>
    Private Sub Add_Dep_Des()
        Dim DBds, ds, dbs As DataSet


        DBds = New DataSet
        ds = New DataSet
        dbs = New DataSet

        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If

        RemoteDB.GetDataSet("Department", DBds)
        RemoteDB.Data_Close()

        Dim dv As DataView
        dv = New DataView(DBds.Tables("Department"), "", "Department_id", DataViewRowState.OriginalRows)

        ' ValueMember and DisplayMember are set before DataSource, so the combo binds with the
        ' right columns at once.
        dep1.ValueMember = "Department_id"
        dep1.DisplayMember = "Department_name"
        dep1.DataSource = dv

    End Sub

    ''' <summary>
    ''' Shows or hides the terminal list and its two buttons. Hiding the list keeps its ticks, but
    ''' every query builder checks Terminal_State first, so hidden ticks have no effect.
    ''' </summary>
    Private Sub Terminal_State_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Terminal_State.CheckedChanged
        If Terminal_State.Checked = True Then
            Sub_TerminalID.Visible = True
            Ter_Checked.Visible = True
            Ter_UnChecked.Visible = True

        Else
            Sub_TerminalID.Visible = False
            Ter_Checked.Visible = False
            Ter_UnChecked.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the export folder into TextBox2. Cancelling leaves the previous text
    ''' unchanged.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dlg As New FolderBrowserDialog

        ' Rooting the browser at My Computer lets any local drive be chosen.
        dlg.RootFolder = Environment.SpecialFolder.MyComputer


        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox2.Text = dlg.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Raw punch export. It validates the card input and the dates, builds one SQL string from the
    ''' filters, runs it, then writes one line per user and day with the first and last punch times.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim ds As DataSet
        ' In the row loop, tmp_terminal_id holds the previous row's User_id, tmp_day its day and
        ' tmp_file its time. strErr holds the first time of the open line, and tmp_str holds the
        ' open line that has not yet been written.
        Dim Filename, Separator, Folder_Formate, strErr, tmp_str, tmp_day, tmp_file, tmp_terminal_id, Log_SQL As String
        ' Record_id first counts ticked terminals, then is reset to 1 and numbers the output
        ' lines.
        Dim Record_id As Integer
        Dim i As Integer
        Dim dbt As DataTable

        ' CheckCardNo is only consulted for a single-user export. A non-empty message means the
        ' card input was rejected, and the export stops before any query runs.
        If One.Checked = True Then
            '取得一般設備卡片號碼
            If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
                Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                '若設備 CARD_MODE 為十進位或十六進位的話
                '則檢查輸入卡號
                Dim errmsg As String = MelbeRioContext.Current.CardManage.CheckCardNo(Me.TextBox1.Text, "")
                If Not String.IsNullOrEmpty(errmsg) Then
                    MessageBox.Show(errmsg)
                    Exit Sub
                End If
            Else
                '檢查公司代碼及識別碼卡號
                Dim errmsg2 As String = MelbeRioContext.Current.CardManage.CheckCardNo(Me.txtCompanyId.Text, Me.txtIdentityId.Text)
                If Not String.IsNullOrEmpty(errmsg2) Then
                    MessageBox.Show(errmsg2)
                    Exit Sub
                End If
            End If
        End If

        ds = New DataSet
        Record_id = 0

        ' A single-box mode needs TextBox1; the pair mode stops if either the company id or the
        ' identity id is blank.
        If One.Checked = True Then
            If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
                Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                If TextBox1.Text = "" Then
                    MsgBox(ini("UISNV"), MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Else
                If txtCompanyId.Text = "" Or txtIdentityId.Text = "" Then
                    MsgBox(ini("UISNV"), MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
        End If
        ' Equal dates pass and export that one day, because the BETWEEN below includes both ends.
        If (End_Date.Value < Start_Date.Value) Then
            MsgBox(ini("IER"), MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' The base query keeps every user through LEFT JOINs to their door logs and departments.
        ' Jet needs the parentheses around the first join to chain a second one.
        Log_SQL = "SELECT US.User_id, US.Employee_id, US.Firstname,US.Lastname, DP.Department_Name, DL.Log_Day, DL.Log_Time , " & _
                    "DL.Terminal_ID FROM (USERDATA AS US LEFT JOIN DOORLOG AS DL ON US.User_Id=DL.User_id) LEFT JOIN Department AS DP ON US.Department_id=DP.Department_ID"


        ' Three query shapes follow: all users, one department (dep) and one card (the last Else).
        ' Each adds optional terminal and function-key clauses and the same ordering.
        If All.Checked = True Then
            If Terminal_State.Checked = True Then

                Record_id = 0
                '檢查選擇終端機數目(all)
                Log_SQL = Log_SQL + " where"
                For i = 0 To Sub_TerminalID.Items.Count - 1
                    If Sub_TerminalID.GetItemChecked(i) = True Then
                        Record_id += 1
                    End If
                Next i

                '找到選擇的終端機at ListBox     (all)
                If Record_id >= 1 Then

                    ' Example with terminals 1 and 3 ticked: " ( DL.terminal_ID = '1' or
                    ' DL.terminal_ID = '3' ) and" is appended before the date clause.
                    Log_SQL = Log_SQL + " ( "
                    For i = 0 To Sub_TerminalID.Items.Count - 1

                        If Sub_TerminalID.GetItemChecked(i) = True Then
                            ' Moving the selection to item i is how the loop reads that item's
                            ' bound terminal_id through SelectedValue. The list ends up selecting
                            ' the last ticked terminal.
                            Sub_TerminalID.SelectedIndex = i
                            Log_SQL = Log_SQL + " DL.terminal_ID = '" + Sub_TerminalID.SelectedValue.ToString + "' or "
                        End If
                    Next i
                    ' Removing three characters strips the trailing "or " but keeps the space
                    ' before it, so ")" closes the group and " and" joins the date clause.
                    Log_SQL = Microsoft.VisualBasic.Left(Log_SQL, Log_SQL.Length - 3) + ")" + " and"
                End If

                ' BETWEEN includes both days. Testing DL.Log_Day drops users with no door log rows
                ' despite the LEFT JOIN. The "/" in the pattern is quoted, so it stays a slash
                ' inside the # literal.
                Log_SQL = Log_SQL + " DL.Log_Day BETWEEN #" + Format(Start_Date.Value.Date, "yyyy '/' MM '/' dd") + "# and #" + Format(End_Date.Value.Date, "yyyy '/' MM '/' dd") + "# "

            Else
                Log_SQL = Log_SQL + " where DL.Log_Day BETWEEN #" + Format(Start_Date.Value.Date, "yyyy '/' MM '/' dd") + "# and #" + Format(End_Date.Value.Date, "yyyy '/' MM '/' dd") + "# "
            End If
            If fkey_state.Checked = True Then
                ' SelectedIndex is an Integer passed to String parameters; Option Strict Off turns
                ' index 2 into "2" for functionkey's Select Case.
                Log_SQL = Log_SQL + " and FUNCTION_KEY=" + functionkey(fkey1.SelectedIndex, fkey2.SelectedIndex)
            End If
            ' Ordering by user, day and time is what the row loop depends on. It compares each row
            ' only with the row before it, so a user's punches for a day must be adjacent and
            ' ascending.
            Log_SQL = Log_SQL + " ORDER BY US.User_id,DL.Log_Day, DL.Log_Time"


        Else

            If dep.Checked = True Then

                ' The department clause is built only when a department is chosen in dep1.
                If dep1.SelectedIndex <> -1 Then


                    ' Department_id is spliced without quotes, so it is compared as a number.
                    Log_SQL += " WHERE US.Department_id=" & dep1.SelectedValue
                    If Terminal_State.Checked = True Then

                        Record_id = 0
                        '檢查選擇終端機數目(all)
                        For i = 0 To Sub_TerminalID.Items.Count - 1

                            If Sub_TerminalID.GetItemChecked(i) = True Then
                                Record_id += 1
                            End If
                        Next i

                        '找到選擇的終端機(all)
                        If Record_id >= 1 Then

                            ' Here the WHERE already exists, so the terminal group is joined with
                            ' " and (" instead of opening a new WHERE.
                            Log_SQL = Log_SQL + " and ("
                            For i = 0 To Sub_TerminalID.Items.Count - 1

                                If Sub_TerminalID.GetItemChecked(i) = True Then
                                    Sub_TerminalID.SelectedIndex = i
                                    Log_SQL = Log_SQL + " DL.terminal_ID = '" + Sub_TerminalID.SelectedValue.ToString + "' or "
                                End If
                            Next i
                            ' The same three-character trim as in the All branch. No trailing "
                            ' and" is added here because the date clause brings its own.
                            Log_SQL = Microsoft.VisualBasic.Left(Log_SQL, Log_SQL.Length - 3) + ")"
                        End If

                        Log_SQL = Log_SQL + " and DL.Log_Day BETWEEN #" + Format(Start_Date.Value.Date, "yyyy '/' MM '/' dd") + "# and #" + Format(End_Date.Value.Date, "yyyy '/' MM '/' dd") + "# "

                    Else
                        Log_SQL = Log_SQL + "  and DL.Log_Day BETWEEN #" + Format(Start_Date.Value.Date, "yyyy '/' MM '/' dd") + "# and #" + Format(End_Date.Value.Date, "yyyy '/' MM '/' dd") + "# "
                    End If

                    If fkey_state.Checked = True Then
                        Log_SQL = Log_SQL + " and FUNCTION_KEY=" + functionkey(fkey1.SelectedIndex, fkey2.SelectedIndex)
                    End If
                End If
                Log_SQL = Log_SQL + " ORDER BY US.User_id,DL.Log_Day, DL.Log_Time"


            Else

                '取得設備卡片
                tmp_str = ""
                ' Decimal mode uses the typed number as is. Hex mode and the company and identity
                ' pair are turned into a source card number by getSourceCard before querying.
                If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal Then
                    tmp_str = TextBox1.Text
                ElseIf MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                    tmp_str = MelbeRioContext.Current.CardManage.getSourceCard(TextBox1.Text, False)

                Else
                    tmp_str = MelbeRioContext.Current.CardManage.getSourceCard(Me.txtCompanyId.Text, Me.txtIdentityId.Text, False)
                End If
                ' The card must be non-empty and made only of the characters 0 to 9 before it is
                ' placed unquoted in the SQL as a numeric User_Id.
                If Not IsCardDigits(tmp_str) Then
                    MsgBox(ini("UISNV"), MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' This is the single-card export, which matches US.User_Id against the converted
                ' card number.
                Log_SQL = Log_SQL + " where US.User_Id = " + tmp_str

                If Terminal_State.Checked = True Then

                    Record_id = 0
                    '檢查選擇終端機數目(all)
                    For i = 0 To Sub_TerminalID.Items.Count - 1

                        If Sub_TerminalID.GetItemChecked(i) = True Then
                            Record_id += 1
                        End If
                    Next i

                    '找到選擇的終端機(all)
                    If Record_id >= 1 Then

                        Log_SQL = Log_SQL + " and ("
                        For i = 0 To Sub_TerminalID.Items.Count - 1

                            If Sub_TerminalID.GetItemChecked(i) = True Then
                                Sub_TerminalID.SelectedIndex = i
                                Log_SQL = Log_SQL + " DL.terminal_ID = '" + Sub_TerminalID.SelectedValue.ToString + "' or "
                            End If
                        Next i
                        Log_SQL = Microsoft.VisualBasic.Left(Log_SQL, Log_SQL.Length - 3) + ")"
                    End If

                    Log_SQL = Log_SQL + " and DL.Log_Day BETWEEN #" + Format(Start_Date.Value.Date, "yyyy '/' MM '/' dd") + "# and #" + Format(End_Date.Value.Date, "yyyy '/' MM '/' dd") + "# "
                Else
                    Log_SQL = Log_SQL + "  and DL.Log_Day BETWEEN #" + Format(Start_Date.Value.Date, "yyyy '/' MM '/' dd") + "# and #" + Format(End_Date.Value.Date, "yyyy '/' MM '/' dd") + "# "

                End If
                If fkey_state.Checked = True Then
                    Log_SQL = Log_SQL + " and FUNCTION_KEY=" + functionkey(fkey1.SelectedIndex, fkey2.SelectedIndex)
                End If
                Log_SQL = Log_SQL + " ORDER BY US.User_id,DL.Log_Day, DL.Log_Time"


            End If

        End If

        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If

        ' Results land in the DownLog table of ds, which is read back below. RemoteDB is closed as
        ' soon as the rows are in memory.
        RemoteDB.ExecuteSQL(Log_SQL, ds, "DownLog")
        RemoteDB.Data_Close()

        ' With no folder chosen, the name is relative, so the file is created in the process's
        ' current directory.
        If TextBox2.Text = "" Then
            Filename = Format(Now, "yyyyMMdd")
        Else
            ' TextBox2 itself gains the slash, so later exports in this session find it already
            ' there and do not add a second one.
            If Microsoft.VisualBasic.Right(TextBox2.Text, 1) <> "/" Then
                TextBox2.Text &= "/"
            End If
            Filename = TextBox2.Text & Format(Now, "yyyyMMdd")
        End If

        ' The extension only chooses the separator. The .xls file is tab-separated text written
        ' the same way as the .txt.
        If File_Txt.Checked = True Then
            Filename &= ".txt"
            Separator = ","
        Else
            Filename &= ".xls"
            Separator = vbTab
        End If

        ' Output numbering starts at 1 and rises each time a finished line is written.
        Record_id = 1


        tmp_terminal_id = ""
        tmp_day = ""
        tmp_file = ""
        Folder_Formate = ""
        strErr = ""

        dbt = ds.Tables("DownLog")
        ' With no rows, nothing is written and only the SND message appears.
        If dbt.Rows.Count <> 0 Then


            tmp_str = ""
            ' The form stays disabled while DoEvents runs inside the loop, which keeps the window
            ' painting but stops a second click from starting another export.
            Me.Enabled = False
            ' The progress value runs from 0 to Count-1, so the maximum is Count-1.
            ProgressBarX1.Maximum = dbt.Rows.Count - 1
            ProgressBarX1.Visible = True
            Label5.Visible = True

            ' The header goes in only when the file is new. Repeated exports on the same day
            ' append to the same yyyyMMdd file without a second header. The attendance export
            ' writes to its own yyyyMMdd_Att file.
            If Not System.IO.File.Exists(Filename) Then

                ' The header is NO., card, employee id, name (Lastname and Firstname when Language
                ' is ENGLISH, else FirstName alone), department, date, first time and last time.
                tmp_str = "NO." + Separator & ini("User_id") & Separator & ini("Employee_id")
                If Language = "ENGLISH" Then
                    tmp_str += Separator + "Lastname" + Separator + "Firstname"
                Else
                    tmp_str += Separator & ini("FirstName")
                End If

                tmp_str += Separator & ini("Department") & Separator & ini("Date") & _
                        Separator & ini("First_time") & Separator & ini("Last_time") + vbCrLf

                ' WriteAllText with append set to True creates or extends the file in the system's
                ' default ANSI code page, the same as every write in this form.
                My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)
                tmp_str = ""

            End If

            ' Each row either extends the open line (same user and day) or closes it and opens a
            ' new one. Example: one user punches 08:00, 12:00 and 17:30 on one day and 09:00 the
            ' next day. The output is "1,...,08:00:00,17:30:00" and "2,...,09:00:00,--:--:--".
            For i = 0 To dbt.Rows.Count - 1

                '確認視窗是否有動作
                Application.DoEvents()

                ProgressBarX1.Value = i
                Label5.Text = i & "/" & (dbt.Rows.Count - 1)
                ' The last row needs its own handling, because no later row will close the line it
                ' opens or extends, so every case in this branch writes its own output and leaves
                ' with Exit For.
                If i = (dbt.Rows.Count - 1) Then
                    If tmp_terminal_id = dbt.Rows(i).Item("User_id").ToString Then

                        ' Days are compared as MM/dd/yyyy strings, so a date change within the
                        ' same user starts a new line.
                        If tmp_day <> Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") Then

                            ' tmp_file is empty only before the first row is seen, so there is no
                            ' previous time to close the line with.
                            If tmp_file <> "" Then
                                ' When the last seen time equals the line's first time, the line
                                ' has one punch, and "--:--:--" replaces a last time equal to the
                                ' first.
                                If strErr = tmp_file Then

                                    If File_Txt.Checked Then
                                        tmp_str &= ",--:--:--"

                                    Else
                                        tmp_str &= vbTab & "--:--:--"

                                    End If

                                Else
                                    If File_Txt.Checked Then
                                        tmp_str = tmp_str & "," & tmp_file

                                    Else
                                        tmp_str = tmp_str & vbTab & tmp_file

                                    End If

                                End If
                            End If
                            ' The previous day's line is finished and written before this row's
                            ' line is started.
                            tmp_str &= vbCrLf
                            My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)
                            Record_id = Record_id + 1
                            If File_Txt.Checked = True Then
                                ' Being the final row and the only punch of its day, the new line
                                ' ends with "--:--:--" as its last time.
                                tmp_str = Record_id.ToString & "," & MelbeRioContext.Current.CardManage.getFormatCardNo(dbt.Rows(i).Item("User_id").ToString) & "," & dbt.Rows(i).Item("Employee_id").ToString

                                If Language = "ENGLISH" Then
                                    tmp_str += "," & dbt.Rows(i).Item("Lastname").ToString & "," + dbt.Rows(i).Item("Firstname").ToString
                                Else
                                    tmp_str += "," & dbt.Rows(i).Item("Firstname").ToString
                                End If

                                tmp_str += "," & dbt.Rows(i).Item("Department_Name").ToString & "," & Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") & "," & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss") & ",--:--:--"


                            Else
                                tmp_str = Record_id.ToString & vbTab & MelbeRioContext.Current.CardManage.getFormatCardNo(dbt.Rows(i).Item("User_id").ToString) & vbTab & dbt.Rows(i).Item("Employee_id").ToString

                                If Language = "ENGLISH" Then
                                    tmp_str += vbTab & dbt.Rows(i).Item("Lastname").ToString & vbTab + dbt.Rows(i).Item("Firstname").ToString
                                Else
                                    tmp_str += vbTab & dbt.Rows(i).Item("Firstname").ToString
                                End If


                                tmp_str += vbTab & dbt.Rows(i).Item("Department_Name").ToString & vbTab & Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") & vbTab & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss") & vbTab & "--:--:--"

                            End If
                            tmp_str &= vbCrLf
                            My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)
                        Else

                            ' Same user and day on the final row: this row's time is the day's
                            ' last punch and closes the open line.
                            If tmp_file <> "" Then
                                ' strErr is the open line's first time. If the final row has the
                                ' same time, the line still counts as a single punch.
                                If strErr = Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss") Then

                                    If File_Txt.Checked Then
                                        tmp_str &= ",--:--:--"

                                    Else
                                        tmp_str &= vbTab & "--:--:--"

                                    End If

                                Else
                                    If File_Txt.Checked Then
                                        tmp_str = tmp_str & "," & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss")


                                    Else
                                        tmp_str = tmp_str & vbTab & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss")
                                    End If

                                End If

                            End If
                            tmp_str &= vbCrLf
                            My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)

                            Record_id = Record_id + 1
                        End If
                        ' Exit For is what stops the loop here, since this is the final index
                        ' anyway.
                        Exit For
                    Else
                        ' A new user on the final row: the previous user's open line is finished
                        ' with tmp_file, or with "--:--:--" for a single punch.
                        If tmp_file <> "" Then
                            If strErr = tmp_file Then

                                If File_Txt.Checked Then
                                    tmp_str &= ",--:--:--"

                                Else
                                    tmp_str &= vbTab & "--:--:--"

                                End If


                            Else
                                If File_Txt.Checked Then
                                    tmp_str = tmp_str & "," & tmp_file

                                Else
                                    tmp_str = tmp_str & vbTab & tmp_file

                                End If
                            End If

                        End If
                        ' With one row in total, i is 0 and there is no open line to write, so
                        ' only the new user's line below is written.
                        If i <> 0 Then

                            tmp_str &= vbCrLf
                            My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)
                            Record_id = Record_id + 1
                        End If


                        ' The new user's only punch makes a full line with "--:--:--" as the last
                        ' time.
                        If File_Txt.Checked = True Then
                            tmp_str = Record_id.ToString & "," & MelbeRioContext.Current.CardManage.getFormatCardNo(dbt.Rows(i).Item("User_id").ToString) & "," & dbt.Rows(i).Item("Employee_id").ToString

                            If Language = "ENGLISH" Then
                                tmp_str += "," & dbt.Rows(i).Item("Lastname").ToString & "," + dbt.Rows(i).Item("Firstname").ToString
                            Else
                                tmp_str += "," & dbt.Rows(i).Item("Firstname").ToString
                            End If

                            tmp_str += "," & dbt.Rows(i).Item("Department_Name").ToString & "," & Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") & "," & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss") & ",--:--:--"


                        Else
                            tmp_str = Record_id.ToString & vbTab & MelbeRioContext.Current.CardManage.getFormatCardNo(dbt.Rows(i).Item("User_id").ToString) & vbTab & dbt.Rows(i).Item("Employee_id").ToString

                            If Language = "ENGLISH" Then
                                tmp_str += vbTab & dbt.Rows(i).Item("Lastname").ToString & vbTab + dbt.Rows(i).Item("Firstname").ToString
                            Else
                                tmp_str += vbTab & dbt.Rows(i).Item("Firstname").ToString
                            End If

                            tmp_str += vbTab & dbt.Rows(i).Item("Department_Name").ToString & vbTab & Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") & vbTab & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss") & vbTab & "--:--:--"

                        End If
                        tmp_str &= vbCrLf
                        My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)

                        Exit For
                    End If
                Else

                    ' For rows before the last, the open line is not written until a later row
                    ' proves it complete.
                    If tmp_terminal_id = dbt.Rows(i).Item("User_id").ToString Then

                        ' Same user, new day: the open line is finished with the last time seen
                        ' (tmp_file) and written, then a fresh line starts without a last-time
                        ' column.
                        If tmp_day <> Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") Then

                            If tmp_file <> "" Then
                                If strErr = tmp_file Then

                                    If File_Txt.Checked Then
                                        tmp_str &= ",--:--:--"

                                    Else
                                        tmp_str &= vbTab & "--:--:--"

                                    End If

                                Else
                                    If File_Txt.Checked Then
                                        tmp_str = tmp_str & "," & tmp_file

                                    Else
                                        tmp_str = tmp_str & vbTab & tmp_file
                                    End If

                                End If
                            End If
                            tmp_str &= vbCrLf
                            My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)
                            ' The number is raised after the write, so the fresh line built below
                            ' gets the next number.
                            Record_id = Record_id + 1

                            If File_Txt.Checked = True Then
                                tmp_str = Record_id.ToString & "," & MelbeRioContext.Current.CardManage.getFormatCardNo(dbt.Rows(i).Item("User_id").ToString) & "," & dbt.Rows(i).Item("Employee_id").ToString

                                If Language = "ENGLISH" Then
                                    tmp_str += "," & dbt.Rows(i).Item("Lastname").ToString & "," + dbt.Rows(i).Item("Firstname").ToString
                                Else
                                    tmp_str += "," & dbt.Rows(i).Item("Firstname").ToString
                                End If


                                ' No last-time column yet; it is added when a later row closes
                                ' this line.
                                tmp_str += "," & dbt.Rows(i).Item("Department_Name").ToString & "," & Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") & "," & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss")

                            Else
                                tmp_str = Record_id.ToString & vbTab & MelbeRioContext.Current.CardManage.getFormatCardNo(dbt.Rows(i).Item("User_id").ToString) & vbTab & dbt.Rows(i).Item("Employee_id").ToString

                                If Language = "ENGLISH" Then
                                    tmp_str += vbTab & dbt.Rows(i).Item("Lastname").ToString & vbTab + dbt.Rows(i).Item("Firstname").ToString
                                Else
                                    tmp_str += vbTab & dbt.Rows(i).Item("Firstname").ToString
                                End If

                                tmp_str += vbTab & dbt.Rows(i).Item("Department_Name").ToString & vbTab & Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") & vbTab & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss")

                            End If
                            ' The first time of the new line is kept, so a single-punch day can be
                            ' detected when the line is closed.
                            strErr = Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss")

                        End If

                    Else

                        ' A change of user closes the previous user's line, except on row 0 where
                        ' none is open yet.
                        If i <> 0 Then
                            If tmp_file <> "" Then
                                If strErr = tmp_file Then

                                    If File_Txt.Checked Then
                                        tmp_str &= ",--:--:--"

                                    Else
                                        tmp_str &= vbTab & "--:--:--"
                                    End If


                                Else
                                    If File_Txt.Checked Then
                                        tmp_str = tmp_str & "," & tmp_file
                                    Else
                                        tmp_str = tmp_str & vbTab & tmp_file
                                    End If

                                End If


                            End If
                            ' Each finished line ends with CrLf and is appended before the next
                            ' user's line replaces tmp_str.
                            tmp_str &= vbCrLf
                            My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)
                            Record_id = Record_id + 1
                        End If
                        If File_Txt.Checked = True Then
                            tmp_str = Record_id.ToString & "," & MelbeRioContext.Current.CardManage.getFormatCardNo(dbt.Rows(i).Item("User_id").ToString) & "," & dbt.Rows(i).Item("Employee_id").ToString

                            If Language = "ENGLISH" Then
                                tmp_str += "," & dbt.Rows(i).Item("Lastname").ToString & "," + dbt.Rows(i).Item("Firstname").ToString
                            Else
                                tmp_str += "," & dbt.Rows(i).Item("Firstname").ToString
                            End If

                            tmp_str += "," & dbt.Rows(i).Item("Department_Name").ToString & "," & Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") & "," & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss")

                        Else
                            tmp_str = Record_id.ToString & vbTab & MelbeRioContext.Current.CardManage.getFormatCardNo(dbt.Rows(i).Item("User_id").ToString) & vbTab & dbt.Rows(i).Item("Employee_id").ToString

                            If Language = "ENGLISH" Then
                                tmp_str += vbTab & dbt.Rows(i).Item("Lastname").ToString & vbTab + dbt.Rows(i).Item("Firstname").ToString
                            Else
                                tmp_str += vbTab & dbt.Rows(i).Item("Firstname").ToString
                            End If

                            tmp_str += vbTab & dbt.Rows(i).Item("Department_Name").ToString & vbTab & Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy") & vbTab & Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss")

                        End If
                        ' Same day and user rows fall through with no action; only the trailing
                        ' assignments below record their time as the latest tmp_file.
                        strErr = Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss")
                    End If
                End If

                'UserID
                tmp_terminal_id = dbt.Rows(i).Item("User_id").ToString

                'LogDay
                tmp_day = Format(dbt.Rows(i).Item("Log_Day"), "MM/dd/yyyy")

                'LogTime
                tmp_file = Format(dbt.Rows(i).Item("Log_Time"), "HH:mm:ss")

                'TerminalID
                Folder_Formate = dbt.Rows(i).Item("Terminal_ID").ToString

            Next

            ' OFST is followed by the full file path so the user can find the output.
            MsgBox(ini("OFST") & " " & Filename, MsgBoxStyle.OkOnly)
        Else
            MsgBox(ini("SND"), MsgBoxStyle.Critical)

        End If
        ' The form and progress controls are restored on both the export and no-data paths. A
        ' validation Exit Sub above leaves before they were changed.
        Me.Enabled = True
        ProgressBarX1.Visible = False
        Label5.Visible = False

    End Sub

    ''' <summary>
    ''' Attendance export. It checks the card input, the folder and the dates, writes a header, then
    ''' calls LogCompare once for every user matched by the All, One or department filter.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        '檢查設備CARD_MODE 為十進位或者十六進位.則進行卡號驗證
        If One.Checked = True Then
            '取得一般設備卡片號碼
            If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
                Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                '若設備 CARD_MODE 為十進位或十六進位的話
                '則檢查輸入卡號
                Dim errmsg As String = MelbeRioContext.Current.CardManage.CheckCardNo(Me.TextBox1.Text, "")
                If Not String.IsNullOrEmpty(errmsg) Then
                    MessageBox.Show(errmsg)
                    Exit Sub
                End If
            Else
                '檢查公司代碼及識別碼卡號
                Dim errmsg2 As String = MelbeRioContext.Current.CardManage.CheckCardNo(Me.txtCompanyId.Text, Me.txtIdentityId.Text)
                If Not String.IsNullOrEmpty(errmsg2) Then
                    MessageBox.Show(errmsg2)
                    Exit Sub
                End If
            End If
        End If
        Dim Record_total As Integer = 0
        Dim tmp_str As String = ""
        Dim Filename As String = ""

        Dim log_SQL As String = ""
        Dim Separator As String = ""

        ' The local BF.mdb is opened by a relative path, so it is looked up in the process's
        ' current directory, unlike Button1, which reads through RemoteDB.
        Dim oleConn As New System.Data.OleDb.OleDbConnection("Provider = Microsoft.Jet.OLEDB.4.0; Jet OLEDB:Database Password=YOUR_DB_PASSWORD ; Data Source = BF.mdb;")
        Dim oleCmd As New System.Data.OleDb.OleDbCommand
        oleCmd.Connection = oleConn

        ' Every path after this point must reach the final Me.Enabled = True, or the bad-card
        ' branch below, which re-enables the form itself.
        Me.Enabled = False

        Dim cardEmpty As Boolean = False

        '檢查設備CARD_MODE 為十進位或者十六進位. 並輸入欄位為空白的話
        If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal Or _
            MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
            ' In the single-box card modes the card counts as empty when TextBox1 is blank.
            If TextBox1.Text = "" Then
                cardEmpty = True
            End If
        Else
            ' In pair mode the card counts as empty only when both the company id and the identity
            ' id are blank, which is looser than Button1's either-blank check.
            If txtCompanyId.Text = "" And txtIdentityId.Text = "" Then
                cardEmpty = True
            End If
        End If

        '檢查條件
        If TextBox2.Text = "" Or (cardEmpty = True And One.Checked = True) Or (dep1.SelectedIndex = -1 And dep.Checked = True) Then
            ' This export needs a folder, a card when One is checked and a department when dep is
            ' checked, and each of these failures shows the same ERR message.
            MsgBox(ini("ERR") & "!!", MsgBoxStyle.Critical)
        ElseIf (End_Date.Value < Start_Date.Value) Then
            '時間比對, 若起始日期大於結束日期的話, 則給予提示
            MsgBox(ini("IER"), MsgBoxStyle.Critical)
        Else

            If TextBox2.Text = "" Then
                Filename = Format(Now, "yyyyMMdd") & "_Att"
            Else
                ' The same slash rule as Button1, so LogCompare builds the same path and its rows
                ' land under this header.
                If Microsoft.VisualBasic.Right(TextBox2.Text, 1) <> "/" Then
                    TextBox2.Text &= "/"
                End If
                Filename = TextBox2.Text & Format(Now, "yyyyMMdd") & "_Att"
            End If
            ' The separator chosen here is not used further; the header and LogCompare's rows are
            ' tab-separated for both extensions.
            If File_Txt.Checked = True Then
                Filename &= ".txt"
                Separator = ","
            Else
                Filename &= ".xls"
                Separator = vbTab
            End If
            tmp_str = ""
            ' The One branch converts and validates the card before any query. The Else branch
            ' below runs the same export for All or department without a card.
            If One.Checked = True Then
                '取得一般設備卡片號碼
                If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal Then
                    tmp_str = TextBox1.Text
                ElseIf MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                    tmp_str = MelbeRioContext.Current.CardManage.getSourceCard(TextBox1.Text, False)
                Else
                    '由公司代碼及識別碼取得卡片
                    tmp_str = MelbeRioContext.Current.CardManage.getSourceCard(Me.txtCompanyId.Text, Me.txtIdentityId.Text, False)
                End If

                ' The converted card must be all digits, since it goes unquoted into WHERE
                ' USER_ID=. The form is re-enabled here because this exit skips the end of the
                ' method.
                If Not IsCardDigits(tmp_str) Then
                    MsgBox(ini("UISNV"), MsgBoxStyle.Critical)
                    Me.Enabled = True
                    Exit Sub
                End If

                oleConn.Open()

                Record_total = DateDiff(DateInterval.Day, Start_Date.Value, End_Date.Value)

                ' Any error ends the export for the remaining users and shows its message. Finally
                ' closes the connection, and the form is re-enabled after the If.
                Try
                    ' Every shape selects user id, employee id, first name and department name,
                    ' ordered by first name, which sets the order of users in the file.
                    If All.Checked = True Then
                        '由於可能存在篩選部門的功能,所以導入資料庫中的Department_Name欄位在實際執行導出的操作中變得不準確。
                        log_SQL = "SELECT US.USER_ID, US.EMPLOYEE_ID, US.FIRSTNAME, DP.DEPARTMENT_NAME " & _
                                            "FROM USERDATA AS US LEFT JOIN Department AS DP ON US.Department_id=DP.Department_ID ORDER BY US.FIRSTNAME"
                    Else
                        If One.Checked = True Then
                            log_SQL = "SELECT US.USER_ID, US.EMPLOYEE_ID, US.FIRSTNAME, DP.DEPARTMENT_NAME " & _
                           "FROM USERDATA AS US LEFT JOIN Department AS DP ON US.Department_id=DP.Department_ID WHERE USER_ID=" + tmp_str + " ORDER BY US.FIRSTNAME"


                        Else
                            log_SQL = "SELECT US.USER_ID, US.EMPLOYEE_ID, US.FIRSTNAME, DP.DEPARTMENT_NAME " & _
                           "FROM USERDATA AS US LEFT JOIN Department AS DP ON US.Department_id=DP.Department_ID WHERE US.Department_id=" & dep1.SelectedValue & " ORDER BY US.FIRSTNAME"

                        End If
                    End If

                    oleCmd.CommandText = log_SQL
                    ' A data reader moves forward only, so the users are counted in a first pass
                    ' and the same command is executed again below for the real pass.
                    Dim oles As System.Data.OleDb.OleDbDataReader = oleCmd.ExecuteReader()

                    ' The header is tab-separated and, unlike Button1's, is appended on every run,
                    ' so two runs on the same day repeat it in the same file.
                    Dim log_title_str As String = ini("Date") & ControlChars.Tab & ini("Employee_id") & ControlChars.Tab & ini("FirstName") & ControlChars.Tab & ini("Card_NO") & ControlChars.Tab & _
                            ini("Late") & ControlChars.Tab & ini("Leave_Early") & ControlChars.Tab & ini("Overtime") & ControlChars.Tab & ini("Working_Time") & vbCrLf

                    Dim count As Integer = 0
                    '計算符合條件的人員筆數
                    Do While oles.Read() = True '讀取資料庫一筆資料
                        count = count + 1
                    Loop
                    ' The reader must be closed before the command can be executed again on the
                    ' same connection.
                    oles.Close()

                    '------start-------
                    '改為筆數筆數窒入檔案
                    tmp_str = log_title_str
                    My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)

                    '設定ProgressBarX1範圍，依人員筆數
                    ProgressBarX1.Minimum = 0
                    ' Maximum is the user count, and Value goes from 0 to count-1 before each user
                    ' is processed.
                    ProgressBarX1.Maximum = count
                    ProgressBarX1.Visible = True

                    oles = oleCmd.ExecuteReader()

                    Dim progress As Integer = 0

                    Do While oles.Read() = True '讀取資料庫一筆資料
                        '設定ProgressBarX1的位置
                        ProgressBarX1.Value = progress
                        '強制處理訊息佇列，訊息處理完才會結束
                        Application.DoEvents()

                        ' Items 0, 1 and 2 are USER_ID, EMPLOYEE_ID and FIRSTNAME. CStr fails on a
                        ' null column, and the Catch below reports it. LogCompare opens its own
                        ' connection, so this reader stays open while it runs.
                        Me.LogCompare(CStr(oles.Item(0)), CStr(oles.Item(1)), CStr(oles.Item(2)))

                        '進度+1
                        progress += 1
                    Loop
                    ProgressBarX1.Visible = False
                    ' This message shows the folder, while the department and All path shows the
                    ' full file name.
                    MsgBox(ini("OFST") & TextBox2.Text, MsgBoxStyle.OkOnly)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                Finally
                    oleConn.Close()
                End Try
            Else
                ' This branch runs for All or department exports. tmp_str is still empty here, so
                ' the card-based query is not reached.
                oleConn.Open()

                Record_total = DateDiff(DateInterval.Day, Start_Date.Value, End_Date.Value)

                Try

                    ' The same three query shapes as the One branch. In this branch only the All
                    ' and department shapes apply.
                    If All.Checked = True Then
                        '由於可能存在篩選部門的功能,所以導入資料庫中的Department_Name欄位在實際執行導出的操作中變得不準確。
                        log_SQL = "SELECT US.USER_ID, US.EMPLOYEE_ID, US.FIRSTNAME, DP.DEPARTMENT_NAME " & _
                                            "FROM USERDATA AS US LEFT JOIN Department AS DP ON US.Department_id=DP.Department_ID ORDER BY US.FIRSTNAME"
                    Else
                        If One.Checked = True Then
                            log_SQL = "SELECT US.USER_ID, US.EMPLOYEE_ID, US.FIRSTNAME, DP.DEPARTMENT_NAME " & _
                           "FROM USERDATA AS US LEFT JOIN Department AS DP ON US.Department_id=DP.Department_ID WHERE USER_ID=" + tmp_str + " ORDER BY US.FIRSTNAME"


                        Else
                            log_SQL = "SELECT US.USER_ID, US.EMPLOYEE_ID, US.FIRSTNAME, DP.DEPARTMENT_NAME " & _
                           "FROM USERDATA AS US LEFT JOIN Department AS DP ON US.Department_id=DP.Department_ID WHERE US.Department_id=" & dep1.SelectedValue & " ORDER BY US.FIRSTNAME"

                        End If
                    End If

                    oleCmd.CommandText = log_SQL
                    Dim oles As System.Data.OleDb.OleDbDataReader = oleCmd.ExecuteReader()
                    Dim log_title_str As String = ini("Date") & ControlChars.Tab & ini("Employee_id") & ControlChars.Tab & ini("FirstName") & ControlChars.Tab & ini("Card_NO") & ControlChars.Tab & _
                             ini("Late") & ControlChars.Tab & ini("Leave_Early") & ControlChars.Tab & ini("Overtime") & ControlChars.Tab & ini("Working_Time") & vbCrLf
                    Dim count As Integer = 0
                    '計算符合條件的人員筆數
                    Do While oles.Read() = True '讀取資料庫一筆資料
                        count = count + 1
                    Loop
                    oles.Close()

                    '------start-------
                    '改為筆數筆數窒入檔案
                    tmp_str = log_title_str
                    My.Computer.FileSystem.WriteAllText(Filename, tmp_str, True, System.Text.Encoding.Default)

                    '設定ProgressBarX1範圍，依人員筆數
                    ProgressBarX1.Minimum = 0
                    ProgressBarX1.Maximum = count
                    ProgressBarX1.Visible = True


                    ' The second execution replays the same query for the processing pass, after
                    ' the counting pass.
                    oles = oleCmd.ExecuteReader()

                    Dim progress As Integer = 0

                    Do While oles.Read() = True '讀取資料庫一筆資料


                        '設定ProgressBarX1的位置
                        ProgressBarX1.Value = progress
                        '強制處理訊息佇列，訊息處理完才會結束
                        Application.DoEvents()

                        ' Each matched user is passed to LogCompare, which appends one line per
                        ' day in the range.
                        Me.LogCompare(CStr(oles.Item(0)), CStr(oles.Item(1)), CStr(oles.Item(2)))

                        '進度+1
                        progress += 1
                    Loop
                    '------end---------

                    ProgressBarX1.Visible = False
                    MsgBox(ini("OFST") & Filename, MsgBoxStyle.OkOnly)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                Finally
                    oleConn.Close()
                End Try

            End If
        End If
        ' Re-enables the form after success, after an error or after a failed input check.
        Me.Enabled = True

    End Sub


    ''' <summary>
    ''' 進行考勤卡計算
    ''' </summary>
    ''' <param name="Userid"></param>
    ''' <param name="Employeeid"></param>
    ''' <param name="Username"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function LogCompare(ByVal Userid As String, ByVal Employeeid As String, ByVal Username As String) As Boolean

        ' Computes one user's daily attendance. It rereads that user's punches with the form's
        ' terminal, function-key and date filters, then for each day in the range compares the
        ' first punch with WORK_START and the last punch with WORK_END. One tab-separated line per
        ' day is appended to the _Att file.
        Dim logAdapter As System.Data.OleDb.OleDbDataAdapter
        ' The WHERE starts with the user id, so each later clause can simply begin with " and".
        Dim Log_SQL As String = "SELECT US.User_id, US.Employee_id, US.Firstname, US.Lastname, DP.Department_Name, DL.Log_Day, DL.Log_Time" & _
                                ", DL.Terminal_ID, DL.FUNCTION_KEY, US.WORK_START, US.WORK_END FROM (USERDATA AS US LEFT JOIN DOORLOG AS DL ON US.User_Id=DL.User_id)" & _
                                " LEFT JOIN Department AS DP ON US.Department_id=DP.Department_ID" & _
                                " WHERE US.User_id=" + Userid
        Dim oleConn1 As System.Data.OleDb.OleDbConnection
        Dim dayLogs As DataSet
        Dim total, dayIdx, i As Integer
        ' Counts ticked terminals, and the terminal clause is added only when at least one is
        ' ticked.
        Dim termCount As Integer = 0
        Dim tmpDay As Date
        Dim tmpTime1, tmpTime2, tmpTime3, tmpTime4 As Date
        Dim started As Boolean
        Dim tmpLateTime, tmpLeaveEarlyTime, tmpOverTime, tmpWorkTime As String
        Dim Filename, str As String

        If Terminal_State.Checked = True Then
            For i = 0 To Sub_TerminalID.Items.Count - 1
                If Sub_TerminalID.GetItemChecked(i) = True Then
                    termCount += 1
                End If
            Next i
            If termCount >= 1 Then

                Log_SQL = Log_SQL + " and ("
                For i = 0 To Sub_TerminalID.Items.Count - 1
                    If Sub_TerminalID.GetItemChecked(i) = True Then
                        Sub_TerminalID.SelectedIndex = i
                        Log_SQL = Log_SQL + " DL.terminal_ID = '" + Sub_TerminalID.SelectedValue.ToString + "' or "
                    End If
                Next i
                ' Trims the trailing "or " as in Button1 and closes the group.
                Log_SQL = Microsoft.VisualBasic.Left(Log_SQL, Log_SQL.Length - 3) + ")"
            End If

        End If


        If fkey_state.Checked = True Then
            Log_SQL = Log_SQL + " and FUNCTION_KEY=" + functionkey(fkey1.SelectedIndex, fkey2.SelectedIndex)
        End If

        ' The date range is parenthesised and the rows are sorted by day and time, so within each
        ' day the first matching row is the earliest punch and the last is the latest.
        Log_SQL = Log_SQL + " and (DL.Log_Day BETWEEN #" + Format(Start_Date.Value.Date, "yyyy '/' MM '/' dd") + "# and #" + _
                Format(End_Date.Value.Date, "yyyy '/' MM '/' dd") + "#) ORDER BY DL.Log_Day, DL.Log_Time"

        ' A separate connection is used because Button3's reader is still open on its own
        ' connection. The adapter's Fill opens and closes this one itself.
        oleConn1 = New System.Data.OleDb.OleDbConnection("Provider = Microsoft.Jet.OLEDB.4.0; Jet OLEDB:Database Password=YOUR_DB_PASSWORD ; Data Source = BF.mdb;")
        logAdapter = New System.Data.OleDb.OleDbDataAdapter(Log_SQL, oleConn1)
        dayLogs = New DataSet

        tmpOverTime = ""

        ' Must build exactly the name Button3 used so the rows follow its header. By now TextBox2
        ' already ends in the slash Button3 added.
        If TextBox2.Text = "" Then
            Filename = Format(Now, "yyyyMMdd") & "_Att"
        Else
            If Microsoft.VisualBasic.Right(TextBox2.Text, 1) <> "/" Then
                TextBox2.Text &= "/"
            End If
            Filename = TextBox2.Text & Format(Now, "yyyyMMdd") & "_Att"
        End If
        If File_Txt.Checked = True Then
            Filename &= ".txt"
        Else
            Filename &= ".xls"
        End If

        dayLogs.Clear()
        ' All of the user's punches for the whole range are loaded once; the day loop below scans
        ' this table again for every day.
        logAdapter.Fill(dayLogs, "DoorLogDay")

        '計算日期天數
        total = DateDiff(DateInterval.Day, Start_Date.Value.Date, End_Date.Value.Date)

        '刷卡起始日期
        tmpDay = Format(Start_Date.Value.Date, "yyyy/MM/dd")

        '日期迴圈
        For dayIdx = 0 To total

            '第一筆刷卡時間&上班起始時間
            tmpTime1 = CDate("1900/1/1")
            ' All four times start each day at the same 1900/1/1 sentinel. A day with no punches
            ' yields zero for every difference and is written as 00:00 values marked with "*".
            tmpTime3 = CDate("1900/1/1")

            '最後一筆刷卡時間&下班時間
            tmpTime2 = CDate("1900/1/1")
            tmpTime4 = CDate("1900/1/1")

            ' started makes sure only the first matching row of the day sets the first punch and
            ' the work start.
            started = False

            '刷卡記錄迴圈
            For i = 0 To dayLogs.Tables("DoorLogDay").Rows.Count - 1
                '當天第一筆記錄
                If DateDiff(DateInterval.Day, CDate(dayLogs.Tables("DoorLogDay").Rows(i)("Log_Day")), tmpDay) = 0 And Not started Then
                    ' The punch is cut to minutes by "HH:mm" and joined to the current day, so
                    ' seconds never affect the late or work minutes.
                    tmpTime1 = CDate(CStr(tmpDay) & " " & Format(dayLogs.Tables("DoorLogDay").Rows(i)("Log_Time"), "HH:mm"))
                    ' The user's scheduled start is a time string placed on the same day so it can
                    ' be compared with the first punch.
                    tmpTime3 = CDate(CStr(tmpDay) + " " + dayLogs.Tables("DoorLogDay").Rows(i)("WORK_START"))
                    started = True
                End If

                '當天最後一筆記錄
                If DateDiff(DateInterval.Day, CDate(dayLogs.Tables("DoorLogDay").Rows(i)("Log_Day")), tmpDay) = 0 Then
                    ' Every row of the day overwrites these two values, so after the scan they
                    ' hold the latest punch and the scheduled end.
                    tmpTime2 = CDate(CStr(tmpDay) & " " & Format(dayLogs.Tables("DoorLogDay").Rows(i)("Log_Time"), "HH:mm"))
                    tmpTime4 = CDate(CStr(tmpDay) + " " + dayLogs.Tables("DoorLogDay").Rows(i)("WORK_END"))
                End If
            Next i

            Try
                ' The day moves on first, so both the Try and the Catch print DateAdd(-1) to
                ' recover the day just processed, and the next iteration starts from the next day
                ' even after an error.
                tmpDay = DateAdd(DateInterval.Day, 1, tmpDay)

                '遲到時間
                If DateDiff(DateInterval.Minute, tmpTime3, tmpTime1) > 0 Then
                    tmpLateTime = "00:00"
                    ' Minutes are split with integer division and Mod into zero-padded hours and
                    ' minutes. Example: start 09:00 and first punch 11:05 give 125 minutes, which
                    ' becomes "02:05".
                    tmpLateTime = CStr(DateDiff(DateInterval.Minute, tmpTime3, tmpTime1) \ 60).PadLeft(2, "0"c) & ":" & CStr(DateDiff(DateInterval.Minute, tmpTime3, tmpTime1) Mod 60).PadLeft(2, "0"c)
                Else
                    tmpLateTime = "00:00"
                End If

                '早退時間及加班時間
                If DateDiff(DateInterval.Minute, tmpTime2, tmpTime4) > 0 Then
                    tmpOverTime = "00:00"
                    tmpLeaveEarlyTime = "00:00"
                    tmpLeaveEarlyTime = CStr(DateDiff(DateInterval.Minute, tmpTime2, tmpTime4) \ 60).PadLeft(2, "0"c) & ":" & CStr(DateDiff(DateInterval.Minute, tmpTime2, tmpTime4) Mod 60).PadLeft(2, "0"c)
                Else
                    tmpLeaveEarlyTime = "00:00"
                    tmpOverTime = "00:00"
                    tmpOverTime = CStr(DateDiff(DateInterval.Minute, tmpTime4, tmpTime2) \ 60).PadLeft(2, "0"c) & ":" & CStr(DateDiff(DateInterval.Minute, tmpTime4, tmpTime2) Mod 60).PadLeft(2, "0"c)
                End If

                '工作時間
                If DateDiff(DateInterval.Minute, tmpTime1, tmpTime2) > 0 Then
                    tmpWorkTime = "00:00"
                    ' Working time runs from the first punch to the last. Example: 08:50 to 18:10
                    ' is 560 minutes, "09:20". A single punch gives 0 and stays 00:00.
                    tmpWorkTime = CStr(DateDiff(DateInterval.Minute, tmpTime1, tmpTime2) \ 60).PadLeft(2, "0"c) & ":" & CStr(DateDiff(DateInterval.Minute, tmpTime1, tmpTime2) Mod 60).PadLeft(2, "0"c)
                Else
                    tmpWorkTime = "00:00"
                End If

                ' A "*" column is added only when all four values are 00:00, as on a day with no
                ' punches.
                If tmpLateTime = "00:00" And tmpLeaveEarlyTime = "00:00" And tmpOverTime = "00:00" And tmpWorkTime = "00:00" Then
                    ' The date column is the processed day converted to text by default date
                    ' formatting, and the card column is the formatted card number.
                    str = DateAdd(DateInterval.Day, -1, tmpDay) & vbTab & Employeeid & vbTab & Username & vbTab & MelbeRioContext.Current.CardManage.getFormatCardNo(Userid) & vbTab & tmpLateTime & vbTab & _
                           tmpLeaveEarlyTime & vbTab & tmpOverTime & vbTab & tmpWorkTime & vbTab & "*" & vbCrLf
                Else
                    str = DateAdd(DateInterval.Day, -1, tmpDay) & vbTab & Employeeid & vbTab & Username & vbTab & MelbeRioContext.Current.CardManage.getFormatCardNo(Userid) & vbTab & tmpLateTime & vbTab & _
                            tmpLeaveEarlyTime & vbTab & tmpOverTime & vbTab & tmpWorkTime & vbCrLf
                End If
                ' Each day's line is appended right away, so lines for earlier days stay in the
                ' file even if a later day fails.
                My.Computer.FileSystem.WriteAllText(Filename, str, True, System.Text.Encoding.Default)

            Catch ex As Exception
                ' The day was already moved on in the Try block.
                tmpOverTime = "00:00"

                ' The Catch repeats the same calculations from the times already found. If this
                ' write fails too, the exception leaves LogCompare and reaches Button3's Catch.
                If DateDiff(DateInterval.Minute, tmpTime3, tmpTime1) > 0 Then
                    tmpLateTime = "00:00"
                    tmpLateTime = CStr(DateDiff(DateInterval.Minute, tmpTime3, tmpTime1) \ 60).PadLeft(2, "0"c) & ":" & CStr(DateDiff(DateInterval.Minute, tmpTime3, tmpTime1) Mod 60).PadLeft(2, "0"c)
                Else
                    tmpLateTime = "00:00"
                End If

                If DateDiff(DateInterval.Minute, tmpTime2, tmpTime4) > 0 Then
                    tmpLeaveEarlyTime = "00:00"
                    tmpLeaveEarlyTime = CStr(DateDiff(DateInterval.Minute, tmpTime2, tmpTime4) \ 60).PadLeft(2, "0"c) & ":" & CStr(DateDiff(DateInterval.Minute, tmpTime2, tmpTime4) Mod 60).PadLeft(2, "0"c)
                Else
                    tmpLeaveEarlyTime = "00:00"
                    tmpOverTime = "00:00"
                    tmpOverTime = CStr(DateDiff(DateInterval.Minute, tmpTime4, tmpTime2) \ 60).PadLeft(2, "0"c) & ":" & CStr(DateDiff(DateInterval.Minute, tmpTime4, tmpTime2) Mod 60).PadLeft(2, "0"c)
                End If

                If DateDiff(DateInterval.Minute, tmpTime1, tmpTime2) > 0 Then
                    tmpWorkTime = "00:00"
                    tmpWorkTime = CStr(DateDiff(DateInterval.Minute, tmpTime1, tmpTime2) \ 60).PadLeft(2, "0"c) & ":" & CStr(DateDiff(DateInterval.Minute, tmpTime1, tmpTime2) Mod 60).PadLeft(2, "0"c)
                Else
                    tmpWorkTime = "00:00"
                End If

                If tmpLateTime = "00:00" And tmpLeaveEarlyTime = "00:00" And tmpOverTime = "00:00" And tmpWorkTime = "00:00" Then
                    ' Here the card column holds the raw Userid instead of getFormatCardNo's
                    ' result.
                    str = DateAdd(DateInterval.Day, -1, tmpDay) & vbTab & Employeeid & vbTab & Username & vbTab & Userid & vbTab & tmpLateTime & vbTab & _
                            tmpLeaveEarlyTime & vbTab & tmpOverTime & vbTab & tmpWorkTime & vbTab & "*" & vbCrLf
                Else
                    str = DateAdd(DateInterval.Day, -1, tmpDay) & vbTab & Employeeid & vbTab & Username & vbTab & Userid & vbTab & tmpLateTime & vbTab & _
                            tmpLeaveEarlyTime & vbTab & tmpOverTime & vbTab & tmpWorkTime & vbCrLf
                End If
                My.Computer.FileSystem.WriteAllText(Filename, str, True, System.Text.Encoding.Default)
            End Try
        Next dayIdx

        ' Every path returns False, and Button3 discards the result.
        Return False

    End Function

    ''' <summary>
    ''' True only for a non-empty string made entirely of the characters 0 to 9. "00123" passes,
    ''' while "12a", " 12" and an empty string fail.
    ''' </summary>
    Private Shared Function IsCardDigits(ByVal value As String) As Boolean
        If String.IsNullOrEmpty(value) Then Return False
        For Each c As Char In value
            If c < "0"c OrElse c > "9"c Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Turns the two function-key combo indexes into the FUNCTION_KEY number used in SQL. fkey 0
    ''' gives 0, and fkey 5 and 6 give 41 and 42 whatever num is. For fkey 1 to 4, num 0 gives fkey
    ''' itself and num 1 to 9 gives 5 + (fkey-1)*9 + (num-1); for example, fkey 3 and num 2 give 24.
    ''' Any pair outside these cases returns an empty string.
    ''' </summary>
    Function functionkey(ByVal fkey As String, ByVal num As String) As String
        Dim str As String = String.Empty
        Select Case fkey
            Case "0"
                str = "0"
            Case "1"
                Select Case num
                    Case "0"
                        str = "1"
                    Case "1"
                        str = "5"
                    Case "2"
                        str = "6"
                    Case "3"
                        str = "7"
                    Case "4"
                        str = "8"
                    Case "5"
                        str = "9"
                    Case "6"
                        str = "10"
                    Case "7"
                        str = "11"
                    Case "8"
                        str = "12"
                    Case "9"
                        str = "13"
                End Select
            Case "2"
                Select Case num
                    Case "0"
                        str = "2"
                    Case "1"
                        str = "14"
                    Case "2"
                        str = "15"
                    Case "3"
                        str = "16"
                    Case "4"
                        str = "17"
                    Case "5"
                        str = "18"
                    Case "6"
                        str = "19"
                    Case "7"
                        str = "20"
                    Case "8"
                        str = "21"
                    Case "9"
                        str = "22"
                End Select
            Case "3"
                Select Case num
                    Case "0"
                        str = "3"
                    Case "1"
                        str = "23"
                    Case "2"
                        str = "24"
                    Case "3"
                        str = "25"
                    Case "4"
                        str = "26"
                    Case "5"
                        str = "27"
                    Case "6"
                        str = "28"
                    Case "7"
                        str = "29"
                    Case "8"
                        str = "30"
                    Case "9"
                        str = "31"
                End Select
            Case "4"
                Select Case num
                    Case "0"
                        str = "4"
                    Case "1"
                        str = "32"
                    Case "2"
                        str = "33"
                    Case "3"
                        str = "34"
                    Case "4"
                        str = "35"
                    Case "5"
                        str = "36"
                    Case "6"
                        str = "37"
                    Case "7"
                        str = "38"
                    Case "8"
                        str = "39"
                    Case "9"
                        str = "40"
                End Select
            Case "5"
                str = "41"
            Case "6"
                str = "42"
        End Select
        Return str
    End Function

    ''' <summary>
    ''' The two function-key combos can be used only while the function-key filter is on, matching
    ''' the queries, which read them only when fkey_state is checked.
    ''' </summary>
    Private Sub fkey_state_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fkey_state.CheckedChanged
        If fkey_state.Checked = True Then

            fkey1.Enabled = True
            fkey2.Enabled = True
        Else
            fkey1.Enabled = False
            fkey2.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' The department option enables dep1 and disables TextBox1. The company and identity boxes are
    ''' left as they are here.
    ''' </summary>
    Private Sub dep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dep.CheckedChanged
        If dep.Checked = True Then
            TextBox1.Enabled = False
            dep1.Enabled = True
        Else
            TextBox1.Enabled = True

            dep1.Enabled = False

        End If
    End Sub


End Class
