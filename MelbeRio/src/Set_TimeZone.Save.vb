Imports System.Windows.Forms
Imports System.Data.OleDb
Imports ADODB
Imports DevComponents.DotNetBar

Partial Public Class Set_TimeZone
    Inherits SubForm

    ''' <summary>
    ''' Saves the zone shown on the form. Parameter.DataS is the shared slot array. Slot 0 holds the
    ''' zone id, slot 1 the name the zone had when it was opened for editing, and slots 2 to 25
    ''' receive the Timeset ids of the 24 windows. The windows run Monday 1 to 3 through Sunday 1 to
    ''' 3, then holiday 1 to 3. The Timezone row at the end is built from those slots, so the order
    ''' of the window blocks and their slot numbers must stay in step with the column list there.
    ''' </summary>
    Private Sub Set_data()
        ' OneData receives the text that each GetOneDataSet call returns. It is reused for the
        ' name check and then for each of the 24 window lookups, so it only ever holds the latest
        ' result.
        Dim OneData As String, mysql As String
        ' exists starts False and is set only by the final Add or Mod call on the Timezone table.
        ' Its value decides whether the success or the failure message is shown.
        Dim exists As Boolean
        ' timedata is rebuilt for each window before that window's lookup. whe is the WHERE
        ' condition built around it, e.g. Time_set = '08:00~17:30'.
        Dim timedata As String, whe As String
        ' myarray maps column names to values for RemoteDB.Data. It is emptied after each Timeset
        ' insert and then carries the single Timezone row at the end, so its keys always match the
        ' table being written.
        Dim myarray As New Hashtable()

        exists = False

        ' Only a completely empty name is rejected. A name made of spaces passes this check.
        If (TextBox1.Text = "") Then
            ' The message text is looked up in Parameter.ini under the key TNINV, with "!"
            ' appended. The form stays open with the cursor back in the name box, and nothing has
            ' been written yet.
            MsgBox(Parameter.ini("TNINV") & "!", MsgBoxStyle.Exclamation)
            TextBox1.Focus()
            Exit Sub
        End If

        ' The same check comes before each database call below. It reconnects only when IsConnOK
        ' reports the connection down.
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        ' When editing, the name check is skipped if the name is unchanged, because the lookup
        ' would only find the zone's own row. A changed name, or any name when adding, is rejected
        ' if some Timezone row already carries it.
        If Parameter.Status = "Mod" Then
            ' The Then branch is empty, so an unchanged name goes straight on to the window blocks
            ' without any database lookup.
            If (Parameter.DataS(1) = TextBox1.Text) Then
            Else
                ' Single quotes are doubled so the name can sit inside the quoted SQL literal,
                ' e.g. O'Hara becomes 'O''Hara'.
                OneData = RemoteDB.GetOneDataSet("Timezone", "Timezone_id", "Timezone_name = '" & Replace(TextBox1.Text, "'", "''") & "'")
                ' Any text other than "0" means a row with this name exists. The id found is not
                ' used; only its presence blocks the save.
                If (OneData <> "0") Then
                    TextBox1.Focus()
                    MsgBox(Parameter.ini("TNNIE") & "!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        Else
            ' Any Status other than "Mod" takes this branch, so a new zone's name is always
            ' checked against the table.
            OneData = RemoteDB.GetOneDataSet("Timezone", "Timezone_id", "Timezone_name = '" & Replace(TextBox1.Text, "'", "''") & "'")
            If (OneData <> "0") Then
                TextBox1.Focus()
                MsgBox(Parameter.ini("TNNIE") & "!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If



        ' Each window becomes one text key made of start hour, start minute, end hour and end
        ' minute, in the form "h:m~h:m". Selecting 08, 00, 17 and 30 gives "08:00~17:30". The
        ' Timeset table is searched for that exact text. Windows with the same times on different
        ' days therefore share one Time_id, and a later block finds the row that an earlier block
        ' has just added.
        timedata = Mon_1_start_h.SelectedItem & ":" & Mon_1_start_m.SelectedItem & "~" & Mon_1_end_h.SelectedItem & ":" & Mon_1_end_m.SelectedItem
        ' For example, whe becomes Time_set = '08:00~17:30', which is passed as the condition of
        ' the lookup below.
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        ' GetOneDataSet is given the table, the column to return and the condition. On a match,
        ' OneData holds the Time_id text of that row.
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        ' A result of "0" from GetOneDataSet is treated as no matching row, here and in the name
        ' checks above.
        If (OneData = "0") Then
            Dim newid As Integer
            ' 255 is passed as the third argument, as in the Timezone id request at the end. A
            ' result of 0 means no id was given.
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            ' When Queryid gives 0, Del_Time is asked for an id instead. The save stops only if
            ' both give 0.
            If (newid = 0) Then
                ' Whatever Del_Time returns is used exactly as an id from Queryid would be, both
                ' for the insert and for the slot.
                newid = Del_Time()
            End If
            ' Leaving here ends the whole save and no Timezone row is written. Timeset rows added
            ' by the blocks above stay in the table, and the slots they filled keep the new ids.
            If (newid = 0) Then
                ' The message key TIIF is shown with the Critical icon. The remaining windows are
                ' not processed and no Timezone row is written.
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                ' The keys are Timeset column names. RemoteDB.Data with "Add" writes them as one
                ' new row holding the id and the window text.
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                ' The row is added before the slot is filled. From now on, any later block whose
                ' window has this same text finds this row and reuses its id instead of adding
                ' another.
                RemoteDB.Data("Add", "Timeset", myarray)
                ' The id stored here is an Integer, while the branch below stores the string
                ' returned by the lookup. Both forms are converted with CInt when the zone row is
                ' built.
                Parameter.DataS(2) = newid
                ' The same Hashtable is reused for every insert. Hashtable.Add throws on a key
                ' that is already present, so the table must be emptied before the next window
                ' adds Time_id and Time_set again.
                myarray.Clear()
            End If
        Else
            ' On a match no row is added and myarray is not touched, so it stays empty for the
            ' next window.
            Parameter.DataS(2) = OneData
        End If

        ' Monday window 2 goes to slot 3. The slot of any window is 2 + 3 × day + (window − 1),
        ' counting Monday as day 0 and holiday as day 7. For example, Thursday 2 gives 2 + 9 + 1 =
        ' 12.
        timedata = Mon_2_start_h.SelectedItem & ":" & Mon_2_start_m.SelectedItem & "~" & Mon_2_end_h.SelectedItem & ":" & Mon_2_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                ' Slot 3 now holds an Integer id. The Else branch below stores the lookup's text
                ' instead.
                Parameter.DataS(3) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(3) = OneData
        End If

        ' Monday window 3 goes to slot 4. If a list has nothing selected, SelectedItem is Nothing
        ' and joins as an empty string. A fully unselected window therefore gives the key ":~:",
        ' which is looked up and stored like any other.
        timedata = Mon_3_start_h.SelectedItem & ":" & Mon_3_start_m.SelectedItem & "~" & Mon_3_end_h.SelectedItem & ":" & Mon_3_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(4) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(4) = OneData
        End If

        ' Tuesday window 1 goes to slot 5. Example: Monday 1 and Tuesday 1 are both 08:00~17:30
        ' and no such row exists yet. Monday 1 inserts a new id into slot 2, and this lookup then
        ' finds that row, so slot 5 gets the same id as text.
        timedata = Tues_1_start_h.SelectedItem & ":" & Tues_1_start_m.SelectedItem & "~" & Tues_1_end_h.SelectedItem & ":" & Tues_1_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(5) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(5) = OneData
        End If

        ' Tuesday window 2 goes to slot 6. If the save stops in this block, slots 2 to 5 keep the
        ' ids found or made so far. Slots 6 to 25 keep whatever they held before this save began.
        timedata = Tues_2_start_h.SelectedItem & ":" & Tues_2_start_m.SelectedItem & "~" & Tues_2_end_h.SelectedItem & ":" & Tues_2_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(6) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(6) = OneData
        End If


        ' Tuesday window 3 goes to slot 7, the last of the three Tuesday slots that feed the Tues1
        ' to Tues3 columns.
        timedata = Tues_3_start_h.SelectedItem & ":" & Tues_3_start_m.SelectedItem & "~" & Tues_3_end_h.SelectedItem & ":" & Tues_3_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                ' Slot 7 is the value later written to the Tues3 column of the zone row.
                Parameter.DataS(7) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(7) = OneData
        End If


        ' Wednesday window 1 goes to slot 8, by the rule 2 + 3 × 2 + 0 = 8.
        timedata = Wed_1_start_h.SelectedItem & ":" & Wed_1_start_m.SelectedItem & "~" & Wed_1_end_h.SelectedItem & ":" & Wed_1_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(8) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(8) = OneData
        End If

        ' Wednesday window 2 goes to slot 9. Lookup, id request, insert and slot store follow the
        ' same order as in the Monday 1 block.
        timedata = Wed_2_start_h.SelectedItem & ":" & Wed_2_start_m.SelectedItem & "~" & Wed_2_end_h.SelectedItem & ":" & Wed_2_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(9) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(9) = OneData
        End If

        ' Wednesday window 3 goes to slot 10.
        timedata = Wed_3_start_h.SelectedItem & ":" & Wed_3_start_m.SelectedItem & "~" & Wed_3_end_h.SelectedItem & ":" & Wed_3_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(10) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(10) = OneData
        End If


        ' Thursday window 1 goes to slot 11, by the rule 2 + 3 × 3 + 0 = 11.
        timedata = Thur_1_start_h.SelectedItem & ":" & Thur_1_start_m.SelectedItem & "~" & Thur_1_end_h.SelectedItem & ":" & Thur_1_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(11) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(11) = OneData
        End If

        ' Thursday window 2 goes to slot 12.
        timedata = Thur_2_start_h.SelectedItem & ":" & Thur_2_start_m.SelectedItem & "~" & Thur_2_end_h.SelectedItem & ":" & Thur_2_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(12) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(12) = OneData
        End If

        ' Thursday window 3 goes to slot 13.
        timedata = Thur_3_start_h.SelectedItem & ":" & Thur_3_start_m.SelectedItem & "~" & Thur_3_end_h.SelectedItem & ":" & Thur_3_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(13) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(13) = OneData
        End If


        ' Friday window 1 goes to slot 14, by the rule 2 + 3 × 4 + 0 = 14.
        timedata = Fri_1_start_h.SelectedItem & ":" & Fri_1_start_m.SelectedItem & "~" & Fri_1_end_h.SelectedItem & ":" & Fri_1_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(14) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(14) = OneData
        End If

        ' Friday window 2 goes to slot 15.
        timedata = Fri_2_start_h.SelectedItem & ":" & Fri_2_start_m.SelectedItem & "~" & Fri_2_end_h.SelectedItem & ":" & Fri_2_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(15) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(15) = OneData
        End If

        ' Friday window 3 goes to slot 16.
        timedata = Fri_3_start_h.SelectedItem & ":" & Fri_3_start_m.SelectedItem & "~" & Fri_3_end_h.SelectedItem & ":" & Fri_3_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(16) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(16) = OneData
        End If

        ' Saturday window 1 goes to slot 17, by the rule 2 + 3 × 5 + 0 = 17.
        timedata = Sat_1_start_h.SelectedItem & ":" & Sat_1_start_m.SelectedItem & "~" & Sat_1_end_h.SelectedItem & ":" & Sat_1_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(17) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(17) = OneData
        End If

        ' Saturday window 2 goes to slot 18.
        timedata = Sat_2_start_h.SelectedItem & ":" & Sat_2_start_m.SelectedItem & "~" & Sat_2_end_h.SelectedItem & ":" & Sat_2_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(18) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(18) = OneData
        End If

        ' Saturday window 3 goes to slot 19.
        timedata = Sat_3_start_h.SelectedItem & ":" & Sat_3_start_m.SelectedItem & "~" & Sat_3_end_h.SelectedItem & ":" & Sat_3_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(19) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(19) = OneData
        End If

        ' Unlike the other windows, Sunday 1 is read from .Text, so a typed value is used as well
        ' as a list pick. Quotes are doubled only in the lookup condition. The stored Time_set
        ' keeps the text as typed.
        timedata = Sun_1_start_h.Text & ":" & Sun_1_start_m.Text & "~" & Sun_1_end_h.Text & ":" & Sun_1_end_m.Text
        whe = "Time_set = '" & Replace(timedata, "'", "''") & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        ' The lookup runs on the quoted condition, but a match still returns the same Time_id text
        ' as in every other block. Slot 20 gets that id, or the new one from the insert.
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(20) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(20) = OneData
        End If

        ' Sunday window 2 goes to slot 21 and is read from SelectedItem like every window except
        ' Sunday 1.
        timedata = Sun_2_start_h.SelectedItem & ":" & Sun_2_start_m.SelectedItem & "~" & Sun_2_end_h.SelectedItem & ":" & Sun_2_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(21) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(21) = OneData
        End If

        ' Sunday window 3 goes to slot 22, the last of the weekday slots.
        timedata = Sun_3_start_h.SelectedItem & ":" & Sun_3_start_m.SelectedItem & "~" & Sun_3_end_h.SelectedItem & ":" & Sun_3_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(22) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(22) = OneData
        End If

        ' Holiday window 1 goes to slot 23, by the rule 2 + 3 × 7 + 0 = 23. The three holiday
        ' windows feed the Hol1 to Hol3 columns.
        timedata = Hol_1_start_h.SelectedItem & ":" & Hol_1_start_m.SelectedItem & "~" & Hol_1_end_h.SelectedItem & ":" & Hol_1_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(23) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(23) = OneData
        End If

        ' Holiday window 2 goes to slot 24.
        timedata = Hol_2_start_h.SelectedItem & ":" & Hol_2_start_m.SelectedItem & "~" & Hol_2_end_h.SelectedItem & ":" & Hol_2_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(24) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(24) = OneData
        End If

        ' Holiday window 3 goes to slot 25, the highest slot read when the zone row is built.
        timedata = Hol_3_start_h.SelectedItem & ":" & Hol_3_start_m.SelectedItem & "~" & Hol_3_end_h.SelectedItem & ":" & Hol_3_end_m.SelectedItem
        whe = "Time_set = '" & timedata & "'"
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        OneData = RemoteDB.GetOneDataSet("Timeset", "Time_id", whe)
        If (OneData = "0") Then
            Dim newid As Integer
            newid = CommonTool.Queryid("Timeset", "Time_id", 255)
            If (newid = 0) Then
                newid = Del_Time()
            End If
            If (newid = 0) Then
                MsgBox(Parameter.ini("TIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                myarray.Add("Time_id", newid)
                myarray.Add("Time_set", timedata)
                If Not (RemoteDB.IsConnOK()) Then
                    RemoteDB.Data_Connect()
                End If
                RemoteDB.Data("Add", "Timeset", myarray)
                Parameter.DataS(25) = newid
                myarray.Clear()
            End If
        Else
            Parameter.DataS(25) = OneData
        End If


        ' A new zone id is drawn only when adding, and only after all 24 windows have been
        ' resolved, so an early exit above never takes one. When editing, slot 0 already holds the
        ' id of the zone being changed.
        If Parameter.Status = "Add" Then
            Dim newid As Integer
            ' The Timezone id request passes the same 255 as the Timeset requests. Unlike the
            ' window blocks, there is no second source when it gives 0.
            newid = CommonTool.Queryid("Timezone", "timezone_id", 255)
            If (newid = 0) Then
                ' The message key TZIIF is shown and the save ends. Any Timeset rows this save
                ' added remain in the table, but no zone refers to them.
                MsgBox(Parameter.ini("TZIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                ' Slot 0 now holds an Integer, and CInt below reads it the same way as an id left
                ' there for editing.
                Parameter.DataS(0) = newid
            End If
        End If

        ' myarray is empty at this point: every insert above cleared it, and a matched window
        ' never filled it. So none of these Add calls can hit a key that is already present.
        myarray.Add("Timezone_name", TextBox1.Text)
        ' CInt throws if a slot does not hold a numeric value. Slot 0 and slots 2 to 25 must all
        ' have been filled by the steps above before this point.
        myarray.Add("Timezone_id", CInt(Parameter.DataS(0)))
        ' The columns Mon1 to Hol3 take slots 2 to 25 in order. Reordering either the column list
        ' or the window blocks would put ids under the wrong day.
        myarray.Add("Mon1", CInt(Parameter.DataS(2)))
        myarray.Add("Mon2", CInt(Parameter.DataS(3)))
        myarray.Add("Mon3", CInt(Parameter.DataS(4)))
        myarray.Add("Tues1", CInt(Parameter.DataS(5)))
        myarray.Add("Tues2", CInt(Parameter.DataS(6)))
        myarray.Add("Tues3", CInt(Parameter.DataS(7)))
        myarray.Add("Wed1", CInt(Parameter.DataS(8)))
        myarray.Add("Wed2", CInt(Parameter.DataS(9)))
        myarray.Add("Wed3", CInt(Parameter.DataS(10)))
        myarray.Add("Thur1", CInt(Parameter.DataS(11)))
        myarray.Add("Thur2", CInt(Parameter.DataS(12)))
        myarray.Add("Thur3", CInt(Parameter.DataS(13)))
        myarray.Add("Fri1", CInt(Parameter.DataS(14)))
        myarray.Add("Fri2", CInt(Parameter.DataS(15)))
        myarray.Add("Fri3", CInt(Parameter.DataS(16)))
        myarray.Add("Sat1", CInt(Parameter.DataS(17)))
        myarray.Add("Sat2", CInt(Parameter.DataS(18)))
        myarray.Add("Sat3", CInt(Parameter.DataS(19)))
        myarray.Add("Sun1", CInt(Parameter.DataS(20)))
        myarray.Add("Sun2", CInt(Parameter.DataS(21)))
        myarray.Add("Sun3", CInt(Parameter.DataS(22)))
        myarray.Add("Hol1", CInt(Parameter.DataS(23)))
        myarray.Add("Hol2", CInt(Parameter.DataS(24)))
        myarray.Add("Hol3", CInt(Parameter.DataS(25)))

        ' Each window block may have reconnected on its own, so the connection is checked once
        ' more just before the zone row is written.
        If Not (RemoteDB.IsConnOK()) Then
            RemoteDB.Data_Connect()
        End If
        ' Any Status other than "Add" falls to the update branch below.
        If Parameter.Status = "Add" Then
            ' Data returns True on success, and that value picks the message shown.
            exists = RemoteDB.Data("Add", "Timezone", myarray)

            ' The message keys ATIS and ATIF are looked up in Parameter.ini. Failure is shown with
            ' the Critical icon, and the form stays as it is.
            If (exists) Then
                MsgBox(Parameter.ini("ATIS") & "!")
            Else
                MsgBox(Parameter.ini("ATIF") & "!", MsgBoxStyle.Critical)
            End If
        Else
            ' In edit mode the row to update is matched on Timezone_id, taken from slot 0. The
            ' name and all 24 window ids are written over the stored values.
            exists = RemoteDB.Data("Mod", "Timezone", myarray, "Timezone_id")

            ' The message keys MTIS and MTIF mirror the add case for an update.
            If (exists) Then
                MsgBox(Parameter.ini("MTIS") & "!")
            Else
                MsgBox(Parameter.ini("MTIF") & "!", MsgBoxStyle.Critical)
            End If
        End If
        ' The connection is closed only when the save runs to the end. The early exits above leave
        ' it as it was.
        RemoteDB.Data_Close()

        ' Emptying the table here leaves nothing behind from this save. The Hashtable is local, so
        ' the next save starts with a new one anyway.
        myarray.Clear()
        ' The zone list is reloaded whether the add or update succeeded or failed.
        Time_Zone.GetAllTimeData()
    End Sub

End Class
