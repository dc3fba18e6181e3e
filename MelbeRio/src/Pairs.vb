''' <summary>
''' key-value map dictionary
''' 基于配置文件的key-value 对结构
''' </summary>
Public Class Pairs

    ''' <summary>
    ''' Parallel arrays where StrKey(i) pairs with StrValue(i); only the first PairsCount slots are
    ''' live, and both stay Nothing until the first Add.
    ''' </summary>
    Dim StrKey As String()
    Dim StrValue As String()
    Dim PairsCount As Integer

    Public Sub New()
        PairsCount = 0
    End Sub

    Public Sub New(ByVal FilePath As String)
        PairsCount = 0
        LoadFromFile(FilePath)
    End Sub

    Public Sub New(ByVal FilePath As String, ByVal FuncName As String)
        PairsCount = 0
        LoadFromFile(FilePath, FuncName)
    End Sub

    ''' <summary>
    ''' Default indexer, so p(i) gives the key at position i; out-of-range reads return Nothing and
    ''' out-of-range writes are dropped, and setting a key here does not check for duplicates.
    ''' </summary>
    Default Public Property Keys(ByVal idx As Integer) As String
        Get
            If IsIndexIllegal(idx) Then
                Return Nothing
            End If
            Return StrKey(idx)
        End Get
        Set(ByVal value As String)
            If Not IsIndexIllegal(idx) Then
                StrKey(idx) = value
            End If
        End Set
    End Property

    Public Property Values(ByVal idx As Integer) As String
        Get
            If IsIndexIllegal(idx) Then
                Return Nothing
            End If
            Return StrValue(idx)
        End Get
        Set(ByVal value As String)
            If Not IsIndexIllegal(idx) Then
                StrValue(idx) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A missing key reads as Nothing, and writing to a missing key is dropped rather than adding a
    ''' pair.
    ''' </summary>
    Public Property Values(ByVal key As String) As String
        Get
            Dim idx As Integer = Me.GetKeysIndex(key)
            If IsIndexIllegal(idx) Then
                Return Nothing
            End If
            Return StrValue(idx)
        End Get
        Set(ByVal value As String)
            Dim idx As Integer = Me.GetKeysIndex(key)
            If Not IsIndexIllegal(idx) Then
                StrValue(idx) = value
            End If
        End Set
    End Property

    Public Function Count() As Integer
        Return PairsCount
    End Function


    Public Sub Clear()
        ' Only the live slots are cleared and the arrays keep their length; the next Add resizes
        ' them to one slot.
        If StrKey IsNot Nothing Then Array.Clear(StrKey, 0, PairsCount)
        If StrValue IsNot Nothing Then Array.Clear(StrValue, 0, PairsCount)
        PairsCount = 0
    End Sub

    Public Function UBound() As Integer
        Return (PairsCount - 1)
    End Function

    Public Function LBound() As Integer
        Return 0
    End Function


    ''' <summary>
    ''' An existing key keeps its position and gets the new value; otherwise both arrays grow by one
    ''' through ReDim Preserve. A Nothing key is never found, so it is always appended.
    ''' </summary>
    Public Sub Add(ByVal keys As String, ByVal values As String)
        Dim idx As Object = Me.GetKeysIndex(keys)
        If (idx < 0) Then
            Dim cnt As Integer = PairsCount
            ReDim Preserve StrKey(0 To cnt)
            ReDim Preserve StrValue(0 To cnt)
            StrKey(cnt) = keys
            StrValue(cnt) = values
            PairsCount += 1
            Return
        End If
        StrKey(idx) = keys
        StrValue(idx) = values
    End Sub

    ''' <summary>
    ''' Goes through Add in order, so keys both maps share take the other map's values here, unlike
    ''' Merge, which keeps existing values.
    ''' </summary>
    Public Sub Add(ByRef tmp As Pairs)
        For i As Integer = tmp.LBound To tmp.UBound
            Add(tmp.StrKey(i), tmp.StrValue(i))
        Next
    End Sub

    Public Sub Remove(ByVal keys As String)
        Dim idx = GetKeysIndex(keys)
        Remove(idx)
    End Sub

    ''' <summary>
    ''' Later pairs shift down one slot to keep order, then the freed last slot is cleared; the -1
    ''' that Remove(key) passes for a missing key is ignored.
    ''' </summary>
    Public Sub Remove(ByVal idx As Integer)
        If Not IsIndexIllegal(idx) Then
            For i As Integer = idx To PairsCount - 2
                StrKey(i) = StrKey(i + 1)
                StrValue(i) = StrValue(i + 1)
            Next
            PairsCount -= 1
            StrKey(PairsCount) = Nothing
            StrValue(PairsCount) = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Replaces this map with up to ElementCount pairs from src, stopping at src's end: StartIndex
    ''' 3 and count 5 on a 5-pair src copies indices 3 and 4.
    ''' </summary>
    Public Sub CopyFrom(ByRef src As Pairs, ByVal StartIndex As Integer, Optional ByVal ElementCount As Integer = 1)
        Clear()
        For idx As Integer = StartIndex To StartIndex + ElementCount - 1
            If src.IsIndexIllegal(idx) Then
                Exit For
            End If
            Add(src.Keys(idx), src.Values(idx))
        Next
    End Sub

    Public Sub Swap(ByVal IndexA As Integer, ByVal IndexB As Integer)
        If IsIndexIllegal(IndexA) Then
            Return
        End If
        If IsIndexIllegal(IndexB) Then
            Return
        End If
        If IndexA = IndexB Then Return

        Dim tmp1 As String
        Dim tmp2 As String
        tmp1 = StrKey(IndexA)
        tmp2 = StrValue(IndexA)

        StrKey(IndexA) = StrKey(IndexB)
        StrValue(IndexA) = StrValue(IndexB)

        StrKey(IndexB) = tmp1
        StrValue(IndexB) = tmp2
    End Sub

    Public Sub SortByKeys()

    End Sub

    Public Sub SortByValues()

    End Sub

    Public Sub Merge(ByRef tmp As Pairs)
        If tmp.Count < 1 Then Return

        For idx As Integer = 0 To tmp.UBound
            If GetKeysIndex(tmp.Keys(idx)) >= 0 Then Continue For
            Add(tmp.Keys(idx), tmp.Values(idx))
        Next
    End Sub

    ''' <summary>
    ''' Order matters: the same pairs in a different order compare unequal.
    ''' </summary>
    Public Function Compare(ByRef tmp As Pairs) As Boolean
        Dim flag As Boolean = True
        If tmp.Count <> Count() Then
            flag = False
        ElseIf Count() = 0 Then
            flag = True
        Else
            For i As Integer = 0 To UBound()
                If flag = False Then Exit For
                If Me.Keys(i) <> tmp.Keys(i) Then flag = False
                If Me.Values(i) <> tmp.Values(i) Then flag = False
            Next
        End If

        Return flag
    End Function

    Public Sub LoadFromFile(ByVal FilePath As String, Optional ByVal FuncName As String = Nothing)

        ' A missing file leaves the map unchanged without an error.
        If My.Computer.FileSystem.FileExists(FilePath) Then
            ' Each line is split at ':' and read with the system default encoding. With FuncName,
            ' only lines whose first field matches it ignoring case are used, taking fields 1 and
            ' 2, so "Main:Port:COM1" with FuncName "main" adds Port with value COM1.
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(FilePath, System.Text.Encoding.Default)
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(":")
                Dim currentRow As String()
                'Loop through all fields in the file.
                While Not MyReader.EndOfData
                    ' Lines with too few fields, or that the parser rejects, throw here and are
                    ' skipped silently.
                    Try
                        currentRow = MyReader.ReadFields()
                        If FuncName = Nothing Then
                            Add(currentRow(0), currentRow(1))
                        Else
                            If currentRow(0).ToString.ToUpper = FuncName.ToUpper Then
                                Add(currentRow(1), currentRow(2))
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End While
            End Using
        End If

    End Sub

    Public Function GetKeysIndex(ByVal key As String) As Integer
        If key Is Nothing Then Return -1
        If Count() = 0 Then Return -1

        ' Array.IndexOf uses exact, case-sensitive equality and returns the first match.
        Dim idx = Array.IndexOf(StrKey, key)
        Return IIf(idx < 0, -1, idx)
    End Function

    Public Function IsIndexIllegal(ByVal idx As Integer) As Boolean
        ' Valid indices run from 0 to Count()-1, so every index is illegal on an empty map.
        If idx < 0 OrElse idx > Count() - 1 Then
            Return True
        End If
        Return False
    End Function

    Public Function IsKeyExist(ByVal keyStr As String) As Boolean
        Return GetKeysIndex(keyStr) >= 0
    End Function

End Class
