' Prepares and plots the measurement graph on ScatterGraph1 for up to five loaded data files, and
' keeps the form's controls in step with which files and channels are shown. drawFrameA turns the
' X limits in mm into per-file sample windows StaDp..EndDp. It also picks the force range and
' unit, zooms the axes, sets grid steps and marks DrawStatus = 1. drawDataA plots only while
' DrawStatus is 1, calling drawDataB for each checked file, then resets it to 0; drawDataB relies
' on the Z_Expand that drawFrameA has just chosen. The click and check handlers update limits or
' display flags, move DrawStatus off 1 and call ReDrawA. For file i, plot i holds Y, plot 5 + i
' holds Z and plot 10 + i holds AE.
Option Strict Off
Option Explicit On
Imports NationalInstruments.UI
Imports NationalInstruments.UI.WindowsForms
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Draw Data Set "
    ''' <summary>
    ''' Returns False when no channel or file is selected, or when every file's sample window is
    ''' empty. Otherwise it returns True with the axes zoomed, Z_Expand chosen and DrawStatus set to
    ''' 1, which drawDataA requires before it plots. It writes StaDp/EndDp, MinX/MaxX and
    ''' MinData/MaxData, which drawDataB and drawDataA read afterwards.
    ''' </summary>
    Private Function drawFrameA() As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim wStr As String
        Dim wDiv As Double
        Dim wTmp As Double
        Dim wDis As Double
        Dim drawX As Boolean = False
        Dim drawYZ As Boolean = False


        If Not (YDispFlag Or ZDispFlag Or AEDispFlag) _
            Or Not (DFileChkBox1.Checked Or DFileChkBox2.Checked Or _
            DFileChkBox3.Checked Or DFileChkBox4.Checked Or DFileChkBox5.Checked) Then
            ' Do not draw data when no file are assigned or selected to display.
            DrawStatus = 0
            RedrawBtn.Enabled = False
            CursorBtn.Enabled = False
            GridBtn.Enabled = False
            XAxis1.Visible = False
            YAxis1.Visible = False
            YAxisAe.Visible = False
            For i = 0 To 14
                ScatterGraph1.Plots(i).ClearData()
                ScatterGraph1.Plots(i).Visible = False
            Next
            MinX = 0.0
            MaxX = 0.0
            MinData = 0.0
            MaxData = 0.0
            ' Before the grids are hidden, their on/off state is kept in XGridDisp/YGridDisp, so
            ' the grid section further down turns them back on at the next frame that gets that
            ' far.
            If XAxis1.MajorDivisions.GridVisible = True Then
                XGridDisp = True
                XAxis1.MajorDivisions.GridVisible = False
            Else
                XGridDisp = False
            End If

            If YAxis1.MajorDivisions.GridVisible = True Then
                YGridDisp = True
                YAxis1.MajorDivisions.GridVisible = False
            Else
                YGridDisp = False
            End If
            drawFrameA = False
            Exit Function
        End If

        ScatterGraph1.Plots(0).XAxis.Caption = "mm"
        ScatterGraph1.Plots(0).XAxis.Visible = True
        RedrawBtn.Enabled = True
        If YDispFlag Or ZDispFlag Then
            CursorBtn.Enabled = True
        Else
            CursorBtn.Enabled = False
        End If
        GridBtn.Enabled = True
        ' Both X limits at 0 means full range: each checked file's window spans all its samples,
        ' MaxX is the largest DatMaxX and the axis autoscales, so drawX stays False.
        If X_Max_val = 0 And X_Min_val = 0 Then
            MinX = 0
            MaxX = 0
            For i = 0 To 4
                StaDp(i) = 0
                EndDp(i) = 0
                If DFileChkBox(i).Checked = True Then
                    If DatMaxX(i) > MaxX Then MaxX = DatMaxX(i)
                    EndDp(i) = NumPoints(i) - 1
                End If
            Next
            XAxis1.Mode = AxisMode.AutoScaleExact
        Else
            ' Unless MouseZoom is set, an empty X max box resets the range to run from 0 up to the
            ' largest DatMaxX among the checked files.
            If MouseZoom = False Then
                If XDspMaxTxtBox.Text.Length = 0 Then
                    X_Min_val = 0
                    X_Max_val = 0
                    For i = 0 To 4
                        If DFileChkBox(i).Checked = True Then
                            If DatMaxX(i) > X_Max_val Then X_Max_val = (DatMaxX(i))
                        End If
                    Next
                End If
            End If
            ' Reversed limits are swapped together with the text of the two boxes, so Min is below
            ' Max from here on.
            If X_Max_val < X_Min_val Then
                wTmp = X_Max_val
                X_Max_val = X_Min_val
                X_Min_val = wTmp
                wStr = XDspMaxTxtBox.Text
                XDspMaxTxtBox.Text = XDspMinTxtBox.Text
                XDspMinTxtBox.Text = wStr
            End If
            ' Set as milimeter base
            X_Min_val = (Int(X_Min_val * 1000)) / 1000
            ' Int floors the minimum to a 0.001 step above and the maximum is ceiled here, so the
            ' range never shrinks. A minimum of 1.2345 becomes 1.234; a maximum of 1.2341 gives
            ' 1234.1, which is not whole, so 1235.1, Int 1235, 1.235.
            X_Max_val = X_Max_val * 1000
            If X_Max_val <> Int(X_Max_val) Then
                X_Max_val = X_Max_val + 1
            End If
            X_Max_val = Int(X_Max_val) / 1000
            ' Limits that are equal after rounding are widened by 0.001 so the X span is never
            ' zero.
            If X_Min_val = X_Max_val Then X_Max_val = X_Max_val + 0.001
            For i = 0 To 4
                If DFileChkBox(i).Checked = True Then
                    ' Distance converts to a sample index as distance / YSpeed * rate, the rate
                    ' taken from SampSpeed by the 1-based SampleSpeed code; 1.0 with YSpeed 0.5
                    ' and rate 100 gives sample 200.
                    StaDp(i) = X_Min_val / YSpeed(i) * SampSpeed(SampleSpeed(i) - 1)
                    EndDp(i) = X_Max_val / YSpeed(i) * SampSpeed(SampleSpeed(i) - 1)
                    If StaDp(i) < 0 Then StaDp(i) = 0      ' Added in v2.5.0
                    ' A window that starts at or after the last sample, or ends before the first,
                    ' has no overlap with the file and is marked empty as 0 to 0.
                    If StaDp(i) >= NumPoints(i) Or EndDp(i) < 0 Then
                        ' new add 060607
                        StaDp(i) = 0
                        EndDp(i) = 0
                    Else
                        ' If the start sample maps to a distance beyond X_Min_val, step back one
                        ' sample so the trace reaches the left edge; sample 0 is the first.
                        wDis = StaDp(i) * YSpeed(i) / SampSpeed(SampleSpeed(i) - 1)
                        If X_Min_val < wDis And 0 < StaDp(i) Then
                            StaDp(i) = StaDp(i) - 1
                        End If
                        ' The end index is clamped to the last sample, stepped one further if it
                        ' still maps short of X_Max_val, then clamped again, so the trace reaches
                        ' the right edge without passing NumPoints - 1.
                        If EndDp(i) >= NumPoints(i) Then EndDp(i) = NumPoints(i) - 1
                        wDis = EndDp(i) * YSpeed(i) / SampSpeed(SampleSpeed(i) - 1)
                        If wDis < X_Max_val Then
                            EndDp(i) = EndDp(i) + 1
                        End If
                        If EndDp(i) >= NumPoints(i) Then EndDp(i) = NumPoints(i) - 1
                    End If
                Else
                    StaDp(i) = 0
                    EndDp(i) = 0
                End If

            Next
            MinX = X_Min_val
            MaxX = X_Max_val
            drawX = True
            XAxis1.Mode = AxisMode.Fixed
        End If

        ' Equal start and end on all five files means no file has a window to draw, a one-sample
        ' file included, so the frame ends with False and DrawStatus is not set to 1.
        If StaDp(0) = EndDp(0) And StaDp(1) = EndDp(1) And StaDp(2) = EndDp(2) _
                        And StaDp(3) = EndDp(3) And StaDp(4) = EndDp(4) Then
            drawFrameA = False
            Exit Function
        End If

        ' Equal Y limits, both 0 included, give no usable span, so the range is taken from the
        ' data instead.
        If (Y_Max_val = 0 And Y_Min_val = 0) Or (Y_Max_val = Y_Min_val) Then
            ' autoscale
            YAxis1.Mode = AxisMode.AutoScaleExact
            ' These seeds keep MinData at most 10 and MaxData at least -10 whatever the data. When
            ' no Y or Z sample is scanned, as with AE-only display, MinData stays 10 above MaxData
            ' at -10.
            MinData = 10 : MaxData = -10
            For i = 0 To 4
                ' Speed up in v1.1.0
                If Not (StaDp(i) = EndDp(i)) Then
                    If YDispFlag = True Then
                        ' No conversion on the fly
                        For j = (StaDp(i)) To EndDp(i)
                            ' Raw counts become force as count / YFullCnt * YFullScale, the same
                            ' formula drawDataB plots with; Z below uses ZFullCnt and ZFullScale.
                            wDis = (y(i)(j) / YFullCnt(i) * YFullScale(i))
                            If wDis < MinData Then MinData = wDis
                            If MaxData < wDis Then MaxData = wDis
                        Next j
                    End If
                    If ZDispFlag = True Then
                        ' No conversion on the fly
                        For j = (StaDp(i)) To EndDp(i)
                            wDis = z(i)(j) / ZFullCnt(i) * ZFullScale(i)
                            If wDis < MinData Then MinData = wDis
                            If MaxData < wDis Then MaxData = wDis
                        Next j
                    End If
                End If
            Next
        Else
            ' V-Zoom shall be performed by manual adjust
            If Y_Max_val < Y_Min_val Then
                MinData = Y_Max_val
                MaxData = Y_Min_val
            Else
                MinData = Y_Min_val
                MaxData = Y_Max_val
            End If
            YAxis1.Mode = AxisMode.Fixed
        End If

        If YDispFlag Or ZDispFlag Then
            ' Set mili gram as the unit if the highest force value is lower than 1kg
            If System.Math.Abs(MaxData) < 1 Then
                ' Z_Expand scales these limits here and every Y and Z point in drawDataB, so axis
                ' and data stay in one unit; a maximum of 0.25 becomes 250 with the gf caption.
                Z_Expand = 1000 : MaxData = MaxData * Z_Expand : MinData = MinData * Z_Expand
                ScatterGraph1.Plots(0).YAxis.Caption = "F (gf)"
            Else
                Z_Expand = 1
                ScatterGraph1.Plots(0).YAxis.Caption = "F (kgf)"
            End If
            ScatterGraph1.Plots(0).YAxis.Visible = True
        Else
            ScatterGraph1.Plots(0).YAxis.Visible = False
        End If

        ' ZoomXY on plot 0's axes takes the lower corner and then the widths MaxX - MinX and
        ' MaxData - MinData, not the maxima.
        ScatterGraph1.ZoomXY(ScatterGraph1.Plots(0), MinX, MinData, MaxX - MinX, MaxData - MinData)

        If AEDispFlag Then
            ScatterGraph1.Plots(10).YAxis.Visible = True
        Else
            ScatterGraph1.Plots(10).YAxis.Visible = False
        End If
        ' DrawStatus 1 tells drawDataA that this frame is ready to plot.
        DrawStatus = 1
        ' Redraw Grid
        If XGridDisp Then
            Application.DoEvents()
            ' The auto step rounds the span's ratio to its power of ten down to 0.2, 0.5 or 1,
            ' Truncate taking the exponent toward zero. A span of 37 gives 10^1, ratio 3.7 and
            ' step 0.5 * 10 = 5; a span of 0.37 gives 10^0, ratio 0.37 and step 0.2.
            If XAutoGrid Then
                wDiv = MaxX - MinX
                wTmp = wDiv / 10 ^ (System.Math.Truncate(System.Math.Log10(wDiv)))
                If wTmp < 2 Then
                    wTmp = 0.2
                ElseIf wTmp < 5 Then
                    wTmp = 0.5
                Else
                    wTmp = 1
                End If
                wTmp = wTmp * 10 ^ (System.Math.Truncate(System.Math.Log10(wDiv)))
                XAxis1.MajorDivisions.Interval = wTmp
            End If
            XAxis1.MajorDivisions.GridVisible = True
        Else
            XAxis1.MajorDivisions.GridVisible = False
        End If


        If YGridDisp Then
            ' A flat or empty force range has no span to pick a step from, so the step stays.
            If YAutoGrid And MinData < MaxData Then
                ' Same step rule as the X grid; a force span of 150 gives ratio 1.5 and step 0.2 *
                ' 100 = 20.
                wDiv = MaxData - MinData
                wTmp = wDiv / 10 ^ (System.Math.Truncate(System.Math.Log10(wDiv)))
                If wTmp < 2 Then
                    wTmp = 0.2
                ElseIf wTmp < 5 Then
                    wTmp = 0.5
                Else
                    wTmp = 1
                End If
                wTmp = wTmp * 10 ^ (System.Math.Truncate(System.Math.Log10(wDiv)))
                YAxis1.MajorDivisions.Interval = wTmp
            End If
            YAxis1.MajorDivisions.GridVisible = True
        Else
            YAxis1.MajorDivisions.GridVisible = False
        End If

        drawFrameA = True
    End Function

    ' Draw actual data base
    Private Sub drawDataA()
        ' Plots each checked file into the frame drawFrameA prepared, only while DrawStatus is 1.
        ' Once past the two early exits it sets DrawStatus to 0 in every case, so it plots again
        ' only after drawFrameA has set 1 anew.
        Dim i As Short

        If Not (YDispFlag Or ZDispFlag Or AEDispFlag) Then
            Exit Sub
        End If

        If Not (DFileChkBox1.Checked Or DFileChkBox2.Checked Or _
            DFileChkBox3.Checked Or DFileChkBox4.Checked Or DFileChkBox5.Checked) Then
            ' Do not draw data when no file are assigned or selected to display.
            Exit Sub
        End If
        If DrawStatus = 1 Then
            ' All fifteen plots are hidden first; drawDataB shows again only those of checked
            ' files and displayed channels.
            For i = 0 To 4
                ScatterGraph1.Plots(i).Visible = False
                ScatterGraph1.Plots(5 + i).Visible = False
                ScatterGraph1.Plots(10 + i).Visible = False
            Next

            For i = 0 To 4
                If DFileChkBox(i).Checked = True Then
                    Call drawDataB(i, y(i), z(i), ae(i))
                    ' 2.7.2
                    MaxData = ScatterGraph1.Plots(0).YAxis.Range.Maximum
                    ' MaxData and MinData are read back from plot 0's Y axis after each file, so
                    ' they hold the range the graph shows rather than the values drawFrameA
                    ' computed.
                    MinData = ScatterGraph1.Plots(0).YAxis.Range.Minimum
                Else
                    ' Added in v1.1.0
                    ScatterGraph1.Plots(i).ClearData()
                    ' Unchecked files have all three of their plots emptied, not only hidden.
                    ScatterGraph1.Plots(5 + i).ClearData()
                    ScatterGraph1.Plots(10 + i).ClearData()
                End If
            Next
        End If

        ' This reset runs even when DrawStatus was not 1 on entry.
        DrawStatus = 0
    End Sub

    ' Draw data for each active file
    Private Sub drawDataB(ByVal j As Short, ByRef y() As Short, ByRef z() As Short, ByRef ae() As Short)
        Dim i As Integer
        Dim k As Integer

        ' k is the window length EndDp - StaDp + 1. The arrays are redimensioned with upper bound
        ' k, so they hold k + 1 entries, and the loops below run from 0 to k.
        k = EndDp(j) - StaDp(j) + 1
        ReDim dx1(k), dy1(k), dz1(k), dae1(k)

        ' Conversion processing
        For i = 0 To k
            ' DoEvents in each iteration lets the form process pending messages while long windows
            ' are converted.
            My.Application.DoEvents()
            ' X is distance in mm, sample index / rate * YSpeed, the reverse of drawFrameA's
            ' conversion; with StaDp 200, rate 100 and YSpeed 0.5, dx1(0) is 1.0.
            dx1(i) = (i + StaDp(j)) / SampSpeed(SampleSpeed(j) - 1) * YSpeed(j)
        Next

        If AEDispFlag Then
            For i = 0 To k
                My.Application.DoEvents()
                ' AE samples are plotted as raw values, without full-scale conversion or Z_Expand.
                dae1(i) = ae(i + StaDp(j))
            Next
            ScatterGraph1.Plots(10 + j).Visible = True
            ' PlotXY gets the shared X array dx1 with start 0 and length k.
            ScatterGraph1.Plots(10 + j).PlotXY(dx1, dae1, 0, k)
        Else
            ScatterGraph1.Plots(10 + j).Visible = False
            ScatterGraph1.Plots(10 + j).ClearData()
        End If

        ' Before the Y and Z loops, k is cut so that the window start plus k does not exceed
        ' NumPoints.
        If NumPoints(j) < k + StaDp(j) Then k = NumPoints(j) - StaDp(j)   ' added 060531
        ' Y Plots
        If YDispFlag Then
            For i = 0 To k
                My.Application.DoEvents()
                ' Same conversion as drawFrameA's range scan, multiplied by Z_Expand so points
                ' match the gf or kgf axis.
                dy1(i) = (y(i + StaDp(j)) / YFullCnt(j) * YFullScale(j)) * Z_Expand
            Next
            ScatterGraph1.Plots(j).Visible = True
            ScatterGraph1.Plots(j).PlotXY(dx1, dy1, 0, k)
        Else
            ScatterGraph1.Plots(j).Visible = False
            ScatterGraph1.Plots(j).ClearData()
        End If

        'Z Plots
        If ZDispFlag Then
            For i = 0 To k
                My.Application.DoEvents()
                dz1(i) = ((z(i + StaDp(j)) / ZFullCnt(j)) * ZFullScale(j)) * Z_Expand
            Next
            ScatterGraph1.Plots(5 + j).Visible = True
            ScatterGraph1.Plots(5 + j).PlotXY(dx1, dz1, 0, k)
        Else
            ScatterGraph1.Plots(5 + j).Visible = False
            ScatterGraph1.Plots(5 + j).ClearData()
        End If
    End Sub

#End Region

    Private Sub RedrawBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedrawBtn.Click
        ' When Redraw button is pushed
        ' A box that holds no number is emptied and sets its limit to 0, as an empty box does.
        If IsNumeric(XDspMaxTxtBox.Text) Then
            ' Valid entries are rewritten with three decimals, so each box shows the value
            ' actually used.
            X_Max_val = CDbl(XDspMaxTxtBox.Text)
            XDspMaxTxtBox.Text = X_Max_val.ToString("#0.000")
        Else
            X_Max_val = 0
            XDspMaxTxtBox.Text = ""
        End If

        If IsNumeric(XDspMinTxtBox.Text) Then
            X_Min_val = CDbl(XDspMinTxtBox.Text)
            XDspMinTxtBox.Text = X_Min_val.ToString("#0.000")
        Else
            X_Min_val = 0
            XDspMinTxtBox.Text = ""
        End If

        If IsNumeric(YDspMaxTxtBox.Text) Then
            Y_Max_val = CDbl(YDspMaxTxtBox.Text)
            YDspMaxTxtBox.Text = Y_Max_val.ToString("#0.000")
        Else
            Y_Max_val = 0
            YDspMaxTxtBox.Text = ""
        End If

        If IsNumeric(YDspMinTxtBox.Text) Then
            Y_Min_val = CDbl(YDspMinTxtBox.Text)
            YDspMinTxtBox.Text = Y_Min_val.ToString("#0.000")
        Else
            Y_Min_val = 0
            YDspMinTxtBox.Text = ""
        End If
        ' drawDataA plots only when DrawStatus is 1. A frame that had reached 1 is set to -1
        ' before ReDrawA, while 0 is left as it is.
        If DrawStatus = 1 Then
            DrawStatus = -1
        End If
        ReDrawA()
    End Sub

    Private Sub DFileChkBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DFileChkBox1.CheckedChanged
        DFileChkChange()
    End Sub

    Private Sub DFileChkBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DFileChkBox2.CheckedChanged
        DFileChkChange()
    End Sub

    Private Sub DFileChkBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DFileChkBox3.CheckedChanged
        DFileChkChange()
    End Sub

    Private Sub DFileChkBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DFileChkBox4.CheckedChanged
        DFileChkChange()
    End Sub

    Private Sub DFileChkBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DFileChkBox5.CheckedChanged
        DFileChkChange()
    End Sub

    ''' <summary>
    ''' Shared by the five file check boxes. It enables the X limit controls when any file is
    ''' checked, and the Y limit, cursor and grid controls only if Y or Z is also displayed. With no
    ''' file checked it disables everything, clears the cursor readouts and hides the cursor, then
    ''' redraws like the other handlers.
    ''' </summary>
    Private Sub DFileChkChange()
        If DFileChkBox1.Checked Or DFileChkBox2.Checked Or _
            DFileChkBox3.Checked Or DFileChkBox4.Checked Or DFileChkBox5.Checked Then

            ' Control graph
            XMaxLbl.Enabled = True : XDspMaxTxtBox.Enabled = True
            XMaxULbl.Enabled = True
            XMinLbl.Enabled = True : XDspMinTxtBox.Enabled = True
            XMinULbl.Enabled = True

            If ZDispFlag Or YDispFlag Then
                YMaxLbl.Enabled = True : YDspMaxTxtBox.Enabled = True
                YMaxULbl.Enabled = True
                YMinLbl.Enabled = True : YDspMinTxtBox.Enabled = True
                YMinULbl.Enabled = True
                CursorBtn.Enabled = True
                GridBtn.Enabled = True
            Else
                YMaxLbl.Enabled = False : YDspMaxTxtBox.Enabled = False
                YMaxULbl.Enabled = False
                YMinLbl.Enabled = False : YDspMinTxtBox.Enabled = False
                YMinULbl.Enabled = False
                ' With neither force channel shown, an active cursor is passed to drawCursor with
                ' False at its current X position.
                If CursorEnable Then
                    drawCursor(False, ScatterGraph1.Cursors(CursorNo).XPosition)
                End If
                CursorBtn.Enabled = False
                GridBtn.Enabled = False
            End If

            RedrawBtn.Enabled = True
            ZDspBtn.Enabled = True
            YDspBtn.Enabled = True
            AEDspBtn.Enabled = True

            ' A visible cursor gets its readouts and move controls back, with the first move
            ' option selected.
            If ScatterGraph1.Cursors(CursorNo).Visible = True Then
                XValLbl.Enabled = True : XValTxtBox.Enabled = True
                MovRdoBtn1.Enabled = True : MovRdoBtn1.Checked = True : MovUpDn1.Enabled = True
                MovRightBtn.Enabled = True : MovLeftBtn.Enabled = True
                YValLbl.Enabled = True : ZValLbl.Enabled = True
                YValTxtBox.Enabled = True : ZValTxtBox.Enabled = True
                MovRdoBtn1.Enabled = True
            Else
                MovRightBtn.Enabled = False : MovLeftBtn.Enabled = False
            End If
        Else
            XMaxLbl.Enabled = False : XDspMaxTxtBox.Enabled = False
            XMaxULbl.Enabled = False
            XMinLbl.Enabled = False : XDspMinTxtBox.Enabled = False
            XMinULbl.Enabled = False

            YMaxLbl.Enabled = False : YDspMaxTxtBox.Enabled = False
            YMaxULbl.Enabled = False
            YMinLbl.Enabled = False : YDspMinTxtBox.Enabled = False
            YMinULbl.Enabled = False

            RedrawBtn.Enabled = False
            CursorBtn.Enabled = False
            ZDspBtn.Enabled = False
            YDspBtn.Enabled = False
            AEDspBtn.Enabled = False
            MovRightBtn.Enabled = False : MovLeftBtn.Enabled = False
            GridBtn.Enabled = False
            XValTxtBox.Text = "" : YValTxtBox.Text = "" : ZValTxtBox.Text = ""
            XValLbl.Enabled = False : YValLbl.Enabled = False : ZValLbl.Enabled = False
            XValTxtBox.Enabled = False : YValTxtBox.Enabled = False : ZValTxtBox.Enabled = False
            MovRdoBtn1.Enabled = False : MovRdoBtn2.Enabled = False : MovUpDn1.Enabled = False : MovUpDn2.Enabled = False
            ' CursorEnable is cleared along with hiding the cursor, so ZDspBtn_Click later does
            ' not restore the cursor's controls.
            If ScatterGraph1.Cursors(CursorNo).Visible = True Then
                CursorEnable = False
                ScatterGraph1.Cursors(CursorNo).Visible = False
                XValLbl.Enabled = False : XValTxtBox.Enabled = False
                MovRdoBtn1.Enabled = False : MovRdoBtn1.Checked = False : MovUpDn1.Enabled = False
                MovRightBtn.Enabled = False : MovLeftBtn.Enabled = False
                YValLbl.Enabled = False : ZValLbl.Enabled = False
                YValTxtBox.Enabled = False : ZValTxtBox.Enabled = False
                MovRdoBtn1.Enabled = False

            End If
        End If

        If DrawStatus = 1 Then
            DrawStatus = -1
        End If
        ReDrawA()
    End Sub

    Private Sub AEDspBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AEDspBtn.Click
        ' Toggles AE display, greying the button text while it is off.
        If AEDispFlag = True Then
            AEDispFlag = False
            AEDspBtn.ForeColor = SystemColors.InactiveCaption
        Else
            AEDispFlag = True
            AEDspBtn.ForeColor = SystemColors.ControlText
        End If

        If DrawStatus = 1 Then
            DrawStatus = -1
        End If
        ReDrawA()
    End Sub

    Private Sub ZDspBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZDspBtn.Click
        If ZDispFlag = True Then
            ZDispFlag = False
            ZDspBtn.ForeColor = SystemColors.InactiveCaption
            ' Turning Z off disables the cursor only when Y is off too, matching drawFrameA, which
            ' enables the cursor button only for Y or Z; the move controls are then disabled and
            ' drawCursor is called with False.
            If YDispFlag = False Then
                CursorBtn.Enabled = False
                If ScatterGraph1.Cursors(CursorNo).Visible = True Then
                    MovRightBtn.Enabled = False : MovLeftBtn.Enabled = False
                    MovRdoBtn1.Enabled = False : MovRdoBtn2.Enabled = False
                    MovUpDn1.Enabled = False : MovUpDn2.Enabled = False
                    Call drawCursor(False, ScatterGraph1.Cursors(CursorNo).XPosition)
                End If
            End If
        Else
            ZDispFlag = True
            ZDspBtn.ForeColor = SystemColors.ControlText
            ' Turning Z on re-enables the cursor button only if it had been disabled. Its move
            ' controls are restored, and drawCursor is called with True, only while CursorEnable
            ' is set.
            If CursorBtn.Enabled = False Then
                CursorBtn.Enabled = True
                If CursorEnable Then
                    MovRightBtn.Enabled = True : MovLeftBtn.Enabled = True
                    MovRdoBtn1.Enabled = True : MovRdoBtn2.Enabled = True
                    MovUpDn1.Enabled = True : MovUpDn2.Enabled = True
                    Call drawCursor(True, ScatterGraph1.Cursors(CursorNo).XPosition)
                End If
            End If
        End If
        ' MouseZoom becomes True whenever any of the four limits is nonzero; drawFrameA then keeps
        ' X_Max_val even if the X max box is empty.
        If X_Min_val = 0 And X_Max_val = 0 And Y_Min_val = 0 And Y_Max_val = 0 Then
            MouseZoom = False
        Else
            MouseZoom = True
        End If
        If DrawStatus = 1 Then
            DrawStatus = -1
        End If
        ReDrawA()
    End Sub

End Class
