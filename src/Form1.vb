Imports System.IO

Public Class Form1
    Private delegate Sub AppendOutputTextDelegate(ByVal text As String)
    Private inputFileName As String = ""
    Private applicationPath, cmdPath As String
    Private WithEvents RubyScript As Process

    Private Sub RubyScript_ErrorDataReceived(ByVal sender As System.Object, ByVal e As System.Diagnostics.DataReceivedEventArgs) Handles RubyScript.ErrorDataReceived
        ' e.Data is Nothing when the stream closes, so only a newline is added then.
        AppendOutputText(vbNewLine & e.Data)
    End Sub

    Private Sub RubyScript_OutputDataReceived(ByVal sender As System.Object, ByVal e As System.Diagnostics.DataReceivedEventArgs) Handles RubyScript.OutputDataReceived
        AppendOutputText(vbNewLine & e.Data)
    End Sub

    Private Sub AppendOutputText(ByVal text As String)
        If CompileOutput.InvokeRequired Then
            ' Without a synchronizing object, output events arrive on a worker thread, so the append
            ' is re-run on the UI thread, and Invoke waits for it.
            Invoke(New AppendOutputTextDelegate(AddressOf AppendOutputText), text)
        Else
            CompileOutput.AppendText(text)
        End If
    End Sub

    Private Sub RubyScript_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles RubyScript.Exited
        CompileOutput.Cursor = Cursors.Default
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            inputFileName = OpenFileDialog1.FileName
            CompileToolStripMenuItem1.Enabled = True
        End If
    End Sub

    Private Sub CompileToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompileToolStripMenuItem1.Click
        If inputFileName = "" Then
            Exit Sub
        End If

        Dim info As FileInfo
        info = My.Computer.FileSystem.GetFileInfo(inputFileName)
        Dim outputPath As String = info.DirectoryName
        ' A trailing backslash, as in a drive root (C:\), is doubled so it does not escape the closing quote.
        If outputPath.EndsWith("\") Then outputPath &= "\"
        cmdPath = Application.StartupPath & "\bucherrad-utility.exe"
        Dim safeOption As String
        If EnableScripting.Checked Then
            safeOption = "unsafe"
        Else
            safeOption = "safe"
        End If
        ' Only failures from here on, such as a missing utility, reach the message box.
        On Error GoTo ErrHandler

        ' The earlier run's process, its handles and streams, is released before it is replaced.
        If RubyScript IsNot Nothing Then RubyScript.Dispose()
        RubyScript = New Process
        With RubyScript.StartInfo
            .FileName = cmdPath
            .UseShellExecute = False
            .CreateNoWindow = True
            .RedirectStandardInput = True
            .RedirectStandardOutput = True
            .RedirectStandardError = True
            ' Each path is quoted so spaces stay in one argument, e.g. "C:\My Books\a.txt" "C:\My
            ' Books" safe.
            .Arguments = """" & inputFileName & """ """ & outputPath & """ " & safeOption
        End With
        ' Without this, Exited never fires and the wait cursor stays.
        RubyScript.EnableRaisingEvents = True
        ' Exited is then queued to the window's thread, so it runs after the wait cursor is set below.
        RubyScript.SynchronizingObject = Me
        CompileOutput.Text = "Generating book..." & vbNewLine
        RubyScript.Start()
        CompileOutput.Cursor = Cursors.WaitCursor
        ' Reading starts only after Start, and both streams are drained so the utility does not
        ' stall on a full pipe.
        RubyScript.BeginErrorReadLine()
        RubyScript.BeginOutputReadLine()

        Exit Sub
ErrHandler:
        MsgBox("Error executing Ruby script")
    End Sub

    Private Sub OnlineDocumentationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineDocumentationToolStripMenuItem.Click
        Process.Start("http://docs.example/bucherrad/")
    End Sub
End Class
