' Saves the terminal settings entered on this form to the remote database and then to the terminal
' itself. The Set_Ter click handler checks the form and looks in the TerminalInfo table for an ID
' or IP/port clash. It then packs every field into one Hashtable keyed by column name. That table
' goes to Add_Terminal_DB or Mod_Terminal_DB, depending on Parameter.Status. The same values are
' then pushed one by one to the terminal through SCProtocol, ending with a save and a reboot, and
' the database outcome is reported last.
Imports System.Security
Imports System.Runtime.InteropServices.Marshal
Imports ADODB
Imports System.Data.OleDb


Partial Public Class Set_Terminal
    Inherits SubForm

    ''' <summary>
    ''' Runs the whole save in order: format check, duplicate check, building ht, database write,
    ''' device push, then the database result message. Every early Exit Sub comes before the
    ''' database write, so a rejected form leaves both the table and the terminal unchanged.
    ''' </summary>
    Private Sub Set_Ter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_Ter.Click
        Dim TIP As String
        Dim Tid As String
        Dim TPort As Integer
        Dim FPV As String
        Dim Retrun As Boolean
        Dim ht As New Hashtable()
        Dim i As String
        ' Retrun stays False unless Add_Terminal_DB or Mod_Terminal_DB returns True, and it is
        ' read only by the final message block.
        Retrun = False


        '1先验证格式是否填写完全
        If Decide_Terminal() = False Then
            Exit Sub
        End If

        TIP = CStr(CInt(IP_1.Text)) & "." & CStr(CInt(IP_2.Text)) & "." & CStr(CInt(IP_3.Text)) & "." & CStr(CInt(IP_4.Text))
        TPort = CInt(Ter_Port.Text)
        ' Default duplicate filter: a row clashes if it has the same ID, or the same IP together
        ' with the same port. The port is compared unquoted as a number, while the ID and IP are
        ' quoted text.
        FPV = "Terminal_ID = '" & CStr(CInt(Ter_id.Text)) & "' or (Terminal_IP = '" & TIP & "' and CONNECTION_PORT = " & TPort & ")"


        ' The connection is opened only if it is not already up, and it is closed again right
        ' after the duplicate lookup.
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If

        '2.用于判断Terminal_ID是否重复
        If Parameter.Status = "Mod" Then
            ' In modify mode, DataS(0) and DataS(24) are compared with the entered ID and IP. If
            ' both match, no lookup is made and i is set to "0", which passes the check. If only
            ' the ID matches, only the IP is searched, without the port. If only the IP matches,
            ' only the ID is searched, and if neither matches the combined filter is used.
            If CInt(Ter_id.Text) = CInt(Parameter.DataS(0)) AndAlso TIP = Parameter.DataS(24) Then
                i = "0"
            ElseIf CInt(Ter_id.Text) = CInt(Parameter.DataS(0)) Then
                FPV = "Terminal_IP = '" & TIP & "'"
                i = RemoteDB.GetOneDataSet("TerminalInfo", "Terminal_id", FPV)
            ElseIf TIP = Parameter.DataS(24) Then
                FPV = "Terminal_ID = '" & CInt(Ter_id.Text) & "'"
                i = RemoteDB.GetOneDataSet("TerminalInfo", "Terminal_id", FPV)
            Else
                i = RemoteDB.GetOneDataSet("TerminalInfo", "Terminal_id", FPV)
            End If
        Else
            ' In add mode the combined filter is always used, so any row with the same ID, or the
            ' same IP and port, blocks the save.
            i = RemoteDB.GetOneDataSet("TerminalInfo", "Terminal_id", FPV)
        End If
        RemoteDB.Data_Close()
        ' Any value other than "0", whether from the lookup or the shortcut above, stops the save
        ' with the "TDHE" message before anything is written.
        If i <> "0" Then
            MsgBox(Parameter.ini("TDHE") & "!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Tid is the normalised ID ("007" becomes "7"). It is used both as the Terminal_id value
        ' and as the first argument of every SCProtocol call below.
        Tid = CStr(CInt(Ter_id.Text))
        ' Keys added here are the ones read back by name during the device push. Hashtable.Add
        ' raises an exception on a repeated key, so each key may be added only once per click.
        ht.Add("Terminal_id", Tid)
        ht.Add("Terminal_Title", Ter_Title.Text)
        ht.Add("Terminal_Name", Ter_Name.Text)
        ht.Add("SuperC_IP", TextBox1.Text)
        ' Hour and minute are padded to two digits and joined, so 7 and 5 give "0705".
        ht.Add("Maintain_Time", Format(CInt(Main_Time_Hour.Text), "00") & Format(CInt(Main_Time_Minute.Text), "00"))

        ht.Add("Terminal_IP", TIP)
        ht.Add("Terminal_Subnet", CStr(CInt(Subnet_1.Text)) & "." & CStr(CInt(Subnet_2.Text)) & "." & CStr(CInt(Subnet_3.Text)) & "." & CStr(CInt(Subnet_4.Text)))
        ht.Add("Terminal_Gateway", CStr(CInt(Gateway_1.Text)) & "." & CStr(CInt(Gateway_2.Text)) & "." & CStr(CInt(Gateway_3.Text)) & "." & CStr(CInt(Gateway_4.Text)))
        ht.Add("Terminal_DNS", CStr(CInt(Dns_1.Text)) & "." & CStr(CInt(Dns_2.Text)) & "." & CStr(CInt(Dns_3.Text)) & "." & CStr(CInt(Dns_4.Text)))

        ' Values in ht are of mixed types. Type and Tmpsize hold the selected items and
        ' Security_Level the selected value. Double_Clock_Time, Screen_Saver and Connection_Port
        ' hold Integers, and the rest are strings.
        ht.Add("Type", Ter_Type.SelectedItem)

        ' Door_Control is inverted for types "630" and "830": with Access_Open checked they get
        ' "0" and every other type gets "1", and unchecked reverses this. Accessory is forced to
        ' "0" when Access_Open is checked. Otherwise it takes the Accessory list's selected index,
        ' so the third item gives "2".
        If Access_Open.Checked = True Then
            If Ter_Type.SelectedItem = "630" OrElse Ter_Type.SelectedItem = "830" Then
                ht.Add("Door_Control", "0")
            Else
                ht.Add("Door_Control", "1")
            End If
            ht.Add("Accessory", "0")
        Else
            If Ter_Type.SelectedItem = "630" OrElse Ter_Type.SelectedItem = "830" Then
                ht.Add("Door_Control", "1")
            Else
                ht.Add("Door_Control", "0")
            End If

            ht.Add("Accessory", Me.Accessory.SelectedIndex.ToString())
        End If


        ' These entries store each list's SelectedIndex as text, so their stored meaning depends
        ' on the item order in each list.
        ht.Add("Master_Slave", Me.Master_Slave.SelectedIndex.ToString())
        ht.Add("External_Reader", Me.External_Reader.SelectedIndex.ToString())
        ht.Add("WG_Input", Me.WG_Input.SelectedIndex.ToString())
        If WG_Output_Open.Checked = True Then
            ht.Add("WG_output", "1")
        Else
            ht.Add("WG_output", "0")
        End If
        ht.Add("WG_Output_Format", WG_Output.SelectedIndex.ToString())
        ' The raw card format gives "0" and any other choice gives "1".
        If Cardid_Format_Raw.Checked = True Then
            ht.Add("Card_Display", "0")
        Else
            ht.Add("Card_Display", "1")
        End If
        If DB_Clock_Open.Checked = True Then
            ht.Add("Double_clock", "1")
        Else
            ht.Add("Double_clock", "0")
        End If
        ht.Add("Double_Clock_Time", CInt(Me.Last_Scan_Time.Text))
        If Keyin_id_Yes.Checked = True Then
            ht.Add("Keyin_Card", "1")
        Else
            ht.Add("Keyin_Card", "0")
        End If
        If Access_Event_Recorded.Checked = True Then
            ht.Add("Record_Fail_Event", "1")
        Else
            ht.Add("Record_Fail_Event", "0")
        End If
        ht.Add("Late_Time", Late_Time.Text)
        If Funkey_Mode_Manual.Checked = True Then
            ht.Add("Functionkey_Mode", "1")
        Else
            ht.Add("Functionkey_Mode", "0")
        End If
        ht.Add("Screen_Saver", CInt(Lcd_Sleep_Time.Text))
        ht.Add("Connection_Port", CInt(Ter_Port.Text))
        ht.Add("Tmpsize", Tmpsize.SelectedItem)

        ' Types "870", "880" and "830" get no FP_Verification, Security_Level or Dup_FP entries.
        ' The device push uses the same type test, so those keys are read only when they were
        ' added.
        If Ter_Type.SelectedItem <> "870" AndAlso Ter_Type.SelectedItem <> "880" AndAlso Ter_Type.SelectedItem <> "830" Then
            If FP_Mode_N.Checked = True Then
                ht.Add("FP_Verification", "0")
            Else
                ht.Add("FP_Verification", "1")
            End If

            ht.Add("Security_Level", Security_Level.SelectedValue)
            ' Checking Dup_FP_Allowed stores "0", and leaving it unchecked stores "1".
            If Dup_FP_Allowed.Checked = True Then
                ht.Add("Dup_FP", "0")
            Else
                ht.Add("Dup_FP", "1")
            End If
        End If

        If Key_No.Checked = True Then
            ht.Add("Key_Switch", "0")
        Else
            ht.Add("Key_Switch", "1")
        End If
        ' Conn_Key is the six key boxes joined in order, so "1" through "6" give "123456".
        ht.Add("Conn_Key", Key_1.Text & Key_2.Text & Key_3.Text & Key_4.Text & Key_5.Text & Key_6.Text)

        '从这里后开始数据库操作
        If Parameter.Status = "Add" Then
            ' Any Status other than "Add" takes the modify path.
            Retrun = Add_Terminal_DB(ht)
        Else
            Retrun = Mod_Terminal_DB(ht)
        End If


        ' The database write has already happened at this point. When SCProtocol.IsIPExist is
        ' False, the row stays saved and only the device push is skipped, with the "Disconnect"
        ' message.
        If SCProtocol.IsIPExist(TIP, TPort) Then
            ' Key_Switch and Conn_Key are copied into the shared Parameter before the first device
            ' call is made.
            Parameter.Key_Switch = ht("Key_Switch")
            Parameter.Conn_Key = ht("Conn_Key")
            ProgressBar1.Visible = True
            Label60.Visible = True
            ' DoEvents lets the progress bar and label repaint between the blocking SCProtocol
            ' calls.
            Application.DoEvents()

            ProgressBar1.Value = 1
            Label60.Text = "Set Terminal Title"
            ' Setting the title acts as the gate: if it fails, no other parameter is sent and the
            ' "Tid"/"IER" message is shown. Each later step reports its own failure in a message
            ' box, and the push then continues with the next step.
            If SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 0, ht("Terminal_Title")) Then

                ' This is the same type test used when ht was built, so progress steps 2 to 4 run
                ' only for types other than "870", "880" and "830".
                If Ter_Type.SelectedItem <> "870" AndAlso Ter_Type.SelectedItem <> "880" AndAlso Ter_Type.SelectedItem <> "830" Then

                    Application.DoEvents()

                    ProgressBar1.Value = 2
                    Label60.Text = "Set Security Level"
                    ' The security level is sent straight from the control's SelectedValue rather
                    ' than read from ht.
                    If Not SCProtocol.SetSecurityLevel((Tid), TIP, TPort, 1, Me.Security_Level.SelectedValue) Then
                        MsgBox("Set Security Level is error!", MsgBoxStyle.Critical)
                    End If

                    Application.DoEvents()

                    ProgressBar1.Value = 3
                    Label60.Text = "Set Duplicate FP"
                    If Not SCProtocol.DupFP(Tid, TIP, TPort, 1, ht("Dup_FP")) Then
                        MsgBox("Set Duplicate FP Enrolled is error!", MsgBoxStyle.Critical)
                    End If

                    Application.DoEvents()

                    ProgressBar1.Value = 4
                    Label60.Text = "Set system parameter FP VERIFICATION MODE"
                    If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 2, ht("FP_Verification")) Then
                        MsgBox("Set FP Verification Mode is error!", MsgBoxStyle.Critical)
                    End If
                End If

                Application.DoEvents()

                ProgressBar1.Value = 5
                Label60.Text = "Set system parameter Terminal Name"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 1, ht("Terminal_Name")) Then
                    MsgBox("Set Terminal Name is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 6
                Label60.Text = "Set system parameter Door Control"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 3, ht("Door_Control")) Then
                    MsgBox("Set Door Control is error!", MsgBoxStyle.Critical)
                End If

                ' Types "630" and "830" skip progress steps 7 to 10, although their values were
                ' still put into ht and passed to the database call.
                If Ter_Type.SelectedItem <> "630" AndAlso Ter_Type.SelectedItem <> "830" Then
                    Application.DoEvents()

                    ProgressBar1.Value = 7
                    Label60.Text = "Set system parameter Master\Slave"
                    If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 4, ht("Master_Slave")) Then
                        MsgBox("Set Master Slave is error!", MsgBoxStyle.Critical)
                    End If

                    Application.DoEvents()

                    ProgressBar1.Value = 8
                    Label60.Text = "Set system parameter Super IP"
                    If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 5, ht("SuperC_IP")) Then
                        MsgBox("Set Super IP is error!", MsgBoxStyle.Critical)
                    End If

                    Application.DoEvents()

                    ProgressBar1.Value = 9
                    Label60.Text = "Set system parameter Accessory"
                    If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 6, ht("Accessory")) Then
                        MsgBox("Set Accessory is error!", MsgBoxStyle.Critical)
                    End If

                    Application.DoEvents()

                    ProgressBar1.Value = 10
                    Label60.Text = "Set system parameter External Reader"
                    If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 7, ht("External_Reader")) Then
                        MsgBox("Set External Reader is error!", MsgBoxStyle.Critical)
                    End If
                End If

                Application.DoEvents()

                ProgressBar1.Value = 11
                Label60.Text = "Set system parameter WG Input"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 8, ht("WG_Input")) Then
                    MsgBox("Set WG Input is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 12
                Label60.Text = "Set system parameter WG Output"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 9, ht("WG_output")) Then
                    MsgBox("Set WG Output is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 13
                Label60.Text = "Set system parameter WG Output Format"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 10, ht("WG_Output_Format")) Then
                    MsgBox("Set WG Output Format is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 14
                Label60.Text = "Set system parameter Maintain Time Format"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 11, ht("Maintain_Time")) Then
                    MsgBox("Set Maintain Time Format is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 15
                Label60.Text = "Set system parameter Card Display Format"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 12, ht("Card_Display")) Then
                    MsgBox("Set Card Display Format is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 16
                Label60.Text = "Set system parameter Double Clock is error"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 13, ht("Double_clock")) Then
                    MsgBox("Set Double clock is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 17
                Label60.Text = "Set system parameter Double Clock Time"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 14, ht("Double_Clock_Time")) Then
                    MsgBox("Set Double Clock Time is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 18
                Label60.Text = "Set system parameter Keyin Card"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 15, ht("Keyin_Card")) Then
                    MsgBox("Set Keyin Card is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 19
                Label60.Text = "Set system parameter Record Fail Event"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 16, ht("Record_Fail_Event")) Then
                    MsgBox("Set Record Fail Event is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 20
                Label60.Text = "Set system parameter Late Time"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 17, ht("Late_Time")) Then
                    MsgBox("Set Late Time is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 21
                Label60.Text = "Set system parameter Functionkey Mode"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 18, ht("Functionkey_Mode")) Then
                    MsgBox("Set Functionkey Mode is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 22
                Label60.Text = "Set system parameter LCD Sleep Time"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 19, ht("Screen_Saver")) Then
                    MsgBox("Set LCD sleep time is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 23
                Label60.Text = "Set system parameter Subnet"
                ' Subnet, gateway and DNS are the dotted strings built earlier, with leading zeros
                ' already removed from each octet.
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 21, ht("Terminal_Subnet")) Then
                    MsgBox("Set Subnet is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 24
                Label60.Text = "Set system parameter Gateway"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 22, ht("Terminal_Gateway")) Then
                    MsgBox("Set Gateway is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 25
                Label60.Text = "Set system parameter DNS"
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 23, ht("Terminal_DNS")) Then
                    MsgBox("Set DNS is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 26
                Label60.Text = "Set system parameter Port"
                ' The port sent here is the same value the duplicate check compared against.
                If Not SCProtocol.SetTerminalParameter(Tid, TIP, TPort, 1, 25, ht("Connection_Port")) Then
                    MsgBox("Set Port is error!", MsgBoxStyle.Critical)
                End If

                Application.DoEvents()

                ProgressBar1.Value = 27
                Label60.Text = "Save system parameter and reboot Terminal"
                ' A reboot is requested only after SaveConf succeeds, and the success message
                ' follows the reboot call. A failed save shows the "SIF" message and sends no
                ' reboot.
                If SCProtocol.SaveConf(Tid, TIP, TPort, 1) Then
                    SCProtocol.SetTerminalReboot(Tid, TIP, TPort, 1)
                    MsgBox(Parameter.ini("Terminal") & Parameter.ini("SIS") & "!", MsgBoxStyle.OkOnly)
                Else
                    MsgBox(Parameter.ini("Terminal") & Parameter.ini("SIF") & "!", MsgBoxStyle.Critical)
                End If
            Else
                MsgBox(Parameter.ini("Tid") & Parameter.ini("IER"), MsgBoxStyle.Critical)
            End If
        Else
            MsgBox(Parameter.ini("Terminal") & Parameter.ini("Disconnect") & "!", MsgBoxStyle.Critical)
        End If
        ' The progress controls are hidden and cleared on every path out of the push, including
        ' when the terminal was not reachable.
        ProgressBar1.Visible = False
        Label60.Visible = False
        Label60.Text = ""

        '3根据数据库是否添加成功作出提示
        If Retrun = True Then
            ' This message depends only on Retrun from the database call, whatever happened during
            ' the device push, and add and modify each get their own text.
            If Parameter.Status = "Add" Then
                MsgBox(Parameter.ini("ADIS") & "!", MsgBoxStyle.OkOnly)
            Else
                MsgBox(Parameter.ini("MDIS") & "!", MsgBoxStyle.OkOnly)
            End If
        Else
            If Parameter.Status = "Add" Then
                MsgBox(Parameter.ini("ADIF") & "!", MsgBoxStyle.Critical)
            Else
                MsgBox(Parameter.ini("MDIF") & "!", MsgBoxStyle.Critical)
            End If
        End If
    End Sub


End Class
