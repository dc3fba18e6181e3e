Imports System.Reflection

''' <summary>
''' Starts the program as its own start does (the MainForm default instance, whose Load picks the
''' language, runs the login and opens TerminalInfo) on a fresh copy of BF.mdb in the test folder.
''' </summary>
Public Module Program
    ''' <summary>The folder of the tests and of the program's files: BF.mdb, art, libraries.</summary>
    Public ReadOnly Folder As String = IO.Path.GetDirectoryName(GetType(Program).Assembly.Location)

    ''' <summary>Closes every form, puts the seed database back, runs setup SQL on it and starts the program.</summary>
    Public Sub Restart(ParamArray setupSql() As String)
        CloseAll()
        IO.File.Copy(IO.Path.Combine(Folder, "seed", "BF.mdb"), IO.Path.Combine(Folder, "BF.mdb"), True)
        For Each sql As String In setupSql
            Execute(sql)
        Next
        Start()
    End Sub

    ''' <summary>Starts the program on the BF.mdb that is in the test folder.</summary>
    Public Sub Start()
        CloseAll()
        UI.Messages.Clear()
        UI.Errors.Clear()
        ' A new process reads the card display mode afresh; this one keeps it in memory.
        MelbeRio.Zalvilin.MelbeRio.WinAP.MelbeRioContext.Current.CardManage.UpdateCardMode()
        UI.Run(Sub() MelbeRio.My.MyProject.Forms.MainForm.Show())
    End Sub

    ''' <summary>Closes and forgets every form, so the next start builds them anew.</summary>
    Private Sub CloseAll()
        Environment.CurrentDirectory = Folder
        UI.Run(Sub()
                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                       If f.IsMdiChild = False AndAlso f.Visible Then f.Close()
                   Next
                   Dim forms As Object = MelbeRio.My.MyProject.Forms
                   For Each field As FieldInfo In forms.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                       Dim f As Form = TryCast(field.GetValue(forms), Form)
                       If f IsNot Nothing Then
                           f.Dispose()
                           field.SetValue(forms, Nothing)
                       End If
                   Next
               End Sub)
        MelbeRio.RemoteDB.Data_Close()
        MelbeRio.Parameter.ini.Clear()
    End Sub

    ''' <summary>Runs SQL on the test folder's BF.mdb.</summary>
    Public Sub Execute(ByVal sql As String)
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(Folder, "BF.mdb"))
            con.Open()
            Dim cmd As Mono.Data.Sqlite.SqliteCommand = con.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The first column of the first row, or Nothing.</summary>
    Public Function Scalar(ByVal sql As String) As Object
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(Folder, "BF.mdb"))
            con.Open()
            Dim cmd As Mono.Data.Sqlite.SqliteCommand = con.CreateCommand()
            cmd.CommandText = sql
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Module
