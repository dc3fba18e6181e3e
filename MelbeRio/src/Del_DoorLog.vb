' Deletes stored history from each checked terminal and reports the outcome per terminal. Load
' sets captions from ini lookups. The click handler gets each checked terminal's address with
' GetTerInfo, skips unreachable ones, calls DelAllHistorys, then shows the collected messages in a
' result window.
Imports System.Text
Public Class Del_DoorLog

    Private Sub Del_DoorLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = ini("DelLog") '删除记录
        Del_Log.Text = ini("Del") '删除
    End Sub

    Private Sub Del_Log_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Del_Log.Click
        Dim TerminalID As String = ""
        Dim Ip As String = ""
        Dim port As Integer
        Dim Result As Boolean = False
        Dim count As Integer = 0


        Dim Msg As New StringBuilder
        For i As Integer = 0 To Sub_TerminalID.Items.Count - 1
            If Sub_TerminalID.GetItemChecked(i) Then
                ' The item is selected first because the terminal ID is read from SelectedValue.
                Sub_TerminalID.SelectedIndex = i
                TerminalID = Sub_TerminalID.SelectedValue.ToString
                GetTerInfo(TerminalID, Ip, port)
                ' Terminals that fail this check are skipped with no message and are not counted.
                If IsIPExist(Ip, port) Then
                    Result = DelAllHistorys(TerminalID, Ip, port, 1)
                    If Result Then
                        Msg.Append(ini("Terminal") & TerminalID & ini("ISS") & "!" & Environment.NewLine)
                    Else
                        Msg.Append(ini("Terminal") & TerminalID & ini("ISF") & "!" & Environment.NewLine)
                    End If
                    count += 1
                End If
            End If
        Next

        ' Zero means no checked terminal was reachable, including when none were checked.
        If count = 0 Then
            MsgBox(ini("NTIS"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim fm As New resultfm
        If fm.Visible = True Then
            fm.Focus()
        Else
            fm.Message = Msg.ToString
            fm.TopMost = True
            fm.Show(Me)
        End If
    End Sub
End Class
