' Stand-in for the ADODB COM library, which can't be had here: Down_DoorLog only constructs a
' Recordset and a Connection and never uses them.
Namespace Global.ADODB
    Public Class Recordset
    End Class

    Public Class Connection
    End Class
End Namespace
