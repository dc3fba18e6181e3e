''' <summary>
''' Displays the public Message text; closing hides the form rather than disposing it, and clears
''' both the text box and Message.
''' </summary>
Public Class resultfm
    Public Message As String = String.Empty
    Private Sub msg_btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msg_btn.Click
        Me.Visible = False
        msg_txt.Text = ""
        Message = ""
 
    End Sub

    Private Sub resultfm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        msg_txt.Text = Message
        Me.Text = Parameter.ini("Confirm")
        msg_btn.Text = Parameter.ini("Close")
 
    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
         ' This runs on every window message, so a Message set after load still appears; message
         ' 161 with WParam 20 hides the form and skips default handling.
         msg_txt.Text = Message
        If m.Msg = 161 And m.WParam = CType(20, IntPtr) Then
            Me.Visible = False
        Else
            MyBase.WndProc(m)
        End If
    End Sub
End Class
