''' <summary>
''' Removes a given list of users from each terminal checked in the dialog, then drops their
''' user–terminal rows from the database. Del_UserData must be called first: it stores the list in
''' User and opens the form modally, and the click handler reads that array. For each checked
''' terminal the handler looks up its address, skips unreachable ones and deletes each registered
''' user on the device. It then writes one log line per terminal and shows the log in a result
''' window.
''' </summary>
Public Class del_user_ter
    Inherits MelbeRio.SubAdd
    Dim User() As String
    Public Sub Del_UserData(ByVal Userlist() As String)
        ReDim User(UBound(Userlist))
        User = Userlist
        Me.ShowDialog()
    End Sub

    Private Sub del_user_ter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = CStr(ini.Item("Del_User_Terminal"))
        Del_user.Text = CStr(ini.Item("Del"))
    End Sub

    Private Sub Del_user_Click(sender As System.Object, e As System.EventArgs) Handles Del_user.Click
        Dim Hostip As String = ""
        Dim Portstr As String = ""
        Dim Port As Integer
        Dim Result As Boolean = False
        Dim loggerdata As New System.Text.StringBuilder
        Dim TerminalIDStr As String = ""

        ' The form stays disabled while work runs so the checked list can't change mid-loop; it is
        ' re-enabled after the loop.
        Me.Enabled = False
        ProgressBar.Visible = True
        StatusLabel.Visible = True


        For i As Integer = 0 To Sub_TerminalID.Items.Count - 1
            If Sub_TerminalID.GetItemChecked(i) Then
                ' Selecting the item makes SelectedValue return the terminal ID for index i.
                Sub_TerminalID.SelectedIndex = i
                TerminalIDStr = Sub_TerminalID.SelectedValue.ToString()
                CommonTool.GetTerInfo(TerminalIDStr, Hostip, Port)
                ProgressBar.Maximum = UBound(User) + 1
                ProgressBar.Value = 0
                If IsIPExist(Hostip, Port) Then
                    For userindex As Integer = 0 To UBound(User)
                        ' Lets the progress bar and status label repaint between the blocking
                        ' device calls.
                        System.Windows.Forms.Application.DoEvents()
                        ProgressBar.Value = userindex + 1
                        StatusLabel.Text = ini.Item("DU") & ": " & User(userindex) & ini.Item("Terminal") & ": " & TerminalIDStr
                        ' Reset for each user so an unregistered user counts as not deleted.
                        Result = False
                        If IsUserRegistered(TerminalIDStr, Hostip, Port, User(userindex), 1) Then
                            Result = DeleteUser(TerminalIDStr, User(userindex), Hostip, Port, 1)
                        End If
                        If Result Then
                            If Not IsConnOK() Then Data_Connect()
                            ' Only numeric IDs without "&" are spliced into the SQL, and the
                            ' terminal ID has its quotes doubled.
                            If IsNumeric(User(userindex)) AndAlso Not User(userindex).Contains("&") Then
                                Decide_Data("Delete from userterm where user_id = " + User(userindex) + " and terminal_id = '" + Replace(TerminalIDStr, "'", "''") + "'")
                            End If
                        End If
                    Next
                    Data_Close()
                    ' Result holds only the last user's outcome, so with three users where only
                    ' the third fails, the terminal is logged as failed.
                    If Result Then
                        loggerdata.Append(ini.Item("UIT") & ":" & TerminalIDStr & ini.Item("LogDeleted") + System.Environment.NewLine)
                    Else
                        loggerdata.Append(ini.Item("UIT") & ":" & TerminalIDStr & ini.Item("LogDeleteFail") + System.Environment.NewLine)
                    End If
                Else
                    loggerdata.Append(ini.Item("Terminal") & " IP:" & Hostip + ini.Item("Disconnect") + System.Environment.NewLine)
                End If

            End If
        Next
        ProgressBar.Visible = False
        StatusLabel.Visible = False
        Me.Enabled = True

        Dim resultform As New resultfm
        If resultform.Visible Then
            resultform.Focus()
        Else
            resultform.Message = loggerdata.ToString()
            resultform.TopMost = True
            resultform.Show(Me)
        End If
    End Sub
End Class
