' Stand-in for the ADOX COM library, which can't be had here: Catalog.Create makes the empty
' database file that the connection string's Data Source names, as a SQLite file of the Jet
' stand-in (stubs/Jet).
Imports System.Runtime.InteropServices

Namespace Global.ADOX
    <ProgId("ADOX.Catalog")>
    Public Class Catalog
        Public Sub Create(ByVal connectionString As String)
            Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & System.Data.OleDb.OleDbConnection.DataSourceOf(connectionString))
                con.Open()
                Dim cmd As Mono.Data.Sqlite.SqliteCommand = con.CreateCommand()
                cmd.CommandText = "PRAGMA user_version = 1"
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class
End Namespace
