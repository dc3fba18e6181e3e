' Serves as the base class for the utility classes and gives each of them an HTML-formatted
' listing of any object's public properties, read through reflection.
Imports System.Reflection

<Serializable()> Public Class BizObject

    Public Function getObjectInfo(ByRef o As Object) As String
        Dim str As String = String.Empty

        Dim Props() As PropertyInfo
        Props = o.GetType().GetProperties

        For i = 0 To Props.Length - 1
            Try
                Dim value As Object = Nothing
                If Props(i).GetValue(o, Nothing) Is Nothing = False Then value = Props(i).GetValue(o, Nothing)
                ' Each property adds one line such as 0 Count 3<br>; a property whose getter
                ' returns Nothing shows a red marker instead of a value.
                str += i.ToString + " " + Props(i).Name + " " & If(value Is Nothing, "<font color='red'>string.empty</font>", value.ToString) & "<br>"
            Catch ex As Exception
                ' A getter that throws, including an indexed property read without arguments, is
                ' listed with a red error marker rather than stopping the listing.
                str += i.ToString + " " + Props(i).Name + " <font color='red'>error</font><br>"
            End Try
        Next

        Return str
    End Function

End Class
