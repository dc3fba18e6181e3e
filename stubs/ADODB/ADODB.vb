' Stand-in for the ADODB COM library, which can't be had here: Down_DoorLog only constructs a
' Recordset and a Connection and never uses them; the ADOX stand-in's Catalog hands its open
' database as a Connection, which Close closes.
Namespace Global.ADODB
    Public Class Recordset
    End Class

    Public Class Connection
        Private Database As IDbConnection

        Friend Sub Open(ByVal opened As IDbConnection)
            Database = opened
        End Sub

        Public Sub Close()
            Database.Close()
        End Sub
    End Class
End Namespace
