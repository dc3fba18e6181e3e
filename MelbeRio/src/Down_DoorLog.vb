''' <summary>
''' Pulls door access logs from each checked terminal in Sub_TerminalID and writes them one record
''' at a time into the DoorLog table through RemoteDB. Download_Click drives the whole flow. It
''' looks up each terminal's address, then fetches all history or only new history through
''' SCProtocol. Each row of the returned two-dimensional array becomes a Hashtable of column values,
''' and saved and failed inserts are counted. One message collects a line per terminal and is shown
''' after every checked terminal has been handled.
''' </summary>
Public Class Down_DoorLog
    Private rsTemp As New ADODB.Recordset
    Private rsLog As New ADODB.Recordset
    Private conLog As New ADODB.Connection

    ''' <summary>
    ''' After the window closes, DoEvents lets queued window messages finish, then DoorLog's
    ''' GetTotal, ModPage and Get1000DoorLog are called in that order.
    ''' </summary>
    Private Sub Down_DoorLog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Application.DoEvents()
        DoorLog.GetTotal()
        DoorLog.ModPage()
        DoorLog.Get1000DoorLog()
    End Sub

    Private Sub Down_DoorLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = ini.Item("Download_PC")
        Download.Text = ini.Item("Download")
        Down_All.Text = ini.Item("DownAll")
        Down_New.Text = ini.Item("DownNew")
        CheckBox1.Text = ini.Item("Auto_del")
    End Sub

    Private Sub Download_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Download.Click

        Dim driver_id As String = ""
        Dim ip As String = ""
        Dim port As Integer
        Dim logs(,) As Long = Nothing
        Dim ht As New Hashtable
        Dim CommStatus As Boolean = False
        Dim RecMess As String = ""
        Dim SucNum As Integer
        Dim ErrorNum As Integer
        Dim word As Integer

        Dim LogDay As String
        Dim LogTime As String
        Dim Accessindication As String
        Dim VerificationSource As String
        Dim Verify As String

        ' The form stays disabled for the whole run, so the DoEvents calls inside the loop repaint
        ' the progress display without letting Download be pressed again; it is re-enabled only
        ' after the summary box is dismissed.
        Me.Enabled = False


        For I As Integer = 0 To Sub_TerminalID.Items.Count - 1

            If Sub_TerminalID.GetItemChecked(I) = True Then

                ' Selecting the checked item makes SelectedValue return that item's value, which
                ' is the terminal id passed on to GetTerInfo, IsIPExist and the history calls.
                Sub_TerminalID.SelectedIndex = I
                driver_id = Sub_TerminalID.SelectedValue.ToString
                CommonTool.GetTerInfo(driver_id, ip, port)


                If SCProtocol.IsIPExist(ip, port) = True Then
                    ProgressBar.Visible = True
                    StatusLabel1.Visible = True
                    StatusLabel1.Text = ""
                    cmd = "Down_Log"

                    SucNum = 0
                    ErrorNum = 0

                    If Down_All.Checked = True Then
                        CommStatus = SCProtocol.GetAllHistorys(driver_id, ip, port, 1, logs)
                    Else
                        CommStatus = SCProtocol.GetNewHistorys(driver_id, ip, port, 1, logs)
                    End If

                    If CommStatus = False Then
                        RecMess += "Terminal " & driver_id & " is Get Data is error!"
                        ProgressBar.Visible = False
                        StatusLabel1.Visible = False
                    Else

                        ' UBound of the first dimension is the last row index, so Maximum equals
                        ' the row count: with 3 rows, Value steps 0, 1, 2 and the label reads Save
                        ' : 1/3 up to 3/3.
                        ProgressBar.Maximum = UBound(logs) + 1
                        ProgressBar.Value = 0

                        For J As Integer = 0 To UBound(logs)
                            Application.DoEvents()
                            ProgressBar.Value = J
                            StatusLabel1.Text = "Save : " & J + 1 & "/" & UBound(logs) + 1



                            ' ht is reused for every row; Hashtable.Add throws on a key already
                            ' present, so the Clear after each insert is what lets the next row be
                            ' added.
                            ht.Add("Terminal_id", driver_id)
                            ht.Add("User_Id", logs(J, 12))

                            ' Columns 2, 1 and 0 form the time and columns 5, 4 and 3 the day,
                            ' each part padded to two digits, so 7 becomes 07; column 5 gets 2000
                            ' added, so 15 becomes 2015.
                            LogTime = Format(logs(J, 2), "00") & ":" & Format(logs(J, 1), "00") & ":" & Format(logs(J, 0), "00")
                            LogDay = CStr(logs(J, 5) + 2000) & "/" & Format(logs(J, 4), "00") & "/" & Format(logs(J, 3), "00")

                            ' Columns 6 to 9 are codes mapped through CommonTool before storing,
                            ' while columns 10 and 11 are stored as plain text.
                            Accessindication = CommonTool.Indication(CInt(logs(J, 6)))
                            VerificationSource = CommonTool.Verification(CInt(logs(J, 7)))
                            Verify = CommonTool.Verify(CInt(logs(J, 8)))
                            word = CommonTool.Function_key(CInt(logs(J, 9)))


                            ht.Add("Log_Day", LogDay)
                            ht.Add("Log_Time", LogTime)
                            ht.Add("ACCESS_INDICATION", Accessindication)
                            ht.Add("VERIFICATION_SOURCE", VerificationSource)
                            ht.Add("VERIFY", Verify)
                            ht.Add("FUNCTION_KEY", word.ToString)
                            ht.Add("SLAVE_TID", logs(J, 10).ToString)
                            ht.Add("DOOR_NUMBER", logs(J, 11).ToString)

                            If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()

                            If RemoteDB.Data("Add", "DoorLog", ht, Nothing) = True Then
                                SucNum += 1
                            Else
                                ErrorNum += 1
                            End If
                            ht.Clear()

                        Next
                        RemoteDB.Data_Close()

                        ProgressBar.Visible = False
                        StatusLabel1.Visible = False

                        ' A UBound of -1 means the terminal returned no rows, which gets its own
                        ' message instead of a count.
                        If UBound(logs) = -1 Then
                            RecMess += ini.Item("Terminal") & " " & driver_id & ini.Item("INL") & vbCrLf

                        Else
                            ' Clearing the terminal depends on the check box and on ErrorNum.
                            ' It runs only when every record was saved.
                            If ErrorNum = 0 Then
                                RecMess += ini.Item("Terminal") & " " & driver_id & ini.Item("Total") & " : " & (UBound(logs) + 1) & ini.Item("Log1") & vbCrLf
                                If CheckBox1.Checked = True Then SCProtocol.DelAllHistorys(driver_id, ip, port, 1)
                            Else
                                RecMess += ini.Item("Terminal") & " " & driver_id & ini.Item("SL") & " : " & SucNum & ini.Item("Log1") & " " & ini.Item("EL") & " : " & ErrorNum & ini.Item("Log1") & vbCrLf
                            End If
                        End If
                    End If
                Else
                    RecMess += ini.Item("Terminal") & " " & driver_id & " " & ini.Item("Disconnect") & vbCrLf
                End If
            End If
        Next
        MsgBox(RecMess)

        Me.Enabled = True
    End Sub

End Class
