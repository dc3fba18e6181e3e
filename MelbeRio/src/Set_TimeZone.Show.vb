' A dialog for adding or editing one weekly time set: a name plus 24 slots (three each for Monday
' to Sunday and a holiday row), each held as text in the form "hh:mm~hh:mm". Load makes room for
' the slots in DataS and picks captions from Status. Shown then either fills the controls from
' DataS ("Mod") or runs Add_Time_start. The Set_Time button hands off to Set_data, and any close
' reloads Time_Zone through GetAllTimeData. Del_Time separately looks for an id from 2 to 255 that
' no Timezone slot column uses, deletes that Timeset row and returns the id.
Partial Public Class Set_TimeZone
    Inherits SubForm

    ''' <summary>
    ''' Copies a stored time set from DataS into the controls: DataS(1) is the name, and DataS(2) to
    ''' DataS(25) are the slots in day order, three per day. Day d (Monday = 0, holiday = 7) and
    ''' slot s read DataS(2 + 3*d + s - 1); for example, Wednesday slot 2 is DataS(9). Each entry is
    ''' split on "~" into start and end, then on ":" into hour and minute. For "08:30~17:00", tmp is
    ''' {"08:30","17:00"}, tmp0 is {"08","30"} and tmp1 is {"17","00"}. An entry without "~" or ":"
    ''' raises IndexOutOfRangeException at the tmp(1) or tmp0(1) access.
    ''' </summary>
    Private Sub Mod_Time_start()
        Dim tmp() As String
        Dim tmp0() As String
        Dim tmp1() As String
        TextBox1.Text = DataS(1)

        tmp = DataS(2).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Mon_1_start_h.SelectedItem = tmp0(0)
        Mon_1_start_m.SelectedItem = tmp0(1)
        Mon_1_end_h.SelectedItem = tmp1(0)
        Mon_1_end_m.SelectedItem = tmp1(1)

        tmp = DataS(3).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Mon_2_start_h.SelectedItem = tmp0(0)
        Mon_2_start_m.SelectedItem = tmp0(1)
        Mon_2_end_h.SelectedItem = tmp1(0)
        Mon_2_end_m.SelectedItem = tmp1(1)

        tmp = DataS(4).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Mon_3_start_h.SelectedItem = tmp0(0)
        Mon_3_start_m.SelectedItem = tmp0(1)
        Mon_3_end_h.SelectedItem = tmp1(0)
        Mon_3_end_m.SelectedItem = tmp1(1)


        ' The Tuesday slots begin here at index 5. Each later day shifts by three, ending with the
        ' holiday slots at 23 to 25.
        tmp = DataS(5).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Tues_1_start_h.SelectedItem = tmp0(0)
        Tues_1_start_m.SelectedItem = tmp0(1)
        Tues_1_end_h.SelectedItem = tmp1(0)
        Tues_1_end_m.SelectedItem = tmp1(1)

        tmp = DataS(6).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Tues_2_start_h.SelectedItem = tmp0(0)
        Tues_2_start_m.SelectedItem = tmp0(1)
        Tues_2_end_h.SelectedItem = tmp1(0)
        Tues_2_end_m.SelectedItem = tmp1(1)

        tmp = DataS(7).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Tues_3_start_h.SelectedItem = tmp0(0)
        Tues_3_start_m.SelectedItem = tmp0(1)
        Tues_3_end_h.SelectedItem = tmp1(0)
        Tues_3_end_m.SelectedItem = tmp1(1)

        tmp = DataS(8).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Wed_1_start_h.SelectedItem = tmp0(0)
        Wed_1_start_m.SelectedItem = tmp0(1)
        Wed_1_end_h.SelectedItem = tmp1(0)
        Wed_1_end_m.SelectedItem = tmp1(1)

        tmp = DataS(9).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Wed_2_start_h.SelectedItem = tmp0(0)
        Wed_2_start_m.SelectedItem = tmp0(1)
        Wed_2_end_h.SelectedItem = tmp1(0)
        Wed_2_end_m.SelectedItem = tmp1(1)

        tmp = DataS(10).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Wed_3_start_h.SelectedItem = tmp0(0)
        Wed_3_start_m.SelectedItem = tmp0(1)
        Wed_3_end_h.SelectedItem = tmp1(0)
        Wed_3_end_m.SelectedItem = tmp1(1)


        tmp = DataS(11).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Thur_1_start_h.SelectedItem = tmp0(0)
        Thur_1_start_m.SelectedItem = tmp0(1)
        Thur_1_end_h.SelectedItem = tmp1(0)
        Thur_1_end_m.SelectedItem = tmp1(1)

        tmp = DataS(12).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Thur_2_start_h.SelectedItem = tmp0(0)
        Thur_2_start_m.SelectedItem = tmp0(1)
        Thur_2_end_h.SelectedItem = tmp1(0)
        Thur_2_end_m.SelectedItem = tmp1(1)

        tmp = DataS(13).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Thur_3_start_h.SelectedItem = tmp0(0)
        Thur_3_start_m.SelectedItem = tmp0(1)
        Thur_3_end_h.SelectedItem = tmp1(0)
        Thur_3_end_m.SelectedItem = tmp1(1)

        tmp = DataS(14).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Fri_1_start_h.SelectedItem = tmp0(0)
        Fri_1_start_m.SelectedItem = tmp0(1)
        Fri_1_end_h.SelectedItem = tmp1(0)
        Fri_1_end_m.SelectedItem = tmp1(1)

        tmp = DataS(15).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Fri_2_start_h.SelectedItem = tmp0(0)
        Fri_2_start_m.SelectedItem = tmp0(1)
        Fri_2_end_h.SelectedItem = tmp1(0)
        Fri_2_end_m.SelectedItem = tmp1(1)

        tmp = DataS(16).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Fri_3_start_h.SelectedItem = tmp0(0)
        Fri_3_start_m.SelectedItem = tmp0(1)
        Fri_3_end_h.SelectedItem = tmp1(0)
        Fri_3_end_m.SelectedItem = tmp1(1)

        tmp = DataS(17).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Sat_1_start_h.SelectedItem = tmp0(0)
        Sat_1_start_m.SelectedItem = tmp0(1)
        Sat_1_end_h.SelectedItem = tmp1(0)
        Sat_1_end_m.SelectedItem = tmp1(1)

        tmp = DataS(18).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Sat_2_start_h.SelectedItem = tmp0(0)
        Sat_2_start_m.SelectedItem = tmp0(1)
        Sat_2_end_h.SelectedItem = tmp1(0)
        Sat_2_end_m.SelectedItem = tmp1(1)

        tmp = DataS(19).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Sat_3_start_h.SelectedItem = tmp0(0)
        Sat_3_start_m.SelectedItem = tmp0(1)
        Sat_3_end_h.SelectedItem = tmp1(0)
        Sat_3_end_m.SelectedItem = tmp1(1)

        tmp = DataS(20).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Sun_1_start_h.SelectedItem = tmp0(0)
        Sun_1_start_m.SelectedItem = tmp0(1)
        Sun_1_end_h.SelectedItem = tmp1(0)
        Sun_1_end_m.SelectedItem = tmp1(1)

        tmp = DataS(21).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Sun_2_start_h.SelectedItem = tmp0(0)
        Sun_2_start_m.SelectedItem = tmp0(1)
        Sun_2_end_h.SelectedItem = tmp1(0)
        Sun_2_end_m.SelectedItem = tmp1(1)

        tmp = DataS(22).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Sun_3_start_h.SelectedItem = tmp0(0)
        Sun_3_start_m.SelectedItem = tmp0(1)
        Sun_3_end_h.SelectedItem = tmp1(0)
        Sun_3_end_m.SelectedItem = tmp1(1)

        ' The holiday row works like a weekday row and uses the last three DataS entries, which is
        ' why Load sizes DataS up to index 25.
        tmp = DataS(23).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Hol_1_start_h.SelectedItem = tmp0(0)
        Hol_1_start_m.SelectedItem = tmp0(1)
        Hol_1_end_h.SelectedItem = tmp1(0)
        Hol_1_end_m.SelectedItem = tmp1(1)

        tmp = DataS(24).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Hol_2_start_h.SelectedItem = tmp0(0)
        Hol_2_start_m.SelectedItem = tmp0(1)
        Hol_2_end_h.SelectedItem = tmp1(0)
        Hol_2_end_m.SelectedItem = tmp1(1)

        tmp = DataS(25).Split("~")
        tmp0 = tmp(0).Split(":")
        tmp1 = tmp(1).Split(":")
        Hol_3_start_h.SelectedItem = tmp0(0)
        Hol_3_start_m.SelectedItem = tmp0(1)
        Hol_3_end_h.SelectedItem = tmp1(0)
        Hol_3_end_m.SelectedItem = tmp1(1)


    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click

        ' Closing raises FormClosed, so Time_Zone is reloaded even when the user cancels.
        Me.Close()

    End Sub


    Private Sub Set_TimeZone_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' This runs on every kind of close, whether after Cancel, after Set_Time or from the
        ' window's own close button. The Time_Zone list is therefore always refreshed from the
        ' data source.
        Time_Zone.GetAllTimeData()

    End Sub

    Private Sub Set_TimeZone_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Preserve keeps any values already loaded into DataS while making sure indices 0 to 25
        ' exist, so the reads in Mod_Time_start up to DataS(25) stay in range.
        ReDim Preserve DataS(0 To 25)
        ' Only the exact text "Add" gets the add captions. Any other Status value gets the edit
        ' captions.
        If Status = "Add" Then
            Me.Text = ini("Add_Time")
            Set_Time.Text = ini("Add")

        Else
            Me.Text = ini("Mod_Time")
            Set_Time.Text = ini("Edit")
        End If
    End Sub


    Private Sub Set_TimeZone_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' This test checks for "Mod", while Load checks for "Add". A Status that is neither gets
        ' the edit captions but the add-style initialisation.
        If Status = "Mod" Then
            Mod_Time_start()
        Else
            Add_Time_start()
        End If
    End Sub

    ''' <summary>
    ''' Scans ids 2 to 255 in ascending order, so the lowest unused id wins. The connection is
    ''' opened only if RemoteDB reports it is not usable, and it is closed on both exit paths. If
    ''' every id is in use, the loop ends and the function returns Integer's default of 0.
    ''' </summary>
    Private Function Del_Time() As Integer
        Dim i As Integer
        Dim k As Integer
        Dim sql As String

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If

        For i = 2 To 255
            ' The clause matches any of the 24 slot columns (Mon1 to Hol3) equal to i, the same 24
            ' slots the form edits. For i = 5 it reads "Mon1 = 5 or Mon2 = 5 ... or Hol3 = 5".
            sql = "Mon1 = " & i & " or Mon2 = " & i & " or Mon3 = " & i & " or Tues1 = " & i & " or Tues2 = " & i & " or Tues3 = " & i & " or Wed1 = " & i & " or Wed2 = " & i & " or Wed3 = " & i & _
                  " or Thur1 = " & i & " or Thur2 = " & i & " or Thur3 = " & i & " or Fri1 = " & i & " or Fri2 = " & i & " or Fri3 = " & i & " or Sat1 = " & i & " or Sat2 = " & i & " or Sat3 = " & i & _
                  " or Sun1 = " & i & " or Sun2 = " & i & " or Sun3 = " & i & " or Hol1 = " & i & " or Hol2 = " & i & " or Hol3 = " & i
            k = RemoteDB.GetOneDataSet("Timezone", "Timezone_id", sql)

            ' A result of 0 from the lookup is treated as no Timezone row using this id. The
            ' matching Timeset row is then deleted and the id returned, after the connection is
            ' closed.
            If k = 0 Then
                sql = "Delete from Timeset where Time_id = " & i
                RemoteDB.Decide_Data(sql)
                RemoteDB.Data_Close()
                Return i

            End If

        Next

        RemoteDB.Data_Close()

    End Function


    Private Sub Set_Time_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_Time.Click

        ' All saving work for both Add and Mod mode goes through Set_data. The button only
        ' triggers it, and the Load handler set its caption.
        Set_data()

    End Sub

End Class
