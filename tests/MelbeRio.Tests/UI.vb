Imports System.Reflection
Imports System.Threading

''' <summary>
''' Drives the program's forms on one UI thread under Xvfb. The program runs from a fresh copy of
''' its database in the test folder. Dialogs and message boxes that a job opens are answered by
''' handlers queued before the job runs; the text of every message box is kept for assertions.
''' </summary>
Public Module UI
    Private host As Control
    Private ReadOnly handlers As New List(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly answers As New Queue(Of DialogResult)
    ''' <summary>The texts of the message boxes shown since the last Reset.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The exceptions that reached the UI thread's message loop since the last Restart.</summary>
    Public ReadOnly Errors As New List(Of String)

    ''' <summary>Runs an action on the UI thread and waits for it; a dialog it opens is handled meanwhile.</summary>
    Public Sub Run(ByVal action As Action)
        If host Is Nothing Then StartThread()
        Dim failure As Exception = Nothing
        host.Invoke(New MethodInvoker(Sub()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              failure = ex
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then Throw New Exception("On the UI thread: " & failure.ToString(), failure)
    End Sub

    Public Function [Get](Of T)(ByVal f As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = f())
        Return result
    End Function

    ''' <summary>The next form named formName that opens is handed to handler (on the UI thread).</summary>
    Public Sub OnForm(ByVal formName As String, ByVal handler As Action(Of Form))
        SyncLock handlers
            handlers.Add(New KeyValuePair(Of String, Action(Of Form))(formName, handler))
        End SyncLock
    End Sub

    ''' <summary>The next message box is answered with this button (OK when none is queued).</summary>
    Public Sub Answer(ByVal result As DialogResult)
        SyncLock answers
            answers.Enqueue(result)
        End SyncLock
    End Sub

    ''' <summary>Clicks the named button of a form, looked up anywhere in its control tree.</summary>
    Public Sub Click(ByVal f As Form, ByVal buttonName As String)
        CType(f.Controls.Find(buttonName, True)(0), Button).PerformClick()
    End Sub

    Public Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Sub StartThread()
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                AddHandler Application.ThreadException, Sub(s, e) Errors.Add(e.Exception.ToString())
                                host = New Control()
                                host.CreateControl()
                                Dim handle As IntPtr = host.Handle
                                Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler timer.Tick, AddressOf Poll
                                timer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() host.Invoke(New MethodInvoker(AddressOf Application.ExitThread))
    End Sub

    ''' <summary>Lets the UI thread run its timers and messages for a while.</summary>
    Public Sub Wait(ByVal milliseconds As Integer)
        Thread.Sleep(milliseconds)
        Run(Sub() Application.DoEvents())
    End Sub

    Private ReadOnly seen As New HashSet(Of Form)

    Private Sub Poll(ByVal sender As Object, ByVal e As EventArgs)
        seen.RemoveWhere(Function(x) x.IsDisposed OrElse Not x.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse seen.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                seen.Add(f)
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim result As DialogResult = DialogResult.OK
                SyncLock answers
                    If answers.Count > 0 Then result = answers.Dequeue()
                End SyncLock
                f.DialogResult = result
                f.Close()
                Continue For
            End If
            Dim handler As Action(Of Form) = Nothing
            SyncLock handlers
                Dim i As Integer = handlers.FindIndex(Function(h) h.Key = f.Name OrElse h.Key = f.GetType().Name)
                If i >= 0 Then
                    handler = handlers(i).Value
                    handlers.RemoveAt(i)
                End If
            End SyncLock
            If handler IsNot Nothing Then
                seen.Add(f)
                ' Posted, so that this tick ends first: a timer does not tick again during its own tick,
                ' and the handler may open a message box that the next tick answers.
                Dim form As Form = f
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        handler(form)
                                                    Catch ex As Exception
                                                        Errors.Add(ex.ToString())
                                                    End Try
                                                End Sub))
            End If
        Next
    End Sub
End Module
