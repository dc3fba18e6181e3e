' Sends the group records of each checked terminal to that terminal and shows a per-terminal
' result summary. For every ticked entry in Sub_TerminalID it looks up the terminal's address and
' port, and adds a disconnect line for unreachable ones. For reachable terminals it reads that
' terminal's rows from group_1, clears its groups with DelAllGroup, then uploads the rows through
' AddGroup in batches of at most 25. Lines for all terminals gather in one StringBuilder and
' appear together in a resultfm window at the end.
Imports DevComponents.DotNetBar2
Imports ADODB
Imports System.Data.OleDb
Imports System.text
Public Class Up_Group
    Private Sub Send_Group_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Send_Group.Click
        Dim ds As New DataSet, rw As resultfm
        Dim sql As String, ip As String = "", pr As Integer
        Dim i As Integer, j As Integer, gr As Integer, k As Integer
        Dim arrData(,) As Integer, arrName() As String
        Dim TelStatus As Boolean = False
        Dim Ter As String = ""
        Dim msg As New StringBuilder, c As Integer
        arrData = New Integer(0, 3) {} '做为返回值的数组及变量
        arrName = New String(0) {}

        For c = 0 To Sub_TerminalID.Items.Count - 1
            If Sub_TerminalID.GetItemChecked(c) = True Then
                ' SelectedValue follows the selected item, so the checked item is selected first
                ' to read its terminal id.
                Sub_TerminalID.SelectedIndex = c
                Ter = Sub_TerminalID.SelectedValue.ToString
                ' ip and pr are filled here and then used for the reachability check and for every
                ' terminal call below.
                GetTerInfo(Ter, ip, pr)
                If IsIPExist(ip, pr) Then
                    arrData = New Integer(0, 3) {} '做为返回值的数组及变量
                    arrName = New String(0) {}
                    ' Quotes in the id are doubled so it stays one SQL literal.
                    sql = "Select * from group_1 where Tid = '" + Ter.Replace("'", "''") + "'"
                    If IsConnOK() = False Then Data_Connect()

                    ExecuteSQL(sql, ds, "Group_1")
                    Data_Close()

                    ' All of the terminal's groups are removed before uploading; the result of
                    ' this call does not affect TelStatus.
                    DelAllGroup(Ter, ip, pr, 1)
                    TelStatus = True
                    i = 0
                    gr = 0
                    ' With n rows, j is the number of full 25-row batches before the last one, and
                    ' k is the last batch's top index. For n = 60, j = 2 and k = 9.
                    j = (ds.Tables("Group_1").Rows.Count - 1) \ 25
                    k = (ds.Tables("Group_1").Rows.Count - 1) Mod 25

                    ' The buffer holds 25 rows when there are more than 25, otherwise exactly n.
                    If (ds.Tables("Group_1").Rows.Count - 1) >= 25 Then
                        arrData = New Integer(24, 3) {} '做为返回值的数组及变量
                        arrName = New String(24) {} '做为返回值的数组及变量      
                    Else
                        arrData = New Integer(ds.Tables("Group_1").Rows.Count - 1, 3) {} '做为返回值的数组及变量
                        arrName = New String(ds.Tables("Group_1").Rows.Count - 1) {} '做为返回值的数组及变量
                    End If


                    Using dr As DataTableReader = ds.CreateDataReader
                        Do While dr.Read
                            arrData(i, 0) = dr("Gid")
                            arrData(i, 1) = dr("Timezone")
                            arrData(i, 2) = dr("Door_1")
                            arrData(i, 3) = dr("Door_2")
                            arrName(i) = dr("Group_name")
                            ' The 25th row fills the buffer, so it is sent and i restarts; once gr
                            ' reaches j, the buffer shrinks to k + 1 rows. For n = 60, rows 25 and
                            ' 50 trigger sends, gr becomes 2 = j, and the last 10 rows go into a
                            ' 10-row buffer.
                            If i = 24 Then
                                TelStatus = AddGroup(Ter, ip, pr, 1, arrData, arrName) AndAlso TelStatus
                                i = 0
                                gr += 1
                                If gr = j Then
                                    arrData = New Integer(k, 3) {}
                                    arrName = New String(k) {}
                                End If
                            Else
                                i += 1
                            End If
                        Loop
                    End Using


                    ' Sends the last buffer. The terminal's line is a success only when this call
                    ' and every full-batch call above succeeded.
                    TelStatus = AddGroup(Ter, ip, pr, 1, arrData, arrName) AndAlso TelStatus
                    If TelStatus Then
                        msg.Append(Parameter.ini.Item("DIT") & ":" & Ter & Parameter.ini.Item("ADIS") + Environment.NewLine)
                    Else
                        msg.Append(Parameter.ini.Item("DIT") & ":" & Ter & Parameter.ini.Item("ADIF") + Environment.NewLine)
                    End If
                Else
                    msg.Append(Parameter.ini.Item("Terminal") & " IP:" & ip + Parameter.ini.Item("Disconnect") + Environment.NewLine)
                End If


            End If
        Next

        ' The summary window is owned by this form and kept on top of other windows.
        rw = New resultfm
        If rw.Visible Then
            rw.Focus()
        Else
            rw.Message = msg.ToString
            rw.TopMost = True
            rw.Show(Me)
        End If
    End Sub


    ''' <summary>
    ''' Window and button captions come from Parameter.ini.
    ''' </summary>
    Private Sub Up_Group_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Parameter.ini.Item("Up_Terminal")
        Send_Group.Text = Parameter.ini.Item("Send")
    End Sub
End Class
