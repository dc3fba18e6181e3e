' Adds stylesheet links to a page's head and reports whether one is already present. Both methods
' resolve the path through General.Instance.ResolveUrl, so IsLinkInHeader matches a link that
' AddStyle added for the same path.
Imports Microsoft.VisualBasic
Imports System.Web.UI.WebControls
Imports System.Data.OleDb
Namespace Web.Control
Public Class Pages
    Inherits BizObject
    Shared _instance As Pages = Nothing
    Public Shared ReadOnly Property Instance() As Pages
        Get
            If _instance Is Nothing Then
                _instance = New Pages()
            End If
            Return _instance
        End Get
    End Property
    Public Sub AddStyle(ByRef objpage As System.Web.UI.Page, ByVal stylepath As String)
        Dim cssLink As New System.Web.UI.HtmlControls.HtmlLink
        With cssLink
            .Attributes("rel") = "stylesheet"
            .Attributes("type") = "text/css"
            .Attributes("href") = General.Instance.ResolveUrl(stylepath)
        End With
        ' Requires a head element with runat="server"; otherwise Header is Nothing.
        objpage.Header.Controls.Add(cssLink)
    End Sub
    Public Function IsLinkInHeader(ByRef objpage As System.Web.UI.Page, ByVal stylepath As String) As Boolean
        For Each item As System.Web.UI.Control In objpage.Header.Controls()
            If TypeOf item Is System.Web.UI.HtmlControls.HtmlLink Then
                Dim link As System.Web.UI.HtmlControls.HtmlLink
                link = CType(item, System.Web.UI.HtmlControls.HtmlLink)
                ' Case-sensitive comparison against each link's Href; only HtmlLink controls are
                ' checked.
                If String.Compare(link.Href, General.Instance.ResolveUrl(stylepath)) = 0 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
End Class
End Namespace
