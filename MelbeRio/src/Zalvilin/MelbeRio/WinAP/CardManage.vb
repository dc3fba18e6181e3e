' Checks and converts card numbers according to two settings kept in a SETTING table reached over
' OLE DB: the card mode (Decimal, Hex or CompanyNum) and the WGmode (Format34 or Format26). The
' constructor loads both settings, and CheckCardNo, getFormatCardNo, CardNoCnange and
' getSourceCard then branch on these cached values. UpdateCardMode(mode, wg) writes new values to
' the table but leaves the cached ones untouched, so the parameterless UpdateCardMode has to run
' afterwards for them to take effect.
Imports cydaLor

Namespace Zalvilin.MelbeRio.WinAP

    ''' <summary>
    ''' 卡号管理
    ''' </summary>
    Public Class CardManage

        ''' <summary>
        ''' Any {0} in the configured connection string becomes Application.StartupPath.
        ''' </summary>
        Private connectionstr = String.Format(Utility.Config.Instance.getConStr("fileConnectionString"), Application.StartupPath)

        Public Sub New()
            ' IsGetDbSetting is never set to True in this class, so every new instance reads both
            ' settings from the database.
            If Not Me.IsGetDbSetting Then
                Me.UpdateCardMode()
            End If
        End Sub

        ''' <summary>
        ''' 更新
        ''' </summary>
        Public Sub UpdateCardMode()
            ' Each read opens and closes its own connection; if getWgMode throws, CardMode has
            ' already been updated but WGmode keeps its old value.
            CardMode = getCardMode()
            WGmode = getWgMode()
        End Sub


        ''' <summary>
        ''' These defaults stay in effect when the SETTING table has no row for a key or holds an
        ''' unrecognized value.
        ''' </summary>
        Private _currentCardMode As CardMode = CardMode.Decimal
        Public Property CardMode() As CardMode
            Get
                Return _currentCardMode
            End Get
            Set(ByVal value As CardMode)
                _currentCardMode = value
            End Set
        End Property

        Private _wg As WGmode = WGmode.Format34
        Public Property WGmode() As WGmode
            Get
                Return _wg
            End Get
            Set(ByVal value As WGmode)
                _wg = value
            End Set
        End Property

        Private _isgetdbsetting As Boolean = False
        Private Property IsGetDbSetting() As Boolean
            Get
                Return _isgetdbsetting
            End Get
            Set(ByVal value As Boolean)
                _isgetdbsetting = value
            End Set
        End Property

        ''' <summary>
        ''' 检查卡号
        ''' </summary>
        Public Function CheckCardNo(ByVal cardno As String, Optional ByVal identity As String = "") As String
            ' Returns an empty string for a valid number, otherwise the ini message for the first
            ' rule that fails.
            Dim msg As String = String.Empty
            Select Case CardMode
                Case CardMode.Decimal
                    If String.IsNullOrEmpty(cardno) Then
                        msg = ini.Item("PleaseEnterCard")
                    ElseIf cardno.Length > 10 Then
                        msg = ini.Item("Max10Card")
                    ElseIf Not cardno.All(Function(c) c >= "0"c AndAlso c <= "9"c) OrElse cardno.ToLower().PadLeft(10, "0"c) > "4294967295" Then
                        msg = ini.Item("CardLimited_10")
                    End If
                Case CardMode.Hex
                    If String.IsNullOrEmpty(cardno) Then
                        msg = ini.Item("PleaseEnterCard")
                    ElseIf cardno.Length > 8 Then
                        msg = ini.Item("Max8Card")
                    ElseIf Not cardno.All(Function(c) Uri.IsHexDigit(c)) OrElse cardno.ToLower().PadLeft(8, "0"c) > "ffffffff" Then
                        msg = ini.Item("CardLimited_8")
                    End If
                Case CardMode.CompanyNum
                    If String.IsNullOrEmpty(cardno) Then
                        msg = ini.Item("PleaseEnterCard")
                    ElseIf String.IsNullOrEmpty(identity) Then
                        msg = ini.Item("PleaseEnterCard")
                    ElseIf cardno.Length > 5 Then
                        msg = ini.Item("Max5Card_Company")
                    ElseIf identity.Length > 5 Then
                        msg = ini.Item("Max5Card_Id")
                    ElseIf Not cardno.All(Function(c) c >= "0"c AndAlso c <= "9"c) OrElse cardno.ToLower().PadLeft(5, "0"c) > "65535" Then
                        msg = ini.Item("CardLimited_Company")
                    ElseIf Not identity.All(Function(c) c >= "0"c AndAlso c <= "9"c) OrElse identity.ToLower().PadLeft(5, "0"c) > "65535" Then
                        msg = ini.Item("CardLimited_Id")
                    End If
            End Select

            Return msg
        End Function
        ''' <summary>
        ''' 卡号转换
        ''' </summary>
        Public Function CardNoCnange(ByRef tb As DataTable) As DataTable

            ' Clone copies the schema without rows; user_id becomes a String column for the
            ' formatted number, and re_user_id keeps the raw value.
            Dim dt As DataTable = tb.Clone
            For i As Integer = 0 To dt.Columns.Count - 1
                If dt.Columns(i).ColumnName.ToLower().Equals("user_id") Then
                    dt.Columns(i).DataType = GetType(String)
                End If
            Next
            dt.Columns.Add("re_user_id", GetType(UInteger))
            For i As Integer = 0 To tb.Rows.Count - 1
                Dim dr As DataRow = dt.NewRow()
                For j As Integer = 0 To tb.Columns.Count - 1
                    Dim colName As String = tb.Columns(j).ColumnName
                    If colName.ToLower().Equals("user_id") Then
                        dr("re_user_id") = tb.Rows(i)(colName)
                        ' A DBNull user_id turns into an empty string, which getFormatCardNo
                        ' returns unchanged, while re_user_id receives the DBNull itself.
                        dr(colName) = Me.getFormatCardNo(tb.Rows(i)(colName).ToString().Trim)
                    Else
                        ' All other columns get the trimmed text of the source value; a null in a
                        ' non-string column stays null.
                        If IsDBNull(tb.Rows(i)(colName)) AndAlso dt.Columns(colName).DataType IsNot GetType(String) Then
                            dr(colName) = DBNull.Value
                        Else
                            dr(colName) = tb.Rows(i)(colName).ToString().Trim
                        End If
                    End If
                Next
                dt.Rows.Add(dr)
            Next
            Return dt
        End Function


        Public Function getFormatCardNo(ByVal cardno As String) As String
            Dim aftercardno As String = String.Empty
            If Not String.IsNullOrEmpty(cardno) Then
                Try
                    Select Case CardMode
                        Case CardMode.Decimal

                            ' Format34 only left-pads with zeros, so "1234" becomes "0000001234"
                            ' without checking that the text is numeric.
                            If WGmode = WGmode.Format34 Then
                                aftercardno = cardno.PadLeft(10, "0"c)
                            Else
                                ' Format26 keeps the low 24 bits by dropping the first two of
                                ' eight hex digits: 305419896 is 12345678 in hex, "345678" is
                                ' 3430008, and the result is "0003430008".
                                Dim tempcardno As UInteger = Convert.ToUInt32(cardno)
                                Dim str As Object = [String].Format("{0:X}", tempcardno).PadLeft(8, "0"c)
                                str = str.Substring(2, str.Length - 2)
                                '替换为UINT...
                                Dim lastcardno As UInteger = Convert.ToUInt32(str, 16)
                                aftercardno = lastcardno.ToString().PadLeft(10, "0"c)
                            End If

                            Exit Select
                        Case CardMode.Hex

                            If WGmode = WGmode.Format34 Then
                                ' The input is read as decimal and written as 8 uppercase hex
                                ' digits, so "305419896" gives "12345678", and under Format26
                                ' "00345678".
                                Dim tempcardno As UInteger = Convert.ToUInt32(cardno)
                                aftercardno = [String].Format("{0:X}", tempcardno).PadLeft(8, "0"c)
                            Else

                                Dim tempcardno As UInteger = Convert.ToUInt32(cardno)
                                Dim str As Object = [String].Format("{0:X}", tempcardno).PadLeft(8, "0"c)

                                str = str.Substring(2, str.Length - 2)
                                aftercardno = str.PadLeft(8, "0"c)


                            End If

                            Exit Select
                        Case CardMode.CompanyNum
                            ' The 8 hex digits split into a company half and an ID half, each
                            ' written as 5 decimal digits: 305419896 gives "1234" and "5678", so
                            ' the result is "0466022136". Under Format26 the company half keeps
                            ' only "34", giving "0005222136".
                            Dim tempcardno As UInteger = Convert.ToUInt32(cardno)
                            Dim str As Object = [String].Format("{0:X}", tempcardno).PadLeft(8, "0"c)

                            Dim strcom As String = str.Substring(0, 4)
                            Dim strid As String = str.Substring(4, 4)
                            If WGmode = WGmode.Format34 Then
                                aftercardno = (Convert.ToInt32(strcom, 16)).ToString().PadLeft(5, "0"c) + (Convert.ToInt32(strid, 16)).ToString().PadLeft(5, "0"c)
                            Else
                                strcom = strcom.Substring(2, strcom.Length - 2).PadLeft(4, "0"c)
                                aftercardno = (Convert.ToInt32(strcom, 16)).ToString().PadLeft(5, "0"c) + (Convert.ToInt32(strid, 16)).ToString().PadLeft(5, "0"c)
                            End If
                            Exit Select
                    End Select
                Catch
                    ' Non-numeric or out-of-range input makes Convert.ToUInt32 throw, and the
                    ' exception goes back to the caller.
                    Throw
                End Try
            Else
                aftercardno = cardno
            End If
            Return aftercardno
        End Function

        ''' <summary>
        ''' 从原始卡号中获取卡号,如原始卡号是16进制获取为16进制的卡号，带前零
        ''' </summary>
        Public Function getSourceCard(ByVal cardno As String, Optional ByVal zone As Boolean = True) As String
            Dim sourcecardno As String = String.Empty
            ' Decimal input is returned as is; in CompanyNum mode this overload returns an empty
            ' string.
            If CardMode = CardMode.Decimal Then
                sourcecardno = cardno
                If zone Then
                    sourcecardno = sourcecardno.PadLeft(10, "0"c)
                End If
            ElseIf CardMode = CardMode.Hex Then
                ' Hex text is parsed and returned as decimal text: "FF" gives "255", padded to
                ' "00000255", while "12345678" gives "305419896", which is already longer than 8.
                sourcecardno = Convert.ToUInt32(cardno, 16).ToString().Trim()
                If zone Then
                    sourcecardno = sourcecardno.PadLeft(8, "0"c)
                End If
            End If


            Return sourcecardno
        End Function
        ''' <summary>
        ''' 从写到卡片的卡号中获取原始卡号，获取10进制的原始卡号，带前零
        ''' </summary>
        Public Function getSourceCard(ByVal companyid As String, ByVal id As String, Optional ByVal zone As Boolean = True) As String
            Dim sourcecardno As String = String.Empty

            Select Case CardMode
                Case CardMode.CompanyNum
                    ' Undoes the Format34 company split: "4660" and "22136" become "1234" and
                    ' "5678", joined as 305419896, giving "0305419896". The result is empty in
                    ' every mode other than CompanyNum.
                    Dim scard As Object = [String].Format("{0:X}", Convert.ToUInt32(companyid)).PadLeft(4, "0"c)
                    Dim sid As Object = [String].Format("{0:X}", Convert.ToUInt32(id)).PadLeft(4, "0"c)

                    ' A company or ID above 65535 yields more than 4 hex digits, and the joined
                    ' value then exceeds 32 bits, so Convert.ToUInt32 throws.
                    Dim card As UInteger = Convert.ToUInt32(scard & sid, 16)
                    sourcecardno = card.ToString().Trim()
                    If zone Then
                        sourcecardno = sourcecardno.PadLeft(10, "0"c)
                    End If
                    Exit Select
            End Select

            Return sourcecardno
        End Function

        ''' <summary>
        ''' 获取卡号模式
        ''' </summary>
        Public Function getCardMode() As CardMode
            Dim _cardMode As CardMode = CardMode.Decimal

            Dim _sql = "SELECT [value] FROM SETTING WHERE key='CardMode';"
            Dim oo As New Utility.Sql.OleDbObject(connectionstr)

            Try
                oo.Open()
                Dim dt As DataTable = oo.getDataTable(_sql)
                If dt.Rows.Count <> 0 Then
                    ' Only the stored text "0", "1" and "2" are recognized; any other value keeps
                    ' Decimal.
                    If dt.Rows(0).Item("value").ToString().Equals("0") Then
                        _cardMode = CardMode.Decimal
                    End If
                    If dt.Rows(0).Item("value").ToString().Equals("1") Then
                        _cardMode = CardMode.Hex
                    End If
                    If dt.Rows(0).Item("value").ToString().Equals("2") Then
                        _cardMode = CardMode.CompanyNum
                    End If

                End If
            Catch ex As Exception
                ' Database errors go back to the caller, and the Finally block closes the
                ' connection on both paths.
                Throw
            Finally
                oo.Close()
            End Try

            Return _cardMode
        End Function

        ''' <summary>
        ''' 获取WG模式
        ''' </summary>
        ''' <returns>26 或则34</returns>
        Public Function getWgMode() As WGmode
            Dim _wgMode As WGmode = WGmode.Format34

            Dim _sql = "SELECT [value] FROM SETTING WHERE key='WGMode';"
            Dim oo As New Utility.Sql.OleDbObject(connectionstr)

            Try
                oo.Open()
                Dim dt As DataTable = oo.getDataTable(_sql)
                If dt.Rows.Count <> 0 Then
                    If dt.Rows(0).Item("value").ToString().Equals("0") Then
                        _wgMode = WGmode.Format34
                    End If
                    ' "1" selects Format26; anything else, or no row at all, leaves Format34.
                    If dt.Rows(0).Item("value").ToString().Equals("1") Then
                        _wgMode = WGmode.Format26
                    End If
                End If
            Catch ex As Exception
                Throw
            Finally
                oo.Close()
            End Try

            Return _wgMode

        End Function


        ''' <summary>
        ''' 更新卡号模式
        ''' </summary>
        Public Sub UpdateCardMode(ByVal mode As CardMode, ByVal wg As WGmode)
            Dim sql As String = String.Empty
            Dim oo As New Utility.Sql.OleDbObject(connectionstr)
            Try
                oo.Open()

                ' Each mode is stored as its enum's integer value, and getCardMode and getWgMode
                ' map back only the text "0", "1" and "2".
                sql = "UPDATE SETTING SET [value]=" + CInt(mode).ToString() + " WHERE key='CardMode';"
                oo.ExecuteSql(sql)

                sql = "UPDATE SETTING SET [value]=" + CInt(wg).ToString() + " WHERE key='WGMode';"
                oo.ExecuteSql(sql)

            Catch ex As Exception
                Throw
            Finally
                oo.Close()
            End Try

        End Sub

    End Class

End Namespace
