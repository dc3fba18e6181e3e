Imports System
Imports System.Data
Imports System.Data.OleDb

Namespace Utility.Sql
''' <summary>
''' Wraps one OleDbConnection that the caller opens and closes: the OLE DB twin of SqlDbObject.
''' </summary>
Public Class OleDbObject

#Region "/*--> Constructor Definition --*/"
    ''' <summary>
    ''' The one connection all methods share; Close sets it to Nothing, so an instance cannot be
    ''' reopened or reused after Close.
    ''' </summary>
    Private Con As OleDbConnection = Nothing
    ''' <summary>
    ''' Instantiate the DBObject with the specific connection.
    ''' </summary>
    Public Sub New(ByVal ConnectionStr As String)
        ' Building the connection does not open it; call Open before ExecuteSql or getRecordCount.
        Con = New OleDbConnection(ConnectionStr)
    End Sub
#End Region

#Region "Connection Mangement"
    Public Sub Open()
        ' Opens only from Closed, so calling Open twice does nothing.
        If Con.State = ConnectionState.Closed Then
            Con.Open()
        End If
    End Sub

    Public Sub Close()
        If Con.State = ConnectionState.Open Then
            Con.Close()
        End If
        Con = Nothing
    End Sub
#End Region

#Region "/*--> Database Functions Definition --*/"
    Public Function ExecuteSql(ByVal sql As String) As Integer
        Dim cmd As New OleDbCommand(sql, Con)
        Try
            Return cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Each failure becomes a plain Exception carrying the original's full text, so callers
            ' cannot catch OleDbException by type.
            Throw New Exception(ex.ToString)
        End Try
    End Function

    Public Function getRecordCount(ByVal sql As String) As Integer
        Dim cmd As New OleDbCommand(sql, Con)
        Try
            ' The first column of the first row is parsed as Integer; no rows or a null value
            ' throws.
            Return Integer.Parse(cmd.ExecuteScalar.ToString)
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    Public Function getDataTable(ByVal sql As String) As DataTable
        Dim dt As New System.Data.DataTable
        Dim sda As New OleDbDataAdapter(New OleDbCommand(sql, Con))
        Try
            ' Fill opens a closed connection itself and closes it again, so this works even
            ' without Open.
            sda.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function
#End Region

End Class
End Namespace
