' The library's page-bound members in their host: the example's site, served by ASP.NET in an application domain
' of its own, as the example requests it.
Public Class PageTests

    <Fact>
    Public Sub ExampleSite_ShowsTheValuesFromTheRequestAndExportsTheGrid()
        ' The site is served from the site folder next to the test assembly.
        Dim site As Example.Site = Example.Site.Start(Path.Combine(Path.GetDirectoryName(GetType(PageTests).Assembly.Location), "site"))
        ' The query string carries name=new, and the page then shows new in the txtName box.
        Dim page As String = site.Request("name=new")
        Assert.Contains("CheckPageValue(name) = &name=old+one; TextBox now new" & vbLf, page)
        Assert.Contains("<input type=""text"" value=""new"" name=""txtName"" id=""txtName"" />", page)
        ' Two reads of the sort direction give DESC and then ASC, so the direction flips between
        ' reads.
        Assert.Contains("SortDirection =  DESC then  ASC" & vbLf, page)
        ' Tabs are removed and line feeds become spaces, so the whole Excel export, headers and
        ' HTML together, can be compared as one line.
        Assert.Equal("Content-Disposition: attachment;filename=Doors.xls Content-Type: application/vnd.ms-excel " &
                     "<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8""></head><body>" &
                     "<style> .text { mso-number-format:\@; } </style> <div> <table cellspacing=""0"" rules=""all"" border=""1"" id=""gvDoors"" style=""border-collapse:collapse;""> " &
                     "<tr> <th scope=""col"">ID</th><th scope=""col"">DoorName</th> </tr><tr> <td>1</td><td>Front</td> </tr><tr> <td>2</td><td>Back</td> </tr> </table> </div></body></html>",
                     site.Request("excel=Doors").Replace(vbTab, "").Replace(vbLf, " "))
    End Sub

End Class
