''' <summary>
''' Moves data between a 16-sector card and the application through the Parameter device calls. Each
''' method first selects a card with dc_card on port 0, then walks sectors 0 to 15. It authenticates
''' each sector with mode 0 before touching its blocks, which are addressed as sector*4 plus block,
''' and it skips block 0 of sector 0. ReadCard decodes each block's hex text into bytes, packs them
''' into the caller's buffer and marks success at offset 1008; WriteCard sends one hex string per
''' block in the same order. Both call Application.DoEvents between device steps so the window keeps
''' handling messages.
''' </summary>
Public Class D3reader
    Public Shared Function ReadCard(ByVal icdev As Integer, ByVal snr As Object, ByVal user_data As Byte()) As Byte()

        Dim index As Integer
        Dim result As Integer
        Dim port As Short
        Dim sSnr_Temp As String
        Dim uid_Temp As Byte() = New Byte(15) {}


        sSnr_Temp = New String(System.[Char].MinValue, 32)
        port = 0

        Try
            result = Parameter.dc_card(icdev, port, snr)
            If result <> 0 Then
                Throw New Exception("Card is no found!")
            End If

            For j As Integer = 0 To 15
                result = Parameter.dc_authentication(icdev, 0, CShort(j))
                If result <> 0 Then
                    Throw New Exception("The Block " & j.ToString() & " Verification is Fail!")
                End If
                Application.DoEvents()

                For n As Integer = 0 To 3
                    ' Setting n to 1 on the first pass skips block 0 of sector 0; Next then
                    ' carries on with blocks 2 and 3.
                    If j = 0 AndAlso n = 0 Then
                        n = 1
                    End If

                    result = Parameter.dc_read_hex(icdev, CShort(j * 4 + n), sSnr_Temp)

                    If result <> 0 Then
                        Throw New Exception("Read Erro!")
                    End If
                    For s As Integer = 0 To 15
                        uid_Temp(s) = Convert.ToByte(sSnr_Temp.Substring(s * 2, 2), 16)
                    Next
                    ' Only block 60 of sector 15 is read: its first two bytes land at 814 and 815,
                    ' so user_data needs at least 1009 bytes.
                    If j = 15 Then
                        user_data(index) = uid_Temp(0)
                        user_data(index + 1) = uid_Temp(1)
                        user_data(1008) = 1
                        Return user_data
                    Else

                        ' Block 3 of a sector gives only its bytes 10-15, after a 10-byte skip
                        ' while index is below 112: sector 0 ends at 48, sector 1 at 112, and each
                        ' later sector adds 54, so sector 14 ends at 814.
                        If n = 3 Then
                            If index < 112 Then
                                index = (index + 10)
                            End If
                            For a As Integer = 10 To 15
                                user_data(index) = uid_Temp(a)
                                index += 1
                            Next
                        Else
                            For k As Integer = 0 To 15
                                user_data(index) = uid_Temp(k)
                                index += 1
                            Next
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
            ' Any failure, including the two exceptions thrown above, clears the status byte; the
            ' function then returns Nothing.
            user_data(1008) = 0
            MsgBox(ex.Message)
        End Try

    End Function

    Public Shared Function WriteCard(ByVal icdev As Integer, ByVal snr As Object, ByVal writestr1 As String()) As Boolean

        Dim sSnr_Temp As String
        sSnr_Temp = New String(System.[Char].MinValue, 32)
        Dim port As Short = 0

        Dim count = 0
        Dim result = Parameter.dc_card(icdev, port, snr)
        If result <> 0 Then
            MsgBox("Card is no found!")
            Return False
        End If

        Application.DoEvents()
        For j As Integer = 0 To 15
            result = Parameter.dc_authentication(icdev, 0, CShort(j))

            If result <> 0 Then
                MsgBox("The Block" & j.ToString() & " Verification is Fail!", MsgBoxStyle.Critical)
                Return False
            End If
            Application.DoEvents()

            For n As Integer = 0 To 3
                If j = 0 AndAlso n = 0 Then
                    n = 1
                End If

                ' One string per block, block 3 of each sector included, so writestr1 needs 63
                ' entries.
                sSnr_Temp = writestr1(count)
                result = Parameter.dc_write_hex(icdev, CShort(j * 4 + n), sSnr_Temp)

                ' A failed write returns False with no message, and blocks already written stay
                ' written.
                If result <> 0 Then
                    Return False
                End If

                count = count + 1
                Application.DoEvents()
            Next
        Next

        Return True

    End Function

End Class
