Partial Public Class Set_TimeZone
    Inherits SubForm

    ''' <summary>
    ''' Copies Monday range 1 to Tuesday through Sunday and holidays. Monday's own boxes are left
    ''' unchanged.
    ''' </summary>
    Private Sub Set_All_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_All_1.Click
        ' The copy is by SelectedIndex, so every day's list must match Monday's item for item. If
        ' they differ, another day gets a different time. A Monday box with no selection passes -1
        ' to the others.
        Tues_1_start_h.SelectedIndex = Mon_1_start_h.SelectedIndex
        ' Each target reads Monday's box directly, so the order of these assignments does not
        ' matter and a day copied earlier never feeds a later one.
        Wed_1_start_h.SelectedIndex = Mon_1_start_h.SelectedIndex
        ' If Monday's start hour is at index 8, Tuesday, Wednesday and Thursday all show index 8
        ' once these lines have run, whatever they held before.
        Thur_1_start_h.SelectedIndex = Mon_1_start_h.SelectedIndex
        ' Setting SelectedIndex on a list control raises its SelectedIndexChanged event when the
        ' index actually changes, so any handler on these boxes runs once for each box that
        ' changes here.
        Fri_1_start_h.SelectedIndex = Mon_1_start_h.SelectedIndex
        ' Saturday and Sunday are overwritten without regard to their current values, so a weekend
        ' range set by hand is replaced when this button is clicked.
        Sat_1_start_h.SelectedIndex = Mon_1_start_h.SelectedIndex
        Sun_1_start_h.SelectedIndex = Mon_1_start_h.SelectedIndex
        ' The holiday row is treated like an eighth day and gets the same copy as the weekdays.
        Hol_1_start_h.SelectedIndex = Mon_1_start_h.SelectedIndex

        ' Minutes are copied from Monday's start-minute box apart from the hours, so a target ends
        ' up with Monday's exact start time only when both its hour and minute lists match
        ' Monday's.
        Tues_1_start_m.SelectedIndex = Mon_1_start_m.SelectedIndex
        Wed_1_start_m.SelectedIndex = Mon_1_start_m.SelectedIndex
        Thur_1_start_m.SelectedIndex = Mon_1_start_m.SelectedIndex
        Fri_1_start_m.SelectedIndex = Mon_1_start_m.SelectedIndex
        Sat_1_start_m.SelectedIndex = Mon_1_start_m.SelectedIndex
        Sun_1_start_m.SelectedIndex = Mon_1_start_m.SelectedIndex
        Hol_1_start_m.SelectedIndex = Mon_1_start_m.SelectedIndex

        ' End hours follow the same rule. Together with the end minutes below, each target takes
        ' all four parts of Monday range 1 in one click.
        Tues_1_end_h.SelectedIndex = Mon_1_end_h.SelectedIndex
        Wed_1_end_h.SelectedIndex = Mon_1_end_h.SelectedIndex
        Thur_1_end_h.SelectedIndex = Mon_1_end_h.SelectedIndex
        Fri_1_end_h.SelectedIndex = Mon_1_end_h.SelectedIndex
        Sat_1_end_h.SelectedIndex = Mon_1_end_h.SelectedIndex
        Sun_1_end_h.SelectedIndex = Mon_1_end_h.SelectedIndex
        Hol_1_end_h.SelectedIndex = Mon_1_end_h.SelectedIndex

        ' Nothing in this handler runs the panel Validating checks, so a copied range is checked
        ' for a target day only when focus later leaves that day's panel.
        Tues_1_end_m.SelectedIndex = Mon_1_end_m.SelectedIndex
        Wed_1_end_m.SelectedIndex = Mon_1_end_m.SelectedIndex
        Thur_1_end_m.SelectedIndex = Mon_1_end_m.SelectedIndex
        Fri_1_end_m.SelectedIndex = Mon_1_end_m.SelectedIndex
        Sat_1_end_m.SelectedIndex = Mon_1_end_m.SelectedIndex
        Sun_1_end_m.SelectedIndex = Mon_1_end_m.SelectedIndex
        ' The handler ends without calling Set_data, so the copy only changes what the form shows.
        ' Saving happens through the Enter handlers.
        Hol_1_end_m.SelectedIndex = Mon_1_end_m.SelectedIndex
    End Sub

    ''' <summary>
    ''' Same copy as Set_All_1_Click, for range 2.
    ''' </summary>
    Private Sub Set_All_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_All_2.Click
        ' Range 2 reads only the Mon_2 boxes and writes only the _2 boxes, so ranges 1 and 3 of
        ' every day keep their values.
        Tues_2_start_h.SelectedIndex = Mon_2_start_h.SelectedIndex
        Wed_2_start_h.SelectedIndex = Mon_2_start_h.SelectedIndex
        Thur_2_start_h.SelectedIndex = Mon_2_start_h.SelectedIndex
        Fri_2_start_h.SelectedIndex = Mon_2_start_h.SelectedIndex
        Sat_2_start_h.SelectedIndex = Mon_2_start_h.SelectedIndex
        Sun_2_start_h.SelectedIndex = Mon_2_start_h.SelectedIndex
        ' Holidays again take Monday's value, so one click gives holidays the weekday range 2 as
        ' well.
        Hol_2_start_h.SelectedIndex = Mon_2_start_h.SelectedIndex

        Tues_2_start_m.SelectedIndex = Mon_2_start_m.SelectedIndex
        Wed_2_start_m.SelectedIndex = Mon_2_start_m.SelectedIndex
        Thur_2_start_m.SelectedIndex = Mon_2_start_m.SelectedIndex
        Fri_2_start_m.SelectedIndex = Mon_2_start_m.SelectedIndex
        Sat_2_start_m.SelectedIndex = Mon_2_start_m.SelectedIndex
        Sun_2_start_m.SelectedIndex = Mon_2_start_m.SelectedIndex
        Hol_2_start_m.SelectedIndex = Mon_2_start_m.SelectedIndex

        ' End hours for range 2 are copied after the start parts. Since nothing here compares
        ' start with end, a target can briefly hold a new start with its old end while this
        ' handler runs.
        Tues_2_end_h.SelectedIndex = Mon_2_end_h.SelectedIndex
        Wed_2_end_h.SelectedIndex = Mon_2_end_h.SelectedIndex
        Thur_2_end_h.SelectedIndex = Mon_2_end_h.SelectedIndex
        Fri_2_end_h.SelectedIndex = Mon_2_end_h.SelectedIndex
        Sat_2_end_h.SelectedIndex = Mon_2_end_h.SelectedIndex
        Sun_2_end_h.SelectedIndex = Mon_2_end_h.SelectedIndex
        Hol_2_end_h.SelectedIndex = Mon_2_end_h.SelectedIndex

        Tues_2_end_m.SelectedIndex = Mon_2_end_m.SelectedIndex
        Wed_2_end_m.SelectedIndex = Mon_2_end_m.SelectedIndex
        Thur_2_end_m.SelectedIndex = Mon_2_end_m.SelectedIndex
        Fri_2_end_m.SelectedIndex = Mon_2_end_m.SelectedIndex
        Sat_2_end_m.SelectedIndex = Mon_2_end_m.SelectedIndex
        Sun_2_end_m.SelectedIndex = Mon_2_end_m.SelectedIndex
        Hol_2_end_m.SelectedIndex = Mon_2_end_m.SelectedIndex
    End Sub

    ''' <summary>
    ''' Same copy as Set_All_1_Click, for range 3.
    ''' </summary>
    Private Sub Set_All_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_All_3.Click
        ' A click copies 28 boxes in all: four parts, the start and end hour and minute, times
        ' seven target days, Tuesday through Sunday plus holidays.
        Tues_3_start_h.SelectedIndex = Mon_3_start_h.SelectedIndex
        Wed_3_start_h.SelectedIndex = Mon_3_start_h.SelectedIndex
        Thur_3_start_h.SelectedIndex = Mon_3_start_h.SelectedIndex
        Fri_3_start_h.SelectedIndex = Mon_3_start_h.SelectedIndex
        Sat_3_start_h.SelectedIndex = Mon_3_start_h.SelectedIndex
        Sun_3_start_h.SelectedIndex = Mon_3_start_h.SelectedIndex
        Hol_3_start_h.SelectedIndex = Mon_3_start_h.SelectedIndex

        Tues_3_start_m.SelectedIndex = Mon_3_start_m.SelectedIndex
        Wed_3_start_m.SelectedIndex = Mon_3_start_m.SelectedIndex
        Thur_3_start_m.SelectedIndex = Mon_3_start_m.SelectedIndex
        Fri_3_start_m.SelectedIndex = Mon_3_start_m.SelectedIndex
        Sat_3_start_m.SelectedIndex = Mon_3_start_m.SelectedIndex
        Sun_3_start_m.SelectedIndex = Mon_3_start_m.SelectedIndex
        Hol_3_start_m.SelectedIndex = Mon_3_start_m.SelectedIndex

        ' As with ranges 1 and 2, only the index moves, so a target list with fewer items than
        ' Monday's gets an index it may not hold.
        Tues_3_end_h.SelectedIndex = Mon_3_end_h.SelectedIndex
        Wed_3_end_h.SelectedIndex = Mon_3_end_h.SelectedIndex
        Thur_3_end_h.SelectedIndex = Mon_3_end_h.SelectedIndex
        Fri_3_end_h.SelectedIndex = Mon_3_end_h.SelectedIndex
        Sat_3_end_h.SelectedIndex = Mon_3_end_h.SelectedIndex
        Sun_3_end_h.SelectedIndex = Mon_3_end_h.SelectedIndex
        Hol_3_end_h.SelectedIndex = Mon_3_end_h.SelectedIndex

        Tues_3_end_m.SelectedIndex = Mon_3_end_m.SelectedIndex
        Wed_3_end_m.SelectedIndex = Mon_3_end_m.SelectedIndex
        Thur_3_end_m.SelectedIndex = Mon_3_end_m.SelectedIndex
        Fri_3_end_m.SelectedIndex = Mon_3_end_m.SelectedIndex
        Sat_3_end_m.SelectedIndex = Mon_3_end_m.SelectedIndex
        Sun_3_end_m.SelectedIndex = Mon_3_end_m.SelectedIndex
        Hol_3_end_m.SelectedIndex = Mon_3_end_m.SelectedIndex
    End Sub

    ''' <summary>
    ''' Enter in TextBox1 saves through Set_data, the same call the time boxes and copy buttons use.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' KeyCode ignores modifiers, so Shift+Enter also saves here. Unlike the time-box handler,
        ' e.Handled is left False, so the key still goes on to the text box's own handling.
        If e.KeyCode = Keys.Enter Then
            ' Set_data runs on KeyDown, while the key is still down, whereas the copy buttons call
            ' it on KeyUp.
            Set_data()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves the hour and minute boxes listed below. A new time box only saves on
    ''' Enter if it is added to this list.
    ''' </summary>
    Private Sub Fri_1_end_h_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        Mon_2_start_h.KeyDown, Mon_2_end_h.KeyDown, Mon_3_start_h.KeyDown, Mon_3_end_h.KeyDown, _
        Tues_1_end_h.KeyDown, Tues_1_start_h.KeyDown, Tues_2_end_h.KeyDown, Tues_2_start_h.KeyDown, Tues_3_end_h.KeyDown, Tues_3_start_h.KeyDown, _
        Wed_1_end_h.KeyDown, Wed_1_start_h.KeyDown, Wed_2_end_h.KeyDown, Wed_2_start_h.KeyDown, Wed_3_end_h.KeyDown, Wed_3_start_h.KeyDown, _
        Thur_1_end_h.KeyDown, Thur_1_start_h.KeyDown, Thur_2_end_h.KeyDown, Thur_2_start_h.KeyDown, Thur_3_end_h.KeyDown, Thur_3_start_h.KeyDown, _
        Fri_1_end_h.KeyDown, Fri_1_start_h.KeyDown, Fri_2_end_h.KeyDown, Fri_2_start_h.KeyDown, Fri_3_end_h.KeyDown, Fri_3_start_h.KeyDown, _
        Sat_1_end_h.KeyDown, Sat_1_start_h.KeyDown, Sat_3_end_h.KeyDown, Sat_3_start_h.KeyDown, Sat_2_end_h.KeyDown, Sat_2_start_h.KeyDown, _
        Sun_3_end_h.KeyDown, Sun_3_start_h.KeyDown, Sun_2_end_h.KeyDown, Sun_2_start_h.KeyDown, Sun_1_end_h.KeyDown, Sun_1_start_h.KeyDown, _
        Hol_3_end_h.KeyDown, Hol_3_start_h.KeyDown, Hol_2_end_h.KeyDown, Hol_2_start_h.KeyDown, Hol_1_end_h.KeyDown, Hol_1_start_h.KeyDown, _
        Mon_1_start_h.KeyDown, Mon_1_end_h.KeyDown, _
        Hol_1_start_m.KeyDown, Mon_1_start_m.KeyDown, Sun_1_start_m.KeyDown, Sat_1_start_m.KeyDown, Fri_1_start_m.KeyDown, Thur_1_start_m.KeyDown, Wed_1_start_m.KeyDown, Tues_1_start_m.KeyDown, _
        Hol_1_end_m.KeyDown, Mon_1_end_m.KeyDown, Sun_1_end_m.KeyDown, Sat_1_end_m.KeyDown, Fri_1_end_m.KeyDown, Thur_1_end_m.KeyDown, Wed_1_end_m.KeyDown, Tues_1_end_m.KeyDown, _
        Hol_2_start_m.KeyDown, Mon_2_start_m.KeyDown, Sun_2_start_m.KeyDown, Sat_2_start_m.KeyDown, Fri_2_start_m.KeyDown, Thur_2_start_m.KeyDown, Wed_2_start_m.KeyDown, Tues_2_start_m.KeyDown, _
        Hol_2_end_m.KeyDown, Mon_2_end_m.KeyDown, Sun_2_end_m.KeyDown, Sat_2_end_m.KeyDown, Fri_2_end_m.KeyDown, Thur_2_end_m.KeyDown, Wed_2_end_m.KeyDown, Tues_2_end_m.KeyDown, _
        Hol_3_start_m.KeyDown, Mon_3_start_m.KeyDown, Sun_3_start_m.KeyDown, Sat_3_start_m.KeyDown, Fri_3_start_m.KeyDown, Thur_3_start_m.KeyDown, Wed_3_start_m.KeyDown, Tues_3_start_m.KeyDown, _
        Hol_3_end_m.KeyDown, Mon_3_end_m.KeyDown, Sun_3_end_m.KeyDown, Sat_3_end_m.KeyDown, Fri_3_end_m.KeyDown, Thur_3_end_m.KeyDown, Wed_3_end_m.KeyDown, Tues_3_end_m.KeyDown

        ' KeyCode ignores modifiers, so Shift+Enter or Ctrl+Enter also saves from these boxes.
        If e.KeyCode = Keys.Enter Then
            ' Set_data runs before e.Handled is set, so the save happens first. If Set_data
            ' throws, the Handled line below is not reached.
            Set_data()
        End If
        ' Handled is set for every key, not only Enter, so this applies to all keys pressed in the
        ' listed boxes.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The copy buttons save on KeyUp, after the key is released.
    ''' </summary>
    Private Sub Set_All_1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Set_All_1.KeyUp, Set_All_2.KeyUp, Set_All_3.KeyUp
        ' KeyData includes modifiers, so only plain Enter saves here. This differs from the
        ' KeyCode test used for the time boxes.
        If e.KeyData = Keys.Enter Then
            ' The sender is not checked, so Enter on any of the three copy buttons leads to the
            ' same Set_data call.
            Set_data()
        End If
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the panel holding Monday range 1. Setting e.Cancel keeps focus inside
    ''' the panel, so the user cannot move on until the range is valid.
    ''' </summary>
    Private Sub TableLayoutPanel2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel2.Validating
        ' startTime and endTime are Integer locals that start at 0. They are only assigned once
        ' all four boxes have text.
        Dim startTime As Integer
        Dim endTime As Integer

        ' All four parts must have text. If any one is empty, leaving the panel is blocked and the
        ' order check is skipped.
        If Mon_1_start_h.Text = "" OrElse Mon_1_start_m.Text = "" OrElse Mon_1_end_h.Text = "" OrElse Mon_1_end_m.Text = "" Then
            ' The message names no box, so the user has to find the empty one among the four in
            ' the panel.
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            ' The message box shows again on every blocked attempt to leave the panel.
            e.Cancel = True
        Else
            ' Hour and minute are read as one HHMM number, hour * 100 + minute, so 08:30 gives
            ' 830 and 17:5 gives 1705. CInt needs numeric text here.
            startTime = CInt(Mon_1_start_h.Text) * 100 + CInt(Mon_1_start_m.Text)
            ' Because valid minutes stay below 100, the hour outweighs the minute in the
            ' comparison. 09:05 gives 905, which is greater than 859 for 08:59, so number order
            ' matches clock order.
            endTime = CInt(Mon_1_end_h.Text) * 100 + CInt(Mon_1_end_m.Text)
            ' A range of 00:00 to 00:00 skips the order check and is accepted. Any other pair must
            ' have its start before its end.
            If startTime <> 0 OrElse endTime <> 0 Then
                ' An equal start and end is rejected, so 08:30 to 08:30 fails on 830 >= 830. A
                ' range cannot run past midnight: 22:00 to 06:00 gives 2200 >= 600 and is
                ' rejected.
                If startTime >= endTime Then
                    ' The same message covers a reversed range and an equal one. For example,
                    ' 12:00 to 11:00 gives 1200 >= 1100 and lands here.
                    MsgBox("Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    ' Cancelling keeps focus in the panel, so the times must be corrected before
                    ' the next day's panel can be reached.
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Monday range 2.
    ''' </summary>
    Private Sub TableLayoutPanel3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel3.Validating
        ' These validators differ only in which four boxes they read. A change to the rule has to
        ' be made in each one to keep every range checked alike.
        Dim startTime As Integer
        Dim endTime As Integer
        ' OrElse stops at the first empty box. All four text tests come before any CInt call, so
        ' CInt never receives an empty string.
        If Mon_2_start_h.Text = "" OrElse Mon_2_start_m.Text = "" OrElse Mon_2_end_h.Text = "" OrElse Mon_2_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' Start 00:00 and end 00:01 give 0 and 1. The pair is not both zero, so the order
            ' check runs, and it passes because 0 < 1.
            startTime = CInt(Mon_2_start_h.Text) * 100 + CInt(Mon_2_start_m.Text)
            endTime = CInt(Mon_2_end_h.Text) * 100 + CInt(Mon_2_end_m.Text)
            ' Only the exact pair 0 and 0 skips the check. Start 00:00 with end 12:00 gives 0 and
            ' 1200, so the check runs and passes.
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    ' This message begins with "The", unlike the one for Monday range 1. Both
                    ' report the same failure.
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Monday range 3.
    ''' </summary>
    Private Sub TableLayoutPanel4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel4.Validating
        ' Validating on a panel runs when focus moves from a control inside it to one outside
        ' whose CausesValidation is True. A control with CausesValidation False lets focus leave
        ' without this check.
        Dim startTime As Integer
        Dim endTime As Integer
        ' The check reads Text, not SelectedIndex, so a value typed into a box passes the empty
        ' test even when no list item is selected.
        If Mon_3_start_h.Text = "" OrElse Mon_3_start_m.Text = "" OrElse Mon_3_end_h.Text = "" OrElse Mon_3_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' CInt accepts leading zeros, so "08" and "8" both give 8, and 08:30 counts the same
            ' as 8:30 here.
            startTime = CInt(Mon_3_start_h.Text) * 100 + CInt(Mon_3_start_m.Text)
            endTime = CInt(Mon_3_end_h.Text) * 100 + CInt(Mon_3_end_m.Text)
            ' A range that ends at 00:00 passes only if it also starts at 00:00. For example,
            ' 23:00 to 00:00 gives 2300 and 0, and 2300 >= 0 is rejected.
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Tuesday range 1.
    ''' </summary>
    Private Sub TableLayoutPanel5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel5.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        ' Tuesday range 1 is a copy target of Set_All_1_Click, so values copied from Monday range
        ' 1 meet this same rule when focus leaves this panel.
        If Tues_1_start_h.Text = "" OrElse Tues_1_start_m.Text = "" OrElse Tues_1_end_h.Text = "" OrElse Tues_1_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' The latest end that the message's 00:00 ~ 23:59 allows is 23:59, which gives 2359,
            ' so a range ending there passes from any earlier start.
            startTime = CInt(Tues_1_start_h.Text) * 100 + CInt(Tues_1_start_m.Text)
            endTime = CInt(Tues_1_end_h.Text) * 100 + CInt(Tues_1_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Tuesday range 2.
    ''' </summary>
    Private Sub TableLayoutPanel6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel6.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        If Tues_2_start_h.Text = "" OrElse Tues_2_start_m.Text = "" OrElse Tues_2_end_h.Text = "" OrElse Tues_2_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' Start 12:00 and end 12:01 give 1200 and 1201, so a one-minute range is the shortest
            ' that passes.
            startTime = CInt(Tues_2_start_h.Text) * 100 + CInt(Tues_2_start_m.Text)
            endTime = CInt(Tues_2_end_h.Text) * 100 + CInt(Tues_2_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    ' Cancel is only set on failure. When the range passes, e.Cancel keeps its
                    ' default False and focus moves on.
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Tuesday range 3.
    ''' </summary>
    Private Sub TableLayoutPanel7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel7.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        If Tues_3_start_h.Text = "" OrElse Tues_3_start_m.Text = "" OrElse Tues_3_end_h.Text = "" OrElse Tues_3_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' Tuesday range 3 is filled by Set_All_3_Click from Monday range 3, so a valid Monday
            ' range 3 copied over also passes here if both lists match.
            startTime = CInt(Tues_3_start_h.Text) * 100 + CInt(Tues_3_start_m.Text)
            endTime = CInt(Tues_3_end_h.Text) * 100 + CInt(Tues_3_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Wednesday range 1.
    ''' </summary>
    Private Sub TableLayoutPanel8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel8.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        ' MsgBox is modal, so e.Cancel is set only after the user closes the message, and focus
        ' then stays in the panel.
        If Wed_1_start_h.Text = "" OrElse Wed_1_start_m.Text = "" OrElse Wed_1_end_h.Text = "" OrElse Wed_1_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            startTime = CInt(Wed_1_start_h.Text) * 100 + CInt(Wed_1_start_m.Text)
            endTime = CInt(Wed_1_end_h.Text) * 100 + CInt(Wed_1_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Wednesday range 2.
    ''' </summary>
    Private Sub TableLayoutPanel9_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel9.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        If Wed_2_start_h.Text = "" OrElse Wed_2_start_m.Text = "" OrElse Wed_2_end_h.Text = "" OrElse Wed_2_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' Start 13:15 and end 17:45 give 1315 and 1745. The pair is not both zero and 1315 <
            ' 1745, so the range passes.
            startTime = CInt(Wed_2_start_h.Text) * 100 + CInt(Wed_2_start_m.Text)
            endTime = CInt(Wed_2_end_h.Text) * 100 + CInt(Wed_2_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Wednesday range 3.
    ''' </summary>
    Private Sub TableLayoutPanel11_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel11.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        If Wed_3_start_h.Text = "" OrElse Wed_3_start_m.Text = "" OrElse Wed_3_end_h.Text = "" OrElse Wed_3_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' Start 00:30 gives 0 * 100 + 30 = 30. That is not zero, so the order check runs even
            ' though the hour is 0.
            startTime = CInt(Wed_3_start_h.Text) * 100 + CInt(Wed_3_start_m.Text)
            endTime = CInt(Wed_3_end_h.Text) * 100 + CInt(Wed_3_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Thursday range 1.
    ''' </summary>
    Private Sub TableLayoutPanel12_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel12.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        ' The four boxes are tested from start hour to end minute. If both the start minute and
        ' the end hour are empty, a single message still covers both.
        If Thur_1_start_h.Text = "" OrElse Thur_1_start_m.Text = "" OrElse Thur_1_end_h.Text = "" OrElse Thur_1_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' Start 06:00 and end 06:00 give 600 and 600, which is not all zeros. The order check
            ' then rejects it because 600 >= 600.
            startTime = CInt(Thur_1_start_h.Text) * 100 + CInt(Thur_1_start_m.Text)
            endTime = CInt(Thur_1_end_h.Text) * 100 + CInt(Thur_1_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Thursday range 2.
    ''' </summary>
    Private Sub TableLayoutPanel13_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel13.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        If Thur_2_start_h.Text = "" OrElse Thur_2_start_m.Text = "" OrElse Thur_2_end_h.Text = "" OrElse Thur_2_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' Start 07:45 and end 08:15 give 745 and 815, so a range that crosses an hour boundary
            ' passes when its clock order is right.
            startTime = CInt(Thur_2_start_h.Text) * 100 + CInt(Thur_2_start_m.Text)
            endTime = CInt(Thur_2_end_h.Text) * 100 + CInt(Thur_2_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Thursday range 3.
    ''' </summary>
    Private Sub TableLayoutPanel14_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel14.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        If Thur_3_start_h.Text = "" OrElse Thur_3_start_m.Text = "" OrElse Thur_3_end_h.Text = "" OrElse Thur_3_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' The values are used only for this comparison. Nothing is written back to the boxes,
            ' so the user's text stays as typed, whether the check passes or fails.
            startTime = CInt(Thur_3_start_h.Text) * 100 + CInt(Thur_3_start_m.Text)
            endTime = CInt(Thur_3_end_h.Text) * 100 + CInt(Thur_3_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Friday range 1.
    ''' </summary>
    Private Sub TableLayoutPanel15_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel15.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        If Fri_1_start_h.Text = "" OrElse Fri_1_start_m.Text = "" OrElse Fri_1_end_h.Text = "" OrElse Fri_1_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' Friday range 1 gets Monday range 1 through Set_All_1_Click, so one bad Monday range
            ' copied by that button fails here and in each other weekday's panel as focus leaves
            ' it.
            startTime = CInt(Fri_1_start_h.Text) * 100 + CInt(Fri_1_start_m.Text)
            endTime = CInt(Fri_1_end_h.Text) * 100 + CInt(Fri_1_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as TableLayoutPanel2_Validating, for Friday range 2.
    ''' </summary>
    Private Sub TableLayoutPanel16_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel16.Validating
        Dim startTime As Integer
        Dim endTime As Integer
        If Fri_2_start_h.Text = "" OrElse Fri_2_start_m.Text = "" OrElse Fri_2_end_h.Text = "" OrElse Fri_2_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
        Else
            ' Start 00:00 and end 23:59 give 0 and 2359. The check runs and passes, so a whole-day
            ' range is accepted as well as the all-zero pair.
            startTime = CInt(Fri_2_start_h.Text) * 100 + CInt(Fri_2_start_m.Text)
            endTime = CInt(Fri_2_end_h.Text) * 100 + CInt(Fri_2_end_m.Text)
            If startTime <> 0 OrElse endTime <> 0 Then
                If startTime >= endTime Then
                    MsgBox("The Time set is error!" & vbCrLf & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                    ' This cancel decides whether focus may leave the panel for Friday range 2.
                    ' The boxes keep their contents, so the user can correct the times in place.
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

End Class
