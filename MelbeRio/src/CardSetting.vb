' Form for viewing and changing the card-number display mode (decimal, hex or company number) and
' the WG format (34 or 26). On load it sets the captions from Parameter.ini and then checks the
' radio buttons that match the modes read from MelbeRioContext.Current.CardManage. Save works the
' other way: it reads the checked radios, writes them back through the same CardManage and closes
' the form. Any exception is shown in full in a message box, and the form stays open.
Imports MelbeRio.Zalvilin.MelbeRio.WinAP

Public Class CardSetting

    Private Sub CardSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions are set before the modes are read, so the form is fully labelled even if
        ' reading the modes throws.
        LanauageInit()
        Me.Text = Parameter.ini("CardDisplaySetting")
        CheckCardMode()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        UpdateCardMode()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub LanauageInit()
        Me.radCardMode_1.Text = Parameter.ini("Decimal")
        Me.radCardMode_2.Text = Parameter.ini("Hex")
        Me.radCardMode_3.Text = Parameter.ini("CompanyNum")
        Me.radWG34.Text = Parameter.ini("WG34mode")
        Me.radWG26.Text = Parameter.ini("WG26mode")
        Me.btnSave.Text = Parameter.ini("Save")
        Me.btnClose.Text = Parameter.ini("Close")
    End Sub

    ''' <summary>
    ''' Only the card-mode radios are cleared first, so a mode with no matching case leaves none of
    ''' them checked. The WG radios are not cleared and keep their designer state when no case
    ''' matches.
    ''' </summary>
    Private Sub CheckCardMode()
        Me.radCardMode_1.Checked = False
        Me.radCardMode_2.Checked = False
        Me.radCardMode_3.Checked = False

        Try
            Dim mode As CardMode = MelbeRioContext.Current.CardManage.getCardMode()
            Select Case mode
                Case CardMode.Decimal
                    Me.radCardMode_1.Checked = True
                Case CardMode.Hex
                    Me.radCardMode_2.Checked = True
                Case CardMode.CompanyNum
                    Me.radCardMode_3.Checked = True
            End Select

            Dim currentWgMode As WGmode = MelbeRioContext.Current.CardManage.getWgMode()
            Select Case currentWgMode
                Case WGmode.Format34
                    Me.radWG34.Checked = True
                Case WGmode.Format26
                    Me.radWG26.Checked = True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub UpdateCardMode()
        Try
            ' Decimal and Format34 are the fallbacks when no radio in a group is checked. Because
            ' the Ifs run in sequence, a later checked radio overrides an earlier one.
            Dim selectedCardMode As CardMode = CardMode.Decimal
            If Me.radCardMode_1.Checked = True Then selectedCardMode = CardMode.Decimal
            If Me.radCardMode_2.Checked = True Then selectedCardMode = CardMode.Hex
            If Me.radCardMode_3.Checked = True Then selectedCardMode = CardMode.CompanyNum

            Dim selectedWgMode As WGmode = WGmode.Format34
            If Me.radWG34.Checked = True Then selectedWgMode = WGmode.Format34
            If Me.radWG26.Checked = True Then selectedWgMode = WGmode.Format26

            ' The two-argument overload receives the new selections, and the parameterless
            ' overload runs right after it, in that order.
            MelbeRioContext.Current.CardManage.UpdateCardMode(selectedCardMode, selectedWgMode)
            MelbeRioContext.Current.CardManage.UpdateCardMode()

            ' These lines run only when both updates succeed. On an exception the catch shows the
            ' error and the form stays open.
            MessageBox.Show("Save OK.")
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
End Class
