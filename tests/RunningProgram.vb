' Starts the program as its Sub Main does (My.MyApplication.Run) on a thread of its own,
' and hands back its main window once the message loop is idle.
Friend NotInheritable Class RunningProgram
    Implements IDisposable

    Public ReadOnly Form As WindowsApplication1.Form1
    Private ReadOnly loopThread As Thread
    Private failure As Exception

    Public Sub New()
        Dim ready As New ManualResetEventSlim()
        Dim shownForm As WindowsApplication1.Form1 = Nothing
        loopThread = New Thread(
            Sub()
                Dim app As New WindowsApplication1.My.MyApplication()
                Dim onIdle As EventHandler =
                    Sub()
                        shownForm = DirectCast(Application.OpenForms(0), WindowsApplication1.Form1)
                        ready.Set()
                    End Sub
                AddHandler Application.Idle, onIdle
                Try
                    app.Run(New String() {})
                Catch ex As Exception
                    failure = ex
                Finally
                    RemoveHandler Application.Idle, onIdle
                    ready.Set()
                End Try
            End Sub)
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
        Assert.True(ready.Wait(TimeSpan.FromSeconds(30)), "the main window did not show")
        If failure IsNot Nothing Then Throw New InvalidOperationException("the program did not start", failure)
        Form = shownForm
    End Sub

    ' Runs an action on the window's own thread.
    Public Function OnForm(Of T)(ByVal action As Func(Of WindowsApplication1.Form1, T)) As T
        Return DirectCast(Form.Invoke(action, Form), T)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Form.IsDisposed Then Form.Invoke(New MethodInvoker(AddressOf Form.Close))
        loopThread.Join(TimeSpan.FromSeconds(30))
    End Sub
End Class
