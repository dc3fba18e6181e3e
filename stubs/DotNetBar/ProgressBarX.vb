' Stand-in for DevComponents.DotNetBar's ProgressBarX, a commercial control suite that no registry
' serves: a plain ProgressBar under that name, for the designers that create it.
Namespace Global.DevComponents.DotNetBar.Controls
    Public Class ProgressBarX
        Inherits System.Windows.Forms.ProgressBar
    End Class
End Namespace
