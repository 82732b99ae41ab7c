Imports Microsoft.Win32

Public Class StartTests
    Inherits Sandbox

    <Fact>
    Public Sub MainWindowOpensOnTheAllUsersStartMenu()
        OnUi(Sub()
                 Main.Show()
                 ' The root node shows the full menu path from the registry value the sandbox set,
                 ' and Programs is the only folder made under it.
                 Assert.Equal(Menu, Main.TreeView1.Nodes(0).Text)
                 Assert.Equal("Programs", Main.TreeView1.Nodes(0).Nodes(0).Text)
                 Assert.Equal("All Users", Main.Label1.Text)
                 Assert.Equal(Environment.UserName, Main.ToolStripButton4.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub StartCommandMakesTheMenuAndOpensTheWindow()
        ' START_DATA sends the start script's menu and registry data under the sandbox root, where
        ' the last asserts look for them.
        Dim data As String = Path.Combine(Root, "start")
        ' The working folder is four levels above the test assembly's folder, where start.sh is
        ' run from.
        Dim start As New ProcessStartInfo("bash", "start.sh") With {.UseShellExecute = False,
            .WorkingDirectory = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(StartTests).Assembly.Location), "..", "..", "..", ".."))}
        start.EnvironmentVariables("START_DATA") = data
        Using program As Process = Process.Start(start)
            Try
                Dim title As String
                ' The title comes from a freshly built Form1, so the search looks for the window
                ' text the designer gives.
                Using designed As New AllFoldersandFilesTree.Form1()
                    title = designed.Text
                End Using
                ' xdotool gives up at once where a window goes while it looks (BadWindow): asked again.
                Dim find As Process = Process.Start(New ProcessStartInfo("timeout", "60 bash -c ""until xdotool search --onlyvisible --name '" & Text.RegularExpressions.Regex.Escape(title).Replace("\ ", " ") & "'; do sleep 0.2; done""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                ' timeout ends the retry loop after 60 seconds with a nonzero code, so exit code 0
                ' means a visible window with that title was found.
                find.WaitForExit()
                Assert.Equal(0, find.ExitCode)
            Finally
                ' Kill sits in Finally so the started program never outlives a failed assert.
                program.Kill()
            End Try
        End Using
        Dim startMenu As String = Path.Combine(data, "C:", "Documents and Settings", "All Users", "Start Menu")
        Assert.True(Directory.Exists(Path.Combine(startMenu, "Programs")))
        ' Wrapping the path in ">" and "<" makes the value match whole element text in the values
        ' file, not a longer path that contains it.
        Assert.Contains(">" & startMenu & "<", File.ReadAllText(Path.Combine(data, "registry", "LocalMachine", "software", "microsoft", "windows", "currentversion", "explorer", "shell folders", "values.xml")))
    End Sub
End Class
