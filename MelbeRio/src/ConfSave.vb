''' <summary>
''' Edits and applies the DoorLog export layout kept in GetFormat.ini, whose lines hold TYPE, ROAD,
''' FIELNAME and numbered entries of the form field,width,trailing text. On load the form reads the
''' file into StrData, refills the field list from the remote [Table] rows, and rebuilds a preview
''' in TextBox1 from sample values. The Add, Add_Field and Restore buttons then grow or shrink
''' StrData and the preview together, and SaveGetFile writes the entries back. getdata and
''' Save_File2 read the same file into the separate StrData1 array and hand it, with the data to
''' export, to CommonTool.SaveTypeFile, so exporting leaves the edit state alone. StrData and
''' TextBox1 must stay in step, because Restore cuts preview characters by the lengths recorded in
''' the last entry.
''' </summary>
Public Class ConfSave
    ''' <summary>
    ''' Highest digit count offered in Number for the field last clicked in ListBox; zero means only
    ''' DEFAULT, the whole sample value, is offered.
    ''' </summary>
    Public Num As Integer                '決定Len
    Public SaveStyle As String           '存檔格式
    Public Road As String                '路徑
    ''' <summary>
    ''' Layout entries being edited, one per field in order. A field entry reads "FIELD,width,"
    ''' followed by any literal text added after it; slot 0 may instead hold plain text with no
    ''' comma, typed before any field. Nothing in the last slot is treated as an empty entry waiting
    ''' to be filled.
    ''' </summary>
    Dim StrData(0) As String
    ''' <summary>
    ''' Entries read for an export only, kept apart from StrData so an export does not disturb a
    ''' layout being edited.
    ''' </summary>
    Dim StrData1(0) As String            '設定檔資料
    ''' <summary>
    ''' Data handed in by getdata for Save_File to export.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' FIELNAME value: file prefix, count of year digits, and a T flag when CheckBox1 was ticked on
    ''' save.
    ''' </summary>
    Dim file_name As String              '檔案名稱,年份 
    ''' <summary>
    ''' Exports da with the stored layout. With state True only a failure is reported, in a message
    ''' box; with state False the outcome, success or failure, is appended to AutoBak's log box and
    ''' inserted into the remote AutoLog table.
    ''' </summary>
    Public Sub getdata(ByVal da As DataSet, Optional ByVal state As Boolean = False)
        Dim result As Boolean = False
        Dim str As String = ""

        ds = da
        ' Save_File reloads the layout from disk on every call, so edits not yet written by
        ' SaveGetFile are not used.
        result = Save_File()
        If state Then
            If result = False Then
                MsgBox(Parameter.ini("SLIF") & "!", MsgBoxStyle.Critical) : Exit Sub
            End If
        Else
            If result = True Then
                AutoBak.RichTextBox1.Text += Date.Now.ToString & vbTab & Parameter.ini("AUTO1") & Parameter.ini("SLIS") & "!" & vbNewLine
                str = Parameter.ini("AUTO1") & Parameter.ini("SLIS") & "!"
                If RemoteDB.IsConnOK <> True Then
                    RemoteDB.Data_Connect()
                End If
                ' The time uses the sortable "s" pattern with T swapped for a space, giving
                ' yyyy-MM-dd HH:mm:ss; single quotes in the message are doubled so the SQL literal
                ' stays closed.
                state = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" & Date.Now.ToString("s").Replace("T", " ") & "','" & str.Replace("'", "''") & "');")
                RemoteDB.Data_Close()
            Else
                AutoBak.RichTextBox1.Text += Date.Now.ToString & vbTab & Parameter.ini("AUTO1") & Parameter.ini("SLIF") & "!" & vbNewLine
                str = Parameter.ini("AUTO1") & Parameter.ini("SLIF") & "!"
                If RemoteDB.IsConnOK <> True Then
                    RemoteDB.Data_Connect()
                End If
                state = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" & Date.Now.ToString("s").Replace("T", " ") & "','" & str.Replace("'", "''") & "');")
                RemoteDB.Data_Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Restores the form from GetFormat.ini: ticks the saved format, shows the path and year
    ''' digits, then replays each StrData entry into the preview and removes its field from ListBox
    ''' so it cannot be added twice.
    ''' </summary>
    Private Sub initialform()
        ComboBox_Style()              '下拉式
        Dim readResult As Integer
        readResult = ReadType()
        Dim entry As String
        Dim parts() As String            '數字
        Dim fieldLabel As String              'field
        TextBox1.Text = ""
        If readResult = 1 Then '讀取成功
            If SaveStyle = "Txt" Then
                Radio1.Checked = True                              '存檔格式
            ElseIf SaveStyle = "Exc" Then
                Radio2.Checked = True                              '存檔格式
            ElseIf SaveStyle = "Mdb" Then
                Radio3.Checked = True                              '存檔格式
            ElseIf SaveStyle = "Doc" Then
                Radio4.Checked = True                              '存檔格式
            End If
            TextBox3.Text = Road                                   '路徑
        End If
        ' Choosing the item raises SelectedIndexChanged, which fills ListBox; this must happen
        ' before the loop below removes fields already in the layout.
        ComboBox.SelectedItem = "DoorLog"                          'ComboBox設定
        If file_name <> "" Then                                    '年份
            Dim name() As String = file_name.Split(",")
            ' Element 1 of "prefix,digits,flag" is the number of year digits; without a saved name
            ' four digits are offered.
            Year.SelectedItem = name(1)                             '年份
        Else
            Year.SelectedItem = "4"                                 '年份
        End If
        If UBound(StrData) > 0 Then                                '【內容》》》[StrData]
            ReDim parts(2)                                            '
            ' ReadType's last slot can come back empty; dropping it keeps the replay loop and a
            ' later save from handling a blank entry.
            If StrData(UBound(StrData)) = Nothing Then
                ReDim Preserve StrData(UBound(StrData) - 1)
            End If
            If RemoteDB.IsConnOK <> True Then
                RemoteDB.Data_Connect()
            End If
            For i As Integer = 0 To UBound(StrData)                    '判斷數量                                                                 
                If StrData(i) <> Nothing Then
                    entry = StrData(i)
                    ' A first entry with no comma is plain text typed before any field, so it is
                    ' shown as is.
                    If i = 0 AndAlso entry.IndexOf(",") < 0 Then
                        TextBox1.Text += entry
                        Continue For
                    End If
                    ' An entry such as "YEAR,2,-" splits into parts = "YEAR", "2", "-". Mid is
                    ' 1-based, so IndexOf + 2 starts just past the comma.
                    parts(0) = Mid(entry, 1, entry.IndexOf(","))                 'Field
                    entry = Mid(entry, (entry.IndexOf(",") + 2))                 '
                    parts(1) = Mid(entry, 1, entry.IndexOf(","))                 'Num
                    entry = Mid(entry, (entry.IndexOf(",") + 2))
                    parts(2) = entry                                          'Symbol
                    ' The preview shows the field's sample value cut to the stored width, e.g.
                    ' width 2 of a four-digit year shows its last two digits.
                    fieldLabel = get_field(parts(0))
                    get_num(parts(1), fieldLabel)
                    ' Entries store the Fiel code, so the display text in the current language is
                    ' looked up to find the ListBox item to remove.
                    ListBox.Items.Remove(RemoteDB.GetOneDataSet("Table", Parameter.Language, ("[Table] = 'DoorLog' and Fiel = '" & parts(0).Replace("'", "''") & "'")))
                    TextBox1.Text += parts(2)
                End If
            Next
            RemoteDB.Data_Close()
        End If
        If Parameter.Language = "CHT" Then
            CheckBox1.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' DoorLog is the only table offered.
    ''' </summary>
    Private Sub ComboBox_Style()      '設定下拉式
        ComboBox.Items.Clear()
        ComboBox.Items.Add("DoorLog")
    End Sub
    ''' <summary>
    ''' Sets captions from the language file and defaults the format to text, then loads any saved
    ''' layout; a saved TYPE replaces that default in initialform.
    ''' </summary>
    Private Sub ConfSave_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Parameter.ini("Confset")
        Label1.Text = Parameter.ini("Table")              '選項
        Clear.Text = Parameter.ini("Clear")
        OpenDirect.Text = Parameter.ini("Explore")
        GroupBox1.Text = Parameter.ini("TYPE")
        SaveFile.Text = Parameter.ini("ConfSave")
        Restore.Text = Parameter.ini("Restore")
        Add.Text = Parameter.ini("Add")
        Add_Field.Text = Parameter.ini("Add")
        Fiel.Text = Parameter.ini("Fiel")
        Label5.Text = Parameter.ini("Expect")
        Label2.Text = Parameter.ini("Road")            '路徑
        Label3.Text = Parameter.ini("Fielname")        '檔案名稱
        Symbol.Text = Parameter.ini("Symbol")          '符號

        Radio1.Checked = True                          '存檔格式
        initialform()                                  '讀取初始化
    End Sub
    ''' <summary>
    ''' Reads the stored layout into the export fields and writes ds through CommonTool.SaveTypeFile
    ''' under the DoorLog table name; returns False after a message if the file cannot be read.
    ''' </summary>
    Private Function Save_File() As Boolean            '儲存路徑[SaveGetFile]
        Dim filedirect As String = "GetFormat.ini"     'Esccess直接存檔檔案
        Dim result As Boolean         '開檔結果
        Dim data As New Pairs
        result = CommonTool.ReadParaFile(filedirect, data)
        If result Then
            SaveStyle = data.Values("TYPE")  '存檔格式   
            Road = data.Values("ROAD")       '路徑
            file_name = data.Values("FIELNAME")
            ' Numbered keys start at 1, so slot i takes key i+1; the three named keys TYPE, ROAD
            ' and FIELNAME are taken off the count for the bound.
            ReDim StrData1(data.Count - 3)
            For i As Integer = 0 To data.Count - 3
                StrData1(i) = data.Values((i + 1).ToString)
            Next
        Else
            MsgBox("no set fiel!", MsgBoxStyle.Critical) : Return False
        End If
        ' The result of the export is whatever SaveTypeFile returns; the layout entries go along
        ' in StrData1 order.
        Return CommonTool.SaveTypeFile(ds, "DoorLog", Road, SaveStyle, file_name, StrData1)
    End Function
    ''' <summary>
    ''' 透過搜尋字串存檔, 因應CSV報表需求
    ''' </summary>
    ''' <param name="search"></param>
    ''' <returns></returns>
    Public Function Save_File2(ByVal search As String) As Boolean
        ' Same layout read as Save_File, but the rows come from DoorLog.GetAllDataTable for the
        ' given search and go through the DataTable form of SaveTypeFile.
        Dim filedirect As String = "GetFormat.ini"     'Esccess直接存檔檔案
        Dim result As Boolean         '開檔結果
        Dim data As New Pairs
        result = CommonTool.ReadParaFile(filedirect, data)
        If result Then
            SaveStyle = data.Values("TYPE")  '存檔格式   
            Road = data.Values("ROAD")       '路徑
            file_name = data.Values("FIELNAME")
            ReDim StrData1(data.Count - 3)
            For i As Integer = 0 To data.Count - 3
                StrData1(i) = data.Values((i + 1).ToString)
            Next
        Else
            MsgBox("no set fiel!", MsgBoxStyle.Critical) : Return False
        End If
        '取資料
        Dim dt As DataTable = DoorLog.GetAllDataTable(search)
        Return CommonTool.SaveTypeFile(dt, Road, SaveStyle, file_name, StrData1)
    End Function

    ''' <summary>
    ''' Writes the layout to GetFormat.ini, then shows the saved message.
    ''' </summary>
    Private Sub SaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFile.Click
        SaveGetFile()
        MessageBox.Show(Parameter.ini("SIS") & "!")
    End Sub
    ''' <summary>
    ''' 儲存路徑
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveGetFile()
        ' The file is deleted first because every line below is appended; lines come out as TYPE,
        ' ROAD, FIELNAME, then 1=, 2= and so on, one per StrData slot.
        Dim filedirect As String = "GetFormat.ini"
        If System.IO.File.Exists(filedirect) Then System.IO.File.Delete(filedirect)
        If Radio1.Checked = True Then '存檔格式
            My.Computer.FileSystem.WriteAllText(filedirect, "TYPE=Txt" & vbNewLine, True, System.Text.Encoding.Default)
        ElseIf Radio2.Checked Then
            My.Computer.FileSystem.WriteAllText(filedirect, "TYPE=Exc" & vbNewLine, True, System.Text.Encoding.Default)
        ElseIf Radio3.Checked Then
            My.Computer.FileSystem.WriteAllText(filedirect, "TYPE=Mdb" & vbNewLine, True, System.Text.Encoding.Default)
        ElseIf Radio4.Checked Then
            My.Computer.FileSystem.WriteAllText(filedirect, "TYPE=Doc" & vbNewLine, True, System.Text.Encoding.Default)
        End If
        ' ROAD is always stored ending in a slash. This also changes the text shown in
        ' TextBox3.
        If Microsoft.VisualBasic.Right(TextBox3.Text, 1) <> "/" Then                    '存檔路徑
            TextBox3.Text += "/"
        End If
        My.Computer.FileSystem.WriteAllText(filedirect, "ROAD=" & TextBox3.Text & vbNewLine, True, System.Text.Encoding.Default)
        If CheckBox1.Checked = True Then
            ' T marks that CheckBox1 was ticked; e.g. prefix LOG with 2 year digits writes
            ' FIELNAME=LOG,2,T.
            My.Computer.FileSystem.WriteAllText(filedirect, "FIELNAME=" & TextBox4.Text & "," & Year.SelectedItem & "," & "T" & vbNewLine, True, System.Text.Encoding.Default)
        Else
            My.Computer.FileSystem.WriteAllText(filedirect, "FIELNAME=" & TextBox4.Text & "," & Year.SelectedItem & "," & vbNewLine, True, System.Text.Encoding.Default)
        End If
        ' Each slot is written with a comma added at its end, and a slot left Nothing still gives
        ' a numbered line holding only that comma.
        For i As Integer = 0 To UBound(StrData)                                         '儲存檔案順序 get_file
            My.Computer.FileSystem.WriteAllText(filedirect, i + 1 & "=" & StrData(i) & "," & vbNewLine, True, System.Text.Encoding.Default)
        Next
    End Sub
    ''' <summary>
    ''' Empties the layout and preview; Clear.Click is also handled by
    ''' ComboBox_SelectedIndexChanged, which refills ListBox with every field.
    ''' </summary>
    Private Sub Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clear.Click
        TextBox1.Text = ""
        Add_Field.Enabled = False
        ReDim StrData(0)
    End Sub
    ''' <summary>
    ''' Loads GetFormat.ini into the edit fields and StrData, returning 1 on success or 0 after a
    ''' message when the file cannot be read.
    ''' </summary>
    Private Function ReadType()
        Dim result As Boolean = False
        Dim filedirect As String = "GetFormat.ini"
        Dim data As New Pairs
        result = CommonTool.ReadParaFile(filedirect, data)
        If result Then
            SaveStyle = data.Values("TYPE")  '存檔格式   
            Road = data.Values("ROAD")       '路徑
            file_name = data.Values("FIELNAME")
            ReDim StrData(data.Count - 3)

            For i As Integer = 0 To data.Count - 3
                StrData(i) = data.Values((i + 1).ToString)
            Next
            Return 1
        Else
            MsgBox(Parameter.ini("TFNE") & "!", MsgBoxStyle.Critical)
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Fills the path box from a folder picker; SaveGetFile adds the trailing slash when saving.
    ''' </summary>
    Private Sub OpenDirect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenDirect.Click
        Dim x As New FolderBrowserDialog
        x.RootFolder = Environment.SpecialFolder.MyComputer
        If x.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox3.Text = x.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' Sets how many trailing characters of the clicked field can be kept. Number gets 1 through
    ''' Num, or just DEFAULT when no width is set, and the largest choice is preselected, e.g. YEAR
    ''' offers 1 to 4 with 4 chosen. It then enables Add_Field, which adding and clearing disable.
    ''' </summary>
    Private Sub ListBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox.MouseClick
        Dim a As String
        Dim d As Integer

        If ListBox.SelectedIndex < 0 Then
            Exit Sub
        End If

        Num = 0
        If RemoteDB.IsConnOK <> True Then
            RemoteDB.Data_Connect()
        End If
        ' ListBox shows names in the current language, so the column named by Parameter.Language
        ' is matched to get the field's Fiel code.
        a = RemoteDB.GetOneDataSet("Table", "Fiel", "[Table] = 'DoorLog' and " & Parameter.Language & " = '" & ListBox.SelectedItem.ToString.Replace("'", "''") & "'")
        If a = "TERMINAL_ID" Then
            Num = 3
        ElseIf a = "LOG_DAY" Then

        ElseIf a = "LOG_TIME" Then

        ElseIf a = "YEAR" Then
            Num = 4
        ElseIf a = "MONTH" Then
            Num = 2
        ElseIf a = "DAY" Then
            Num = 2
        ElseIf a = "HOUR" Then
            Num = 2
        ElseIf a = "MINUTE" Then
            Num = 2
        ElseIf a = "SEC" Then
            Num = 2
        ElseIf a = "USER_ID" Then
            Num = 10
        ElseIf a = "ACCESS_INDICATION" Then

        ElseIf a = "VERIFICATION_SOURCE" Then

        ElseIf a = "VERIFY" Then

        ElseIf a = "DESCRIPTION" Then

        ElseIf a = "SLAVE_TID" Then

        ElseIf a = "DOOR_NUMBER" Then

        ElseIf a = "TERMINAL_NAME" Then

        ElseIf a = "FIRSTNAME" Then

        ElseIf a = "LASTNAME" Then

        ElseIf a = "EMPLOYEE_ID" Then
            Num = 15
        ElseIf a = "FKEY_NAME" Then

        ElseIf a = "DESIGNATION_NAME" Then

        ElseIf a = "DEPARTMENT_NAME" Then

        ElseIf a = "TYEAR" Then
            Num = 3
        End If
        RemoteDB.Data_Close()

        Number.Items.Clear()
        If Num > 0 Then
            For d = 1 To Num
                Number.Items.Add(d)
            Next
        Else
            Number.Items.Add("DEFAULT")
        End If
        Number.SelectedIndex = Number.Items.Count - 1

        Add_Field.Enabled = True
    End Sub
    ''' <summary>
    ''' Lists every DoorLog field in the current language. LOG_DAY and LOG_TIME are always left out,
    ''' LASTNAME is left out for languages other than ENGLISH, and TYEAR is left out unless the
    ''' language is CHT.
    ''' </summary>
    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clear.Click, ComboBox.SelectedIndexChanged

        Dim ds As New DataSet


        ListBox.Items.Clear()

        If RemoteDB.IsConnOK <> True Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.ExecuteSQL("Select * from [Table] where [table] = 'DoorLog'", ds, "Table")
        RemoteDB.Data_Close()
        Using sdp As DataTableReader = ds.CreateDataReader
            Do While sdp.Read
                If Parameter.Language <> "ENGLISH" Then
                    If sdp("Fiel").ToString = "LASTNAME" Then

                    ElseIf sdp("Fiel").ToString = "LOG_DAY" Then

                    ElseIf sdp("Fiel").ToString = "LOG_TIME" Then

                    ElseIf Parameter.Language <> "CHT" AndAlso sdp("Fiel").ToString = "TYEAR" Then

                    Else
                        ListBox.Items.Add(sdp(Parameter.Language).ToString)
                    End If
                Else
                    If sdp("Fiel").ToString = "LOG_DAY" Then

                    ElseIf sdp("Fiel").ToString = "LOG_TIME" Then

                    ElseIf Parameter.Language <> "CHT" AndAlso sdp("Fiel").ToString = "TYEAR" Then

                    Else
                        ListBox.Items.Add(sdp(Parameter.Language).ToString)
                    End If
                End If
            Loop
        End Using

    End Sub
    ''' <summary>
    ''' Appends the selected field to the preview and to StrData as "FIELD,width,", then removes it
    ''' from ListBox and disables the button until another field is clicked. It relies on the
    ''' ListBox selection and Number choice that ListBox_MouseClick sets up before enabling the
    ''' button.
    ''' </summary>
    Private Sub Add_Field_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_Field.Click
        Dim select_Symbol As String = Nothing
        Dim num_end As String
        Dim sel_word As String


        If RemoteDB.IsConnOK <> True Then
            RemoteDB.Data_Connect()
        End If
        sel_word = RemoteDB.GetOneDataSet("Table", "Fiel", "[Table] = 'DoorLog' and " & Parameter.Language & " = '" & ListBox.SelectedItem.ToString.Replace("'", "''") & "'")
        RemoteDB.Data_Close()
        select_Symbol = get_field(sel_word)
        num_end = Number.SelectedItem.ToString
        get_num(num_end, select_Symbol)
        ' UBound is -1 once Restore has removed the only entry.
        If UBound(StrData) < 0 Then
            ReDim StrData(0)
            StrData(0) = sel_word & "," & Number.SelectedItem.ToString & ","
        ElseIf StrData(UBound(StrData)) = Nothing Then
            StrData(UBound(StrData)) = sel_word & "," & Number.SelectedItem.ToString & ","
        Else
            ReDim Preserve StrData(UBound(StrData) + 1)
            StrData(UBound(StrData)) = sel_word & "," & Number.SelectedItem.ToString & ","
        End If
        ListBox.Items.Remove(ListBox.SelectedItem.ToString)
        Add_Field.Enabled = False
    End Sub
    ''' <summary>
    ''' Adds literal text: it joins the last entry after the field's second comma, or fills an empty
    ''' last slot, which at slot 0 gives a comma-free text entry.
    ''' </summary>
    Private Sub Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add.Click
        TextBox1.Text += TextBox2.Text
        If UBound(StrData) < 0 Then
            ReDim StrData(0)
        End If
        If StrData(UBound(StrData)) = "" Then
            StrData(UBound(StrData)) = TextBox2.Text
        Else
            StrData(UBound(StrData)) += TextBox2.Text
        End If
    End Sub
    ''' <summary>
    ''' Returns a fixed or clock-based sample value for a field code, used only to size the preview;
    ''' TYEAR is the year less 1911 padded to three digits, and unknown codes give Nothing.
    ''' </summary>
    Private Function get_field(ByVal x As String) As String

        Dim y As String = Nothing
        Select Case x
            Case "TERMINAL_ID"
                y = "321"
            Case "LOG_DAY"

            Case "LOG_TIME"

            Case "YEAR"
                y = Format(Date.Now, "yyyy")
            Case "MONTH"
                y = Format(Date.Now, "MM")
            Case "DAY"
                y = Format(Date.Now, "dd")
            Case "HOUR"
                y = Format(Date.Now, "hh")
            Case "MINUTE"
                y = Format(Date.Now, "mm")
            Case "SEC"
                y = Format(Date.Now, "ss")
            Case "USER_ID"
                y = MelbeRio.Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.getFormatCardNo("0987654321")
            Case "ACCESS_INDICATION"
                y = "NONE"
            Case "VERIFICATION_SOURCE"
                y = "FINGER"
            Case "VERIFY"
                y = "Authentiocation success and valid time zone"
            Case "DESCRIPTION"
                y = "F1+2"
            Case "SLAVE_TID"
                y = "1"
            Case "DOOR_NUMBER"
                y = "1"
            Case "TERMINAL_NAME"
                y = "AAAAAAAAAAAAAAA"
            Case "FIRSTNAME"
                y = "AAAAAAAAAAAAAAA"
            Case "LASTNAME"
                y = "AAAAAAAAAAAAAAA"
            Case "EMPLOYEE_ID"
                y = "AAAAAAAAAAAAAAA"
            Case "FKEY_NAME"
                y = "IN"
            Case "DESIGNATION_NAME"
                y = "EMPLOYEE"
            Case "DEPARTMENT_NAME"
                y = "SALES"
            Case "TYEAR"
                y = Format(Date.Now.Year - 1911, "000")
            Case "WEEKS"
                y = "7"
        End Select
        Return y
    End Function
    ''' <summary>
    ''' Appends the sample to the preview, whole for DEFAULT or else its rightmost str1 characters;
    ''' e.g. width 2 of TERMINAL_ID's sample 321 gives 21.
    ''' </summary>
    Private Sub get_num(ByVal str1 As String, ByVal str As String)

        Select Case str1
            Case "DEFAULT"
                TextBox1.Text += str
            Case Else
                TextBox1.Text += Microsoft.VisualBasic.Right(str, CInt(str1))
        End Select
    End Sub
    ''' <summary>
    ''' Undoes the last step by splitting the last StrData entry on commas and removing what it
    ''' added from both StrData and the preview.
    ''' </summary>
    Private Sub Restore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Restore.Click
        Dim str As String      '刪除字數
        Dim stg() As String    '拆Symbol，Fiel，刪除字數
        Dim count1 As Integer = 0

        If UBound(StrData) < 0 Then
            Exit Sub
        End If
        If StrData(0) = "" Then
            Exit Sub
        End If
        stg = StrData(UBound(StrData)).Split(",")
        ' No comma means a plain text entry: its text is cut from the end of the preview and the
        ' slot dropped.
        If stg.Length = 1 Then
            StrData(UBound(StrData)) = ""
            TextBox1.Text = Microsoft.VisualBasic.Left(TextBox1.Text, TextBox1.Text.Length - stg(0).Length)
            ReDim Preserve StrData(UBound(StrData) - 1)
        ElseIf stg(2) = "" Then
            If stg(1) <> "DEFAULT" Then
                TextBox1.Text = Microsoft.VisualBasic.Left(TextBox1.Text, (Len(TextBox1.Text) - CDbl(stg(1))))
            Else
                str = get_field(stg(0))
                TextBox1.Text = Microsoft.VisualBasic.Left(TextBox1.Text, (Len(TextBox1.Text) - str.Length))
            End If

            If RemoteDB.IsConnOK <> True Then
                RemoteDB.Data_Connect()
            End If
            ListBox.Items.Add(RemoteDB.GetOneDataSet("Table", Parameter.Language, "[Table] = 'DoorLog' and Fiel = '" & stg(0).Replace("'", "''") & "'"))
            RemoteDB.Data_Close()
            ReDim Preserve StrData(UBound(StrData) - 1)
        Else
            ' Otherwise only the literal text after the second comma is removed, from both the
            ' entry and the preview, leaving FIELD,width, for a later Restore.
            StrData(UBound(StrData)) = Microsoft.VisualBasic.Left(StrData(UBound(StrData)), StrData(UBound(StrData)).Length - stg(2).Length)
            TextBox1.Text = Microsoft.VisualBasic.Left(TextBox1.Text, TextBox1.Text.Length - stg(2).Length)
        End If
    End Sub
    ''' <summary>
    ''' Previews the output file name: Log.mdb for the Access format, otherwise the prefix, the
    ''' chosen count of trailing year digits, then the month and day without zero padding, e.g.
    ''' month 3 and day 7 add 37.
    ''' </summary>
    Private Sub Fiel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fiel.Click
        If Radio3.Checked = True Then
            TextBox5.Text = "Log.mdb"
        Else
            If CheckBox1.Checked = True Then
                ' With CheckBox1 ticked the year is reduced by 1911 and padded to four digits
                ' before trimming, e.g. 2000 gives 0089, and two digits give 89.
                TextBox5.Text = TextBox4.Text & Microsoft.VisualBasic.Right(Format(Date.Now.Year - 1911, "0000"), Year.SelectedItem) & Date.Now.Month.ToString & Date.Now.Day.ToString
            Else
                TextBox5.Text = TextBox4.Text & Microsoft.VisualBasic.Right(Date.Now.Year.ToString, Year.SelectedItem) & Date.Now.Month.ToString & Date.Now.Day.ToString
            End If
        End If
    End Sub
    Private Sub Year_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Year.KeyPress
        ' Blocks typing so the year digit count can only come from the list.
        e.Handled = True
    End Sub
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' The preview ignores typing; it changes only through Add, Add_Field, Restore and Clear,
        ' so it stays in step with StrData.
        e.Handled = True
    End Sub

End Class
