Imports valrinix
Imports NationalInstruments.UI

''' <summary>Jobs 10 to 17: open, display, zoom, cursor, grid, CSV, print and preview, about.</summary>
<Collection("program")>
Public Class AnalysisTests
    ''' <summary>
    ''' The fixture is shared by every test in the "program" collection, so all of these tests drive
    ''' one form and one folder, and xUnit runs them one after another rather than in parallel.
    ''' </summary>
    Private ReadOnly program As ProgramFixture
    ''' <summary>
    ''' Every test changes view state on this same form, such as flags, range boxes and checked
    ''' slots. Each test therefore ends with ShowOnly, leaving the next test a form with automatic
    ''' ranges and one slot shown.
    ''' </summary>
    Private ReadOnly F As MainForm

    Public Sub New(ByVal fixture As ProgramFixture)
        ' The form is taken from the fixture once, so F and program.Form stay the same object for
        ' the whole run.
        program = fixture
        F = fixture.Form
    End Sub

    Private Function FilePath(ByVal name As String) As String
        ' Each test uses its own file names in this shared folder, so no test overwrites a record
        ' that another test reopens.
        Return Path.Combine(program.Folder, name)
    End Function

    ''' <summary>
    ''' Opens path into slot (0 to 4) with its tab's open button; the cursor is switched off first
    ''' unless keepCursor (a shown cursor makes the open offer to save it).
    ''' </summary>
    Private Sub Open(ByVal slot As Integer, ByVal path As String, Optional ByVal keepCursor As Boolean = False)
        If Not keepCursor Then CursorOff()
        ' The tab is selected before the click so that the slot's page is the current one when its
        ' open button acts.
        F.TabControl1.SelectedIndex = slot
        ' The file answer is set up before the click, because the click is what brings up the open
        ' dialog. Passing Nothing instead stands for cancelling it.
        Ui.OnFile(F.OpenFileDialog, path)
        ' OpenFileBtn is a private array read by reflection and indexed by slot, so slot must be 0
        ' to 4.
        DirectCast(Ui.Field(F, "OpenFileBtn").GetValue(F), Button())(slot).PerformClick()
    End Sub

    Private Sub CursorOff()
        ' CursorBtn toggles, so it is clicked only while the flag is set. The flag is then forced
        ' to False and every cursor hidden, which covers a flag and visible cursors that disagree.
        If CBool(Ui.Field(F, "CursorEnable").GetValue(F)) Then F.CursorBtn.PerformClick()
        Ui.Field(F, "CursorEnable").SetValue(F, False)
        For Each cursor As XYCursor In F.ScatterGraph1.Cursors
            cursor.Visible = False
        Next
    End Sub

    ''' <summary>Cursor off, automatic ranges, stress and load shown, only slot checked.</summary>
    Private Sub ShowOnly(ByVal slot As Integer)
        CursorOff()
        ' Stress and load are shown and AE is hidden. This also undoes any display button a test
        ' toggled.
        PublicModule.YDispFlag = True
        PublicModule.ZDispFlag = True
        PublicModule.AEDispFlag = False
        ' An empty range box counts as automatic, which the range test checks through
        ' AxisMode.AutoScaleExact.
        For Each box As TextBox In {F.XDspMaxTxtBox, F.XDspMinTxtBox, F.YDspMaxTxtBox, F.YDspMinTxtBox}
            box.Text = ""
        Next
        ' Clearing MouseZoom lets the redraw use the boxes rather than a dragged zoom.
        PublicModule.MouseZoom = False
        Dim boxes As CheckBox() = DirectCast(Ui.Field(F, "DFileChkBox").GetValue(F), CheckBox())
        ' Exactly the box of slot is checked. A slot outside 0 to 4 leaves none checked.
        For i As Integer = 0 To 4
            boxes(i).Checked = (i = slot)
        Next
        ' The redraw applies all the settings above in one pass.
        F.RedrawBtn.PerformClick()
    End Sub

    Private Sub Mouse(ByVal name As String, ByVal target As Control, ByVal x As Double, ByVal y As Double)
        Dim area As Drawing.Rectangle = F.ScatterGraph1.PlotAreaBounds
        ' x and y are fractions of the plot area, and y is measured up from its bottom edge. With
        ' Left 10, Width 200, Bottom 210 and Height 200, the point (0.5, 0.5) maps to pixel (110,
        ' 110).
        Dim at As New Drawing.Point(CInt(area.Left + x * area.Width), CInt(area.Bottom - y * area.Height))
        ' The protected mouse handler is called by name with the left button and one click, as a
        ' real press would deliver it.
        Ui.Invoke(target, name, New MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0))
    End Sub

    <Fact>
    Public Sub OpenReadsA1000FileRefusesOtherKindsAndCancelKeepsTheSlot()
        Dim file As String = FilePath("open.dranebex")
        Write1000(file, 120, 100)
        Dim other As String = FilePath("other.dranebex")
        ' 512 bytes of one repeated value make a file that is not a record at all, so it exercises
        ' the refusal path.
        IO.File.WriteAllBytes(other, Enumerable.Repeat(CByte(65), 512).ToArray())
        Ui.Run(Sub()
                   Open(2, file)
                   Assert.EndsWith("open.dranebex", F.DFileTxtBox3.Text)
                   ' The header boxes of the third tab show speed, distance, start load and end
                   ' load as text.
                   Assert.Equal({"1", "2", "1", "5"}, {F.YSpdTxtBox3.Text, F.YDstTxtBox3.Text, F.StaLodTxtBox3.Text, F.EndLodTxtBox3.Text})
                   ShowOnly(2)
                   Assert.True(F.ScatterGraph1.Plots(2).Visible)
                   ' Plot indices run slot, slot + 5 and slot + 10 for stress, load and AE, so
                   ' slot 2 uses plots 2, 7 and 12.
                   Assert.True(F.ScatterGraph1.Plots(7).Visible)
                   Assert.False(F.ScatterGraph1.Plots(12).Visible)
                   ' stress reaches 119 kgf and load 476 kgf at 119/60 mm
                   Assert.Equal(119 / 60, F.XAxis1.Range.Maximum, 6)
                   Assert.Equal(476.0, F.YAxis1.Range.Maximum, 6)
                   Assert.Equal("F (kgf)", F.YAxis1.Caption)

                   Open(2, other)
                   ' The refusal is reported in ResultBox, and the refused file must not replace
                   ' the slot.
                   Assert.Equal("DRANEBEX-101/DRANEBEX-1000以外のデータファイルです。", F.ResultBox.Text)
                   Ui.OnFile(F.OpenFileDialog, Nothing)
                   ' With the tab still on slot 2, the cancelled open through OpenFileBtn3 must
                   ' leave the earlier file and its 120 points in place.
                   F.OpenFileBtn3.PerformClick()
                   Assert.EndsWith("open.dranebex", F.DFileTxtBox3.Text)
                   Assert.Equal(120, PublicModule.NumPoints(2))
               End Sub)
    End Sub

    <Fact>
    Public Sub Open101AsksWhichMeasurementAndReadsThatRecord()
        Dim file As String = FilePath("old.dranebex")
        Write101(file, {3, 6})
        Ui.Run(Sub()
                   ' The handler is registered before the open, because the measurement dialog
                   ' appears during the open. It answers with the second record.
                   Ui.OnOpen(Of SelectMeasNoDlg)(Sub(d)
                                                     d.NumericUpDown1.Value = 2
                                                     d.OK_Button.PerformClick()
                                                 End Sub)
                   Open(1, file)
                   Assert.False(PublicModule.IsVALRINIX(1))
                   ' MeasTimes holds the chosen record number, not the number of records in the
                   ' file.
                   Assert.Equal(2S, PublicModule.MeasTimes(1))
                   ' header number fields: "12.5" as an integer field, decimals elsewhere
                   Assert.Equal(125S, PublicModule.YFullScale(1))
                   Assert.Equal(12.34, PublicModule.ZEndLoad(1), 9)
                   Assert.Equal(0.5, PublicModule.YSpeed(1), 9)
                   Assert.Equal(1.5, PublicModule.ZStartLoad(1), 9)
                   Assert.Equal(20, PublicModule.ZFullScale(1))
                   Assert.Equal(3S, PublicModule.SampleSpeed(1))
                   ' the second record: 6 blocks, 128 points, y = 20 + i
                   Assert.Equal(128, PublicModule.NumPoints(1))
                   Assert.Equal({20S, 40S, 2S}, {PublicModule.y(1)(0), PublicModule.z(1)(0), PublicModule.ae(1)(0)})
                   ' The last of the 128 points is index 127, so y = 20 + 127 = 147.
                   Assert.Equal(147S, PublicModule.y(1)(127))
                   ' 128 points at 0.5 mm/s and 60/s: 1.07 mm, rounded up
                   Assert.Equal(2, PublicModule.Distance(1))
                   ' The distance rounded up to whole millimetres is also what the second tab's
                   ' box shows.
                   Assert.Equal("2", F.YDstTxtBox2.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub RangeBoxesSwapReversedLimitsPickTheGridStepAndTheUnit()
        Dim file As String = FilePath("ranges.dranebex")
        Write1000(file, 60, 1)
        Dim larger As String = FilePath("larger.dranebex")
        ' The larger record goes into slot 1, which ShowOnly(0) leaves unchecked. The automatic
        ' range below must then ignore it.
        Write1000(larger, 120, 100)
        Ui.Run(Sub()
                   Open(1, larger)
                   Open(0, file)
                   ShowOnly(0)
                   PublicModule.XGridDisp = True
                   PublicModule.XAutoGrid = True
                   F.XDspMaxTxtBox.Text = "0.5"
                   ' The maximum is below the minimum here. The redraw swaps the two boxes and
                   ' rewrites them with three decimals.
                   F.XDspMinTxtBox.Text = "1.5"
                   F.RedrawBtn.PerformClick()
                   Assert.Equal({"1.500", "0.500"}, {F.XDspMaxTxtBox.Text, F.XDspMinTxtBox.Text})
                   Assert.Equal(AxisMode.Fixed, F.XAxis1.Mode)
                   Assert.Equal(0.5, F.XAxis1.Range.Minimum, 9)
                   Assert.Equal(1.5, F.XAxis1.Range.Maximum, 9)
                   ' a span of 1 gives a step of 0.2, a span of 37.5 a step of 5
                   Assert.Equal(0.2, F.XAxis1.MajorDivisions.Interval, 9)
                   Assert.True(F.XAxis1.MajorDivisions.GridVisible)
                   F.XDspMaxTxtBox.Text = "37.5"
                   F.XDspMinTxtBox.Text = "0"
                   ' Leaving the box recomputes the grid step without a redraw. A span of 37.5 − 0
                   ' yields a step of 5.
                   Ui.Invoke(F, "XDspMaxTxtBox_Leave", Nothing, EventArgs.Empty)
                   Assert.Equal(5.0, F.XAxis1.MajorDivisions.Interval, 9)
                   ' a box without a number is emptied, as on leaving it, and counts as empty
                   F.XDspMaxTxtBox.Text = "abc"
                   F.RedrawBtn.PerformClick()
                   Assert.Equal("", F.XDspMaxTxtBox.Text)
                   F.YDspMinTxtBox.Text = "x"
                   Ui.Invoke(F, "YDspMinTxtBox_Leave", Nothing, EventArgs.Empty)
                   Assert.Equal("", F.YDspMinTxtBox.Text)
                   ' With the maximum box emptied, the X axis falls back to automatic exact
                   ' scaling.
                   Assert.Equal(AxisMode.AutoScaleExact, F.XAxis1.Mode)
                   ' a minimum below 0 draws from the first sample, and the cursor left of it shows
                   ' no values
                   F.XDspMaxTxtBox.Text = "1"
                   F.XDspMinTxtBox.Text = "-0.5"
                   F.RedrawBtn.PerformClick()
                   Assert.Equal(-0.5, F.XAxis1.Range.Minimum, 9)
                   ' A negative minimum still starts drawing at sample index 0 rather than at a
                   ' negative index.
                   Assert.Equal(0, PublicModule.StaDp(0))
                   F.CursorBtn.PerformClick()
                   Mouse("OnMouseDown", F.ScatterGraph1, 0.1, 0.5)
                   ' With a range of −0.5 to 1, a click 0.1 across gives −0.5 + 0.1 × 1.5 = −0.35.
                   ' That is left of the first sample, so the stress box stays blank.
                   Assert.Equal("-0.350", F.XValTxtBox.Text)
                   Assert.Equal("", F.YValTxtBox.Text)
                   CursorOff()

                   ' stress alone stays below 1 kgf and is shown in gf, over the automatic range
                   ' too, which leaves out the larger record of the unchecked slot 2; load alone is
                   ' in kgf
                   F.XDspMaxTxtBox.Text = ""
                   F.XDspMinTxtBox.Text = ""
                   F.RedrawBtn.PerformClick()
                   ' ZDspBtn toggles load off, leaving only the small stress record, which is then
                   ' captioned in grams-force.
                   F.ZDspBtn.PerformClick()
                   Assert.Equal("F (gf)", F.YAxis1.Caption)
                   Assert.False(F.ScatterGraph1.Plots(5).Visible)
                   F.ZDspBtn.PerformClick()
                   ' Load goes back on and stress off, and load alone is captioned in kgf.
                   F.YDspBtn.PerformClick()
                   Assert.Equal("F (kgf)", F.YAxis1.Caption)
                   F.AEDspBtn.PerformClick()
                   Assert.True(F.ScatterGraph1.Plots(10).Visible)
                   Assert.True(F.YAxisAe.Visible)
                   PublicModule.XGridDisp = False
                   ' ShowOnly turns stress and load back on and AE off, and the grid flag was
                   ' cleared just before it, so the shared form returns to its defaults.
                   ShowOnly(0)
               End Sub)
    End Sub

    <Fact>
    Public Sub MouseDragZoomsToTheDraggedRectangle()
        Dim file As String = FilePath("zoom.dranebex")
        Write1000(file, 120, 100)
        Ui.Run(Sub()
                   Open(0, file)
                   ShowOnly(0)
                   ' The data extremes are read before the drag, because the zoomed Y limits are
                   ' checked as fractions of this range.
                   Dim minData As Double = PublicModule.MinData
                   Dim maxData As Double = PublicModule.MaxData
                   ' from 25 % to 75 % across, 80 % down to 20 % up, of 0 to 2 mm
                   Dim moves As Integer = 0
                   Dim counter As MouseEventHandler = Sub() moves += 1
                   ' The counter sees every MouseMove the graph raises, whether invoked here or
                   ' produced by the drag itself.
                   AddHandler F.ScatterGraph1.MouseMove, counter
                   Mouse("OnMouseDown", F.ScatterGraph1, 0.25, 0.8)
                   Mouse("OnMouseMove", F.ScatterGraph1, 0.75, 0.2)
                   ' a move inside the plot leaves the pointer where it is, so no further move follows
                   For i As Integer = 1 To 20
                       ' Pumping the message queue lets any move caused by the handler arrive
                       ' before the count is checked.
                       Application.DoEvents()
                   Next
                   RemoveHandler F.ScatterGraph1.MouseMove, counter
                   ' Only the one invoked move may have happened.
                   Assert.Equal(1, moves)
                   Mouse("OnMouseUp", F.ScatterGraph1, 0.75, 0.2)
                   Assert.True(PublicModule.MouseZoom)
                   ' 25 % and 75 % of a 0 to 2 mm span give 0.5 and 1.5, within two decimals.
                   Assert.Equal(0.5, F.XAxis1.Range.Minimum, 2)
                   Assert.Equal(1.5, F.XAxis1.Range.Maximum, 2)
                   ' The Y limits follow the 20 % and 80 % heights of the pre-drag data range,
                   ' allowing one percentage point either way.
                   Assert.InRange(PublicModule.Y_Min_val, minData + 0.19 * (maxData - minData), minData + 0.21 * (maxData - minData))
                   Assert.InRange(PublicModule.Y_Max_val, minData + 0.79 * (maxData - minData), minData + 0.81 * (maxData - minData))
                   ShowOnly(0)
               End Sub)
    End Sub

    <Fact>
    Public Sub CursorMovesShowsValuesFollowsTheTabAndIsSavedIntoTheFile()
        Dim file As String = FilePath("cursor.dranebex")
        Write1000(file, 120, 100)
        Dim other As String = FilePath("cursor2.dranebex")
        Write1000(other, 60, 100)
        Ui.Run(Sub()
                   Open(0, file)
                   ' The same record is opened into two slots, so the cursor can move between
                   ' their tabs at matching positions.
                   Open(1, file)
                   ShowOnly(0)
                   F.TabControl1.SelectedIndex = 0
                   F.CursorBtn.PerformClick()
                   Assert.True(F.ScatterGraph1.Cursors(0).Visible)
                   ' a click half way across 0 to 2 mm: sample 60, stress 60 kgf, load 240 kgf
                   Mouse("OnMouseDown", F.ScatterGraph1, 0.5, 0.5)
                   Mouse("OnMouseUp", F.ScatterGraph1, 0.5, 0.5)
                   Assert.Equal("1.000", F.XValTxtBox.Text)
                   ' The bracketed figure matches the kgf value times 9.80665, rounded to two
                   ' places: 60 → 588.40 and 240 → 2353.60.
                   Assert.Equal("60.00 (588.40)", F.YValTxtBox.Text)
                   Assert.Equal("240.00 (2353.60)", F.ZValTxtBox.Text)
                   Assert.Equal(1.0, F.ScatterGraph1.Cursors(0).XPosition, 9)

                   ' right by distance (0.1 mm a step), left by points (1 point a step)
                   Ui.After(50, Sub() Ui.Invoke(F.MovRightBtn, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
                   Ui.Invoke(F.MovRightBtn, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                   Dim cursorAt = Function() F.ScatterGraph1.Cursors(0).XPosition
                   Dim steps As Double = (cursorAt() - 1.0) / 0.1
                   Assert.True(steps >= 1 AndAlso Math.Abs(steps - Math.Round(steps)) < 0.001, F.XValTxtBox.Text)
                   ' Choosing the second radio button switches stepping from distance to points,
                   ' which enables MovUpDn2 and disables MovUpDn1.
                   F.MovRdoBtn2.Checked = True
                   Assert.True(F.MovUpDn2.Enabled And Not F.MovUpDn1.Enabled)
                   ' a click, then points from the clicked sample
                   Mouse("OnMouseDown", F.ScatterGraph1, 0.5, 0.5)
                   Mouse("OnMouseUp", F.ScatterGraph1, 0.5, 0.5)
                   Dim before As Double = cursorAt()
                   Ui.After(50, Sub() Ui.Invoke(F.MovLeftBtn, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
                   Ui.Invoke(F.MovLeftBtn, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                   ' At 60 samples per mm, the distance moved times 60 is the number of points
                   ' stepped. The upper bound of 30 keeps the hold short of half a millimetre.
                   Dim points As Double = (before - cursorAt()) * 60
                   Assert.True(points >= 1 AndAlso points < 30 AndAlso Math.Abs(points - Math.Round(points)) < 0.001, F.XValTxtBox.Text)
                   F.MovRdoBtn1.Checked = True

                   ' back to 1 mm; the tab of a shown slot takes the cursor over, and the tab of a
                   ' slot not shown gives it to the first shown slot
                   Mouse("OnMouseUp", F.ScatterGraph1, 0.5, 0.5)
                   ' Checking slot 1's box makes it a shown slot, so its tab can take the cursor
                   ' over.
                   F.DFileChkBox2.Checked = True
                   F.TabControl1.SelectedIndex = 1
                   Assert.False(F.ScatterGraph1.Cursors(0).Visible)
                   Assert.True(F.ScatterGraph1.Cursors(1).Visible)
                   Assert.Equal(1S, PublicModule.CursorNo)
                   ' CursorPosX holds a sample index, and 1 mm at 60 samples/mm is index 60.
                   Assert.Equal(60, PublicModule.CursorPosX(1))
                   ' Slot 2 is unchecked, so its tab hands the cursor back to slot 0, the first
                   ' shown slot.
                   F.TabControl1.SelectedIndex = 2
                   Assert.True(F.ScatterGraph1.Cursors(0).Visible)
                   Assert.False(F.ScatterGraph1.Cursors(1).Visible)
                   Assert.Equal(0S, PublicModule.CursorNo)
                   F.TabControl1.SelectedIndex = 1

                   ' replacing slot 2 offers to save the cursor into its file
                   Ui.OnOpen(Of SaveCursorPosDlg)(Sub(d) d.OK_Button.PerformClick())
                   ' keepCursor leaves the cursor shown, which makes replacing slot 1 offer to
                   ' save it. The OK answer writes position 60 into the record being replaced.
                   Open(1, other, True)
                   Assert.Equal(60, PublicModule.NumPoints(1))
                   ShowOnly(0)
                   ' Reopening that record into another slot reads the saved index 60 back from
                   ' the file.
                   Open(2, file)
                   Assert.Equal(60, PublicModule.CursorPosX(2))
               End Sub)
    End Sub

    <Fact>
    Public Sub CursorValuesInterpolateBetweenTheNeighbouringSamples()
        Dim file As String = FilePath("interp.dranebex")
        Write1000(file, 120, 100)
        Ui.Run(Sub()
                   Open(0, file)
                   ShowOnly(0)
                   F.TabControl1.SelectedIndex = 0
                   F.CursorBtn.PerformClick()
                   For Each at As Double() In {New Double() {1.005, 60.3}, New Double() {0.995, 59.7}, New Double() {1.0, 60}}
                       ' The private CursorPos and dispCursorValue are driven directly, so the
                       ' mouse-to-position mapping is bypassed and exact positions can be set.
                       Ui.Field(F, "CursorPos").SetValue(F, at(0))
                       Ui.Invoke(F, "dispCursorValue")
                       ' 1.005 mm is sample 60.3, a third of a tenth past sample 60, so stress
                       ' interpolates to 60 + 0.3 = 60.3 and load to 4 × 60.3 = 241.2. Only the
                       ' part before the bracket is compared.
                       Assert.Equal(at(1).ToString("###0.00"), F.YValTxtBox.Text.Split(" "c)(0))
                       Assert.Equal((4 * at(1)).ToString("###0.00"), F.ZValTxtBox.Text.Split(" "c)(0))
                   Next
                   ' past the last sample the values are blank
                   Ui.Field(F, "CursorPos").SetValue(F, 2.0)
                   Ui.Invoke(F, "dispCursorValue")
                   Assert.Equal("", F.YValTxtBox.Text)
                   ShowOnly(0)
               End Sub)
    End Sub

    <Fact>
    Public Sub GridSettingSetsTheGridAndItsSpacing()
        Dim file As String = FilePath("grid.dranebex")
        Write1000(file, 60, 1)
        Write1000(FilePath("flat.dranebex"), 60, 0)
        Ui.Run(Sub()
                   Open(0, file)
                   ' The Y grid shown as at the start, over stress alone: below 1 kgf it is shown in
                   ' gf, 0 to 590, with an automatic spacing of 100 gf.
                   PublicModule.YGridDisp = True
                   PublicModule.YAutoGrid = True
                   ShowOnly(0)
                   ' Hiding load leaves stress alone, which stays below 1 kgf and so is drawn in
                   ' grams-force.
                   F.ZDspBtn.PerformClick()
                   Assert.Equal(100.0, F.YAxis1.MajorDivisions.Interval, 9)
                   ' The dialog answers are registered before GridBtn is clicked, because the
                   ' click opens the dialog.
                   Dim answer = Sub(auto As Boolean)
                                    Ui.OnOpen(Of GridSetting)(Sub(d)
                                                                  d.XGridChkBox.Checked = True
                                                                  d.XGridAutoChkBox.Checked = auto
                                                                  d.XGridUpDn.Value = 0.25D
                                                                  d.YGridAutoChkBox.Checked = auto
                                                                  d.YGridUpDn.Value = 200D
                                                                  d.OK_Button.PerformClick()
                                                              End Sub)
                                    F.GridBtn.PerformClick()
                                End Sub
                   answer(False)
                   Assert.True(F.XAxis1.MajorDivisions.GridVisible)
                   Assert.Equal(0.25, F.XAxis1.MajorDivisions.Interval, 9)
                   Assert.True(F.YAxis1.MajorDivisions.GridVisible)
                   Assert.Equal(200.0, F.YAxis1.MajorDivisions.Interval, 9)
                   ' automatic spacing over 0 to 2 mm and 0 to 590 gf
                   answer(True)
                   Assert.Equal(0.5, F.XAxis1.MajorDivisions.Interval, 9)
                   Assert.Equal(100.0, F.YAxis1.MajorDivisions.Interval, 9)
                   ' Unchecking both grids hides the grid lines on both axes.
                   Ui.OnOpen(Of GridSetting)(Sub(d)
                                                 d.XGridChkBox.Checked = False
                                                 d.YGridChkBox.Checked = False
                                                 d.OK_Button.PerformClick()
                                             End Sub)
                   F.GridBtn.PerformClick()
                   Assert.False(F.XAxis1.MajorDivisions.GridVisible)
                   Assert.False(F.YAxis1.MajorDivisions.GridVisible)

                   ' an automatic spacing below the spin box's 0.01 opens as 0.01
                   Dim shown As Decimal
                   ' A span of 0.005 mm gives an automatic step below the spin box's lower limit.
                   F.XDspMaxTxtBox.Text = "0.505"
                   F.XDspMinTxtBox.Text = "0.5"
                   PublicModule.XGridDisp = True
                   F.RedrawBtn.PerformClick()
                   Ui.OnOpen(Of GridSetting)(Sub(d)
                                                 shown = d.XGridUpDn.Value
                                                 ' The dialog is cancelled, so only the value it
                                                 ' opened with is recorded and the settings stay
                                                 ' unchanged.
                                                 d.Cancel_Button.PerformClick()
                                             End Sub)
                   F.GridBtn.PerformClick()
                   Assert.Equal(0.01D, shown)
                   PublicModule.XGridDisp = False
                   ' a flat record leaves the automatic Y spacing as it was
                   PublicModule.YGridDisp = True
                   ShowOnly(0)
                   Dim interval As Double = F.YAxis1.MajorDivisions.Interval
                   ' A record whose values are all the same has no span to divide, so its
                   ' automatic Y step must not change the earlier interval.
                   Open(1, FilePath("flat.dranebex"))
                   ShowOnly(1)
                   Assert.Equal(interval, F.YAxis1.MajorDivisions.Interval)
                   ShowOnly(0)
               End Sub)
    End Sub

    <Fact>
    Public Sub CsvSavesTheWholeRecordOrTheShownPart()
        Dim file As String = FilePath("csv.dranebex")
        Write1000(file, 120, 100)
        Dim rows = Function(csv As String) As String()
                       Dim all As String() = IO.File.ReadAllLines(csv)
                       ' Every line up to and including the column-title line is skipped, which
                       ' leaves only the data rows.
                       Return all.Skip(Array.IndexOf(all, "距離, 応力, 荷重, AE") + 1).ToArray()
                   End Function
        Ui.Run(Sub()
                   Open(0, file)
                   ShowOnly(0)
                   Dim save = Sub(full As Boolean, csv As String)
                                  ' Three answers are needed in order: the whole-or-part dialog,
                                  ' then the save file dialog, and both are set up before the menu
                                  ' click starts the export.
                                  Ui.OnOpen(Of csvPartDlg)(Sub(d)
                                                               If full Then d.SaveFullRdoBtn.Checked = True Else d.SavePartRdoBtn.Checked = True
                                                               d.OK_Button.PerformClick()
                                                           End Sub)
                                  Ui.OnFile(F.AdSaveDialog, csv)
                                  F.SaveAsCsvToolStripMenuItem.PerformClick()
                              End Sub
                   save(True, FilePath("whole.csv"))
                   F.XDspMaxTxtBox.Text = "1"
                   F.XDspMinTxtBox.Text = "0.5"
                   F.RedrawBtn.PerformClick()
                   save(False, FilePath("part.csv"))
                   ShowOnly(0)
               End Sub)
        Dim lines As String() = IO.File.ReadAllLines(FilePath("whole.csv"))
        Assert.Equal("DRANEBEX-1000 Test Report", lines(0))
        Assert.Contains("Y Speed,1 [mm/s]", lines)
        Assert.Contains("Samp Speed,60 [pt/s]", lines)
        Dim whole As String() = rows(FilePath("whole.csv"))
        Assert.Equal(120, whole.Length)
        ' Row 60 is sample 60, at 1 mm, with stress 60, load 240 and an AE value of 60.
        Assert.Equal("1.0000, 60.0000, 240.0000, 60", whole(60))
        Dim part As String() = rows(FilePath("part.csv"))
        ' The shown part from 0.5 to 1 mm holds samples 30 to 60 inclusive at 60 per mm, which is
        ' 31 rows.
        Assert.Equal(31, part.Length)
        Assert.StartsWith("0.5000, ", part(0))
        Assert.StartsWith("1.0000, ", part(30))
    End Sub

    ''' <summary>
    ''' 印刷プレビュー, 印刷, 印刷プレビュー, then 印刷 of a record below 1 kgf: both previews render their
    ''' page without printing it, and both prints reach the printer, after a preview too.
    ''' </summary>
    <Fact>
    Public Sub PrintWritesTheReportAndPreviewRendersIt()
        Dim file As String = FilePath("print.dranebex")
        Write1000(file, 120, 100)
        Dim small As String = FilePath("printgf.dranebex")
        Write1000(small, 60, 1)
        ' The PDF printer's output folder can be overridden through PDF_OUT.
        Dim pdfs As String = If(Environment.GetEnvironmentVariable("PDF_OUT"), "/tmp/cups-pdf")
        Dim found = Function() If(Directory.Exists(pdfs), Directory.GetFiles(pdfs, "*.pdf"), New String() {})
        ' PDFs already in the folder are counted first, so only the files this run adds are
        ' checked.
        Dim before As Integer = found().Length
        Dim pages As Integer = 0
        Ui.Run(Sub()
                   Open(0, file)
                   Open(1, small)
                   ShowOnly(0)
                   ' PrintPage counts pages rendered for previews as well as for prints.
                   AddHandler F.PrintDocument.PrintPage, Sub() pages += 1
                   Dim preview = Sub()
                                     Dim shown As Integer = pages
                                     Ui.OnOpen(Of PrintPreviewDialog)(Sub(d)
                                                                          ' The preview is closed only once it has rendered a
                                                                          ' page past the count it started with. Closing
                                                                          ' earlier would leave its page uncounted.
                                                                          Ui.WaitFor(Function() pages > shown, 10)
                                                                          d.Close()
                                                                      End Sub)
                                     F.PrintPreviewToolStripMenuItem.PerformClick()
                                 End Sub
                   ' Mono's print dialog, with the default printer chosen
                   Dim print = Sub()
                                   ' The print dialog is found by its "Print" title, and its OK
                                   ' button accepts the default printer.
                                   Ui.OnOpen(Of Form)(Sub(d) d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick(), "Print")
                                   F.PrintToolStripMenuItem.PerformClick()
                               End Sub
                   preview()
                   print()
                   preview()
                   ' stress alone stays below 1 kgf: the screen and the print show it in gf
                   ShowOnly(1)
                   F.ZDspBtn.PerformClick()
                   Assert.Equal("F (gf)", F.YAxis1.Caption)
                   print()
                   ' Two previews and two prints render one page each.
                   Assert.Equal(4, pages)
                   ShowOnly(0)
               End Sub)
        Dim run = Function(command As String, args As String) As String
                      ' Standard output is redirected and read to the end before waiting, so the
                      ' child process's output comes back as the function's result.
                      Dim p As Process = Process.Start(New ProcessStartInfo(command, args) With {.RedirectStandardOutput = True, .UseShellExecute = False})
                      Dim output As String = p.StandardOutput.ReadToEnd()
                      p.WaitForExit()
                      Return output
                  End Function
        ' The print jobs are done, and their PDFs complete, once the CUPS queue is empty.
        Assert.True(Ui.WaitFor(Function() found().Length >= before + 2 AndAlso run("lpstat", "-o").Trim() = "", 60))
        ' Sorted by write time, the last two files are this run's prints: first the kgf report of
        ' slot 0, then the gf report.
        Dim printed As String() = found().OrderBy(Function(p) IO.File.GetLastWriteTime(p)).ToArray()
        Assert.Equal(before + 2, printed.Length)
        ' pdftotext writes the extracted text to standard output when its output argument is "-".
        Dim report As String = run("pdftotext", """" & printed(printed.Length - 2) & """ -")
        Assert.Contains("DRANEBEX-1000 Test Report", report)
        ' the slot's header values: date, speed, sampling rate
        Assert.Contains("2026-12-15", report)
        Assert.Contains("1.00 [mm/s]", report)
        Assert.Contains("60 [pt/s]", report)
        Assert.Contains("F (kgf)", report)
        ' 59 counts of 1000 for 10 kgf: 590 gf at the top of the range
        report = run("pdftotext", """" & printed(printed.Length - 1) & """ -")
        Assert.Contains("F (gf)", report)
        Assert.Contains("590.00", report)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramVersion()
        Ui.Run(Sub()
                   Dim seen As String = Nothing
                   Ui.OnOpen(Of AboutBox1)(Sub(d)
                                               ' The title and the version are joined with one
                                               ' space, so the expected text reads as a name
                                               ' followed by its version.
                                               seen = d.ApplicationTitle.Text & " " & d.Version.Text
                                               d.OKButton.PerformClick()
                                           End Sub)
                   F.AboutToolStripMenuItem.PerformClick()
                   Assert.Equal("valrinix Version 1.0.0", seen)
               End Sub)
    End Sub
End Class
