''' <summary>
''' Lets an operator add or modify one access-control user. Load binds the department, designation
''' and group lists from RemoteDB and lays out the card-number field for the current card mode.
''' Shown then either clears the form and reads a card serial (Add) or selects the ids kept by
''' Into_Data (Mod). Two fingerprint templates are captured into fg1 and fg2 through the native SF_
''' sensor functions, and Set_UserData_Click checks the work mode, builds a Hashtable of fields and
''' passes it with the templates to RemoteDB. The same fields can be packed into a 1009-byte image
''' and written to, read from or wiped on a contactless card, using whichever of two reader APIs
''' reader_cb selects; the global Status ("Add" or "Mod") steers most handlers.
''' </summary>
Public Class SetUSerData

    ''' <summary>
    ''' First fingerprint template, 384 bytes. Every check in this form treats a first byte of 0 as
    ''' "no finger enrolled". Only bytes 0-351 travel to the card, at image offsets 112-463.
    ''' </summary>
    Dim fg1() As Byte = New Byte(383) {}
    ''' <summary>
    ''' Second template, stored at card image offsets 464-815. When only one finger exists, the save
    ''' and write paths move it into fg1 and replace this buffer with a zeroed one.
    ''' </summary>
    Dim fg2() As Byte = New Byte(383) {}
    ''' <summary>
    ''' Never written in this form, so it stays all zero. Shown clones it in Add mode to give each
    ''' template slot its own blank buffer.
    ''' </summary>
    Dim fg3() As Byte = New Byte(383) {}
    ''' <summary>
    ''' Depart, Design and Groupt hold the raw ids from Into_Data until Shown. User_Type calls
    ''' Into_Data before ShowDialog, and the lists are bound only in Load, which ShowDialog raises
    ''' later.
    ''' </summary>
    Dim Depart As String
    Dim Design As String
    Dim Groupt As String

    ''' <summary>
    ''' Handle from SC_OpenReader for the second reader choice, passed to every MF_ call; a negative
    ''' value means the open failed.
    ''' </summary>
    Dim hport As Int32

    ''' <summary>
    ''' dc_ device handle for the first reader choice; -1 means not open. Open paths call dc_init
    ''' only while it is negative, and close paths set it back to -1.
    ''' </summary>
    Dim icdev As Int32 = -1
    ''' <summary>
    ''' Status returned by dc_exit when Button2 closes the first reader.
    ''' </summary>
    Dim st As Int16
    ''' <summary>
    ''' Card serial that dc_card fills and D3reader reads and writes use. It is held as Object
    ''' because Get_Card both tests it for a negative value and formats it as hex.
    ''' </summary>
    Dim snr As Object

    ''' <summary>
    ''' Native fingerprint sensor entry points. As this form reads them, SF_Initialize and
    ''' SF_Capture return non-zero on success and SF_Enroll returns 1 on success. The ByRef Byte
    ''' parameters are given element 0 of a 384-byte array, so the library reads or writes the whole
    ''' buffer from its start.
    ''' </summary>
    Private Declare Function SF_Initialize Lib "SFR300.dll" () As Integer
    Private Declare Sub SF_Uninitialize Lib "SFR300.dll" ()
    Private Declare Function SF_GetTimeout Lib "SFR300.dll" () As Integer
    Private Declare Function SF_SetTimeout Lib "SFR300.dll" (ByVal Timeout As Integer) As Integer
    Private Declare Function SF_GetBrightness Lib "SFR300.dll" () As Integer
    Private Declare Function SF_SetBrightness Lib "SFR300.dll" (ByVal Brightness As Integer) As Integer
    Private Declare Function SF_GetSensitivity Lib "SFR300.dll" () As Integer
    Private Declare Function SF_SetSensitivity Lib "SFR300.dll" (ByVal Sensitivity As Integer) As Integer
    Private Declare Function SF_IsSensorOn Lib "SFR300.dll" () As Integer
    Private Declare Function SF_IsFingerOn Lib "SFR300.dll" () As Integer
    Private Declare Function SF_Capture Lib "SFR300.dll" () As Integer
    Private Declare Sub SF_AbortCapturing Lib "SFR300.dll" ()
    Private Declare Function SF_GetImageWidth Lib "SFR300.dll" () As Integer
    Private Declare Function SF_GetImageHeight Lib "SFR300.dll" () As Integer
    Private Declare Function SF_GetImageBuffer Lib "SFR300.dll" () As Integer
    Private Declare Sub SF_Clear Lib "SFR300.dll" ()
    Private Declare Function SF_Draw Lib "SFR300.dll" (ByVal hWnd As Integer, ByVal l As Integer, ByVal t As Integer, ByVal r As Integer, ByVal b As Integer, ByVal bCore As Integer) As Integer
    Private Declare Function SF_Enroll Lib "SFR300.dll" (ByRef EnrollTemplate As Byte, ByRef BufferSize As Integer, ByVal bCoreDetect As Integer) As Integer
    Private Declare Function SF_EnrollWithVerify Lib "SFR300.dll" (ByRef EnrollTemplate As Byte, ByRef BufferSize As Integer, ByVal bCoreDetect As Integer) As Integer
    Private Declare Function SF_Verify Lib "SFR300.dll" (ByRef EnrollTemplate As Byte, ByVal SecurityLevel As Integer, ByVal bCoreDetect As Integer) As Integer
    Private Declare Function SF_Identify Lib "SFR300.dll" (ByRef EnrollTemplate As Integer, ByVal Count As Integer, ByRef Match As Integer, ByVal SecurityLevel As Integer, ByVal bCoreDetect As Integer, ByVal Time As Integer) As Integer
    Private Declare Function SF_GetEnrollQuality Lib "SFR300.dll" () As Integer
    Private Declare Sub SF_AbortMatching Lib "SFR300.dll" ()
    Private Declare Sub SF_RotateTemplate Lib "SFR300.dll" (ByRef EnrollTemplate As Byte)

    ''' <summary>
    ''' Every caption comes from the ini string table, so the form follows the selected language.
    ''' Work_Mode items are not translated here, because later code matches them against fixed
    ''' English text.
    ''' </summary>
    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        TabPage1.Text = ini.Item("Data")
        TabPage2.Text = ini.Item("Finger")

        UserID.Text = ini.Item("User_id")
        Label1.Text = ini.Item("Most_10")
        Label2.Text = ini.Item("Card_Status")
        Radio1.Text = ini.Item("Close")
        Radio2.Text = ini.Item("Open")
        Label3.Text = ini.Item("Card_Start")
        Label4.Text = ini.Item("To")
        Label5.Text = ini.Item("Designation")
        Label6.Text = ini.Item("Department")
        Label7.Text = ini.Item("Employee_id")
        Label8.Text = ini.Item("Most_15")
        Label9.Text = ini.Item("FirstName")
        Label10.Text = ini.Item("Max7")
        Label13.Text = ini.Item("Work_Mode")
        Label14.Text = ini.Item("Password")
        Label16.Text = ini.Item("Password2")
        Label15.Text = ini.Item("Most_6_10")
        Label17.Text = ini.Item("Status")
        Radio_Status1.Text = ini.Item("Start")
        Radio_Status2.Text = ini.Item("Cancel")
        Label18.Text = ini.Item("Work_Time")
        Label19.Text = ini.Item("Hour")
        Label20.Text = ini.Item("Minute")
        Label22.Text = ini.Item("Hour")
        Label23.Text = ini.Item("Minute")
        Label21.Text = ini.Item("To")
        Cancel.Text = ini.Item("Exit")
        Finger1.Text = ini.Item("Finger1")
        Finger2.Text = ini.Item("Finger2")
        Label24.Text = ini.Item("Score")
        Label25.Text = ini.Item("Message")
        Label28.Text = ini.Item("Group")

        Button1.Text = ini.Item("Connect")
        Button2.Text = ini.Item("Cclose")
        Button3.Text = ini.Item("Cwrite")
        Button4.Text = ini.Item("Cread")
        Button5.Text = ini.Item("Cformat")

        ' Index order matters: each reader handler branches on SelectedIndex = 0 (dc_ and D3reader
        ' calls) versus any other index (SC_ and MF_ calls). Inserting a choice before these two
        ' would route calls to the other API.
        reader_cb.Items.Add("MR-303U")
        reader_cb.Items.Add("MR-601-U(YOKE)")
        reader_cb.SelectedIndex = 0
        Label29.Text = ini.Item("SelectReader")
    End Sub
    ''' <summary>
    ''' Blanks both templates, releases both reader connections, then reloads the shared user list
    ''' through UserData.GetAllUserData so the caller sees any added or changed user.
    ''' </summary>
    Private Sub SetUSerData_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        fg1 = New Byte(383) {}
        fg2 = New Byte(383) {}
        SC_CloseReader(hport)
        ' icdev is non-negative only after dc_init has succeeded, so dc_exit runs only on a device
        ' this form opened.
        If icdev >= 0 Then
            dc_exit(icdev)
            icdev = -1
        End If
        UserData.GetAllUserData()
    End Sub
    ''' <summary>
    ''' Order matters. install_SFR runs first so the status box reports sensor start-up. Add_Dep_Des
    ''' binds the lists that Shown later selects values in. The card-mode layout is then chosen by
    ''' Status.
    ''' </summary>
    Private Sub SetUSerData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        install_SFR()
        Add_Dep_Des()
        Form_name()

        If Status = "Mod" Then
            ModifyCheckCardMode()
        Else
            CheckCardMode()
        End If

    End Sub

    ''' <summary>
    ''' Add layout: the editable User_Id box is shown. In Decimal and Hex modes Label1 shows a
    ''' digit-limit hint next to it. In CompanyNum mode txtIdentifier appears for the extra part
    ''' that getCard and CheckCardNo read, and Label1 moves to x=413 to clear that box.
    ''' </summary>
    Private Sub CheckCardMode()
        User_Id.Visible = True
        txtModifyId.Visible = False

        Select Case Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardMode
            Case Zalvilin.MelbeRio.WinAP.CardMode.Decimal
                Label1.Text = ini.Item("Most_10")
                Label1.Location = New Point(267, 16)
                txtIdentifier.Visible = False

            Case Zalvilin.MelbeRio.WinAP.CardMode.Hex
                Label1.Text = ini.Item("Most_8")
                Label1.Location = New Point(267, 16)
                txtIdentifier.Visible = False

            Case Zalvilin.MelbeRio.WinAP.CardMode.CompanyNum
                Label1.Text = ini.Item("FacilityAndId")
                Label1.Location = New Point(413, 16)
                txtIdentifier.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Modify layout: the card number cannot change, so CardManage's formatted form of DataS(0)
    ''' appears read-only in txtModifyId. User_Id is hidden but still holds the raw id that
    ''' Set_UserData_Click and Button3 use.
    ''' </summary>
    Private Sub ModifyCheckCardMode()
        txtModifyId.Visible = True
        txtModifyId.Location = New Point(121, 6)
        txtModifyId.Enabled = False
        txtModifyId.Text = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.getFormatCardNo(DataS(0))

        User_Id.Visible = False
        txtIdentifier.Visible = False

        Select Case Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardMode
            Case Zalvilin.MelbeRio.WinAP.CardMode.Decimal
                Label1.Text = ini.Item("Most_10")
                Label1.Location = New Point(300, 16)
                txtIdentifier.Visible = False

            Case Zalvilin.MelbeRio.WinAP.CardMode.Hex
                Label1.Text = ini.Item("Most_8")
                Label1.Location = New Point(300, 16)
                txtIdentifier.Visible = False

            Case Zalvilin.MelbeRio.WinAP.CardMode.CompanyNum
                Label1.Text = ini.Item("FacilityAndId")
                Label1.Location = New Point(300, 16)
                txtIdentifier.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Entry point for editing an existing user. It fills the controls from the global DataS, takes
    ''' the stored templates according to the finger count in DataS(14), then opens the form
    ''' modally. Load and Shown therefore run after this data is in place.
    ''' </summary>
    Public Sub User_Type(ByVal fing1() As Byte, ByVal fing2() As Byte)
        '將User每筆資料顯示出來

        Into_Data(DataS)

        ' "2" takes both arrays. With "1", the single template may sit in either argument: a zero
        ' first byte in fing1 means fing2 holds it. Example: fing1(0)=0 and fing2(0)=7 gives fg2 =
        ' fing2 while fg1 stays blank. Any other count leaves both buffers unchanged.
        If DataS(14) = "2" Then
            fg1 = fing1
            fg2 = fing2
        ElseIf DataS(14) = "1" Then
            If (fing1(0) = 0) Then
                fg2 = fing2
            ElseIf (fing2(0) = 0) Then
                fg1 = fing1
            End If
        End If
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' DataS layout used here: 0 user id, 1 password (copied into both boxes), 2 designation id, 3
    ''' department id, 4 and 5 first and last name, 6 status, 7 work-mode code, 8 and 9 "HH:MM"
    ''' times, 10 employee id, 11 card state, 12 and 13 validity dates, 15 group id. A 6 or 11 value
    ''' other than "1" or "0" leaves its radios as they were.
    ''' </summary>
    Public Sub Into_Data(ByVal Datas() As String)
        User_Id.Text = Datas(0)
        User_Id.Enabled = False
        Password1.Text = Datas(1)
        Password2.Text = Datas(1)
        ' Des is not bound yet at this point (see Design), so Shown selects the id again after
        ' Load.
        Des.SelectedValue = Datas(2)
        Design = Datas(2)
        Dep.SelectedValue = Datas(3)
        Depart = Datas(3)
        First_name.Text = Datas(4)
        Last_Name.Text = Datas(5)

        If Datas(6) = "1" Then
            Radio_Status1.Checked = True
        ElseIf Datas(6) = "0" Then
            Radio_Status2.Checked = True
        End If

        ' Codes map to the fixed English Work_Mode items. They are the same codes Work_Mode_Choose
        ' returns and the card's work-mode byte carries in its low four bits; any other code
        ' leaves the selection unchanged.
        Select Case Datas(7)
            Case 0
                Work_Mode.SelectedItem = ("Finger and Password")
            Case 1
                Work_Mode.SelectedItem = ("Only Finger")
            Case 2
                Work_Mode.SelectedItem = ("Only Password")
            Case 3
                Work_Mode.SelectedItem = ("Finger or Password")
            Case 4
                Work_Mode.SelectedItem = ("Card")
            Case 7
                Work_Mode.SelectedItem = ("Finger or Card")
        End Select

        ' Relies on "HH:MM" positions: "08:30" selects "08" in the hour list and "30" in the
        ' minute list. A string shorter than five characters makes Substring throw.
        Start_Hour.SelectedItem = Datas(8).Substring(0, 2)
        Start_Min.SelectedItem = Datas(8).Substring(3, 2)
        End_Hour.SelectedItem = Datas(9).Substring(0, 2)
        End_Min.SelectedItem = Datas(9).Substring(3, 2)
        Employee_id.Text = Datas(10)

        ' "1" checks Radio2, captioned from the "Open" key; "0" checks Radio1, captioned "Close".
        ' Set_UserData_Click and Button3 map them back the same way.
        If Datas(11) = "1" Then
            Radio2.Checked = True
        ElseIf Datas(11) = "0" Then
            Radio1.Checked = True
        End If

        Card_Start.Value = Datas(12)
        Card_End.Value = Datas(13)
        Groupt = Datas(15)

    End Sub

    ''' <summary>
    ''' Title and save-button caption follow Status. Outside English the last-name field is hidden
    ''' and lengths are capped. 15 matches the 15-byte employee-id field at card bytes 81-95, and
    ''' seven double-byte Big5 characters take 14 bytes, within the first-name field at 49-63.
    ''' </summary>
    Private Sub Form_name()

        If Status = "Add" Then
            Me.Text = ini.Item("Add_User")
            Set_UserData.Text = ini.Item("Add")
        ElseIf Status = "Mod" Then
            Me.Text = ini.Item("Mod_User")
            Set_UserData.Text = ini.Item("Edit")
        End If

        If Not Language = "ENGLISH" Then
            Label11.Visible = False
            Last_Name.Visible = False
            Label12.Visible = False
            Employee_id.MaxLength = 15
            First_name.MaxLength = 7
        End If
    End Sub

    '---------------------------------LOAD FORM-----------------------------------
    Private Sub install_SFR()

        ' Initialize the reader
        Dim Result As Integer
        ' Failure only changes the message text; the capture buttons stay enabled.
        Result = SF_Initialize()

        If Result <> 0 Then
            message.Text = ini.Item("IS") ' "Initialize Success"
        Else
            message.Text = ini.Item("IF") ' "Initialize FAIL"
        End If

        PictureBox1.SizeMode = PictureBoxSizeMode.Normal
        PictureBox2.SizeMode = PictureBoxSizeMode.Normal

    End Sub

    ''' <summary>
    ''' Fetches the three lookup tables. Each fetch reconnects if needed and closes afterwards, so
    ''' the steps do not depend on each other. ValueMember is the id column, so SelectedValue, which
    ''' Shown, intouser_data, Set_UserData_Click and Button3 use, is always an id while the list
    ''' shows the name.
    ''' </summary>
    Private Sub Add_Dep_Des()
        Dim d_ds As New DataSet '--Department dataset--

        Dim des_ds As New DataSet '--Designation dataset--
        Dim group_ds As New Data.DataSet

        If Not RemoteDB.IsConnOK() Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.GetDataSet("Department", d_ds)
        RemoteDB.Data_Close()

        ' No row filter and sorted by id; OriginalRows shows the rows as loaded.
        Dim dv_dep As New DataView(d_ds.Tables("Department"), "", "Department_id", DataViewRowState.OriginalRows)
        Dep.ValueMember = "Department_id"
        Dep.DisplayMember = "Department_name"
        Dep.DataSource = dv_dep

        If Not RemoteDB.IsConnOK() Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.GetDataSet("Designation", des_ds)
        RemoteDB.Data_Close()

        Dim dv_des As New DataView(des_ds.Tables("Designation"), _
                                "", "Designation_id", DataViewRowState.OriginalRows)
        Des.ValueMember = "Designation_id"
        Des.DisplayMember = "Designation_name"
        Des.DataSource = dv_des

        If Not RemoteDB.IsConnOK() Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.GetDataSet("Groupt", group_ds)
        RemoteDB.Data_Close()

        Dim dv_group As New DataView(group_ds.Tables("Groupt"), _
                                     "", "Gid", DataViewRowState.OriginalRows)
        Me.Group.ValueMember = "Gid"
        Me.Group.DisplayMember = "Group_name"
        Me.Group.DataSource = dv_group
    End Sub
    '------------------------------------------------------------------------------

    '--------------------------------FINGER TEST-----------------------------------
    Private Sub Finger1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Finger1.Click
        Finger1.Enabled = False
        Label26.Text = ini.Item("PYF") '"Press your finger"
        ' Refresh paints the prompt now instead of when the handler returns, so it is visible
        ' while SF_Capture waits for a finger.
        Label26.Refresh()

        Dim retval As Integer
        SF_Clear()

        ' The timer is armed before capture because Timer_Tick re-enables Finger1 and reports
        ' failure when the prompt is still showing. A failed capture below leaves exactly that
        ' state.
        Timer.Enabled = True

        ' A result of 0 returns early with Finger1 disabled and the capture-fail text in Label26,
        ' and Timer_Tick then cleans up.
        retval = SF_Capture()
        If (retval = 0) Then
            Label26.Text = ini.Item("CF") '"Capture Fail"
            Exit Sub
        End If

        ' A fresh zeroed array for each enrollment, so the new template never shares storage with
        ' an array taken from User_Type or moved from fg2. If SF_Enroll writes nothing, fg1 stays
        ' all zero and counts as no finger.
        fg1 = New Byte(383) {}

        Dim length As Int32

        retval = SF_Enroll(fg1(0), length, 0)
        If (retval = 1) Then
            message.Text = ini.Item("ES") '"Enroll Success"
        ElseIf (retval = 2) Then
            message.Text = ini.Item("EF")  '"Enroll Fail"
        Else
            message.Text = ini.Item("EF")  '"Enroll Fail"
        End If

        Label26.Text = ""

        Dim Quality As Int32
        ' Quality goes to the score box, and SF_Draw paints the last captured image at
        ' PictureBox1's full size. Both run whether enrollment succeeded or not.
        Quality = SF_GetEnrollQuality()
        score.Text = Quality

        retval = SF_Draw(PictureBox1.Handle.ToInt32(), 0, 0, PictureBox1.Size.Width, PictureBox1.Size.Height, 0)

        ' Restored on the normal path so Timer_Tick finds a cleared label and does nothing more.
        Finger1.Enabled = True
        Timer.Enabled = False

    End Sub

    ''' <summary>
    ''' Same sequence as Finger1_Click for the second slot, using Label27, PictureBox2 and fg2; only
    ''' fg2 is replaced.
    ''' </summary>
    Private Sub Finger2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Finger2.Click
        Finger2.Enabled = False
        Label27.Text = ini.Item("PYF") '"Press your finger"
        Label27.Refresh()

        Dim retval As Integer
        SF_Clear()

        Timer.Enabled = True

        retval = SF_Capture()
        If (retval = 0) Then
            Label27.Text = ini.Item("CF") '"Capture Fail"
            Exit Sub
        End If

        fg2 = New Byte(383) {}

        Dim length As Int32

        retval = SF_Enroll(fg2(0), length, 0)
        If (retval = 1) Then
            message.Text = ini.Item("ES") '"Enroll Success"
        ElseIf (retval = 2) Then
            message.Text = ini.Item("EF")  '"Enroll Fail"
        Else
            message.Text = ini.Item("EF")  '"Enroll Fail"
        End If

        Label27.Text = ""

        Dim Quality As Int32
        Quality = SF_GetEnrollQuality()
        score.Text = Quality

        retval = SF_Draw(PictureBox2.Handle.ToInt32(), 0, 0, PictureBox2.Size.Width, PictureBox2.Size.Height, 0)

        Finger2.Enabled = True
        Timer.Enabled = False

    End Sub

    ''' <summary>
    ''' One-shot cleanup. A disabled capture button with a non-empty prompt label means a capture
    ''' ended early, so it is reported as an enroll failure and the button is restored. Finger1 is
    ''' checked first, so Finger2 is looked at only while Finger1 is enabled. The timer is switched
    ''' off at the end whatever happened, so each arming gives one tick.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
        If Finger1.Enabled = False Then
            If Label26.Text <> "" Then
                message.Text = ini.Item("EF")  '  "Enroll Fail"
                Finger1.Enabled = True
                Label26.Text = ""
                Timer.Enabled = False
            End If
        Else
            If Finger2.Enabled = False Then
                If Label27.Text <> "" Then
                    message.Text = ini.Item("EF")  ' "Enroll Fail"
                    Finger2.Enabled = True
                    Label27.Text = ""
                    Timer.Enabled = False
                End If
            End If
        End If
        Timer.Enabled = False
    End Sub
    '------------------------------------------------------------------------------

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Closing raises FormClosed, which releases the readers and refreshes the user list.
        Me.Close()
    End Sub

    '-------------------------Set UserData----------------------------
    Private Sub Set_UserData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_UserData.Click
        ' Add only: CheckCardNo returns a non-empty message when the typed number (plus
        ' txtIdentifier in CompanyNum mode) is not acceptable. The message is shown and nothing is
        ' saved.
        If Status = "Add" Then
            Dim thecard As String = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CheckCardNo(User_Id.Text, txtIdentifier.Text)
            If Not String.IsNullOrEmpty(thecard) Then
                MessageBox.Show(thecard)
                Return
            End If
        End If

        Dim fingerCount As Int32
        Dim Sql_command As String
        Dim ok_cancel As Int32 = -1
        Dim hs_1 As New Hashtable

        If User_Id.Text = "" Then
            MsgBox(ini.Item("EIIE") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' ok_cancel carries the work-mode code (0, 1, 2, 3, 4 or 7) into the hash as text; -1
        ' means Work_Mode_Choose already showed a message and focused the field.
        ok_cancel = Work_Mode_Choose()

        If ok_cancel = -1 Then
            Exit Sub
        End If

        hs_1.Add("user_pw", Password1.Text)
        hs_1.Add("firstname", First_name.Text)
        hs_1.Add("lastname", Last_Name.Text)
        hs_1.Add("Employee_id", Employee_id.Text)
        ' Times are stored as "HH:MM", the shape Into_Data later splits at positions 0 and 3. This
        ' needs a selection in every time list, which Shown sets in Add mode.
        hs_1.Add("work_start", Start_Hour.SelectedItem.ToString() & ":" & Start_Min.SelectedItem.ToString())
        hs_1.Add("work_end", End_Hour.SelectedItem.ToString() & ":" & End_Min.SelectedItem.ToString())
        hs_1.Add("card_start", Format(Card_Start.Value, "yyyy/MM/dd"))
        hs_1.Add("card_end", Format(Card_End.Value, "yyyy/MM/dd"))

        ' A designation or department left unselected is saved as id 0; the group value has no
        ' such fallback.
        If Des.SelectedIndex = -1 Then
            hs_1.Add("designation_id", 0)
        Else
            hs_1.Add("designation_id", Des.SelectedValue)
        End If

        If Dep.SelectedIndex = -1 Then
            hs_1.Add("department_id", 0)
        Else
            hs_1.Add("department_id", Dep.SelectedValue)
        End If

        hs_1.Add("Group_id", Me.Group.SelectedValue)

        ' If neither status radio is checked, no "Status" entry is added.
        If Radio_Status1.Checked = True Then
            hs_1.Add("Status", 1)
        ElseIf Radio_Status2.Checked = True Then
            hs_1.Add("Status", 0)
        End If

        hs_1.Add("work_mode", ok_cancel.ToString)

        ' register_mode records which credentials exist: 4 none, 2 password only, 1 finger only, 3
        ' both. These are the same values Button3 puts in the high four bits of card byte 5 (&H40,
        ' &H20, &H10, &H30). Example: password "123456" with only fg2 enrolled gives 3.
        If Password1.Text = "" And fg1(0) = 0 And fg2(0) = 0 Then
            hs_1.Add("register_mode", 4)
        ElseIf Password1.Text <> "" And fg1(0) = 0 And fg2(0) = 0 Then
            hs_1.Add("register_mode", 2)
        ElseIf Password1.Text = "" And (fg1(0) <> 0 Or fg2(0) <> 0) Then
            hs_1.Add("register_mode", 1)
        ElseIf Password1.Text <> "" And (fg1(0) <> 0 Or fg2(0) <> 0) Then
            hs_1.Add("register_mode", 3)
        ElseIf ok_cancel = 4 Then
            hs_1.Add("register_mode", 4)
        End If

        If Radio1.Checked = True Then
            hs_1.Add("card_State", 0)
        ElseIf Radio2.Checked = True Then
            hs_1.Add("card_state", 1)
        End If

        ' finger_num comes from the first bytes. A lone template in fg2 is moved into fg1 and fg2
        ' gets a zeroed 384-byte array, so a single finger is always stored in the first slot. The
        ' form's own buffers change too, so a later save or card write sees the moved template.
        If fg1(0) = 0 And fg2(0) = 0 Then
            hs_1.Add("finger_num", 0)
            fingerCount = 0
        ElseIf fg1(0) <> 0 And fg2(0) <> 0 Then
            hs_1.Add("finger_num", 2)
            fingerCount = 2
        Else
            hs_1.Add("finger_num", 1)
            fingerCount = 1
            If fg2(0) <> 0 Then
                fg1 = fg2
                ReDim fg2(383)
            End If
        End If

        ' The displayed number is converted back to the stored card number by getCard and must
        ' parse as a Long. For the duplicate check, any result other than "0" from the "User_id =
        ' n" lookup counts as an existing user: the connection is closed and focus returns to
        ' User_Id so another number can be tried.
        If Status = "Add" Then

            hs_1.Add("user_id", CLng(getCard()))

            Sql_command = "User_id = " & CLng(getCard()).ToString()
            If Not RemoteDB.IsConnOK() Then
                RemoteDB.Data_Connect()
            End If

            Dim ds1 As String = RemoteDB.GetOneDataSet("UserData", "User_Id", Sql_command)

            If ds1 <> "0" Then
                MsgBox(ini.Item("CE") & "!", MsgBoxStyle.Exclamation)
                RemoteDB.Data_Close()
                User_Id.Focus()
                Exit Sub
            End If

            '-----------------Add------------------------
            hs_1.Add("Regdate", DateTime.Today.ToString)
            ' Regdate is today's date in the default string form of the current culture; Reguser
            ' is the global RegUser.
            hs_1.Add("Reguser", RegUser)
            Add_UserData(hs_1, fingerCount)
            ' The form stays open after adding, so the templates are blanked to let the next user
            ' start without fingers; other fields keep their values.
            ReDim fg1(383)
            ReDim fg2(383)
            '--------------------------------------------

        ElseIf Status = "Mod" Then

            '----------------Mod----------------------------
            hs_1.Add("user_id", CLng(User_Id.Text))
            ' The record key is the raw id that Into_Data put in User_Id, not the formatted
            ' txtModifyId text. Templates are not cleared after a modify.
            Mod_UserData(hs_1, fingerCount)
            '-----------------------------------------------

        End If

    End Sub

    '-------------------ADD-------------------
    Private Sub Add_UserData(ByVal strStr As Hashtable, ByVal fingerCount As Int32)

        ' Connects if needed, passes the hash and both template buffers with the count, and closes
        ' the connection whatever the result. The Boolean from Add_User picks the message.
        Dim resback As Boolean

        If Not RemoteDB.IsConnOK() Then
            RemoteDB.Data_Connect()
        End If

        resback = RemoteDB.Add_User(strStr, fg1, fg2, fingerCount)
        RemoteDB.Data_Close()


        If resback Then
            MsgBox(ini.Item("ADIS")) '"Add user Success")
        Else
            MsgBox(ini.Item("ADIF"), MsgBoxStyle.Critical) '"Add user Fail"
        End If

    End Sub
    '-----------------------------------------

    '-------------------Mod-------------------

    Private Sub Mod_UserData(ByVal strStr As Hashtable, ByVal fingerCount As Int32)

        ' Same pattern as Add_UserData but calls Mod_User, which receives the user_id already put
        ' in the hash.
        Dim resback As Boolean

        If Not RemoteDB.IsConnOK() Then
            RemoteDB.Data_Connect()
        End If
        resback = RemoteDB.Mod_User(strStr, fg1, fg2, fingerCount)
        RemoteDB.Data_Close()

        If resback Then
            MsgBox(ini.Item("MDIS")) '"Modify Success")
        Else
            MsgBox(ini.Item("MDIF"), MsgBoxStyle.Critical) '"Modify Fail")
        End If

    End Sub
    '-----------------------------------------
    Private Function Work_Mode_Choose() As Int32
        ' Matches the selected item against fixed English texts and returns its mode code. On a
        ' failed rule it returns -1 after showing a message, switching to the tab that holds the
        ' field and focusing it. Only Finger needs a template. Only Password needs matching boxes
        ' of at least six characters. Finger and Password needs both. Card and Finger or Card are
        ' not checked.
        Select Case Work_Mode.SelectedItem
            Case ("Only Finger")
                If fg1(0) = 0 And fg2(0) = 0 Then
                    MsgBox(ini.Item("FNG") & "!", MsgBoxStyle.Exclamation) '"Please registe Finger!"
                    TabControl.SelectedTab = TabPage2
                    Finger1.Focus()
                    Return -1
                Else
                    Return 1
                End If

            Case ("Only Password")
                ' Mismatch is tested before length, so "12345" against "12346" reports the
                ' mismatch, not the short password.
                If Password1.Text <> Password2.Text Then
                    MsgBox(ini.Item("TPID") & "!", MsgBoxStyle.Exclamation) '"Type the same password!"
                    TabControl.SelectedTab = TabPage1
                    Password2.Focus()
                    Return -1
                ElseIf Password1.Text.Length < 6 Then
                    MsgBox(ini.Item("PIN") & "!", MsgBoxStyle.Exclamation) '"Password is no enough!"
                    TabControl.SelectedTab = TabPage1
                    Password1.Focus()
                    Return -1
                Else
                    Return 2
                End If

            ' Either credential is enough. A password is optional, but if given it must be at
            ' least six characters and match the second box; a template with both boxes empty
            ' passes and returns 3.
            Case ("Finger or Password")
                If fg1(0) = 0 And fg2(0) = 0 And Password1.Text = "" Then
                    MsgBox(ini.Item("FOP") & ini.Item("MOHD") & "!", MsgBoxStyle.Exclamation) '"Please mode it!"
                    TabControl.SelectedTab = TabPage1
                    Password1.Focus()
                    Return -1
                ElseIf Password1.Text <> "" And Password1.Text.Length < 6 Then
                    MsgBox(ini.Item("PIN") & "!", MsgBoxStyle.Exclamation) '"Password is no enough!"
                    TabControl.SelectedTab = TabPage1
                    Password1.Focus()
                    Return -1
                ElseIf Password1.Text <> Password2.Text Then
                    MsgBox(ini.Item("TPID") & "!", MsgBoxStyle.Exclamation) '"Type the same password!"
                    TabControl.SelectedTab = TabPage1
                    Password2.Focus()
                    Return -1
                Else
                    Return 3
                End If

            Case ("Finger and Password")
                If fg1(0) = 0 And fg2(0) = 0 Then
                    MsgBox(ini.Item("FNG") & "!", MsgBoxStyle.Exclamation) '"Please registe Finger!"
                    TabControl.SelectedTab = TabPage2
                    Finger1.Focus()
                    Return -1
                ElseIf Password1.Text <> Password2.Text Then
                    MsgBox(ini.Item("TPID") & "!", MsgBoxStyle.Exclamation) '"Type the same password!"
                    TabControl.SelectedTab = TabPage1
                    Password2.Focus()
                    Return -1
                ElseIf Password1.Text.Length < 6 Then
                    MsgBox(ini.Item("PIN") & "!", MsgBoxStyle.Exclamation) '"Password is no enough!"
                    TabControl.SelectedTab = TabPage1
                    Password1.Focus()
                    Return -1
                Else
                    Return 0
                End If

            Case ("Card")
                Return 4

            Case ("Finger or Card")
                Return 7

        End Select
    End Function

    ''' <summary>
    ''' Runs after Load has bound the lists, so ids can be selected here. In Mod the stored id
    ''' strings are converted with CLng, which throws on an empty value, and the reader buttons
    ''' start in the closed state.
    ''' </summary>
    Private Sub SetUSerData_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        If Status = "Mod" Then
            Dep.SelectedValue = CLng(Depart)
            Des.SelectedValue = CLng(Design)
            Me.Group.SelectedValue = CLng(Groupt)
            Button1.Enabled = True
            Button2.Enabled = False
            TextBox1.Text = ""
            TextBox2.Text = ""


        ElseIf Status = "Add" Then

            ' Add defaults: group index 1 needs at least two group rows; the other lists start at
            ' their first item.
            Me.Group.SelectedIndex = 1
            Work_Mode.SelectedIndex = 0
            Start_Hour.SelectedIndex = 0
            End_Hour.SelectedIndex = 0
            Start_Min.SelectedIndex = 0
            End_Min.SelectedIndex = 0

            User_Id.Enabled = True
            User_Id.Text = ""
            Radio1.Checked = True
            Card_Start.Value = Now()
            Card_End.Value = Now()
            Employee_id.Text = ""
            First_name.Text = ""
            Last_Name.Text = ""
            Password1.Text = ""
            Password2.Text = ""
            Radio_Status1.Checked = True
            ' Each slot gets its own zeroed 384-byte clone, so enrolling into one never touches
            ' the other.
            fg1 = fg3.Clone()
            fg2 = fg3.Clone()
            ' Opens the selected reader at once and puts the serial of a card lying on it into
            ' User_Id.
            Get_Card()
        End If
    End Sub

    '-----------------------------------------------------------------
    'Folowing Check the Reader
    '-----------------------------------------------------------------
    '--------------------------------open----------------------------------
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' First reader: dc_init only runs when no handle is open. The key from ChangeKey is then
        ' loaded into sectors 0-15; the first load failure stops with the device open and the
        ' buttons unchanged.
        If reader_cb.SelectedIndex = 0 Then

            Dim card_key(5) As Byte
            If icdev < 0 Then icdev = dc_init(100, 115200)

            If icdev < 0 Then
                TextBox1.Text = ini.Item("OIF") & "!" '  "Open Reader Fail!"
                Exit Sub
            End If

            ChangeKey(card_key, 2)

            For i As Integer = 0 To 15
                If dc_load_key(icdev, 0, i, card_key(0)) <> 0 Then
                    MsgBox("Load Key Fail!", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Next

            TextBox1.Text = ini.Item("OIS") & "!" ' "Open Reader Successful!"
            Button1.Enabled = False
            Button2.Enabled = True
            reader_cb.Enabled = False

        Else

            ' Second reader over USB. The buttons and reader_cb change only on a non-negative
            ' handle, so a failed open can be retried.
            hport = SC_OpenReader("USB", "")
            If hport < 0 Then
                TextBox1.Text = ini.Item("OIF") & "!" '  "Open Reader Fail!"
            Else
                TextBox1.Text = ini.Item("OIS") & "!" ' "Open Reader Successful!"
                Button1.Enabled = False
                Button2.Enabled = True
                reader_cb.Enabled = False
            End If

        End If
    End Sub
    '--------------------------------------------------------------
    '--------------------------------Close-------------------------
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes whichever reader is selected and re-enables reader_cb, so the choice can change
        ' only while no reader is open.
        If reader_cb.SelectedIndex = 0 Then
            If icdev > 0 Then
                st = dc_exit(icdev)
                icdev = -1
            End If
            TextBox1.Text = ini.Item("CP") & "!" '  "Close Reader Successful!"
            Button1.Enabled = True
            Button2.Enabled = False
            reader_cb.Enabled = True

        Else
            SC_CloseReader(hport)
            TextBox1.Text = ini.Item("CP") & "!" '  "Close Reader Successful!"
            Button1.Enabled = True
            Button2.Enabled = False
            reader_cb.Enabled = True

        End If
    End Sub
    '--------------------------------------------------------------

    '-------------Read Data(structure)-------------------------
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        '--------------------------- Read Data --------------------------
        Dim TagType() As Byte = New Byte(1) {}
        ' The card image mirrors Button3's layout; byte 1008 is used only as the ReadCard success
        ' flag.
        Dim snr() As Byte = New Byte(3) {}
        Dim card_key() As Byte = New Byte(5) {}

        Dim user_data(1008) As Byte
        Dim buff() As Byte = New Byte(15) {}
        Dim i, j, k As Int32
        Dim c1 As Byte
        Dim s As Int32
        Dim n1 As Int32 = 0

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        TextBox2.Text = ""

        ' Key 1 is used for sectors 0 and 1; the loop switches to key 2 at sector 2 and keeps it
        ' for the rest.
        ChangeKey(card_key, 1)

        Try

            If reader_cb.SelectedIndex = 0 Then

                ' ReadCard fills the whole image and sets byte 1008 to 1 on success. The flag is
                ' cleared before parsing so it never counts as card data.
                D3reader.ReadCard(icdev, Me.snr, user_data)
                If user_data(1008) = 1 Then
                    user_data(1008) = 0
                    intouser_data(user_data)
                    TextBox2.Text = ini.Item("RIS") & "!"  ' "Read Card Info Success"
                Else
                    TextBox2.Text = ini.Item("RIE") & "!"  '  "Read Card Info Error"
                End If


            Else


                ' Second reader: for each sector the card is requested, anticollided and selected
                ' again, then authenticated at the sector's first block (i*4), e.g. block 20 for
                ' sector 5.
                For i = 0 To 15

                    s = MF_Request(hport, 82, TagType(0))
                    s = MF_Anticoll(hport, 0, snr(0))
                    s = MF_Select(hport, snr(0), c1)

                    If i = 2 Then       'Sector 0,1,2 use key B
                        ChangeKey(card_key, 2)
                    End If

                    j = MF_AuthKey(hport, 96, snr(0), card_key(0), i * 4)
                    If j = 0 Then
                        MsgBox(ini.Item("TCWD") & ini.Item("ONA") & "!", MsgBoxStyle.Critical)  '"The card write Data fail! Open New Card..!"
                        Exit Sub
                    End If

                    For j = 0 To 3


                        ' Block 0 is never read, so sector 0 supplies only blocks 1 and 2.
                        If i = 0 And j = 0 Then j = 1

                        s = MF_Read(hport, (i * 4) + j, buff(0))
                        If s = 0 Then  'fail
                            TextBox2.Text = ini.Item("RIE") & "!"  '"Read Card Info Error"
                            Exit Sub
                        End If

                        ' Sector 15's first block (60) holds just the last two image bytes,
                        ' 814-815. They are stored, the image is parsed and the handler returns
                        ' without reading further blocks.
                        If i = 15 Then
                            user_data(n1) = buff(0)
                            user_data(n1 + 1) = buff(1)
                            intouser_data(user_data)
                            TextBox2.Text = ini.Item("RIS") & "!" '"Read Card Info Success"
                            Exit Sub
                        ElseIf j = 3 Then
                            ' Trailer block: bytes 0-9 are skipped and 10-15 carry image data. The
                            ' first two trailers also move n1 forward by 10, leaving image bytes
                            ' 32-41 and 96-105 unused. Trace: sector 0 gives 0-31 then 42-47,
                            ' sector 1 gives 48-95 then 106-111, sectors 2-14 give 54 bytes each
                            ' (112-813), and block 60 gives 814-815.
                            If n1 < 112 Then
                                n1 = n1 + 10
                            End If
                            For k = 10 To 15
                                user_data(n1) = buff(k)
                                n1 = n1 + 1
                            Next
                        Else
                            For k = 0 To 15
                                user_data(n1) = buff(k)
                                n1 = n1 + 1
                            Next
                        End If

                    Next
                Next

                TextBox2.Text = ini.Item("RIS") & "!" '"Read Card Info Success"

            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            ' Any exception, including a failed conversion while parsing, ends with the read-error
            ' message and the normal cursor.
            MsgBox(ini.Item("RIE") & "!", MsgBoxStyle.Critical) '"Read Card Info Error"
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    '
    Private Sub intouser_data(ByVal user_data() As Byte)
        ' Parses the image at fixed offsets: 0-3 id, 4 status, 5 work mode, 6-15 password, 16
        ' finger count, 21 card state, 22-27 dates, 28-31 times, 48 group, 49-63 first name, 64
        ' designation, 65-79 last name, 80 department, 81-95 employee id, then templates at 112
        ' and 464.
        Dim i As Int32
        'User id

        If Status = "Add" Then

            ' Only in Add mode; a modified user keeps its record id.
            User_Id.Text = SCProtocol.CalcNByteToInt(user_data, 0, 3)

        End If

        'Status
        If user_data(4) = 5 Then
            ' Status byte 5 means active, as written by Button3; any other value selects the
            ' cancelled state.
            Radio_Status1.Checked = True
        Else
            Radio_Status2.Checked = True
        End If

        'Work_Mode
        Select Case user_data(5) Mod 16

            ' Mod 16 drops the high four bits, which hold the credential class, and keeps the mode
            ' code. Example: &H33 is 51, 51 Mod 16 = 3, so "Finger or Password" is selected.
            Case (0) '0x40
                Work_Mode.SelectedItem = "Finger and Password"
            Case (1) '0x41
                Work_Mode.SelectedItem = "Only Finger"
            Case (2) '0x42
                Work_Mode.SelectedItem = "Only Password"
            Case (3) '0x43
                Work_Mode.SelectedItem = "Finger or Password"
            Case (4) '0x44
                Work_Mode.SelectedItem = "Card"
            Case (7) '0x47
                Work_Mode.SelectedItem = "Finger or Card"

        End Select

        Password1.Text = SCProtocol.CalcNByteToString(user_data, 6, 15, "big5")
        Password2.Text = Password1.Text

        'First Name
        First_name.Text = SCProtocol.CalcNByteToString(user_data, 49, 63, "big5")

        ' Group, designation and department ids are stored as single bytes and selected by value
        ' in the bound lists.
        Me.Group.SelectedValue = CLng(user_data(48))
        Des.SelectedValue = CLng(user_data(64))
        ' Byte 8 becomes "08" to match the list text; FindStringExact returns -1 for a missing
        ' value, which clears the selection.
        Start_Hour.SelectedIndex = Start_Hour.FindStringExact(user_data(28).ToString.PadLeft(2, "0"))
        Start_Min.SelectedIndex = Start_Min.FindStringExact(user_data(29).ToString.PadLeft(2, "0"))
        End_Hour.SelectedIndex = End_Hour.FindStringExact(user_data(30).ToString.PadLeft(2, "0"))
        End_Min.SelectedIndex = End_Min.FindStringExact(user_data(31).ToString.PadLeft(2, "0"))

        If Language = "ENGLISH" Then
            Last_Name.Text = SCProtocol.CalcNByteToString(user_data, 65, 79, "big5")
        End If

        Dep.SelectedValue = CLng(user_data(80))

        If Not Language = "ENGLISH" Then
            Employee_id.Text = SCProtocol.CalcNByteToString(user_data, 81, 95, "big5")
        Else
            Employee_id.Text = SCProtocol.CalcNByteToString(user_data, 81, 95, "big5")
        End If

        'Card Status
        If user_data(21) = 0 Then
            ' Byte 21 is 0 for the "Close" radio and anything else for "Open", mirroring Button3.
            Radio1.Checked = True
        Else
            Radio2.Checked = True
        End If

        'Card validity
        If user_data(23) <> 0 Then

            ' A month byte of 0 means no validity was written, and the pickers keep their values.
            ' Otherwise the year byte is offset by 2000: bytes 24, 3, 15 build "2024/3/15", which
            ' is converted into the picker's date.
            Card_Start.Value = user_data(22) + 2000 & "/" & _
                               user_data(23) & "/" & _
                               user_data(24)
            Card_End.Value = user_data(25) + 2000 & "/" & _
                             user_data(26) & "/" & _
                             user_data(27)
        End If

        '********************************read finger data*******************************
        If user_data(16) = 2 Then '==============for those data have 2 finger data
            ' Count 2: fresh arrays, copying 352 bytes (0-351) from each template area, so the
            ' last 32 bytes are zero. Count 1 copies into the existing fg1 and leaves fg2 as it
            ' was. Any other count leaves both buffers unchanged.
            ReDim fg1(383)
            ReDim fg2(383)
            For i = 0 To 383 - 32
                fg1(i) = user_data(112 + i)
                fg2(i) = user_data(464 + i)
            Next
        ElseIf user_data(16) = 1 Then '==========for those data have 1 finger data
            For i = 0 To 383 - 32

                fg1(i) = user_data(112 + i)
            Next
        End If

    End Sub


    ''' <summary>
    ''' Builds the card image from the form, validating the work mode the same way as saving, then
    ''' writes it through the selected reader. Any exception ends in the write-error message.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim s As Int32
        Dim user_data(1008) As Byte
        Dim ok_cancel As Int32 = -1
        Dim TagType() As Byte = New Byte(1) {}
        Dim snr() As Byte = New Byte(3) {}
        Dim card_key() As Byte = New Byte(5) {}
        Dim i As Int32
        Dim j As Int32
        Dim k As Int32
        Dim c1 As Byte
        Dim buff(15) As Byte
        Dim str_buff(62) As String
        Dim Temp As String
        Dim s1 As Int32 = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        TextBox2.Text = ""

        Try

            ' The user id goes into bytes 0-3, so User_Id must hold a number.
            SCProtocol.CalcIntToNByte(CLng(User_Id.Text), user_data, 0, 3)
            user_data(17) = 49
            user_data(18) = 50
            user_data(19) = 51
            user_data(20) = 52
            '************************************

            '------------ Status ----------
            If Radio_Status1.Checked = True Then
                ' 5 marks an active user, 0 a cancelled one; intouser_data tests for exactly 5.
                user_data(4) = 5
            Else
                user_data(4) = 0
            End If
            '--------Work mode------------------
            ok_cancel = Work_Mode_Choose()
            ' -1 stops before anything reaches the card.
            If ok_cancel = -1 Then
                Exit Sub
            End If

            ' Byte 5 joins a credential class in the high four bits (&H40 none, &H20 password
            ' only, &H10 finger only, &H30 both) with the mode code in the low four bits. Example:
            ' a password, a template and "Only Finger" (1) give &H31. intouser_data keeps only the
            ' low four bits.
            If Password1.Text = "" And fg1(0) = 0 And fg2(0) = 0 Then
                Select Case ok_cancel
                    Case (0) '0x40
                        user_data(5) = &H40
                    Case (1) '0x41
                        user_data(5) = &H41
                    Case (2) '0x42
                        user_data(5) = &H42
                    Case (3) '0x43
                        user_data(5) = &H43
                    Case (4) '0x44
                        user_data(5) = &H44
                    Case (7) '0x47
                        user_data(5) = &H47
                    Case (12)
                        user_data(5) = &H4C
                End Select
            ElseIf Password1.Text <> "" And fg1(0) = 0 And fg2(0) = 0 Then
                Select Case ok_cancel
                    Case (0) '0x20
                        user_data(5) = &H20
                    Case (1) '0x21
                        user_data(5) = &H21
                    Case (2) '0x22
                        user_data(5) = &H22
                    Case (3) '0x23
                        user_data(5) = &H23
                    Case (4) '0x24
                        user_data(5) = &H24
                    Case (7) '0x27
                        user_data(5) = &H27
                    Case (12)
                        user_data(5) = &H2C
                End Select
            ElseIf Password1.Text = "" And (fg1(0) <> 0 Or fg2(0) <> 0) Then
                Select Case ok_cancel
                    Case (0) '0x10
                        user_data(5) = &H10
                    Case (1) '0x11
                        user_data(5) = &H11
                    Case (2) '0x12
                        user_data(5) = &H12
                    Case (3) '0x13
                        user_data(5) = &H13
                    Case (4) '0x14
                        user_data(5) = &H14
                    Case (7) '0x17
                        user_data(5) = &H17
                    Case (12)
                        user_data(5) = &H1C
                End Select
            ElseIf Password1.Text <> "" And (fg1(0) <> 0 Or fg2(0) <> 0) Then
                Select Case ok_cancel
                    Case (0) '0x30
                        user_data(5) = &H30
                    Case (1) '0x31
                        user_data(5) = &H31
                    Case (2) '0x32
                        user_data(5) = &H32
                    Case (3) '0x33
                        user_data(5) = &H33
                    Case (4) '0x34
                        user_data(5) = &H34
                    Case (7) '0x37
                        user_data(5) = &H37
                    Case (12)
                        user_data(5) = &H3C
                End Select
            ElseIf ok_cancel = 4 Then
                user_data(5) = &H44
            End If

            '----------------- Data ------------------
            SCProtocol.CalcStringToNByte(Password1.Text, user_data, 6, 15, "big5")
            ' Text fields are Big5-encoded into fixed inclusive ranges: password 6-15, first name
            ' 49-63.
            SCProtocol.CalcStringToNByte(First_name.Text, user_data, 49, 63, "big5")

            ' Ids and list text are narrowed to one byte, e.g. hour "08" becomes 8. A value above
            ' 255 or not numeric raises an exception that the Catch reports as a write error.
            user_data(48) = Me.Group.SelectedValue
            user_data(64) = Des.SelectedValue
            user_data(28) = Start_Hour.SelectedItem
            user_data(29) = Start_Min.SelectedItem
            user_data(30) = End_Hour.SelectedItem
            user_data(31) = End_Min.SelectedItem

            ' Outside English only the employee id is written. In English the last name goes to
            ' 65-79 and the employee id is written at 81-95 further down, so the id always ends up
            ' in 81-95.
            If Not Language = "ENGLISH" Then
                SCProtocol.CalcStringToNByte(Employee_id.Text, user_data, 81, 95, "big5")
            Else
                SCProtocol.CalcStringToNByte(Last_Name.Text, user_data, 65, 79, "big5")
            End If

            user_data(80) = Dep.SelectedValue

            If Language = "ENGLISH" Then
                SCProtocol.CalcStringToNByte(Employee_id.Text, user_data, 81, 95, "big5")
            End If

            'card status----------------
            If Radio1.Checked = True Then
                ' 0 for the "Close" radio, 1 for "Open".
                user_data(21) = 0
            Else
                user_data(21) = 1
            End If

            ' Year minus 2000 must fit a byte: 2024 becomes 24, while years before 2000 or after
            ' 2255 end in the Catch.
            user_data(22) = Card_Start.Value.Year - 2000
            user_data(23) = Card_Start.Value.Month
            user_data(24) = Card_Start.Value.Day
            user_data(25) = Card_End.Value.Year - 2000
            user_data(26) = Card_End.Value.Month
            user_data(27) = Card_End.Value.Day

            ' Same count and move-to-first-slot rule as Set_UserData_Click. The form's buffers
            ' change, and byte 16 drives the copy below.
            If fg1(0) = 0 And fg2(0) = 0 Then
                user_data(16) = 0
            ElseIf fg1(0) <> 0 And fg2(0) <> 0 Then
                user_data(16) = 2
            Else
                user_data(16) = 1
                If fg2(0) <> 0 Then
                    fg1 = fg2
                    ReDim fg2(383)
                End If
            End If

            ' Copies 352 bytes of each template to 112-463 and 464-815; an empty slot is written
            ' as explicit zeros.
            If user_data(16) = 2 Then
                For i = 0 To (383 - 32)
                    user_data(112 + i) = fg1(i)
                    user_data(464 + i) = fg2(i)
                Next
            ElseIf user_data(16) = 1 Then
                For i = 0 To (383 - 32)
                    user_data(112 + i) = fg1(i)
                    user_data(464 + i) = 0
                Next
            Else
                For i = 0 To (383 - 32)
                    user_data(112 + i) = 0
                    user_data(464 + i) = 0
                Next
            End If

            ' First reader: the whole card is built as 63 hex strings (every block except block 0)
            ' and handed to D3reader.WriteCard in one call, with the serial Get_Card stored in
            ' Me.snr.
            If reader_cb.SelectedIndex = 0 Then
                If user_data(16) = 0 Then   'not finger data,there will clear finger data
                    For i = 112 To 815
                        user_data(i) = 0
                    Next
                End If


                ' s starts at 0 and advances once per block, so blocks 1-63 fill str_buff(0) to
                ' str_buff(62).
                For i = 0 To 15
                    For j = 0 To 3
                        If i = 0 And j = 0 Then j = 1
                        Temp = ""
                        ' Sector 15's first block carries image bytes 814-815 followed by fourteen
                        ' zero bytes, 32 hex digits in all.
                        If i = 15 And j = 0 Then    '塞使用者資料

                            buff(0) = user_data(814)
                            buff(1) = user_data(815)
                            For k = 2 To 15
                                buff(k) = &H0

                            Next
                            For k = 0 To 15
                                Temp = Temp + Convert.ToString(buff(k), 16).PadLeft(2, "0")
                            Next
                        ElseIf j = 3 Then   '控制塊
                            ' The fixed prefix is 20 hex digits (10 bytes); six image bytes follow
                            ' to make 32. The same skip of 10 image bytes applies as in the read
                            ' path, so offsets line up when reading back.
                            Temp = "ffffffffffffff078069"
                            If s1 < 112 Then
                                s1 = s1 + 10
                            End If
                            For k = 10 To 15
                                Temp = Temp + Convert.ToString(user_data(s1), 16).PadLeft(2, "0")
                                s1 = s1 + 1
                            Next
                        Else    '一般資料
                            ' Each byte becomes two lowercase hex digits, e.g. 10 becomes "0a".
                            For k = 0 To 15
                                Temp = Temp + Convert.ToString(user_data(s1), 16).PadLeft(2, "0")
                                s1 = s1 + 1
                            Next
                        End If
                        str_buff(s) = Temp
                        s = s + 1
                    Next
                Next
                If D3reader.WriteCard(icdev, Me.snr, str_buff) = True Then
                    TextBox2.Text = ini.Item("WIS") & "!" ' "Write Card Info successful!"
                Else
                    TextBox2.Text = ini.Item("WIE") & "!" ' "Write Card Info Error!"
                End If
            Else
                ' Second reader: sector by sector, with each block written by MF_Write.
                For i = 0 To 15
                    s = MF_Request(hport, 82, TagType(0))
                    s = MF_Anticoll(hport, 0, snr(0))
                    s = MF_Select(hport, snr(0), c1)
                    If i = 2 Then       'Sector 0,1,2 use key B
                        ChangeKey(card_key, 2)
                    End If


                    'Check key A has the card write right,but after write data,key A will be destroy.
                    s = MF_AuthKey(hport, 96, snr(0), card_key(0), i * 4)
                    ' If the current key fails, the card is selected again and key 1 is tried. A
                    ' second failure stops with the earlier sectors already written, and key 1
                    ' stays in use until sector 2 switches it.
                    If s = 0 Then
                        ChangeKey(card_key, 1)
                        s = MF_Request(hport, 82, TagType(0))
                        s = MF_Anticoll(hport, 0, snr(0))
                        s = MF_Select(hport, snr(0), c1)
                        s = MF_AuthKey(hport, 96, snr(0), card_key(0), i * 4)

                        If s = 0 Then 'fail
                            MsgBox(ini.Item("WIE") & "!", MsgBoxStyle.Critical) '"Write Card Info Error!"
                            Exit Sub
                        End If
                    End If


                    ' Template bytes start in sector 2, so the template area is cleared just
                    ' before it when no finger is stored.
                    If i = 2 Then

                        If user_data(16) = 0 Then   'not finger data,there will clear finger data
                            For m As Int32 = 112 To 815
                                user_data(m) = 0
                            Next
                        End If

                    ElseIf i = 15 Then   '塞使用者資料
                        ' Sector 15: only block 60 (15*4) is written, with bytes 814-815 and zero
                        ' padding, then the sector loop ends and blocks 61-63 are left as they
                        ' were.
                        buff(0) = user_data(814)
                        buff(1) = user_data(815)
                        For k = 2 To 15
                            buff(k) = &H0

                        Next
                        s = MF_Write(hport, 60, buff(0))

                        If s = 0 Then  'fail
                            TextBox2.Text = ini.Item("WIE") & "!" '  "Write Card Info Error!"
                            Exit Sub
                        End If
                        Exit For
                    End If

                    For j = 0 To 3
                        If i = 0 And j = 0 Then j = 1

                        ' Trailer: bytes 0-9 are fixed values and 10-15 come from the image, with
                        ' the same 10-byte skip for the first two sectors as in the read path.
                        If j = 3 Then   '控制塊

                            If i > 1 Then
                                buff(0) = &HFF  'New management password
                                buff(1) = &HFF
                                buff(2) = &HFF
                                buff(3) = &HFF
                                buff(4) = &HFF
                                buff(5) = &HFF  'New management password end
                            Else
                                buff(0) = &HFF
                                buff(1) = &HFF
                                buff(2) = &HFF
                                buff(3) = &HFF
                                buff(4) = &HFF
                                buff(5) = &HFF
                            End If

                            buff(6) = &HFF  'control bits
                            buff(7) = &H7
                            buff(8) = &H80
                            buff(9) = &H69

                            If s1 < 112 Then
                                s1 = s1 + 10
                            End If

                            For k = 10 To 15
                                buff(k) = user_data(s1)
                                s1 = s1 + 1
                            Next

                        Else    '一般資料


                            For k = 0 To 15
                                buff(k) = user_data(s1)
                                s1 = s1 + 1
                            Next
                        End If

                        ' The absolute block number is i*4+j, e.g. sector 3, block 2 gives 14.
                        s = MF_Write(hport, (i * 4) + j, buff(0))

                        If s = 0 Then  'fail
                            TextBox2.Text = ini.Item("WIE") & "!" '  "Write Card Info Error!"
                            Exit Sub
                        End If

                    Next
                Next

                TextBox2.Text = ini.Item("WIS") & "!" ' "Write Card Info successful!"

            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox(ini.Item("WIE") & "!", MsgBoxStyle.Critical) '"Write Card Info Error!"

        End Try


    End Sub

    '修改key(1~2)
    Private Sub ChangeKey(ByRef card_key() As Byte, ByVal key As Integer)
        ' Fills the six-byte key buffer in place for key 1 or key 2. Callers then pass card_key(0)
        ' so the native call reads all six bytes.
        If key = 1 Then
            card_key(0) = &HFF
            card_key(1) = &HFF
            card_key(2) = &HFF
            card_key(3) = &HFF
            card_key(4) = &HFF
            card_key(5) = &HFF
        Else
            card_key(0) = &HFF
            card_key(1) = &HFF
            card_key(2) = &HFF
            card_key(3) = &HFF
            card_key(4) = &HFF
            card_key(5) = &HFF
        End If

    End Sub


    ''' <summary>
    ''' Opens the selected reader without a button press and shows the serial of the card on it in
    ''' User_Id. On success the buttons lock the reader choice as Button1 does; on failure they are
    ''' left so the operator can open the reader by hand.
    ''' </summary>
    Private Sub Get_Card()

        Dim TagType As Byte() = New Byte(1) {}
        Dim snr() As Byte = New Byte(3) {}
        Dim st As Short
        Dim str As String = ""
        Dim card_key() As Byte = New Byte(5) {}
        Dim temp As Long

        If reader_cb.SelectedIndex = 0 Then

            If icdev < 0 Then icdev = dc_init(100, 115200) 'Open Reader

            If icdev >= 0 Then

                reader_cb.SelectedIndex = 0
                reader_cb.Enabled = False
                Button1.Enabled = False
                Button2.Enabled = True
                reader_cb.Enabled = False

                ChangeKey(card_key, 2)

                For i As Integer = 0 To 15
                    If dc_load_key(icdev, 0, i, card_key(0)) <> 0 Then
                        MsgBox("Load Key Fail!", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                Next

                ' dc_card writes the serial into Me.snr. A negative value is formatted as hex, cut
                ' to its last eight digits and converted from the "&H" string into temp before
                ' display; other values are shown as they are.
                st = dc_card(icdev, 0, Me.snr)

                If Me.snr < 0 Then
                    Dim s As String = Convert.ToString(Me.snr, 16)

                    temp = "&H" & s.Substring(s.Length - 8, 8)
                    User_Id.Text = temp
                Else
                    User_Id.Text = Me.snr
                End If
            Else
                reader_cb.Enabled = True
                Button1.Enabled = True
                Button2.Enabled = False
            End If

        Else
            'Get Card
            hport = SC_OpenReader("USB", "")

            If hport >= 0 Then

                reader_cb.SelectedIndex = 1
                reader_cb.Enabled = False
                Button1.Enabled = False
                Button2.Enabled = True

                temp = MF_Request(hport, 82, TagType(0))
                temp = MF_Anticoll(hport, 0, snr(0))
                ' The serial bytes are joined in reverse order: {&H12,&H34,&H56,&H78} gives
                ' "78563412", which converts to &H78563412 and displays as 2018915346.
                str = Format(snr(3), "x2") & Format(snr(2), "x2") & Format(snr(1), "x2") & Format(snr(0), "x2")

                temp = "&H" & str
                User_Id.Text = temp

            Else
                reader_cb.Enabled = True
                Button1.Enabled = True
                Button2.Enabled = False
            End If

            ' Clears both status boxes for the second reader whether or not it opened.
            TextBox1.Text = ""
            TextBox2.Text = ""

        End If


    End Sub

    Private Sub Employee_id_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Employee_id.KeyPress

        ' Only digit and letter keystrokes reach the box; setting Handled discards every other
        ' character.
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsLower(e.KeyChar) = False AndAlso Char.IsUpper(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub


    '----------------------FORMAT-----------------------------
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' Wipes the card: for each sector it authenticates, then overwrites every block except
        ' block 0. Data blocks are filled with &HFF and trailer blocks are built from fixed bytes.
        Dim TagType() As Byte = New Byte(1) {}
        Dim snr() As Byte = New Byte(3) {}
        Dim card_key() As Byte = New Byte(5) {}

        Dim buff() As Byte = New Byte(15) {}

        Dim user_data(1008) As Byte
        Dim ok_cancel As Int32 = -1
        Dim temp As String
        Dim i As Int32
        Dim j As Int32
        Dim k As Int32
        Dim s As Int32

        Dim c1 As Byte
        Dim st As Int16

        Try

            ChangeKey(card_key, 2)

            For i = 0 To 15

                ' First reader: for each sector the key is loaded, the card found with dc_card and
                ' the sector authenticated. A non-zero status at any step stops the format.
                If reader_cb.SelectedIndex = 0 Then

                    st = 0
                    If dc_load_key(icdev, 0, 1, card_key(0)) <> 0 Then
                        MsgBox("The Block" & i.ToString & " Verification is Fail!", MsgBoxStyle.Critical)
                        Exit Sub
                    End If

                    st = dc_card(icdev, st, Me.snr)

                    If st <> 0 Then
                        MsgBox("Card is no found!")
                        Exit Sub
                    End If

                    st = dc_authentication(icdev, 0, i)

                    If st <> 0 Then
                        MsgBox("The Block" & i.ToString & " Verification is Fail!", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                Else
                    s = MF_Request(hport, 82, TagType(0))
                    s = MF_Anticoll(hport, 0, snr(0))
                    s = MF_Select(hport, snr(0), c1)
                    If i = 2 Then       'Sector 0,1,2 use key B
                        ChangeKey(card_key, 2)
                    End If

                    s = MF_AuthKey(hport, 96, snr(0), card_key(0), i * 4)
                    If s = 0 Then
                        ChangeKey(card_key, 1)
                        s = MF_Request(hport, 82, TagType(0))
                        s = MF_Anticoll(hport, 0, snr(0))
                        s = MF_Select(hport, snr(0), c1)
                        s = MF_AuthKey(hport, 96, snr(0), card_key(0), i * 4)

                        If s = 0 Then 'fail
                            MsgBox(ini.Item("Format_f") & "!", MsgBoxStyle.Critical) '"Format  Fail!"
                            Exit Sub
                        End If
                    End If

                End If

                For j = 0 To 3

                    ' Block 0 is skipped here as in the read and write paths.
                    If i = 0 And j = 0 Then j = 1

                    If j = 3 Then

                        If i > 1 Then
                            buff(0) = &HFF  'New management password
                            buff(1) = &HFF
                            buff(2) = &HFF
                            buff(3) = &HFF
                            buff(4) = &HFF
                            buff(5) = &HFF  'New management password end
                        Else
                            buff(0) = &HFF
                            buff(1) = &HFF
                            buff(2) = &HFF
                            buff(3) = &HFF
                            buff(4) = &HFF
                            buff(5) = &HFF
                        End If

                        buff(6) = &HFF  'control bits
                        buff(7) = &H7
                        buff(8) = &H80
                        buff(9) = &H69

                        buff(10) = &HFF 'New ID password
                        buff(11) = &HFF
                        buff(12) = &HFF
                        buff(13) = &HFF
                        buff(14) = &HFF
                        buff(15) = &HFF
                    Else

                        For k = 0 To 15
                            buff(k) = &HFF
                        Next

                    End If

                    ' The first reader takes the block as a 32-digit hex string; the second takes
                    ' the raw bytes from buff(0).
                    If reader_cb.SelectedIndex = 0 Then

                        temp = Nothing
                        For k = 0 To 15

                            temp = temp + Convert.ToString(buff(k), 16).PadLeft(2, "0")
                        Next

                        ' The two APIs signal failure differently: dc_ calls return non-zero on
                        ' failure, while MF_ calls return 0 on failure.
                        st = dc_write_hex(icdev, i * 4 + j, temp)

                        If st <> 0 Then 'fail
                            TextBox2.Text = ini.Item("Format_f") & "!" '"Format  Fail!"
                            Exit Sub
                        End If
                    Else

                        s = MF_Write(hport, (i * 4) + j, buff(0))

                        If s = 0 Then  'fail
                            TextBox2.Text = ini.Item("Format_f") & "!" '  "Format  Fail!"
                            Exit Sub
                        End If
                    End If

                Next
            Next

            TextBox2.Text = ini.Item("Format_d") & "!" ' "Format  successful!"

        Catch ex As Exception
            MsgBox(ini.Item("Format_f") & "!", MsgBoxStyle.Critical) '"Format  Fail!"
        End Try

    End Sub

    ''' <summary>
    ''' Converts the displayed number back to the stored card number. Decimal and Hex modes pass
    ''' User_Id only, CompanyNum also passes txtIdentifier. Set_UserData_Click calls this twice, for
    ''' the hash value and for the duplicate check.
    ''' </summary>
    Private Function getCard() As String
        Dim RFCard As String = String.Empty

        If Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardMode = Zalvilin.MelbeRio.WinAP.CardMode.Decimal Or Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.CardMode = Zalvilin.MelbeRio.WinAP.CardMode.Hex Then
            RFCard = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.getSourceCard(User_Id.Text, True)
        Else
            RFCard = Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.getSourceCard(User_Id.Text, txtIdentifier.Text, True)
        End If

        Return RFCard
    End Function
End Class
