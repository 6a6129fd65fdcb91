' Prints a force-versus-x graph of up to five runs and handles cursor and zoom input on
' ScatterGraph1. PrintFrame draws the labels, the frame and, through PrintGrid, the grid.
' PrintData draws each checked run through PrintDataB and then the cursor through PrintCursor, all
' scaled by the shared MinX, MaxX, MinData, MaxData and Z_Expand fields so the page matches the
' screen. Mouse handlers either move the cursor or turn a dragged box into new
' X_Min_val..Y_Max_val limits before ReDrawA, and the limit text boxes feed the same fields
' through resizeDraw. CursorPos holds the cursor's x, while CursorPoint(i) caches its sample index
' for run i, with 0 meaning it must be recomputed; several handlers reset it to 0 when CursorPos
' changes by x.
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the axis labels in a gwidth by gheight box at (xPos, yPos), then the plot frame inset
    ''' 40 left and 20 top and shrunk by 50 each way, which leaves room for value labels on the left
    ''' and below. The grid is drawn inside that same inner box. For origin 0,0 and a 600 by 450
    ''' box, the frame spans 40..590 across and 20..420 down.
    ''' </summary>
    Private Sub PrintFrame(ByVal g As Graphics, ByVal PFont As Font, _
                    ByVal xPos As Integer, ByVal yPos As Integer, _
                    ByVal gwidth As Integer, ByVal gheight As Integer)

        Dim PrintStr As String

        Dim FCdStart As New PointF

        Dim ScaleXmax() As Short = New Short(1) {}
        Dim ScaleYmax() As Short = New Short(1) {}
        Dim ScaleXmin() As Short = New Short(1) {}
        Dim ScaleYmin() As Short = New Short(1) {}

        ' Ranges below 1 kgf are printed in gf, as the screen shows them: drawFrameA has already
        ' scaled MaxData and MinData by Z_Expand, so a range up to 0.25 kgf is printed as 250.00.
        If Z_Expand = 1000.0 Then
            PrintStr = "F (gf)"
        Else
            PrintStr = "F (kgf)"
        End If

        FCdStart.X = 10 + xPos
        FCdStart.Y = yPos
        g.DrawString(PrintStr, PFont, Brushes.Black, FCdStart)

        ' The Y limits go at the bottom and top of the left margin, and the X limits along the
        ' bottom edge, each at fixed pixel offsets from the box corner.
        PrintStr = MinData.ToString("###0.00")
        FCdStart.X = xPos
        FCdStart.Y = gheight - 35 + yPos
        g.DrawString(PrintStr, PFont, Brushes.Black, FCdStart)

        PrintStr = MaxData.ToString("###0.00")
        FCdStart.X = xPos
        FCdStart.Y = 15 + yPos
        g.DrawString(PrintStr, PFont, Brushes.Black, FCdStart)

        PrintStr = MinX.ToString("#0.000")
        FCdStart.X = 35 + xPos
        FCdStart.Y = gheight - 20 + yPos
        g.DrawString(PrintStr, PFont, Brushes.Black, FCdStart)

        PrintStr = MaxX.ToString("#0.000")
        FCdStart.X = gwidth - 30 + xPos
        ' MaxX keeps the Y set for MinX, so both X limits share one baseline.
        g.DrawString(PrintStr, PFont, Brushes.Black, FCdStart)

        PrintStr = "x (mm)"
        ' The title's left edge is placed at the midpoint, so the text starts there rather than
        ' being centred on it.
        FCdStart.X = gwidth / 2 + xPos
        FCdStart.Y = gheight + yPos
        g.DrawString(PrintStr, PFont, Brushes.Black, FCdStart)

        ' Only the local copies shrink; the caller's sizes are passed by value.
        gwidth -= 50
        gheight -= 50

        g.DrawRectangle(BlackPen, 40 + xPos, 20 + yPos, gwidth, gheight)

        PrintGrid(g, PFont, 40 + xPos, 20 + yPos, gwidth, gheight)

    End Sub


    ''' <summary>
    ''' Plots each checked run of the five, then the cursor, so the cursor line lands on top of the
    ''' traces. Like PrintFrame it takes 50 off width and height, but it keeps xPos and yPos as
    ''' given, so the traces' box starts at the passed origin.
    ''' </summary>
    Private Sub PrintData(ByVal g As Graphics, _
                        ByVal xPos As Integer, ByVal yPos As Integer, _
                        ByVal gwidth As Integer, ByVal gheight As Integer)

        Dim i As Short

        gwidth -= 50
        gheight -= 50

        For i = 0 To 4
            If DFileChkBox(i).Checked Then
                ' Each run brings its own y, z and ae sample arrays; PrintDataB draws only those
                ' whose display flag is set.
                PrintDataB(g, i, gwidth, gheight, xPos, yPos, _
                            y(i), z(i), ae(i))
            End If
        Next i

        If CursorEnable Then
            PrintCursor(g, gwidth, gheight, xPos, yPos)
        End If

    End Sub

    ''' <summary>
    ''' For each sample from StaDp(index) to EndDp(index), converts the sample number to an x pixel
    ''' and draws segments for up to three traces, each with the pen set for that run. Only samples
    ''' in that range are read, so each array must hold at least EndDp(index) + 1 entries.
    ''' </summary>
    Private Sub PrintDataB(ByVal g As Graphics, ByVal index As Integer, _
                    ByVal gwidth As Integer, ByVal gheight As Integer, _
                    ByVal xPos As Integer, ByVal yPos As Integer, _
                    ByVal y() As Short, ByVal z() As Short, ByVal ae() As Short)

        Dim xn, yn, zn As Integer
        Dim YD, ZD, AeD As Double
        Dim StarP1, StarP2, StarP3 As Point
        Dim EndP1, EndP2, EndP3 As Point
        Dim StartPt, EndPt As Integer


        ' The Ae trace uses the on-screen second Y axis range, kept in the shared AeMax and AeMin,
        ' so the printout scales it the same way the screen does.
        AeMax = ScatterGraph1.YAxes(1).Range.Maximum
        AeMin = ScatterGraph1.YAxes(1).Range.Minimum

        StartPt = StaDp(index)
        EndPt = EndDp(index)

        For xn = StartPt To EndPt
            ' Sample number to x: with a SampSpeed entry of 100 and YSpeed 0.5, sample 500 gives
            ' 500 / 100 * 0.5 = 2.5. The lookup uses SampleSpeed(index) - 1, so that setting
            ' counts from 1.
            AeD = xn / SampSpeed(SampleSpeed(index) - 1) * YSpeed(index)
            ' x to pixel: for MinX 0, MaxX 10, gwidth 500 and xPos 0, an x of 2.5 maps to 125. No
            ' horizontal clamp is applied.
            yn = CType(xPos + gwidth / (MaxX - MinX) * (AeD - MinX), Integer)

            ' ************  plot displacement for Ae  *************
            If AEDispFlag Then
                ' Values map bottom-up and are clamped to the box, so out-of-range points stick to
                ' its top or bottom edge instead of leaving it.
                zn = CInt(gheight + yPos - (ae(xn) - AeMin) / (AeMax - AeMin) * gheight)
                If zn > gheight + yPos Then
                    zn = gheight + yPos
                End If
                If zn < yPos Then
                    zn = yPos
                End If
                ' Even samples fill the start point and odd samples the end point, so each new
                ' point pairs with the one before it and every step draws the segment between two
                ' neighbouring samples. The first sample has no partner yet, so no line is drawn
                ' for it.
                If xn Mod 2 Then
                    EndP3.X = yn
                    EndP3.Y = zn
                Else
                    StarP3.X = yn
                    StarP3.Y = zn
                End If
                If xn <> StaDp(index) Then
                    g.DrawLine(GreenPen(index), StarP3, EndP3)
                End If
            End If

            ' ************  plot displacement for y  *************
            If YDispFlag Then
                ' Raw counts scale to full scale, so y 16384 with YFullCnt 32768 and YFullScale 2
                ' gives 1.0, and Z_Expand then puts it in the units of MinData and MaxData. For
                ' MinData 0, MaxData 100, gheight 400 and yPos 0, a value of 25 lands at pixel
                ' 300.
                YD = y(xn) / YFullCnt(index) * YFullScale(index) * Z_Expand
                zn = CInt(gheight + yPos - (YD - MinData) / (MaxData - MinData) * gheight)
                If zn > gheight + yPos Then
                    zn = gheight + yPos
                End If
                If zn < yPos Then
                    zn = yPos
                End If
                If xn Mod 2 Then
                    EndP1.X = yn
                    EndP1.Y = zn
                Else
                    StarP1.X = yn
                    StarP1.Y = zn
                End If
                If xn <> StaDp(index) Then
                    g.DrawLine(RedPen(index), StarP1, EndP1)
                End If
            End If

            ' ************  plot displacement for z  *************
            If ZDispFlag Then
                ' Same scaling as the y trace, using the z full-scale settings.
                ZD = z(xn) / ZFullCnt(index) * ZFullScale(index) * Z_Expand
                zn = CInt(gheight + yPos - (ZD - MinData) / (MaxData - MinData) * gheight)
                If zn > gheight + yPos Then
                    zn = gheight + yPos
                End If
                If zn < yPos Then
                    zn = yPos
                End If
                If xn Mod 2 Then
                    EndP2.X = yn
                    EndP2.Y = zn
                Else
                    StarP2.X = yn
                    StarP2.Y = zn
                End If
                If xn <> StaDp(index) Then
                    g.DrawLine(BluePen(index), StarP2, EndP2)
                End If
            End If

        Next xn

    End Sub

    ''' <summary>
    ''' Draws the cursor as a vertical line over the full box height at CursorPos, mapped with the
    ''' same x formula as PrintDataB. The clamp writes back to the shared CursorPos, so after
    ''' printing the cursor value stays within MinX..MaxX.
    ''' </summary>
    Private Sub PrintCursor(ByVal g As Graphics, _
                    ByVal gwidth As Integer, ByVal gheight As Integer, _
                    ByVal xPos As Integer, ByVal yPos As Integer)

        ' Static points keep their storage between calls, but all four coordinates are set again
        ' each time, so no earlier value reaches a drawing.
        Static CursorBottom As New Point
        Static CursorTop As Point

        If CursorPos < MinX Then
            CursorPos = MinX
        ElseIf MaxX < CursorPos Then
            CursorPos = MaxX
        End If

        CursorBottom.X = CType(xPos + gwidth / (MaxX - MinX) * (CursorPos - MinX), Integer)
        CursorTop.X = CursorBottom.X
        CursorBottom.Y = gheight + yPos
        CursorTop.Y = yPos

        g.DrawLine(BlackPen, CursorBottom, CursorTop)

    End Sub


    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click

        ' Mono's preview installs its own print controller only where none is set, and leaves it
        ' on the document; the printer's controller is put back afterwards.
        Dim controller As System.Drawing.Printing.PrintController = PrintDocument.PrintController
        PrintDocument.PrintController = Nothing
        PrintPreviewDialog.ShowDialog()
        PrintDocument.PrintController = controller

    End Sub


    Private Sub GridBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridBtn.Click

        If GridSetting.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ReDrawA()
        End If

    End Sub


    ''' <summary>
    ''' Draws gray lines at each whole multiple of the axis major interval within the limits, each
    ''' labelled with its value, and only when that axis's grid is set visible.
    ''' </summary>
    Private Sub PrintGrid(ByVal g As Graphics, ByVal PFont As Font, _
                    ByVal x As Integer, ByVal y As Integer, _
                    ByVal w As Integer, ByVal h As Integer)

        Dim StarPos As New Point
        Dim EndPos As New Point
        Dim TextPos As New Point
        Dim Hstep, HStep2 As Double
        Dim SH, SV As Integer
        Dim i As Integer

        Hstep = XAxis1.MajorDivisions.Interval

        If XAxis1.MajorDivisions.GridVisible Then
            StarPos.Y = y
            EndPos.Y = y + h
            ' SH is the first multiple at or above MinX. Int floors, so for Hstep 0.1, MinX 0.25
            ' gives 2 and then 3 after the check (0.3), and MinX -0.25 gives -3 and then -2
            ' (-0.2). SV is the last multiple at or below MaxX.
            SH = Int(MinX / Hstep)
            If SH * Hstep < MinX Then
                SH += 1
            End If
            SV = Int(MaxX / Hstep)
            For i = SH To SV
                StarPos.X = CInt(x + w / (MaxX - MinX) * (Hstep * i - MinX))
                ' A line exactly on the left or right frame edge is left out along with its label,
                ' since PrintFrame already prints the X limits there.
                If (StarPos.X <> x) And _
                   (StarPos.X <> x + w) Then
                    EndPos.X = StarPos.X
                    g.DrawLine(Pens.Gray, StarPos, EndPos)
                    HStep2 = Hstep * i
                    TextPos.X = EndPos.X - 5
                    TextPos.Y = EndPos.Y + 10
                    ' Labels sit 10 pixels below the bottom of the frame, shifted 5 left of their
                    ' line.
                    g.DrawString(HStep2.ToString("#0.000"), PFont, Brushes.Black, _
                                CType(TextPos, PointF))
                End If
            Next i
        End If

        Hstep = YAxis1.MajorDivisions.Interval

        If YAxis1.MajorDivisions.GridVisible Then
            StarPos.X = x
            EndPos.X = x + w
            ' Same search for the Y axis, in the displayed units of MinData and MaxData; positions
            ' count up from the bottom edge y + h.
            SH = Int(MinData / Hstep)
            If SH * Hstep < MinData Then   ' <- fixed in Ver.1.0.3
                SH += 1
            End If
            SV = Int(MaxData / Hstep)
            For i = SH To SV
                StarPos.Y = CInt(y + h - h / (MaxData - MinData) * (Hstep * i - MinData))
                If (StarPos.Y <> y) And _
                   (StarPos.Y <> y + h) Then
                    EndPos.Y = StarPos.Y
                    g.DrawLine(Pens.Gray, StarPos, EndPos)
                    HStep2 = Hstep * i
                    ' Y labels go 40 pixels left of the frame, into the margin PrintFrame
                    ' reserves.
                    TextPos.X = StarPos.X - 40
                    TextPos.Y = StarPos.Y - 5
                    g.DrawString(HStep2.ToString("###0.00"), PFont, Brushes.Black, _
                                CType(TextPos, PointF))
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Overwrites the bytes at offset 188 of the run's file with CursorPosX(index), in place,
    ''' leaving the rest of the file as it was. FileMode.Open throws when the file is missing, and
    ''' FileShare.None makes the open fail while another handle has the file open.
    ''' </summary>
    Private Sub SaveCstPos(ByVal index As Integer)

        Dim CursorFile As New IO.FileStream(FileName(index), _
                        IO.FileMode.Open, _
                        IO.FileAccess.ReadWrite, _
                        IO.FileShare.None)

        Dim BinWr As New IO.BinaryWriter(CursorFile)

        CursorFile.Seek(188, IO.SeekOrigin.Begin)
        BinWr.Write(CursorPosX(index))

        ' Closing the BinaryWriter also closes the stream it wraps.
        BinWr.Close()
        CursorFile.Close()

    End Sub

    ''' <summary>
    ''' End stops the whole application at once, so nothing runs after this handler. With the cursor
    ''' off, the program ends without offering to save.
    ''' </summary>
    Private Sub MainForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim i As Short

        If Not CursorEnable Then
            End
        End If

        If SaveCursorPosDlg.ShowDialog() = DialogResult.OK Then
            ' And does not short-circuit, so IsVALRINIX(i) is called for every run, checked or
            ' not.
            For i = 0 To 4
                ' Only checked runs that pass IsVALRINIX are saved, and a position of exactly 0 is
                ' treated as unset.
                If DFileChkBox(i).Checked And _
                   IsVALRINIX(i) And _
                   (CursorPosX(i) <> 0) Then
                    SaveCstPos(i)
                End If
            Next i
        End If

        End

    End Sub

    Private Sub HRCorrValInputToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HRCorrValInputToolStripMenuItem.Click

        HrCorrVal.ShowDialog()

    End Sub

    Private Sub SerialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialToolStripMenuItem.Click

        SerialDlg.ShowDialog()

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        AboutBox1.ShowDialog()

    End Sub

    ''' <summary>
    ''' With the cursor shown, a press moves the cursor; otherwise a press inside the plot area
    ''' starts a zoom drag that MouseMove and MouseUp carry on.
    ''' </summary>
    Private Sub ScatterGraph1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ScatterGraph1.MouseDown

        Dim PlotArea1 As Rectangle

        PlotArea1 = ScatterGraph1.PlotAreaBounds
        mousePoint1 = e.Location

        If ScatterGraph1.Cursors(CursorNo).Visible Then

            drawCursor(False, CursorPos)
            ' PointToVirtual's X is used as a fraction of the X span, so 0.4 with MinX 0 and MaxX
            ' 10 gives 4. drawCursor is called with False at the old position before the change
            ' and with True at the new one.
            CursorPos = ScatterGraph1.PointToVirtual(mousePoint1).X * _
                            (MaxX - MinX) + MinX
            ' The clicked point's sample index is derived from CursorPos by a move by points.
            CursorPoint(CursorNo) = 0
            drawCursor(True, CursorPos)

            dispCursorValue()

        Else

            If (mousePoint1.X < PlotArea1.X) Or _
                       (PlotArea1.X + PlotArea1.Width < mousePoint1.X) Or _
                        (mousePoint1.Y < PlotArea1.Y) Or _
                        (PlotArea1.Y + PlotArea1.Height < mousePoint1.Y) Then
                Exit Sub
            End If

            ' mouse_flag marks a drag in progress; mouse_drawed stays False until a first frame is
            ' on screen, so MouseMove does not try to remove a frame that was never drawn.
            mouse_flag = True
            mouse_drawed = False

        End If

    End Sub

    ''' <summary>
    ''' DrawReversibleFrame inverts screen pixels, so drawing the same rectangle twice removes it;
    ''' the previous frame is drawn again to remove it before the new one goes on.
    ''' </summary>
    Private Sub ScatterGraph1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ScatterGraph1.MouseMove

        Dim PlotArea1 As Rectangle

        If mouse_flag Then
            PlotArea1 = ScatterGraph1.PlotAreaBounds

            If mouse_drawed Then
                ControlPaint.DrawReversibleFrame(mouseRectangle, Color.Black, FrameStyle.Dashed)
            End If
            mousePoint2 = e.Location

            If mousePoint2.X < PlotArea1.X Then
                mousePoint2.X = PlotArea1.X
            End If
            If PlotArea1.X + PlotArea1.Width < mousePoint2.X Then
                mousePoint2.X = PlotArea1.X + PlotArea1.Width
            End If
            If mousePoint2.Y < PlotArea1.Y Then
                mousePoint2.Y = PlotArea1.Y
            End If
            If PlotArea1.Y + PlotArea1.Height < mousePoint2.Y Then
                mousePoint2.Y = PlotArea1.Y + PlotArea1.Height
            End If

            ' Moves the real mouse pointer back inside the plot area when it left it, which keeps
            ' the drag confined to the plot.
            If mousePoint2 <> e.Location Then Cursor.Position = ScatterGraph1.PointToScreen(mousePoint2)

            ' The frame is in screen coordinates from the press point, and its width and height go
            ' negative when the drag goes left or up.
            mouseRectangle.Location = ScatterGraph1.PointToScreen(mousePoint1)
            mouseRectangle.Width = mousePoint2.X - mousePoint1.X
            mouseRectangle.Height = mousePoint2.Y - mousePoint1.Y

            ControlPaint.DrawReversibleFrame(mouseRectangle, Color.Black, FrameStyle.Dashed)

            mouse_drawed = True

        End If

    End Sub

    ''' <summary>
    ''' With the cursor shown, the release point sets the cursor again, so a drag moves it to where
    ''' the button comes up.
    ''' </summary>
    Private Sub ScatterGraph1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ScatterGraph1.MouseUp

        Dim RatioP1, RatioP2 As PointF
        Dim PlotArea1 As Rectangle
        Dim StarP3, EndP4 As Point

        If ScatterGraph1.Cursors(CursorNo).Visible Then
            mousePoint1 = e.Location
            drawCursor(False, CursorPos)
            RatioP1 = ScatterGraph1.PointToVirtual(mousePoint1)
            CursorPos = RatioP1.X * _
                        (MaxX - MinX) + MinX
            ' The clicked point's sample index is derived from CursorPos by a move by points.
            CursorPoint(CursorNo) = 0
            drawCursor(True, CursorPos)
            dispCursorValue()
        Else
            If Not mouse_flag Then
                Exit Sub
            End If

            mouse_flag = False
            If mouse_drawed Then
                ' Removes the last dashed frame from the screen before the zoom is applied.
                ControlPaint.DrawReversibleFrame(mouseRectangle, Color.Black, FrameStyle.Dashed)
            End If
            mouse_drawed = False

            PlotArea1 = ScatterGraph1.PlotAreaBounds
            mousePoint2 = e.Location

            If mousePoint2.X < PlotArea1.X Then
                mousePoint2.X = PlotArea1.X
            End If
            If PlotArea1.X + PlotArea1.Width < mousePoint2.X Then
                mousePoint2.X = PlotArea1.X + PlotArea1.Width
            End If
            If mousePoint2.Y < PlotArea1.Y Then
                mousePoint2.Y = PlotArea1.Y
            End If
            If PlotArea1.Y + PlotArea1.Height < mousePoint2.Y Then
                mousePoint2.Y = PlotArea1.Y + PlotArea1.Height
            End If

            ' A release on the same row or column as the press gives a zero-size box and leaves
            ' the limits unchanged.
            If (mousePoint1.X = mousePoint2.X) Or (mousePoint1.Y = mousePoint2.Y) Then
                Exit Sub
            End If

            ' Corners are sorted so StarP3 is top-left and EndP4 bottom-right in pixels, whichever
            ' way the drag went.
            If mousePoint1.X < mousePoint2.X Then
                StarP3.X = mousePoint1.X
                EndP4.X = mousePoint2.X
            Else
                StarP3.X = mousePoint2.X
                EndP4.X = mousePoint1.X
            End If
            If mousePoint1.Y < mousePoint2.Y Then
                StarP3.Y = mousePoint1.Y
                EndP4.Y = mousePoint2.Y
            Else
                StarP3.Y = mousePoint2.Y
                EndP4.Y = mousePoint1.Y
            End If

            RatioP1 = ScatterGraph1.PointToVirtual(StarP3)
            RatioP2 = ScatterGraph1.PointToVirtual(EndP4)

            ' Virtual ratios are clamped to 0..1, so the new limits stay within the current ones.
            If RatioP1.X < 0 Then
                RatioP1.X = 0
            End If
            If RatioP1.Y < 0 Then
                RatioP1.Y = 0
            End If
            If RatioP2.X < 0 Then
                RatioP2.X = 0
            End If
            If RatioP2.Y < 0 Then
                RatioP2.Y = 0
            End If

            If 1 < RatioP1.X Then
                RatioP1.X = 1
            End If
            If 1 < RatioP1.Y Then
                RatioP1.Y = 1
            End If
            If 1 < RatioP2.X Then
                RatioP2.X = 1
            End If
            If 1 < RatioP2.Y Then
                RatioP2.Y = 1
            End If

            ' For MinX 0, MaxX 10 and ratios 0.2 and 0.6, X_Min_val is 2 and X_Max_val is 6.
            X_Max_val = RatioP2.X * (MaxX - MinX) + MinX
            X_Min_val = RatioP1.X * (MaxX - MinX) + MinX

            ' The top pixel corner gives Y_Max_val, so the code relies on the virtual Y growing
            ' upward. Dividing by Z_Expand undoes the display scaling: with MinData 0, MaxData
            ' 250, Z_Expand 1000 and a ratio of 0.8, Y_Max_val is 0.2.
            Y_Max_val = (RatioP1.Y * (MaxData - MinData) + _
                          MinData) / Z_Expand  ' temporary fixed Mini load    1/11/1999
            Y_Min_val = (RatioP2.Y * (MaxData - MinData) + _
                          MinData) / Z_Expand

            MouseZoom = True
            If DrawStatus = 1 Then
                DrawStatus = -1
            End If

            ReDrawA()

        End If

    End Sub

    ''' <summary>
    ''' Steps the cursor left about five times a second for as long as the button stays pressed.
    ''' Application.DoEvents lets MouseUp and MouseLeave run inside the loop and clear
    ''' MovLeftBtnFlag, which ends it.
    ''' </summary>
    Private Sub MovLeftBtn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MovLeftBtn.MouseDown

        Dim PointCnt As Double
        Dim i As Short
        Dim PointCount As UInteger

        If ScatterGraph1.Cursors(CursorNo).Visible Then
            MovLeftBtnFlag = True
            Do While MovLeftBtnFlag
                drawCursor(False, CursorPos)

                ' MovUpDn1 steps in x units, and every cached sample index is cleared because none
                ' still matches CursorPos.
                If MovUpDn1.Enabled Then
                    PointCnt = Convert.ToDouble(MovUpDn1.Value)
                    CursorPos -= PointCnt
                    For i = 0 To 4
                        CursorPoint(i) = 0
                    Next i
                    If CursorPos < MinX Then
                        CursorPos = MinX
                    End If
                Else
                    ' MovUpDn2 steps in samples of the current run. A cached index of 0 means
                    ' unset and is derived from CursorPos with the inverse of PrintDataB's x
                    ' formula: CursorPos 2.5, YSpeed 0.5 and a SampSpeed entry of 100 give 500. A
                    ' real index of 0 is simply recomputed as 0.
                    If MovUpDn2.Enabled Then
                        If CursorPoint(CursorNo) = 0 Then
                            CursorPoint(CursorNo) = CInt((CursorPos / _
                                                            YSpeed(CursorNo) * _
                                                            SampSpeed(SampleSpeed(CursorNo) - 1)))
                        End If
                        PointCount = Convert.ToInt32(MovUpDn2.Value)
                        CursorPoint(CursorNo) -= PointCount
                        ' The index is held to the run's StaDp..EndDp range and turned back into
                        ' CursorPos, so the cursor lands exactly on a sample; the other runs'
                        ' indexes are then cleared.
                        If CursorPoint(CursorNo) < StaDp(CursorNo) Then
                            CursorPoint(CursorNo) = StaDp(CursorNo)
                        End If
                        If EndDp(CursorNo) < CursorPoint(CursorNo) Then
                            CursorPoint(CursorNo) = EndDp(CursorNo)
                        End If
                        CursorPos = (CursorPoint(CursorNo) * _
                                YSpeed(CursorNo)) / _
                                SampSpeed(SampleSpeed(CursorNo) - 1)
                        For i = 0 To 4
                            If i <> CursorNo Then
                                CursorPoint(i) = 0
                            End If
                        Next i
                    End If
                End If

                drawCursor(True, CursorPos)

                ' With neither step control enabled, the loop only redraws the cursor in place.
                Application.DoEvents()
                Thread.Sleep(200)

            Loop

        End If

    End Sub

    ''' <summary>
    ''' Leaving the button counts as a release, so the repeat loop stops once the pointer moves
    ''' away.
    ''' </summary>
    Private Sub MovLeftBtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MovLeftBtn.MouseLeave

        MovLeftBtnFlag = False

    End Sub

    Private Sub MovLeftBtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MovLeftBtn.MouseUp

        MovLeftBtnFlag = False

    End Sub

    ''' <summary>
    ''' Mirrors MovLeftBtn_MouseDown but steps right, clamping to MaxX in x mode and to StaDp..EndDp
    ''' in sample mode.
    ''' </summary>
    Private Sub MovRightBtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MovRightBtn.MouseDown

        Dim PointCnt As Double
        Dim i As Short
        Dim PointCount As UInteger

        If ScatterGraph1.Cursors(CursorNo).Visible Then
            MovRightBtnFlag = True
            Do While MovRightBtnFlag
                drawCursor(False, CursorPos)

                If MovUpDn1.Enabled Then
                    PointCnt = Convert.ToDouble(MovUpDn1.Value)
                    CursorPos += PointCnt
                    For i = 0 To 4
                        CursorPoint(i) = 0
                    Next i
                    If MaxX < CursorPos Then
                        CursorPos = MaxX
                    End If
                Else
                    If MovUpDn2.Enabled Then
                        If CursorPoint(CursorNo) = 0 Then
                            CursorPoint(CursorNo) = CInt((CursorPos / _
                                                            YSpeed(CursorNo) * _
                                                            SampSpeed(SampleSpeed(CursorNo) - 1)))
                        End If
                        PointCount = Convert.ToInt32(MovUpDn2.Value)
                        CursorPoint(CursorNo) += PointCount
                        If CursorPoint(CursorNo) < StaDp(CursorNo) Then
                            CursorPoint(CursorNo) = StaDp(CursorNo)
                        End If
                        If EndDp(CursorNo) < CursorPoint(CursorNo) Then
                            CursorPoint(CursorNo) = EndDp(CursorNo)
                        End If
                        CursorPos = (CursorPoint(CursorNo) * _
                                YSpeed(CursorNo)) / _
                                SampSpeed(SampleSpeed(CursorNo) - 1)
                        For i = 0 To 4
                            If i <> CursorNo Then
                                CursorPoint(i) = 0
                            End If
                        Next i
                    End If
                End If

                drawCursor(True, CursorPos)

                Application.DoEvents()
                Thread.Sleep(200)

            Loop

        End If

    End Sub

    Private Sub MovRightBtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MovRightBtn.MouseLeave

        MovRightBtnFlag = False

    End Sub

    Private Sub MovRightBtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MovRightBtn.MouseUp

        MovRightBtnFlag = False

    End Sub

    ''' <summary>
    ''' Leaving any limit box rereads all four boxes and redraws.
    ''' </summary>
    Private Sub XDspMaxTxtBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles XDspMaxTxtBox.Leave

        resizeDraw()

    End Sub

    Private Sub XDspMinTxtBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles XDspMinTxtBox.Leave

        resizeDraw()

    End Sub

    Private Sub YDspMaxTxtBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles YDspMaxTxtBox.Leave

        resizeDraw()

    End Sub

    Private Sub YDspMinTxtBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles YDspMinTxtBox.Leave

        resizeDraw()

    End Sub

    ''' <summary>
    ''' Reads all four limit boxes into X_Max_val, X_Min_val, Y_Max_val and Y_Min_val, and rewrites
    ''' each box with three decimals so it shows the value taken. It then clears every cached sample
    ''' index so the next move by points starts again from CursorPos, and redraws.
    ''' </summary>
    Private Sub resizeDraw()

        Dim i As Short

        ' An empty box sets its limit to 0, and so does a box that holds no number, which is
        ' emptied. The current culture decides the decimal separator.
        If IsNumeric(XDspMaxTxtBox.Text) Then
            X_Max_val = CType(XDspMaxTxtBox.Text, Double)
            XDspMaxTxtBox.Text = X_Max_val.ToString("#0.000")
        Else
            X_Max_val = 0
            XDspMaxTxtBox.Text = ""
        End If

        If IsNumeric(XDspMinTxtBox.Text) Then
            X_Min_val = CType(XDspMinTxtBox.Text, Double)
            XDspMinTxtBox.Text = X_Min_val.ToString("#0.000")
        Else
            X_Min_val = 0
            XDspMinTxtBox.Text = ""
        End If

        If IsNumeric(YDspMaxTxtBox.Text) Then
            Y_Max_val = CType(YDspMaxTxtBox.Text, Double)
            YDspMaxTxtBox.Text = Y_Max_val.ToString("#0.000")
        Else
            Y_Max_val = 0
            YDspMaxTxtBox.Text = ""
        End If

        If IsNumeric(YDspMinTxtBox.Text) Then
            Y_Min_val = CType(YDspMinTxtBox.Text, Double)
            YDspMinTxtBox.Text = Y_Min_val.ToString("#0.000")
        Else
            Y_Min_val = 0
            YDspMinTxtBox.Text = ""
        End If

        For i = 0 To 4
            CursorPoint(i) = 0
        Next i

        ReDrawA()

    End Sub

    ''' <summary>
    ''' The selected tab index is used directly as the run index, so tab i stands for run i. When
    ''' that run is checked it takes the cursor, CursorPos is pulled back to its Distance when
    ''' beyond it, and its graph cursor is set to CursorPos.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        Dim i As Short

        i = CType(TabControl1.SelectedIndex, Short)

        If DFileChkBox(i).Checked Then
            If ScatterGraph1.Cursors(CursorNo).Visible Then
                ScatterGraph1.Cursors(CursorNo).Visible = False
                ScatterGraph1.Cursors(i).Visible = True
            End If
            CursorNo = i

            If Distance(CursorNo) < CursorPos Then
                CursorPos = Distance(CursorNo)	' 4/5/1999
            End If
            ScatterGraph1.Cursors(CursorNo).XPosition = CursorPos
        Else
            ' Otherwise the loop counts down, so the lowest checked run wins, and a visible cursor
            ' moves with it. When none is checked, CursorNo stays as it was.
            For i = 4 To 0 Step -1
                If DFileChkBox(i).Checked Then
                    If ScatterGraph1.Cursors(CursorNo).Visible Then
                        ScatterGraph1.Cursors(CursorNo).Visible = False
                        ScatterGraph1.Cursors(i).Visible = True
                    End If
                    CursorNo = i
                End If
            Next i

            If Distance(CursorNo) < CursorPos Then
                CursorPos = Distance(CursorNo)
            End If
            ScatterGraph1.Cursors(CursorNo).XPosition = CursorPos
        End If

        ' The value display is refreshed only while the cursor is enabled.
        If CursorEnable Then
            dispCursorValue()
        End If

    End Sub

End Class
