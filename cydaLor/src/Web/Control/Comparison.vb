' Selection helpers for list controls, reached through one shared instance created on first
' access. Items are matched by exact, case-sensitive Value. The setListEquals overloads clear
' every item's Selected flag before selecting matches, while the query methods count or test
' selections without changing them. The two ListControlMove overloads either remove selected items
' from a list or copy them to the top of another list, then reset which items are selected.
Imports Microsoft.VisualBasic
Imports System.Web.UI.WebControls
Namespace Web.Control
Public Class Comparison
    Inherits BizObject
    ''' <summary>
    ''' Created lazily by Instance and then shared by every caller.
    ''' </summary>
    Shared _instance As Comparison = Nothing
    Public Shared ReadOnly Property Instance() As Comparison
        Get
            If _instance Is Nothing Then
                _instance = New Comparison
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' 清空所有的選項,選中與所傳入的字串一致的項
    ''' </summary>
    ''' <param name="d">網頁控制 System.Web.UI.WebControls.ListControl</param>
    ''' <param name="s">字串 String</param>
    ''' <remarks></remarks>
    Public Sub setListEquals(ByRef d As System.Web.UI.WebControls.ListControl, ByVal s As String)
        ' Only the first item whose Value equals s is selected, so duplicates further down stay
        ' unselected. If nothing matches, the list ends with nothing selected.
        For i As Integer = 0 To d.Items.Count - 1
            d.Items(i).Selected = False
        Next
        For i As Integer = 0 To d.Items.Count - 1
            If d.Items(i).Value.Equals(s) Then
                d.Items(i).Selected = True
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Unlike setListEquals, existing selections are kept, so repeated calls add to a multi-select
    ''' list.
    ''' </summary>
    Public Sub setListEqualsNotCheckAnother(ByRef d As System.Web.UI.WebControls.ListControl, ByVal s As String)
        For i As Integer = 0 To d.Items.Count - 1
            If d.Items(i).Value.Equals(s) Then
                d.Items(i).Selected = True
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Every item whose Value equals any entry of s is selected, duplicates included. For example,
    ''' items A, B, A with s = {A} selects items 0 and 2.
    ''' </summary>
    Public Sub setListEquals(ByRef d As System.Web.UI.WebControls.ListControl, ByVal s() As String)
        For i As Integer = 0 To d.Items.Count - 1
            d.Items(i).Selected = False
        Next
        For i As Integer = 0 To d.Items.Count - 1
            For k As Integer = 0 To s.Length - 1
                If d.Items(i).Value.Equals(s(k)) Then
                    d.Items(i).Selected = True
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Same matching as the array overload, over a List.
    ''' </summary>
    Public Sub setListEquals(ByRef d As System.Web.UI.WebControls.ListControl, ByVal s As List(Of String))
        For i As Integer = 0 To d.Items.Count - 1
            d.Items(i).Selected = False
        Next
        For i As Integer = 0 To d.Items.Count - 1
            For k As Integer = 0 To s.Count - 1
                If d.Items(i).Value.Equals(s(k)) Then
                    d.Items(i).Selected = True
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' 判斷指定value是否在 list中
    ''' </summary>
    ''' <param name="d"></param>
    ''' <param name="s"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsInDropDownList(ByRef d As System.Web.UI.WebControls.ListControl, ByVal s As String) As Boolean
        ' Clears every item's selection before searching, so the control is changed even when this
        ' returns False.
        For i As Integer = 0 To d.Items.Count - 1
            d.Items(i).Selected = False
        Next
        For i As Integer = 0 To d.Items.Count - 1
            If d.Items(i).Value.Equals(s) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' 初始化列表控制
    ''' </summary>
    ''' <param name="d"></param>
    ''' <remarks></remarks>
    Public Sub setListControlInit(ByRef d As System.Web.UI.WebControls.ListControl)
        For i As Integer = 0 To d.Items.Count - 1
            d.Items(i).Selected = False
        Next
        ' Requires at least one item, because Items(0) throws on an empty list.
        d.Items(0).Selected = True
    End Sub
    Public Sub setListControlInitEmpty(ByRef d As System.Web.UI.WebControls.ListControl)
        For i As Integer = 0 To d.Items.Count - 1
            d.Items(i).Selected = False
        Next
    End Sub
    ''' <summary>
    ''' 得到列表中選中的數目
    ''' </summary>
    ''' <param name="d"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getListControlSelectCount(ByRef d As System.Web.UI.WebControls.ListControl) As Object
        ' The count is returned boxed as Object.
        Dim k As Integer = 0
        For i As Integer = 0 To d.Items.Count - 1
            If d.Items(i).Selected Then
                k += 1
            End If
        Next
        Return k
    End Function
    ''' <summary>
    ''' 判斷指定value的項是否被選中
    ''' </summary>
    ''' <param name="d"></param>
    ''' <param name="s"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getIsThisSelected(ByRef d As System.Web.UI.WebControls.ListControl, ByVal s As String) As Boolean
        ' True only when an item with that Value is itself selected; other selected items do not
        ' count.
        For i As Integer = 0 To d.Items.Count - 1
            If d.Items(i).Value.Equals(s) And d.Items(i).Selected Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' 判斷是否還有被選中的項
    ''' </summary>
    ''' <param name="n"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsAnySel(ByRef n As System.Web.UI.WebControls.ListControl) As Boolean
        For i As Integer = 0 To n.Items.Count - 1
            If n.Items(i).Selected Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' 判斷 value是否已在list中
    ''' </summary>
    ''' <param name="n"></param>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsInThere(ByRef n As System.Web.UI.WebControls.ListControl, ByVal value As String) As Boolean
        For i As Integer = 0 To n.Items.Count - 1
            If n.Items(i).Value.Equals(value) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 移除列表中所有選中的項
    ''' </summary>
    ''' <param name="sourcelist">DropDownList Control</param>
    ''' <remarks></remarks>
    Public Sub ListControlMove(ByRef sourcelist As System.Web.UI.WebControls.ListControl)
        ' RemoveAt shifts later items down, so after each removal the scan restarts from the top
        ' until IsAnySel finds nothing. For example, with items 1 and 2 selected among five, two
        ' passes remove them. Item 0 of what remains is then selected.
        While IsAnySel(sourcelist)
            For i As Integer = 0 To sourcelist.Items.Count - 1
                If sourcelist.Items(i).Selected Then
                    sourcelist.Items.RemoveAt(i)
                    Exit For
                End If
            Next
        End While
        If sourcelist.Items.Count <> 0 Then sourcelist.Items(0).Selected = True
    End Sub
    ''' <summary>
    '''  把來源列表中選中的項加入到目標列表的頂部
    ''' </summary>
    ''' <param name="sourcelist">DropDownList Control</param>
    ''' <param name="purposelist">DropDownList Control</param>
    ''' <remarks></remarks>
    Public Sub ListControlMove(ByRef sourcelist As System.Web.UI.WebControls.ListControl, ByRef purposelist As System.Web.UI.WebControls.ListControl)
        Dim k As Integer = 0
        For i As Integer = 0 To sourcelist.Items.Count - 1
            If sourcelist.Items(i).Selected Then
                Dim s As String = sourcelist.Items(i).Value
                ' Only the part before the first ";" becomes the target Value; for example "12;x"
                ' becomes "12".
                If Not s.IndexOf(";") = -1 Then s = s.Substring(0, s.IndexOf(";"))
                ' IsInThere also sees items inserted earlier in this loop, so source items sharing
                ' a truncated value are added once.
                If Not IsInThere(purposelist, s) Then
                    ' Each insert goes to index 0, so the k new items end up at indices 0 to k-1
                    ' in reverse source order. For example, selected "a;1", "b", "c" with "b"
                    ' already in the target puts c, a at the top and gives k = 2.
                    purposelist.Items.Insert(0, New System.Web.UI.WebControls.ListItem(sourcelist.Items(i).Text, s))
                    k += 1
                End If
            End If
        Next

        '以下屬邏輯判斷如不符合不執行
        If k = 0 Then
            ' When nothing was added, both lists keep their selections unchanged.
            Exit Sub
        End If

        For i As Integer = 0 To sourcelist.Items.Count - 1
            sourcelist.Items(i).Selected = False
        Next
        For i As Integer = 0 To purposelist.Items.Count - 1
            purposelist.Items(i).Selected = False
        Next
        ' Relies on the new items occupying the first k positions.
        For i As Integer = 0 To k - 1
            purposelist.Items(i).Selected = True
        Next
        If sourcelist.Items.Count <> 0 Then sourcelist.Items(0).Selected = True
        If purposelist.Items.Count <> 0 Then purposelist.Items(0).Selected = True
    End Sub

    ''' <summary>
    ''' Joins the selected Values with commas and trims the trailing comma, giving for example
    ''' "3,7". Returns an empty string when nothing is selected.
    ''' </summary>
    Public Function getListControlStr(ByRef sourcelist As System.Web.UI.WebControls.ListControl) As String
        Dim str As String = String.Empty
        For i As Integer = 0 To sourcelist.Items.Count - 1
            If sourcelist.Items(i).Selected Then
                str &= sourcelist.Items(i).Value & ","
            End If
        Next
        If Not String.IsNullOrEmpty(str) Then str = str.Substring(0, str.Length - 1)
        Return str
    End Function
End Class
End Namespace
