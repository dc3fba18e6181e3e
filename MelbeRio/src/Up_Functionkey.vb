''' <summary>
''' Sends every named function key definition to each terminal checked in Sub_TerminalID and reports
''' the outcome per terminal. For each checked terminal it resolves the address through
''' CommonTool.GetTerInfo and adds a disconnect line when SCProtocol.IsIPExist fails. Otherwise it
''' reloads the named FkeyData rows and sends each one with SCProtocol.SetFKeyDefine. The collected
''' lines are shown together in a resultfm window at the end.
''' </summary>
Public Class Up_Functionkey

    Private Sub Up_Functionkey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = ini("Up_Terminal")
        Send_Fun.Text = ini("Send")
    End Sub

    Private Sub Send_Fun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Send_Fun.Click
        Dim fkey_idx As Integer
        Dim fkeyname As String = ""
        Dim tid As String = ""
        Dim ip As String = ""
        Dim port As Integer
        Dim result As Boolean = False
        Dim tmpdataS As New DataSet
        Dim sql As String
        Dim totalm As New Text.StringBuilder

        For i As Integer = 0 To Sub_TerminalID.Items.Count - 1
            If Sub_TerminalID.GetItemChecked(i) Then
                ' Selecting the item makes SelectedValue return the checked terminal's id instead
                ' of whatever item was selected before.
                Sub_TerminalID.SelectedIndex = i
                tid = Sub_TerminalID.SelectedValue.ToString
                Call CommonTool.GetTerInfo(tid, ip, port)
                If SCProtocol.IsIPExist(ip, port) Then
                    ' Rows with an empty FKEY_NAME are left out, so only named keys are sent.
                    sql = "Select * From FkeyData where FKEY_NAME<>'' "
                    If RemoteDB.IsConnOK = False Then
                        Call RemoteDB.Data_Connect()
                    End If
                    Call RemoteDB.ExecuteSQL(sql, tmpdataS, "FkeyData")
                    Call RemoteDB.Data_Close()
                    Using dr As DataTableReader = tmpdataS.CreateDataReader
                        result = dr.HasRows
                        Do While dr.Read
                            fkey_idx = CInt(dr("FKEY_IDX"))
                            fkeyname = CStr(dr("FKEY_NAME"))
                            ' result stays true only if every key is sent. With no named rows it
                            ' is false.
                            result = SCProtocol.SetFKeyDefine(tid, ip, port, 1, fkeyname, fkey_idx) AndAlso result
                        Loop
                    End Using
                    If result Then
                        totalm.Append(ini("DIT") & ":" & tid & ini("ADIS") + Environment.NewLine)
                    Else
                        totalm.Append(ini("DIT") & ":" & tid & ini("ADIF") + Environment.NewLine)
                    End If
                Else
                    totalm.Append(ini("Terminal") & " IP:" & ip + ini("Disconnect") + Environment.NewLine)
                End If
            End If
        Next

        Dim recMessage As New resultfm
        If recMessage.Visible Then
            recMessage.Focus()
        Else
            ' The message holds one line per checked terminal, and it is empty when none is
            ' checked.
            recMessage.Message = totalm.ToString
            recMessage.TopMost = True
            recMessage.Show(Me)
        End If
    End Sub
End Class
