''' <summary>
''' Adds or edits one holiday (month, day and name) in the Holiday table, with Parameter.Status
''' choosing the mode in three places: captions at Load, field setup at Shown, and Add_Hol versus
''' Mod_Hol at save. Holiday_id is shared state; add mode fills it from Queryid, edit mode from
''' Parameter.DataS(0), and Mod_Hol writes it back. Changing the month rebuilds the day list, so in
''' edit mode the month must be set before the day index. After every save attempt, and when the
''' form closes, Holiday.GetAllHolidayData is called again.
''' </summary>
Public Class SetHoliday
    Dim Holiday_id As Integer
    Private Sub Set_Hol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_Hol.Click
        Set_data()
    End Sub
    Private Sub Set_data()
        If Parameter.Status = "Add" Then
            Add_Hol()
        Else
            Mod_Hol()
        End If
        Holiday.GetAllHolidayData()
    End Sub
    Private Sub Add_Hol()
        Dim DataHash As New Hashtable
        Dim bRes As Boolean = False
        Holiday_id = Queryid("Holiday", "Holiday_id", 99)
        ' Add_Hol treats a Queryid result of 0 as no id being left, and it then saves nothing.
        If Holiday_id = 0 Then
            MsgBox("HOLIDAY id is Full!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        DataHash.Add("Holiday_id", Holiday_id.ToString)
        DataHash.Add("Holiday_Mon", Me.Hol_Mon.SelectedItem)
        DataHash.Add("Holiday_Day", Me.Hol_Day.SelectedItem)
        DataHash.Add("Holiday_name", Me.Set_Holiday_Name.Text)
        ' The connection is opened only if it is not already usable, and it is closed right after
        ' the write.
        If Not IsConnOK() Then : Data_Connect() : End If
        bRes = Data("Add", "Holiday", DataHash, Nothing)
        Data_Close()
        If bRes Then
            MsgBox(Parameter.ini("ADIS") & "!")
        Else
            MsgBox(Parameter.ini("ADIF") & "!", MsgBoxStyle.Critical)
        End If
    End Sub
    Private Sub Mod_Hol()
        Dim DataHash As New Hashtable
        Dim bRe As Boolean = False
        DataHash.Add("Holiday_name", Me.Set_Holiday_Name.Text)
        DataHash.Add("Holiday_id", Me.Holiday_id)
        DataHash.Add("Holiday_Mon", Me.Hol_Mon.SelectedItem)
        DataHash.Add("Holiday_Day", Me.Hol_Day.SelectedItem)
        If Not IsConnOK() Then : Data_Connect() : End If
        ' Unlike the add call, which passes Nothing, this call names Holiday_id as the fourth
        ' argument.
        bRe = Data("Mod", "Holiday", DataHash, "Holiday_id")
        Data_Close()
        If bRe Then
            MsgBox(Parameter.ini("MDIS") & "!")
        Else
            MsgBox(Parameter.ini("MDIF") & "!", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub Hol_Mon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hol_Mon.SelectedIndexChanged
        Dim daynum As Integer = 0
        Me.Hol_Day.Items.Clear()
        ' Day items are zero-padded text, so day 5 is listed as "05". February always gets 28
        ' days, so the 29th cannot be chosen.
        Select Case Me.Hol_Mon.SelectedItem
            Case 1, 3, 5, 7, 8, 10, 12
                daynum = 31
            Case 4, 6, 9, 11
                daynum = 30
            Case 2
                daynum = 28
        End Select
        For i As Integer = 1 To daynum
            Me.Hol_Day.Items.Add(Format(i, "00"))
        Next
        Me.Hol_Day.SelectedIndex = 0
    End Sub

    Private Sub Set_Holiday_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Holiday.GetAllHolidayData()
    End Sub
    Private Sub Set_Holiday_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Parameter.Status = "Add" Then
            Me.Text = Parameter.ini("Add_Hol")
            Me.Set_Hol.Text = Parameter.ini("Add")
        Else
            Me.Text = Parameter.ini("Mod_Hol")
            Me.Set_Hol.Text = Parameter.ini("Edit")
        End If

        Me.Label1.Text = Parameter.ini("Holiday_Name")
        Me.Label2.Text = Parameter.ini("Month")
        Me.Label3.Text = Parameter.ini("Day")
        If Not Parameter.Language = "ENGLISH" Then
            Me.Set_Holiday_Name.MaxLength = 10
            Me.Label4.Text = Parameter.ini("Max10")
        Else
            Me.Set_Holiday_Name.MaxLength = 20
            Me.Label4.Text = Parameter.ini("Max20")
        End If
    End Sub

    Private Sub Set_Holiday_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Parameter.Status = "Add" Then
            Me.Set_Holiday_Name.Text = ""
            Me.Hol_Mon.SelectedIndex = 0
        Else
            Holiday_id = Parameter.DataS(0)
            Me.Set_Holiday_Name.Text = Parameter.DataS(3)
            ' Setting the month fires Hol_Mon_SelectedIndexChanged, which fills the day list that
            ' the next line indexes into.
            Me.Hol_Mon.SelectedItem = Parameter.DataS(1)
            ' The day list starts at "01", so stored day 5 becomes index 4.
            Me.Hol_Day.SelectedIndex = Parameter.DataS(2) - 1
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter in the name, month or day control saves, just as the button does.
    ''' </summary>
    Private Sub Set_Holiday_Name_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Set_Holiday_Name.KeyDown, Hol_Mon.KeyDown, Hol_Day.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Set_data()
        End If
    End Sub
End Class
