' Checks the time ranges on this form before focus can leave each range's panel, and limits what
' can be typed into the hour and minute boxes. Each Validating handler covers one panel with four
' boxes: start hour, start minute, end hour and end minute. If a box is empty, or the start is not
' earlier than the end, the handler shows a critical message and sets Cancel, so focus stays in
' that panel until the range is corrected. The shared KeyPress handler runs on each keystroke in
' those boxes and drops characters that are not digits.
Imports System.ComponentModel

Partial Public Class Set_TimeZone
    Inherits MelbeRio.SubForm

    ''' <summary>
    ''' Handles the third Friday range. Windows Forms raises this when focus tries to leave
    ''' TableLayoutPanel17, and setting e.Cancel to True keeps focus inside the panel.
    ''' </summary>
    Private Sub TableLayoutPanel17_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel17.Validating
        ' All four boxes must have text before any number is built, so CInt below never receives
        ' an empty string.
        If Fri_3_start_h.Text = "" OrElse Fri_3_start_m.Text = "" OrElse Fri_3_end_h.Text = "" OrElse Fri_3_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            ' Cancelling here blocks the focus change in the same way as a bad order does further
            ' down.
            e.Cancel = True
            ' Leaving at once shows only one message per attempt and skips the conversions that
            ' would fail on empty text.
            Exit Sub
        End If

        ' Hour and minute are read as one HHMM number, hour * 100 + minute, e.g. 08:30 gives 830
        ' and 17:5 gives 1705, so the numbers sort like clock times.
        Dim Start As Integer = CInt(Fri_3_start_h.Text) * 100 + CInt(Fri_3_start_m.Text)
        Dim Finish As Integer = CInt(Fri_3_end_h.Text) * 100 + CInt(Fri_3_end_m.Text)

        ' A range whose start and end are both 00:00 gives Start = 0 and Finish = 0 and skips the
        ' order check, so it is accepted. Every other range goes through the check below.
        If Not Start = 0 OrElse Not Finish = 0 Then
            ' Start must be strictly earlier than Finish. 09:00 to 09:00 gives 900 >= 900 and is
            ' rejected, as is 12:00 to 09:45 (1200 >= 945). 22:00 to 00:00 gives 2200 >= 0 and is
            ' rejected too, so a range cannot run past midnight.
            If Start >= Finish Then
                ' The same message covers every failed order check in this file, whichever panel
                ' raised it.
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same empty-box and order checks to the first Saturday range in
    ''' TableLayoutPanel18.
    ''' </summary>
    Private Sub TableLayoutPanel18_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel18.Validating
        If Sat_1_start_h.Text = "" OrElse Sat_1_start_m.Text = "" OrElse Sat_1_end_h.Text = "" OrElse Sat_1_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        ' For example, 08:30 to 17:05 gives Start 830 and Finish 1705, and that range passes.
        Dim Start As Integer = CInt(Sat_1_start_h.Text) * 100 + CInt(Sat_1_start_m.Text)
        Dim Finish As Integer = CInt(Sat_1_end_h.Text) * 100 + CInt(Sat_1_end_m.Text)

        ' A range where only one side is zero still gets the order check. 00:00 to 06:00 gives 0 <
        ' 600 and passes.
        If Not Start = 0 OrElse Not Finish = 0 Then
            If Start >= Finish Then
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks to the second Saturday range. Each panel is checked on its own, and
    ''' nothing here compares this range with the first or third Saturday range.
    ''' </summary>
    Private Sub TableLayoutPanel19_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel19.Validating
        If Sat_2_start_h.Text = "" OrElse Sat_2_start_m.Text = "" OrElse Sat_2_end_h.Text = "" OrElse Sat_2_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        Dim Start As Integer = CInt(Sat_2_start_h.Text) * 100 + CInt(Sat_2_start_m.Text)
        Dim Finish As Integer = CInt(Sat_2_end_h.Text) * 100 + CInt(Sat_2_end_m.Text)

        If Not Start = 0 OrElse Not Finish = 0 Then
            If Start >= Finish Then
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks to the third Saturday range in TableLayoutPanel20.
    ''' </summary>
    Private Sub TableLayoutPanel20_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel20.Validating
        If Sat_3_start_h.Text = "" OrElse Sat_3_start_m.Text = "" OrElse Sat_3_end_h.Text = "" OrElse Sat_3_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        Dim Start As Integer = CInt(Sat_3_start_h.Text) * 100 + CInt(Sat_3_start_m.Text)
        Dim Finish As Integer = CInt(Sat_3_end_h.Text) * 100 + CInt(Sat_3_end_m.Text)

        If Not Start = 0 OrElse Not Finish = 0 Then
            If Start >= Finish Then
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks to the first Sunday range. A change to the rule in one handler has
    ''' to be repeated in every other handler in this file to keep the panels consistent.
    ''' </summary>
    Private Sub TableLayoutPanel21_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel21.Validating
        If Sun_1_start_h.Text = "" OrElse Sun_1_start_m.Text = "" OrElse Sun_1_end_h.Text = "" OrElse Sun_1_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        Dim Start As Integer = CInt(Sun_1_start_h.Text) * 100 + CInt(Sun_1_start_m.Text)
        Dim Finish As Integer = CInt(Sun_1_end_h.Text) * 100 + CInt(Sun_1_end_m.Text)

        If Not Start = 0 OrElse Not Finish = 0 Then
            If Start >= Finish Then
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks to the second Sunday range in TableLayoutPanel22.
    ''' </summary>
    Private Sub TableLayoutPanel22_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel22.Validating
        If Sun_2_start_h.Text = "" OrElse Sun_2_start_m.Text = "" OrElse Sun_2_end_h.Text = "" OrElse Sun_2_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        Dim Start As Integer = CInt(Sun_2_start_h.Text) * 100 + CInt(Sun_2_start_m.Text)
        Dim Finish As Integer = CInt(Sun_2_end_h.Text) * 100 + CInt(Sun_2_end_m.Text)

        If Not Start = 0 OrElse Not Finish = 0 Then
            If Start >= Finish Then
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks to the third Sunday range in TableLayoutPanel23.
    ''' </summary>
    Private Sub TableLayoutPanel23_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel23.Validating
        If Sun_3_start_h.Text = "" OrElse Sun_3_start_m.Text = "" OrElse Sun_3_end_h.Text = "" OrElse Sun_3_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        Dim Start As Integer = CInt(Sun_3_start_h.Text) * 100 + CInt(Sun_3_start_m.Text)
        Dim Finish As Integer = CInt(Sun_3_end_h.Text) * 100 + CInt(Sun_3_end_m.Text)

        If Not Start = 0 OrElse Not Finish = 0 Then
            If Start >= Finish Then
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks to the first holiday range. These are handled exactly like the
    ''' weekday ranges.
    ''' </summary>
    Private Sub TableLayoutPanel24_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel24.Validating
        If Hol_1_start_h.Text = "" OrElse Hol_1_start_m.Text = "" OrElse Hol_1_end_h.Text = "" OrElse Hol_1_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        Dim Start As Integer = CInt(Hol_1_start_h.Text) * 100 + CInt(Hol_1_start_m.Text)
        Dim Finish As Integer = CInt(Hol_1_end_h.Text) * 100 + CInt(Hol_1_end_m.Text)

        If Not Start = 0 OrElse Not Finish = 0 Then
            If Start >= Finish Then
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks to the second holiday range in TableLayoutPanel25.
    ''' </summary>
    Private Sub TableLayoutPanel25_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel25.Validating
        If Hol_2_start_h.Text = "" OrElse Hol_2_start_m.Text = "" OrElse Hol_2_end_h.Text = "" OrElse Hol_2_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        Dim Start As Integer = CInt(Hol_2_start_h.Text) * 100 + CInt(Hol_2_start_m.Text)
        Dim Finish As Integer = CInt(Hol_2_end_h.Text) * 100 + CInt(Hol_2_end_m.Text)

        If Not Start = 0 OrElse Not Finish = 0 Then
            If Start >= Finish Then
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks to the third holiday range in TableLayoutPanel26.
    ''' </summary>
    Private Sub TableLayoutPanel26_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TableLayoutPanel26.Validating
        If Hol_3_start_h.Text = "" OrElse Hol_3_start_m.Text = "" OrElse Hol_3_end_h.Text = "" OrElse Hol_3_end_m.Text = "" Then
            MsgBox("Time set must have value!", MsgBoxStyle.Critical)
            e.Cancel = True
            Exit Sub
        End If

        ' Leading zeros make no difference: "07" and "7" both convert to 7, so 07:05 and 7:5 both
        ' give 705.
        Dim Start As Integer = CInt(Hol_3_start_h.Text) * 100 + CInt(Hol_3_start_m.Text)
        Dim Finish As Integer = CInt(Hol_3_end_h.Text) * 100 + CInt(Hol_3_end_m.Text)

        If Not Start = 0 OrElse Not Finish = 0 Then
            ' As in the other handlers, nothing is cancelled when the range is valid, and focus
            ' moves on normally.
            If Start >= Finish Then
                MsgBox("The Time set is error!" & vbNewLine & "Time set is 00:00 ~ 23:59 !", MsgBoxStyle.Critical)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this is the single KeyPress handler for every hour and minute box in slots
    ''' 1 to 3 for Monday through Sunday and the holiday rows. A box added later has to be listed in
    ''' its Handles clause to be filtered too.
    ''' </summary>
    Private Sub Fri_1_end_h_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Mon_2_start_h.KeyPress, Mon_2_end_h.KeyPress, Mon_3_start_h.KeyPress, Mon_3_end_h.KeyPress, Tues_1_end_h.KeyPress, Tues_1_start_h.KeyPress, Tues_2_end_h.KeyPress, Tues_2_start_h.KeyPress, Tues_3_end_h.KeyPress, Tues_3_start_h.KeyPress, Wed_1_end_h.KeyPress, Wed_1_start_h.KeyPress, Wed_2_end_h.KeyPress, Wed_2_start_h.KeyPress, Wed_3_end_h.KeyPress, Wed_3_start_h.KeyPress, Thur_1_end_h.KeyPress, Thur_1_start_h.KeyPress, Thur_2_end_h.KeyPress, Thur_2_start_h.KeyPress, Thur_3_end_h.KeyPress, Thur_3_start_h.KeyPress, Fri_1_end_h.KeyPress, Fri_1_start_h.KeyPress, Fri_2_end_h.KeyPress, Fri_2_start_h.KeyPress, Fri_3_end_h.KeyPress, Fri_3_start_h.KeyPress, Sat_1_end_h.KeyPress, Sat_1_start_h.KeyPress, Sat_3_end_h.KeyPress, Sat_3_start_h.KeyPress, Sat_2_end_h.KeyPress, Sat_2_start_h.KeyPress, Sun_3_end_h.KeyPress, Sun_3_start_h.KeyPress, Sun_2_end_h.KeyPress, Sun_2_start_h.KeyPress, Sun_1_end_h.KeyPress, Sun_1_start_h.KeyPress, Hol_3_end_h.KeyPress, Hol_3_start_h.KeyPress, Hol_2_end_h.KeyPress, Hol_2_start_h.KeyPress, Hol_1_end_h.KeyPress, Hol_1_start_h.KeyPress, Mon_1_start_h.KeyPress, Mon_1_end_h.KeyPress, Hol_1_start_m.KeyPress, Mon_1_start_m.KeyPress, Sun_1_start_m.KeyPress, Sat_1_start_m.KeyPress, Fri_1_start_m.KeyPress, Thur_1_start_m.KeyPress, Wed_1_start_m.KeyPress, Tues_1_start_m.KeyPress, Hol_1_end_m.KeyPress, Mon_1_end_m.KeyPress, Sun_1_end_m.KeyPress, Sat_1_end_m.KeyPress, Fri_1_end_m.KeyPress, Thur_1_end_m.KeyPress, Wed_1_end_m.KeyPress, Tues_1_end_m.KeyPress, Hol_2_start_m.KeyPress, Mon_2_start_m.KeyPress, Sun_2_start_m.KeyPress, Sat_2_start_m.KeyPress, Fri_2_start_m.KeyPress, Thur_2_start_m.KeyPress, Wed_2_start_m.KeyPress, Tues_2_start_m.KeyPress, Hol_2_end_m.KeyPress, Mon_2_end_m.KeyPress, Sun_2_end_m.KeyPress, Sat_2_end_m.KeyPress, Fri_2_end_m.KeyPress, Thur_2_end_m.KeyPress, Wed_2_end_m.KeyPress, Tues_2_end_m.KeyPress, Hol_3_start_m.KeyPress, Mon_3_start_m.KeyPress, Sun_3_start_m.KeyPress, Sat_3_start_m.KeyPress, Fri_3_start_m.KeyPress, Thur_3_start_m.KeyPress, Wed_3_start_m.KeyPress, Tues_3_start_m.KeyPress, Hol_3_end_m.KeyPress, Mon_3_end_m.KeyPress, Sun_3_end_m.KeyPress, Sat_3_end_m.KeyPress, Fri_3_end_m.KeyPress, Thur_3_end_m.KeyPress, Wed_3_end_m.KeyPress, Tues_3_end_m.KeyPress
        ' The filter is decided one character at a time by Char.IsNumber. Letters, colons, spaces
        ' and other characters it does not count as numbers are rejected.
        If Char.IsNumber(e.KeyChar) = False Then
            ' Setting Handled to True stops the rejected character from reaching the text box, so
            ' the box's text does not change.
            e.Handled = True
        End If
    End Sub

End Class
