' Converts DataTables to XML text and XML to DataSets, and turns object lists into DataTables and
' back by matching public property names to column names. A lazily created shared instance exposes
' these helpers, and both XML methods rethrow failures as plain exceptions.
Imports System.Data
Imports System.Reflection
Imports System.Xml
Imports System.IO
Imports System.Text

Namespace Utility
Public Class DataList
    Inherits cydaLor.BizObject
    Private Shared _instance As cydaLor.Utility.DataList = Nothing

    Public Overloads Shared ReadOnly Property Instance() As cydaLor.Utility.DataList
        Get
            If (_instance Is Nothing) Then
                _instance = New cydaLor.Utility.DataList()
            End If
            Return _instance
        End Get
    End Property

    Public Function ConvertDataTableToXML(ByVal xmlDS As DataTable) As String

        Dim mstream As MemoryStream = Nothing
        Dim writer As XmlTextWriter = Nothing
        Try
            Dim count As Integer
            mstream = New MemoryStream()

            ' UTF-8 without a byte-order mark keeps the decoded string free of a leading BOM
            ' character.
            writer = New XmlTextWriter(mstream, New UTF8Encoding(False))
            xmlDS.WriteXml(writer)
            count = CInt(mstream.Length)
            Dim arr As Byte() = New Byte(count - 1) {}
            ' The stream is rewound before its bytes are copied out.
            mstream.Seek(0, SeekOrigin.Begin)

            mstream.Read(arr, 0, count)

            Dim utf As New UTF8Encoding()
            Return utf.GetString(arr).Trim()
        Catch objException As Exception
            ' The rethrown exception's message carries the original type, message and stack trace
            ' as text.
            Throw New Exception(objException.ToString())
        Finally
            If writer IsNot Nothing Then
                writer.Close()
            End If
        End Try
    End Function

    Public Function ConvertXMLToDataSet(ByVal xmlData As String) As DataSet
        Dim stream As StringReader = Nothing
        Dim reader As XmlTextReader = Nothing
        Try
            Dim xmlDS As New DataSet()
            stream = New StringReader(xmlData)
            ' Load the XmlTextReader from the stream
            reader = New XmlTextReader(stream)
            ' Clearing the resolver stops the reader from fetching external DTDs or entities named
            ' in the input.
            reader.XmlResolver = Nothing
            ' Without an inline schema, ReadXml infers tables and columns from the element
            ' structure.
            xmlDS.ReadXml(reader)
            Return xmlDS
        Catch ex As Exception
            Throw New Exception(ex.ToString())
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try
    End Function

    Public Function getDataTableByList(ByRef list As List(Of Object)) As DataTable
        Dim dt As New DataTable()

        If list.Count > 0 Then
            Dim objs As Type

            ' Columns come from the first item's type, so every later item must be that type or
            ' derived from it for GetValue to succeed; an empty list gives a table with no
            ' columns.
            objs = list(0).GetType()
            Dim props() As PropertyInfo = objs.GetProperties()

            For Each pro As PropertyInfo In props
                dt.Columns.Add(pro.Name, pro.PropertyType)
            Next

            For i = 0 To list.Count - 1
                Dim tmplst As New ArrayList
                Dim value As Object

                For Each pro As PropertyInfo In props
                    value = pro.GetValue(list(i), Nothing)

                    tmplst.Add(value)
                Next

                Dim values() = tmplst.ToArray
                ' Passing True accepts each new row, so it ends Unchanged rather than Added.
                dt.LoadDataRow(values, True)
            Next
        End If

        Return dt
    End Function

    Public Function getListByDataTable(Of T As New)(ByVal dt As DataTable) As List(Of T)
        Dim lst As New List(Of T)

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return lst

        Dim tbcolP As PropertyInfo() = GetType(T).GetProperties

        For Each drw As DataRow In dt.Rows
            ' The item is added before its properties are filled, so a row whose assignments all
            ' fail still yields a default-valued object.
            Dim item As T = Activator.CreateInstance(Of T)()
            lst.Add(item)

            For Each col As PropertyInfo In tbcolP
                Try
                    ' A property without a matching column, a DBNull value for a non-Object type,
                    ' or a type mismatch throws here and is skipped, leaving the default.
                    col.SetValue(item, drw(col.Name), Nothing)
                Catch
                End Try
            Next
        Next

        Return lst
    End Function

    Public Function getListByDataTable(Of T As New)(ByVal dt As DataView) As List(Of T)
        Dim lst As New List(Of T)

        If dt Is Nothing OrElse dt.Count = 0 Then Return lst

        Dim tbcolP As PropertyInfo() = GetType(T).GetProperties

        ' Rows follow the view's filter and sort order rather than the underlying table's.
        For Each drw As DataRowView In dt
            Dim item As T = Activator.CreateInstance(Of T)()
            lst.Add(item)

            For Each col As PropertyInfo In tbcolP
                Try
                    col.SetValue(item, drw(col.Name), Nothing)
                Catch
                End Try
            Next
        Next

        Return lst
    End Function


End Class
End Namespace
