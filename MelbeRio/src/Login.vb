''' <summary>
''' Shows a login form that either adds a Privilege row with the value "ALL" or checks a user's
''' password against the Privilege table, then passes the user name and privilege value to
''' MainForm.Main_Type. On load, the Privilege table is queried, and the confirmation field stays
''' visible only when the result is "0". Check uses that visibility to choose between adding a row
''' and verifying a login. The Login button or Enter in any of the three text boxes runs Check. The
''' shared state flag becomes True only on success, which lets the form close without ending the
''' application.
''' </summary>
Public Class Login
    Dim state As Boolean = False
    Private Sub Login_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the form before a successful login, while state is still False, ends the whole
        ' program.
        If state = False Then End
    End Sub

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = ini("Login")
        Label1.Text = ini("User")
        Label2.Text = ini("Password")
        Label3.Text = ini("Password2")
        Button1.Text = ini("Login")
        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
        ' The condition is empty here. Any result other than "0" hides the confirmation label and
        ' field, and Check reads Label3.Visible to pick its mode.
        Dim tmp As String = RemoteDB.GetOneDataSet("Privilege", "User_id", "")
        RemoteDB.Data_Close()
        If tmp <> "0" Then
            Label3.Visible = False
            Password2.Visible = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Check()
    End Sub

    Private Sub Check()
        Dim tmp As String
        Dim VarValue As New Hashtable
        tmp = ""
        If Label3.Visible = True Then
            ' In creation mode the password needs at least 6 characters and must match the
            ' confirmation. It is stored only as a hash.
            If Password1.Text.Length < 6 Then
                Password1.Focus()
                MsgBox(ini("PIN") & "!", MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf Password1.Text <> Password2.Text Then
                Password1.Focus()
                MsgBox(ini("TPID") & "!", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                tmp = "ALL"
                VarValue.Add("USER_ID", User.Text)
                VarValue.Add("PW", CommonTool.HashPassword(Password1.Text))
                VarValue.Add("Priv_Value", tmp)
                If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
                RemoteDB.Data("Add", "PRIVILEGE", VarValue, Nothing)
                RemoteDB.Data_Close()
            End If
        Else
            ' Doubling single quotes keeps the user name inside one SQL string literal.
            tmp = "User_id = '" & User.Text.Replace("'", "''") & "'"
            If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
            Dim pw As String = RemoteDB.GetOneDataSet("Privilege", "PW", tmp)
            tmp = RemoteDB.GetOneDataSet("Privilege", "priv_value", tmp)
            ' A "0" password from the lookup, or a failed verification, rejects the login by
            ' forcing tmp to "0".
            If pw = "0" OrElse CommonTool.VerifyPassword(Password1.Text, pw) = False Then
                tmp = "0"
            ElseIf pw = Password1.Text Then
                ' A password kept in plain text before hashing passes by comparison once; its hash replaces it.
                RemoteDB.Decide_Data("Update Privilege set PW = ? where User_id = ?", CommonTool.HashPassword(Password1.Text), User.Text)
            End If
            RemoteDB.Data_Close()
            If tmp = "0" Then
                User.Text = ""
                Password1.Text = ""
                MsgBox(ini("IAPIE") & "!", MsgBoxStyle.Critical)
                User.Focus()
                Exit Sub
            End If
        End If
        RegUser = User.Text
        ' The state flag is set before Main_Type, so closing this form afterwards no longer ends
        ' the program.
        state = True
        MainForm.Main_Type(User.Text, tmp)
    End Sub

    Private Sub User_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles User.KeyDown, Password1.KeyDown, Password2.KeyDown
        If e.KeyCode = Keys.Enter Then Check()
    End Sub
End Class
