' Dialog that adds a new department or renames an existing one in the remote Department table,
' depending on Parameter.Status. The load handler fills or clears the name box and sets its length
' limit. Either the button or the Enter key then runs Set_Data, which takes the add or modify path
' and reloads the list through Department.GetAllDepData. Dep_id is shared between these steps: it
' is set at load in modify mode, or taken from Queryid when adding.
Imports MelbeRio.CommonTool
Public Class SetDepartment

    ''' <summary>
    ''' In add mode this is overwritten by Queryid before the insert, so a value from an earlier
    ''' modify never reaches an add.
    ''' </summary>
    Private Dep_id As Integer '取得按下的Department id


    Private Sub Set_Dep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_Dep.Click

        Set_Data()

    End Sub

    Private Sub Set_Data()

        If Parameter.Status = "Add" Then

            Add_Dep()
        Else
            Mod_Dep()
        End If

        ' Runs after either path, even when Add_Dep exits early or the write fails.
        Department.GetAllDepData()

    End Sub

#Region "增加部門"

    Private Sub Add_Dep()
        Dim Database As Pairs
        Dim data As Hashtable
        Dim reset As Boolean

        Database = New Pairs
        data = New Hashtable
        reset = False

        Dep_id = Queryid("Department", "department_id", 128)

        ' Queryid returning 0 is treated as no id available, and nothing is written.
        If Dep_id = 0 Then

            MsgBox(Parameter.ini("DEPIIF") & "!", MsgBoxStyle.Critical)
            Exit Sub

        End If

        data.Add("department_id", Dep_id.ToString)
        data.Add("department_name", Set_Department_Name.Text)

        ' The connection is opened only when it is not already open, and it is closed straight
        ' after this single write.
        If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()

        reset = RemoteDB.Data("Add", "Department", data, Nothing)
        RemoteDB.Data_Close()

        If reset Then
            MsgBox(Parameter.ini("ADIS") & "!")
        Else
            MsgBox(Parameter.ini("ADIF") & "!", MsgBoxStyle.Critical)
        End If

    End Sub

#End Region

#Region "修改部門"

    Private Sub Mod_Dep()
        Dim reset As Boolean
        Dim data As Hashtable

        data = New Hashtable
        reset = False

        data.Add("department_name", Set_Department_Name.Text)
        data.Add("department_id", Dep_id)

        If Not RemoteDB.IsConnOK Then RemoteDB.Data_Connect()

        ' Here department_id is passed as the last argument, where the add call passes Nothing.
        reset = RemoteDB.Data("Mod", "Department", data, "department_id")
        RemoteDB.Data_Close()


        If reset Then
            MsgBox(Parameter.ini("MDIS") & "!")
        Else
            MsgBox(Parameter.ini("MDIF") & "!", MsgBoxStyle.Critical)
        End If

    End Sub

#End Region

    Private Sub Set_Department_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Reloads again on close, so the list is refreshed even when nothing was saved.
        Department.GetAllDepData()
    End Sub

    Private Sub Set_Department_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' DataS is read only in modify mode: index 0 holds the id and index 1 the current name.
        If Parameter.Status = "Mod" Then
            Dep_id = Parameter.DataS(0)
            Set_Department_Name.Text = Parameter.DataS(1)
        End If

        If Parameter.Status = "Add" Then

            Me.Text = Parameter.ini("Add_Dep")
            Set_Dep.Text = Parameter.ini("Add")
            Set_Department_Name.Text = ""

        Else
            Me.Text = Parameter.ini("Mod_Dep")
            Set_Dep.Text = Parameter.ini("Edit")
        End If

        Label3.Text = Parameter.ini("Department_Name")

        Label1.Text = Parameter.ini("Max7")

        ' ENGLISH allows 15 characters and any other language 7, while Label1 shows the Max7 text
        ' in both cases.
        If Parameter.Language = "ENGLISH" Then
            Set_Department_Name.MaxLength = 15
        Else
            Set_Department_Name.MaxLength = 7
        End If

    End Sub

    Private Sub Set_Department_Name_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Set_Department_Name.KeyDown
        ' Each Enter press sends another add or modify request, just like the button.
        If e.KeyCode = Keys.Enter Then
            Set_Data()
        End If
    End Sub
End Class
