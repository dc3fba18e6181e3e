' Imports door log records from a comma-separated text file into the DoorLog table through
' RemoteDB. Button1 puts the chosen path into TextBox1. Button2 parses that file line by line,
' maps the code fields through CommonTool, inserts each line as its own row, and reports once at
' the end. Closing the form triggers the same DoorLog refresh calls as Down_DoorLog.
Imports System.IO
Imports System.Text


Public Class Down_Txt

    Private Sub Down_Txt_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Application.DoEvents()
        DoorLog.GetTotal()
        DoorLog.ModPage()
        DoorLog.Get1000DoorLog()
    End Sub

    Private Sub Down_Txt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = ini.Item("Loadlog")
        Label1.Text = ini.Item("File")
        Button1.Text = ini.Item("Explore")
        Button2.Text = ini.Item("Loadfile")

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim dlg As New OpenFileDialog
        dlg.InitialDirectory = ""
        dlg.Filter = "Txt file | *.txt"
        dlg.RestoreDirectory = True
        dlg.ShowDialog()
        TextBox1.Text = dlg.FileName
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim Accessindication As String
        Dim VerificationSource As String
        Dim Verify As String
        Dim FunctionKey As Integer

        Dim ht As New Hashtable
        Dim FiledResult As Boolean = False
        If File.Exists(TextBox1.Text) Then
            Using MyReader As New Microsoft.VisualBasic.FileIO. _
           TextFieldParser(TextBox1.Text, Encoding.Default)
                Dim CurrentRow() As String
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(",")

                While Not MyReader.EndOfData
                    Try
                        ' Field 0 is not read; fields 1 to 3 go in as text, 4 to 7 are converted
                        ' with CInt and mapped, field 8 fills both Terminal_id and SLAVE_TID, and
                        ' field 9 is the door number.
                        CurrentRow = MyReader.ReadFields()

                        Accessindication = CommonTool.Indication(CInt(CurrentRow(4)))
                        VerificationSource = CommonTool.Verification(CInt(CurrentRow(5)))
                        Verify = CommonTool.Verify(CInt(CurrentRow(6)))
                        FunctionKey = CommonTool.Function_key(CInt(CurrentRow(7)))

                        ht.Add("Terminal_id", CurrentRow(8))
                        ht.Add("User_Id", CurrentRow(1))
                        ht.Add("Log_Day", CurrentRow(2))
                        ht.Add("Log_Time", CurrentRow(3))
                        ht.Add("ACCESS_INDICATION", Accessindication)
                        ht.Add("VERIFICATION_SOURCE", VerificationSource)
                        ht.Add("VERIFY", Verify)
                        ht.Add("FUNCTION_KEY", FunctionKey)
                        ht.Add("SLAVE_TID", CurrentRow(8))
                        ht.Add("DOOR_NUMBER", CurrentRow(9))

                        ' Each line gets its own connect, insert and close.
                        If RemoteDB.IsConnOK = False Then RemoteDB.Data_Connect()
                        FiledResult = RemoteDB.Data("Add", "DoorLog", ht, Nothing)
                        ht.Clear()
                        RemoteDB.Data_Close()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        ht.Clear()
                    End Try
                End While
            End Using
            ' FiledResult holds only the result of the last insert that ran, so earlier failures
            ' do not change this message, and a file with no lines leaves it False.
            If FiledResult = True Then
                MsgBox(ini.Item("LLFTIS"))
            Else
                MsgBox(ini.Item("LLFTIF"), MsgBoxStyle.Critical)
            End If
        Else
            MsgBox(ini.Item("TFNE"), MsgBoxStyle.Critical)
        End If

    End Sub


End Class
