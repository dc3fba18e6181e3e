Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ADODB
Imports System
Imports System.IO
Imports JRO
Module RemoteDB
    ''' <summary>
    ''' Connection text for the password-protected BF.mdb; Data_Connect writes the same text
    ''' directly into cn instead of reading this field.
    ''' </summary>
    Public AccessDB As String = "Provider = Microsoft.Jet.OLEDB.4.0; Jet OLEDB:Database Password=DB_PASSWORD ; Data Source = BF.mdb;"
    Dim DBConnect As New OleDbConnectionStringBuilder()
    ''' <summary>
    ''' Shared command object: each query method replaces it with a new OleDbCommand on cn, and
    ''' CreateDB points it at its own connection, so it only holds the most recent statement.
    ''' </summary>
    Dim cmdLiming As New OleDbCommand
    ''' <summary>
    ''' Single shared connection opened by Data_Connect and closed by Data_Close; every query method
    ''' except CreateDB's copy loop runs on it.
    ''' </summary>
    Dim cn As New OleDbConnection
    Dim strSQL As String
    ''' <summary>
    ''' Set to True only after cn.Open succeeds, and reset only by Data_Close.
    ''' </summary>
    Dim ConnOK As Boolean = False
    Dim OleDataAdapters As OleDbDataAdapter
    ''' <summary>
    ''' Holds the row count from the last ExecuteNonQuery, or -9 after a caught failure; successful
    ''' reads leave it unchanged.
    ''' </summary>
    Dim retcode As Integer
    ''' <summary>
    ''' Last caught exception message, read through GetErrmsg; it is never cleared on success, so it
    ''' may describe an older failure.
    ''' </summary>
    Dim errmsg As String
    ''' <summary>
    ''' Returns False without trying to open when BF.mdb is not in the current working directory. If
    ''' Open throws, Exit Function returns the Boolean default False and leaves ConnOK as it was.
    ''' </summary>
    Public Function Data_Connect() As Boolean
        If System.IO.File.Exists("BF.mdb") Then
            Try
                cn.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0; Jet OLEDB:Database Password=DB_PASSWORD ; Data Source = BF.mdb;"
                cn.Open()
            Catch ex As Exception
                errmsg = ex.Message
                Exit Function
            End Try
            ConnOK = True
        End If
        Return ConnOK
    End Function
    Public Sub Data_Close()
        cn.Close()
        ConnOK = False
    End Sub
    Public Function IsConnOK() As Boolean
        Return ConnOK
    End Function
    ''' <summary>
    ''' Clear removes the rows of every table in ds, not just TableName, before Fill reloads that
    ''' one table. Fill opens cn itself if it is closed and restores its state afterwards, but it
    ''' still needs the connection string that Data_Connect sets.
    ''' </summary>
    Public Function GetDataSet(ByVal TableName As String, ByRef ds As DataSet) As Boolean
        ds.Clear()
        strSQL = "SELECT * FROM " & TableName
        Try
            ' This Using variable is a local that hides the module field of the same name; the
            ' adapter is disposed when the block ends.
            Using OleDataAdapters As New OleDbDataAdapter(strSQL, cn)
                OleDataAdapters.fill(ds, TableName)
            End Using
            Return True
        Catch ex As Exception
            retcode = -9
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same flow as GetDataSet, but runs any caller-supplied SELECT text and stores the result
    ''' under the given table name.
    ''' </summary>
    Public Function ExecuteSQL(ByVal Str1 As String, ByRef dt As DataSet, ByVal Table As String) As Boolean
        dt.Clear()
        strSQL = Str1
        Try
            Using OleDataAdapters As New OleDbDataAdapter(strSQL, cn)
                OleDataAdapters.Fill(dt, Table)
            End Using
            Return True
        Catch ex As Exception
            retcode = -9
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the first row's value as text, "0" when there is no row or the value is null, and
    ''' Nothing when the provider raises an OleDbException, so callers can tell "no data" from
    ''' "error".
    ''' </summary>
    Public Function GetOneDataSet(ByVal TableName As String, ByVal FieldName As String, Optional ByVal Conds As String = "") As String
        cmdLiming.Dispose()
        ' Only the table name is bracketed; FieldName and Conds go into the statement exactly as
        ' given.
        strSQL = "SELECT TOP 1 " & FieldName & " FROM [" & TableName & "]"
        If Conds <> "" Then strSQL = strSQL & " Where " & Conds
        cmdLiming = New OleDbCommand(strSQL, cn)
        Dim thedata As Object
        Try
            thedata = cmdLiming.ExecuteScalar()
            ' ExecuteScalar returns Nothing when no row matches. Because VB treats empty text and
            ' zero as equal to Nothing, those values also come back as "0".
            If Not IsDBNull(thedata) AndAlso thedata <> Nothing Then
                Return thedata.ToString
            Else
                Return "0"
            End If
        Catch ex As OleDbException
            retcode = -9
            errmsg = ex.Message
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Dispatches on Op without regard to case. Any other Op falls through and returns the default
    ''' False. PK is used only for "MOD".
    ''' </summary>
    Public Function Data(ByVal Op As String, ByVal Table As String, ByRef strStr As Hashtable, Optional ByVal PK As String = Nothing) As Boolean
        Select Case Op.ToUpper
            Case "ADD"
                Return AddData(Table, strStr)
            Case "DEL"
                Return DelData(Table, strStr)
            Case "MOD"
                Return ModData(Table, strStr, PK)
        End Select
    End Function
    ''' <summary>
    ''' Builds the column list and the value list in two separate passes over the same unmodified
    ''' Hashtable, so both passes see the keys in the same order. For example, NAME "O'Neil" and AGE
    ''' 30 give Insert into T ( NAME,AGE) Values ( 'O''Neil',30), with the pair order set by the
    ''' Hashtable.
    ''' </summary>
    Public Function AddData(ByVal Table As String, ByRef strStr As Hashtable) As Boolean
        Dim tempDe As DictionaryEntry
        Dim DataEntry As DictionaryEntry
        strSQL = "Insert into " & Table & " ( "
        For Each tempDe In strStr
            DataEntry = tempDe
            strSQL += DataEntry.Key & ","
        Next
        ' Drops the trailing comma left by the loop.
        strSQL = Left(strSQL, Len(strSQL) - 1)
        strSQL += ") Values ( "
        For Each tempDe In strStr
            DataEntry = tempDe
            Try
                If TypeOf DataEntry.Value Is DateTime Then
                    ' Dates become Jet # literals built with the invariant culture, so the result
                    ' does not depend on local date settings.
                    strSQL += "#" & CDate(DataEntry.Value).ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,"
                ElseIf DataEntry.Value.GetType().ToString() <> "System.String" Then
                    strSQL += DataEntry.Value & ","
                Else
                    strSQL += "'" & SqlText(DataEntry.Value) & "',"
                End If
            Catch ex As Exception
                ' A Nothing value makes GetType throw, and that entry is written as NULL, which
                ' keeps the value count equal to the column count.
                strSQL += "NULL ,"
            End Try
        Next
        strSQL = Left(strSQL, Len(strSQL) - 1)
        strSQL += ")"
        cmdLiming = New OleDbCommand(strSQL, cn)
        Try
            retcode = cmdLiming.ExecuteNonQuery()
            ' True only when at least one row was inserted.
            Return (retcode > 0)
        Catch ex As OleDbException
            retcode = -9
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Joins every Hashtable pair with AND into the WHERE clause. For example, ID 5 and NAME "A"
    ''' give Delete From T Where ID = 5 AND NAME = 'A'. An empty Hashtable leaves a dangling Where,
    ''' so the statement fails and returns False.
    ''' </summary>
    Public Function DelData(ByVal Table As String, ByRef strStr As Hashtable) As Boolean
        Dim tempDe As DictionaryEntry
        Dim DataEntry As DictionaryEntry
        strSQL = "Delete From " & Table & " Where "
        For Each tempDe In strStr
            DataEntry = tempDe
            ' The first condition is detected because the text still ends with " Where "; each
            ' later condition is prefixed with AND.
            If Not strSQL.EndsWith(" Where ") Then strSQL += " AND "
            ' This runs outside the Try, so a Nothing value throws to the caller instead of
            ' returning False.
            If DataEntry.Value.GetType().ToString() <> "System.String" Then
                strSQL += DataEntry.Key & " = " & DataEntry.Value
            Else
                strSQL += DataEntry.Key & " = '" & SqlText(DataEntry.Value) & "'"
            End If
        Next
        cmdLiming = New OleDbCommand(strSQL, cn)
        Try
            retcode = cmdLiming.ExecuteNonQuery()
            Return (retcode > 0)
        Catch ex As Exception
            retcode = -9
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The entry whose key equals PK becomes the WHERE clause, and every other entry becomes a
    ''' col=value assignment. If no key matches PK, PKEntry stays Nothing, no WHERE is appended, and
    ''' the update applies to every row of the table.
    ''' </summary>
    Public Function ModData(ByVal Table As String, ByRef strStr As Hashtable, ByVal PK As String) As Boolean
        Dim tempDe As DictionaryEntry
        Dim DataEntry As DictionaryEntry
        Dim PKEntry As String = Nothing
        strSQL = "Update " & Table & " Set "
        For Each tempDe In strStr
            DataEntry = tempDe
            If DataEntry.Key = PK Then
                If DataEntry.Value.GetType().ToString() <> "System.String" Then
                    PKEntry = " where " & DataEntry.Key & "=" & DataEntry.Value
                Else
                    PKEntry = " where " & DataEntry.Key & "= '" & SqlText(DataEntry.Value) & "'"
                End If
                ' Skipping here keeps the key column out of the Set list.
                Continue For
            End If
            If DataEntry.Value.GetType().ToString() <> "System.String" Then
                strSQL += DataEntry.Key & "=" & DataEntry.Value & ","
            Else
                strSQL += DataEntry.Key & "='" & SqlText(DataEntry.Value) & "',"
            End If
        Next
        ' Removes the comma after the last assignment before the WHERE clause is appended.
        strSQL = Left(strSQL, Len(strSQL) - 1)
        strSQL += PKEntry
        cmdLiming = New OleDbCommand(strSQL, cn)
        Try
            retcode = cmdLiming.ExecuteNonQuery()
            Return (retcode > 0)
        Catch ex As Exception
            retcode = -9
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ' values, when given, fill the statement's ? marks in order.
    Public Function Decide_Data(ByVal str1 As String, ByVal ParamArray values() As Object) As Boolean
        ' Runs any non-query. A statement that affects no rows returns False just as an error
        ' does; GetRetCode gives 0 in the first case and -9 in the second.
        strSQL = str1
        cmdLiming = New OleDbCommand(strSQL, cn)
        For Each v As Object In values
            cmdLiming.Parameters.AddWithValue("?", v)
        Next
        Try
            retcode = cmdLiming.ExecuteNonQuery()
            Return (retcode > 0)
        Catch ex As Exception
            retcode = -9
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the rows affected by a non-query statement, or 0 on failure with retcode -9. For a
    ''' SELECT, ExecuteNonQuery does not count rows.
    ''' </summary>
    Public Function CountData(ByVal str1 As String) As Integer
        strSQL = str1
        cmdLiming = New OleDbCommand(strSQL, cn)
        Try
            retcode = cmdLiming.ExecuteNonQuery()
            Return retcode
        Catch ex As Exception
            retcode = -9
            errmsg = ex.Message
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Inserts a UserData row from the Hashtable plus up to two fingerprint blobs. Finger_Num 0
    ''' adds none, 2 adds both, and 1 adds Finger2 when fg1 starts with a zero byte and Finger1
    ''' otherwise. That check requires fg1 to have at least one element whenever Finger_Num is 1 or
    ''' 2.
    ''' </summary>
    Public Function Add_User(ByRef strStr As Hashtable, ByVal fg1 As Byte(), ByVal fg2 As Byte(), ByVal Finger_Num As Integer) As Boolean
        Dim tempDe As DictionaryEntry
        Dim DataEntry As DictionaryEntry
        strSQL = "Insert into UserData ( "
        For Each tempDe In strStr
            DataEntry = tempDe
            strSQL += DataEntry.Key & ","
        Next
        strSQL = Left(strSQL, Len(strSQL) - 1)
        ' The column list is left open after the trim; each branch closes it with the right finger
        ' columns. Any other Finger_Num leaves it unclosed, so the insert fails and returns False.
        If Finger_Num = 0 Then
            strSQL += " ) Values ( "
        ElseIf Finger_Num = 1 Then
            If fg1(0) = 0 Then
                strSQL += " , Finger2 ) Values ( "
            Else
                strSQL += " , Finger1 ) Values ( "
            End If
        ElseIf Finger_Num = 2 Then
            strSQL += ",Finger1,Finger2 ) Values ( "
        End If

        For Each tempDe In strStr
            DataEntry = tempDe
            If DataEntry.Value.GetType().ToString() <> "System.String" Then
                strSQL += DataEntry.Value & ","
            Else
                strSQL += "'" & SqlText(DataEntry.Value) & "',"
            End If
        Next
        strSQL = Left(strSQL, Len(strSQL) - 1)
        ' The value list is closed the same way, with placeholders matching the finger columns
        ' chosen above.
        If Finger_Num = 0 Then strSQL += ")"
        If Finger_Num = 1 Then
            If fg1(0) = 0 Then
                strSQL += " , @Finger2 ) "
            Else
                strSQL += " , @Finger1 )"
            End If
        End If
        If Finger_Num = 2 Then strSQL += ",@Finger1,@Finger2)"
        cmdLiming = New OleDbCommand(strSQL, cn)
        ' OleDb binds parameters by position, so only the placeholders used are added
        If Finger_Num = 2 OrElse (Finger_Num = 1 AndAlso fg1(0) <> 0) Then
            cmdLiming.Parameters.Add("@Finger1", OleDbType.Binary, fg1.Length).Value = fg1
        End If
        If Finger_Num = 2 OrElse (Finger_Num = 1 AndAlso fg1(0) = 0) Then
            cmdLiming.Parameters.Add("@Finger2", OleDbType.Binary, fg2.Length).Value = fg2
        End If
        Try
            retcode = cmdLiming.ExecuteNonQuery()
            Return (retcode > 0)
        Catch ex As Exception
            retcode = -9
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Updates UserData using the Hashtable entry keyed "user_id" as the WHERE clause. Without that
    ''' entry, no WHERE is added and every user row is updated. The finger columns follow the same
    ''' Finger_Num and fg1(0) rules as Add_User.
    ''' </summary>
    Public Function Mod_User(ByRef strStr As Hashtable, ByVal fg1 As Byte(), ByVal fg2 As Byte(), ByVal Finger_Num As Integer) As Boolean
        Dim tempDe As DictionaryEntry
        Dim DataEntry As DictionaryEntry
        Dim PKEntry As String = Nothing
        strSQL = "Update Userdata Set "
        For Each tempDe In strStr
            DataEntry = tempDe
            If DataEntry.Key = "user_id" Then
                If DataEntry.Value.GetType().ToString() <> "System.String" Then
                    PKEntry = " where " & DataEntry.Key & "=" & DataEntry.Value
                Else
                    PKEntry = " where " & DataEntry.Key & "= '" & SqlText(DataEntry.Value) & "'"
                End If
            Else
                If DataEntry.Value.GetType().ToString() <> "System.String" Then
                    strSQL += DataEntry.Key & "=" & DataEntry.Value & ","
                Else
                    strSQL += DataEntry.Key & "='" & SqlText(DataEntry.Value) & "',"
                End If
            End If
        Next
        ' Trims the last assignment comma before any finger assignments are appended with their
        ' own leading commas.
        strSQL = Left(strSQL, Len(strSQL) - 1)
        If Finger_Num = 2 Then
            strSQL += ",Finger1=@Finger1 ,Finger2 = @Finger2 "
        ElseIf Finger_Num = 1 Then
            If fg1(0) = 0 Then
                strSQL += ", Finger2 = @Finger2 "
            Else
                strSQL += ", Finger1 = @Finger1 "
            End If
        End If
        strSQL += PKEntry
        cmdLiming = New OleDbCommand(strSQL, cn)
        ' OleDb binds parameters by position, so only the placeholders used are added
        If Finger_Num = 2 OrElse (Finger_Num = 1 AndAlso fg1(0) <> 0) Then
            cmdLiming.Parameters.Add("@Finger1", OleDbType.Binary, fg1.Length).Value = fg1
        End If
        If Finger_Num = 2 OrElse (Finger_Num = 1 AndAlso fg1(0) = 0) Then
            cmdLiming.Parameters.Add("@Finger2", OleDbType.Binary, fg2.Length).Value = fg2
        End If
        Try
            retcode = cmdLiming.ExecuteNonQuery()
            Return (retcode > 0)
        Catch ex As Exception
            retcode = -9
            errmsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Creates a new Jet database file at Name through late-bound ADOX, defines the UserData table,
    ''' then copies every UserData row from BF.mdb into it. Returns True only if at least one row
    ''' was copied.
    ''' </summary>
    Public Function CreateDB(ByVal Name As String) As Boolean
        Dim temp As New OleDbCommand
        Dim weConnection As OleDbConnection
        Dim DBConnect As New OleDbConnectionStringBuilder()
        Dim User As New DataSet
        Dim TotalCount As Integer
        Dim PasswordTemp As String
        Dim str As String = ""
        Dim cat As Object
        ' New Byte(383) gives 384 zero bytes, the blob written when a source row has no
        ' fingerprint.
        Dim f1 As Byte() = New Byte(383) {}
        Dim f2 As Byte() = New Byte(383) {}
        cat = CreateObject("ADOX.Catalog")
        weConnection = New OleDbConnection()
        Try
            ' Create fails if the file cannot be made, for example when it already exists; that
            ' failure, like the table creation, returns False before any copying. No password
            ' option is given here, unlike the BF.mdb connection.
            cat.Create(("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Name))
            cat.ActiveConnection.Close()
            DBConnect.DataSource = Name
            DBConnect.Provider = "Microsoft.Jet.OLEDB.4.0"
            Using AccessConnect As New OleDbConnection(DBConnect.ConnectionString)
                AccessConnect.Open()
                temp.Connection = AccessConnect
                str = "CREATE TABLE UserData( " _
                & "USER_ID DOUBLE PRIMARY KEY , " _
                & "USER_PW VARCHAR(10) , " _
                & "DESIGNATION_ID BYTE , " _
                & "DEPARTMENT_ID BYTE , " _
                & "FIRSTNAME VARCHAR(15) , " _
                & "LASTNAME VARCHAR(15) , " _
                & "GROUP_ID BYTE , " _
                & "STATUS BYTE , " _
                & "WORK_MODE BYTE , " _
                & "WORK_START VARCHAR(5) , " _
                & "WORK_END VARCHAR(5) , " _
                & "EMPLOYEE_ID VARCHAR(15) ,  " _
                & "CARD_STATE BYTE , " _
                & "CARD_START Datetime , " _
                & "CARD_END Datetime , " _
                & "FINGER_NUM BYTE , " _
                & "FINGER1 image , " _
                & "FINGER2 image , " _
                & "REGDATE Datetime , " _
                & "REGUSER CHAR(10))"
                temp.CommandText = str
                temp.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Return False
        End Try
        ' Opens the shared connection only if it was closed and closes it again only in that case,
        ' so a caller's open connection is left as it was.
        Dim WasConnected As Boolean = ConnOK
        If Not ConnOK Then Data_Connect()
        ' The result is ignored; if the read fails, User stays empty, nothing is copied, and the
        ' function returns False.
        GetDataSet("USERDATA", User)
        If Not WasConnected Then Data_Close()
        ' 連接資料庫 
        Try
            weConnection.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0; Data Source = " & Name & ";"
            weConnection.Open()
        Catch ex As Exception
            errmsg = ex.Message
            ' Returns False, but the new file and its empty table remain on disk.
            Exit Function
        End Try
        TotalCount = 0

        Using UserReader As DataTableReader = User.CreateDataReader
            With UserReader
                While .Read
                    PasswordTemp = .Item("USER_PW").ToString
                    '新增語句 
                    str = "Insert into UserData ( " _
                    & "USER_ID , " _
                    & "USER_PW , " _
                    & "DESIGNATION_ID , " _
                    & "DEPARTMENT_ID ," _
                    & "FIRSTNAME , " _
                    & "LASTNAME , " _
                    & "GROUP_ID , " _
                    & "STATUS , " _
                    & "WORK_MODE , " _
                    & "WORK_START , " _
                    & "WORK_END , " _
                    & "EMPLOYEE_ID , " _
                    & "CARD_STATE , " _
                    & "CARD_START , " _
                    & "CARD_END , " _
                    & "FINGER_NUM , " _
                    & "REGDATE , " _
                    & "REGUSER , " _
                    & "FINGER1 , " _
                    & "FINGER2 " _
                    & ") VALUES ( " _
                    & .Item("USER_ID").ToString & " , '" _
                    & SqlText(.Item("USER_PW").ToString) & "' , " _
                    & .Item("DESIGNATION_ID").ToString & " , " _
                    & .Item("DEPARTMENT_ID").ToString & " , '" _
                    & SqlText(.Item("FIRSTNAME").ToString) & "' , '" _
                    & SqlText(.Item("LASTNAME").ToString) & "' , " _
                    & .Item("GROUP_ID").ToString & " , " _
                    & .Item("STATUS").ToString & " , " _
                    & .Item("WORK_MODE").ToString & " , '" _
                    & SqlText(.Item("WORK_START").ToString) & "' , '" _
                    & SqlText(.Item("WORK_END").ToString) & "' , '" _
                    & SqlText(.Item("EMPLOYEE_ID").ToString) & "' , " _
                    & .Item("CARD_STATE").ToString & " , '" _
                    & .Item("CARD_START").ToString & "' , '" _
                    & .Item("CARD_END").ToString & "' , " _
                    & .Item("FINGER_NUM").ToString & " , '" _
                    & .Item("REGDATE").ToString & "' , '" _
                    & SqlText(.Item("REGUSER").ToString) & "' , " _
                    & "@FINGER1 , @FINGER2 )"
                    ' A null blob's ToString is empty, so the 384-byte zero buffer is kept; a byte
                    ' array's ToString is its type name, so real blobs are copied.
                    If .Item("Finger1").ToString <> "" Then f1 = .Item("FINGER1")
                    If .Item("Finger2").ToString <> "" Then f2 = .Item("FINGER2")

                    ' The copy runs on weConnection, the new file, while the rows come from the
                    ' DataSet read out of BF.mdb.
                    cmdLiming = New OleDbCommand(str, weConnection)
                    cmdLiming.Parameters.Add("@Finger1", OleDbType.Binary, f1.Length).Value = f1
                    cmdLiming.Parameters.Add("@Finger2", OleDbType.Binary, f2.Length).Value = f2
                    ' A failing row is recorded in retcode and errmsg, and the loop moves on;
                    ' TotalCount counts only successful inserts.
                    Try
                        cmdLiming.ExecuteNonQuery()
                        TotalCount += 1
                    Catch ex As Exception
                        retcode = -9
                        errmsg = ex.Message
                    End Try
                    ' Fresh buffers for each row, so a row without fingerprints never reuses the
                    ' previous row's bytes.
                    f1 = New Byte(383) {}
                    f2 = New Byte(383) {}
                End While
            End With
        End Using
        weConnection.Close()
        ' An empty source table, or one where every insert failed, gives False even though the
        ' file was created.
        If TotalCount = 0 Then Return False
        Return True
    End Function
    Public Function GetErrmsg() As String
        Return errmsg
    End Function
    ''' <summary>
    ''' -9 marks the last caught failure; otherwise this is the last row count stored by a
    ''' non-query, not by reads.
    ''' </summary>
    Public Function GetRetCode() As Integer
        Return retcode
    End Function
    ' Doubles single quotes so a text value stays inside its SQL string literal
    Private Function SqlText(ByVal Text As String) As String
        Return Text.Replace("'", "''")
    End Function
End Module
