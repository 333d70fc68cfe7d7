''' <summary>
''' Starts the program and checks, on the window's own thread, its title, its three top menus in
''' order, and that the output box and the scripting check box are shown.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheMainWindowWithItsMenusAndControls()
        Using program As New RunningProgram()
            Assert.Equal("Bucherrad for Windows", program.OnForm(Function(f) f.Text))
            Dim menus = program.OnForm(Function(f) String.Join(",", f.MainMenuStrip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text)))
            Assert.Equal("&File,&Compile,&Help", menus)
            Assert.True(program.OnForm(Function(f) f.CompileOutput.Visible AndAlso f.EnableScripting.Text = "Enable Scripting"))
        End Using
    End Sub
End Class
