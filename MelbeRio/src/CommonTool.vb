' Shared helpers for the rest of the program. They read settings from colon-delimited and
' key=value text files, look up single values and free ids through RemoteDB, split expressions
' into characters and named bracket groups, and turn device codes into labels. The largest part is
' the two SaveTypeFile overloads, which export log rows either as appended text lines or as rows
' of a table in Log.mdb. An array of "NAME,WIDTH,SUFFIX" entries fixes the column order, widths
' and separators, and getWeeksName supplies a weekday field. Methods that use RemoteDB either open
' and close the connection themselves or reconnect only when it reports it is down, so callers
' need to know which pattern a method follows. HashPassword and VerifyPassword work as a pair over
' one stored string format.
Imports ADODB
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Text.Encoding
Imports MelbeRio.Zalvilin.MelbeRio.WinAP

''' <summary>
''' Module members are shared and callable by bare name anywhere in the program. The module keeps no
''' fields, so the only state these methods touch is what is passed in or reached through RemoteDB,
''' Parameter, MainForm and MelbeRioContext.
''' </summary>
Module CommonTool
#Region " Õä©β "
    ''' <summary>
    ''' Shows MsgStr in a modal box, so the calling code waits until the user dismisses it.
    ''' </summary>
    Sub Msg(ByVal MsgStr As String)
        MsgBox(MsgStr)
    End Sub
#End Region
#Region "ª½ÿ"
    ''' <summary>
    ''' óεáÊÇ<para></para>
    ''' </summary>
    Public Function IsStrEmpty(ByRef str As String) As Boolean
        ' True for both Nothing and the empty string; text made only of spaces counts as not
        ' empty. The argument is ByRef but is never assigned.
        Return String.IsNullOrEmpty(str)
    End Function
#End Region
#Region "Xml"
    ''' <summary>
    ''' Returns False after a message box when FilePath does not exist or does not parse as XML.
    ''' Only XmlException is caught, so other failures from Load, such as access errors, reach the
    ''' caller.
    ''' </summary>
    Function GetXmlParameter(ByRef HashTab As Hashtable, Optional ByRef FilePath As String = "D:\_test.xml") As Boolean
        If My.Computer.FileSystem.FileExists(FilePath) = False Then
            MsgBox("path=""" & FilePath & """ is not exist!")
            Return False
        End If
        Dim xDoc As New XmlDocument
        Try
            xDoc.Load(FilePath)
        Catch ex As XmlException
            MsgBox(ex.ToString)
            Return False
        End Try
        Dim _xEle As XmlElement
        _xEle = xDoc.DocumentElement
        ' GetElementsByTagName searches every descendant of the root, and Item(0) yields Nothing
        ' when no such element exists, so a file without Name or Scan elements still returns True.
        Dim _xNL As XmlNodeList = _xEle.GetElementsByTagName("Name")
        Dim _xNode As XmlNode = _xNL.Item(0)
        Dim _xNL2 As XmlNodeList = _xEle.GetElementsByTagName("Scan")
        Dim _xNode2 As XmlNode = _xNL2.Item(0)
        Return True
    End Function
#End Region
#Region "åôò동Ü½"
    ''' <summary>
    ''' ïòåôò동Ü½<para></para>
    ''' ΗòƒéóΠÉäåôèì휃çäÑäé öùåωϖüΓÉ<para></para>
    ''' </summary>
    ''' <param name="SysName">ΗòƒéóΠÉä</param>
    ''' <returns>²®öå</returns>
    Function GetFileParameter(ByVal SysName As String, ByRef HashTab As Hashtable, Optional ByVal FilePath As String = "SystemInfo") As Integer
        ' A missing file returns -1 before HashTab is cleared, so a failed call leaves its earlier
        ' contents in place.
        If My.Computer.FileSystem.FileExists(FilePath) = False Then Return -1
        ' Each line is read as colon-separated fields: system name, key, value. Encoding.Default
        ' is used here and by the other readers in this module, so the settings file must be
        ' written in that encoding.
        Using MyTestField As New FileIO.TextFieldParser(FilePath, System.Text.Encoding.Default)
            MyTestField.TextFieldType = FileIO.FieldType.Delimited
            MyTestField.SetDelimiters(":")
            Dim currentRow As String()
            '' Loop through all fields in the file. 
            '' If any lines are corrupt, report an error and continue parsing. 
            HashTab.Clear()
            ' HashTab was cleared just before this loop, so afterwards it holds only the entries
            ' that this file gives for SysName.
            While Not MyTestField.EndOfData
                Try
                    currentRow = MyTestField.ReadFields()
                    'ò½ùùéóèì휃çäÑ
                    If currentRow(0).ToString.ToUpper = SysName.ToUpper Then
                        ' The system name is matched without regard to case, so "sys" and "SYS"
                        ' select the same lines. A line with fewer than three fields throws
                        ' IndexOutOfRangeException, and a repeated key makes Hashtable.Add throw.
                        ' Both are caught below, shown to the user, and the line is skipped.
                        HashTab.Add(currentRow(1).ToString, currentRow(2).ToString)
                    End If
                Catch ex As Exception
                    ' MalformedLineException from a corrupt line also lands here; after the
                    ' message the loop resumes with the next line.
                    MsgBox(ex.Message)
                End Try
            End While
        End Using
        ' The entry count is halved and CInt rounds half to even: 4 entries give 2, 3 entries give
        ' 1.5 which becomes 2, and 5 entries give 2.5 which also becomes 2.
        Return CInt(HashTab.Count / 2)
    End Function
    ''' <summary>
    ''' Uses the same file format and matching as the Hashtable overload. Paras is not cleared
    ''' first, so repeated calls add to what it already holds, and the result is Paras.Count itself.
    ''' </summary>
    Function GetFileParameter(ByVal SysName As String, ByRef Paras As Pairs, Optional ByVal FilePath As String = "SystemInfo") As Integer
        If My.Computer.FileSystem.FileExists(FilePath) = False Then Return -1
        Using MyTestField As New FileIO.TextFieldParser(FilePath, System.Text.Encoding.Default)
            MyTestField.TextFieldType = FileIO.FieldType.Delimited
            MyTestField.SetDelimiters(":")
            Dim currentRow As String()
            '' Loop through all fields in the file. 
            '' If any lines are corrupt, report an error and continue parsing. 
            While Not MyTestField.EndOfData
                Try
                    currentRow = MyTestField.ReadFields()
                    'ò½ùùéóèì휃çäÑ
                    If currentRow(0).ToString.ToUpper = SysName.ToUpper Then
                        ' How a repeated key is treated depends on Pairs.Add; any exception it
                        ' raises is caught below in the same way as a short line.
                        Paras.Add(currentRow(1).ToString, currentRow(2).ToString)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End While
        End Using
        Return Paras.Count
    End Function
#End Region
#Region "áÀäÆùòƒéöùϋΓÉóçíā"
    ''' <summary>
    ''' áÀäÆùòƒéÇι°öùϋΓÉóçíā<para></para>
    ''' </summary>
    ''' <param name="Table">úççÇæÑ</param>
    ''' <param name="FieldName">çíā</param>
    ''' <param name="Conds">öéì휃</param>
    Function GetFldValue(ByVal Table As String, ByVal FieldName As String, Optional ByVal Conds As String = "", Optional ByVal IsConnDB As Boolean = True) As String
        ' With IsConnDB True the method opens RemoteDB's connection and closes it after the
        ' lookup. Pass False when the caller already holds an open connection, which is then left
        ' open. If GetOneDataSet throws, the close step is not reached.
        If IsConnDB = True Then RemoteDB.Data_Connect()
        Dim str As String = RemoteDB.GetOneDataSet(Table, FieldName, Conds)
        If IsConnDB = True Then RemoteDB.Data_Close()
        Return str
    End Function
#End Region
#Region "ι°òùåˆ"
    ''' <summary>
    ''' ι°òùåˆ<para></para>
    ''' </summary>
    ''' <param name="str">Ó§öˆèì휃Θ½</param>
    ''' <param name="Tabs">Ó§öˆı½ãÄÓÇΒíā</param>
    ''' <param name="FilePath">åôò동Ü½ãÄìî</param>
    ''' <returns>ι°òùåˆóÑÉΦ</returns>
    Function ParsingString(ByVal str As String, ByRef Tabs As String, Optional ByVal FilePath As String = "FieldName_Tw.txt") As String()
        ' Splits str into single-character strings, except that a parenthesized name known to the
        ' Pairs built from FilePath and Tabs stays one element, brackets included. For "A+(Qty)"
        ' with Qty a key the result is "A", "+", "(Qty)"; if Qty is not a key it is "A", "+", "(",
        ' "Q", "t", "y", ")". i walks the input and j counts the filled slots.
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim IsFunction As Boolean = False
        '·ÀáÆÆöùåˆóÑÉΦ
        Dim StrArr(str.Length - 1) As String
        ' TmpStr_ collects the bracketed text so far including its "(", and TmpStrName_ collects
        ' the same text without brackets for use as the lookup key.
        Dim TmpStr_ As String = Nothing
        Dim TmpStrName_ As String = Nothing

        ' Only IsKeyExist is used on this object; it decides which bracketed names are kept whole.
        Dim PairsChange As New Pairs(FilePath, Tabs)
        ' StrArr was sized to str.Length because each input character produces at most one
        ' element. Grouped names produce fewer, which is why the array is trimmed after the loop.
        ' A Nothing str already throws when its Length is read above.
        For i = 0 To str.Length - 1
            If CStr(str(i)) = "(" Then
                If IsFunction = False Then
                    TmpStr_ = Nothing
                    TmpStrName_ = Nothing
                    TmpStr_ += CStr(str(i))
                    IsFunction = True
                Else
                    For m As Integer = 0 To TmpStr_.Length - 1
                        StrArr(j) = CStr(TmpStr_(m))
                        j += 1
                    Next
                    TmpStr_ = CStr(str(i))
                    TmpStrName_ = Nothing
                End If
            ElseIf IsFunction = True AndAlso CStr(str(i)) = ")" Then
                TmpStr_ += CStr(str(i))
                '·ÀäÆêÇê°tabsòƒéöùϋçÄêÇê°óéçíāóÄóεçíāÑÉΦ
                If PairsChange.IsKeyExist(TmpStrName_) Then
                    ' Known name: the whole "(name)" text goes into one slot.
                    StrArr(j) = TmpStr_
                    j += 1
                Else
                    ' Unknown name: each buffered character, brackets included, gets its own slot.
                    For m As Integer = 0 To TmpStr_.Length - 1
                        StrArr(j) = CStr(TmpStr_(m))
                        j += 1
                    Next
                End If
                IsFunction = False
            ElseIf IsFunction = True Then
                TmpStr_ += CStr(str(i))
                TmpStrName_ += CStr(str(i))
            Else
                StrArr(j) = CStr(str(i))
                j += 1
            End If
        Next
        '·ÀáÆèì휃ê°°
        If IsFunction = True Then
            ' An unclosed group at the end of input is emitted character by character, so no input
            ' text is lost.
            For k As Integer = 0 To TmpStr_.Length - 1
                StrArr(j) = CStr(TmpStr_(k))
                j += 1
            Next
            IsFunction = False
        End If
        ' Shrinks the array to the j slots used. For an empty str, j is 0, so the bound -1 gives
        ' an empty array.
        ReDim Preserve StrArr(j - 1)
        Return StrArr
    End Function
#End Region

#Region "StripStr ÉÂáÀèì휃"
    ''' <summary>
    ''' Removes len characters from one end of str. "RIGHT" cuts them from the end and "LEFT" from
    ''' the start, with op compared in upper case: for "ABCDE" and len 2, RIGHT gives "ABC" and LEFT
    ''' gives "CDE". Any other op returns str unchanged. The = comparison treats Nothing and ""
    ''' alike, so either one, or a len that reaches the full length, returns Nothing rather than an
    ''' empty string.
    ''' </summary>
    Function StripStr(ByVal str As String, ByVal op As String, ByVal len As Integer) As String
        ' A negative len is not rejected here; with either op the loop then indexes outside the
        ' string and throws.
        If (str = vbNullString) OrElse (len = str.Length) OrElse (len > str.Length) Then Return vbNullString
        Dim strTmp As String = vbNullString
        Dim i As Integer, j As Integer
        If op.ToUpper = "RIGHT" Then
            For i = 0 To str.Length - 1 - len
                strTmp += CStr(str(i))
            Next
        ElseIf op.ToUpper = "LEFT" Then
            For j = len To str.Length - 1
                strTmp += CStr(str(j))
            Next
        Else
            strTmp = str
        End If
        Return strTmp
    End Function
#End Region
#Region "Conclusion: çíāìº Υ(choice)  ëíó TypeĎóεÜΕìÜÅýäå"
    ''' <summary>
    ''' Reads Path as key=value lines into strstyle, splitting each line at its first "=" so a value
    ''' may itself contain "=". Lines without "=" are skipped. TYPE, ROAD and FIELNAME keep their
    ''' whole value; every other key loses its last character, so "A=1,2,;" stores "1,2,". Returns
    ''' False after a message when any step throws, and entries added before the failure stay in
    ''' strstyle.
    ''' </summary>
    Function ReadParaFile(ByVal Path As String, ByRef strstyle As Pairs) As Boolean
        Dim bret As Boolean = False

        If System.IO.File.Exists(Path) Then

            Dim iret As Integer
            Dim svalue As String
            Dim strpara As String()
            Dim straline As String
            Dim bstr As String

            Try
                ' The whole file is read up front with Encoding.Default before any entry is added.
                strpara = IO.File.ReadAllLines(Path, System.Text.Encoding.Default)
                For Each straline In strpara
                    iret = straline.IndexOf("=")
                    If iret >= 0 Then
                        bstr = straline.Substring(0, iret)
                        svalue = straline.Substring(iret + 1, straline.Length - iret - 1)
                        Select Case bstr
                            Case "TYPE", "ROAD", "FIELNAME"
                                strstyle.Add(bstr, svalue)
                            Case Else
                                ' An empty value for any key other than the three listed makes
                                ' Substring get length -1 and throw, which ends the loop through
                                ' the Catch below.
                                strstyle.Add(bstr, svalue.Substring(0, svalue.Length - 1))
                        End Select
                    End If
                Next
                bret = True
            Catch ex As Exception
                bret = False
                MsgBox(ex.Message)
            End Try
        Else
            Return False
        End If
        Return bret
    End Function
#End Region


    ''' <summary>
    ''' Returns the weekday of the date built as y/m/d, as a digit from "1" for Monday to "7" for
    ''' Sunday. Each of the three recognized language codes computes it the same way; any other code
    ''' returns "". Date.Parse reads the joined text under the current culture, so parts that do not
    ''' form a date there make it throw, and the exception reaches the caller.
    ''' </summary>
    Private Function getWeeksName(ByVal y As String, ByVal m As String, ByVal d As String, ByVal language As String) As String
        Dim ret As String = ""
        If language = "ENGLISH" Then
            Dim dt As Date = Date.Parse(y & "/" & m & "/" & d)
            ' Converting to Integer and back leaves the DayOfWeek number unchanged, so Wednesday
            ' gives "3".
            ret = Integer.Parse(CStr(CInt(dt.DayOfWeek))).ToString
        End If
        If language = "CHT" Then
            Dim dt As Date = Date.Parse(y & "/" & m & "/" & d)
            ret = Integer.Parse(CStr(CInt(dt.DayOfWeek))).ToString
        End If
        If language = "CHS" Then
            Dim dt As Date = Date.Parse(y & "/" & m & "/" & d)
            ret = Integer.Parse(CStr(CInt(dt.DayOfWeek))).ToString
        End If
        ' Moves DayOfWeek's Sunday value 0 to 7. For an unrecognized language ret is "" and stays
        ' "".
        If ret.Equals("0") Then ret = "7"
        Return ret
    End Function

#Region "Conclusion: ½ëíóüä (choice)"
    ''' <summary>
    ''' Purpase    : ½ëíóüä
    ''' </summary>
    Public Function SaveTypeFile(ByVal ds As DataSet, ByVal TableName As String, ByVal Road As String, ByVal SaveStyle As String, ByVal filename As String, ByVal strStyle As String()) As Boolean
        ' Writes each row of ds.Tables(TableName) as one output line or record, laid out by
        ' strStyle. filename is "prefix,yearDigits,flag". Road is the output folder and is joined
        ' to the file name directly, so it needs a trailing separator. SaveStyle Txt, Exc, Mdb or
        ' Doc picks the output; Exc writes tab-separated text lines into a .xls file. Returns
        ' False only when the database cannot be opened, its table cannot be created, or an insert
        ' fails; other exceptions reach the caller.
        Dim oOLEDBConn As OleDb.OleDbConnection
        Dim oOLEDBComm As OleDb.OleDbCommand
        Dim strSql As String

        Dim year_ As String = ""
        Dim mon_ As String = ""
        Dim day_ As String = ""
        Dim model As Integer
        Dim index As Integer
        Dim tyear As String
        Dim usedata As DataTable
        Dim filestr As String
        Dim fieldstr As String
        ' tprstr holds one parsed strStyle entry: field name, width, and the suffix written after
        ' the value in txt and doc output.
        Dim tprstr(2) As String
        Dim straline As String
        Dim strfield As String
        Dim tstr As String
        Dim tname As String
        Dim weekName As String
        ' Values for the ? placeholders of the current row's INSERT, kept in placeholder order.
        Dim mdbValues As New List(Of String)
        Dim bFlag As Boolean ''òâ³¼ñôÇπ

        Dim templete As String = ""

        Dim mdbcs As OleDb.OleDbConnectionStringBuilder
        mdbcs = New OleDb.OleDbConnectionStringBuilder
        oOLEDBComm = New OleDb.OleDbCommand
        oOLEDBConn = New OleDb.OleDbConnection
        bFlag = False
        fieldstr = ""

        ' The DataTableCollection indexer gives Nothing for an unknown TableName, and the Rows
        ' access further down then throws.
        usedata = ds.Tables(TableName)

        ' str(1) is used as a number through implicit conversion, so it must hold digits. For
        ' example, "LOG,4,F" builds templete "yyyyMMdd".
        Dim str() As String = filename.Split(",")
        For index = 1 To str(1)
            templete &= "y"
        Next
        templete &= "MMdd"

        ' SaveStyle values not listed here pass through unchanged. Because they match none of txt,
        ' mdb or doc below, they take the tab-separated branch.
        Select Case SaveStyle
            Case "Txt"
                SaveStyle = "txt"
            Case "Exc"
                SaveStyle = "xls"
            Case "Mdb"
                SaveStyle = "mdb"
            Case "Doc"
                SaveStyle = "doc"
        End Select

        ' CreateDirectory also creates any missing parent folders.
        If IO.Directory.Exists(Road) = False Then
            IO.Directory.CreateDirectory(Road)
        End If
        If SaveStyle = "mdb" Then
            ' Log.mdb is created empty through the late-bound ADOX catalog the first time. Later
            ' runs reuse the file and add one table per computed name.
            If IO.File.Exists(Road & "Log.mdb") = False Then
                Dim xcat As Object = CreateObject("ADOX.Catalog")
                xcat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Road & "Log.mdb")
                xcat.ActiveConnection.Close()
            End If
            ' If the database cannot be opened, the method returns False before any name is
            ' computed or any row is read.
            Try
                oOLEDBConn.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0; Jet OLEDB:Database Password=YOUR_DB_PASSWORD ; Data Source = " & Road & "Log.mdb;"

                oOLEDBConn.Open()
            Catch ex As Exception
                SaveTypeFile = False
                Exit Function
            End Try
        End If

        ' With flag "T", the year part is the current year minus 1911, zero-padded to yearDigits,
        ' and Mid drops the leading y's so only "MMdd" is formatted from Now. So "LOG,3,T" gives
        ' "LOG", three year digits, then four digits of month and day. Otherwise the full templete
        ' formats Now. For mdb, tname is a table name; for other styles it is the full file path
        ' with its extension.
        If str(2) = "T" Then
            tyear = ""
            For index = 1 To str(1)
                tyear &= "0"
            Next
            If SaveStyle = "mdb" Then
                tname = str(0) & Format((Date.Now.Year - 1911), tyear) & Format(Now, Mid(templete, str(1) + 1))
            Else
                tname = Road & str(0) & Format((Date.Now.Year - 1911), tyear) & Format(Now, Mid(templete, str(1) + 1)) & "." & SaveStyle
            End If
        Else
            If SaveStyle = "mdb" Then
                tname = str(0) & Format(Now, templete)
            Else
                tname = Road & str(0) & Format(Now, templete) & "." & SaveStyle
            End If
        End If

        ' The table is probed with SELECT TOP 1. An OleDbException there is taken to mean the
        ' table does not exist, and it is then created from strStyle. Only OleDbException is
        ' caught, so other errors reach the caller.
        If SaveStyle = "mdb" Then

            oOLEDBComm.Dispose()
            tstr = "SELECT TOP 1 * FROM " & tname
            oOLEDBComm = New OleDb.OleDbCommand(tstr, oOLEDBConn)
            Dim id As Object
            Try
                id = oOLEDBComm.ExecuteScalar()
                bFlag = True
            Catch exp As OleDb.OleDbException
                bFlag = False
            End Try

            If bFlag = False Then
                ' create new table
                tstr = "CREATE TABLE " & tname & "("
                ' Entries are read up to the first empty one. Mid with IndexOf(",") as its length
                ' takes the text before the first comma, because Mid counts from 1 and IndexOf
                ' from 0; IndexOf + 2 then starts just past that comma. So "USER_ID,8,;" parses to
                ' USER_ID, 8 and ;. Only the first entry may lack commas, which marks it as
                ' literal text. A later entry with fewer than two commas gives Mid a negative
                ' length and throws.
                For index = 0 To UBound(strStyle)
                    If strStyle(index) = vbNullString Then Exit For
                    straline = strStyle(index)
                    If index = 0 AndAlso straline.IndexOf(",") < 0 Then
                        tprstr(0) = ""
                    Else
                        tprstr(0) = Mid(straline, 1, straline.IndexOf(","))
                        straline = Mid(straline, straline.IndexOf(",") + 2)
                        tprstr(1) = Mid(straline, 1, straline.IndexOf(","))
                        straline = Mid(straline, straline.IndexOf(",") + 2)
                        tprstr(2) = straline
                    End If

                    If tprstr(0) = "" Then Continue For
                    strfield = tprstr(0)
                    ' YEAR to SEC become columns Time_YEAR to Time_SEC. The INSERT column list
                    ' built next applies the same renaming, so the two loops must stay in step.
                    Select Case strfield
                        Case "VERIFY"
                            tstr = tstr & tprstr(0) & " char(50) , "
                        Case "YEAR", "MONTH", "DAY", "HOUR", "MINUTE", "SEC"
                            tstr = tstr & "Time_" & tprstr(0) & " char(50) , "
                        Case Else
                            tstr = tstr & tprstr(0) & " char(20) , "
                    End Select
                Next
                ' Left removes the trailing comma and space before the closing bracket is added.
                tstr = Left(tstr, tstr.Length - 2) & " )"

                '»î¹üê§Óà
                Try
                    ' If the table cannot be created, the connection is closed and the method
                    ' returns False.
                    oOLEDBComm.CommandText = tstr
                    oOLEDBComm.ExecuteNonQuery()
                Catch ex As Exception
                    oOLEDBConn.Close()
                    SaveTypeFile = False
                    Exit Function
                End Try
            End If

            ' Lists the same non-empty names, in the same order and with the same Time_ renaming,
            ' as the CREATE TABLE. The positional ? placeholders depend on this match.
            fieldstr = ""
            For index = 0 To UBound(strStyle)
                If strStyle(index) = vbNullString Then Exit For
                straline = strStyle(index)
                If index = 0 AndAlso straline.IndexOf(",") < 0 Then
                    tprstr(0) = ""
                Else
                    tprstr(0) = Mid(straline, 1, straline.IndexOf(","))
                End If
                strfield = tprstr(0)
                If strfield = "" Then
                    Continue For
                End If
                Select Case strfield
                    Case "YEAR", "MONTH", "DAY", "HOUR", "MINUTE", "SEC"
                        fieldstr &= "Time_" & tprstr(0) & " , "
                    Case Else
                        fieldstr &= tprstr(0) & " , "
                End Select
            Next
            fieldstr = Left(fieldstr, fieldstr.Length - 2)
        End If

        ' An empty table writes nothing and still returns True; in mdb mode the table may already
        ' have been created by this point.
        If usedata.Rows.Count <> 0 Then
            MainForm.ProgressBar.Visible = True
            MainForm.StatusLabel1.Visible = True
            MainForm.ProgressBar.Maximum = usedata.Rows.Count
            MainForm.ProgressBar.Value = 0
            MainForm.StatusLabel1.Text = ""

            For i As Integer = 0 To usedata.Rows.Count - 1
                ' DoEvents lets the form repaint the progress bar during a long export. It also
                ' runs other queued input, so user actions can be handled between rows.
                Application.DoEvents()
                tstr = usedata.Rows(i).Item("LOG_Day").ToString

                MainForm.ProgressBar.Value = i + 1
                MainForm.StatusLabel1.Text = "out : " & i + 1 & "/" & MainForm.ProgressBar.Maximum

                strSql = ""
                ' strSql is the output line for the text styles and the INSERT text for mdb; both
                ' start empty for each row.
                mdbValues.Clear()

                If SaveStyle = "mdb" Then
                    strSql = "Insert into " & tname & "( " & fieldstr & ") values ("
                End If
                For index = 0 To UBound(strStyle)
                    If strStyle(index) = vbNullString Then Exit For
                    straline = strStyle(index)
                    ' Every row parses each strStyle entry again, in the same way as the CREATE
                    ' TABLE loop.
                    If index = 0 AndAlso straline.IndexOf(",") < 0 Then
                        tprstr(0) = ""
                    Else
                        tprstr(0) = Mid(straline, 1, straline.IndexOf(","))
                        straline = Mid(straline, straline.IndexOf(",") + 2)
                        tprstr(1) = Mid(straline, 1, straline.IndexOf(","))
                        straline = Mid(straline, straline.IndexOf(",") + 2)
                        tprstr(2) = straline
                    End If
                    ' The literal first entry is written verbatim at the start of each txt or doc
                    ' line; mdb and tab-separated output skip it.
                    If tprstr(0) = "" Then
                        If SaveStyle = "txt" OrElse SaveStyle = "doc" Then
                            strSql &= straline
                        End If
                        Continue For
                    End If
                    ' EMPLOYEE_ID is padded with zeros to the width; when longer, it keeps its
                    ' rightmost width characters. So "123" at width 5 gives "00123" and "1234567"
                    ' at width 4 gives "4567". txt adds the suffix, mdb binds the value, and doc
                    ' and the other styles end it with a tab.
                    If tprstr(0) = "EMPLOYEE_ID" Then
                        filestr = usedata.Rows(i).Item("Employee_id").ToString.PadLeft(CInt(tprstr(1)), "0")
                        If filestr.Length > CInt(tprstr(1)) Then
                            filestr = Right(filestr, CInt(tprstr(1)))
                        End If

                        If SaveStyle = "txt" Then
                            strSql &= filestr & tprstr(2)
                        ElseIf SaveStyle = "mdb" Then
                            strSql &= "? , "
                            mdbValues.Add(filestr)
                        Else
                            strSql &= filestr & vbTab
                        End If
                        Continue For
                    End If
                    ' A width of DEFAULT copies the column named by the entry as text, with no
                    ' padding or slicing.
                    If tprstr(1) = "DEFAULT" Then
                        If SaveStyle = "txt" OrElse SaveStyle = "doc" Then
                            ' WEEKS reads year_, mon_ and day_ as YEAR, MONTH and DAY entries left
                            ' them, in this row or an earlier one, because they are declared
                            ' outside the row loop. Before any of them has been set they are "",
                            ' and Date.Parse throws. They hold the width-sliced text, so a
                            ' two-digit YEAR width passes only two year digits to getWeeksName.
                            If tprstr(0) = "WEEKS" Then
                                weekName = getWeeksName(year_, mon_, day_, Parameter.Language)
                                model = 1
                                strSql &= weekName & tprstr(2)
                            Else
                                strSql &= usedata.Rows(i).Item(tprstr(0)).ToString & tprstr(2)
                            End If
                        ElseIf SaveStyle = "mdb" Then
                            If tprstr(0) = "WEEKS" Then
                                weekName = getWeeksName(year_, mon_, day_, Parameter.Language)
                                model = 1
                                strSql &= "? , "
                                mdbValues.Add(weekName)
                            ElseIf usedata.Rows(i).Item(tprstr(0)).ToString = "" Then
                                strSql &= "? , "
                                mdbValues.Add("")
                            Else
                                strSql &= "? , "
                                mdbValues.Add(usedata.Rows(i).Item(tprstr(0)).ToString)
                            End If
                        Else
                            If tprstr(0) = "WEEKS" Then
                                weekName = getWeeksName(year_, mon_, day_, Parameter.Language)
                                model = 1
                                strSql &= weekName & vbTab
                            Else
                                strSql &= usedata.Rows(i).Item(tprstr(0)).ToString & vbTab
                            End If
                        End If
                        Continue For
                    End If
                    ' Each name gets fixed-width text: YEAR four digits; MONTH, DAY, HOUR, MINUTE
                    ' and SEC two; TYEAR the year minus 1911 in three; TERMINAL_ID three. LOG_DAY
                    ' and LOG_Time are read through late binding, so they must hold values that
                    ' have year, hour and similar members. USER_ID is zero-padded to ten digits
                    ' before getFormatCardNo formats it.
                    Select Case tprstr(0)
                        Case "YEAR"
                            filestr = Format(usedata.Rows(i).Item("LOG_DAY").year, "0000")
                        Case "MONTH"
                            filestr = Format(usedata.Rows(i).Item("LOG_DAY").month, "00")
                        Case "DAY"
                            filestr = Format(usedata.Rows(i).Item("LOG_DAY").day, "00")
                        Case "HOUR"
                            filestr = Format(usedata.Rows(i).Item("LOG_Time").hour, "00")
                        Case "MINUTE"
                            filestr = Format(usedata.Rows(i).Item("LOG_Time").minute, "00")
                        Case "SEC"
                            filestr = Format(usedata.Rows(i).Item("LOG_Time").second, "00")
                        Case "TYEAR"
                            filestr = Format(usedata.Rows(i).Item("LOG_DAY").year - 1911, "000")
                        Case "USER_ID"
                            filestr = MelbeRioContext.Current.CardManage.getFormatCardNo(Format(usedata.Rows(i).Item(tprstr(0)), "0000000000"))
                        Case "TERMINAL_ID"
                            filestr = Format(CInt(usedata.Rows(i).Item(tprstr(0))), "000")
                        Case Else
                            filestr = usedata.Rows(i).Item(tprstr(0)).ToString
                    End Select
                    ' model is the length of the text just built. The output below keeps its
                    ' rightmost width characters with Substring(model - width, width), so MONTH
                    ' "07" at width 1 gives "7". A width above model gives a negative start and
                    ' throws out of the method. model is not reset between entries, so names with
                    ' no case of their own reuse the length set by the entry before them.
                    Select Case tprstr(0)
                        Case "TERMINAL_ID"
                            model = 3
                        Case "LOG_DAY", "LOG_TIME"
                            '==Áà¶ÊÙÂñåôò동
                        Case "YEAR"
                            model = 4
                            ' year_, mon_ and day_ keep the same slice that is written out, for
                            ' later use by WEEKS.
                            year_ = filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1)))
                        Case "MONTH"
                            model = 2
                            mon_ = filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1)))
                        Case "DAY"
                            model = 2
                            day_ = filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1)))
                        Case "HOUR"
                            model = 2
                        Case "MINUTE"
                            model = 2
                        Case "SEC"
                            model = 2
                        Case "USER_ID"
                            ' In Decimal mode model becomes the width itself. Hex fixes both model
                            ' and width at 8. CompanyNum sets both to the full length of the
                            ' formatted number, so it is written whole. Changing tprstr(1) only
                            ' affects this entry's parsed copy.
                            If (MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal) Then
                                model = CInt(tprstr(1))
                            End If
                            If (MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex) Then
                                model = 8
                                tprstr(1) = "8"
                            End If
                            If (MelbeRioContext.Current.CardManage.CardMode = CardMode.CompanyNum) Then
                                model = filestr.Length
                                tprstr(1) = CStr(filestr.Length)
                            End If
                        Case "ACCESS_INDICATION"

                        Case "VERIFICATION_SOURCE"

                        Case "VERIFY"

                        Case "DESCRIPTION"

                        Case "SLAVE_TID"

                        Case "DOOR_NUMBER"

                        Case "TERMINAL_NAME"

                        Case "FIRSTNAME"

                        Case "LASTNAME"

                        Case "EMPLOYEE_ID"
                            model = 15

                        Case "FKEY_NAME"

                        Case "DESIGNATION_NAME"

                        Case "DEPARTMENT_NAME"

                        Case "TYEAR"
                            model = 3

                        Case Else
                    End Select

                    ' In txt and doc, a Decimal USER_ID width is capped at 10 and the value is
                    ' taken from the right of the formatted number starting at 10 - width, so
                    ' width 6 keeps characters 5 to 10. In the tab branch the start is model -
                    ' width, which is 0 for Decimal, so it keeps the leftmost width characters
                    ' instead.
                    If SaveStyle = "txt" OrElse SaveStyle = "doc" Then
                        If tprstr(0) = "USER_ID" Then
                            If (MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal) Then
                                If System.Convert.ToInt32(tprstr(1)) > 10 Then
                                    tprstr(1) = "10"
                                End If
                                tstr = filestr.Substring(10 - tprstr(1), CInt(tprstr(1))) & tprstr(2)
                                strSql &= tstr
                            Else
                                strSql &= filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1))) & tprstr(2)
                            End If
                        Else
                            strSql &= filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1))) & tprstr(2)
                        End If
                    ElseIf SaveStyle = "mdb" Then
                        ' mdb binds the full formatted text; width slicing applies only to file
                        ' output.
                        strSql &= "? , "
                        mdbValues.Add(filestr)
                    Else
                        strSql &= filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1))) & vbTab
                    End If
                Next
                If SaveStyle = "mdb" Then
                    ' The trailing comma after the last ? is removed before the VALUES list is
                    ' closed.
                    strSql = Left(strSql, strSql.Length - 2) & " )"
                    ' A new command is built for each row. OleDb placeholders are positional, so
                    ' values are added in the order the entries produced them, and AddWithValue
                    ' binds each one as a string.
                    oOLEDBComm = New OleDb.OleDbCommand(strSql, oOLEDBConn)
                    For Each mdbValue As String In mdbValues
                        oOLEDBComm.Parameters.AddWithValue("?", mdbValue)
                    Next
                    Try
                        oOLEDBComm.ExecuteNonQuery()
                    Catch ex As Exception
                        ' If an insert fails, the connection is closed and the method returns
                        ' False; rows inserted before it stay in the table.
                        oOLEDBConn.Close()
                        SaveTypeFile = False
                        Exit Function
                    End Try
                Else
                    strSql &= vbCrLf
                    ' Each line is appended with Encoding.Default, opening the file once per row.
                    ' Running again with the same computed name adds to the existing file.
                    My.Computer.FileSystem.WriteAllText(tname, strSql, True, System.Text.Encoding.Default)
                End If
            Next
            MainForm.ProgressBar.Visible = False
            MainForm.StatusLabel1.Visible = False
        End If

        ' This line is also reached when no database was opened; Close on a connection that is not
        ' open does nothing.
        oOLEDBConn.Close()
        Return True
    End Function

    ''' <summary>
    ''' Does the same export as the DataSet overload but reads rows directly from tb. Here tname
    ''' starts as "". FUNCTIONKEYNUM has its own empty case below; like any name without a case, it
    ''' leaves model as the previous entry set it.
    ''' </summary>
    Public Function SaveTypeFile(ByVal tb As DataTable, ByVal Road As String, ByVal SaveStyle As String, ByVal filename As String, ByVal strStyle As String()) As Boolean
        Dim oOLEDBConn As OleDb.OleDbConnection
        Dim oOLEDBComm As OleDb.OleDbCommand
        Dim strSql As String

        Dim year_ As String = ""
        Dim mon_ As String = ""
        Dim day_ As String = ""
        Dim model As Integer
        Dim index As Integer
        Dim tyear As String
        Dim usedata As DataTable
        Dim filestr As String
        Dim fieldstr As String
        Dim tprstr(2) As String
        Dim straline As String
        Dim strfield As String
        Dim tstr As String
        Dim tname As String = ""
        Dim weekName As String
        Dim mdbValues As New List(Of String)
        Dim bFlag As Boolean ''òâ³¼ñôÇπ

        Dim templete As String = ""

        Dim mdbcs As OleDb.OleDbConnectionStringBuilder
        mdbcs = New OleDb.OleDbConnectionStringBuilder
        oOLEDBComm = New OleDb.OleDbCommand
        oOLEDBConn = New OleDb.OleDbConnection
        bFlag = False
        fieldstr = ""

        usedata = tb

        Dim str() As String = filename.Split(",")
        For index = 1 To str(1)
            templete &= "y"
        Next
        templete &= "MMdd"

        Select Case SaveStyle
            Case "Txt"
                SaveStyle = "txt"
            Case "Exc"
                SaveStyle = "xls"
            Case "Mdb"
                SaveStyle = "mdb"
            Case "Doc"
                SaveStyle = "doc"
        End Select

        If IO.Directory.Exists(Road) = False Then
            IO.Directory.CreateDirectory(Road)
        End If
        If SaveStyle = "mdb" Then
            If IO.File.Exists(Road & "Log.mdb") = False Then
                Dim xcat As Object = CreateObject("ADOX.Catalog")
                xcat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Road & "Log.mdb")
                xcat.ActiveConnection.Close()
            End If
            Try
                oOLEDBConn.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0; Jet OLEDB:Database Password=YOUR_DB_PASSWORD ; Data Source = " & Road & "Log.mdb;"

                oOLEDBConn.Open()
            Catch ex As Exception
                SaveTypeFile = False
                Exit Function
            End Try
        End If

        ' The names follow the same rules as the other overload: flag "T" replaces the formatted
        ' year with the current year minus 1911, padded to str(1) digits.
        If str(2) = "T" Then
            tyear = ""
            For index = 1 To str(1)
                tyear &= "0"
            Next
            If SaveStyle = "mdb" Then
                tname = str(0) & Format((Date.Now.Year - 1911), tyear) & Format(Now, Mid(templete, str(1) + 1))
            Else
                tname = Road & str(0) & Format((Date.Now.Year - 1911), tyear) & Format(Now, Mid(templete, str(1) + 1)) & "." & SaveStyle
            End If
        Else
            If SaveStyle = "mdb" Then
                tname = str(0) & Format(Now, templete)
            Else
                tname = Road & str(0) & Format(Now, templete) & "." & SaveStyle
            End If
        End If



        If SaveStyle = "mdb" Then


            oOLEDBComm.Dispose()
            tstr = "SELECT TOP 1 * FROM " & tname
            oOLEDBComm = New OleDb.OleDbCommand(tstr, oOLEDBConn)
            Dim id As Object
            Try
                id = oOLEDBComm.ExecuteScalar()
                bFlag = True
            Catch exp As OleDb.OleDbException
                bFlag = False
            End Try

            ' Creates the table with the same column rules as the other overload, so tables made
            ' by either overload accept the same INSERTs.
            If bFlag = False Then
                ' create new table
                tstr = "CREATE TABLE " & tname & "("
                For index = 0 To UBound(strStyle)
                    If strStyle(index) = vbNullString Then Exit For
                    straline = strStyle(index)
                    If index = 0 AndAlso straline.IndexOf(",") < 0 Then
                        tprstr(0) = ""
                    Else
                        tprstr(0) = Mid(straline, 1, straline.IndexOf(","))
                        straline = Mid(straline, straline.IndexOf(",") + 2)
                        tprstr(1) = Mid(straline, 1, straline.IndexOf(","))
                        straline = Mid(straline, straline.IndexOf(",") + 2)
                        tprstr(2) = straline

                    End If

                    If tprstr(0) = "" Then Continue For
                    strfield = tprstr(0)
                    Select Case strfield
                        Case "VERIFY"
                            tstr = tstr & tprstr(0) & " char(50) , "
                        Case "YEAR", "MONTH", "DAY", "HOUR", "MINUTE", "SEC"
                            tstr = tstr & "Time_" & tprstr(0) & " char(50) , "
                        Case Else
                            tstr = tstr & tprstr(0) & " char(20) , "
                    End Select
                Next
                tstr = Left(tstr, tstr.Length - 2) & " )"

                '»î¹üê§Óà
                Try
                    oOLEDBComm.CommandText = tstr
                    oOLEDBComm.ExecuteNonQuery()
                Catch ex As Exception
                    oOLEDBConn.Close()
                    SaveTypeFile = False
                    Exit Function
                End Try
            End If


            fieldstr = ""
            For index = 0 To UBound(strStyle)
                If strStyle(index) = vbNullString Then Exit For
                straline = strStyle(index)
                If index = 0 AndAlso straline.IndexOf(",") < 0 Then
                    tprstr(0) = ""
                Else
                    tprstr(0) = Mid(straline, 1, straline.IndexOf(","))
                End If
                strfield = tprstr(0)
                If strfield = "" Then
                    Continue For
                End If
                Select Case strfield
                    Case "YEAR", "MONTH", "DAY", "HOUR", "MINUTE", "SEC"
                        fieldstr &= "Time_" & tprstr(0) & " , "
                    Case Else
                        fieldstr &= tprstr(0) & " , "
                End Select
            Next
            fieldstr = Left(fieldstr, fieldstr.Length - 2)
        End If

        ' Only a non-empty table shows the progress display; the bar is hidden again after the
        ' last row.
        If tb.Rows.Count <> 0 Then
            MainForm.ProgressBar.Visible = True
            MainForm.StatusLabel1.Visible = True
            MainForm.ProgressBar.Maximum = tb.Rows.Count
            MainForm.ProgressBar.Value = 0
            MainForm.StatusLabel1.Text = ""

            For i As Integer = 0 To tb.Rows.Count - 1
                Application.DoEvents()
                tstr = tb.Rows(i).Item("LOG_Day").ToString

                MainForm.ProgressBar.Value = i + 1
                MainForm.StatusLabel1.Text = "out : " & i + 1 & "/" & MainForm.ProgressBar.Maximum

                strSql = ""
                mdbValues.Clear()
                If SaveStyle = "mdb" Then
                    strSql = "Insert into " & tname & "( " & fieldstr & ") values ("
                End If
                For index = 0 To UBound(strStyle)
                    'ÉäùÑ
                    If strStyle(index) = vbNullString Then Exit For
                    straline = strStyle(index)
                    If index = 0 AndAlso straline.IndexOf(",") < 0 Then
                        tprstr(0) = ""
                    Else
                        tprstr(0) = Mid(straline, 1, straline.IndexOf(","))
                        straline = Mid(straline, straline.IndexOf(",") + 2)
                        tprstr(1) = Mid(straline, 1, straline.IndexOf(","))
                        straline = Mid(straline, straline.IndexOf(",") + 2)
                        tprstr(2) = straline
                    End If
                    'áÀêÄíÇΗ½ãÄ
                    If tprstr(0) = "" Then
                        If SaveStyle = "txt" OrElse SaveStyle = "doc" Then
                            strSql &= straline
                        End If
                        Continue For
                    End If
                    'ÊùéòâÔΪöùϋãÄ
                    If tprstr(0) = "EMPLOYEE_ID" Then
                        ' The column is read as Employee_id. DataTable column lookup ignores case
                        ' unless two columns differ only in case.
                        filestr = tb.Rows(i).Item("Employee_id").ToString.PadLeft(CInt(tprstr(1)), "0")
                        If filestr.Length > CInt(tprstr(1)) Then
                            filestr = Right(filestr, CInt(tprstr(1)))
                        End If
                        If SaveStyle = "txt" Then
                            strSql &= filestr & tprstr(2)
                        ElseIf SaveStyle = "mdb" Then
                            strSql &= "? , "
                            mdbValues.Add(filestr)
                        Else
                            strSql &= filestr & vbTab
                        End If
                        Continue For
                    End If
                    ' DEFAULT entries, WEEKS included, behave as in the DataSet overload and
                    ' depend on the same year_, mon_ and day_ carried across rows.
                    If tprstr(1) = "DEFAULT" Then
                        If SaveStyle = "txt" OrElse SaveStyle = "doc" Then
                            If tprstr(0) = "WEEKS" Then
                                weekName = getWeeksName(year_, mon_, day_, Parameter.Language)
                                model = 1
                                strSql &= weekName & tprstr(2)
                            Else
                                strSql &= tb.Rows(i).Item(tprstr(0)).ToString & tprstr(2)
                            End If
                        ElseIf SaveStyle = "mdb" Then
                            If tprstr(0) = "WEEKS" Then
                                weekName = getWeeksName(year_, mon_, day_, Parameter.Language)
                                model = 1
                                strSql &= "? , "
                                mdbValues.Add(weekName)
                            ElseIf tb.Rows(i).Item(tprstr(0)).ToString = "" Then
                                strSql &= "? , "
                                mdbValues.Add("")
                            Else
                                strSql &= "? , "
                                mdbValues.Add(tb.Rows(i).Item(tprstr(0)).ToString)
                            End If
                        Else
                            If tprstr(0) = "WEEKS" Then
                                weekName = getWeeksName(year_, mon_, day_, Parameter.Language)
                                model = 1
                                strSql &= weekName & vbTab
                            Else
                                strSql &= tb.Rows(i).Item(tprstr(0)).ToString & vbTab
                            End If
                        End If
                        Continue For
                    End If

                    Select Case tprstr(0)
                        Case "YEAR"
                            filestr = Format(tb.Rows(i).Item("LOG_DAY").year, "0000")
                        Case "MONTH"
                            filestr = Format(tb.Rows(i).Item("LOG_DAY").month, "00")
                        Case "DAY"
                            filestr = Format(tb.Rows(i).Item("LOG_DAY").day, "00")
                        Case "HOUR"
                            filestr = Format(tb.Rows(i).Item("LOG_Time").hour, "00")
                        Case "MINUTE"
                            filestr = Format(tb.Rows(i).Item("LOG_Time").minute, "00")
                        Case "SEC"
                            filestr = Format(tb.Rows(i).Item("LOG_Time").second, "00")
                        Case "TYEAR"
                            filestr = Format(tb.Rows(i).Item("LOG_DAY").year - 1911, "000")
                        Case "USER_ID"
                            filestr = MelbeRioContext.Current.CardManage.getFormatCardNo(Format(tb.Rows(i).Item(tprstr(0)), "0000000000"))
                        Case "TERMINAL_ID"
                            filestr = Format(CInt(tb.Rows(i).Item(tprstr(0))), "000")
                        Case Else
                            filestr = tb.Rows(i).Item(tprstr(0)).ToString
                    End Select
                    Select Case tprstr(0)
                        Case "TERMINAL_ID"
                            model = 3
                        Case "LOG_DAY", "LOG_TIME"
                            '==Áà¶ÊÙÂñåôò동
                        Case "YEAR"
                            model = 4
                            year_ = filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1)))
                        Case "MONTH"
                            model = 2
                            mon_ = filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1)))
                        Case "DAY"
                            model = 2
                            day_ = filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1)))
                        Case "HOUR"
                            model = 2
                        Case "MINUTE"
                            model = 2
                        Case "SEC"
                            model = 2
                        Case "USER_ID"
                            If (MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal) Then
                                model = CInt(tprstr(1))
                            End If
                            If (MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex) Then
                                model = 8
                                tprstr(1) = "8"
                            End If
                            If (MelbeRioContext.Current.CardManage.CardMode = CardMode.CompanyNum) Then
                                model = filestr.Length
                                tprstr(1) = CStr(filestr.Length)
                            End If
                        Case "ACCESS_INDICATION"

                        Case "VERIFICATION_SOURCE"

                        Case "VERIFY"

                        Case "DESCRIPTION"

                        Case "SLAVE_TID"

                        Case "DOOR_NUMBER"

                        Case "TERMINAL_NAME"

                        Case "FIRSTNAME"

                        Case "LASTNAME"

                        Case "EMPLOYEE_ID"
                            model = 15

                        Case "FKEY_NAME"

                        Case "DESIGNATION_NAME"

                        Case "DEPARTMENT_NAME"

                        Case "TYEAR"

                            model = 3

                        ' This case sets nothing, so the slice for FUNCTIONKEYNUM uses the model
                        ' left by the entry before it.
                        Case "FUNCTIONKEYNUM"


                        Case Else

                    End Select

                    If SaveStyle = "txt" OrElse SaveStyle = "doc" Then
                        If tprstr(0) = "USER_ID" Then
                            If (MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal) Then
                                If System.Convert.ToInt32(tprstr(1)) > 10 Then
                                    tprstr(1) = "10"
                                End If
                                ' 10 - tprstr(1) subtracts the width text through implicit numeric
                                ' conversion, giving the start of the rightmost digits.
                                tstr = filestr.Substring(10 - tprstr(1), CInt(tprstr(1))) & tprstr(2)
                                strSql &= tstr
                            Else
                                strSql &= filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1))) & tprstr(2)
                            End If
                        Else
                            strSql &= filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1))) & tprstr(2)
                        End If

                    ElseIf SaveStyle = "mdb" Then
                        strSql &= "? , "
                        mdbValues.Add(filestr)
                    Else
                        strSql &= filestr.Substring(model - CInt(tprstr(1)), CInt(tprstr(1))) & vbTab
                    End If
                Next
                If SaveStyle = "mdb" Then
                    strSql = Left(strSql, strSql.Length - 2) & " )"
                    oOLEDBComm = New OleDb.OleDbCommand(strSql, oOLEDBConn)
                    For Each mdbValue As String In mdbValues
                        oOLEDBComm.Parameters.AddWithValue("?", mdbValue)
                    Next
                    Try
                        oOLEDBComm.ExecuteNonQuery()
                    Catch ex As Exception
                        oOLEDBConn.Close()
                        SaveTypeFile = False
                        Exit Function
                    End Try
                Else
                    strSql &= vbCrLf
                    ' Append mode means every row goes to the same tname file, which is opened and
                    ' closed for each write.
                    My.Computer.FileSystem.WriteAllText(tname, strSql, True, System.Text.Encoding.Default)
                End If
            Next
            MainForm.ProgressBar.Visible = False
            MainForm.StatusLabel1.Visible = False
        End If

        oOLEDBConn.Close()
        Return True
    End Function
#End Region
#Region "Id ì³ÜΣ"
    ''' <summary>
    ''' Returns the first i from 1 to MaxNum for which RemoteDB.GetOneDataSet on FieldName=i returns
    ''' the text "0". It returns 0 when none does or when MaxNum is below 1. It makes one lookup per
    ''' candidate, reconnects whenever RemoteDB reports the connection down, and does not close the
    ''' connection afterwards.
    ''' </summary>
    Function Queryid(ByVal TableName As String, ByVal FieldName As String, ByVal MaxNum As Integer) As Integer
        For i As Integer = 1 To MaxNum
            If RemoteDB.IsConnOK() = False Then RemoteDB.Data_Connect()
            ' The condition is built as, for example, "Id=3", a numeric comparison with no quotes
            ' around the value.
            Dim str As String = FieldName & "=" & i.ToString
            Dim att As String = RemoteDB.GetOneDataSet(TableName, FieldName, str)
            If att = "0" Then
                Return i
            End If
        Next
        Return 0
    End Function
#End Region
#Region "GetSystemInfo çíāç½ûö"
    ''' <summary>
    ''' GetSystemInfo çíā áÀ çíā(ç½ûö) áÀç½ûö«Ñ Nothing
    ''' </summary>
    Public Function GetSystemInfo(ByVal str As String, Optional ByVal SysFile As String = "SystemInfo") As String
        ' Each call builds a fresh Pairs and, when it is empty, loads SysFile into it. A caller
        ' reading many keys can load once and use the Pairs overload instead. Returns Nothing for
        ' an empty key or when loading yields no entries.
        Dim PR As New Pairs
        If str = vbNullString Then Return vbNullString
        If PR.Count <= 0 Then
            PR.LoadFromFile(SysFile, Nothing)
            If PR.Count <= 0 Then
                Return vbNullString
            End If
        End If
        Return GetSystemInfo(PR, str, SysFile)

    End Function

    Public Function GetSystemInfo(ByRef SysInfo As Pairs, ByVal str As String, Optional ByVal SysFile As String = "SystemInfo") As String
        ' Returns Nothing for an empty key or an empty collection; otherwise the result is
        ' whatever Pairs.Values gives for str.
        If str = vbNullString OrElse SysInfo.Count = 0 Then Return vbNullString
        Return SysInfo.Values(str)
    End Function

#End Region
#Region "ìÆùòÁ½Í¨ô§ó»"
#Region "²©ñéÇπ"
    ''' <summary>
    ''' ²©ñéΗòƒéêÇê°îéôˆóÄîéôˆõíàÄoniôΜÇπΥñéø½çíāÑÉΦ<para></para>
    ''' Tid-IDÑÉΦ<para></para>
    ''' Ip-Öùã¦IPÑÉΦ<para></para>
    ''' Port-ΦçΓ¢îéôˆõíàÄoniôΜÇπΥûéÈΕ<para></para>
    ''' </summary>
    ''' <param name="Tid">²©ñéÇπÓ§öˆΦÑùòêÇê°îéôˆóÄîéôˆõíàÄoniôΜ</param>
    ''' <param name="IP">²©ñéΦæùòêÇñéôò</param>
    ''' <param name="Port">Ο¥ñéóÄΦçΓ¢óÄîéôˆõíàÄoniôΜûéÈΕôò</param>
    Sub GetTerInfo(ByRef Tid As String, ByRef IP As String, ByRef Port As Integer)

        ' Looks up Tid in TerminalInfo and writes its id, IP and port back through the ByRef
        ' arguments, and the row's Key_Switch and Conn_Key into Parameter. With no matching row,
        ' the arguments and Parameter keep their values; with several rows, the last one read
        ' wins.
        Dim terminalDs As New DataSet
        '²©ñéèì휃
        Dim consql As String = "Select Terminal_Id,Terminal_Ip,Connection_Port,Key_Switch,Conn_Key from TerminalInfo where Terminal_id = '" & Replace(Tid, "'", "''") & "'"

        ' Single quotes in Tid were doubled in consql so the value stays inside one SQL string
        ' literal. The connection is opened only when RemoteDB reports it down, and it is closed
        ' at the end.
        If RemoteDB.IsConnOK() = False Then RemoteDB.Data_Connect()
        RemoteDB.ExecuteSQL(consql, terminalDs, "TerminalInfo")
        Dim hasMoreResults As Boolean

        Using DReader As DataTableReader = terminalDs.CreateDataReader
            hasMoreResults = True

            ' The outer loop walks each result table the DataSet reader exposes; only TerminalInfo
            ' is filled here.
            While hasMoreResults
                While DReader.Read

                    Tid = DReader(0).ToString                       '²©ñéÇπÓ§öò
                    IP = DReader(1).ToString
                    ' CInt and CBool throw when Connection_Port or Key_Switch holds DBNull.
                    Port = CInt((DReader(2)))
                    '³§èì휃ïúê°ÑÉΦ²©ñéóÄÜΕôΪ
                    Parameter.Key_Switch = CBool(DReader("Key_Switch"))
                    Parameter.Conn_Key = DReader("Conn_Key").ToString
                End While
                hasMoreResults = DReader.NextResult
            End While
        End Using
        RemoteDB.Data_Close()
    End Sub
#End Region
#End Region
#Region "Constant Value"
    ''' <summary>
    ''' Maps 0, 1 and 2 to NONE, IN and OUT; any other value returns Nothing.
    ''' </summary>
    Public Function Indication(ByVal In_out As Integer) As String
        Dim str As String = Nothing
        Select Case In_out
            Case 0
                str = "NONE"
            Case 1
                str = "IN"
            Case 2
                str = "OUT"
        End Select
        Return str
    End Function
    ''' <summary>
    ''' Codes 0 to 7 name the verification method, with C, F and P joined by +. Every other value,
    ''' negative ones included, is reported as "Event".
    ''' </summary>
    Public Function Verification(ByVal Source As Integer) As String
        Dim str As String = Nothing
        Select Case Source
            Case 0
                str = "NONE"
            Case 1
                str = "FINGER"
            Case 2
                str = "CARD"
            Case 3
                str = "C+F"
            Case 4
                str = "PASSWORD"
            Case 5
                str = "F+P"
            Case 6
                str = "C+P"
            Case 7
                str = "C+F+P"
            Case Else
                str = "Event"
        End Select
        Return str
    End Function
    ''' <summary>
    ''' 0 to 2 give the three result labels, and 16 to 18 and 32 to 34 repeat them. 48 to 55 are IN
    ''' for doors 1 to 8 and 64 to 71 are OUT, so 51 gives "Door 4 IN" and 67 gives "Door 4 OUT".
    ''' 80, 128 to 144 and 147 are event labels; anything else, including 145 and 146, is
    ''' "Undefined".
    ''' </summary>
    Public Function Verify(ByVal Veri As Integer) As String
        Dim str As String = Nothing
        Select Case Veri
            Case 0, 16, 32
                str = "Authentication denied"
            Case 1, 17, 33
                str = "Authentiocation success and valid time zone"
            Case 2, 18, 34
                str = "Authentiocation success and invalid time zone"
            Case 80
                str = "External Reader"
            Case 48
                str = "Door 1 IN"
            Case 64
                str = "Door 1 OUT"
            Case 49
                str = "Door 2 IN"
            Case 65
                str = "Door 2 OUT"
            Case 50
                str = "Door 3 IN"
            Case 66
                str = "Door 3 OUT"
            Case 51
                str = "Door 4 IN"
            Case 67
                str = "Door 4 OUT"
            Case 52
                str = "Door 5 IN"
            Case 68
                str = "Door 5 OUT"
            Case 53
                str = "Door 6 IN"
            Case 69
                str = "Door 6 OUT"
            Case 54
                str = "Door 7 IN"
            Case 70
                str = "Door 7 OUT"
            Case 55
                str = "Door 8 IN"
            Case 71
                str = "Door 8 OUT"
            Case 128
                str = "Door open too long"
            Case 129
                str = "Door closed after Alarm"
            Case 130
                str = "BYPASS ON"
            Case 131
                str = "BYPASS OFF"
            Case 132
                str = "Unauthorized User"
            Case 133
                str = "Unregistered User"
            Case 134
                str = "Deactivate User"
            Case 135
                str = "Expired User"
            Case 136
                str = "Anti Pass back Reject"
            Case 137
                str = "Disallowed Door"
            Case 138
                str = "Door Intruded"
            Case 139
                str = "Double Badge Control Verification Fail"
            Case 140
                str = "Tamper Switch Breakdown"
            Case 141
                str = "Exit Button Pressed"
            Case 142
                str = "Door Closed Normally"
            Case 143
                str = "Duress Alarm"
            Case 144
                str = "Fire Alarm"
            Case 147
                str = "Tamper Switch Close"
            Case Else
                str = "Undefined"
        End Select
        Return str
    End Function


    ''' <summary>
    ''' Maps key codes to numbers from 1 to 42. 16, 32, 48 and 64 give 1 to 4; 17 to 25 give 5 to
    ''' 13; 33 to 41 give 14 to 22; 49 to 57 give 23 to 31; 65 to 73 give 32 to 40; 1 and 2 give 41
    ''' and 42. 0 and any unlisted code return 0, the Integer default.
    ''' </summary>
    Public Function Function_key(ByVal key As Integer) As Integer
        Dim retval As Integer
        Select Case key
            Case 0
                retval = 0
            Case 1
                retval = 41
            Case 2
                retval = 42
            Case 16
                retval = 1
            Case 32
                retval = 2
            Case 48
                retval = 3
            Case 64
                retval = 4
            ' key Mod 16 + 4 turns 17 into 5 and 20 into 8. The later ranges follow the same
            ' pattern with their own base and offset, so 33 Mod 32 + 13 gives 14.
            Case 17 To 25
                retval = (key Mod 16) + 4
            Case 33 To 41
                retval = (key Mod 32) + 13
            Case 49 To 57
                retval = (key Mod 48) + 22
            Case 65 To 73
                retval = (key Mod 64) + 31
        End Select
        Return retval
    End Function
#End Region
#Region "  IOÉâñβ "
    ''' <summary>
    ''' Īâçíóç  false:ΟÅòæΟÑêöΰ<para></para>
    '''        true :ΟÅòæΥçίô·¹Ñ<para></para>
    ''' </summary>
    Public Function ReadFileContent1(ByRef path As String, ByRef list As List(Of String)) As Boolean
        ' Adds each non-empty line of path to list. Returns True when list ends up non-empty,
        ' which also holds if it already had items before the call. A missing file returns False
        ' and leaves list unchanged.
        Dim bRet As Boolean = False
        If My.Computer.FileSystem.FileExists(path) Then
            Dim strFileContent As String
            Dim ioStreamReader As New System.IO.StreamReader(path, System.Text.Encoding.Default)
            While True
                ' ReadLine returns Nothing only at end of file. Empty lines are skipped by the
                ' check below but do not end the loop.
                strFileContent = ioStreamReader.ReadLine
                If String.IsNullOrEmpty(strFileContent) = False Then
                    list.Add(strFileContent)
                End If
                If strFileContent Is Nothing Then
                    Exit While
                End If
            End While
            ioStreamReader.Close()
            bRet = If(list.Count > 0, True, False)
        End If
        Return bRet
    End Function
    ''' <summary>
    ''' Reads the file in the same way as ReadFileContent1 but adds lines to LB.Items. Returns True
    ''' when the list box holds any items afterwards, including ones added earlier.
    ''' </summary>
    Public Function ReadFileContent2(ByRef path As String, ByRef LB As ListBox) As Boolean
        Dim bRet As Boolean = False
        If My.Computer.FileSystem.FileExists(path) Then
            Dim strFileContent As String
            Dim ioStreamReader As New System.IO.StreamReader(path, System.Text.Encoding.Default)
            While True
                strFileContent = ioStreamReader.ReadLine
                If String.IsNullOrEmpty(strFileContent) = False Then
                    LB.Items.Add(strFileContent)
                End If
                If strFileContent Is Nothing Then
                    Exit While
                End If
            End While
            ioStreamReader.Close()
            bRet = If(LB.Items.Count > 0, True, False)
        End If
        Return bRet
    End Function
#End Region
#Region "XML"
    Public Function IsXMLValidate(ByRef path As String) As Boolean

    End Function
#End Region
#Region "Password"
    ''' <summary>
    ''' A login password as Privilege.PW keeps it: "PBKDF2$iterations$salt$hash", a salted
    ''' PBKDF2-HMAC-SHA256 hash with its salt and hash in Base64.
    ''' </summary>
    Public Function HashPassword(ByVal pw As String) As String
        ' This constructor draws a random 16-byte salt, so hashing the same password twice gives
        ' different strings; results must be checked with VerifyPassword rather than compared
        ' directly. 600000 rounds of HMAC-SHA256 produce a 32-byte hash. Base64 never contains
        ' "$", so the four parts split back cleanly.
        Using kdf As New Rfc2898DeriveBytes(pw, 16, 600000, HashAlgorithmName.SHA256)
            Return "PBKDF2$" & kdf.IterationCount & "$" & System.Convert.ToBase64String(kdf.Salt) & "$" & System.Convert.ToBase64String(kdf.GetBytes(32))
        End Using
    End Function
    ''' <summary>
    ''' True when pw is the password that stored was made from by HashPassword. A stored value of
    ''' another form is a password kept in plain text before hashing, and must equal pw.
    ''' </summary>
    Public Function VerifyPassword(ByVal pw As String, ByVal stored As String) As Boolean
        ' The salt and iteration count are read from the stored value, so hashes made with a
        ' different count still verify. A four-part PBKDF2 value with malformed Base64 or a
        ' non-numeric count throws rather than returning False.
        Dim part() As String = stored.Split("$"c)
        ' Anything that is not four parts starting with PBKDF2, including plain text that happens
        ' to contain "$", falls back to direct equality with pw.
        If part.Length <> 4 OrElse part(0) <> "PBKDF2" Then Return pw = stored
        Using kdf As New Rfc2898DeriveBytes(pw, System.Convert.FromBase64String(part(2)), CInt(part(1)), HashAlgorithmName.SHA256)
            Dim hash() As Byte = kdf.GetBytes(32), want() As Byte = System.Convert.FromBase64String(part(3))
            ' Every byte is compared, so the time taken tells nothing of where they differ.
            Dim diff As Integer = hash.Length Xor want.Length
            For i As Integer = 0 To Math.Min(hash.Length, want.Length) - 1
                diff = diff Or (hash(i) Xor want(i))
            Next
            Return diff = 0
        End Using
    End Function
#End Region
End Module
