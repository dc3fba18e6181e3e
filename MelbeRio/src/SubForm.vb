''' <summary>
''' Public class SubForm, which declares no members of its own.
''' </summary>
Public Class SubForm
End Class
