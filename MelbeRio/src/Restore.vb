' Lets the user pick an .mdb file and restores it as BF.mdb in the program folder, with captions
' and messages taken from Parameter.ini lookups. Button1 only fills the path box, and Button2
' checks that the path exists before copying with overwrite. Failures are shown in message boxes
' rather than thrown.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Public Class Restore
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim oFileDialog As New OpenFileDialog
        oFileDialog.InitialDirectory = ""
        oFileDialog.Filter = "DB file | *.mdb"
        oFileDialog.RestoreDirectory = True
        oFileDialog.ShowDialog()
        ' A cancelled dialog leaves FileName empty, so Button2's existence check fails and shows
        ' the NBDF message.
        TextBox1.Text = oFileDialog.FileName()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' The target folder comes from the application base directory, not the current working
        ' directory.
        Dim mydir As String = AppDomain.CurrentDomain.BaseDirectory
        If System.IO.File.Exists((TextBox1.Text)) Then

            Try

                Dim f As New System.IO.FileInfo(TextBox1.Text)
                ' Overwrites the working database BF.mdb in the program folder with the chosen
                ' file.
                f.CopyTo(mydir + "/BF.mdb", True)
                MsgBox(Parameter.ini("REIS") & "!")
            
            Catch ex As Exception
                ' Any copy failure is shown as a critical message box instead of propagating.
                MsgBox(ex.Message, MsgBoxStyle.Critical)

            End Try
        Else
            MsgBox(Parameter.ini("NBDF") & "!", MsgBoxStyle.Critical)
           
        End If



    End Sub

    Private Sub Restore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions are looked up by key at each load.
        Me.Text = Parameter.ini("RestoreDB")
        Label1.Text = Parameter.ini("File")
        Button1.Text = Parameter.ini("Explore")
        Button2.Text = Parameter.ini("Restore")
    End Sub
End Class
