''' <summary>
''' Drives the real program through RunningProgram against a text file in a fresh temporary folder,
''' opening the file with File &gt; Open and then running Compile, which is expected to start the
''' book utility. Each test starts its own program window, and the constructor and Dispose give each
''' test its own input folder, which is deleted along with everything written into it. Results are
''' read on the window's thread and awaited by polling, because the utility's output reaches the
''' window later.
''' </summary>
Public Class CompileTests
    Implements IDisposable

    ' The input lies in a folder whose name has a space, which each argument must keep.
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "my books " & Guid.NewGuid().ToString("N"))
    Private ReadOnly input As String = Path.Combine(folder, "story.txt")

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' The blank middle line makes three lines but only two non-empty ones, so the utility
        ' should report 2 paragraphs from 3 lines.
        File.WriteAllText(input, "Chapter one" & vbLf & vbLf & "It was dark." & vbLf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub OpenPicksTheFileAndEnablesCompile()
        Using program As New RunningProgram()
            Assert.False(program.OnForm(Function(f) f.CompileToolStripMenuItem1.Enabled))
            program.OpenFile(input)
            Assert.True(program.OnForm(Function(f) f.CompileToolStripMenuItem1.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub CompileRunsTheUtilityAndShowsBothOfItsStreams()
        Using program As New RunningProgram()
            program.OpenFile(input)
            program.OnForm(Sub(f) f.CompileToolStripMenuItem1.PerformClick())
            ' "Mode: safe" comes from the utility's standard output and the count comes from its
            ' standard error, so both streams must reach the box; safe mode is expected while
            ' Enable Scripting is unchecked.
            Assert.True(program.WaitFor(Function(f) f.CompileOutput.Text.Contains("Mode: safe") AndAlso f.CompileOutput.Text.Contains("2 paragraphs from 3 lines")),
                        "the utility's lines did not show")
            Dim output = program.OnForm(Function(f) f.CompileOutput.Text)
            Assert.StartsWith("Generating book...", output)
            Assert.Contains("Read " & input, output)
            ' The book is expected beside the input, so the input's own folder serves as the
            ' output folder.
            Dim book = Path.Combine(folder, "story.html")
            Assert.Contains("Wrote " & book, output)
            Assert.Equal({"<p>Chapter one</p>", "<p>It was dark.</p>"}, File.ReadAllLines(book))
        End Using
    End Sub

    <Fact>
    Public Sub CompilePutsTheCursorBackOnTheWindowsThreadWhenTheUtilityExits()
        Using program As New RunningProgram()
            program.OpenFile(input)
            Dim putBackFromAnotherThread As Boolean? = Nothing
            program.OnForm(Sub(f) AddHandler f.CompileOutput.CursorChanged,
                               Sub() If f.CompileOutput.Cursor = Cursors.Default Then putBackFromAnotherThread = f.InvokeRequired)
            program.OnForm(Sub(f) f.CompileToolStripMenuItem1.PerformClick())
            Assert.True(program.WaitFor(Function(f) putBackFromAnotherThread.HasValue AndAlso f.CompileOutput.Cursor = Cursors.Default),
                        "the wait cursor stayed")
            Assert.False(putBackFromAnotherThread.Value, "the cursor was put back from another thread")
        End Using
    End Sub

    <Fact>
    Public Sub EnableScriptingHandsTheUtilityUnsafeMode()
        Using program As New RunningProgram()
            program.OpenFile(input)
            program.OnForm(Sub(f) f.EnableScripting.Checked = True)
            program.OnForm(Sub(f) f.CompileToolStripMenuItem1.PerformClick())
            Assert.True(program.WaitFor(Function(f) f.CompileOutput.Text.Contains("Mode: unsafe")), "the utility did not report unsafe mode")
        End Using
    End Sub
End Class
