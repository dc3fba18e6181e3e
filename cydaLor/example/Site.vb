' Hosts the example's site folder in ASP.NET, in an application domain of its own, and requests its page there.
Public Class Site
    Inherits MarshalByRefObject

    ' Starts ASP.NET on the folder (its bin/ holds Example.exe and cydaLor.dll) under the virtual path /site.
    Public Shared Function Start(folder As String) As Site
        Return CType(System.Web.Hosting.ApplicationHost.CreateApplicationHost(GetType(Site), "/site", Path.GetFullPath(folder)), Site)
    End Function

    ' Requests Default.aspx with the query and returns what comes back: its type and file name (for an export), then its body.
    Public Function Request(query As String) As String
        Dim output As New StringWriter()
        System.Web.HttpRuntime.ProcessRequest(New PageRequest(query, output))
        Return output.ToString()
    End Function

    Private Class PageRequest
        Inherits System.Web.Hosting.SimpleWorkerRequest
        Private ReadOnly output As TextWriter
        Public Sub New(query As String, output As TextWriter)
            MyBase.New("Default.aspx", query, output)
            Me.output = output
        End Sub
        ' The export's file name and the response's type come as headers; they go into the output before the body.
        Public Overrides Sub SendUnknownResponseHeader(name As String, value As String)
            If name = "Content-Disposition" Then output.WriteLine(name & ": " & value)
        End Sub
        Public Overrides Sub SendKnownResponseHeader(index As Integer, value As String)
            If index = HeaderContentType Then output.WriteLine("Content-Type: " & value)
        End Sub
    End Class

End Class
