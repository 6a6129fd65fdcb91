Imports valrinix

''' <summary>Jobs 6 to 9: sensor calibration, spring constant, hardness correction, serial number.</summary>
<Collection("program")>
Public Class DeviceControlTests
    ''' <summary>
    ''' The fixture xUnit passes to every class in the "program" collection, so its form, module
    ''' state and device carry over from test to test. The tests below write changed settings back
    ''' or restart the device before they end.
    ''' </summary>
    Private ReadOnly program As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        program = fixture
    End Sub

    ''' <summary>
    ''' Reads device parameter id through the form's ReadParam, which fills value. Assertions use it
    ''' to compare what the device holds with what the dialogs show.
    ''' </summary>
    Private Function Read(ByVal id As Integer) As Integer
        Dim value As Integer
        program.Form.ReadParam(id, 0, value)
        Return value
    End Function

    ''' <summary>装置制御 > センサ校正 under command map 1 (Cmd.Inf) and 2 (Cmd.Clb), for the first and the last sensor.</summary>
    <Theory>
    <InlineData(1, 1)>
    <InlineData(2, 5)>
    Public Sub CalibrationStoresZeroAndFullForTheSensor(ByVal map As Integer, ByVal sensor As Integer)
        Ui.Run(Sub()
                   ' Restarts the device under the command map given by the data row, 1 or 2.
                   program.RestartDevice(map)
                   ' ids is CMD_ID_V1 for map 1 and CMD_ID_V2 otherwise, and id turns a name such
                   ' as Y_CALIB_ZERO into that set's number, so one body checks both maps.
                   Dim ids As Type = If(map = 1, GetType(CMD_ID_V1), GetType(CMD_ID_V2))
                   Dim id = Function(name As String) CInt([Enum].Parse(ids, name))
                   Dim live, calibMode As String
                   Dim shown As String() = New String(2) {}
                   ' This is registered before the menu click that opens CalibDialog. The handler
                   ' runs while the dialog is open and leaves live, calibMode and shown for the
                   ' asserts after the click returns.
                   Ui.OnOpen(Of CalibDialog)(Sub(d)
                                                 ' The sensor number box is private, so it is reached
                                                 ' by reflection and set to the sensor under test.
                                                 DirectCast(Ui.Field(d, "_SenNumUpDn").GetValue(d), NumericUpDown).Value = sensor
                                                 ' The Y reading is cleared and then awaited, with
                                                 ' the limit 5 passed to WaitFor, so live is a
                                                 ' reading taken after the sensor was chosen, not one
                                                 ' left from before.
                                                 d.YAxisAdTxt.Text = ""
                                                 Ui.WaitFor(Function() d.YAxisAdTxt.Text <> "", 5)
                                                 live = d.YAxisAdTxt.Text
                                                 ' Only map 2 reads IN_SEN_CALIB. While the dialog is
                                                 ' open it must be -1, and once the dialog has closed
                                                 ' it must be 0.
                                                 If map = 2 Then calibMode = Read(CMD_ID_V2.IN_SEN_CALIB).ToString()
                                                 ' Factor 2 is set before the zero and full readings.
                                                 ' It is stored as Y_FACTOR, and the check below
                                                 ' expects a full-minus-zero span of 8000 plus or
                                                 ' minus 10.
                                                 d.YAxisFactUpDn.Value = 2
                                                 ' The status text in TextBox1 is kept after each
                                                 ' button. Zero and full must show the value the
                                                 ' device then holds, and register must show the
                                                 ' finish message.
                                                 d.YAxisZeroBtn.PerformClick()
                                                 shown(0) = d.TextBox1.Text
                                                 d.YAxisFullBtn.PerformClick()
                                                 shown(1) = d.TextBox1.Text
                                                 d.YAxisRegistBtn.PerformClick()
                                                 shown(2) = d.TextBox1.Text
                                                 d.OK_Button.PerformClick()
                                             End Sub)
                   program.Form.SensorCorrectToolStripMenuItem.PerformClick()
                   ' With nothing on the sensor, the live count must lie within 10 of the Y_AdZero
                   ' the calibration leaves.
                   Assert.InRange(CInt(live), PublicModule.Y_AdZero - 10, PublicModule.Y_AdZero + 10)
                   Assert.Equal(Read(id("Y_CALIB_ZERO")).ToString(), shown(0))
                   Assert.Equal(Read(id("Y_CALIB_FULL")).ToString(), shown(1))
                   Assert.Equal("Y軸校正値 書き込み終了", shown(2))
                   ' The module's copies must match the device, so program and device agree after
                   ' registering.
                   Assert.Equal(Read(id("Y_CALIB_ZERO")), PublicModule.Y_AdZero)
                   Assert.Equal(Read(id("Y_CALIB_FULL")), PublicModule.Y_AdFull)
                   Assert.Equal(2, Read(id("Y_FACTOR")))
                   ' the load factor 2 halves the span of the full reading
                   Assert.InRange(PublicModule.Y_AdFull - PublicModule.Y_AdZero, 7990, 8010)
                   If map = 2 Then
                       Assert.Equal("-1", calibMode)
                       Assert.Equal(0, Read(CMD_ID_V2.IN_SEN_CALIB))
                   End If
                   ' 登録 saved the calibration: it is still there after a restart
                   Dim zero As Integer = PublicModule.Y_AdZero
                   ' SenNum must equal the chosen sensor after the restart, so the sensor choice
                   ' was kept along with the zero.
                   program.RestartDevice(map)
                   Assert.Equal(sensor, PublicModule.SenNum)
                   Assert.Equal(zero, PublicModule.Y_AdZero)
                   ' This puts sensor 1 back as current and writes EEPROM, then restarts under the
                   ' default map for the tests that follow. ParamWrite returns 0 on success.
                   Assert.Equal(0, ParamWrite(id("CUR_SENSOR"), 1))
                   Assert.Equal(0, ParamWrite(id("WRITE_EEP"), 1))
                   program.RestartDevice()
               End Sub)
    End Sub

    ''' <summary>
    ''' Register is pressed with each value of the private YcalibEnd flag, calling the click handler
    ''' directly. Flag 0 must raise CalibErrorNomeas, 1 CalibErrorFull and 2 CalibErrorZero, in that
    ''' order.
    ''' </summary>
    <Fact>
    Public Sub RegisterOutOfOrderShowsItsNotice()
        Ui.Run(Sub()
                   Dim notices As New List(Of String)
                   Ui.OnOpen(Of CalibDialog)(Sub(d)
                                                 For Each flags As Integer In {0, 1, 2}
                                                     Ui.Field(d, "YcalibEnd").SetValue(d, flags)
                                                     Ui.Invoke(d, "YAxisRegistBtn_Click", Nothing, EventArgs.Empty)
                                                     ' The open forms are copied with ToList before any
                                                     ' is closed, because closing a form changes
                                                     ' Application.OpenForms while it is walked. Each
                                                     ' notice is closed so the next flag finds only its
                                                     ' own.
                                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                         If TypeOf f Is CalibErrorNomeas OrElse TypeOf f Is CalibErrorFull OrElse TypeOf f Is CalibErrorZero Then
                                                             notices.Add(f.GetType().Name)
                                                             f.Close()
                                                         End If
                                                     Next
                                                 Next
                                                 d.OK_Button.PerformClick()
                                             End Sub)
                   program.Form.SensorCorrectToolStripMenuItem.PerformClick()
                   Assert.Equal({"CalibErrorNomeas", "CalibErrorFull", "CalibErrorZero"}, notices)
               End Sub)
    End Sub

    ''' <summary>F1 with no drive e: shows an error; with it, the six readings go into the file.</summary>
    <Fact>
    Public Sub F1AccumulatesSixReadingsIntoTheCsv()
        ' The CSV goes into a folder named e: inside the fixture folder. Deleting that folder
        ' first makes the first F1 fail.
        Dim csv As String = Path.Combine(program.Folder, "e:", "data.csv")
        If Directory.Exists(Path.GetDirectoryName(csv)) Then Directory.Delete(Path.GetDirectoryName(csv), True)
        Dim shown As String = Nothing
        Ui.Run(Sub()
                   Ui.OnOpen(Of CalibDialog)(Sub(d)
                                                 ' F1 goes to the private KeyDown handler by
                                                 ' reflection. The first press finds no folder and
                                                 ' shows the write error; the second, after the
                                                 ' folder is made, writes the readings.
                                                 Ui.Invoke(d, "CalibDialog_KeyDown", d, New KeyEventArgs(Keys.F1))
                                                 shown = d.TextBox1.Text
                                                 Directory.CreateDirectory(Path.GetDirectoryName(csv))
                                                 Ui.Invoke(d, "CalibDialog_KeyDown", d, New KeyEventArgs(Keys.F1))
                                                 d.OK_Button.PerformClick()
                                             End Sub)
                   program.Form.SensorCorrectToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal("e:\data.csv 書き込みエラー", shown)
        Dim lines As String() = File.ReadAllLines(csv)
        ' The file must have eight lines. The six after the first are the readings, each a Y count
        ' and a Z count within 10 of their zeros.
        Assert.Equal(8, lines.Length)
        For Each line As String In lines.Skip(1).Take(6)
            Dim yz As String() = line.Split(","c)
            Assert.InRange(CInt(yz(0)), PublicModule.Y_AdZero - 10, PublicModule.Y_AdZero + 10)
            Assert.InRange(CInt(yz(1)), PublicModule.Z_AdZero - 10, PublicModule.Z_AdZero + 10)
        Next
    End Sub

    ''' <summary>The cable pulled while the spring constant is measured: the polling stops with its error.</summary>
    <Fact>
    Public Sub SpringConstantPollingStopsAtAFailedStatusRead()
        ' OK starts the measurement, and 1500 after the click the Unplugged marker is written so
        ' the device stops answering mid-poll. Finally removes the marker even if the click
        ' throws, so later tests find the device connected.
        Ui.Run(Sub()
                   Ui.OnOpen(Of ElCoffDialog)(Sub(d) d.OK_Button.PerformClick())
                   Ui.After(1500, Sub() File.WriteAllText(program.Unplugged, ""))
                   Try
                       program.Form.ElCoffToolStripMenuItem.PerformClick()
                   Finally
                       File.Delete(program.Unplugged)
                   End Try
                   ' Polling must end on the status read error. 装置接続 then reconnects and clears
                   ' the result text.
                   Assert.Equal("ばね定数測定問合せエラー", program.Form.ResultBox.Text)
                   program.Form.DevConnectToolStripMenuItem.PerformClick()
                   Assert.Equal("", program.Form.ResultBox.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Cancel must leave the result empty. OK must run the measurement through: EL_COFF_MEAS reads
    ''' 0 afterwards, and the text is ばね定数: followed by the nonzero value the device holds.
    ''' </summary>
    <Fact>
    Public Sub SpringConstantIsMeasuredOnOkOnly()
        Ui.Run(Sub()
                   Ui.OnOpen(Of ElCoffDialog)(Sub(d) d.Cancel_Button.PerformClick())
                   program.Form.ElCoffToolStripMenuItem.PerformClick()
                   Assert.Equal("", program.Form.ResultBox.Text)

                   Ui.OnOpen(Of ElCoffDialog)(Sub(d) d.OK_Button.PerformClick())
                   program.Form.ElCoffToolStripMenuItem.PerformClick()
                   Assert.Equal(0, Read(CMD_ID_V2.EL_COFF_MEAS))
                   Assert.Equal("ばね定数:" & Read(CMD_ID_V2.EL_COFF_VAL), program.Form.ResultBox.Text)
                   Assert.NotEqual(0, Read(CMD_ID_V2.EL_COFF_VAL))
               End Sub)
    End Sub

    ''' <summary>
    ''' 装置制御 > 硬度測定補正値入力: deletes the pairs the list still holds (削除), adds the (true,
    ''' measured) pairs (追加) and presses OK.
    ''' </summary>
    Private Sub Correct(ByVal pairs(,) As Double)
        ' Slope and offset are fixed point with 65536 as 1, so 65536 and 0 mean no correction.
        ' Module and device are both reset so that a branch that writes nothing leaves exactly
        ' these values to check.
        PublicModule.HrCorr1 = 65536
        PublicModule.HrCorr2 = 0
        Assert.Equal(0, ParamWrite(CMD_ID_V2.HR_CORR1, 65536))
        Assert.Equal(0, ParamWrite(CMD_ID_V2.HR_CORR2, 0))
        Ui.OnOpen(Of HrCorrVal)(Sub(d)
                                    ' Each remove asks for confirmation in a DelDlg, so a new OK
                                    ' handler is registered before every click. Index 0 is
                                    ' selected each time until the list is empty.
                                    While d.HrValLstBox.Items.Count > 0
                                        d.HrValLstBox.SelectedIndex = 0
                                        Ui.OnOpen(Of DelDlg)(Sub(c) c.OK_Button.PerformClick())
                                        d.RemoveBtn.PerformClick()
                                    End While
                                    For i As Integer = 0 To pairs.GetLength(0) - 1
                                        ' This is a copy of i for the handler, which fills in this
                                        ' pair's true and measured values when 追加 opens
                                        ' CorrValInput.
                                        Dim pair As Integer = i
                                        Ui.OnOpen(Of CorrValInput)(Sub(c)
                                                                       c.TrueValTxtBox.Text = pairs(pair, 0).ToString()
                                                                       c.MeasValTxtBox.Text = pairs(pair, 1).ToString()
                                                                       c.OK_Button.PerformClick()
                                                                   End Sub)
                                        d.AddButton.PerformClick()
                                    Next
                                    d.OK_Button.PerformClick()
                                End Sub)
        ' The menu opens HrCorrVal, and everything registered above runs inside this click.
        program.Form.HRCorrValInputToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub HardnessCorrectionWritesConstantsThatTheNextHardnessRunUses()
        Ui.Run(Sub()
                   ' one pair: the offset only, 2 points up
                   Correct(New Double(,) {{50, 48}})
                   ' One pair (50, 48) keeps the slope at 65536 and gives an offset of 50 - 48 =
                   ' 2, so 2 × 65536 = 131072.
                   Assert.Equal(65536, Read(CMD_ID_V2.HR_CORR1))
                   Assert.Equal(131072, Read(CMD_ID_V2.HR_CORR2))

                   ' a 3 kgf to 15 kgf hardness run: raw 48 (+-0.2), corrected to 50
                   Dim settings(,) As Integer = {{CMD_ID_V2.MEAS_MODE, 1}, {CMD_ID_V2.Z_STA_LOD, 300}, {CMD_ID_V2.Z_END_LOD, 1500}}
                   ' Mode 1 with loads of 300 and 1500 hundredths, that is 3 and 15 kgf, is
                   ' written, then loaded into the program by ReadMeasParam.
                   For i As Integer = 0 To 2
                       Assert.Equal(0, ParamWrite(settings(i, 0), settings(i, 1)))
                   Next
                   Assert.True(CBool(Ui.Invoke(program.Form, "ReadMeasParam")))
                   Ui.OnOpen(Of MeasStartDlg)(Sub(d) d.OK_Button.PerformClick())
                   program.Form.ExecMeasToolStripMenuItem.PerformClick()
                   ' The result text begins with the 11 characters of "HR Value = ". A raw 48 plus
                   ' the offset 2 must give 50 within 0.21.
                   Assert.InRange(CDbl(program.Form.ResultBox.Text.Substring(11)), 49.79, 50.21)
                   program.RestartDevice()
               End Sub)
    End Sub

    ''' <summary>
    ''' The fit's branches: no pair (a pair with a zero measured value is refused and not listed),
    ''' which writes nothing; two pairs; three or more (least squares).
    ''' </summary>
    <Theory>
    <InlineData(0, 65536, 0)>
    <InlineData(2, 72818, -218453)>
    <InlineData(3, 65318, 165473)>
    Public Sub HardnessFitBranches(ByVal count As Integer, ByVal slope As Integer, ByVal offset As Integer)
        ' The three pairs are listed true value first, then measured. Array.Copy takes the first
        ' count rows because a 2-D array is stored row by row, two values to a row.
        Dim all(,) As Double = {{50, 48}, {60, 57}, {70, 68}}
        Dim pairs(count - 1, 1) As Double
        Array.Copy(all, pairs, count * 2)
        ' With count 0 the array is empty, so a single pair with measured 0 is used instead. It is
        ' refused, the list stays empty, and the fit reports パラメータ不足, leaving the 65536 and 0 that
        ' Correct wrote.
        If count = 0 Then pairs = New Double(,) {{50, 0}}
        Ui.Run(Sub()
                   ' The box is cleared so the expected empty text does not depend on an earlier
                   ' test.
                   program.Form.ResultBox.Text = ""
                   Correct(pairs)
                   Assert.Equal(count, Global.valrinix.My.MyProject.Forms.HrCorrVal.HrValLstBox.Items.Count)
                   Assert.Equal(If(count = 0, "パラメータ不足", ""), program.Form.ResultBox.Text)
                   ' Two pairs give slope (60 - 50) / (57 - 48) = 1.111, × 65536 = 72818, and
                   ' offset 50 - 1.111 × 48 = -3.333, × 65536 = -218453. Three pairs give the
                   ' least-squares slope 200 / 200.667 = 0.99668, which is 65318, and offset 60 -
                   ' 0.99668 × 57.667 = 2.525, which is 165473.
                   Assert.Equal(slope, Read(CMD_ID_V2.HR_CORR1))
                   Assert.Equal(offset, Read(CMD_ID_V2.HR_CORR2))
                   program.RestartDevice()
               End Sub)
    End Sub

    ''' <summary>追加 with a value box that holds no number: OK refuses it and nothing is listed.</summary>
    <Fact>
    Public Sub PairInputRefusesABoxWithoutANumber()
        ' Only the true value is filled in, so OK must leave CorrValInput visible. Cancel then
        ' closes it, and 追加 adds nothing. count starts at -1 so the test fails if the handler
        ' never ran.
        Ui.Run(Sub()
                   Dim stayed As Boolean
                   Dim count As Integer = -1
                   Ui.OnOpen(Of HrCorrVal)(Sub(d)
                                               Ui.OnOpen(Of CorrValInput)(Sub(c)
                                                                              c.TrueValTxtBox.Text = "50"
                                                                              c.OK_Button.PerformClick()
                                                                              stayed = c.Visible
                                                                              c.Cancel_Button.PerformClick()
                                                                          End Sub)
                                               Dim before As Integer = d.HrValLstBox.Items.Count
                                               d.AddButton.PerformClick()
                                               count = d.HrValLstBox.Items.Count - before
                                               d.Cancel_Button.PerformClick()
                                           End Sub)
                   program.Form.HRCorrValInputToolStripMenuItem.PerformClick()
                   Assert.True(stayed)
                   Assert.Equal(0, count)
               End Sub)
    End Sub

    ''' <summary>
    ''' seen collects the first read, the text after each write and a final read. abc and 53099 must
    ''' be refused with Invalid Serial Number, while 53200 must be written and read back.
    ''' </summary>
    <Fact>
    Public Sub SerialNumberReadsAndWritesBehindItsChecks()
        Ui.Run(Sub()
                   Dim seen As New List(Of String)
                   Ui.OnOpen(Of SerialDlg)(Sub(d)
                                               d.ReadBtn.PerformClick()
                                               seen.Add(d.SerialTxt.Text)
                                               For Each text As String In {"abc", "53099", "53200"}
                                                   d.SerialTxt.Text = text
                                                   d.WriteBtn.PerformClick()
                                                   seen.Add(d.SerialTxt.Text)
                                               Next
                                               d.ReadBtn.PerformClick()
                                               seen.Add(d.SerialTxt.Text)
                                               d.OK_Button.PerformClick()
                                           End Sub)
                   ' The number is read before the click, since the handler only runs once
                   ' SerialDlg opens.
                   Dim before As Integer = Read(CMD_ID.SERIAL)
                   program.Form.SerialToolStripMenuItem.PerformClick()
                   Assert.Equal({before.ToString(), "Invalid Serial Number", "Invalid Serial Number", "53200", "53200"}, seen)
                   ' without the unlock sequence the device keeps its number
                   Assert.NotEqual(0, ParamWrite(CMD_ID.SERIAL, 53300))
                   Assert.Equal(53200, Read(CMD_ID.SERIAL))
               End Sub)
    End Sub
End Class
