' Sends every row of the remote Designation table to each checked terminal and shows one report
' for all of them. For each checked item, the terminal id comes from the list, GetTerInfo resolves
' its address and port, and IsIPExist checks that it can be reached. Then the table is fetched and
' each row is passed to SCProtocol.SetDesignation. A success, failure or disconnect line per
' terminal builds up in a StringBuilder that a resultfm form displays.
Imports System.Text

Public Class Up_Designation

    Private Sub Send_Des_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Send_Des.Click
        Dim designation_name As String = ""
        Dim tempDs As DataSet
        Dim rf As resultfm
        Dim designation_id As Integer
        Dim ter As String
        Dim ip As String
        Dim portid As Integer
        Dim re As Boolean = False
        tempDs = New DataSet
        Dim tempterid As String = ""
        Dim message As StringBuilder
        ter = ""
        message = New StringBuilder
        For x As Integer = 0 To Sub_TerminalID.Items.Count - 1
            If Sub_TerminalID.GetItemChecked(x) = True Then
                ' SelectedValue only reflects the selected item, so item x is selected first to
                ' read its terminal id, which also moves the visible selection.
                Sub_TerminalID.SelectedIndex = x
                tempterid = Sub_TerminalID.SelectedValue.ToString
                CommonTool.GetTerInfo(tempterid, ter, portid)
                ' An unreachable terminal gets a disconnect line and is skipped without touching
                ' the database.
                If SCProtocol.IsIPExist(ter, portid) Then
                    If Not RemoteDB.IsConnOK Then
                        RemoteDB.Data_Connect()
                    End If
                    ' The table is fetched again for each reachable terminal, into the same
                    ' DataSet.
                    RemoteDB.GetDataSet("Designation", tempDs)
                    RemoteDB.Data_Close()
                    Using dtr As DataTableReader = tempDs.CreateDataReader
                        re = dtr.HasRows
                        Do While dtr.Read
                            designation_id = dtr("Designation_id")
                            designation_name = dtr("Designation_Name")
                            ' Putting the call before AndAlso means every row is still sent after
                            ' an earlier failure.
                            re = SCProtocol.SetDesignation(tempterid, ter, portid, 1, designation_id, designation_name) AndAlso re
                        Loop
                    End Using
                    ' This line reports success only when at least one row was sent and every row
                    ' sent to this terminal succeeded.
                    If re Then
                        message.Append(Parameter.ini("DIT") & ":" & tempterid & Parameter.ini("ADIS") + Environment.NewLine)
                    Else
                        message.Append(Parameter.ini("DIT") & ":" & tempterid & Parameter.ini("ADIF") + Environment.NewLine)
                    End If
                Else
                    message.Append(Parameter.ini("Terminal") & " IP:" & ter + Parameter.ini("Disconnect") + Environment.NewLine)
                End If
            End If
        Next
        rf = New resultfm
        If rf.Visible = True Then
            rf.Focus()
        Else
            ' The message holds the lines for all checked terminals, and the form is shown topmost
            ' and owned by this one.
            rf.Message = message.ToString
            rf.TopMost = True
            rf.Show(Me)
        End If
    End Sub

    Private Sub Up_Designation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Parameter.ini("Up_Terminal")
        Send_Des.Text = Parameter.ini("Send")
    End Sub
End Class
