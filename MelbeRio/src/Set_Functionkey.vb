''' <summary>
''' Lets the user name a function key entry, either by filling an unnamed slot (Add) or by renaming
''' an existing entry (edit), depending on the shared Status value. In edit mode, Load takes the
''' entry's index and name from DataS. Shown then reads the stored key and number from the database
''' and locks their selectors, while in Add mode it resets them to F1 and 0. The button, or Enter in
''' any of the three inputs, goes through Set_data, which picks Add_Fun or Mod_Fun and then
''' refreshes the Functionkey list; closing the form refreshes it as well.
''' </summary>
Public Class SetFunctionkey
    ''' <summary>
    ''' Index of the FKeyData row being named. Load sets it in edit mode and the lookup in Add_Fun
    ''' sets it in Add mode; Mod_Fun and Shown both depend on it being set first.
    ''' </summary>
    Dim Fkey_id As Integer
    Private Sub Set_Fun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_Fun.Click
        Call Set_data()
    End Sub
    Private Sub Set_data()
        If Status = "Add" Then
            Call Add_Fun()
        Else
            Call Mod_Fun()
        End If
        Functionkey.GetAllFunData()
    End Sub
    Private Sub Add_Fun()
        Dim result As Boolean
        Dim checkfkey_sql As String
        Dim FKeyuValue As New Hashtable
        result = False
        ' "None" is stored as an empty funckey, which is the same value Shown maps back to "None".
        If Set_Functionkey_key.SelectedItem.ToString = "None" Then
            checkfkey_sql = "funckey = " & "''"
        Else
            checkfkey_sql = "funckey = " & "'" & Set_Functionkey_key.SelectedItem.ToString & "'"
        End If
        ' The number is appended without quotes, so choosing F3 and 2 gives the condition funckey
        ' = 'F3' and numberkey = 2.
        checkfkey_sql = checkfkey_sql & " and numberkey = " & Set_Number.SelectedItem.ToString
        If RemoteDB.IsConnOK = False Then
            Call RemoteDB.Data_Connect()
        End If
        ' Add never inserts a row. It finds the existing row for this key and number, and updates
        ' that row's name only while the name is still empty, which GetOneDataSet reports as "0".
        Fkey_id = CInt(RemoteDB.GetOneDataSet("FKEYDATA", "FKEY_IDX", checkfkey_sql))
        checkfkey_sql = "fkey_idx = " & Fkey_id.ToString
        If RemoteDB.GetOneDataSet("FKeyData", "FKEY_NAME", checkfkey_sql) = "0" Then
            FKeyuValue.Add("fkey_idx", Fkey_id)
            FKeyuValue.Add("fkey_name", Set_Functionkey_Name.Text)
            result = RemoteDB.Data("Mod", "FKeyData", FKeyuValue, "fkey_idx")
        Else
            MsgBox("The Functionkey have Data!", MsgBoxStyle.Exclamation)
        End If
        ' The connection is closed after every save, so each save opens its own connection if none
        ' is open.
        Call RemoteDB.Data_Close()
        FKeyuValue.Clear()
        ' When the slot already has a name, result stays False, so the failure message follows the
        ' warning.
        If result Then
            MsgBox(ini("ADIS") & "!")
        Else
            MsgBox(ini("ADIF") & "!", MsgBoxStyle.Critical)
        End If

    End Sub
    Private Sub Mod_Fun()
        Dim result As Boolean
        Dim userValue As New Hashtable
        result = False
        ' The update matches on fkey_idx and sends only the name, so the stored key and number
        ' stay unchanged.
        userValue.Add("fkey_idx", Fkey_id)
        userValue.Add("fkey_name", Set_Functionkey_Name.Text)
        If RemoteDB.IsConnOK = False Then
            Call RemoteDB.Data_Connect()
        End If
        result = RemoteDB.Data("Mod", "FKeyData", userValue, "fkey_idx")
        Call RemoteDB.Data_Close()
        If result Then
            MsgBox(ini("MDIS") & "!")
        Else
            MsgBox(ini("MDIF") & "!", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub Set_Functionkey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call Functionkey.GetAllFunData()

    End Sub

    Private Sub Set_Functionkey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Status = "Mod" Then
            Fkey_id = CInt(DataS(0))
            Set_Functionkey_Name.Text = DataS(1)
        End If

        If Status = "Add" Then
            Me.Text = ini("Add_Functionkey")
            Set_Fun.Text = ini("Add")
        Else
            Me.Text = ini("Mod_Functionkey")
            Set_Fun.Text = ini("Edit")
        End If
        Label2.Text = ini("Functionkey_Name")
        Label3.Text = ini("Functionkey")
        Label4.Text = ini("Number")
        Label1.Text = ini("Max7")
        If Language = "ENGLISH" Then
            Set_Functionkey_Name.MaxLength = 15
        Else
            Set_Functionkey_Name.MaxLength = 7
        End If
    End Sub

    Private Sub Set_Functionkey_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If Status = "Add" Then
            ' In Add mode the selectors choose which slot gets the name, so they stay editable and
            ' start from F1 with number 0.
            Set_Functionkey_key.SelectedItem = "F1"
            Set_Number.SelectedItem = "0"
            Set_Functionkey_Name.Text = ""
            Set_Functionkey_key.Enabled = True
            Set_Number.Enabled = True
        Else
            If RemoteDB.IsConnOK = False Then
                Call RemoteDB.Data_Connect()
            End If
            ' Show the stored key and number for reference; they are read-only in edit mode.
            ' An empty stored key, which GetOneDataSet returns as "0", is shown as "None", matching
            ' how Add stores it.
            Dim storedFkey As String = RemoteDB.GetOneDataSet("FKEYDATA", "FUNCKEY", "FKEY_IDX = " & Fkey_id.ToString)
            If storedFkey = "0" Then storedFkey = "None"
            Set_Functionkey_key.SelectedItem = storedFkey
            Set_Number.SelectedItem = RemoteDB.GetOneDataSet("FKEYDATA", "NUMBERKEY", "FKEY_IDX = " & Fkey_id.ToString)
            Call RemoteDB.Data_Close()
            Set_Functionkey_key.Enabled = False
            Set_Number.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the name box or in either selector saves at once, the same as the button.
    ''' </summary>
    Private Sub Set_Functionkey_Name_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Set_Functionkey_Name.KeyDown, Set_Functionkey_key.KeyDown, Set_Number.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call Set_data()
        End If
    End Sub
End Class
