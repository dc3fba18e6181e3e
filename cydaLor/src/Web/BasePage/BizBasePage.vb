' Base page for web forms that keeps scroll position across postbacks, switches thread cultures on
' request, tracks an alternating sort direction in ViewState, and sends JavaScript alerts and
' redirects as startup scripts. Both alert helpers pass the message through StrFormat so it can
' sit inside a double-quoted script string. CheckPageValue pairs a control with a request
' parameter. It reads the control's current value into a query fragment, then overwrites the
' control from the request, with drop-down lists going through Comparison.setListEquals.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Namespace Web.BasePage
Public Class BizBasePage
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Each read flips the stored value. The empty starting value is not " DESC", so reads on a
    ''' fresh page return " DESC", " ASC", " DESC" and so on. The leading space lets the result
    ''' follow a column name directly, as in "Name DESC".
    ''' </summary>
    Protected Property SortDirection() As String
        Get
            If ViewState("SortDirection") Is Nothing Then
                ViewState("SortDirection") = String.Empty
            End If

            If ViewState("SortDirection").ToString.Equals(" DESC") Then
                ViewState("SortDirection") = " ASC"
            Else
                ViewState("SortDirection") = " DESC"
            End If

            Return ViewState("SortDirection").ToString()
        End Get
        Set(ByVal value As String)
            ViewState("SortDirection") = value
        End Set
    End Property
    ''' <summary>
    ''' Overload taking a culture name. The page lifecycle only calls the parameterless
    ''' InitializeCulture, so this runs only when called explicitly. It sets both UI and formatting
    ''' cultures on the current thread, and an unknown name throws.
    ''' </summary>
    Protected Sub InitializeCulture(ByVal Lang As String)
        Dim myCurentCulture As CultureInfo = CultureInfo.CreateSpecificCulture(Lang)
        Thread.CurrentThread.CurrentUICulture = myCurentCulture
        Thread.CurrentThread.CurrentCulture = myCurentCulture
    End Sub
    Protected Overrides Sub OnPreInit(ByVal e As EventArgs)
        Me.Page.MaintainScrollPositionOnPostBack = True
        MyBase.OnPreInit(e)
    End Sub
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
    End Sub
    Private Function StrFormat(ByRef str As String) As String
        ' Backslashes are doubled first so the backslashes in the \n sequences added below are not
        ' doubled again. CRLF is replaced before lone LF and CR so one line break yields one \n;
        ' for example "a" CRLF "b" becomes "a \n b". Double quotes become two single quotes.
        str = str.Replace("\", "\\")
        str = str.Replace("""", "''")
        str = str.Replace(System.Environment.NewLine, " \n ")
        str = str.Replace(vbLf, " \n ")
        str = str.Replace(vbCr, " \n ")
        Return str
    End Function
    Protected Sub msgbox(ByVal str As String)
        ' A new GUID key on every call keeps RegisterStartupScript from dropping an alert as a
        ' duplicate, so several messages in one request all show.
        Me.Page.ClientScript.RegisterStartupScript(Me.GetType(), Guid.NewGuid.ToString(), _
            "alert(""" & StrFormat(str) & """);", True)
    End Sub
    Protected Sub msgbox(ByVal str As String, ByVal url As String)
        Me.Page.ClientScript.RegisterStartupScript(Me.GetType(), Guid.NewGuid.ToString(), _
            "alert(""" & StrFormat(str) & """);location.href=""" & Me.Page.ResolveUrl(url) & """;", True)
    End Sub


    ''' <summary>
    ''' 返回当前页面url的参数名
    ''' </summary>
    ''' <param name="urlname">参数名</param>
    ''' <param name="con">控件</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckPageValue(ByVal urlname As String, Optional ByVal con As WebControl = Nothing) As String

        ' Returns an "&name=value" fragment holding the control's value, URL-encoded, from before
        ' the request value is copied into it. Only exact TextBox, DropDownList or CheckBox types are handled;
        ' other types give an empty string.
        Dim req As HttpRequest = HttpContext.Current.Request
        Dim rtnvalue As String = String.Empty
        If Not con Is Nothing Then
            If con.[GetType]().Equals(GetType(TextBox)) Then
                Dim t1 As TextBox = DirectCast(con, TextBox)
                If Not req(urlname) Is Nothing Then
                    ' With a TextBox holding "a b" and a request value q=x, CheckPageValue("q",
                    ' box) returns "&q=a+b" and the box then shows "x".
                    rtnvalue += "&" & urlname & "=" & HttpUtility.UrlEncode(t1.Text)
                    t1.Text = req(urlname)
                Else
                    rtnvalue += "&" & urlname & "=" & HttpUtility.UrlEncode(t1.Text)
                End If
            End If
            If con.[GetType]().Equals(GetType(DropDownList)) Then
                Dim t1 As DropDownList = DirectCast(con, DropDownList)
                If Not req(urlname) Is Nothing Then
                    rtnvalue += "&" & urlname & "=" & HttpUtility.UrlEncode(t1.SelectedValue)
                    cydaLor.Web.Control.Comparison.Instance.setListEquals(t1, req(urlname))
                Else
                    rtnvalue += "&" & urlname & "=" & HttpUtility.UrlEncode(t1.SelectedValue)
                End If
            End If
            If con.[GetType]().Equals(GetType(CheckBox)) Then
                Dim t1 As CheckBox = DirectCast(con, CheckBox)
                If Not req(urlname) Is Nothing Then
                    rtnvalue += "&" & urlname & "=" & IIf(t1.Checked, "1", "0")
                    ' Only the value "1" checks the box; any other value present in the request
                    ' clears it.
                    t1.Checked = IIf(req(urlname).Equals("1"), True, False)
                Else
                    rtnvalue += "&" & urlname & "=" & IIf(t1.Checked, "1", "0")
                End If
            End If
        Else
            If Not req(urlname) Is Nothing Then
                rtnvalue += "&" & urlname & "=" & HttpUtility.UrlEncode(req(urlname))
            End If
        End If
        Return rtnvalue
    End Function
End Class
End Namespace
