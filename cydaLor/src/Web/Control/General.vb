' Supplies web-control helpers for pages: General resolves app-relative URLs against the
' application's virtual path and streams a rendered control to the browser as an HTML-based .xls
' download. GridViewFormat gives GridViews a default look and hooks RowDataBound to add hover
' colours, header background images and word wrapping; it also reads keys or indexes of checked
' rows from a checkbox column and marks the sorted column's header with an arrow. Both classes are
' reached through shared Instance properties, so GridViewFormat's DefaultStyle and HeaderImgPath
' are shared by every page using it. Both of those paths pass through General.Instance.ResolveUrl.
Imports System.Text

Imports System.Web
Imports System.Web.UI.WebControls

Namespace Web.Control

#Region " /*-->General  /*update:2008/01/22 */ "
    ''' <summary>
    ''' 設定Web Control 各種事件
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class General
        Inherits BizObject

#Region "Singleton Instance"
        ''' <summary>
        ''' Created on the first read of Instance and reused for the life of the application domain.
        ''' </summary>
        Private Shared _instance As General = Nothing
        Public Shared ReadOnly Property Instance() As General
            Get
                If _instance Is Nothing Then
                    _instance = New General()
                End If
                Return _instance
            End Get
        End Property
#End Region


        ''' <summary>
        ''' ResolveUrl
        ''' </summary>
        ''' <param name="relativeUrl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ResolveUrl(ByVal relativeUrl As String) As String
            If relativeUrl Is Nothing Then
                Throw New ArgumentNullException("relativeUrl")
            End If


            ' Empty strings and rooted paths starting with / or \ pass through unchanged.
            If relativeUrl.Length = 0 OrElse relativeUrl(0) = "/"c OrElse relativeUrl(0) = "\"c Then
                Return relativeUrl
            End If


            Dim idxOfScheme As Integer = relativeUrl.IndexOf("://", StringComparison.Ordinal)
            If idxOfScheme <> -1 Then
                Dim idxOfQM As Integer = relativeUrl.IndexOf("?"c)
                If Not (idxOfQM <> -1 AndAlso idxOfQM <= idxOfScheme) Then
                    Return relativeUrl
                End If
            End If


            Dim sb As New StringBuilder()
            ' The result always starts from the application's virtual path with exactly one
            ' trailing slash, e.g. "/app" becomes "/app/" while a root application's "/" stays
            ' "/".
            sb.Append(HttpRuntime.AppDomainAppVirtualPath)
            If sb.Length = 0 OrElse sb(sb.Length - 1) <> "/"c Then
                sb.Append("/"c)
            End If

            Dim foundQuery As Boolean = False
            Dim startingSlash As Boolean
            ' A leading ~/ or ~\ is stripped and startingSlash set, so slashes right after it are
            ' dropped instead of doubling the slash already appended.
            If relativeUrl.Length > 1 AndAlso relativeUrl(0) = "~"c AndAlso (relativeUrl(1) = "/"c OrElse relativeUrl(1) = "\"c) Then
                relativeUrl = relativeUrl.Substring(2)
                startingSlash = True
            Else
                startingSlash = False
            End If

            ' Before the first ?, every run of / or \ collapses into one /; from the ? on,
            ' characters are copied verbatim. With virtual path /app, "~/img//a.png?r=a//b" yields
            ' "/app/img/a.png?r=a//b" and "img\a.png" yields "/app/img/a.png".
            For Each c As Char In relativeUrl
                If Not foundQuery Then
                    If c = "?"c Then
                        foundQuery = True
                    Else
                        If c = "/"c OrElse c = "\"c Then
                            If startingSlash Then
                                Continue For
                            End If
                            sb.Append("/"c)
                            startingSlash = True
                            Continue For
                        End If

                        If startingSlash Then
                            startingSlash = False
                        End If
                    End If
                End If

                sb.Append(c)
            Next

            Return sb.ToString()
        End Function


#Region "/*-->匯出Excel功能/*update:2008/01/22 */"

        ''' <summary>
        ''' 匯出Excel功能
        ''' </summary>
        ''' <param name="con">UI.Control.GridView/HtmlTable/DataList/Repeater</param>
        ''' <remarks></remarks>
        Public Sub ExportExcel(ByRef con As UI.Control)
            Dim Response As HttpResponse = System.Web.HttpContext.Current.Response '利用繪圖物件將表格的內容繪入
            Dim sw As New System.IO.StringWriter() ' 載入繪圖物件
            Dim tw As New UI.HtmlTextWriter(sw)
            ' The control is rendered into a string first so the response can be cleared and given
            ' its headers before the markup is written.
            con.RenderControl(tw)

            Response.Clear()
            ' Charset is emptied so the content-type header carries none; the meta tag written
            ' below declares UTF-8 inside the document instead.
            Response.Charset = ""
            Response.ContentType = "application/vnd.ms-excel"
            Response.HeaderEncoding = System.Text.Encoding.UTF8
            ' The download name is Export followed by the current date as yyyyMMdd, plus .xls.
            Response.AddHeader("Content-Disposition", "attachment;filename=Export" & Now.ToString("yyyyMMdd") & ".xls")
            Response.Write("<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8""></head><body>")
            ' The rule applies only to cells whose class attribute is text; other cells are still
            ' typed by the spreadsheet application.
            Response.Write("<style> .text { mso-number-format:\@; } </style> ")  '強制以文字方式處理表格內容
            Response.Write(sw.ToString)
            Response.Write("</body></html>")
            ' Response.End stops the request after the download is written and raises
            ' ThreadAbortException, so code after this call in the page does not run.
            Response.End()
        End Sub
        ''' <summary>
        ''' 匯出Excel功能
        ''' </summary>
        ''' <param name="con">UI.Control.GridView/HtmlTable/DataList/Repeater</param>
        ''' <param name="name">檔名</param>
        ''' <remarks></remarks>
        Public Sub ExportExcel(ByRef con As UI.Control, ByVal name As String)
            Dim Response As HttpResponse = System.Web.HttpContext.Current.Response '利用繪圖物件將表格的內容繪入
            Dim sw As New System.IO.StringWriter() ' 載入繪圖物件
            Dim tw As New UI.HtmlTextWriter(sw)
            con.RenderControl(tw)

            Response.Clear()
            Response.Charset = ""
            Response.ContentType = "application/vnd.ms-excel"
            Response.HeaderEncoding = System.Text.Encoding.UTF8
            ' name goes into the header as given and .xls is appended, so callers pass it without
            ' an extension.
            Response.AddHeader("Content-Disposition", "attachment;filename=" & name & ".xls")
            Response.Write("<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8""></head><body>")
            Response.Write("<style> .text { mso-number-format:\@; } </style> ")  '強制以文字方式處理表格內容
            Response.Write(sw.ToString)
            Response.Write("</body></html>")
            Response.End()
        End Sub
#End Region

    End Class
#End Region


#Region " /*-->GridView 控制項 /*update:2008/01/22 */ "
    ''' <summary>
    ''' GridView 控制項
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class GridViewFormat

#Region "Global Variable "

        ''' <summary>
        ''' Empty means no stylesheet: DefaultStyle then returns "" instead of resolving a path.
        ''' </summary>
        Private _defaultstyle As String = String.Empty
        ''' <summary>
        ''' CSS樣式庫預設路徑~/Style/CssClass.css
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultStyle() As String
            Get
                If String.IsNullOrEmpty(_defaultstyle) Then
                    Return ""
                Else
                    ' A stored path such as ~/Style/CssClass.css is resolved to an app-rooted URL
                    ' on every read.
                    Return General.Instance.ResolveUrl(_defaultstyle)
                End If
            End Get
            Set(ByVal value As String)
                _defaultstyle = value
            End Set
        End Property

        ''' <summary>
        ''' Read each time a header row binds and resolved through ResolveUrl; left empty, header
        ''' cells get an empty background attribute.
        ''' </summary>
        Private _headerimgpath As String = String.Empty
        ''' <summary>
        ''' 設定Header背景圖路徑
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HeaderImgPath() As String
            Get
                Return _headerimgpath
            End Get
            Set(ByVal value As String)
                _headerimgpath = value
            End Set
        End Property

#End Region

#Region "Singleton Instance"
        ''' <summary>
        ''' Created eagerly, so Instance returns this one object and its settings are shared across
        ''' all requests.
        ''' </summary>
        Private Shared _instance As GridViewFormat = New GridViewFormat()

        Public Shared ReadOnly Property Instance() As GridViewFormat
            Get
                If _instance Is Nothing Then
                    _instance = New GridViewFormat()
                End If
                Return _instance
            End Get

        End Property
#End Region

#Region "/*-->預設Style  /*update: 2008/01/22 */"

        ''' <summary>
        ''' 設定 Web Tools控制項預設樣式 GridView 控制項 /*update: 2008/01/22 */
        ''' </summary>
        ''' <param name="gv">UI.WebControls.GridView</param>
        ''' <remarks></remarks>
        Public Sub SetFormat(ByRef gv As UI.WebControls.GridView)
            ' Each call attaches another RowDataBound handler, so calling it twice on one grid
            ' runs the row formatting twice per row.
            With gv
                '資料繫結時加入事件
                AddHandler gv.RowDataBound, AddressOf obj_GridView_RowDataBound

                ' Auto-generation is off, so columns must be declared on the grid itself.
                .AutoGenerateColumns = False
                .GridLines = UI.WebControls.GridLines.Both
                .ShowHeader = True
                .ShowFooter = False

                'Css預設樣式
                .CssClass = "GridView_GEN"
                ' These class names take effect only if the page's stylesheet defines them.
                .RowStyle.CssClass = "GridView_GEN_RowStyle"
                .AlternatingRowStyle.CssClass = "GridView_GEN_AlternatingRowStyle"


            End With
        End Sub
#End Region

        ''' <summary>
        ''' 自動變色功能/*update: 2008/01/27 */
        ''' </summary>
        ''' <remarks></remarks>
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822")> _
        Protected Sub ChangeColorMode(ByRef gv As UI.WebControls.GridView, ByRef e As System.Web.UI.WebControls.GridViewRowEventArgs)
            ' Only data rows get hover scripts; header, footer and pager rows are skipped.
            If e.Row.RowType = DataControlRowType.DataRow Then
                '滑鼠移近GRID時行的背景色彩
                e.Row.Attributes.Add("onmouseover", String.Format("this.style.backgroundColor='{0}';", "#dddddd"))

                ' RowState is compared for equality, so a row that is alternate and also in edit
                ' or selected state matches neither branch and gets no onmouseout.
                If e.Row.RowState = DataControlRowState.Alternate Then '偶數行
                    ' A colour with R, G and B all zero, which includes an unset style colour,
                    ' restores white instead. Otherwise each channel becomes two hex digits, e.g.
                    ' RGB(240, 8, 255) gives F0, 08, FF and "#F008FF".
                    If gv.AlternatingRowStyle.BackColor.R <> 0 Or gv.AlternatingRowStyle.BackColor.G <> 0 Or gv.AlternatingRowStyle.BackColor.B <> 0 _
                             Then
                        '滑鼠離開GRID時行的背景色彩
                        Dim BackColor1 As String = "#" & Hex(gv.AlternatingRowStyle.BackColor.R).PadLeft(2, "0"c) & Hex(gv.AlternatingRowStyle.BackColor.G).PadLeft(2, "0"c) & Hex(gv.AlternatingRowStyle.BackColor.B).PadLeft(2, "0"c)
                        e.Row.Attributes.Add("onmouseout", "this.style.backgroundColor='" & BackColor1 & "';")
                    Else : e.Row.Attributes.Add("onmouseout", "this.style.backgroundColor='" & "#ffffff" & "';")
                    End If
                End If
                If e.Row.RowState = DataControlRowState.Normal Then '單數行
                    If gv.RowStyle.BackColor.R <> 0 Or gv.RowStyle.BackColor.G <> 0 Or gv.RowStyle.BackColor.B <> 0 _
                              Then
                        Dim BackColor2 As String = "#" & Hex(gv.RowStyle.BackColor.R).PadLeft(2, "0"c) & Hex(gv.RowStyle.BackColor.G).PadLeft(2, "0"c) & Hex(gv.RowStyle.BackColor.B).PadLeft(2, "0"c)
                        e.Row.Attributes.Add("onmouseout", "this.style.backgroundColor='" & BackColor2 & "';")
                    Else : e.Row.Attributes.Add("onmouseout", "this.style.backgroundColor='" & "#ffffff" & "';")
                    End If
                End If

            End If
        End Sub

        ''' <summary>
        ''' GridView 控制項資料繫結事件
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub obj_GridView_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs)
            ' The grid is taken from sender, so one shared handler serves every grid passed to
            ' SetFormat.
            Me.ChangeColorMode(CType(sender, UI.WebControls.GridView), e)

            'Header背景圖
            If e.Row.RowType = DataControlRowType.Header Then
                For i As Integer = 0 To e.Row.Cells.Count - 1
                    ' HeaderImgPath is read at bind time, so changing it on the shared instance
                    ' affects every grid bound afterwards.
                    e.Row.Cells(i).Attributes("background") = General.Instance.ResolveUrl(HeaderImgPath)
                Next

            End If

            '內容樣式設定:文字自動換行
            If e.Row.RowType = DataControlRowType.DataRow Then
                For i As Integer = 0 To e.Row.Cells.Count - 1
                    ' Set on every data cell so long values without spaces still wrap inside the
                    ' column.
                    e.Row.Cells(i).Attributes("style") = "word-break:break-all"
                Next

            End If
        End Sub

#Region "/*-->全勾選模式 update:2008/02/20 */"

        ''' <summary>
        ''' 取得GridView多選方塊被選取欄位的ID/*update:2008/02/20 */ 
        ''' [2008/03/01]:清除回傳GridView Index為欄位值
        ''' 使用範例:GridViewFormat.Instance.getGridViewCheckedID()
        ''' </summary>
        ''' <param name="gv">GridView</param>
        ''' <returns>欄位值</returns>
        ''' <remarks></remarks>
        Public Function getGridViewCheckedID(ByVal gv As UI.WebControls.GridView) As List(Of String)
            Dim list As New List(Of String)

            ' Rows and DataKeys share the same index, so the grid needs DataKeyNames set; every
            ' row must contain a CheckBox with ID chkSel, since a missing one leaves chk as
            ' Nothing and reading Checked then throws.
            For i As Integer = 0 To gv.Rows.Count - 1
                Dim chk As UI.WebControls.CheckBox = DirectCast(gv.Rows(i).FindControl("chkSel"), UI.WebControls.CheckBox)
                If chk.Checked Then
                    list.Add(gv.DataKeys(i).Value.ToString())
                End If
            Next

            Return list

        End Function
        ''' <summary>
        ''' 取得GridView多選方塊沒有被選取欄位的ID/*update:2008/02/20 */  
        ''' [2008/03/01]:清除回傳GridView Index為欄位值
        ''' 使用範例:GridViewFormat.Instance.getGridViewNoCheckedID()
        ''' </summary>
        ''' <param name="gv">GridView</param>
        ''' <returns>欄位值</returns>
        ''' <remarks></remarks>
        Public Function getGridViewNoCheckedID(ByVal gv As UI.WebControls.GridView) As List(Of String)
            Dim list As New List(Of String)

            ' Complement of getGridViewCheckedID over the same rows: together the two return each
            ' row's key exactly once.
            For i As Integer = 0 To gv.Rows.Count - 1
                Dim chk As UI.WebControls.CheckBox = DirectCast(gv.Rows(i).FindControl("chkSel"), UI.WebControls.CheckBox)
                If Not chk.Checked Then
                    list.Add(gv.DataKeys(i).Value.ToString())
                End If
            Next

            Return list

        End Function

        ''' <summary>
        ''' 取得GridView多選方塊被選取欄位的RowIndex/*update:2008/02/20 */
        ''' [2008/03/01]:取得GridView多選方塊被選取欄位的RowIndex
        ''' 使用範例:GridViewFormat.Instance.getGridViewCheckedRowIndex()
        ''' </summary>
        ''' <param name="gv">GridView</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function getGridViewCheckedRowIndex(ByVal gv As UI.WebControls.GridView) As List(Of String)
            Dim list As New List(Of String)

            For i As Integer = 0 To gv.Rows.Count - 1
                Dim chk As UI.WebControls.CheckBox = DirectCast(gv.Rows(i).FindControl("chkSel"), UI.WebControls.CheckBox)
                If chk.Checked Then
                    ' The integer index is stored in its string form, e.g. checks on the first and
                    ' third rows give "0" and "2"; these are positions in gv.Rows, not data keys.
                    list.Add(i)
                End If
            Next

            Return list

        End Function

        ''' <summary>
        ''' 取得GridView多選方塊被選取欄位的ID/*update: 2008/02/20 */
        ''' [2008/03/01]:清除回傳GridView Index為欄位值
        ''' [2008/03/01]:ChkBox.ID新增參數
        ''' </summary>
        ''' <param name="gv">GridView</param>
        ''' <param name="ChkBoxID">ChkBox.ID</param>
        ''' <returns>欄位值</returns>
        ''' <remarks></remarks>
        Public Function getGridViewCheckedID(ByVal gv As UI.WebControls.GridView, ByVal ChkBoxID As String) As List(Of String)
            Dim list As New List(Of String)

            For i As Integer = 0 To gv.Rows.Count - 1
                ' Same as the chkSel version, but the checkbox ID is supplied for grids whose
                ' selection column uses another ID.
                Dim chk As UI.WebControls.CheckBox = DirectCast(gv.Rows(i).FindControl(ChkBoxID), UI.WebControls.CheckBox)
                If chk.Checked Then
                    list.Add(gv.DataKeys(i).Value.ToString())
                End If
            Next

            Return list

        End Function


        ''' <summary>
        ''' 取得GridView多選方塊沒有被選取欄位的ID/*update: 2008/02/20 */ 
        ''' [2008/03/01]:清除回傳GridView Index為欄位值
        ''' [2008/03/01]:ChkBox.ID新增參數
        ''' </summary>
        ''' <param name="gv">GridView</param>
        ''' <param name="ChkBoxID">ChkBox.ID</param>
        ''' <returns>欄位值</returns>
        ''' <remarks></remarks>
        Public Function getGridViewNoCheckedID(ByVal gv As UI.WebControls.GridView, ByVal ChkBoxID As String) As List(Of String)
            Dim list As New List(Of String)

            For i As Integer = 0 To gv.Rows.Count - 1
                Dim chk As UI.WebControls.CheckBox = DirectCast(gv.Rows(i).FindControl(ChkBoxID), UI.WebControls.CheckBox)
                If Not chk.Checked Then
                    list.Add(gv.DataKeys(i).Value.ToString())
                End If
            Next

            Return list

        End Function


#End Region

#Region "/*-->GridView排序生成箭頭icon /*update:2008/02/20 */"

        ''' <summary>
        ''' 取得排序欄位index/*update: 2008/02/20 */
        ''' </summary>
        ''' <param name="sender">UI.WebControls.GridView</param>
        ''' <param name="SortExpression">GridView.SortExpression</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823")> _
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811")> _
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822")> _
        Private Function getSortColumnsIndex(ByVal sender As UI.WebControls.GridView, ByVal SortExpression As String) As Integer

            ' The loop does not stop on a match, so if several columns share the sort expression
            ' the last one wins; matching ignores case and surrounding spaces, and -1 means no
            ' column matched.
            Dim bl As Boolean = False
            Dim Index As Integer = 0
            For i As Integer = 0 To sender.Columns.Count - 1
                If SortExpression.ToLower.Trim.Equals(sender.Columns(i).SortExpression.ToLower.Trim) Then
                    bl = True
                    Index = i
                End If
            Next

            If bl = True Then
                Return Index
            Else
                Return -1
            End If

        End Function


        ''' <summary>
        ''' 取得排序欄位HeaderText/*update:2008/02/20 */ 
        ''' </summary>
        ''' <param name="sender">GridView</param>
        ''' <param name="SortExpression"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823")> _
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811")> _
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822")> _
        Private Function getSortColumnsText(ByVal sender As UI.WebControls.GridView, ByVal SortExpression As String) As String
            Dim strText As String = String.Empty
            For i As Integer = 0 To sender.Columns.Count - 1
                If SortExpression.ToLower.Trim.Equals(sender.Columns(i).SortExpression.ToLower.Trim) Then
                    ' Either arrow anywhere in the header cuts off the last character, which
                    ' relies on setSortArrow having put the arrow at the end, e.g. "Name▲" becomes
                    ' "Name".
                    If sender.Columns(i).HeaderText.IndexOf("▼") <> -1 Or sender.Columns(i).HeaderText.IndexOf("▲") <> -1 Then
                        strText = sender.Columns(i).HeaderText.Substring(0, sender.Columns(i).HeaderText.Length - 1)
                    Else
                        strText = sender.Columns(i).HeaderText
                    End If
                End If
            Next

            Return strText
        End Function


        ''' <summary>
        ''' 移除其欄位中之箭頭/*update:2008/02/20 */ 
        ''' </summary>
        ''' <param name="sender">UI.WebControl.GridView</param>
        ''' <param name="CancelIndex">取消欄位index</param>
        ''' <remarks></remarks>
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823")> _
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811")> _
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822")> _
        Private Sub setOtherColumnsInit(ByVal sender As UI.WebControls.GridView, ByVal CancelIndex As Integer)
            ' Removes both arrows from every column except CancelIndex; with CancelIndex -1 no
            ' column is spared.
            For i As Integer = 0 To sender.Columns.Count - 1
                If Not (CancelIndex = i) Then
                    sender.Columns(i).HeaderText = sender.Columns(i).HeaderText.Replace("▲", "")
                    sender.Columns(i).HeaderText = sender.Columns(i).HeaderText.Replace("▼", "")
                End If
            Next
        End Sub

        ''' <summary>
        ''' 設置排序
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="SortExpression"></param>
        ''' <remarks></remarks>
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811")> _
        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822")> _
        Public Sub setSortArrow(ByVal sender As UI.WebControls.GridView, ByVal SortExpression As String, ByVal SortStr As String)
            Dim column As Integer = getSortColumnsIndex(sender, SortExpression)
            If Not column = -1 Then
                ' A SortStr of asc, ignoring case and spaces, gets ▲ and any other value gets ▼.
                ' Example: a column headed "Name▼" with SortStr "ASC" is rebuilt as "Name▲", and
                ' the next step clears the arrows of every other column.
                If SortStr.Trim.ToLower.Equals("asc") Then '正向排序
                    sender.Columns(column).HeaderText = getSortColumnsText(sender, SortExpression) & "▲"
                Else '反向排序
                    sender.Columns(column).HeaderText = getSortColumnsText(sender, SortExpression) & "▼"
                End If
            End If
            ' Runs even when no column matched, passing -1 so every header loses its arrow.
            Call setOtherColumnsInit(sender, column)
        End Sub


#End Region

    End Class

#End Region

End Namespace
