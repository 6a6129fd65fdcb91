Imports valrinix

''' <summary>
''' Job 16: File > 終了 ends the program (its End statement ends the process), so the program is
''' started as its own process on a display of its own, and the keys and clicks are sent to its
''' window with xdotool.
''' </summary>
<Collection("program")>
Public Class ExitTests
    Private ReadOnly F As MainForm

    Public Sub New(ByVal fixture As ProgramFixture)
        F = fixture.Form
    End Sub

    ''' <summary>
    ''' Runs the program in folder with a new device, and script, a bash script that drives it ($w
    ''' its window, $app its process); returns the last line the script prints, or Nothing when the
    ''' script did not end within its two minutes.
    ''' </summary>
    Private Function RunProgram(ByVal folder As String, ByVal script As String) As String
        script = "mono ""$0"" >/dev/null 2>&1 & app=$!; " &
            "w=$(timeout 60 xdotool search --sync --onlyvisible --pid $app --name 'DRANEBEX-1000 Data Analysis' | tail -1); " &
            "{ " & script & "; } > output"
        Dim start As New ProcessStartInfo("xvfb-run", "-a -s ""-screen 0 1280x1024x24"" timeout -k 5 120 bash -c """ & script.Replace("""", "\""").Replace("$", "\$") & """ """ & GetType(MainForm).Assembly.Location & """") With
            {.UseShellExecute = False, .WorkingDirectory = folder}
        start.EnvironmentVariables("CSRUSB_STATE") = Path.Combine(folder, "device.state")
        start.EnvironmentVariables.Remove("CSRUSB_UNPLUGGED")
        Using run As Process = Process.Start(start)
            run.WaitForExit()
        End Using
        Dim output As String = Path.Combine(folder, "output")
        Return If(File.Exists(output), File.ReadAllText(output).Trim().Split(ChrW(10)).Last(), Nothing)
    End Function

    <Fact>
    Public Sub FileExitEndsTheProgram()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "valrinix-exit-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' prints the program's exit code, or "running" when it did not end
        Dim script As String = "xdotool windowfocus --sync $w; xdotool key --window $w alt+f; sleep 0.5; xdotool key --window $w x; " &
            "for i in $(seq 1 40); do kill -0 $app 2>/dev/null || break; sleep 0.5; done; " &
            "if kill -0 $app 2>/dev/null; then kill $app; echo running; else wait $app; echo $?; fi"
        Try
            Assert.Equal("0", RunProgram(folder, script))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' An earlier file opened into slot 1, a measurement (the device's 2 mm at 60 samples/s: 120
    ''' points) over it, the cursor switched on and a click half way across the graph, then
    ''' 終了 with はい: the cursor's sample goes into the measured file, and the earlier file stays.
    ''' </summary>
    <Fact>
    Public Sub FileExitSavesTheCursorIntoTheMeasuredFile()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "valrinix-exit-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim earlier As String = Path.Combine(folder, "earlier.dranebex")
        Write1000(earlier, 120, 100)
        Dim unchanged As Byte() = File.ReadAllBytes(earlier)
        Dim measured As String = Path.Combine(folder, "measured.dranebex")
        ' where the user clicks, in the window, as the program lays it out
        Dim at = Function(c As Control, x As Integer, y As Integer) As String
                     Dim p As Drawing.Point = F.PointToClient(c.PointToScreen(New Drawing.Point(x, y)))
                     Return p.X & " " & p.Y
                 End Function
        Dim openAt, checkAt, cursorAt, graphAt, fileAt As String
        Ui.Run(Sub()
                   F.TabControl1.SelectedIndex = 0
                   openAt = at(F.OpenFileBtn1, F.OpenFileBtn1.Width \ 2, F.OpenFileBtn1.Height \ 2)
                   checkAt = at(F.DFileChkBox1, 6, F.DFileChkBox1.Height \ 2)
                   cursorAt = at(F.CursorBtn, F.CursorBtn.Width \ 2, F.CursorBtn.Height \ 2)
                   Dim area As Drawing.Rectangle = F.ScatterGraph1.PlotAreaBounds
                   graphAt = at(F.ScatterGraph1, area.Left + area.Width \ 2, area.Top + area.Height \ 2)
                   Dim file As Drawing.Rectangle = F.FileToolStripMenuItem.Bounds
                   fileAt = at(F.MenuStrip1, file.Left + file.Width \ 2, file.Top + file.Height \ 2)
               End Sub)
        ' a dialog of the program's is answered by typing into it and pressing Return
        Dim script As String = "others() { xdotool search --maxdepth 1 --onlyvisible --pid $app --name . | grep -vx $w; }; " &
            "answer() { until d=$(others | tail -1); [ -n ""$d"" ]; do sleep 0.1; done; [ -z ""$1"" ] || xdotool type --window $d ""$1""; " &
            "xdotool key --window $d Return; while others | grep -qx $d; do sleep 0.1; done; }; " &
            "click() { xdotool mousemove --window $w $1 $2 click 1; }; " &
            "click " & openAt & "; answer " & earlier & "; click " & checkAt & "; " &
            "xdotool windowfocus --sync $w; xdotool key --window $w alt+m; sleep 0.5; xdotool key --window $w e; " &
            "answer " & measured & "; answer; " &
            "until [ ""$(stat -c %s " & measured & " 2>/dev/null)"" = 1024 ]; do sleep 0.1; done; " &
            "click " & cursorAt & "; click " & graphAt & "; click " & fileAt & "; sleep 0.5; xdotool key --window $w x; answer; " &
            "wait $app; echo $?"
        Try
            Assert.Equal("0", RunProgram(folder, script))
            Assert.Equal(60, BitConverter.ToInt32(File.ReadAllBytes(measured), 188))
            Assert.Equal(unchanged, File.ReadAllBytes(earlier))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
