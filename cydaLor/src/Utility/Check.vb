' Validates strings as numbers, date-times or dotted four-part addresses, reached through a lazily
' created shared instance.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Utility
Public Class Check
    Inherits cydaLor.BizObject
    Private Shared _instance As cydaLor.Utility.Check = Nothing

    Public Overloads Shared ReadOnly Property Instance() As cydaLor.Utility.Check
        Get
            If (_instance Is Nothing) Then
                _instance = New cydaLor.Utility.Check()
            End If
            Return _instance
        End Get
    End Property

    Public Function IsNumber(ByVal InputValue As String) As Boolean
        Dim tmp As Double = 0

        ' NumberStyles.Any with a Nothing provider follows the current culture and accepts
        ' currency symbols, group separators and exponents, so "1,234.5" is True under comma
        ' grouping.
        Return Double.TryParse(InputValue, System.Globalization.NumberStyles.Any, Nothing, tmp)
    End Function

    Public Function IsDateTime(ByVal InputValue As String) As Boolean
        Dim tmp As DateTime = Nothing

        ' Accepted formats follow the current culture's date settings.
        Return DateTime.TryParse(InputValue, tmp)
    End Function

    Public Function IsValidIP(ByVal strIP As String) As Boolean
        '驗證是否為 符合規則 IP
        Dim IsTrue As Boolean
        ' The pattern is unanchored, so this first test only asks for four dot-joined groups of
        ' one to three digits somewhere in the string.
        IsTrue = System.Text.RegularExpressions.Regex.IsMatch(strIP, "[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}")
        If (IsTrue) Then
            Dim parts As String() = strIP.Split(New Char() {"."c})
            ' Four or six dot-separated parts pass here, and only the first four are range-checked
            ' below.
            If (parts.Length <> 4) AndAlso (parts.Length <> 6) Then
                IsTrue = False
            Else
                IsTrue = True
            End If

            If IsTrue Then
                Dim p0, p1, p2, p3 As Integer
                ' Each of the first four parts must parse as an integer below 256, so parts 10, 0,
                ' 0, 255 pass while a 256 in any position fails.
                If Int32.TryParse(parts(0), p0) AndAlso Int32.TryParse(parts(1), p1) AndAlso Int32.TryParse(parts(2), p2) AndAlso Int32.TryParse(parts(3), p3) AndAlso p0 < 256 AndAlso p1 < 256 AndAlso p2 < 256 AndAlso p3 < 256 Then
                    Return True
                Else
                    Return False
                End If

            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
End Class
End Namespace
