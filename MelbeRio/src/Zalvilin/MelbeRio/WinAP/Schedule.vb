' Declares an empty Schedule class in this namespace.
Namespace Zalvilin.MelbeRio.WinAP
Public Class Schedule

End Class
End Namespace
