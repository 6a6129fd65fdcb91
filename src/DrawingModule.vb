''' <summary>
''' Plots acquired data on the main form's scatter graph. drawFrame sets the axis window and shows
''' plots 0 and 5. drawData converts raw readings to scaled values and plots them. reDraw runs both
''' from the first sample. drawData fills arrays only from dnOld upward, then advances dnOld, so
''' repeated calls add new samples incrementally.
''' </summary>
Module DrawingModule

    Public Sub drawFrame()
        Dim nx1, nx2 As Double
        If MeasMode = CONST_MODE Then
            ' In CONST_MODE the X window is StaLod ±5%, divided by 100; StaLod 200 gives 1.9 to
            ' 2.1.
            nx1 = (StaLod * 0.95 / 100)
            nx2 = (StaLod * 1.05 / 100)
        Else
            ' Otherwise the StaLod–EndLod range is padded by a twentieth of its width on each
            ' side; 100 to 300 gives 0.9 to 3.1.
            nx1 = (StaLod - (EndLod - StaLod) / 20) / 100
            nx2 = (EndLod + (EndLod - StaLod) / 20) / 100
        End If
        'スケール設定
        MainForm.ScatterGraph1.ZoomXY(MainForm.ScatterGraph1.Plots(0), 0, nx1, YDist, nx2 - nx1)

        'スケールの変更は、AxisMode.Fixedに変更しないと無効
        MainForm.XAxis1.Mode = NationalInstruments.UI.AxisMode.Fixed
        MainForm.YAxis1.Mode = NationalInstruments.UI.AxisMode.Fixed
        'フレーム表示
        MainForm.XAxis1.Visible = True
        MainForm.YAxis1.Visible = True
        'Plotを表示
        MainForm.ScatterGraph1.Plots(0).Visible = True
        MainForm.ScatterGraph1.Plots(5).Visible = True
    End Sub
    Public Sub drawData()
        Dim mi As Integer
        For mi = dnOld To DataPoint - 1
            dx1(mi) = YDist * mi / dnum
            ' Scales y(0) by the stress full scale YFullSc over the zero-to-full span; 500 with span
            ' 1000 and YFullSc 200 gives 100.
            dy1(mi) = y(0)(mi) * YFullSc / (Y_AdFull - Y_AdZero)
        Next
        MainForm.ScatterGraph1.Plots(0).PlotXY(dx1, dy1, 0, DataPoint - 1)

        For mi = dnOld To DataPoint - 1
            ' Scales each z reading by MaxLod over the z zero-to-full span, the same way the y
            ' readings are scaled.
            dz1(mi) = z(0)(mi) * MaxLod / (Z_AdFull - Z_AdZero)
        Next
        MainForm.ScatterGraph1.Plots(5).PlotXY(dx1, dz1, 0, DataPoint - 1)

        dnOld = DataPoint
    End Sub
    Public BlackPen As New Drawing.Pen(Drawing.Brushes.Black)
    Public BluePen() As Drawing.Pen = {Drawing.Pens.Blue, Drawing.Pens.RoyalBlue, Drawing.Pens.DodgerBlue, _
                                       Drawing.Pens.CornflowerBlue, Drawing.Pens.DeepSkyBlue}
    Public RedPen() As Drawing.Pen = {Drawing.Pens.Red, Drawing.Pens.IndianRed, Drawing.Pens.Firebrick, _
                                      Drawing.Pens.Crimson, Drawing.Pens.DeepPink}
    Public GreenPen() As Drawing.Pen = {Drawing.Pens.Green, Drawing.Pens.MediumSeaGreen, Drawing.Pens.LimeGreen, _
                                        Drawing.Pens.PaleGreen, Drawing.Pens.Lime}

    Public Sub reDraw()
        ' Resetting dnOld makes drawData recompute every sample.
        If drawed Then
            dnOld = 0
            drawFrame()
            drawData()
        End If
    End Sub


End Module
