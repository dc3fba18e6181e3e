' Downloads user records from selected access terminals into the remote database. It can take
' every user a terminal lists, or one user whose card number is typed on the form. The Download
' button checks the single-user input and then calls Download_User, which walks each checked
' terminal and fetches its user list over SCProtocol. For each user it either links an existing
' database row to the terminal, or pulls the full record and fingerprint templates and stores them
' through RemoteDB.Add_User. Lists of linked, rejected and failed ids build one text report shown
' in a resultfm window, while Load and the radio handlers only switch which input boxes are
' visible for the current card mode.
Imports MelbeRio.Zalvilin.MelbeRio.WinAP

Public Class down_user

    ''' <summary>
    ''' Runs the whole download on the UI thread, one checked terminal at a time, and collects every
    ''' outcome into message_ so that one report appears after the last terminal. A terminal that
    ''' does not answer adds a disconnect line and is skipped. The other terminals are still
    ''' processed.
    ''' </summary>
    Private Sub Download_User()
        Dim message As resultfm
        Dim fngr1(), fngr2() As Byte
        Dim UserId As String
        Dim iport_ As Integer
        Dim Result_Add As Boolean = False
        Dim message_ As System.Text.StringBuilder
        Dim userinfo As String
        Dim ter_id = ""
        Dim ip = ""
        ' Numeric fields of one downloaded user, read by index below: 0 to 4 and 9, 10 are codes,
        ' 5 to 8 the work hours and minutes, 11 to 16 the card validity parts, 17 the finger
        ' count, 18 the template length and 19 the user id.
        Dim UserInfo_down() As UInt64
        Dim User_Attr_down() As String
        ' Fingerprint template bytes, read below as row 0 for the first finger and row 1 for the
        ' second.
        Dim RData_down(,) As Byte
        UserInfo_down = New UInt64(19) {}
        User_Attr_down = New String(2) {}
        RData_down = New Byte(0, 0) {}
        ' One table is reused for every user, and Hashtable.Add throws on a key that is already
        ' present, so it is cleared after each user.
        Dim ht As New Hashtable
        Dim AddComplete As String
        ' Collects, across all terminals, the ids whose Add_User call returned False, each
        ' followed by a comma.
        Dim AddFalse As String
        Dim ads As String
        Dim ApplyUserTotleCount As Integer
        Dim ApplyUsers() As String = Nothing
        Dim errorid As String
        ' Disabling the form matters because Application.DoEvents in the loop lets queued clicks
        ' run; with the form enabled a second Download click could start a nested run.
        Me.Enabled = False
        AddFalse = ""
        message_ = New System.Text.StringBuilder
        Me.ProgressBar.Visible = True
        Me.StatusLabel.Visible = True
        Me.StatusLabel.Text = ""
        For i As Integer = 0 To Sub_TerminalID.Items.Count - 1
            If Sub_TerminalID.GetItemChecked(i) Then
                ' Selecting the checked row is what makes SelectedValue return that row's terminal
                ' id.
                Sub_TerminalID.SelectedIndex() = i
                ter_id = Sub_TerminalID.SelectedValue.ToString
                CommonTool.GetTerInfo(ter_id, ip, iport_)
                ' Both lists start with the same label prefix and grow by an id plus " , " per
                ' user, so their length tells later whether anything was added.
                ads = Parameter.ini("User_id") & " : "
                errorid = Parameter.ini("User_id") & " : "
                AddComplete = ""
                If SCProtocol.IsIPExist(ip, iport_) Then
                    Parameter.cmd = "User"
                    ' The count returned here drives both the progress bar and the loop bound, and
                    ' ApplyUsers is expected to hold at least that many ids.
                    ApplyUserTotleCount = SCProtocol.GetUserList(ter_id, ip, iport_, 1, ApplyUsers)
                    Me.ProgressBar.Maximum = ApplyUserTotleCount
                    Me.ProgressBar.Value = 0
                    If Radio1.Checked = True Then
                        For j As Integer = 0 To ApplyUserTotleCount - 1
                            Application.DoEvents()
                            Me.ProgressBar.Value = j + 1
                            Me.StatusLabel.Text = "Add USERID " & ApplyUsers(j) & " in TER " & ter_id
                            ' Only all-digit ids go on, because the id is put unquoted into the
                            ' database filter and insert text below; empty or non-numeric ids are
                            ' listed as errors and skipped.
                            If String.IsNullOrEmpty(ApplyUsers(j)) OrElse Not System.Text.RegularExpressions.Regex.IsMatch(ApplyUsers(j), "\A[0-9]+\z") Then
                                errorid = errorid & ApplyUsers(j) & " , "
                                Continue For
                            End If
                            UserId = ""
                            UserId = "User_id =" & ApplyUsers(j)
                            ' The connection is closed at the end of each terminal, so it is
                            ' reopened here on demand.
                            If Not RemoteDB.IsConnOK() Then
                                RemoteDB.Data_Connect()
                            End If
                            userinfo = RemoteDB.GetOneDataSet("UserData", "User_Id", UserId)
                            ' Any result other than "0" is taken as an existing user row, so the
                            ' user is only linked to this terminal and listed in ads, with nothing
                            ' fetched from the device.
                            If userinfo <> "0" Then
                                ' Single quotes in the terminal id are doubled so that it stays
                                ' one SQL string literal.
                                UserId = "Insert Into UserTerm Values('" & ter_id.Replace("'", "''") & "'," & ApplyUsers(j) & ")"
                                RemoteDB.Decide_Data(UserId)
                                ads = ads & ApplyUsers(j) & " , "
                            Else
                                SCProtocol.wait(0.5)
                                Try
                                    Dim reValue As Integer = SCProtocol.GetUserDatas(ter_id, ip, iport_, 1, ApplyUsers(j), UserInfo_down, User_Attr_down, RData_down, Parameter.Language)
                                    ' A result of &H30 is retried every 80 ms with no cap on
                                    ' tries, so the loop only ends when the terminal returns
                                    ' another code.
                                    If reValue = &H30 Then
                                        While reValue = &H30
                                            System.Threading.Thread.Sleep(80)
                                            reValue = SCProtocol.GetUserDatas(ter_id, ip, iport_, 1, ApplyUsers(j), UserInfo_down, User_Attr_down, RData_down, Parameter.Language)
                                        End While
                                    End If
                                    ' Only &H0 counts as success; any other final code lists the
                                    ' id in errorid.
                                    If reValue = &H0 Then
                                        ht.Add("user_pw", User_Attr_down(2))
                                        ht.Add("firstname", User_Attr_down(0))
                                        ht.Add("Employee_id", User_Attr_down(1))
                                        If Parameter.Language = "ENGLISH" Then
                                            ht.Add("lastname", User_Attr_down(3))
                                        End If
                                        ' Hours and minutes are padded to two digits, so values 8
                                        ' and 5 give "08:05"; the year part of the card dates
                                        ' below is not padded.
                                        ht.Add("work_start", Format(UserInfo_down(5), "00") & ":" & Format(UserInfo_down(6), "00"))
                                        ht.Add("work_end", Format(UserInfo_down(7), "00") & ":" & Format(UserInfo_down(8), "00"))
                                        ht.Add("card_start", UserInfo_down(11) & "/" & Format(UserInfo_down(12), "00") & "/" & Format(UserInfo_down(13), "00"))
                                        ht.Add("card_end", UserInfo_down(14) & "/" & Format(UserInfo_down(15), "00") & "/" & Format(UserInfo_down(16), "00"))
                                        ht.Add("user_id", CLng(UserInfo_down(19)))
                                        ht.Add("designation_id", UserInfo_down(0))
                                        ht.Add("department_id", UserInfo_down(1))
                                        ht.Add("group_id", UserInfo_down(2))
                                        ht.Add("Status", UserInfo_down(3))
                                        ht.Add("work_mode", UserInfo_down(4))
                                        ht.Add("register_mode", UserInfo_down(9))
                                        ht.Add("card_State", UserInfo_down(10))
                                        ht.Add("finger_num", UserInfo_down(17))
                                        ht.Add("Regdate", Date.Now.ToShortDateString)
                                        ht.Add("Reguser", Parameter.RegUser)
                                        ' Element 18 is the template length. When it is 0, both
                                        ' arrays are empty, and Add_User throws for a finger count
                                        ' of 1.
                                        ReDim fngr1(CInt(UserInfo_down(18) - 1))
                                        ReDim fngr2(CInt(UserInfo_down(18) - 1))
                                        ' A count of 2 copies both template rows, 1 copies only
                                        ' the first, and any other count leaves both arrays
                                        ' zero-filled at the template length.
                                        If UserInfo_down(17) = 2 Then
                                            For k As Integer = 0 To UserInfo_down(18) - 1
                                                fngr1(k) = RData_down(0, k)
                                                fngr2(k) = RData_down(1, k)
                                            Next
                                        ElseIf UserInfo_down(17) = 1 Then
                                            For k2 As Integer = 0 To UserInfo_down(18) - 1
                                                fngr1(k2) = RData_down(0, k2)
                                            Next
                                        End If
                                        ' The finger count is passed with the arrays so Add_User
                                        ' knows how many of them hold data.
                                        Result_Add = RemoteDB.Add_User(ht, fngr1, fngr2, UserInfo_down(17))
                                        ' The terminal link row is only written after the user row
                                        ' has been added; on failure the id from element 19 goes
                                        ' to AddFalse instead.
                                        If Result_Add = True Then
                                            UserId = "Insert Into UserTerm Values('" & ter_id.Replace("'", "''") & "'," & ApplyUsers(j) & ")"
                                            RemoteDB.Decide_Data(UserId)
                                        Else
                                            AddFalse = AddFalse & CLng(UserInfo_down(19)).ToString & ","
                                        End If
                                        ht.Clear()
                                    Else
                                        errorid = errorid & ApplyUsers(j) & " , "
                                    End If
                                Catch ex As Exception
                                    ' An exception for one user is added to the report, and the
                                    ' loop goes on with the next user with an empty table.
                                    message_.Append(ex.ToString)
                                    message_.Append(System.Environment.NewLine)
                                    ht.Clear()
                                End Try
                            End If
                        Next
                    Else
                        ' Single-user mode: decimal and hex card modes take the number from
                        ' TextBox1, while other modes need both the company id and the identity
                        ' box.
                        If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
                           Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                            If TextBox1.Text = "" Then
                                MsgBox(Parameter.ini("PleaseEnter") & Parameter.ini("User_id") & "!", MsgBoxStyle.Critical)
                                ' Return leaves the method straight away, so the report and the
                                ' end-of-method steps that reset the form do not run for this
                                ' input.
                                Return
                            End If
                        Else
                            If String.IsNullOrEmpty(txtCompanyId.Text) = True _
                               Or String.IsNullOrEmpty(txtIdentity.Text) = True Then
                                MsgBox(Parameter.ini("PleaseEnter") & Parameter.ini("User_id") & "!", MsgBoxStyle.Critical)
                                Return
                            End If
                        End If
                        Dim strOneUserid As String = String.Empty
                        If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
                              Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                            strOneUserid = MelbeRioContext.Current.CardManage.getSourceCard(TextBox1.Text, False)
                        Else
                            strOneUserid = MelbeRioContext.Current.CardManage.getSourceCard(txtCompanyId.Text, txtIdentity.Text, False)
                        End If
                        ' The id derived from the card input must be all digits, for the same
                        ' reason as in the all-users loop; if not, this terminal is skipped and
                        ' the next checked one is tried.
                        If String.IsNullOrEmpty(strOneUserid) OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOneUserid, "^[0-9]+$") Then
                            MsgBox(Parameter.ini("PleaseEnter") & Parameter.ini("User_id") & "!", MsgBoxStyle.Critical)
                            Continue For
                        End If
                        UserId = "User_id =" & strOneUserid
                        If Not RemoteDB.IsConnOK() Then
                            RemoteDB.Data_Connect()
                        End If
                        ' The user is only fetched when the terminal's own list contains the
                        ' derived id; otherwise the connection is closed, a message is shown and
                        ' the next terminal is tried.
                        If Array.IndexOf(ApplyUsers, strOneUserid) <> -1 Then
                            Dim reValue As Integer = SCProtocol.GetUserDatas(ter_id, ip, iport_, 1, strOneUserid, UserInfo_down, User_Attr_down, RData_down, Parameter.Language)
                            If reValue = &H30 Then
                                While reValue = &H30
                                    System.Threading.Thread.Sleep(80)
                                    reValue = SCProtocol.GetUserDatas(ter_id, ip, iport_, 1, strOneUserid, UserInfo_down, User_Attr_down, RData_down, Parameter.Language)
                                End While
                            End If
                            ' In this path a non-zero final code adds nothing to ads or errorid,
                            ' so the summary below falls to its first branch.
                            If reValue = 0 Then
                                userinfo = RemoteDB.GetOneDataSet("UserData", "User_Id", UserId)
                                ' An existing row and its terminal links are deleted before the
                                ' new record is added, so the download replaces the user; if
                                ' Add_User then fails, the user has no row and the id is listed in
                                ' AddFalse.
                                If userinfo <> "0" Then
                                    UserId = "Delete From UserData Where User_Id = " & strOneUserid
                                    RemoteDB.Decide_Data(UserId)
                                    UserId = "Delete from userterm where user_id = " & strOneUserid
                                    RemoteDB.Decide_Data(UserId)
                                End If
                                ht.Add("user_pw", User_Attr_down(2))
                                ht.Add("firstname", User_Attr_down(0))
                                ht.Add("Employee_id", User_Attr_down(1))
                                If Parameter.Language = "ENGLISH" Then
                                    ht.Add("lastname", User_Attr_down(3))
                                End If
                                ht.Add("work_start", Format(UserInfo_down(5), "00") & ":" & Format(UserInfo_down(6), "00"))
                                ht.Add("work_end", Format(UserInfo_down(7), "00") & ":" & Format(UserInfo_down(8), "00"))
                                ht.Add("card_start", UserInfo_down(11) & "/" & Format(UserInfo_down(12), "00") & "/" & Format(UserInfo_down(13), "00"))
                                ht.Add("card_end", UserInfo_down(14) & "/" & Format(UserInfo_down(15), "00") & "/" & Format(UserInfo_down(16), "00"))
                                ht.Add("user_id", CLng(UserInfo_down(19)))
                                ht.Add("designation_id", UserInfo_down(0))
                                ht.Add("department_id", UserInfo_down(1))
                                ht.Add("group_id", UserInfo_down(2))
                                ht.Add("Status", UserInfo_down(3))
                                ht.Add("work_mode", UserInfo_down(4))
                                ht.Add("register_mode", UserInfo_down(9))
                                ht.Add("card_State", UserInfo_down(10))
                                ht.Add("finger_num", UserInfo_down(17))
                                ' Date.Today.ToString includes a midnight time part, unlike the
                                ' ToShortDateString value used in the all-users path.
                                ht.Add("Regdate", Date.Today.ToString)
                                ht.Add("Reguser", Parameter.RegUser)
                                ReDim fngr1(CInt(UserInfo_down(18) - 1))
                                ReDim fngr2(CInt(UserInfo_down(18) - 1))
                                If UserInfo_down(17) = 2 Then
                                    For k As Integer = 0 To UserInfo_down(18) - 1
                                        fngr1(k) = RData_down(0, k)
                                        fngr2(k) = RData_down(1, k)
                                    Next
                                ElseIf UserInfo_down(17) = 1 Then
                                    For k2 As Integer = 0 To UserInfo_down(18) - 1
                                        fngr1(k2) = RData_down(0, k2)
                                    Next
                                End If
                                Result_Add = RemoteDB.Add_User(ht, fngr1, fngr2, UserInfo_down(17))
                                If Result_Add = True Then
                                    UserId = "Insert Into UserTerm Values('" & ter_id.Replace("'", "''") & "'," & strOneUserid & ")"
                                    RemoteDB.Decide_Data(UserId)
                                Else
                                    AddFalse = AddFalse & CLng(UserInfo_down(19)).ToString & ","
                                End If
                                ht.Clear()
                            End If
                        Else
                            RemoteDB.Data_Close()
                            MsgBox(Parameter.ini("User_id") & Parameter.ini("INITT") & "!", MsgBoxStyle.Critical)
                            Continue For
                        End If
                    End If
                    ' The connection is closed after each terminal; the IsConnOK checks reopen it
                    ' for the next one.
                    RemoteDB.Data_Close()
                    ' When neither list grew past its prefix, the terminal gets the plain ADIS
                    ' line; otherwise the error and linked lists are added as separate lines.
                    If ads.Length = 9 AndAlso errorid.Length = 9 Then
                        message_.Append(Parameter.ini("ADIS") & "!")
                        message_.Append(System.Environment.NewLine)
                    Else
                        If errorid.Trim.Length > 9 Then
                            ' Left with two fewer characters drops the final comma and the space
                            ' after it, leaving the space that came before the comma.
                            errorid = Microsoft.VisualBasic.Left(errorid, errorid.Length - 2)
                            AddComplete = errorid & Parameter.ini("IF") & "!" & vbCrLf
                        End If
                        If ads.Trim.Length > 9 Then
                            ads = Microsoft.VisualBasic.Left(ads, ads.Length - 2)
                            AddComplete = AddComplete + (ads & Parameter.ini("IE") & "!" & vbCrLf)
                        End If
                        ' If both lists failed the trimmed-length test even though the outer check
                        ' saw a change, the ADIS line is used so the terminal still gets an entry.
                        If String.IsNullOrEmpty(AddComplete) Then
                            AddComplete = Parameter.ini("ADIS") & "!"
                        End If
                        message_.Append(AddComplete)
                        message_.Append(System.Environment.NewLine)
                    End If
                Else
                    message_.Append(Parameter.ini("Terminal") & " IP:" & ip + Parameter.ini("Disconnect"))
                    message_.Append(System.Environment.NewLine)
                End If
            End If
        Next
        ' The length is used as a condition, so any non-zero length counts as true; the Substring
        ' then drops the single trailing comma.
        If AddFalse.Length Then
            AddFalse = AddFalse.Substring(0, AddFalse.Length - 1)
            message_.Append(Parameter.ini("FormatErro") + ": " + AddFalse)
            message_.Append(System.Environment.NewLine)
        End If
        ' A new resultfm is created on every run, so it is not yet visible and the Else branch is
        ' the one that shows the report, owned by this form and kept on top.
        message = New resultfm
        If message.Visible Then
            message.Focus()
        Else
            message.Message = message_.ToString
            message.TopMost = True
            message.Show(Me)
        End If
        ' These steps restore the form only after the report is shown; they are skipped when the
        ' method returns early on empty single-user input.
        Me.ProgressBar.Visible = False
        Me.StatusLabel.Visible = False
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Single-user input is checked with CheckCardNo before any terminal is contacted; a non-empty
    ''' message means the input is rejected and the download is not started. The all-users mode
    ''' skips this check.
    ''' </summary>
    Private Sub Download_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Download.Click
        If Radio2.Checked Then
            If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
               Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                Dim msg As String = MelbeRioContext.Current.CardManage.CheckCardNo(TextBox1.Text, "")
                If Not String.IsNullOrEmpty(msg) Then
                    MessageBox.Show(msg)
                    Exit Sub
                End If
            Else
                Dim msg As String = MelbeRioContext.Current.CardManage.CheckCardNo(txtCompanyId.Text, txtIdentity.Text)
                If Not String.IsNullOrEmpty(msg) Then
                    MessageBox.Show(msg)
                    Exit Sub
                End If
            End If
        End If
        Download_User()
    End Sub

    ''' <summary>
    ''' Runs whenever the form closes, whether or not a download took place.
    ''' </summary>
    Private Sub down_user_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        UserData.GetAllUserData()
    End Sub

    ''' <summary>
    ''' Sets the localized captions and shows the input boxes for the current card mode; RadioSel is
    ''' not called here, so Label2 and the boxes follow the card mode alone until a radio button
    ''' changes.
    ''' </summary>
    Private Sub down_user_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = Parameter.ini("Download_PC")
        Download.Text = Parameter.ini("Download")
        Radio1.Text = Parameter.ini("DownAllUser")
        Radio2.Text = Parameter.ini("DownOneUser")
        Label2.Text = Parameter.ini("User_id")
        TextBox1.Visible = False
        txtCompanyId.Visible = False
        txtIdentity.Visible = False
        If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
               Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
            TextBox1.Visible = True
            txtCompanyId.Visible = False
            txtIdentity.Visible = False
        Else
            TextBox1.Visible = False
            txtCompanyId.Visible = True
            txtIdentity.Visible = True
        End If
    End Sub

    Private Sub Radio2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio2.CheckedChanged
        RadioSel()
    End Sub

    Private Sub Radio1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio1.CheckedChanged
        RadioSel()
    End Sub

    ''' <summary>
    ''' Both radio handlers call this, so one switch runs it twice, once for the button turning off
    ''' and once for the one turning on, and both calls give the same result. All-users mode hides
    ''' the label and every input; single-user mode shows the label and the boxes for the card mode.
    ''' </summary>
    Private Sub RadioSel()
        If Radio1.Checked = True Then
            TextBox1.Visible = False
            Label2.Visible = False
            txtCompanyId.Visible = False
            txtIdentity.Visible = False
        Else
            Label2.Visible = True
            If MelbeRioContext.Current.CardManage.CardMode = CardMode.Decimal _
               Or MelbeRioContext.Current.CardManage.CardMode = CardMode.Hex Then
                TextBox1.Visible = True
                txtCompanyId.Visible = False
                txtIdentity.Visible = False
            Else
                TextBox1.Visible = False
                txtCompanyId.Visible = True
                txtIdentity.Visible = True
            End If
        End If
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

    End Sub

End Class
