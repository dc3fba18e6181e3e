' Stand-in for the JRO COM library, which can't be had here: CompactDatabase compacts the source
' database of the Jet stand-in (stubs/Jet) into a new target file with SQLite's VACUUM INTO.
Namespace Global.JRO
    Public Class JetEngine
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal DestConnection As String)
            Dim target As String = System.Data.OleDb.OleDbConnection.DataSourceOf(DestConnection)
            If System.IO.File.Exists(target) Then Throw New System.IO.IOException("The database " & target & " already exists.")
            Using con As New System.Data.OleDb.OleDbConnection(SourceConnection)
                con.Open()
                Dim cmd As New System.Data.OleDb.OleDbCommand("VACUUM INTO '" & target.Replace("'", "''") & "'", con)
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class
End Namespace
