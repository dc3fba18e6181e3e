' A short tour of the cydaLor library, used as a caller would use it. Each step prints what comes back.
Module Program

    Public Class Person
        Public Property Name As String
        Public Property Age As Integer
    End Class

    Sub Main()
        ' Utility.Config: settings from this program's App.config.
        Console.WriteLine("getAppValue(SiteName) = " & Config.Instance.getAppValue("SiteName"))
        Dim conStr As String = Config.Instance.getConStr("exampleDb")
        Console.WriteLine("getConStr(exampleDb) = " & conStr)

        ' Utility.Sql.OleDbObject on Example.mdb; an empty file is an empty database of the stand-in.
        File.WriteAllBytes("Example.mdb", New Byte() {})
        Dim db As New Sql.OleDbObject(conStr)
        db.Open()
        db.ExecuteSql("CREATE TABLE Door (ID INTEGER, DoorName TEXT(50))")
        db.ExecuteSql("INSERT INTO Door (ID, DoorName) VALUES (1, 'Front')")
        db.ExecuteSql("INSERT INTO Door (ID, DoorName) VALUES (2, 'Back')")
        Dim doors As DataTable = db.getDataTable("SELECT ID, DoorName FROM Door ORDER BY ID")
        Console.WriteLine("getDataTable: " & doors.Rows.Count & " rows, first " & doors.Rows(0)("DoorName").ToString())
        Console.WriteLine("getRecordCount = " & db.getRecordCount("SELECT COUNT(*) FROM Door"))
        db.Close()

        ' Utility.DataList: a table to XML and back, a list to a table and back.
        doors.TableName = "Door"
        Dim xml As String = DataList.Instance.ConvertDataTableToXML(doors)
        Console.WriteLine("ConvertDataTableToXML = " & xml)
        Dim ds As DataSet = DataList.Instance.ConvertXMLToDataSet(xml)
        Console.WriteLine("ConvertXMLToDataSet: table " & ds.Tables(0).TableName & ", " & ds.Tables(0).Rows.Count & " rows")
        Dim people As New List(Of Object) From {New Person With {.Name = "Ann", .Age = 30}, New Person With {.Name = "Bo", .Age = 41}}
        Dim table As DataTable = DataList.Instance.getDataTableByList(people)
        Console.WriteLine("getDataTableByList: columns " & table.Columns(0).ColumnName & ", " & table.Columns(1).ColumnName & "; " & table.Rows.Count & " rows")
        Dim back As List(Of Person) = DataList.Instance.getListByDataTable(Of Person)(table)
        Console.WriteLine("getListByDataTable: " & back(1).Name & " is " & back(1).Age)

        ' Utility.Check on good and bad input.
        Console.WriteLine("IsNumber 12.5 / abc = " & Check.Instance.IsNumber("12.5") & " / " & Check.Instance.IsNumber("abc"))
        Console.WriteLine("IsDateTime 2024-01-31 / 2024-02-31 = " & Check.Instance.IsDateTime("2024-01-31") & " / " & Check.Instance.IsDateTime("2024-02-31"))
        Console.WriteLine("IsValidIP 127.0.0.1 / 127.0.0.256 / 127.0.1 = " & Check.Instance.IsValidIP("127.0.0.1") & " / " &
                          Check.Instance.IsValidIP("127.0.0.256") & " / " & Check.Instance.IsValidIP("127.0.1"))

        ' Form.Control.Manipulation.FindControl among a WinForms panel's children, and BizObject.getObjectInfo.
        Dim panel As New WinForms.Panel()
        panel.Controls.Add(New WinForms.TextBox With {.Name = "txtName", .Text = "Ann"})
        Dim found As WinForms.Control = cydaLor.Form.Control.Manipulation.Instance.FindControl(panel, "txtName")
        Console.WriteLine("FindControl(txtName).Text = " & found.Text & "; FindControl(none) is Nothing = " &
                          (cydaLor.Form.Control.Manipulation.Instance.FindControl(panel, "none") Is Nothing))
        Console.WriteLine("getObjectInfo = " & Check.Instance.getObjectInfo(back(0)))

        ' Web.Control.Comparison on a DropDownList.
        Dim ddl As New WebControls.DropDownList()
        ddl.Items.Add(New WebControls.ListItem("Front", "1"))
        ddl.Items.Add(New WebControls.ListItem("Back", "2"))
        cydaLor.Web.Control.Comparison.Instance.setListEquals(ddl, "2")
        Console.WriteLine("setListEquals(2): selected " & cydaLor.Web.Control.Comparison.Instance.getListControlStr(ddl) &
                          "; IsInDropDownList(3) = " & cydaLor.Web.Control.Comparison.Instance.IsInDropDownList(ddl, "3"))

        ' Web.Control.Manipulation: find a control in a tree, set a property by name, render to HTML.
        Dim web As cydaLor.Web.Control.Manipulation = cydaLor.Web.Control.Manipulation.Instance
        Dim box As New WebControls.Panel With {.ID = "box"}
        box.Controls.Add(New WebControls.Label With {.ID = "lblName"})
        Dim label As Object = web.FindControlEx(box, GetType(WebControls.Label), "ID", "lblName")
        web.SetPropertyValue(label, "Text", "Hello")
        Console.WriteLine("ControlToHTML = " & web.ControlToHTML(box).Replace(vbCrLf, "").Replace(vbLf, "").Replace(vbTab, ""))

        ' Web.Control.GridViewFormat.SetFormat on a GridView, bound to the doors and rendered.
        Dim gv As New WebControls.GridView()
        cydaLor.Web.Control.GridViewFormat.Instance.SetFormat(gv)
        gv.Columns.Add(New WebControls.BoundField With {.DataField = "DoorName", .HeaderText = "Door"})
        gv.DataSource = doors
        gv.DataBind()
        Console.WriteLine("SetFormat: CssClass " & gv.CssClass & ", AutoGenerateColumns " & gv.AutoGenerateColumns)
        Console.WriteLine("GridView HTML = " & web.ControlToHTML(gv).Replace(vbCrLf, "").Replace(vbLf, "").Replace(vbTab, ""))

        ' The page-bound members in their host: ASP.NET serves site/Default.aspx, whose page class calls them.
        Dim site As Site = Site.Start("site")
        ' A request with a value for the page's TextBox: the values the page shows, then its stylesheet link,
        ' TextBox and alert scripts as they are sent.
        Dim page As String = site.Request("name=new")
        Console.WriteLine(Regex.Match(page, "<pre>(.*)</pre>", RegexOptions.Singleline).Groups(1).Value.Trim())
        For Each sent As Match In Regex.Matches(page, "<link[^>]*>|<input type=""text""[^>]*>|alert\(.*;")
            Console.WriteLine("in the page: " & sent.Value)
        Next
        ' Requests asking for the export, in its two forms: the response's type, file name and body.
        For Each query As String In {"excel=1", "excel=Doors"}
            Console.WriteLine("Request(" & query & ") = " & site.Request(query).Replace(vbTab, "").Replace(vbLf, " "))
        Next
    End Sub

End Module
