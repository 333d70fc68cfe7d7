' The program's window runs one at a time: Mono's Windows Forms keeps one message loop.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Starts the program through its Sub Main, on a thread of its own,
' and hands back its main window once the message loop is idle.
Friend NotInheritable Class RunningProgram
    Implements IDisposable

    Public ReadOnly Form As WindowsApplication1.Form1
    Private ReadOnly loopThread As Thread

    Public Sub New()
        Dim ready As New ManualResetEventSlim()
        Dim shownForm As WindowsApplication1.Form1 = Nothing
        Dim failure As Exception = Nothing
        loopThread = New Thread(
            Sub()
                Dim onIdle As EventHandler =
                    Sub()
                        shownForm = DirectCast(Application.OpenForms(0), WindowsApplication1.Form1)
                        ready.Set()
                    End Sub
                AddHandler Application.Idle, onIdle
                Try
                    GetType(WindowsApplication1.Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
                Catch ex As Reflection.TargetInvocationException
                    failure = ex.InnerException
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
    Public Sub OnForm(ByVal action As Action(Of WindowsApplication1.Form1))
        Form.Invoke(action, Form)
    End Sub

    Public Function OnForm(Of T)(ByVal action As Func(Of WindowsApplication1.Form1, T)) As T
        Return DirectCast(Form.Invoke(action, Form), T)
    End Function

    ' Waits, for at most 30 seconds, until the condition, read on the window's thread, holds.
    Public Function WaitFor(ByVal condition As Func(Of WindowsApplication1.Form1, Boolean)) As Boolean
        Dim deadline = DateTime.Now.AddSeconds(30)
        Do Until OnForm(condition)
            If DateTime.Now > deadline Then Return False
            Thread.Sleep(100)
        Loop
        Return True
    End Function

    ' Picks a file with File > Open, as a person would: Mono's file dialog is a form of its own,
    ' with an editable file-name box and an accept button.
    Public Sub OpenFile(ByVal fileName As String)
        Dim clicked = Form.BeginInvoke(New MethodInvoker(AddressOf Form.OpenToolStripMenuItem.PerformClick))
        Assert.True(WaitFor(Function(f) Application.OpenForms.Count > 1), "the file dialog did not show")
        OnForm(Sub(f)
                   Dim dialog = Application.OpenForms.Cast(Of Form)().First(Function(d) d IsNot f)
                   Dim nameBox = AllControls(dialog).OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                   nameBox.Text = fileName
                   dialog.AcceptButton.PerformClick()
               End Sub)
        Assert.True(clicked.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(30)), "File > Open did not return")
        Form.EndInvoke(clicked)
    End Sub

    Private Shared Iterator Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each child As Control In parent.Controls
            Yield child
            For Each grandchild In AllControls(child)
                Yield grandchild
            Next
        Next
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Form.IsDisposed Then Form.Invoke(New MethodInvoker(AddressOf Form.Close))
        loopThread.Join(TimeSpan.FromSeconds(30))
    End Sub
End Class
