' The page of the example's site (site/Default.aspx names it). From OnLoad it calls the library's page-bound
' members on its own controls and shows what each gives back, one "name = value" line each.
Public Class SitePage
    Inherits cydaLor.Web.BasePage.BizBasePage

    Protected txtName As WebControls.TextBox
    Protected gvDoors As WebControls.GridView
    Protected litValues As WebControls.Literal

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim values As New Text.StringBuilder()
        ' Utility.Config from the request: the site's folder, its web roots and virtual path, the client's address.
        values.AppendLine("RealDiskPath = " & Config.Instance.RealDiskPath)
        values.AppendLine("AbsoluteWebRoot = " & Config.Instance.AbsoluteWebRoot & "; ReAbsoluteWebRoot = " & Config.Instance.ReAbsoluteWebRoot)
        values.AppendLine("WebVirtualPath = " & Config.Instance.WebVirtualPath & "; getClientIP = " & Config.Instance.getClientIP())
        ' BizBasePage.CheckPageValue: the TextBox's value before, then the request's "name" is copied into it.
        values.AppendLine("CheckPageValue(name) = " & CheckPageValue("name", txtName) & "; TextBox now " & txtName.Text)
        ' BizBasePage.SortDirection, read twice: each read flips it.
        values.AppendLine("SortDirection = " & SortDirection & " then " & SortDirection)
        ' Pages.AddStyle puts a stylesheet link in the head; IsLinkInHeader finds it.
        cydaLor.Web.Control.Pages.Instance.AddStyle(Me, "~/site.css")
        values.AppendLine("IsLinkInHeader(~/site.css) = " & cydaLor.Web.Control.Pages.Instance.IsLinkInHeader(Me, "~/site.css"))
        ' General.ResolveUrl against the application's virtual path.
        values.AppendLine("ResolveUrl(~/Default.aspx?excel=1) = " & cydaLor.Web.Control.General.Instance.ResolveUrl("~/Default.aspx?excel=1"))
        ' BizBasePage.InitializeCulture: the thread's culture, seen in how a number prints.
        InitializeCulture("fr")
        values.AppendLine("InitializeCulture(fr): culture " & Threading.Thread.CurrentThread.CurrentCulture.Name & ", 1234.5 prints " & (1234.5).ToString())
        ' BizBasePage.msgbox, both forms: startup scripts with the alert (and the redirect).
        msgbox("Saved """ & txtName.Text & """")
        msgbox("Back", "~/Default.aspx")
        litValues.Text = values.ToString()
        ' General.ExportExcel, when the request asks for it: the grid of doors becomes the whole response;
        ' excel=1 gives the dated file name, another value names the file. Each ends the request.
        Dim doors As New DataTable()
        doors.Columns.Add("ID")
        doors.Columns.Add("DoorName")
        doors.Rows.Add("1", "Front")
        doors.Rows.Add("2", "Back")
        gvDoors.DataSource = doors
        gvDoors.DataBind()
        If Request("excel") = "1" Then
            cydaLor.Web.Control.General.Instance.ExportExcel(gvDoors)
        ElseIf Request("excel") IsNot Nothing Then
            cydaLor.Web.Control.General.Instance.ExportExcel(gvDoors, Request("excel"))
        End If
    End Sub

    ' The grid is exported from inside the page's form, which ASP.NET allows once this check is passed over.
    Public Overrides Sub VerifyRenderingInServerForm(control As System.Web.UI.Control)
    End Sub

End Class
