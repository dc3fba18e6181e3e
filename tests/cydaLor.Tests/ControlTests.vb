' The library's control helpers as a caller uses them: a WinForms lookup, the object read-out, and the
' ASP.NET control helpers that work without a page.
Public Class ControlTests

    <Fact>
    Public Sub FormFindControl_FindsADirectChildByName()
        Dim panel As New WinForms.Panel()
        Dim box As New WinForms.TextBox With {.Name = "txtName"}
        panel.Controls.Add(box)
        Assert.Same(box, cydaLor.Form.Control.Manipulation.Instance.FindControl(panel, "txtName"))
        ' The lookup compares names case-sensitively, so "txtname" finds nothing although it
        ' differs from "txtName" only in case.
        Assert.Null(cydaLor.Form.Control.Manipulation.Instance.FindControl(panel, "txtname"))
    End Sub

    <Fact>
    Public Sub GetObjectInfo_ListsEachPropertyAndMarksAnEmptyOne()
        ' Each property is written as its index, name and value, followed by <br>; the unset Name,
        ' which is Nothing, is shown as a red string.empty marker.
        Assert.Equal("0 Name <font color='red'>string.empty</font><br>1 Age 30<br>",
                     Check.Instance.getObjectInfo(New UtilityTests.Person With {.Age = 30}))
    End Sub

    <Fact>
    Public Sub Comparison_SelectsByValueAndTellsMembership()
        Dim ddl As New WebControls.DropDownList()
        ddl.Items.Add(New WebControls.ListItem("Front", "1"))
        ddl.Items.Add(New WebControls.ListItem("Back", "2"))
        ' Selection goes by item value, so "2" picks Back, and the read-back returns that value
        ' rather than the text.
        cydaLor.Web.Control.Comparison.Instance.setListEquals(ddl, "2")
        Assert.Equal("2", cydaLor.Web.Control.Comparison.Instance.getListControlStr(ddl))
        ' Membership is checked against item values too: "1" is there, "3" is not.
        Assert.True(cydaLor.Web.Control.Comparison.Instance.IsInDropDownList(ddl, "1"))
        Assert.False(cydaLor.Web.Control.Comparison.Instance.IsInDropDownList(ddl, "3"))
    End Sub

    <Fact>
    Public Sub WebManipulation_FindsANestedControlSetsItsTextAndRendersIt()
        Dim web As cydaLor.Web.Control.Manipulation = cydaLor.Web.Control.Manipulation.Instance
        Dim outer As New WebControls.Panel With {.ID = "outer"}
        Dim inner As New WebControls.Panel With {.ID = "inner"}
        outer.Controls.Add(inner)
        inner.Controls.Add(New WebControls.Label With {.ID = "lblName"})
        ' The label sits two levels down, inside inner, so the search goes below direct children
        ' and matches on both the type and the ID property.
        Dim label As Object = web.FindControlEx(outer, GetType(WebControls.Label), "ID", "lblName")
        web.SetPropertyValue(label, "Text", "Hello")
        ' Rendering works without a page, and the Text set by property name appears in the label's
        ' span.
        Assert.Contains("<span id=""lblName"">Hello</span>", web.ControlToHTML(outer))
    End Sub

    <Fact>
    Public Sub GridViewFormat_SetFormat_StylesTheGridAndItsBoundRows()
        Dim dt As New DataTable()
        dt.Columns.Add("DoorName")
        dt.Rows.Add("Front")
        Dim gv As New WebControls.GridView()
        ' The grid is formatted before it has any column or row, yet the bound row has the styles
        ' after DataBind, so SetFormat must hook the grid's binding rather than style the rows at
        ' once.
        cydaLor.Web.Control.GridViewFormat.Instance.SetFormat(gv)
        gv.Columns.Add(New WebControls.BoundField With {.DataField = "DoorName"})
        gv.DataSource = dt
        gv.DataBind()
        Assert.Equal("GridView_GEN", gv.CssClass)
        Assert.False(gv.AutoGenerateColumns)
        Assert.Equal("word-break:break-all", gv.Rows(0).Cells(0).Attributes("style"))
        Assert.Equal("this.style.backgroundColor='#dddddd';", gv.Rows(0).Attributes("onmouseover"))
    End Sub

End Class
