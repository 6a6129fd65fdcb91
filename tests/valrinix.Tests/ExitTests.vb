Imports valrinix

''' <summary>
''' Job 16: File > 終了 ends the program (its End statement ends the process), so the program is
''' started as its own process on a display of its own, and the keys are typed into its window
''' with xdotool.
''' </summary>
Public Class ExitTests

    <Fact>
    Public Sub FileExitEndsTheProgram()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "valrinix-exit-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' prints the program's exit code, or "running" when it did not end
        Dim script As String = "mono ""$0"" & app=$!; " &
            "w=$(timeout 60 xdotool search --sync --onlyvisible --pid $app --name 'DRANEBEX-1000 Data Analysis' | tail -1); " &
            "xdotool windowfocus --sync $w; xdotool key --window $w alt+f; sleep 0.5; xdotool key --window $w x; " &
            "for i in $(seq 1 40); do kill -0 $app 2>/dev/null || break; sleep 0.5; done; " &
            "if kill -0 $app 2>/dev/null; then kill $app; echo running; else wait $app; echo $?; fi"
        Dim start As New ProcessStartInfo("xvfb-run", "-a bash -c """ & script.Replace("""", "\""").Replace("$", "\$") & """ """ & GetType(MainForm).Assembly.Location & """") With
            {.UseShellExecute = False, .WorkingDirectory = folder, .RedirectStandardOutput = True}
        start.EnvironmentVariables("CSRUSB_STATE") = Path.Combine(folder, "device.state")
        start.EnvironmentVariables.Remove("CSRUSB_UNPLUGGED")
        Try
            Dim run As Process = Process.Start(start)
            Dim output As String = run.StandardOutput.ReadToEnd().Trim()
            run.WaitForExit()
            Assert.Equal("0", output.Split(ChrW(10)).Last())
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
