' Provides a lazily created shared instance whose FindControl looks up a Windows Forms child
' control by name.
Namespace Form.Control
Public Class Manipulation
    Inherits cydaLor.BizObject
    Private Shared _instance As cydaLor.Form.Control.Manipulation = Nothing

    Public Overloads Shared ReadOnly Property Instance() As cydaLor.Form.Control.Manipulation
        Get
            ' Built on first access and reused by every later caller.
            If (_instance Is Nothing) Then
                _instance = New cydaLor.Form.Control.Manipulation()
            End If
            Return _instance
        End Get
    End Property

    Public Function FindControl(ByVal col As System.Windows.Forms.Control, ByVal name As String) As System.Windows.Forms.Control
        Dim rtn As System.Windows.Forms.Control = Nothing

        ' Only direct children are scanned, not nested containers; the first exact, case-sensitive
        ' match wins, and Nothing is returned otherwise.
        For i As Integer = 0 To col.Controls.Count - 1
            If col.Controls(i).Name.Equals(name) Then
                rtn = col.Controls(i)
                Exit For
            End If
        Next

        Return rtn
    End Function

End Class
End Namespace
