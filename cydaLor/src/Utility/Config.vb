' Reads configuration values and request-derived paths, URLs and the client address through a
' lazily created shared instance. Every member except getAppValue and getConStr dereferences
' HttpContext.Current and needs an active request.
Imports System.Web
Imports System.Web.Configuration

Namespace Utility
Public Class Config
    Private Shared _instance As cydaLor.Utility.Config = Nothing

    Public Overloads Shared ReadOnly Property Instance() As cydaLor.Utility.Config
        Get
            If (_instance Is Nothing) Then
                _instance = New cydaLor.Utility.Config()
            End If
            Return _instance
        End Get
    End Property

    Public Sub New()
    End Sub

    Public ReadOnly Property RealDiskPath() As String
        Get
            Dim myContext As HttpContext = HttpContext.Current
            ' Maps the application root to its physical folder on the server.
            Return myContext.Server.MapPath("~/")
        End Get
    End Property

    Public ReadOnly Property AbsoluteWebRoot() As String
        Get
            Dim myContext As HttpContext = HttpContext.Current
            ' Keeps the request's own scheme and host, including any non-default port, and appends
            ' the application's virtual root, which ends in a slash.
            Return myContext.Request.Url.Scheme + "://" + myContext.Request.Url.Authority + VirtualPathUtility.ToAbsolute("~/")
        End Get
    End Property

    Public ReadOnly Property ReAbsoluteWebRoot() As String
        Get
            Dim myContext As HttpContext = HttpContext.Current
            Dim s As String = String.Empty
            Try
                ' Unlike AbsoluteWebRoot, the scheme here is always http, and any failure yields
                ' an empty string.
                s = "http://" + myContext.Request.Url.Authority + VirtualPathUtility.ToAbsolute("~/")
            Catch ex As Exception
            End Try
            Return s
        End Get
    End Property

    Public ReadOnly Property WebVirtualPath() As String
        Get
            Return HttpContext.Current.Request.ApplicationPath + "/"
        End Get
    End Property

    Public ReadOnly Property getAppValue(ByVal keyname As String) As String
        Get
            ' Returns Nothing when the key is absent.
            Return WebConfigurationManager.AppSettings.Item(keyname)
        End Get
    End Property

    Public ReadOnly Property getConStr(ByVal coname As String) As String
        Get
            ' The named entry must exist; a missing name gives Nothing from the collection, and
            ' reading ConnectionString then throws.
            Return WebConfigurationManager.ConnectionStrings(coname).ConnectionString
        End Get
    End Property

    Public Function getClientIP() As String
        Dim rtn As String = String.Empty
        Dim IP As String

        Try
            ' In Visual Basic a missing header compares equal to "", so both an absent
            ' X-Forwarded-For and one containing unknown fall back to REMOTE_ADDR.
            If HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR") = "" Or _
            InStr(HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR"), "unknown") > 0 Then
                IP = HttpContext.Current.Request.ServerVariables("REMOTE_ADDR")
            ElseIf InStr(HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR"), ",") > 0 Then
                ' For a header such as A, B only the text before the first comma is kept; the
                ' semicolon branch below does the same.
                IP = Mid(HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR"), 1, _
                InStr(HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR"), ",") - 1)
            ElseIf InStr(HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR"), ";") > 0 Then
                IP = Mid(HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR"), 1, _
                InStr(HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR"), ";") - 1)
            Else
                IP = HttpContext.Current.Request.ServerVariables("HTTP_X_FORWARDED_FOR")
            End If

            ' The address is cut to 30 characters and trimmed; any exception, such as there being
            ' no current request, yields the loopback address instead.
            rtn = (Mid(IP, 1, 30)).Trim()
        Catch ex As Exception
            rtn = "127.0.0.1"
        End Try

        Return rtn
    End Function

End Class
End Namespace
