''' <summary>
''' Adds a new designation row or renames an existing one in the remote Designation table, and
''' Parameter.Status picks which. Load reads the id and name from Parameter.DataS when Status is
''' "Mod", then sets the localized captions and the name length limit. The button click and the
''' Enter key both call Set_data, which passes control to Add_Des or Mod_Des. Each of those opens
''' the remote connection if needed, writes a hashtable of column values, closes the connection and
''' reports the result. Des_id links Load to Mod_Des, and Designation.GetAllDesData refreshes the
''' list after each save and when the form closes.
''' </summary>
Public Class SetDesignation
    Dim Des_id As Integer
    Private Sub Set_Des_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_Des.Click
        Set_data()
    End Sub

    Private Sub Set_data()
        If Parameter.Status = "Add" Then
            Add_Des()
        Else
            Mod_Des()
        End If
        ' This refresh runs even when Add_Des exits early because no id was obtained, or when the
        ' write fails.
        Designation.GetAllDesData()
    End Sub

    Private Sub Add_Des()
        Dim ht As New Hashtable
        Dim Ps As Pairs = New Pairs
        Dim Re As Boolean = False
        ' Queryid supplies the new id, with 128 passed as a limit, and a result of 0 counts as
        ' failure, so nothing is written.
        Des_id = CommonTool.Queryid("Designation", "designation_id", 128)
        If Des_id = 0 Then
            MsgBox(Parameter.ini("DIIF") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            ht.Add("designation_id", Des_id.ToString)
        End If
        ht.Add("designation_name", Set_Designation_Name.Text)

        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If
        Re = RemoteDB.Data("Add", "Designation", ht)

        ' The connection is closed after every write, whether it succeeded or not, so each save
        ' reopens it.
        RemoteDB.Data_Close()

        If Re Then
            MsgBox(Parameter.ini("ADIS") & "!")
        Else
            MsgBox(Parameter.ini("ADIF") & "!", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub Mod_Des()
        Dim ht As New Hashtable
        Dim Re As Boolean = False
        ht.Add("designation_name", Set_Designation_Name.Text)
        ' Des_id is only set in Load in "Mod" mode, and the column named as the last argument of
        ' Data selects which row is updated.
        ht.Add("designation_id", Des_id)
        If Not RemoteDB.IsConnOK Then
            RemoteDB.Data_Connect()
        End If
        Re = RemoteDB.Data("Mod", "Designation", ht, "designation_id")

        RemoteDB.Data_Close()

        If Re Then
            MsgBox(Parameter.ini("MDIS") & "!")
        Else
            MsgBox(Parameter.ini("MDIF") & "!", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub Set_Designation_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Designation.GetAllDesData()
    End Sub

    Private Sub Set_Designation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Parameter.Status = "Mod" Then
            Des_id = Parameter.DataS(0)
            Set_Designation_Name.Text = Parameter.DataS(1)
        End If
        If Parameter.Status = "Add" Then
            Me.Text = Parameter.ini("Add_Des")
            Set_Des.Text = Parameter.ini("Add")
            Set_Designation_Name.Text = ""
        Else
            Me.Text = Parameter.ini("Mod_Des")
            Set_Des.Text = Parameter.ini("Edit")
        End If
        Label2.Text = Parameter.ini("Designation_Name")
        Label1.Text = Parameter.ini("Max7")
        ' Non-English input is limited to 7 characters and English input to 15, but Label1 always
        ' shows the "Max7" caption.
        If Parameter.Language <> "ENGLISH" Then
            Set_Designation_Name.MaxLength = 7
        Else
            Set_Designation_Name.MaxLength = 15
        End If
    End Sub

    Private Sub Set_Designation_Name_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Set_Designation_Name.KeyDown
        If e.KeyCode = Keys.Enter Then
            Set_data()
        End If
    End Sub
End Class
