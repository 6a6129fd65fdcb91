Imports valrinix

''' <summary>Jobs 3, 4 and 5: parameter settings, a run, a stopped run, set-and-run.</summary>
<Collection("program")>
Public Class MeasurementTests
    ''' <summary>
    ''' This is the shared fixture. Several tests end with Configure(0, 2, 100, 3, 0, 1000) or a
    ''' restart, so the next one starts in normal mode.
    ''' </summary>
    Private ReadOnly program As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        program = fixture
    End Sub

    ''' <summary>
    ''' Sets the measurement parameters on the device and reads them into the program as its start
    ''' does. Distance in mm, speed and loads in hundredths, rate as code 1 to 6.
    ''' </summary>
    Private Sub Configure(ByVal mode As Integer, ByVal dist As Integer, ByVal speed As Integer, ByVal rate As Integer,
                          ByVal startLoad As Integer, ByVal endLoad As Integer)
        ' Each row is a parameter id and its value, and ParamWrite must return 0 for each. The
        ' hardness correction is reset to 65536 and 0, a slope of 1 and no offset in fixed point,
        ' so hardness results come out raw. For example, speed 100 is 1 mm/s, loads 100 and 500
        ' are 1 and 5 kgf, rate 3 is 60 samples/s and rate 1 is 15.
        Dim values(,) As Integer = {{CMD_ID_V2.MEAS_MODE, mode}, {CMD_ID_V2.TEST_DIST, dist}, {CMD_ID_V2.Y_AXIS_SPD, speed},
                                    {CMD_ID_V2.SAMP_SPEED, rate}, {CMD_ID_V2.Z_STA_LOD, startLoad}, {CMD_ID_V2.Z_END_LOD, endLoad},
                                    {CMD_ID_V2.HR_CORR1, 65536}, {CMD_ID_V2.HR_CORR2, 0}}
        For i As Integer = 0 To values.GetLength(0) - 1
            Assert.Equal(0, ParamWrite(values(i, 0), values(i, 1)))
        Next
        ' ReadMeasParam is called through Ui.Invoke and must return True for the program to hold
        ' the new values.
        Assert.True(CBool(Ui.Invoke(program.Form, "ReadMeasParam")))
    End Sub

    ''' <summary>測定 > 測定の実行, saving to file and confirming the start.</summary>
    Private Sub Measure(ByVal file As String)
        ' Both handlers are set before the click: the save dialog gets file and the start
        ' confirmation gets OK. Callers check results right after Measure, so they rely on the
        ' click returning only once the run has ended.
        Ui.OnFile(program.Form.MeasSaveFileDialog, file)
        Ui.OnOpen(Of MeasStartDlg)(Sub(d) d.OK_Button.PerformClick())
        program.Form.ExecMeasToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub ParameterDialogWritesChangesAndSavesThemOnTheDevice()
        Ui.Run(Sub()
                   Configure(0, 2, 100, 3, 0, 1000)
                   Dim opened As Decimal
                   Ui.OnOpen(Of ParaSetDialog)(Sub(d)
                                                   ' The distance the dialog opens with is read here;
                                                   ' it must be the 2 that Configure wrote.
                                                   opened = d.YDistUpDn.Value
                                                   d.YDistUpDn.Value = 3
                                                   d.SmpSpd5RdoBtn.Checked = True
                                                   d.SampleTxtBox.Text = "sample A"
                                                   d.OpeTxtBox.Text = "operator B"
                                                   d.OK_Button.PerformClick()
                                               End Sub)
                   program.Form.ParaSetToolStripMenuItem.PerformClick()
                   Assert.Equal(2D, opened)
                   Assert.True(PublicModule.psetdlg_res)
                   ' Sample and MOperator are character arrays padded at the end, hence the
                   ' TrimEnd.
                   Assert.Equal("sample A", New String(PublicModule.Sample).TrimEnd())
                   Assert.Equal("operator B", New String(PublicModule.MOperator).TrimEnd())
                   ' After a restart the device still holds distance 3 and rate 5, so OK stored
                   ' them on the device and not only in the program.
                   program.RestartDevice()
                   Dim dist, rate As Integer
                   program.Form.ReadParam(CMD_ID_V2.TEST_DIST, 0, dist)
                   program.Form.ReadParam(CMD_ID_V2.SAMP_SPEED, 0, rate)
                   Assert.Equal(3, dist)
                   Assert.Equal(5, rate)
               End Sub)
    End Sub

    ''' <summary>
    ''' Hardness mode: the Z speed is written, and the rate 6 it sends is what the dialog shows when
    ''' it goes back to normal, so a rate chosen there reaches the device.
    ''' </summary>
    <Fact>
    Public Sub HardnessSettingsWriteTheZSpeedAndKeepTheRateInStep()
        Ui.Run(Sub()
                   Configure(0, 2, 100, 3, 0, 1000)
                   Ui.OnOpen(Of ParaSetDialog)(Sub(d)
                                                   ' In hardness mode the Z speed box takes 0.3, which
                                                   ' the device stores as 30 hundredths.
                                                   d.HRRdoBtn.Checked = True
                                                   d.ZSpdUpDn.Value = 0.3D
                                                   d.OK_Button.PerformClick()
                                               End Sub)
                   program.Form.ParaSetToolStripMenuItem.PerformClick()
                   Ui.OnOpen(Of ParaSetDialog)(Sub(d)
                                                   ' Back in normal mode, rate 3 is chosen. Reading 3
                                                   ' from the device shows this choice was sent rather
                                                   ' than the rate 6 used in hardness mode.
                                                   d.NormalRdoBtn.Checked = True
                                                   d.SmpSpd3RdoBtn.Checked = True
                                                   d.OK_Button.PerformClick()
                                               End Sub)
                   program.Form.ParaSetToolStripMenuItem.PerformClick()
                   Dim zspeed, rate As Integer
                   program.Form.ReadParam(CMD_ID_V2.Z_AXIS_SPD, 0, zspeed)
                   program.Form.ReadParam(CMD_ID_V2.SAMP_SPEED, 0, rate)
                   Assert.Equal(30, zspeed)
                   Assert.Equal(3, rate)
                   Configure(0, 2, 100, 3, 0, 1000)
               End Sub)
    End Sub

    ''' <summary>
    ''' A sensor with a smaller full scale limits the end load at once; cancelled, the dialog opens
    ''' again within that limit, and so it does after an end load below the start was cancelled.
    ''' </summary>
    <Fact>
    Public Sub SensorFullScaleLimitsTheEndLoadAndTheDialogOpensAgainAfterCancel()
        Ui.Run(Sub()
                   ' The start load is 300, that is 3 kgf. fullScale keeps the current full scale
                   ' so it can be written back at the end.
                   Configure(0, 2, 100, 3, 300, 1000)
                   Dim fullScale As Integer = PublicModule.MaxLod
                   Dim limit, shown As Decimal
                   ' start and end lowered to 1 and 2 kgf, and cancelled
                   Ui.OnOpen(Of ParaSetDialog)(Sub(d)
                                                   d.StaLodUpDn.Value = 1
                                                   d.EndLodUpDn.Value = 2
                                                   d.Cancel_Button.PerformClick()
                                               End Sub)
                   ' The dialog was cancelled, so the next open must still show start load 3.
                   program.Form.ParaSetToolStripMenuItem.PerformClick()
                   Ui.OnOpen(Of ParaSetDialog)(Sub(d)
                                                   shown = d.StaLodUpDn.Value
                                                   ' the next sensor's full scale is 5 kgf
                                                   ParamWrite(CMD_ID_V2.Z_FULL_SCALE, 5)
                                                   ' Choosing sensor 2 after its full scale was written
                                                   ' as 5 must cap the end load box at 5 at once.
                                                   d.SensorUpDn.Value = 2
                                                   limit = d.EndLodUpDn.Maximum
                                                   d.Cancel_Button.PerformClick()
                                               End Sub)
                   program.Form.ParaSetToolStripMenuItem.PerformClick()
                   Assert.Equal(3D, shown)
                   Assert.Equal(5D, limit)
                   Ui.OnOpen(Of ParaSetDialog)(Sub(d)
                                                   ' Opened again after the cancel, the end load must
                                                   ' show 5, inside the new limit, not the 10 kgf
                                                   ' configured.
                                                   shown = d.EndLodUpDn.Value
                                                   d.Cancel_Button.PerformClick()
                                               End Sub)
                   program.Form.ParaSetToolStripMenuItem.PerformClick()
                   Assert.Equal(5D, shown)
                   ' Sensor 1 and its full scale are put back, then the normal settings.
                   Assert.Equal(0, ParamWrite(CMD_ID_V2.CUR_SENSOR, 1))
                   Assert.Equal(0, ParamWrite(CMD_ID_V2.Z_FULL_SCALE, fullScale))
                   Configure(0, 2, 100, 3, 0, 1000)
               End Sub)
    End Sub

    <Fact>
    Public Sub RunWritesAFileThatOpensAgainWithTheSameValues()
        Dim file As String = Path.Combine(program.Folder, "run1.dranebex")
        Ui.Run(Sub()
                   Dim f As MainForm = program.Form
                   ' 1 mm at 1 mm/s and 60 samples/s, 1 kgf up to 5 kgf: 60 points
                   Configure(0, 1, 100, 3, 100, 500)
                   Measure(file)
                   ' 測定距離終了 is the end cause for a run that covered its distance. Slot 1 must name
                   ' the file, and index 0 must hold 60 points with the load rising.
                   Assert.Equal("測定距離終了", f.ResultBox.Text)
                   Assert.EndsWith("run1.dranebex", f.DFileTxtBox1.Text)
                   Assert.Equal(60, PublicModule.NumPoints(0))
                   Assert.True(PublicModule.z(0)(59) > PublicModule.z(0)(0))

                   ' The saved file is opened into the second slot, index 1. Its boxes show mm/s,
                   ' mm and kgf, so the configured 100, 1, 100 and 500 come back as 1, 1, 1 and 5.
                   Ui.OnFile(f.OpenFileDialog, file)
                   f.TabControl1.SelectedIndex = 1
                   f.OpenFileBtn2.PerformClick()
                   Assert.EndsWith("run1.dranebex", f.DFileTxtBox2.Text)
                   Assert.Equal("1", f.YSpdTxtBox2.Text)
                   Assert.Equal("1", f.YDstTxtBox2.Text)
                   Assert.Equal("1", f.StaLodTxtBox2.Text)
                   Assert.Equal("5", f.EndLodTxtBox2.Text)
                   Assert.Equal(60, PublicModule.NumPoints(1))
                   ' The full-scale counts, the rate code and the first 60 stress, load and AE
                   ' samples must equal the measured ones.
                   Assert.Equal(PublicModule.YFullCnt(0), PublicModule.YFullCnt(1))
                   Assert.Equal(PublicModule.ZFullCnt(0), PublicModule.ZFullCnt(1))
                   Assert.Equal(3S, PublicModule.SampleSpeed(1))
                   Assert.Equal(PublicModule.y(0).Take(60), PublicModule.y(1).Take(60))
                   Assert.Equal(PublicModule.z(0).Take(60), PublicModule.z(1).Take(60))
                   Assert.Equal(PublicModule.ae(0).Take(60), PublicModule.ae(1).Take(60))
               End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsTheRunWithTheUserStopCauseAndKeepsItsPoints()
        Dim file As String = Path.Combine(program.Folder, "stopped.dranebex")
        Ui.Run(Sub()
                   ' constant load 3 kgf, 10 mm at 1 mm/s: 600 points in 10 s, stopped after about 1.5 s
                   Configure(2, 10, 100, 3, 300, 1000)
                   ' Stop is clicked from the timer 1500 after the run starts, while Measure is
                   ' still inside its click.
                   Ui.After(1500, Sub() program.Form.StopBtn.PerformClick())
                   Measure(file)
                   ' Packets the device sent before it took the stop stay queued in the program and
                   ' would open the next run; they are taken off here.
                   While UsbComm.ReceiveData() IsNot Nothing
                   End While
                   Assert.Equal("ユーザーによる停止", program.Form.ResultBox.Text)
                   Dim points As Integer = PublicModule.NumPoints(0)
                   Assert.InRange(points, 1, 599)
                   ' In mode 2 both load boxes show the constant load 3.
                   Assert.Equal({"3", "3"}, {program.Form.StaLodTxtBox1.Text, program.Form.EndLodTxtBox1.Text})
                   Dim loads As Short() = PublicModule.z(0).Take(points).ToArray()
                   ' A held load must vary by at most 10 counts.
                   Assert.InRange(loads.Max() - loads.Min(), 0, 10)
                   ' The file is a 256-byte header plus three planes of 64-sample blocks, each
                   ' block 128 bytes. For example, 90 points take 2 blocks: 256 + 3 × 2 × 128 =
                   ' 1024 bytes.
                   Dim blocks As Integer = (points + 63) \ 64
                   Assert.Equal(256 + 3 * blocks * 128, New FileInfo(file).Length)
               End Sub)
    End Sub

    ''' <summary>
    ''' 測定中止 with the cable pulled: the stop is not sent for good, the run ends with what came
    ''' before, and 装置接続 connects again once it is plugged in.
    ''' </summary>
    <Fact>
    Public Sub StopWithTheDeviceUnpluggedStillEndsTheRun()
        Dim file As String = Path.Combine(program.Folder, "unplugged.dranebex")
        Ui.Run(Sub()
                   Dim f As MainForm = program.Form
                   Configure(2, 10, 100, 3, 300, 1000)
                   ' The marker is written just before Stop, so the stop command goes to a device
                   ' that no longer answers.
                   Ui.After(1500, Sub()
                                      IO.File.WriteAllText(program.Unplugged, "")
                                      f.StopBtn.PerformClick()
                                  End Sub)
                   Try
                       Measure(file)
                   Finally
                       IO.File.Delete(program.Unplugged)
                   End Try
                   ' Stop must be disabled and the run must end on the Z load read error, with its
                   ' points kept and its file written.
                   Assert.False(f.StopBtn.Enabled)
                   Assert.Equal("Z軸荷重センサ出力 読み出しエラー", f.ResultBox.Text)
                   Assert.InRange(PublicModule.NumPoints(0), 1, 599)
                   Assert.True(IO.File.Exists(file))
                   ' Leftover packets are drained as in the stopped-run test. 装置接続, once the
                   ' marker is gone, must clear the result text.
                   While UsbComm.ReceiveData() IsNot Nothing
                   End While
                   f.DevConnectToolStripMenuItem.PerformClick()
                   Assert.Equal("", f.ResultBox.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' A run over a driver that hands a packet over in pieces of 20 bytes, down to a few bytes at
    ''' its end: every sample arrives whole.
    ''' </summary>
    <Fact>
    Public Sub RunOverReadsOfPartPacketsKeepsEverySample()
        Dim file As String = Path.Combine(program.Folder, "pieces.dranebex")
        Ui.Run(Sub()
                   Dim shown As String
                   ' CSRUSB_CHUNK is set before RestartDevice so the restarted device hands
                   ' packets over in 20-byte pieces. Finally clears it and restarts again, so
                   ' later tests get whole packets even if this run fails.
                   Environment.SetEnvironmentVariable("CSRUSB_CHUNK", "20")
                   Try
                       program.RestartDevice()
                       ' 1 mm at 1 mm/s and 60 samples/s, 1 kgf up to 5 kgf: 60 points
                       Configure(0, 1, 100, 3, 100, 500)
                       Measure(file)
                       shown = program.Form.ResultBox.Text
                   Finally
                       Environment.SetEnvironmentVariable("CSRUSB_CHUNK", Nothing)
                       program.RestartDevice()
                   End Try
                   Assert.Equal("測定距離終了", shown)
                   Assert.Equal(60, PublicModule.NumPoints(0))
                   ' the load rises in even steps
                   Dim loads As Short() = PublicModule.z(0).Take(60).ToArray()
                   ' CInt widens before subtracting, so two Short values cannot overflow. The mean
                   ' over 59 steps must exceed 20 and every step must stay within 15 of it, so a
                   ' sample built wrongly from pieces would show as an outlying step.
                   Dim mean As Double = (CInt(loads(59)) - loads(0)) / 59
                   Assert.True(mean > 20)
                   For i As Integer = 1 To 59
                       Assert.InRange(loads(i) - loads(i - 1), mean - 15, mean + 15)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub SetAndMeasureRunsOnlyAfterOk()
        Dim file As String = Path.Combine(program.Folder, "setrun.dranebex")
        Ui.Run(Sub()
                   Dim f As MainForm = program.Form
                   Configure(0, 2, 100, 1, 0, 1000)
                   ' OnFile with Nothing sets a timer to answer the save dialog. The timer still
                   ' being enabled after the click means the save dialog never came, so Cancel
                   ' stopped the run. The timer is then stopped so it cannot answer a later
                   ' dialog.
                   Dim save As System.Windows.Forms.Timer = Ui.OnFile(f.MeasSaveFileDialog, Nothing)
                   Ui.OnOpen(Of ParaSetDialog)(Sub(d) d.Cancel_Button.PerformClick())
                   f.SetAndMeasToolStripMenuItem.PerformClick()
                   Assert.True(save.Enabled)
                   save.Stop()

                   ' With OK and a distance of 1 the run goes ahead: 1 mm at 1 mm/s takes 1 s, and
                   ' rate code 1 is 15 samples/s, so 15 points.
                   Ui.OnOpen(Of ParaSetDialog)(Sub(d)
                                                   d.YDistUpDn.Value = 1
                                                   d.OK_Button.PerformClick()
                                               End Sub)
                   Ui.OnFile(f.MeasSaveFileDialog, file)
                   Ui.OnOpen(Of MeasStartDlg)(Sub(d) d.OK_Button.PerformClick())
                   f.SetAndMeasToolStripMenuItem.PerformClick()
                   Assert.Equal("測定距離終了", f.ResultBox.Text)
                   ' 1 mm at 1 mm/s and 15 samples/s
                   Assert.Equal(15, PublicModule.NumPoints(0))
                   Assert.True(IO.File.Exists(file))
               End Sub)
    End Sub

    <Fact>
    Public Sub HardnessRunShowsTheHrValueAndWritesNoFile()
        Ui.Run(Sub()
                   Dim f As MainForm = program.Form
                   ' a 3 kgf to 15 kgf step: the device's raw hardness is 48 (+-0.2)
                   Configure(1, 2, 100, 6, 300, 1500)
                   ' The save timer still being enabled shows no file was asked for. The result
                   ' must read "HR Value = " followed by the raw 48 within 0.21, since Configure
                   ' reset the correction.
                   Dim save As System.Windows.Forms.Timer = Ui.OnFile(f.MeasSaveFileDialog, Nothing)
                   Ui.OnOpen(Of MeasStartDlg)(Sub(d) d.OK_Button.PerformClick())
                   f.ExecMeasToolStripMenuItem.PerformClick()
                   Assert.True(save.Enabled)
                   save.Stop()
                   Assert.StartsWith("HR Value = ", f.ResultBox.Text)
                   Assert.InRange(CDbl(f.ResultBox.Text.Substring(11)), 47.79, 48.21)
                   ' This returns to normal mode for the tests that follow.
                   Configure(0, 2, 100, 3, 0, 1000)
               End Sub)
    End Sub

    <Fact>
    Public Sub MeasTimerDecodesSamplesNegativeCountsAndEndWords()
        Ui.Run(Sub()
                   Dim f As MainForm = program.Form
                   ' UsbComm's private queue syncdDataQ is reached by reflection. Packets put here
                   ' are what MeasTimer_Tick reads.
                   Dim queue As Queue = DirectCast(Ui.Field(UsbComm, "syncdDataQ").GetValue(UsbComm), Queue)
                   ' This sets up ten-sample buffers, no points, MeasEnd false and Stop enabled,
                   ' as during a run. Finally disables Stop again.
                   PublicModule.y(0) = New Short(9) {}
                   PublicModule.z(0) = New Short(9) {}
                   PublicModule.ae(0) = New Short(9) {}
                   PublicModule.DataPoint = 0
                   Ui.Field(f, "MeasEnd").SetValue(f, False)
                   f.StopBtn.Enabled = True
                   Try
                       ' one sample: load -200, stress 1234, AE 5, then the end word 128
                       queue.Enqueue(New Byte() {0, 24, 0, 8, 0, 0, 0, 4,
                                                 0, 0, &HFF, &H38, 0, 0, &H4, &HD2, 0, 0, 0, 5,
                                                 128, 0, 0, 0})
                       Ui.Invoke(f, "MeasTimer_Tick", Nothing, EventArgs.Empty)
                       ' The one sample must be stored at index 0, and the end word 128 must set
                       ' MeasEnd.
                       Assert.Equal(1, PublicModule.DataPoint)
                       Assert.Equal(-200S, PublicModule.z(0)(0))
                       Assert.Equal(1234S, PublicModule.y(0)(0))
                       Assert.Equal(5S, PublicModule.ae(0)(0))
                       Assert.True(CBool(Ui.Field(f, "MeasEnd").GetValue(f)))

                       ' hardness end word 64 with -2.00
                       Ui.Field(f, "MeasEnd").SetValue(f, False)
                       ' End word 64 is followed by FF 38, that is -200, which must become HrVal
                       ' -2.00 in hundredths. No sample is added, so DataPoint stays 1.
                       queue.Enqueue(New Byte() {0, 12, 0, 8, 0, 0, 0, 1, 64, 0, &HFF, &H38})
                       Ui.Invoke(f, "MeasTimer_Tick", Nothing, EventArgs.Empty)
                       Assert.Equal(-2.0, PublicModule.HrVal)
                       Assert.Equal(1, PublicModule.DataPoint)
                       Assert.True(CBool(Ui.Field(f, "MeasEnd").GetValue(f)))
                   Finally
                       f.StopBtn.Enabled = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub LiveStressTraceUsesTheStressFullScale()
        Ui.Run(Sub()
                   ' the device's stress full scale (10 kgf) differs from its load full scale (20 kgf)
                   Configure(0, 1, 100, 3, 100, 500)
                   ' The two full scales must differ, so scaling by the wrong one would show in
                   ' the check below.
                   Assert.NotEqual(PublicModule.YFullSc, PublicModule.MaxLod)
                   Dim counts As Short() = {0, 1000, -500}
                   PublicModule.y(0) = counts
                   PublicModule.z(0) = New Short(2) {}
                   ReDim PublicModule.dx1(2), PublicModule.dy1(2), PublicModule.dz1(2)
                   PublicModule.DataPoint = 3
                   PublicModule.dnOld = 0
                   PublicModule.dnum = 3
                   ' drawData must turn each stress count into count / (Y_AdFull - Y_AdZero) ×
                   ' YFullSc, checked to 9 places. For example, with a span of 8000 and 10 kgf,
                   ' 1000 gives 1.25 and -500 gives -0.625.
                   DrawingModule.drawData()
                   For i As Integer = 0 To 2
                       Assert.Equal(counts(i) / (PublicModule.Y_AdFull - PublicModule.Y_AdZero) * PublicModule.YFullSc, PublicModule.dy1(i), 9)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ParamSaveRoundsTheDistanceUpAndCapsItAtYDist()
        Ui.Run(Sub()
                   ' ParamSave writes the header for DataPoint points into a memory stream, and
                   ' the distance is the Int32 at byte 152.
                   Dim distance = Function(points As Integer) As Integer
                                      PublicModule.DataPoint = points
                                      Using stream As New MemoryStream()
                                          Ui.Invoke(program.Form, "ParamSave", New BinaryWriter(stream))
                                          Return BitConverter.ToInt32(stream.ToArray(), 152)
                                      End Using
                                  End Function
                   ' 1 mm/s at 60 samples/s, 5 mm
                   PublicModule.YSpd = 100
                   PublicModule.SmpSpd = 3
                   PublicModule.YDist = 5
                   ' At 1 mm/s and 60 samples/s, 120 points are 2 s, so 2 mm. 121 points are just
                   ' over 2 mm and round up to 3. 600 points are 10 mm, capped at YDist 5.
                   Assert.Equal(2, distance(120))
                   Assert.Equal(3, distance(121))
                   Assert.Equal(5, distance(600))
               End Sub)
    End Sub
End Class
