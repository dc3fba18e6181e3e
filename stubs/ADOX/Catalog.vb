' Stand-in for the ADOX COM library, which can't be had here: Catalog.Create makes the empty
' database file that the connection string's Data Source names, as a SQLite file of the Jet
' stand-in (stubs/Jet), and leaves its connection open as ActiveConnection.
Imports System.Runtime.InteropServices

Namespace Global.ADOX
    <ProgId("ADOX.Catalog")>
    Public Class Catalog
        Public ReadOnly Property ActiveConnection As New ADODB.Connection

        Public Sub Create(ByVal connectionString As String)
            Dim con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & System.Data.OleDb.OleDbConnection.DataSourceOf(connectionString))
            con.Open()
            Dim cmd As Mono.Data.Sqlite.SqliteCommand = con.CreateCommand()
            cmd.CommandText = "PRAGMA user_version = 1"
            cmd.ExecuteNonQuery()
            ActiveConnection.Open(con)
        End Sub
    End Class
End Namespace
