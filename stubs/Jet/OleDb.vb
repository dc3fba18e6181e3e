' Stand-in for the Jet 4.0 OLE DB provider behind System.Data.OleDb, which can't be had here: the
' OleDb classes and members the program and the library call, handing the work to SQLite through
' Mono.Data.Sqlite. The Data Source of a connection string names the SQLite file (BF.mdb, Log.mdb,
' a chosen .mdb); passwords are not checked. Access SQL is turned into SQLite SQL in JetSql.Translate.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Binary = 128
    End Enum

    Public Class OleDbException
        Inherits Exception
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnectionStringBuilder
        Inherits DbConnectionStringBuilder
        Public Property DataSource() As String
            Get
                Return If(ContainsKey("Data Source"), CStr(Me("Data Source")), "")
            End Get
            Set(ByVal value As String)
                Me("Data Source") = value
            End Set
        End Property
        Public Property Provider() As String
            Get
                Return If(ContainsKey("Provider"), CStr(Me("Provider")), "")
            End Get
            Set(ByVal value As String)
                Me("Provider") = value
            End Set
        End Property
    End Class

    Public Class OleDbConnection
        Implements IDisposable
        Private _connectionString As String = ""
        Friend Sqlite As SqliteConnection
        Public Event StateChange As StateChangeEventHandler

        Public Sub New()
        End Sub
        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                _connectionString = value
                ' Only the Data Source part of the string is read, and nothing else in it is
                ' parsed or checked, so this stub does not reject a malformed string the way the
                ' real class does. The SQLite connection is built at once, and FailIfMissing makes
                ' a later Open fail on a missing file instead of creating an empty one.
                Sqlite = New SqliteConnection("Data Source=" & DataSourceOf(value) & ";FailIfMissing=True")
            End Set
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        ''' <summary>The file that the Data Source of an OLE DB connection string names.</summary>
        Friend Shared Function DataSourceOf(ByVal connectionString As String) As String
            Dim m As Match = Regex.Match(connectionString, "Data\s+Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            Return m.Groups(1).Value.Trim()
        End Function

        Public Sub Open()
            Try
                ' With no connection string set, Sqlite is Nothing here and the failure comes out
                ' as an OleDbException, where the real class throws InvalidOperationException for
                ' an uninitialized connection string.
                Sqlite.Open()
                RaiseEvent StateChange(Me, New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Close()
            If State = ConnectionState.Open Then
                Sqlite.Close()
                RaiseEvent StateChange(Me, New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public ParameterName As String
        Public Value As Object
        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly List As New List(Of OleDbParameter)
        ''' <summary>
        ''' The type and size are ignored and the value starts as Nothing, so the parameter is bound
        ''' as DBNull unless Value is set later; the real collection sets OleDbType and Size on the
        ''' new parameter.
        ''' </summary>
        Public Function Add(ByVal name As String, ByVal type As OleDbType, ByVal size As Integer) As OleDbParameter
            Return AddWithValue(name, Nothing)
        End Function
        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(name, value)
            List.Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public CommandText As String
        Public Connection As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub
        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            CommandText = sql
            Me.Connection = connection
        End Sub

        ''' <summary>The SQLite command: Access SQL translated, parameters bound by position as Jet does.</summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim cmd As SqliteCommand = Connection.Sqlite.CreateCommand()
            cmd.CommandText = JetSql.Translate(CommandText, Connection.Sqlite)
            For Each p As OleDbParameter In Parameters.List
                ' A parameter whose Value is Nothing is bound as DBNull here, whereas the real
                ' provider refuses a parameter with no value and asks for DBNull.Value explicitly.
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(p.Value, DBNull.Value)})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return JetSql.Run(Function() ToSqlite().ExecuteNonQuery())
        End Function

        Public Function ExecuteScalar() As Object
            Return JetSql.Run(Function() ToSqlite().ExecuteScalar())
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return JetSql.Run(Function() New OleDbDataReader(ToSqlite().ExecuteReader()))
        End Function

        ''' <summary>
        ''' Empty in this stub, unlike the real command, which releases what it holds; each Execute
        ''' call builds a fresh SqliteCommand through ToSqlite and does not keep it.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As SqliteDataReader
        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.reader = reader
        End Sub
        Public Function Read() As Boolean
            Return reader.Read()
        End Function
        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return reader(ordinal)
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return reader(name)
            End Get
        End Property
        Public Sub Close()
            reader.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Private ReadOnly command As OleDbCommand

        Public Sub New(ByVal command As OleDbCommand)
            Me.command = command
        End Sub
        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.New(New OleDbCommand(sql, connection))
        End Sub

        Public ReadOnly Property SelectCommand As OleDbCommand
            Get
                Return command
            End Get
        End Property

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return JetSql.Run(Function() New SqliteDataAdapter(command.ToSqlite()).Fill(dataSet, srcTable))
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return JetSql.Run(Function() New SqliteDataAdapter(command.ToSqlite()).Fill(dataTable))
        End Function

        ''' <summary>
        ''' Empty in this stub; Fill makes a new SqliteDataAdapter on each call, so the adapter
        ''' holds nothing but its command.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' Access SQL to SQLite SQL, in one place: SELECT TOP n, #date# literals, DELETE *, the
    ''' COUNTER reseed, derived-table ORDER BY names, and dates written as text kept in one
    ''' sortable form ('yyyy-MM-dd HH:mm:ss'; a time alone on 1899-12-30, as Jet keeps it).
    ''' </summary>
    Friend Module JetSql

        ''' <summary>Runs work on SQLite; any failure comes out as the OleDbException that Jet raises.</summary>
        Public Function Run(Of T)(ByVal work As Func(Of T)) As T
            Try
                Return work()
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function Translate(ByVal sql As String, ByVal con As SqliteConnection) As String
            sql = Regex.Replace(sql, "'[^']*'|#([^#']+)#", Function(m) If(m.Value.StartsWith("'"), m.Value, "'" & CanonicalDate(m.Groups(1).Value) & "'"))
            sql = Regex.Replace(sql, "^\s*DELETE\s+\*\s+FROM", "DELETE FROM", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "^\s*ALTER\s+TABLE\s+\[?(\w+)\]?\s+ALTER\s+COLUMN\s+\w+\s+COUNTER\s*\(.*\)\s*;?\s*$",
                                "DELETE FROM sqlite_sequence WHERE name = '$1'", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\)\s*\w+\s+ORDER\s+BY\s+[^()]*", Function(m) Regex.Replace(m.Value, "\b\w+\.(\w+)", "$1"), RegexOptions.IgnoreCase)
            sql = MoveTop(sql)
            sql = Regex.Replace(sql, "'[^']*'|@\w+|\?", Function(m) If(m.Value.StartsWith("'"), m.Value, "?"))
            Return KeepDates(sql, con)
        End Function

        ''' <summary>SELECT TOP n … becomes SELECT … LIMIT n at the end of the same select.</summary>
        Private Function MoveTop(ByVal sql As String) As String
            Dim top As Match = Regex.Match(sql, "\bSELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase Or RegexOptions.RightToLeft)
            While top.Success
                Dim depth As Integer = 0, i As Integer = top.Index + top.Length, quoted As Boolean = False
                While i < sql.Length
                    Dim c As Char = sql(i)
                    If c = "'"c Then quoted = Not quoted
                    If Not quoted Then
                        If c = "("c Then depth += 1
                        If c = ")"c Then depth -= 1
                        If depth < 0 OrElse (c = ";"c AndAlso depth = 0) Then Exit While
                    End If
                    i += 1
                End While
                sql = sql.Substring(0, top.Index) & "SELECT " & sql.Substring(top.Index + top.Length, i - top.Index - top.Length) &
                      " LIMIT " & top.Groups(1).Value & sql.Substring(i)
                top = Regex.Match(sql, "\bSELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase Or RegexOptions.RightToLeft)
            End While
            Return sql
        End Function

        ''' <summary>Text written into a date column of an INSERT or UPDATE is put in the sortable form.</summary>
        Private Function KeepDates(ByVal sql As String, ByVal con As SqliteConnection) As String
            Dim ins As Match = Regex.Match(sql, "^\s*INSERT\s+INTO\s+\[?(\w+)\]?\s*\(([^)]*)\)\s*VALUES\s*\((.*)\)\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If ins.Success Then
                Dim dates As List(Of String) = DateColumns(ins.Groups(1).Value, con)
                If dates.Count = 0 Then Return sql
                Dim cols As List(Of String) = SplitTop(ins.Groups(2).Value), vals As List(Of String) = SplitTop(ins.Groups(3).Value)
                For k As Integer = 0 To Math.Min(cols.Count, vals.Count) - 1
                    If dates.Contains(cols(k).Trim(" "c, "["c, "]"c).ToUpper()) Then vals(k) = DateLiteral(vals(k))
                Next
                Return sql.Substring(0, ins.Groups(3).Index) & String.Join(",", vals) & sql.Substring(ins.Groups(3).Index + ins.Groups(3).Length)
            End If
            Dim upd As Match = Regex.Match(sql, "^\s*UPDATE\s+\[?(\w+)\]?\s+SET\s+(.*?)(\s+WHERE\s+.*)?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If upd.Success Then
                Dim dates As List(Of String) = DateColumns(upd.Groups(1).Value, con)
                If dates.Count = 0 Then Return sql
                Dim sets As List(Of String) = SplitTop(upd.Groups(2).Value)
                For k As Integer = 0 To sets.Count - 1
                    Dim eq As Integer = sets(k).IndexOf("="c)
                    If eq > 0 AndAlso dates.Contains(sets(k).Substring(0, eq).Trim(" "c, "["c, "]"c).ToUpper()) Then
                        sets(k) = sets(k).Substring(0, eq + 1) & DateLiteral(sets(k).Substring(eq + 1))
                    End If
                Next
                Return sql.Substring(0, upd.Groups(2).Index) & String.Join(",", sets) & sql.Substring(upd.Groups(2).Index + upd.Groups(2).Length)
            End If
            Return sql
        End Function

        Private Function DateColumns(ByVal table As String, ByVal con As SqliteConnection) As List(Of String)
            Dim found As New List(Of String)
            Dim cmd As SqliteCommand = con.CreateCommand()
            cmd.CommandText = "PRAGMA table_info([" & table & "])"
            Using r As SqliteDataReader = cmd.ExecuteReader()
                While r.Read()
                    If r("type").ToString().ToUpper().Contains("DATE") Then found.Add(r("name").ToString().ToUpper())
                End While
            End Using
            Return found
        End Function

        ''' <summary>Splits at the commas that stand outside quotes and brackets.</summary>
        Private Function SplitTop(ByVal text As String) As List(Of String)
            Dim parts As New List(Of String), depth As Integer = 0, quoted As Boolean = False, start As Integer = 0
            For i As Integer = 0 To text.Length - 1
                Dim c As Char = text(i)
                If c = "'"c Then quoted = Not quoted
                If Not quoted AndAlso c = "("c Then depth += 1
                If Not quoted AndAlso c = ")"c Then depth -= 1
                If Not quoted AndAlso depth = 0 AndAlso c = ","c Then
                    parts.Add(text.Substring(start, i - start))
                    start = i + 1
                End If
            Next
            parts.Add(text.Substring(start))
            Return parts
        End Function

        Private Function DateLiteral(ByVal value As String) As String
            Dim v As String = value.Trim()
            If v.Length < 2 OrElse Not v.StartsWith("'") OrElse Not v.EndsWith("'") Then Return value
            If v = "''" Then Return "NULL"
            Return "'" & CanonicalDate(v.Substring(1, v.Length - 2)) & "'"
        End Function

        ''' <summary>A date or time as Jet reads it (a year first, else month/day/year), in the sortable form.</summary>
        Public Function CanonicalDate(ByVal text As String) As String
            Dim t As String = Regex.Replace(text.Trim(), "\s*([/\-:.])\s*", "$1")
            Dim d As DateTime
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Dim forms() As String = {"yyyy/M/d", "yyyy-M-d", "yyyy/M/d H:mm:ss", "yyyy-M-d H:mm:ss", "yyyy/M/d H:mm", "yyyy-M-d H:mm",
                                     "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "yyyy/M/d h:mm:ss tt", "H:mm:ss", "H:mm", "h:mm:ss tt"}
            If Not DateTime.TryParseExact(t, forms, inv, Globalization.DateTimeStyles.NoCurrentDateDefault, d) AndAlso
               Not DateTime.TryParse(t, Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.NoCurrentDateDefault, d) Then
                Return text
            End If
            If d.Date = DateTime.MinValue Then d = New DateTime(1899, 12, 30).Add(d.TimeOfDay)
            Return d.ToString("yyyy-MM-dd HH:mm:ss", inv)
        End Function
    End Module

End Namespace
