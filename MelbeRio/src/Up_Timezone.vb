''' <summary>
''' Pushes time-set and time-zone tables from the remote database to each checked terminal, then
''' shows a one-line outcome per terminal. The click handler walks the checked list. For each
''' terminal it finds the address, confirms the terminal is reachable and reloads both tables. It
''' then clears that table type on the terminal and sends the rows in fixed-size batches through
''' SCProtocol, reusing one matrix buffer. A single success flag spans both uploads, and the
''' collected lines are passed to a result form.
''' </summary>
Public Class Up_Timezone

    Private Sub Up_Timezone_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Window and button captions come from the ini lookup rather than being fixed text.
        Me.Text = ini.Item("Up_Terminal")
        Send.Text = ini.Item("Send")
    End Sub

    Private Sub Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Send.Click

        Dim tmatrix(,) As Integer
        Dim Dataset1, Dataset2 As DataSet
        Dim frmResult As resultfm
        Dim id As Integer
        Dim terIP As String
        Dim tname() As String
        Dim terPort As Integer

        Dim success As Boolean
        success = False
        Dim resultstr As System.Text.StringBuilder

        Dim groups As Integer
        Dim terID As String
        Dim strData As String = ""

        Dim i As Integer
        Dim nums, nres, j As Integer

        Dataset1 = New DataSet
        Dataset2 = New DataSet
        terID = ""
        terIP = ""
        resultstr = New System.Text.StringBuilder

        For i = 0 To Sub_TerminalID.Items.Count - 1
            If Sub_TerminalID.GetItemChecked(i) Then
                ' Selecting the checked row makes SelectedValue return that row's value, which
                ' becomes the terminal ID.
                Sub_TerminalID.SelectedIndex = i
                terID = Sub_TerminalID.SelectedValue.ToString
                ' Looks up the IP address and port that every SCProtocol call below uses for this
                ' terminal.
                CommonTool.GetTerInfo(terID, terIP, terPort)
                ' An unreachable terminal gets only a disconnect line in the result and no upload.
                If SCProtocol.IsIPExist(terIP, terPort) Then
                    ' The connection is opened only when not already open, and it is closed right
                    ' after each table is fetched.
                    If Not RemoteDB.IsConnOK Then
                        RemoteDB.Data_Connect()
                    End If
                    RemoteDB.GetDataSet("Timeset", Dataset1)
                    RemoteDB.Data_Close()

                    ' Existing time sets on the terminal are deleted before the new batches are
                    ' sent.
                    SCProtocol.DelAllTimeSets(terID, terIP, terPort, 1)
                    success = True
                    j = 0
                    groups = 0
                    ' Batch sizing: with 250 rows, Rows.Count - 3 is 247, so nums is 2 full
                    ' batches and nres is 47.
                    nums = (Dataset1.Tables("Timeset").Rows.Count - 3) \ 100
                    nres = (Dataset1.Tables("Timeset").Rows.Count - 3) Mod 100
                    ' The buffer holds at most 100 rows (indexes 0 to 99), or fewer when the table
                    ' is small.
                    If Dataset1.Tables("Timeset").Rows.Count - 3 >= 100 Then
                        ReDim tmatrix(99, 4)
                    Else
                        ReDim tmatrix(Dataset1.Tables("Timeset").Rows.Count - 3, 4)
                    End If

                    Using tsReader As DataTableReader = Dataset1.CreateDataReader
                        Do While tsReader.Read
                            ' Time_id is reduced by one, and rows whose Time_id is 1 or 2 are
                            ' skipped.
                            id = tsReader.Item("Time_id") - 1
                            strData = tsReader.Item("Time_set")
                            If id <> 0 AndAlso id <> 1 Then
                                tmatrix(j, 0) = id
                                ' Four two-digit fields are read at positions 1, 4, 7 and 10, so a
                                ' value shaped like 08:00-17:30 gives 8, 0, 17, 30.
                                tmatrix(j, 1) = CInt(Mid(strData, 1, 2))
                                tmatrix(j, 2) = CInt(Mid(strData, 4, 2))
                                tmatrix(j, 3) = CInt(Mid(strData, 7, 2))
                                tmatrix(j, 4) = CInt(Mid(strData, 10, 2))
                                ' At j = 99 the buffer is full, so it is sent and filling restarts
                                ' at row 0.
                                If j = 99 Then
                                    success = SCProtocol.SetTimeSets(terID, terIP, terPort, 1, tmatrix) AndAlso success
                                    j = 0
                                    groups = groups + 1
                                    ' After the last full batch, the buffer is re-created with
                                    ' nres + 1 rows for the remainder. In the 247-row example that
                                    ' is 48 rows after the second batch.
                                    If groups = nums Then
                                        ReDim tmatrix(nres, 4)
                                    End If
                                Else
                                    j = j + 1
                                End If
                            End If
                        Loop
                    End Using
                    ' success stays True only while every batch, here and in the time-zone upload
                    ' below, is sent.
                    success = SCProtocol.SetTimeSets(terID, terIP, terPort, 1, tmatrix) AndAlso success

                    ' The time-zone upload repeats the time-set pattern, with batches of 15 rows
                    ' and a parallel name array.
                    If Not RemoteDB.IsConnOK Then
                        RemoteDB.Data_Connect()
                    End If
                    RemoteDB.GetDataSet("Timezone", Dataset2)
                    RemoteDB.Data_Close()

                    SCProtocol.DelAllTimeZones(terID, terIP, terPort, 1)
                    j = 0
                    groups = 0
                    ' With 40 rows, Rows.Count - 3 is 37, giving nums 2 and nres 7.
                    nums = (Dataset2.Tables("Timezone").Rows.Count - 3) \ 15
                    nres = (Dataset2.Tables("Timezone").Rows.Count - 3) Mod 15
                    If Dataset2.Tables("Timezone").Rows.Count - 3 >= 15 Then
                        ReDim tmatrix(14, 24)
                        ReDim tname(14)
                    Else
                        ReDim tmatrix(Dataset2.Tables("Timezone").Rows.Count - 3, 24)
                        ReDim tname(Dataset2.Tables("Timezone").Rows.Count - 3)
                    End If

                    Using tzReader As DataTableReader = Dataset2.CreateDataReader
                        Do While tzReader.Read
                            ' Unlike Time_id, Timezone_id is used as read; ids 0 and 1 are
                            ' skipped.
                            id = tzReader.Item("Timezone_id")
                            If id <> 0 AndAlso id <> 1 Then
                                tname(j) = tzReader.Item("Timezone_name")
                                tmatrix(j, 0) = id
                                ' Columns 1 to 24 hold three values per weekday from Monday to
                                ' Sunday, then three holiday values, each reduced by one. Column 0
                                ' holds the zone id.
                                tmatrix(j, 1) = tzReader.Item("Mon1") - 1
                                tmatrix(j, 2) = tzReader.Item("Mon2") - 1
                                tmatrix(j, 3) = tzReader.Item("Mon3") - 1
                                tmatrix(j, 4) = tzReader.Item("tues1") - 1
                                tmatrix(j, 5) = tzReader.Item("tues2") - 1
                                tmatrix(j, 6) = tzReader.Item("tues3") - 1
                                tmatrix(j, 7) = tzReader.Item("wed1") - 1
                                tmatrix(j, 8) = tzReader.Item("wed2") - 1
                                tmatrix(j, 9) = tzReader.Item("wed3") - 1
                                tmatrix(j, 10) = tzReader.Item("thur1") - 1
                                tmatrix(j, 11) = tzReader.Item("thur2") - 1
                                tmatrix(j, 12) = tzReader.Item("thur3") - 1
                                tmatrix(j, 13) = tzReader.Item("fri1") - 1
                                tmatrix(j, 14) = tzReader.Item("fri2") - 1
                                tmatrix(j, 15) = tzReader.Item("fri3") - 1
                                tmatrix(j, 16) = tzReader.Item("sat1") - 1
                                tmatrix(j, 17) = tzReader.Item("sat2") - 1
                                tmatrix(j, 18) = tzReader.Item("sat3") - 1
                                tmatrix(j, 19) = tzReader.Item("sun1") - 1
                                tmatrix(j, 20) = tzReader.Item("sun2") - 1
                                tmatrix(j, 21) = tzReader.Item("sun3") - 1
                                tmatrix(j, 22) = tzReader.Item("hol1") - 1
                                tmatrix(j, 23) = tzReader.Item("hol2") - 1
                                tmatrix(j, 24) = tzReader.Item("hol3") - 1
                                ' At j = 14 the batch of 15 zones and their names is sent
                                ' together.
                                If j = 14 Then
                                    success = SCProtocol.SetTimeZones(terID, terIP, terPort, 1, tmatrix, tname) AndAlso success
                                    j = 0
                                    groups = groups + 1
                                    If groups = nums Then
                                        ReDim tmatrix(nres, 24)
                                    End If
                                Else
                                    j = j + 1
                                End If
                            End If
                        Loop
                    End Using

                    ' The last call sends whatever the buffer holds after the loop, including the
                    ' remainder rows.
                    success = SCProtocol.SetTimeZones(terID, terIP, terPort, 1, tmatrix, tname) AndAlso success

                    ' The outcome line names the terminal ID and uses the ini success or failure
                    ' text, based on the flag shared by both uploads.
                    If success Then
                        resultstr.Append(ini.Item("DIT") & ":" & terID & _
                                              (ini.Item("ADIS") + Environment.NewLine))
                    Else
                        resultstr.Append(ini.Item("DIT") & ":" & terID & _
                                            (ini.Item("ADIF") + Environment.NewLine))
                    End If
                Else
                    resultstr.Append(ini.Item("Terminal") & " IP:" & _
                                      (terIP + ini.Item("Disconnect") + Environment.NewLine))

                End If
            End If
        Next i

        ' A new result form is created on every click. It receives all collected lines, stays on
        ' top and is owned by this window.
        frmResult = New resultfm
        If frmResult.Visible Then
            frmResult.Focus()
        Else
            frmResult.Message = resultstr.ToString
            frmResult.TopMost = True
            frmResult.Show(Me)
        End If

    End Sub
End Class
