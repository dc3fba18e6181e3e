' Uploads a chosen set of user records from the database to each terminal ticked in this form's
' checklist. A caller passes the user IDs to Up_UserData, which keeps them in the form and opens
' it modally. Send_Click then works through every checked terminal and, for each user, reads the
' UserData row and packs it into fixed arrays. Those arrays are handed to SetUserDatas, and each
' successful upload is recorded in USERTERM. Per-terminal outcomes are gathered into one text and
' shown in a resultfm window.
Imports System.Text
Imports cydaLor.BrowseDirectory

Public Class Up_User
    ''' <summary>
    ''' User IDs to upload; Send_Click reads its bounds, so it must be filled by Up_UserData before
    ''' Send is clicked.
    ''' </summary>
    Dim User() As String

    Private Sub Up_User_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Window and button captions come from Parameter.ini lookups by key rather than fixed
        ' strings.
        Me.Text = Parameter.ini("Up_Terminal")
        Send.Text = Parameter.ini("Send")

    End Sub

    Public Sub Up_UserData(ByVal Userlist() As String)
        ReDim User(UBound(Userlist))
        ' User now refers to the caller's array; ShowDialog blocks until the form closes.
        User = Userlist
        Me.ShowDialog()
    End Sub

    Private Sub Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Send.Click
        Dim i As Integer
        Dim updata As Boolean = False
        Dim myds As New DataSet
        Dim sql, tmp As String
        Dim ids As String = ""
        Dim IP As String = ""
        ' Numeric fields of one user for SetUserDatas: indexes 0 to 18 come from the UserData row,
        ' and 19 holds the terminal's Tmpsize.
        Dim DataStr() As Integer = New Integer(19) {}
        ' Text fields: first name, employee ID and password, plus last name at index 3 when
        ' Language is ENGLISH.
        Dim demo_str() As String = New String(2) {}
        Dim port As Integer
        Dim fm As resultfm
        Dim mysb As New StringBuilder

        ' Two rows of 384 bytes, row 0 for finger1 and row 1 for finger2.
        Dim Fp(,) As Byte = New Byte(1, 383) {}
        Dim Finger1() As Byte = New Byte(383) {}
        Dim Finger2() As Byte = New Byte(383) {}
        Dim TerType As String
        ' The form is disabled during the upload, and DoEvents inside the loop keeps the progress
        ' bar and label repainting.
        Me.Enabled = False
        ProgressBarX1.Visible = True
        Label2.Visible = True
        Label2.Text = ""
        For i = 0 To Sub_TerminalID.Items.Count - 1
            If Sub_TerminalID.GetItemChecked(i) = True Then
                ' Selecting the checked item makes SelectedValue return that item's terminal ID.
                Sub_TerminalID.SelectedIndex = i
                ids = Sub_TerminalID.SelectedValue.ToString
                GetTerInfo(ids, IP, port)
                Dim j As Integer
                ' The progress bar restarts for each terminal and counts users, not terminals.
                ProgressBarX1.Maximum = UBound(User) + 1
                ProgressBarX1.Value = 0
                tmp = ""
                If IsIPExist(IP, port) = True Then
                    For j = 0 To UBound(User)
                        Application.DoEvents()
                        ProgressBarX1.Value = j + 1
                        Label2.Text = Parameter.ini("UU") & " " & User(j) & " " & Parameter.ini("Terminal") & ":" & ids & "   " & (j + 1) & "/" & ProgressBarX1.Maximum
                        sql = "Select * From UserData where user_id = " & User(j)
                        If Not IsConnOK() Then
                            Data_Connect()
                        End If

                        DataStr(19) = GetOneDataSet("TerminalInfo", "Tmpsize", "Terminal_Id='" & ids.Replace("'", "''") & "'")
                        ExecuteSQL(sql, myds, "UserData")
                        Using reader As DataTableReader = myds.CreateDataReader
                            With reader
                                Do While .Read
                                    DataStr(0) = .Item("overwrite")

                                    DataStr(1) = .Item("Designation_id")
                                    DataStr(2) = .Item("Department_id")
                                    DataStr(3) = .Item("group_id")

                                    DataStr(4) = .Item("status")
                                    DataStr(5) = .Item("work_mode")
                                    ' Hour and minute are taken from fixed positions, skipping the
                                    ' character at index 2; "08:30" gives 8 and 30.
                                    DataStr(6) = .Item("work_start").Substring(0, 2)
                                    DataStr(7) = .Item("work_start").Substring(3, 2)
                                    DataStr(8) = .Item("work_end").Substring(0, 2)
                                    DataStr(9) = .Item("work_end").Substring(3, 2)
                                    DataStr(10) = .Item("register_mode")
                                    DataStr(11) = .Item("card_state")
                                    ' Years are stored as an offset from 2000, so 2024 becomes 24.
                                    DataStr(12) = .Item("card_start").year - 2000
                                    DataStr(13) = .Item("card_start").month
                                    DataStr(14) = .Item("card_start").day
                                    DataStr(15) = .Item("card_end").year - 2000
                                    DataStr(16) = .Item("card_end").month
                                    DataStr(17) = .Item("card_end").day

                                    DataStr(18) = .Item("finger_num")
                                    ' Both buffers are reset to zeros for each row, so a finger
                                    ' that is not loaded is sent as 384 zero bytes.
                                    Finger1 = New Byte(383) {}
                                    Finger2 = New Byte(383) {}
                                    If DataStr(18) = 2 Then
                                        Finger1 = CType(.Item("finger1"), Byte())
                                        Finger2 = CType(.Item("finger2"), Byte())

                                    ElseIf DataStr(18) = 1 Then
                                        ' With one finger, whichever column is not DBNull is
                                        ' loaded and the other buffer stays zeroed.
                                        If .Item("finger1") Is DBNull.Value Then
                                            Finger2 = CType(.Item("finger2"), Byte())
                                        Else
                                            Finger1 = CType(.Item("finger1"), Byte())
                                        End If

                                    End If
                                    ReDim Fp(1, 383)
                                    Dim k As Int32
                                    For k = 0 To UBound(Finger1)
                                        Fp(0, k) = Finger1(k)
                                        Fp(1, k) = Finger2(k)
                                    Next


                                    demo_str(0) = .Item("firstname").ToString
                                    demo_str(1) = .Item("employee_id").ToString
                                    demo_str(2) = .Item("user_pw").ToString
                                    If Language = "ENGLISH" Then
                                        ' Preserve keeps the three fields already set; on later
                                        ' users the array already has four slots.
                                        ReDim Preserve demo_str(3)
                                        demo_str(3) = .Item("lastname").ToString

                                    End If
                                Loop
                            End With
                        End Using
                        ' A user with no UserData row is listed as failed and skipped through
                        ' NXTN, which moves on to the next user.
                        If myds.Tables("UserData").Rows.Count = 0 Then
                            tmp = tmp + User(j) & ","
                            GoTo NXTN
                        End If


                        ' When overwrite is 0 and the terminal already has the user, a note is
                        ' added and the upload is skipped; otherwise the user is sent.
                        If DataStr(0) = 0 Then
                            If IsUserRegistered(ids, IP, port, User(j), 1) = True Then
                                mysb.Append(Parameter.ini("User_id") & User(j) & Parameter.ini("IE") + Environment.NewLine)
                                GoTo NXTN
                            End If

                        End If

                        If Not IsConnOK() Then
                            Data_Connect()
                        End If

                        TerType = GetOneDataSet("TerminalInfo", "Type", "Terminal_Id='" & ids.Replace("'", "''") & "'")


                        ' For these terminal types, work modes 0, 1 and 3 become 2 when a password
                        ' is present and 4 when it is not. Mode 7 becomes 4, and register_mode is
                        ' set to match. In VB, comparing a string with Nothing treats it as empty.
                        If TerType = "870" OrElse TerType = "880" OrElse TerType = "830" Then
                            If DataStr(5) = 0 OrElse DataStr(5) = 1 OrElse DataStr(5) = 3 Then
                                If demo_str(2) <> Nothing Then
                                    DataStr(5) = 2
                                    DataStr(10) = 2
                                Else
                                    DataStr(5) = 4
                                    DataStr(10) = 4
                                End If
                            ElseIf DataStr(5) = 7 Then
                                DataStr(5) = 4
                                DataStr(10) = 4
                            End If
                        End If

                        If SetUserDatas(ids, IP, port, 1, User(j), DataStr, demo_str, Language, Fp) = True Then

                            ' On success the terminal/user pairing is written to USERTERM; on
                            ' failure the user joins the failure list.
                            sql = "Insert into USERTERM values( '" & ids.Replace("'", "''") & "' , " & User(j) & ")"
                            updata = True
                            If Not IsConnOK() Then
                                Data_Connect()
                            End If
                            Decide_Data(sql)


                        Else
                            tmp = tmp + User(j) & ","
                        End If
NXTN:
                    Next
                    ' The connection is closed after each terminal's user loop; later steps
                    ' reconnect through IsConnOK and Data_Connect.
                    Data_Close()
                    If tmp <> "" Then
                        ' Drops the trailing comma, so "5,9," becomes "5,9".
                        tmp = Strings.Left(tmp, tmp.Length - 1)
                        mysb.Append(Parameter.ini("UIT") & ":" & ids & Parameter.ini("ADIF") & vbCrLf & Parameter.ini("User_id") & tmp + Environment.NewLine)
                    Else
                        mysb.Append(Parameter.ini("UIT") & ":" & ids & Parameter.ini("ADIS") + Environment.NewLine)
                    End If
                Else
                    ' An unreachable terminal adds a single line with its IP, and none of its
                    ' users are attempted.
                    mysb.Append(Parameter.ini("Terminal") & " IP:" & IP + Parameter.ini("Disconnect") + Environment.NewLine)
                End If
            End If
        Next

        fm = New resultfm
        If fm.Visible = True Then
            fm.Focus()

        Else
            ' The collected report for all terminals is passed to resultfm, which is shown topmost
            ' and owned by this form.
            fm.Message = mysb.ToString
            fm.TopMost = True
            fm.Show(Me)

        End If
        ' The progress widgets are hidden and the form re-enabled only after every checked
        ' terminal has been processed.
        ProgressBarX1.Visible = False
        Label2.Visible = False
        Me.Enabled = True

    End Sub

End Class
