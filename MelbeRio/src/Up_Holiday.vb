' Uploads the Holiday table to every terminal checked in Sub_TerminalID. For each checked terminal
' it looks up the IP and port and checks that the terminal is reachable. It then reloads the
' table, deletes all holidays on the terminal and sends the rows in groups of up to 25 through
' SCProtocol.SetHolidaySets. One success, failure or disconnect line per terminal goes into a
' StringBuilder, which a resultfm window shows at the end.
Imports System.Text

Public Class Up_Holiday

    Private Sub Send_Hol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Send_Hol.Click
        Dim dsUser As DataSet
        Dim resData As resultfm
        Dim countn As Integer
        Dim fullBatches As Integer
        Dim lastIndex As Integer
        Dim times As Integer
        Dim nameL() As String
        Dim idL() As Integer
        Dim monL() As Integer
        Dim dayL() As Integer
        Dim IP As String
        Dim port As Integer
        Dim bRes As Boolean = False
        dsUser = New DataSet
        Dim TerminalID As String = ""
        Dim message As New StringBuilder
        IP = ""
        For i As Integer = 0 To Sub_TerminalID.Items.Count - 1
            If Sub_TerminalID.GetItemChecked(i) Then
                ' The item is selected so that SelectedValue gives this terminal's id.
                Sub_TerminalID.SelectedIndex = i
                TerminalID = Sub_TerminalID.SelectedValue.ToString
                GetTerInfo(TerminalID, IP, port)
                If IsIPExist(IP, port) Then
                    If Not IsConnOK() Then : Data_Connect() : End If
                    ' The table is read again from the database for each checked terminal.
                    GetDataSet("Holiday", dsUser)
                    Data_Close()
                    ' Because the terminal is wiped first, it ends up holding only what is sent
                    ' below. The delete's result is not checked, because bRes is set to True after
                    ' it.
                    Call SCProtocol.DelAllHolidays(TerminalID, IP, port, 1)
                    bRes = True
                    countn = 0
                    times = 0
                    ' Both values come from the last row index. With 61 rows, fullBatches = 2 and
                    ' lastIndex = 10: two batches of 25 go out inside the loop, and the remaining 11
                    ' (indices 0 to 10) are sent after it.
                    fullBatches = (dsUser.Tables("Holiday").Rows.Count - 1) \ 25
                    lastIndex = (dsUser.Tables("Holiday").Rows.Count - 1) Mod 25
                    ' The arrays get 25 slots only when there are 26 or more rows. With 10 rows,
                    ' each array gets 10 slots.
                    If dsUser.Tables("Holiday").Rows.Count - 1 >= 25 Then
                        ReDim nameL(24)
                        ReDim monL(24)
                        ReDim dayL(24)
                        ReDim idL(24)
                    Else
                        ReDim nameL(dsUser.Tables("Holiday").Rows.Count - 1)
                        ReDim monL(dsUser.Tables("Holiday").Rows.Count - 1)
                        ReDim dayL(dsUser.Tables("Holiday").Rows.Count - 1)
                        ReDim idL(dsUser.Tables("Holiday").Rows.Count - 1)
                    End If
                    Using dr As DataTableReader = dsUser.CreateDataReader()
                        Do While (dr.Read())
                            ' Rows with Holiday_id 0 are skipped without using a slot, so countn
                            ' does not advance for them.
                            If dr.Item("Holiday_id") <> 0 Then
                                idL(countn) = CInt(dr.Item("Holiday_id"))
                                nameL(countn) = CStr(dr.Item("Holiday_name"))
                                monL(countn) = CInt(dr.Item("Holiday_Mon"))
                                dayL(countn) = CInt(dr.Item("Holiday_Day"))
                                ' When countn is 24, the 25th slot has just been filled, so the
                                ' batch goes out and filling restarts at slot 0.
                                If countn = 24 Then
                                    ' The send comes before AndAlso, so every batch is still sent
                                    ' after an earlier failure. Only the combined result records
                                    ' the failure.
                                    bRes = SCProtocol.SetHolidaySets(TerminalID, IP, port, 1, idL, monL, dayL, nameL) AndAlso bRes
                                    countn = 0 : times += 1
                                    ' After the last full batch, the arrays are recreated with
                                    ' lastIndex + 1 slots for the remainder.
                                    If times = fullBatches Then
                                        ReDim nameL(lastIndex)
                                        ReDim monL(lastIndex)
                                        ReDim dayL(lastIndex)
                                        ReDim idL(lastIndex)
                                    End If
                                Else
                                    countn += 1
                                End If
                            End If
                        Loop
                    End Using
                    ' The reported result is True only when this last send and every full-batch send
                    ' above succeeded.
                    bRes = SCProtocol.SetHolidaySets(TerminalID, IP, port, 1, idL, monL, dayL, nameL) AndAlso bRes
                    If bRes Then
                        ' Each line shows the terminal id followed by the localized success or
                        ' failure text.
                        message.Append(Parameter.ini("DIT") & ":" & TerminalID & Parameter.ini("ADIS") + System.Environment.NewLine)
                    Else
                        message.Append(Parameter.ini("DIT") & ":" & TerminalID & Parameter.ini("ADIF") + System.Environment.NewLine)
                    End If
                Else
                    ' A terminal that cannot be reached gets a disconnect line with its IP, and
                    ' nothing is deleted from it or sent to it.
                    message.Append(Parameter.ini("Terminal") & " IP:" & IP + Parameter.ini("Disconnect") + System.Environment.NewLine)
                End If
            End If
        Next
        ' The collected messages for all terminals are shown together in a topmost window owned by
        ' this form.
        resData = New resultfm
        If resData.Visible Then
            resData.Focus()
        Else
            resData.Message = message.ToString
            resData.TopMost = True
            resData.Show(Me)
        End If
    End Sub

    ''' <summary>
    ''' Both captions come from Parameter.ini, so their text follows the loaded language settings.
    ''' </summary>
    Private Sub Up_Holiday_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Parameter.ini("Up_Terminal")
        Me.Send_Hol.Text = Parameter.ini("Send")
    End Sub
End Class
