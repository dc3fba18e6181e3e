Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
''' <summary>
''' Wraps one database connection, either SQL Server through SqlClient or Access and other OLE DB
''' sources through OleDb, picked by the DB_TYPE system setting. Connect must run first: it builds
''' the connection string from system settings and opens the matching connection, and the
''' StateChange handlers keep ConnectOK in step. The table-based overloads turn table, field and
''' condition pairs into SELECT text and hand it to the text overloads, which bind the values
''' through AddConds. Errors are caught, not thrown: methods return Nothing, 0 or a partial table
''' and leave the message in DbErrMsg.
''' </summary>
Module RDB
    '取系统信息键值对
    Private SystemInfo As New Pairs
    ''' <summary>
    ''' Declared WithEvents so the StateChange handlers below run on each Open and Close of either
    ''' connection.
    ''' </summary>
    Private WithEvents SqlConnections As New SqlConnection
    Private WithEvents OleConnections As New OleDbConnection
    '取数据库类型
    Private ConnectionType As String = CommonTool.GetSystemInfo("DB_TYPE", "SystemInfo")
    '数据库错误信息
    Private DbErrMsg As String = Nothing
    '数据库连接好
    Private ConnectOK As Boolean = False
    Dim SysInfo As New Pairs("SystemInfo")
    Private SqlDataAdapters As SqlDataAdapter
    Private OleDataAdapters As OleDbDataAdapter
    Private SqlCommands As SqlCommand
    Private OleCommands As OleDbCommand

    ' Event Handler for ‘OleConnections’
    Private Sub OleConnections_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs) Handles OleConnections.StateChange
        ' Flips the flag instead of reading e.CurrentState. Open moves it from False to True and
        ' Close moves it back, so Connect's own assignment of True agrees with it.
        ConnectOK = Not ConnectOK
    End Sub

    ' Event Handler for ‘SqlConnections’
    Private Sub SqlConnections_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs) Handles SqlConnections.StateChange
        ConnectOK = Not ConnectOK
    End Sub

    Public Function Connect() As Boolean
        If Not ConnectOK Then
            Try
                Select Case ConnectionType.ToUpper
                    Case "SQL"
                        SqlConnections.ConnectionString = MakeConnectionString(ConnectionType.ToUpper)
                        SqlConnections.Open()
                    Case "ACCESS", "OLE"
                        OleConnections.ConnectionString = MakeConnectionString(ConnectionType.ToUpper)
                        OleConnections.Open()
                End Select
                ' Reached only when Open did not throw. On failure ConnectOK stays False and the
                ' message waits in DbErrMsg.
                ConnectOK = True
            Catch ex As Exception
                DbErrMsg = ex.Message
            End Try
        End If
        Return ConnectOK
    End Function


    Public Sub DisConnect()
        Try
            Select Case ConnectionType.ToUpper
                Case "SQL"
                    SqlConnections.Close()
                    SqlConnections.Dispose()
                Case "ACCESS", "OLE"
                    OleConnections.Close()
                    OleConnections.Dispose()
            End Select
        Catch ex As Exception
            DbErrMsg = ex.Message
        End Try
    End Sub

    Public Function IsConnected() As Boolean
        Return ConnectOK
    End Function

    Public Function GetOneValueFromDB(ByVal TblName As String, ByVal FldName As String, ByRef Conds As Pairs) As String
        Dim Sql As String = Nothing
        ' Table and field names go into the text as given, and only condition values are bound.
        ' With Conds holding ID and Name, SQL Server gets SELECT Age FROM Users WHERE ID=@p0 AND
        ' Name=@p1, while OleDb gets WHERE ID=? AND Name=?. Conds must not be Nothing here.
        Sql = "SELECT " & FldName & " FROM " & TblName
        If Conds.Count > 0 Then
            Sql &= " WHERE "
            For i As Integer = 0 To Conds.UBound
                Sql &= Conds(i) & "=" & If(ConnectionType.ToUpper = "SQL", "@p" & i, "?")
                If i <> Conds.UBound Then Sql &= " AND "
            Next
        End If
        Return GetOneValueFromDB(Sql, Conds)
    End Function

    Public Function GetOneValueFromDB(ByVal SqlCmd As String, Optional ByVal Conds As Pairs = Nothing) As String
        ' ConnectOK is not checked here. On a closed connection ExecuteScalar throws, the
        ' exception is caught, and the result is Nothing with DbErrMsg set.
        If CommonTool.IsStrEmpty(SqlCmd) Then Return Nothing
        Dim Rtn As String = Nothing
        Try
            Select Case ConnectionType.ToUpper()
                Case "SQL"
                    Dim Cmd As New SqlCommand(SqlCmd, SqlConnections)
                    AddConds(Cmd, Conds)
                    Dim Obj As Object = Cmd.ExecuteScalar
                    ' No row gives Nothing, but a NULL column arrives as DBNull, whose ToString is
                    ' an empty string.
                    If Obj IsNot Nothing Then Rtn = Obj.ToString
                Case "ACCESS", "OLE"
                    Dim Cmd As New OleDbCommand(SqlCmd, OleConnections)
                    AddConds(Cmd, Conds)
                    Dim Obj As Object = Cmd.ExecuteScalar
                    If Obj IsNot Nothing Then Rtn = Obj.ToString
            End Select
        Catch ex As Exception
            DbErrMsg = ex.Message
        End Try
        Return Rtn
    End Function

    Public Function GetDataTableFromDB(ByVal TblName As String, ByVal FldName() As String, _
                                       ByRef Conds As Pairs, Optional ByVal Joins As String = Nothing) As DataTable
        If CommonTool.IsStrEmpty(TblName) OrElse FldName.Length = 0 Then Return Nothing
        Dim Sql As String = Nothing
        Sql = "SELECT "
        For i As Integer = 0 To UBound(FldName)
            Sql &= FldName(i)
            If i <> UBound(FldName) Then
                Sql &= ", "
            End If
        Next
        Sql &= " FROM " & TblName
        ' Joins sits between FROM and WHERE. For example, fields {a, b}, table T and Joins INNER
        ' JOIN U ON T.k=U.k give SELECT a, b FROM T INNER JOIN U ON T.k=U.k, followed by the WHERE
        ' part.
        If Not CommonTool.IsStrEmpty(Joins) Then
            Sql &= " " & Joins
        End If
        If Conds.Count > 0 Then
            Sql &= " WHERE "
            For i As Integer = 0 To Conds.UBound
                Sql &= Conds(i) & "=" & If(ConnectionType.ToUpper = "SQL", "@p" & i, "?")
                If i <> Conds.UBound Then Sql &= " AND "
            Next
        End If
        Return GetDataTableFromDB(Sql, Conds)
    End Function

    Public Function GetDataTableFromDB(ByVal SqlCmd As String, Optional ByVal Conds As Pairs = Nothing) As DataTable
        ' Past this check, a failing query still returns a table, empty or partly filled, so only
        ' DbErrMsg shows the failure.
        If Not ConnectOK OrElse CommonTool.IsStrEmpty(SqlCmd) Then Return Nothing
        Dim Rtn As New DataTable
        Try
            Select Case ConnectionType.ToUpper
                Case "SQL"
                    SqlDataAdapters = New SqlDataAdapter(SqlCmd, SqlConnections)
                    AddConds(SqlDataAdapters.SelectCommand, Conds)
                    SqlDataAdapters.Fill(Rtn)
                Case "ACCESS"
                    OleDataAdapters = New OleDbDataAdapter(SqlCmd, OleConnections)
                    AddConds(OleDataAdapters.SelectCommand, Conds)
                    OleDataAdapters.Fill(Rtn)
                ' Any DB_TYPE other than SQL takes the OleDb path here.
                Case Else
                    OleDataAdapters = New OleDbDataAdapter(SqlCmd, OleConnections)
                    AddConds(OleDataAdapters.SelectCommand, Conds)
                    OleDataAdapters.Fill(Rtn)
            End Select
        Catch ex As Exception
            DbErrMsg = ex.Message
        End Try
        Return Rtn
    End Function

    ' Each condition value goes in as a parameter, in the order of its placeholder.
    Private Sub AddConds(ByVal Cmd As Object, ByVal Conds As Pairs)
        If Conds Is Nothing Then Exit Sub
        For i As Integer = 0 To Conds.UBound
            ' Cmd is late bound, which works because SqlCommand and OleDbCommand both expose
            ' Parameters.AddWithValue. OleDb ignores the @p names and binds each ? by position.
            Cmd.Parameters.AddWithValue("@p" & i, Conds.Values(i))
        Next
    End Sub

    Public Function GetValueFromDataTable(ByRef DataTables As DataTable, ByVal Rows As Integer, ByVal Columns As Integer) As String
        ' A row or column index past the table's size throws here uncaught, and a DBNull cell
        ' gives an empty string.
        If Not ConnectOK OrElse Rows < 0 OrElse Columns < 0 Then Return Nothing
        Return DataTables.Rows(Rows).Item(Columns).ToString
    End Function

    Public Function ExecuteDB(ByVal SqlCmd As String) As Integer
        ' Returns the affected row count, or 0 when not connected, given no text, or when the
        ' command throws. The text runs as is, with no parameters.
        If Not ConnectOK OrElse CommonTool.IsStrEmpty(SqlCmd) Then Return 0
        Dim Rtn As Integer = 0
        Try
            Select Case ConnectionType.ToUpper
                Case "SQL"
                    SqlCommands = New SqlCommand(SqlCmd, SqlConnections)
                    Rtn = SqlCommands.ExecuteNonQuery
                Case "ACCESS", "OLE"
                    OleCommands = New OleDbCommand(SqlCmd, OleConnections)
                    Rtn = OleCommands.ExecuteNonQuery
            End Select
        Catch ex As Exception
            DbErrMsg = ex.Message
        End Try
        Return Rtn
    End Function

    Public Function MakeConnectionString(ByVal DbType As String) As String
        Dim sConn As String = Nothing
        ' For example, DB_DataSource srv and DB_NAME shop give Data Source=srv; Initial
        ' Catalog=shop; followed by the user and password settings. An unknown type gives Nothing.
        Select Case DbType.ToUpper()
            Case "SQL"
                sConn = "Data Source=" & CommonTool.GetSystemInfo(SysInfo, "DB_DataSource", "SystemInfo") & _
                "; Initial Catalog=" & CommonTool.GetSystemInfo(SysInfo, "DB_NAME", "SystemInfo") & _
                "; User ID=" & CommonTool.GetSystemInfo(SysInfo, "DB_UserID", "SystemInfo") & _
                "; Password=" & CommonTool.GetSystemInfo(SysInfo, "DB_Password", "SystemInfo")
            Case "ACCESS", "OLE"
                sConn = "Provider=" & CommonTool.GetSystemInfo(SysInfo, "DB_Provider", "SystemInfo") & _
                "; Data Source=" & CommonTool.GetSystemInfo(SysInfo, "DB_DataSource", "SystemInfo")
        End Select
        Return sConn
    End Function

    Public Function GetDbErrorMsg() As String
        ' Successful calls do not reset the message, so call ClearErrorMsg before an operation
        ' whose outcome you want to check.
        Return DbErrMsg
    End Function

    Public Sub ClearErrorMsg()
        DbErrMsg = Nothing
    End Sub

End Module
