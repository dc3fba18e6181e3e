' Reflection and tree-walking helpers for server controls, reached through a shared instance
' created on first access. FindControlEx and SetControlValue walk a control tree depth first,
' matching by type. They read or write properties by name through GetPropertyValue and
' SetPropertyValue, which look the property up with TypeDescriptor. FindControlExist searches by
' ID, and ControlToHTML renders a control to markup.
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Web.UI
Imports System.ComponentModel
Imports System.Data.OleDb
Namespace Web.Control
Public Class Manipulation
    Inherits BizObject
    Shared _instance As Manipulation = Nothing
    Public Shared ReadOnly Property Instance() As Manipulation
        Get
            If _instance Is Nothing Then
                _instance = New Manipulation()
            End If
            Return _instance
        End Get
    End Property
    'RenderControl (HTML Code)
    Public Function ControlToHTML(ByVal Control As System.Web.UI.Control) As String
        ' Renders the control and all its children into an in-memory writer and returns the
        ' markup.
        Dim sw As StringWriter = New StringWriter()
        Dim hw As HtmlTextWriter = New HtmlTextWriter(sw)
        Control.RenderControl(hw)
        Return sw.ToString()
    End Function

    '根據「型別」、「屬性名稱」、「屬性值」搜尋單欄物件
    Public Function FindControlEx(ByVal Parent As System.Web.UI.Control, _
                        ByVal Type As Type, _
                        ByVal PropertyName As String, _
                        ByVal PropertyValue As Object) As Object
        ' Searches depth first in child order and returns the first control of the given type
        ' whose property equals PropertyValue. A control of that type whose property does not
        ' match is skipped without searching its children; only controls of other types are
        ' descended into.
        For Each ctrl As System.Web.UI.Control In Parent.Controls
            If Type.IsInstanceOfType(ctrl) Then
                Dim PropObj As Object = GetPropertyValue(ctrl, PropertyName)
                ' Equals is called on the control's value, so the comparison follows that value's
                ' type; a String, for example, compares case-sensitively.
                If PropObj IsNot Nothing AndAlso PropObj.Equals(PropertyValue) Then
                    Return ctrl
                End If
            Else
                If ctrl.Controls.Count > 0 Then
                    Dim EndObj As Object = FindControlEx(ctrl, Type, PropertyName, PropertyValue)
                    If Not EndObj Is Nothing Then
                        Return EndObj
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function

    Public Function FindControlEx(ByVal Parent As System.Web.UI.Control, _
                                  ByVal Type As Type) As Object
        ' Returns the first control of the type in depth-first order, or Nothing when there is
        ' none.
        For Each ctrl As System.Web.UI.Control In Parent.Controls
            If Type.IsInstanceOfType(ctrl) Then
                Return ctrl
            Else
                If ctrl.Controls.Count > 0 Then
                    Dim EndObj As Object = FindControlEx(ctrl, Type)
                    If Not EndObj Is Nothing Then
                        Return EndObj
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function


    Public Function GetPropertyValue(ByVal Component As Object, _
                                     ByVal PropertyName As String) As Object
        ' The named property must be exposed by TypeDescriptor for the component; otherwise Prop
        ' is Nothing and the next call throws.
        Dim Prop As PropertyDescriptor = _
            TypeDescriptor.GetProperties(Component)(PropertyName)
        Return Prop.GetValue(Component)
    End Function

    Public Sub SetPropertyValue(ByRef Component As Object, _
                                     ByVal PropertyName As String, ByRef sValue As Object)
        Dim Prop As PropertyDescriptor = _
            TypeDescriptor.GetProperties(Component)(PropertyName)
        Prop.SetValue(Component, sValue)
    End Sub
    ''' <summary>
    ''' 递归查询指定ID控件是否存在
    ''' </summary>
    ''' <param name="cParent"></param>
    ''' <param name="childconid"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FindControlExist(ByVal cParent As System.Web.UI.Control, ByVal childconid As String) As System.Web.UI.Control
        Dim coReturn As System.Web.UI.Control = Nothing
        ' FindControl does not look inside nested naming containers, so each child subtree is also
        ' searched in turn, and the first hit in child order wins.
        coReturn = cParent.FindControl(childconid)
        If coReturn Is Nothing Then
            For i As Integer = 0 To cParent.Controls.Count - 1
                coReturn = FindControlExist(cParent.Controls(i), childconid)
                If Not coReturn Is Nothing Then
                    Exit For
                End If
            Next
        End If
        Return coReturn
    End Function
    Public Sub SetControlValue(ByRef oPage As System.Web.UI.Control, ByVal stype As Type, ByRef dvalue As Dictionary(Of String, Object))
        For i As Integer = 0 To oPage.Controls.Count - 1
            ' Every dictionary entry is written by property name to each matching control.
            ' Children of matching controls are not visited, and childless non-matching controls
            ' are skipped.
            If stype.IsInstanceOfType(oPage.Controls(i)) Then
                For Each oItemKey As KeyValuePair(Of String, Object) In dvalue
                    SetPropertyValue(oPage.Controls(i), oItemKey.Key, oItemKey.Value)
                Next
            Else
                If oPage.Controls(i).Controls.Count = 0 Then

                Else
                    SetControlValue(oPage.Controls(i), stype, dvalue)
                End If
            End If
        Next
    End Sub

End Class
End Namespace
