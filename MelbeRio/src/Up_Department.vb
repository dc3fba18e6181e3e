' Pushes the whole department list to each terminal checked in Sub_TerminalID and reports the
' outcome for each terminal. For each checked item, the terminal's address is looked up and its
' reachability tested. Only then is the Department table read and sent one department at a time
' through SCProtocol.SetDepartment. The result lines collect in one StringBuilder and are shown in
' a resultfm window after the loop.
Imports MelbeRio.CommonTool
Public Class Up_Department

    Private Sub Send_Dep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Send_Dep.Click
        Dim Department_Name As String = ""
        Dim DS As DataSet
        Dim result As resultfm
        Dim Department_id As Integer
        Dim ip As String
        Dim port As Integer
        Dim signal As Boolean = False
        Dim num As Integer

        DS = New DataSet

        Dim Ter_id As String = ""
        ip = ""

        Dim msg As New System.Text.StringBuilder

        For num = 0 To Sub_TerminalID.Items.Count - 1

            If Sub_TerminalID.GetItemChecked(num) Then

                ' Selecting the item makes SelectedValue give this index's terminal id, and it
                ' moves the list's selection as a side effect.
                Sub_TerminalID.SelectedIndex = num
                Ter_id = Sub_TerminalID.SelectedValue.ToString
                GetTerInfo(Ter_id, ip, port)

                If SCProtocol.IsIPExist(ip, port) Then

                    If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()

                    ' The table is read again for every reachable terminal.
                    Call RemoteDB.GetDataSet("Department", DS)
                    RemoteDB.Data_Close()

                    Using DR As DataTableReader = DS.CreateDataReader

                        ' An empty table leaves signal False, so that terminal is reported as
                        ' failed.
                        signal = DR.HasRows

                        While DR.Read
                            Department_id = DR("Department_id")
                            Department_Name = DR("Department_Name")

                            ' Departments are sent one at a time. signal stays True only if every
                            ' send succeeds, which decides this terminal's line.
                            If Not SCProtocol.SetDepartment(Ter_id, ip, port, 1, Department_id, Department_Name) Then signal = False

                        End While

                    End Using

                    If signal Then

                        msg.Append(Parameter.ini("DIT") & ":" & Ter_id & Parameter.ini("ADIS") + System.Environment.NewLine)

                    Else

                        msg.Append(Parameter.ini("DIT") & ":" & Ter_id & Parameter.ini("ADIF") + System.Environment.NewLine)

                    End If

                Else
                    ' Unreachable terminals are listed by IP rather than by id.
                    msg.Append(Parameter.ini("Terminal") & " IP:" & ip + Parameter.ini("Disconnect") + System.Environment.NewLine)
                End If

            End If

        Next ' 結束迴圈判斷Terminal是否被充足

        result = New resultfm

        If result.Visible Then
            result.Focus()
        Else
            ' All lines appear together in a topmost window owned by this form.
            result.Message = msg.ToString
            result.TopMost = True
            result.Show(Me)
        End If
    End Sub

    Private Sub Up_Department_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Parameter.ini("Up_Terminal")
        Send_Dep.Text = Parameter.ini("Send")
    End Sub
End Class
