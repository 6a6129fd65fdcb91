Imports valrinix

''' <summary>
''' Job 16: File > 終了 ends the program (its End statement ends the process), so the program is
''' started as its own process and the keys are typed into its window with xdotool.
''' </summary>
Public Class ExitTests

    Private Shared Function Run(ByVal file As String, ByVal args As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim output As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output.Trim()
    End Function

    <Fact>
    Public Sub FileExitEndsTheProgram()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "valrinix-exit-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim start As New ProcessStartInfo("mono", """" & GetType(MainForm).Assembly.Location & """") With {.UseShellExecute = False, .WorkingDirectory = folder}
        start.EnvironmentVariables("CSRUSB_STATE") = Path.Combine(folder, "device.state")
        start.EnvironmentVariables.Remove("CSRUSB_UNPLUGGED")
        Dim app As Process = Process.Start(start)
        Try
            ' this process's own main window has the same title: only the new program's is taken
            Dim window As String = Run("timeout", "60 xdotool search --sync --onlyvisible --pid " & app.Id & " --name ""DRANEBEX-1000 Data Analysis""").Split(ChrW(10)).Last()
            Assert.NotEqual("", window)
            Run("xdotool", "windowfocus --sync " & window)
            Run("xdotool", "key --window " & window & " alt+f")
            Threading.Thread.Sleep(500)
            Run("xdotool", "key --window " & window & " x")
            Assert.True(app.WaitForExit(20000))
            Assert.Equal(0, app.ExitCode)
        Finally
            If Not app.HasExited Then app.Kill()
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
