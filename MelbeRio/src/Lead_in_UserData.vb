' Imports user records from an Access .mdb file into the remote database through a form. The
' constructor loads the USERDATA field captions from RemoteDB into Parameter.table and labels the
' form. The user picks a file, names a source table, and types a source column name for each
' field, with one checkbox per optional field that enables its text box. Button1_Click runs
' check() first, fills ds from that table through cn1, turns each row into a Hashtable plus two
' finger buffers, and passes them to RemoteDB.Add_User. It collects the user IDs that failed for a
' summary message. The Shown handler hides the last-name controls when Parameter.Language is not
' ENGLISH.
Imports System.Data.OleDb
Public Class Lead_in_UserData
    ''' <summary>
    ''' Reused on every import click. Its ConnectionString is reassigned each time, so both the
    ''' success path and the Catch path close it first.
    ''' </summary>
    Dim cn1 As New OleDbConnection
    ''' <summary>
    ''' Shared by all imports. Button1_Click clears it before each fill so rows from an earlier
    ''' import are not sent again.
    ''' </summary>
    Dim ds As New DataSet

    Dim OleDataAdapters As OleDbDataAdapter

    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        Dim myds As New DataSet
        ' Connects only when no remote connection is open, and closes it right after the query, so
        ' the form does not hold the remote connection while it is open.
        If RemoteDB.IsConnOK() = False Then
            RemoteDB.Data_Connect()
        End If
        ' Each returned row names one field in its Fiel column and holds that field's caption in
        ' one column per language.
        RemoteDB.ExecuteSQL("Select * from [Table] where [Table] = 'USERDATA'", myds, "Table")
        RemoteDB.Data_Close()

        ' Emptied before the refill so captions from an earlier load do not stay mixed with this
        ' load's.
        Parameter.table.Clear()
        Using dr As DataTableReader = myds.CreateDataReader

            While dr.Read
                ' The key is the field code and the value is the caption from the column named by
                ' the current language, so the same code reads differently per language.
                Parameter.table.Add(dr("Fiel").ToString, dr(Parameter.Language).ToString)
            End While

        End Using


        Me.Text = Parameter.ini("Lead_in_User")
        ' Each field label takes its caption by the field code the remote table uses, so these
        ' keys must match the Fiel values stored for USERDATA.
        Label3.Text = Parameter.table("USER_ID")
        Label6.Text = Parameter.table("USER_PW")
        Label7.Text = Parameter.table("DESIGNATION_ID")
        Label8.Text = Parameter.table("DEPARTMENT_ID")
        Label9.Text = Parameter.table("FIRSTNAME")
        Label11.Text = Parameter.table("GROUP_ID")
        Label12.Text = Parameter.table("STATUS")
        Label13.Text = Parameter.table("WORK_MODE")
        Label14.Text = Parameter.table("WORK_START")
        Label15.Text = Parameter.table("WORK_END")
        Label16.Text = Parameter.table("EMPLOYEE_ID")
        Label17.Text = Parameter.table("CARD_STATE")
        Label18.Text = Parameter.table("CARD_START")
        Label19.Text = Parameter.table("CARD_END")


        ' Captions for the file, table and button controls come from Parameter.ini rather than the
        ' remote table.
        Label1.Text = Parameter.ini("File")
        Label2.Text = Parameter.ini("Table")
        Open_File.Text = Parameter.ini("Explore")
        Label4.Text = Parameter.ini("Filename")
        Label5.Text = Parameter.ini("Corresponding_Fiel")
        Label23.Text = Parameter.ini("Fiel_Limit")
        Button1.Text = Parameter.ini("Lead_in")
        Button2.Text = Parameter.ini("Checked")
        Button3.Text = Parameter.ini("UnChecked")
        Label22.Text = Parameter.ini("Use")

    End Sub


    ''' <summary>
    ''' The dialog result is not tested. On cancel FileName is empty, so File_Name is cleared, and
    ''' check() then rejects the next import with its file-name message.
    ''' </summary>
    Private Sub Open_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Open_File.Click
        Dim FileDialog As New OpenFileDialog

        FileDialog.InitialDirectory = ""
        FileDialog.Filter = "DB file | *.mdb"
        FileDialog.RestoreDirectory = True
        FileDialog.ShowDialog()
        File_Name.Text = FileDialog.FileName
    End Sub

    ''' <summary>
    ''' Each of the sixteen checkboxes pairs with one column-name text box: 1 password, 2
    ''' designation, 3 department, 4 first name, 5 last name, 6 group, 7 status, 8 work mode, 9 and
    ''' 10 work times, 11 employee ID, 12 to 14 card fields, 15 and 16 finger templates. check()
    ''' requires a column name only when its box is checked, and Button1_Click reads that column
    ''' only then.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            User_Pwd.Enabled = True
        Else
            User_Pwd.Enabled = False
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            Designation_ID.Enabled = True
        Else
            Designation_ID.Enabled = False
        End If

    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then
            Department_ID.Enabled = True
        Else
            Department_ID.Enabled = False
        End If

    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked Then
            First_Name.Enabled = True
        Else
            First_Name.Enabled = False
        End If

    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then
            Last_Name.Enabled = True
        Else
            Last_Name.Enabled = False
        End If

    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked Then
            Group_ID.Enabled = True
        Else
            Group_ID.Enabled = False
        End If

    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked Then
            Status.Enabled = True
        Else
            Status.Enabled = False
        End If

    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked Then
            Work_Mode.Enabled = True
        Else
            Work_Mode.Enabled = False
        End If

    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked Then
            Work_Start.Enabled = True
        Else
            Work_Start.Enabled = False
        End If

    End Sub

    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked Then
            Work_End.Enabled = True
        Else
            Work_End.Enabled = False
        End If

    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        If CheckBox11.Checked Then
            Employee_ID.Enabled = True
        Else
            Employee_ID.Enabled = False
        End If

    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        If CheckBox12.Checked Then
            Card_State.Enabled = True
        Else
            Card_State.Enabled = False
        End If

    End Sub

    Private Sub CheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged
        If CheckBox13.Checked Then
            Card_Start.Enabled = True
        Else
            Card_Start.Enabled = False
        End If

    End Sub

    Private Sub CheckBox14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged
        If CheckBox14.Checked Then
            Card_End.Enabled = True
        Else
            Card_End.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Finger checkboxes also steer the template logic in Button1_Click: both checked, only 15, or
    ''' only 16 take different branches.
    ''' </summary>
    Private Sub CheckBox15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckedChanged
        If CheckBox15.Checked Then
            Finger1.Enabled = True
        Else
            Finger1.Enabled = False
        End If

    End Sub

    Private Sub CheckBox16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox16.CheckedChanged
        If CheckBox16.Checked Then
            Finger2.Enabled = True
        Else
            Finger2.Enabled = False
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        CheckBox1.Checked = True
        CheckBox2.Checked = True
        CheckBox3.Checked = True
        CheckBox4.Checked = True
        ' The last-name box is checked only under ENGLISH, matching the Shown handler that hides
        ' those controls in other languages.
        If Parameter.Language = "ENGLISH" Then
            CheckBox5.Checked = True
        End If
        CheckBox6.Checked = True
        CheckBox7.Checked = True
        CheckBox8.Checked = True
        CheckBox9.Checked = True
        CheckBox10.Checked = True
        CheckBox11.Checked = True
        CheckBox12.Checked = True
        CheckBox13.Checked = True
        CheckBox14.Checked = True
        CheckBox15.Checked = True
        CheckBox16.Checked = True
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Setting Checked raises each CheckedChanged handler, so this also disables every
        ' column-name text box.
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        CheckBox7.Checked = False
        CheckBox8.Checked = False
        CheckBox9.Checked = False
        CheckBox10.Checked = False
        CheckBox11.Checked = False
        CheckBox12.Checked = False
        CheckBox13.Checked = False
        CheckBox14.Checked = False
        CheckBox15.Checked = False
        CheckBox16.Checked = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' New Byte(383) sets the upper bound to 383, so each buffer holds 384 bytes. A zero-filled
        ' buffer means "no finger template". The register_mode choice below tests finger_num.
        Dim FingerData1 As Byte() = New Byte(383) {}
        Dim FingerData2 As Byte() = New Byte(383) {}
        Dim str1 As String
        Dim HT As New Hashtable
        ' Validation runs before anything is opened, so a failed check leaves both connections
        ' untouched.
        If check() = False Then Exit Sub

        str1 = ""
        ' Removes rows of the previous import from the shared dataset before filling it again.
        ds.Clear()

        Dim finger_num As Integer
        Dim Temppw As String
        Dim i As Integer

        ' Counts every row handed to Add_User, whether it succeeded or failed. The summary reports
        ' it as the total.
        Dim int As Integer
        int = 0
        Try


            ' The selected path goes into a Jet 4.0 OLE DB connection string, the provider that
            ' reads .mdb files.
            cn1.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0 ; Data Source = " & File_Name.Text & ";"
            cn1.Open()

            ' The table name is bracket-quoted with each ] doubled so it stays one identifier; for
            ' example A]B becomes [A]]B].
            Using OleDataAdapters = New OleDbDataAdapter("Select * from [" & Tabel_Name.Text.Replace("]", "]]") & "]", cn1)
                ' The filled DataTable is named after the typed table name.
                OleDataAdapters.fill(ds, Tabel_Name.Text)
            End Using

            Using dr As DataTableReader = ds.CreateDataReader

                While dr.Read
                    ' Per-row reset so the password, finger count and hashtable keys of one row do
                    ' not carry into the next; a leftover key would also make HT.Add throw.
                    Temppw = ""
                    i = 0
                    finger_num = 0
                    HT.Clear()
                    ' Fresh zeroed buffers each row so a row without templates never sends the
                    ' previous row's bytes.
                    FingerData1 = New Byte(383) {}
                    FingerData2 = New Byte(383) {}


                    ' When both finger boxes are checked, Finger1 and Finger2 are tested
                    ' separately, and finger_num ends at 0, 1 or 2.
                    If CheckBox15.Checked And CheckBox16.Checked Then
                        ' VB compares a String to Nothing as an empty string, so an empty cell or
                        ' a DBNull cell, whose ToString is empty, counts as no template.
                        If dr(Finger1.Text).ToString = Nothing Then
                        Else
                            ' The buffer is replaced by the stored byte array itself, so its
                            ' length is whatever the column holds. A non-binary cell throws, and
                            ' the outer Catch ends the whole import.
                            FingerData1 = dr(Finger1.Text)
                            finger_num = finger_num + 1
                        End If

                        If dr(Finger2.Text).ToString = Nothing Then
                            ' OVERS is where control goes after the If block anyway, so this jump
                            ' leaves finger_num at whatever Finger1 gave.
                            GoTo OVERS
                        Else
                            FingerData2 = dr(Finger2.Text)
                            finger_num = finger_num + 1
                        End If

                    ElseIf CheckBox15.Checked Then
                        ' An empty or DBNull cell leaves the zeroed buffer and finger_num at 0.
                        If dr(Finger1.Text).ToString <> "" Then
                            FingerData1 = dr(Finger1.Text)
                            finger_num = 1
                        End If
                    ElseIf CheckBox16.Checked Then
                        If dr(Finger2.Text).ToString <> "" Then
                            ' A Finger2-only template still goes into FingerData1, so the first
                            ' buffer always carries the first template present and FingerData2
                            ' stays zeroed.
                            FingerData1 = dr(Finger2.Text)
                            finger_num = 1
                        End If

                    End If
OVERS:

                    If CheckBox1.Checked Then
                        ' Temppw is kept only to choose register_mode below; an empty cell counts
                        ' as no password.
                        Temppw = dr(User_Pwd.Text).ToString
                        HT.Add("user_pw", dr(User_Pwd.Text).ToString)
                    End If

                    If CheckBox2.Checked Then
                        ' CInt on the cell text throws for an empty or non-numeric value, which
                        ' the Catch turns into a message that stops the import at this row. The
                        ' same holds for the other CInt fields.
                        HT.Add("designation_id", CInt(dr(Designation_ID.Text).ToString))
                    End If

                    If CheckBox3.Checked Then
                        HT.Add("department_id", CInt(dr(Department_ID.Text).ToString))
                    End If

                    If CheckBox4.Checked Then
                        HT.Add("firstname", dr(First_Name.Text).ToString)

                    End If

                    If CheckBox5.Checked Then
                        ' Repeats the language test so that a last name is never sent outside
                        ' ENGLISH, even if the hidden box was checked.
                        If Parameter.Language = "ENGLISH" Then

                            HT.Add("lastname", dr(Last_Name.Text).ToString)
                        End If
                    End If


                    If CheckBox6.Checked Then
                        HT.Add("Group_id", CInt(dr(Group_ID.Text).ToString))

                    End If

                    If CheckBox7.Checked Then
                        HT.Add("Status", CInt(dr(Status.Text).ToString))

                    End If

                    ' An unchecked work mode is sent as 4, and unchecked work times as 00:00.
                    If CheckBox8.Checked Then
                        HT.Add("work_mode", CInt(dr(Work_Mode.Text).ToString))
                    Else
                        HT.Add("work_mode", 4)
                    End If

                    If CheckBox9.Checked Then
                        HT.Add("work_start", dr(Work_Start.Text).ToString)
                    Else
                        HT.Add("work_start", "00:00")
                    End If

                    If CheckBox10.Checked Then
                        HT.Add("work_end", dr(Work_End.Text).ToString)
                    Else
                        HT.Add("work_end", "00:00")
                    End If

                    If CheckBox11.Checked Then
                        HT.Add("Employee_id", dr(Employee_ID.Text).ToString)

                    End If

                    If CheckBox12.Checked Then
                        HT.Add("card_State", CInt(dr(Card_State.Text).ToString))

                    End If

                    If CheckBox13.Checked Then
                        HT.Add("card_start", dr(Card_Start.Text).ToString)
                    Else
                        ' Unchecked card dates default to today's date as a short date string in
                        ' the current culture's format.
                        HT.Add("card_start", Date.Now.ToShortDateString.ToString)

                    End If

                    If CheckBox14.Checked Then
                        HT.Add("card_end", dr(Card_End.Text).ToString)
                    Else
                        HT.Add("card_end", Date.Now.ToShortDateString.ToString)
                    End If

                    ' register_mode comes from what this row supplies: no finger and no password
                    ' gives 4, password only gives 2, finger only gives 1, both give 3. A finger
                    ' counts as present when finger_num is above zero.
                    If finger_num = 0 And Temppw = "" Then
                        HT.Add("register_mode", 4)

                    ElseIf finger_num = 0 And Temppw <> "" Then
                        HT.Add("register_mode", 2)

                    ElseIf finger_num <> 0 And Temppw = "" Then
                        HT.Add("register_mode", 1)

                    Else
                        ' Example: a row with password 1234 and one template has finger_num 1 and
                        ' a non-empty Temppw, so it falls through to this branch and gets 3.
                        HT.Add("register_mode", 3)

                    End If

                    ' The user ID is always read, whatever the checkboxes say. CLng throws on an
                    ' empty, DBNull or non-numeric cell, which ends the import through the Catch.
                    HT.Add("user_id", CLng(dr(User_ID.Text)))
                    ' Date.Today.ToString keeps the midnight time part, formatted in the current
                    ' culture.
                    HT.Add("Regdate", Date.Today.ToString)
                    HT.Add("Reguser", Parameter.RegUser)
                    HT.Add("finger_num", finger_num)

                    ' The remote connection is checked before every row and closed only once,
                    ' after the loop or in the Catch.
                    If RemoteDB.IsConnOK() = False Then
                        RemoteDB.Data_Connect()
                    End If
                    If RemoteDB.Add_User(HT, FingerData1, FingerData2, finger_num) = False Then
                        str1 = str1 & dr(User_ID.Text).ToString & ","
                    End If
                    int = int + 1
                End While
            End Using


            ' An empty str1 means every row was accepted, giving the success message. Otherwise
            ' the failed IDs are listed with a critical icon, and both messages show the row
            ' total.
            If str1 = "" Then
                MsgBox(Parameter.ini("LIUIS") & "!" & vbCrLf & Parameter.ini("Total") & ": " & int & Parameter.ini("Log1"), MsgBoxStyle.OkOnly)
            Else
                str1 = Microsoft.VisualBasic.Left(str1, Len(str1) - 1)
                MsgBox(Parameter.ini("LIF") & Parameter.ini("User_id") & ": " & str1 & vbCrLf & Parameter.ini("Total") & ": " & int & Parameter.ini("Log1"), MsgBoxStyle.Critical)
            End If
            ' Both connections are closed on success, so the next click can set the connection
            ' string again.
            cn1.Close()
            RemoteDB.Data_Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            RemoteDB.Data_Close()
            cn1.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Tests the inputs in a fixed order and stops at the first failure, showing a message and
    ''' focusing the offending control. It returns True only when every enabled column name is
    ''' filled and the file exists.
    ''' </summary>
    Private Function check() As Boolean
        If File_Name.Text = "" Then
            MsgBox(Parameter.ini("TFMHV") & "!", MsgBoxStyle.Critical)
            File_Name.Focus()
            Return False
        End If

        If Tabel_Name.Text = "" Then
            MsgBox(Parameter.ini("TTNMHV") & "!", MsgBoxStyle.Critical)
            Tabel_Name.Focus()
            Return False
        End If

        ' Always required, because Button1_Click reads the user ID column for every row.
        If User_ID.Text = "" Then
            MsgBox("The User ID Corresponding Fiel must have value!", MsgBoxStyle.Critical)
            User_ID.Focus()
            Return False
        End If

        If CheckBox1.Checked Then
            If User_Pwd.Text = "" Then
                MsgBox("The User Password Corresponding Fiel must have value!", MsgBoxStyle.Critical)
                User_Pwd.Focus()
                Return False
            End If
        End If

        If CheckBox2.Checked Then
            If Designation_ID.Text = "" Then
                MsgBox("The Designation ID Corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Designation_ID.Focus()
                Return False
            End If
        End If

        If CheckBox3.Checked Then
            If Department_ID.Text = "" Then
                MsgBox("The Department ID Corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Department_ID.Focus()
                Return False
            End If
        End If

        If CheckBox4.Checked Then
            If First_Name.Text = "" Then
                MsgBox("The Name Corresponding Fiel must have value!", MsgBoxStyle.Critical)
                First_Name.Focus()
                Return False
            End If
        End If

        ' The last-name column is checked only under ENGLISH, the only language in which it is
        ' shown and imported.
        If Parameter.Language = "ENGLISH" Then
            If CheckBox5.Checked Then
                If Last_Name.Text = "" Then
                    MsgBox("The Last Name Corresponding Fiel must have value!", MsgBoxStyle.Critical)
                    Last_Name.Focus()
                    Return False
                End If
            End If
        End If

        If CheckBox6.Checked Then
            If Group_ID.Text = "" Then
                MsgBox("The Group ID Corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Group_ID.Focus()
                Return False
            End If
        End If

        If CheckBox7.Checked Then
            If Status.Text = "" Then
                MsgBox("The Status Corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Status.Focus()
                Return False
            End If
        End If

        If CheckBox8.Checked Then
            If Work_Mode.Text = "" Then
                MsgBox("The Work Mode Corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Work_Mode.Focus()
                Return False
            End If
        End If

        If CheckBox9.Checked Then
            If Work_Start.Text = "" Then
                MsgBox("The Work Start corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Work_Start.Focus()
                Return False
            End If
        End If

        If CheckBox10.Checked Then
            If Work_End.Text = "" Then
                MsgBox("The Work End corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Work_End.Focus()
                Return False
            End If
        End If

        If CheckBox11.Checked Then
            If Employee_ID.Text = "" Then
                MsgBox("The Employee ID corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Employee_ID.Focus()
                Return False
            End If
        End If

        If CheckBox12.Checked Then
            If Card_State.Text = "" Then
                MsgBox("The Card State corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Card_State.Focus()
                Return False
            End If
        End If

        If CheckBox13.Checked Then
            If Card_Start.Text = "" Then
                MsgBox("The Card Start corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Card_Start.Focus()
                Return False
            End If
        End If

        If CheckBox14.Checked Then
            If Card_End.Text = "" Then
                MsgBox("The Card End corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Card_End.Focus()
                Return False
            End If
        End If

        If CheckBox15.Checked Then
            If Finger1.Text = "" Then
                MsgBox("The Finger1 corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Finger1.Focus()
                Return False
            End If
        End If

        If CheckBox16.Checked Then
            If Finger2.Text = "" Then
                MsgBox("The Finger2 corresponding Fiel must have value!", MsgBoxStyle.Critical)
                Finger2.Focus()
                Return False
            End If
        End If

        ' The file's existence is tested last, so a blank column name is reported before a missing
        ' file.
        If System.IO.File.Exists(File_Name.Text) = False Then
            MsgBox(Parameter.ini("TFNE") & "!", MsgBoxStyle.Critical)
            File_Name.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub Lead_in_UserData_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Outside ENGLISH the last-name checkbox, its text box and its labels are hidden. Label28
        ' takes a different caption from Parameter.ini.
        If Parameter.Language <> "ENGLISH" Then
            CheckBox5.Visible = False
            Label10.Visible = False
            Last_Name.Visible = False
            Label29.Visible = False
            Label28.Text = Parameter.ini("M7C")
        End If

    End Sub
End Class
