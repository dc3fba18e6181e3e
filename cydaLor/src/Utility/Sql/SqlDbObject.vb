' Wraps one SqlConnection and runs text SQL through it, returning affected-row counts, a parsed
' scalar, readers, DataSets, DataTables or a single DataRow. Callers queue named parameters first,
' and every execution copies the whole queue into its command; the queue persists until
' ParametersClear. Open must come before ExecuteSql, getRecordCount and getDataReader, and Close
' ends the object's use; getCloseDatatable does both around one query. With Transaction on,
' ExecuteSql and getRecordCount each commit in a transaction of their own, while calls between
' BeginTransaction and EndTransaction share one transaction that commits at the end.
Imports System
Imports System.Data
Imports System.Collections.Generic


Imports System.Data.SqlClient
Imports System.Configuration
Namespace Utility.Sql
Public Class SqlDbObject


#Region "/*--> Property Definition --*/"

    ''' <summary>
    ''' Applied as each command's CommandTimeout in seconds, not to the connection itself; 15 holds
    ''' until the property is set.
    ''' </summary>
    Private _connectiontimeout As Integer = 15
    Private _tran As SqlTransaction = Nothing
    ''' <summary>
    ''' Parameter queue shared by every query method; ParametersAdd appends and only ParametersClear
    ''' empties it, so parameters from an earlier query are sent again with the next one unless
    ''' cleared.
    ''' </summary>
    Private _sqlcollection As New List(Of SqlParameter)
    Private Constr As String
    ''' <summary>
    ''' Backs the Transaction property; once set True it stays True, because EndTransaction resets
    ''' only the batch flag and not this one.
    ''' </summary>
    Private _istransact As Boolean = False

    Public Property ConnectionTimeOut() As Integer
        Get
            Return _connectiontimeout
        End Get
        Set(ByVal value As Integer)
            _connectiontimeout = value
        End Set
    End Property

#End Region


#Region "/*--> Constructor Definition --*/"
    Private pparameters() As SqlParameter
    Protected Con As SqlConnection = Nothing
    ''' <summary>
    ''' Instanitate the DBobject with the DefaultConnection in web.config
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Dim cfg As cydaLor.Utility.Config = New cydaLor.Utility.Config
        Try
            ' Reads the app setting DefaultConnection and resolves it through Config.getConStr to
            ' the actual connection string; any failure is rethrown as a plain Exception whose
            ' message holds the original's full text.
            Constr = cfg.getConStr(cfg.getAppValue("DefaultConnection"))
            Con = New SqlConnection(Constr)
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        Finally
            cfg = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Instantiate the DBObject with the specific connection.
    ''' </summary>
    ''' <param name="ConnectionStr"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ConnectionStr As String)
        Constr = ConnectionStr
        ' The connection starts closed; call Open before the methods that do not open it
        ' themselves.
        Con = New SqlConnection(Constr)
    End Sub
#End Region

#Region "Parameters Management"
    ''' <summary>
    ''' Add Sql Parameter (Suggested).
    ''' </summary>
    ''' <param name="columnsname"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub ParametersAdd(ByVal columnsname As String, ByVal value As Object)

        Dim para As New SqlParameter
        para.ParameterName = columnsname
        para.Value = value
        _sqlcollection.Add(para)
    End Sub

    ''' <summary>
    ''' Add Sql Parameter (Suggested).
    ''' </summary>
    ''' <param name="columnsname"></param>
    ''' <param name="value"></param>
    ''' <param name="type"></param>
    ''' <remarks></remarks>
    Public Sub ParametersAdd(ByVal columnsname As String, ByVal value As Object, ByVal type As SqlDbType)

        Dim para As New SqlParameter
        ' The type stored here is not carried into commands: setParametersIntoCmd passes only name
        ' and value to AddWithValue, which infers the type from the value.
        para.SqlDbType = type
        para.ParameterName = columnsname
        para.Value = value
        _sqlcollection.Add(para)
    End Sub

    ''' <summary>
    ''' Clear the SQL Parameters (Suggested).
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ParametersClear()
        _sqlcollection.Clear()
    End Sub

#End Region

#Region "Transaction Management"
    ''' <summary>
    ''' <remarks>
    ''' This Flag is Transaction flag.
    ''' Usage: In Retriving data - we may not set this to True.
    '''        In Update, Insert , Delete - we may set this to True.
    ''' </remarks>
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Transaction() As Boolean
        Get
            Return _istransact
        End Get
        Set(ByVal value As Boolean)
            _istransact = value
        End Set
    End Property


    ''' <summary>
    ''' True only between BeginTransaction and EndTransaction; while set, queries join _tran instead
    ''' of starting their own transaction.
    ''' </summary>
    Private _batch As Boolean = False

    Public ReadOnly Property ConnectionStr() As String
        Get
            Return Constr
        End Get
    End Property

    ''' <summary>
    ''' Begin Transaction.
    ''' </summary>
    ''' <remarks>
    ''' this is the first step for a Transaction
    ''' </remarks>
    Public Sub BeginTransaction()
        Transaction = True
        _batch = True
        ' SqlConnection.BeginTransaction needs an open connection, so Open must come first;
        ' turning Transaction on makes later calls enlist in this transaction.
        _tran = Con.BeginTransaction()
    End Sub
    ''' <summary>
    ''' End the Transaction.
    ''' </summary>
    ''' <remarks>
    ''' This is the last step for a Transaction if you finished all the Transactions.
    ''' </remarks>
    Public Sub EndTransaction()
        ' Commits everything run since BeginTransaction; _tran is Nothing without a prior
        ' BeginTransaction, so the call order matters.
        _tran.Commit()
        _batch = False
        _tran = Nothing
    End Sub

#End Region

#Region "Connection Mangement"
    Public Sub Open()
        If Con.State = ConnectionState.Closed Then
            Con.Open()
        End If
    End Sub



    Public Sub Close()
        If Con.State = ConnectionState.Open Then
            Con.Close()
        End If
        ' Dropping the reference means this instance cannot be opened again; further work needs a
        ' new SqlDbObject.
        Con = Nothing
    End Sub

#End Region

#Region "/*--> Database Functions Definition --*/"

    Private Sub setParametersIntoCmd(ByVal cmd As SqlCommand)
        If Not _sqlcollection Is Nothing Then
            For i As Integer = 0 To _sqlcollection.Count - 1
                ' Copies each queued parameter by name and value, e.g. ParametersAdd("@id", 5)
                ' followed by a query using @id sends @id = 5.
                cmd.Parameters.AddWithValue(_sqlcollection(i).ParameterName, _sqlcollection(i).Value)
            Next
        End If

    End Sub

    Public Function ExecuteSql(ByVal sql As String) As Integer
        Dim AffectRows As Integer = 0
        Dim cmd As New SqlCommand()
        cmd.Connection = Con
        cmd.CommandTimeout = ConnectionTimeOut
        cmd.CommandText = sql
        cmd.CommandType = CommandType.Text
        setParametersIntoCmd(cmd)
        Try
            ' Three paths: inside a batch the command joins the shared transaction; with
            ' Transaction on but no batch it begins, commits and forgets a transaction of its own;
            ' otherwise it runs with none.
            If Transaction Then
                If _batch Then
                    cmd.Transaction = _tran
                    AffectRows = cmd.ExecuteNonQuery()
                Else
                    _tran = Con.BeginTransaction()
                    cmd.Transaction = _tran
                    AffectRows = cmd.ExecuteNonQuery()
                    _tran.Commit()
                    _tran = Nothing
                End If
            Else
                AffectRows = cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
            End If

            Return AffectRows
        Catch ex As Exception
            ' A failing Rollback is swallowed so the original error is the one rethrown; in batch
            ' mode this rollback discards all work done since BeginTransaction.
            Try
                If Transaction Then
                    _tran.Rollback()
                End If
            Catch ex2 As Exception

            End Try
            Throw New Exception(ex.ToString)
        End Try
    End Function


    Public Function getRecordCount(ByVal sql As String) As Integer
        Dim AffectRows As Integer = 0
        Dim cmd As New SqlCommand()
        cmd.Connection = Con
        cmd.CommandTimeout = ConnectionTimeOut
        cmd.CommandText = sql
        cmd.CommandType = CommandType.Text
        setParametersIntoCmd(cmd)

        Try
            If Transaction Then
                If _batch Then
                    cmd.Transaction = _tran
                    ' ExecuteScalar's first column of the first row is parsed through its string
                    ' form, e.g. COUNT(*) returning 42 gives "42" and then 42; a query with no
                    ' rows yields Nothing, and ToString on it fails into the catch below.
                    AffectRows = Integer.Parse(cmd.ExecuteScalar.ToString)
                Else
                    _tran = Con.BeginTransaction()
                    cmd.Transaction = _tran
                    AffectRows = Integer.Parse(cmd.ExecuteScalar.ToString)
                    _tran.Commit()
                    _tran = Nothing
                End If

            Else
                AffectRows = Integer.Parse(cmd.ExecuteScalar.ToString)

            End If

            Return AffectRows
        Catch ex As Exception
            Try
                ' Only a transaction this call started is rolled back; a batch transaction is left
                ' for the caller to end.
                If Transaction AndAlso Not _batch AndAlso _tran IsNot Nothing Then
                    _tran.Rollback()
                    _tran = Nothing
                End If
            Catch ex2 As Exception

            End Try
            Throw New Exception(ex.ToString)
        End Try

    End Function

    Public Function getDataReader(ByVal sql As String) As SqlDataReader
        Dim datareader As SqlDataReader = Nothing
        Dim cmd As New SqlCommand()
        cmd.Connection = Con
        cmd.CommandTimeout = ConnectionTimeOut
        cmd.CommandText = sql
        cmd.CommandType = CommandType.Text
        setParametersIntoCmd(cmd)
        Try
            ' The returned reader stays bound to the open connection, so the caller must read and
            ' close it before issuing another command on this connection.
            If Transaction Then

                If _batch Then
                    cmd.Transaction = _tran
                    datareader = cmd.ExecuteReader
                Else
                    _tran = Con.BeginTransaction()
                    datareader = cmd.ExecuteReader()
                    _tran.Commit()
                    _tran = Nothing
                End If

            Else
                datareader = cmd.ExecuteReader()
            End If

            Return datareader
        Catch ex As Exception
            If Transaction Then
                _tran.Rollback()
            End If
            Throw New Exception(ex.ToString)
        End Try
    End Function

    Public Function getDataSet(ByVal sql As String) As DataSet
        Dim ds As New System.Data.DataSet
        Dim sda As New System.Data.SqlClient.SqlDataAdapter
        Dim cmd As New SqlCommand
        cmd.CommandText = sql
        cmd.Connection = Con
        cmd.CommandTimeout = ConnectionTimeOut
        cmd.CommandType = CommandType.Text
        sda.SelectCommand = cmd
        setParametersIntoCmd(cmd)
        Try
            ' SqlDataAdapter.Fill opens a closed connection and closes it again itself, so this
            ' works without Open; an already open connection is left open.
            sda.Fill(ds)
            Return ds
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    Public Function getDataTable(ByVal sql As String) As DataTable
        Dim ds As New System.Data.DataTable
        Dim sda As New System.Data.SqlClient.SqlDataAdapter
        Dim cmd As New SqlCommand
        cmd.CommandText = sql
        cmd.Connection = Con
        cmd.CommandTimeout = ConnectionTimeOut
        cmd.CommandType = CommandType.Text
        sda.SelectCommand = cmd
        setParametersIntoCmd(cmd)

        Try
            sda.Fill(ds)
            Return ds
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' 執行前後均有open connection
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getCloseDatatable(ByVal sql As String) As DataTable
        Try
            Me.Open()
            ' Finally runs after the table is filled or the error is wrapped, so the connection is
            ' closed even on failure and the instance cannot be reused afterwards.
            Return Me.getDataTable(sql)
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        Finally
            Me.Close()
        End Try
    End Function

    Public Function getDataRow(ByVal sql As String) As DataRow
        Dim ds As New System.Data.DataTable
        Dim sda As New System.Data.SqlClient.SqlDataAdapter
        Dim X As DataRow = Nothing
        Dim cmd As New SqlCommand
        cmd.CommandText = sql
        cmd.Connection = Con
        cmd.CommandTimeout = ConnectionTimeOut
        cmd.CommandType = CommandType.Text
        sda.SelectCommand = cmd
        setParametersIntoCmd(cmd)

        Try
            sda.Fill(ds)
            ' Only the first row is returned, or Nothing when the query matched nothing; further
            ' rows are discarded.
            If ds.Rows.Count <> 0 Then
                X = ds.Rows(0)
            End If

            Return X
        Catch ex As Exception

            Throw New Exception(ex.ToString)
        End Try
    End Function


#End Region

End Class
End Namespace
