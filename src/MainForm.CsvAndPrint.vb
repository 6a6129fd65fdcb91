' Handles the form's trace and cursor toggles, CSV export and one-page printing, all working on
' per-file arrays indexed 0 to 4 (one slot per data-file checkbox). The Y and cursor buttons
' change the shared display flags (YDispFlag, CursorEnable, CursorNo, CursorPos) that both the
' on-screen redraw and the print routines read. CSV export asks first through csvPartDlg whether
' to save the whole run or a part, then writes a parameter header and one row per sample for each
' checked file. Printing runs PrintDialog, then Print, which raises PrintPage once; that handler
' draws the title, the label column from PrintHeadA, one value column per checked file from
' PrintHeadB, and the graph from PrintGraph.
Imports System.IO
Imports NationalInstruments.UI
Imports System.Drawing.Printing

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles the Y trace and keeps the cursor controls consistent with it: the cursor needs at
    ''' least one of the Y and Z traces, so turning Y off while Z is off disables the cursor button
    ''' and hides a visible cursor, and turning Y back on restores them.
    ''' </summary>
    Private Sub YDspBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YDspBtn.Click
        If YDispFlag = True Then
            YDispFlag = False
            ' The grayed text colour is the only visible sign that the trace is off.
            YDspBtn.ForeColor = System.Drawing.SystemColors.InactiveCaption
            If ZDispFlag = False Then
                CursorBtn.Enabled = False
                ' Movement controls are touched only when a cursor is actually showing on the
                ' graph.
                If ScatterGraph1.Cursors(CursorNo).Visible = True Then
                    MovRightBtn.Enabled = False
                    MovLeftBtn.Enabled = False
                    MovRdoBtn1.Enabled = False
                    MovRdoBtn2.Enabled = False
                    MovUpDn1.Enabled = False
                    MovUpDn2.Enabled = False
                    drawCursor(False, ScatterGraph1.Cursors(CursorNo).XPosition)
                End If
            End If
        Else
            YDispFlag = True
            YDspBtn.ForeColor = System.Drawing.SystemColors.ControlText
            ' CursorBtn is disabled only when neither trace was shown, so it is re-enabled here,
            ' and the movement controls come back only if the cursor was switched on before.
            If CursorBtn.Enabled = False Then
                CursorBtn.Enabled = True
                If CursorEnable = True Then
                    MovRightBtn.Enabled = True
                    MovLeftBtn.Enabled = True
                    MovRdoBtn1.Enabled = True
                    MovRdoBtn2.Enabled = True
                    MovUpDn1.Enabled = True
                    MovUpDn2.Enabled = True
                    drawCursor(True, ScatterGraph1.Cursors(CursorNo).XPosition)
                End If
            End If
        End If
        ' Zoom limits that are all zero mean no zoom range is set, so mouse zoom is off; any one
        ' nonzero limit turns it on.
        If (X_Min_val = 0) And (X_Max_val = 0) And (Y_Min_val = 0) And (Y_Max_val = 0) Then
            MouseZoom = False
        Else
            MouseZoom = True
        End If
        ' A status of 1 is changed to -1 before the redraw; any other value passes through
        ' unchanged.
        If DrawStatus = 1 Then DrawStatus = -1
        ReDrawA()
    End Sub

    ''' <summary>
    ''' Switches the measurement cursor on or off, but only when a trace is displayed, a file box is
    ''' checked and a file has been read; otherwise the click does nothing.
    ''' </summary>
    Private Sub CursorBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CursorBtn.Click
        If (YDispFlag Or ZDispFlag) = False Then Exit Sub
        If (DFileChkBox1.Checked Or DFileChkBox2.Checked Or DFileChkBox3.Checked _
            Or DFileChkBox4.Checked Or DFileChkBox5.Checked) = False Then Exit Sub
        If (FileReadFlag(0) Or FileReadFlag(1) Or FileReadFlag(2) Or FileReadFlag(3) Or FileReadFlag(4)) = False Then Exit _
            Sub
        ' A cursor position of zero is seeded from the first nonzero saved sample position,
        ' checked in file order 0 to 4, converted from a sample index to a distance. For example,
        ' sample 300 at a Y speed of 2 mm/s and a rate entry of 60 gives 300 * 2 / 60 = 10.
        If CursorPos = 0 And
            (CursorPosX(0) <> 0 Or CursorPosX(1) <> 0 Or CursorPosX(2) <> 0 Or CursorPosX(3) <> 0 Or CursorPosX(4) <> 0) Then
            If Not (CursorPosX(0) = 0) Then
                ' SampleSpeed holds a code starting at 1, while SampSpeed is indexed from 0, hence
                ' the - 1.
                CursorPos = CursorPosX(0) * YSpeed(0) / SampSpeed(SampleSpeed(0) - 1)
            ElseIf Not (CursorPosX(1) = 0) Then
                CursorPos = CursorPosX(1) * YSpeed(1) / SampSpeed(SampleSpeed(1) - 1)
            ElseIf Not (CursorPosX(2) = 0) Then
                CursorPos = CursorPosX(2) * YSpeed(2) / SampSpeed(SampleSpeed(2) - 1)
            ElseIf Not (CursorPosX(3) = 0) Then
                CursorPos = CursorPosX(3) * YSpeed(3) / SampSpeed(SampleSpeed(3) - 1)
            ElseIf Not (CursorPosX(4) = 0) Then
                CursorPos = CursorPosX(4) * YSpeed(4) / SampSpeed(SampleSpeed(4) - 1)
            End If
        End If
        CursorEnable = Not (CursorEnable)
        If CursorEnable = True Then
            ' The cursor follows the selected tab only if that tab's file is checked; otherwise it
            ' stays on the file it last used.
            If (DFileChkBox(TabControl1.SelectedIndex).Checked = True) Then CursorNo = TabControl1.SelectedIndex
            drawCursor(CursorEnable, CursorPos)
            dispCursorValue()
            MovRdoBtn1.Enabled = True
            ' Each spinner is enabled only for the radio button that is currently checked, so only
            ' one step control is active at a time.
            If (MovRdoBtn1.Checked = True) Then MovUpDn1.Enabled = True
            MovRdoBtn2.Enabled = True
            If (MovRdoBtn2.Checked = True) Then MovUpDn2.Enabled = True
            MovRightBtn.Enabled = True
            MovLeftBtn.Enabled = True
        Else
            drawCursor(CursorEnable, CursorPos)
            ' Switching off resets the choice to the first radio button, so the next switch-on
            ' starts with spinner 1.
            MovRdoBtn1.Checked = True
            MovRdoBtn1.Enabled = False
            MovUpDn1.Enabled = False
            MovRdoBtn2.Enabled = False
            MovUpDn2.Enabled = False
            MovRightBtn.Enabled = False
            MovLeftBtn.Enabled = False
        End If
    End Sub

    Private Sub MovRdoBtn1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MovRdoBtn1.CheckedChanged
        ' This runs on both checking and unchecking; only the button that becomes checked picks its
        ' spinner, or the other button's handler would undo the choice.
        If Not MovRdoBtn1.Checked Then Exit Sub
        ' The spinner is enabled only while the radio button itself is enabled, that is while the
        ' cursor is on; the other spinner is disabled either way.
        If MovRdoBtn1.Enabled = True Then
            MovUpDn1.Enabled = True
        End If
        MovUpDn2.Enabled = False
    End Sub

    Private Sub MovRdoBtn2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MovRdoBtn2.CheckedChanged
        ' As in the first button's handler, only the newly checked button acts.
        If Not MovRdoBtn2.Checked Then Exit Sub
        If MovRdoBtn2.Enabled = True Then
            MovUpDn2.Enabled = True
        End If
        MovUpDn1.Enabled = False
    End Sub

    ''' <summary>
    ''' Exports each checked file to its own CSV file, with one save dialog per file, after
    ''' csvPartDlg has chosen between the full run and the marked part.
    ''' </summary>
    Private Sub SaveAsCsvToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) Handles SaveAsCsvToolStripMenuItem.Click
        Dim FN As String
        Dim i As Integer
        Dim DataTemp(2) As Double
        Dim SPStep As Integer
        Dim EPStep As Integer
        Dim result As DialogResult
        Dim tw As TextWriter
        Dim j As Short
        AdSaveDialog.Filter = "CSV File|*.csv"
        AdSaveDialog.FilterIndex = 1
        AdSaveDialog.RestoreDirectory = True
        result = csvPartDlg.ShowDialog()
        ' Cancelling the first dialog aborts the export for every file.
        If result = DialogResult.Cancel Then
            Exit Sub
        End If
        For j = 0 To 4
            If DFileChkBox(j).Checked = True Then
                ' The suggested name is the file box text before its first dot, or the whole text
                ' if it has no dot, so "run1.dat" suggests "run1".
                Dim DotPos As Integer = DFileTxtBox(j).Text.IndexOf(".")
                If DotPos < 0 Then DotPos = DFileTxtBox(j).Text.Length
                FN = DFileTxtBox(j).Text.Substring(0, DotPos)
                AdSaveDialog.FileName = FN
                result = AdSaveDialog.ShowDialog()
                If result = DialogResult.OK Then
                    ' OpenFile creates the chosen file; the stream is closed at once so that the
                    ' StreamWriter can reopen the same path by name.
                    Dim StrmWrt As Stream = AdSaveDialog.OpenFile()
                    If StrmWrt IsNot Nothing Then
                        FN = AdSaveDialog.FileName
                        StrmWrt.Close()
                        tw = New StreamWriter(FN)
                        SaveCSVParam(tw, j)
                        ' csvFullSave is read after csvPartDlg has closed; a full save covers
                        ' samples 0 to NumPoints - 1, and a partial save covers the inclusive
                        ' range StaDp to EndDp.
                        If csvFullSave = True Then
                            SPStep = 0                          ' 開始データ位置
                            EPStep = NumPoints(j) - 1           ' 終点データ位置
                        Else
                            SPStep = StaDp(j)                     ' 開始データ位置
                            EPStep = EndDp(j)                     ' 終点データ位置
                        End If
                        tw.WriteLine("距離, 応力, 荷重, AE")
                        For i = SPStep To EPStep
                            ' The distance is derived from the sample index in the same way as the
                            ' cursor position, so CSV rows and cursor readings share one scale.
                            DataTemp(0) = i * YSpeed(j) / SampSpeed(SampleSpeed(j) - 1)
                            ' The raw counts are scaled to full-scale units. For example, a count
                            ' of 2000 with a full count of 4000 and a full scale of 50 gives 25.
                            DataTemp(1) = y(j)(i) / YFullCnt(j) * YFullScale(j)
                            DataTemp(2) = z(j)(i) / ZFullCnt(j) * ZFullScale(j)
                            ' The third format section applies to values that round to zero, so
                            ' -0.00004 is written as 0.0000 rather than -0.0000.
                            tw.Write(DataTemp(0).ToString("#0.0000;-#0.0000;0.0000"))
                            tw.Write(", ")
                            tw.Write(DataTemp(1).ToString("#0.0000;-#0.0000;0.0000"))
                            tw.Write(", ")
                            tw.Write(DataTemp(2).ToString("#0.0000;-#0.0000;0.0000"))
                            tw.Write(", ")
                            ' The AE value is written raw, without any scaling.
                            tw.WriteLine(ae(j)(i).ToString)
                        Next
                        tw.Close()
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the parameter block for one file slot ahead of the data rows, as label-comma-value
    ''' lines, and ends it with a blank line.
    ''' </summary>
    Private Sub SaveCSVParam(ByVal tw As TextWriter, ByVal index As Integer)
        Dim i As Short
        Dim StrData(31) As Char
        Dim StrData2 As String
        tw.WriteLine("DRANEBEX-1000 Test Report")
        tw.WriteLine()
        tw.Write("Meas Date,")
        ' The Date and Time lines take the first 16 characters of the buffer.
        For i = 0 To 15
            ' Each buffer element is turned into a character with ChrW; trailing elements are
            ' copied as they are, with nothing trimmed.
            StrData(i) = ChrW(DateStr(index)(i))
        Next
        StrData2 = New String(StrData, 0, 16)
        tw.WriteLine(StrData2)
        tw.Write("Meas Time,")
        For i = 0 To 15
            StrData(i) = ChrW(TimeStr(index)(i))
        Next
        StrData2 = New String(StrData, 0, 16)
        tw.WriteLine(StrData2)
        tw.Write("Operator,")
        ' The operator and sample fields take all 32 characters of the buffer.
        For i = 0 To 31
            StrData(i) = ChrW(Operators(index)(i))
        Next
        StrData2 = New String(StrData, 0, 32)
        tw.WriteLine(StrData2)
        tw.Write("Sample Name,")
        For i = 0 To 31
            StrData(i) = ChrW(Samples(index)(i))
        Next
        StrData2 = New String(StrData, 0, 32)
        tw.WriteLine(StrData2)
        tw.Write("Test Mode,")
        If AMeasMode(index) = 0 Then
            tw.WriteLine("Normal")
        ElseIf AMeasMode(index) = 1 Then
            tw.WriteLine("Const")
        End If
        tw.Write("Y Full Sc,")
        tw.Write(YFullScale(index))
        tw.WriteLine(" [Kgf]")
        tw.Write("Z Full Sc,")
        tw.Write(ZFullScale(index))
        tw.WriteLine(" [Kgf]")
        tw.Write("Y Speed,")
        tw.Write(YSpeed(index))
        tw.WriteLine(" [mm/s]")
        tw.Write("Distance,")
        tw.Write(Distance(index))
        tw.WriteLine(" [mm]")
        tw.Write("Start Ld,")
        tw.Write(ZStartLoad(index))
        tw.WriteLine(" [Kgf]")
        tw.Write("End Ld,")
        tw.Write(ZEndLoad(index))
        tw.WriteLine(" [Kgf]")
        tw.Write("Samp Speed,")
        ' The sample-rate code is printed as its rate text, from 15 pt/s for code 1 up to 480 pt/s
        ' for code 6.
        If SampleSpeed(index) = 1 Then
            tw.WriteLine("15 [pt/s]")
        ElseIf SampleSpeed(index) = 2 Then
            tw.WriteLine("30 [pt/s]")
        ElseIf SampleSpeed(index) = 3 Then
            tw.WriteLine("60 [pt/s]")
        ElseIf SampleSpeed(index) = 4 Then
            tw.WriteLine("120 [pt/s]")
        ElseIf SampleSpeed(index) = 5 Then
            tw.WriteLine("240 [pt/s]")
        ElseIf SampleSpeed(index) = 6 Then
            tw.WriteLine("480 [pt/s]")
        End If
        tw.WriteLine()
    End Sub

    '印刷ダイアログを開き、印刷する
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Dim result As DialogResult

        result = PrintDialog.ShowDialog()
        ' The printer choice, colour support and paper source are copied from the dialog into
        ' PrintDocument before Print is called.
        PrintDocument.PrinterSettings.PrinterName = PrintDialog.PrinterSettings.PrinterName
        PrintDocument.DefaultPageSettings.Color = PrintDialog.PrinterSettings.SupportsColor
        PrintDocument.DefaultPageSettings.PaperSource = PrintDialog.PrinterSettings.DefaultPageSettings.PaperSource
        If result = DialogResult.Cancel Then
            Exit Sub
        End If
        ' PrintPage never sets HasMorePages, so each print job is a single page.
        PrintDocument.Print()
    End Sub

    Private Sub PrintDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        ' With no trace displayed, nothing is drawn and the page comes out blank.
        If (YDispFlag Or ZDispFlag Or AEDispFlag) = False Then Exit Sub
        Dim ygr As Graphics = e.Graphics
        Dim j As Integer
        Dim Width As Integer = e.MarginBounds.Width
        Dim yPos As Single
        Dim xpos As Single
        Dim i As Short
        Dim PrintFont As Font = New Font("Arial", 11)
        '  Logoを印刷
        yPos = e.PageBounds.Top + 40
        ' The logo is placed 40 units below the page top and 270 units left of the page's right
        ' edge, then drawn at 204 by 48.
        xpos = (e.PageBounds.Right) - 270
        ' My.Resources makes a new bitmap on each read, so this page's copy is disposed here.
        Dim Logo As Image = My.Resources.Logo
        ygr.DrawImage(Logo, xpos, yPos, 204, 48)
        Logo.Dispose()
        System.Diagnostics.Debug.WriteLine(xpos)
        System.Diagnostics.Debug.WriteLine(e.PageBounds.Top)
        'タイトルを印刷
        ypos = e.MarginBounds.Top
        xpos = e.MarginBounds.Left
        ' The layout is counted in rows of the font height from the top margin: the title on row
        ' 0, the header on rows 2 to 14, the graph from row 16, and the cursor values from row 17
        ' plus the graph height.
        ygr.DrawString("DRANEBEX-1000 Test Report", PrintFont, Brushes.Black, xpos, ypos)
        'カーソル値表示のための位置を計算
        yPos = e.MarginBounds.Top + (PrintFont.GetHeight(ygr) * 17) + (Width / Math.Sqrt(2))
        'ヘッダー部、左側を印刷
        PrintHeadA(e, xpos, PrintFont)
        ' The label column from PrintHeadA is 120 units wide, and each checked file then gets a
        ' 100-unit value column, in file order.
        xpos += 120
        '選択されたインデックスのヘッダーを印刷
        For i = 0 To 4
            If DFileChkBox(i).Checked = True Then    '選択されたインデックス
                PrintHeadB(e, i, xpos, PrintFont)
                xpos += 100
            End If
        Next
        'グラフを印刷
        xpos = e.MarginBounds.Left
        ' The graph starts one row above the cursor-value rows, so those rows begin one font
        ' height plus the graph height below its top.
        ypos = e.MarginBounds.Top + (PrintFont.GetHeight(ygr) * 16)
        PrintGraph(e, j, PrintFont, Width, xpos, ypos)
        PrintFont.Dispose()
    End Sub
    '印刷ヘッダー部を印字。値は左側のみ
    Private Sub PrintHeadA(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal xpos As Integer, ByVal PFont As Font)
        ' Draws the label column only; the matching values come from PrintHeadB, row for row.
        Dim ygr As Graphics
        Dim ypos As Integer

        ygr = e.Graphics
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 2)
        ygr.DrawString("File Name :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 3)
        ygr.DrawString("Meas Date :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 4)
        ygr.DrawString("Meas Time :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 5)
        ygr.DrawString("Operator :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 6)
        ygr.DrawString("Sample Name :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 7)
        ygr.DrawString("Test Mode :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 8)
        ygr.DrawString("Y Full Sc : ", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 9)
        ygr.DrawString("Z Full Sc : ", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 10)
        ygr.DrawString("Y Speed :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 11)
        ygr.DrawString("Distance :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 12)
        ygr.DrawString("Start Ld :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 13)
        ygr.DrawString("End Ld :", PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 14)
        ygr.DrawString("Samp Speed :", PFont, Brushes.Black, xpos, ypos)
        '  カーソル値の項目名を印刷
        If CursorEnable = True Then
            ' The cursor labels sit below the graph, whose height is the margin width divided by
            ' √2. For example, a width of 650 gives about 459.6.
            ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 17) + (e.MarginBounds.Width / Math.Sqrt(2))
            e.Graphics.DrawString("X Value [mm] :", PFont, Brushes.Black, xpos, ypos)
            ypos = ypos + PFont.GetHeight(ygr)
            e.Graphics.DrawString("Y Value [kgF(N)] :", PFont, Brushes.Black, xpos, ypos)
            ypos = ypos + PFont.GetHeight(ygr)
            e.Graphics.DrawString("Z Value [kgF(N)] :", PFont, Brushes.Black, xpos, ypos)
        End If
    End Sub


    '  印刷ヘッダー部を印字。選択されたインデックスの値
    Private Sub PrintHeadB(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal index As Integer, ByVal xpos As Integer, ByVal PFont As Font)
        ' Draws one file's header values in its own column, on the same rows as the labels in
        ' PrintHeadA, and then its cursor readings if the cursor is on.
        Dim StrData2 As String
        Dim ygr As Graphics
        Dim i As Integer
        Dim StrData(31) As Char
        Dim ypos As Integer
        Dim rect1 As Rectangle

        ygr = e.Graphics
        ' The ypos values are Integer, so each row position computed from the Single font height
        ' is rounded to a whole unit.
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 2)
        ygr.DrawString(DFileTxtBox(index).Text, PFont, Brushes.Black, xpos, ypos)
        '測定日
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 3)
        ' Date and Time take the first 16 characters of the buffer.
        For i = 0 To 15
            StrData(i) = ChrW(DateStr(index)(i))
        Next
        StrData2 = New String(StrData, 0, 16)
        ygr.DrawString(StrData2, PFont, Brushes.Black, xpos, ypos)
        '測定時間
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 4)
        For i = 0 To 15
            StrData(i) = ChrW(TimeStr(index)(i))
        Next
        StrData2 = New String(StrData, 0, 16)
        ygr.DrawString(StrData2, PFont, Brushes.Black, xpos, ypos)
        'オペレータ名
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 5)
        For i = 0 To 31
            StrData(i) = ChrW(Operators(index)(i))
        Next
        StrData2 = New String(StrData, 0, 32)
        ygr.DrawString(StrData2, PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 6)
        For i = 0 To 31
            StrData(i) = ChrW(Samples(index)(i))
        Next
        StrData2 = New String(StrData, 0, 32)
        ygr.DrawString(StrData2, PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 7)
        If AMeasMode(index) = 0 Then
            ygr.DrawString("Normal", PFont, Brushes.Black, xpos, ypos)
        ElseIf AMeasMode(index) = 1 Then
            ygr.DrawString("Const", PFont, Brushes.Black, xpos, ypos)
        End If
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 8)
        ' The full scales and the distance are printed with no decimals, and the speed and loads
        ' with two.
        ygr.DrawString((YFullScale(index)).ToString("#0 [Kgf];-#0 [Kgf];0 [Kgf]"), PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 9)
        ygr.DrawString((ZFullScale(index)).ToString("#0 [Kgf];-#0 [Kgf];0 [Kgf]"), PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 10)
        ygr.DrawString((YSpeed(index)).ToString("#0.00 [mm/s];-#0.00 [mm/s];0.00 [mm/s]"), PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 11)
        ygr.DrawString((Distance(index)).ToString("#0 [mm];-#0 [mm];0 [mm]"), PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 12)
        ygr.DrawString((ZStartLoad(index)).ToString("#0.00 [Kgf];-#0.00 [Kgf];0.00 [Kgf]"), PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 13)
        ygr.DrawString((ZEndLoad(index)).ToString("#0.00 [Kgf];-#0.00 [Kgf];0.00 [Kgf]"), PFont, Brushes.Black, xpos, ypos)
        ypos = e.MarginBounds.Top + (PFont.GetHeight(ygr) * 14)
        If SampleSpeed(index) = 1 Then
            ygr.DrawString("15 [pt/s]", PFont, Brushes.Black, xpos, ypos)
        ElseIf SampleSpeed(index) = 2 Then
            ygr.DrawString("30 [pt/s]", PFont, Brushes.Black, xpos, ypos)
        ElseIf SampleSpeed(index) = 3 Then
            ygr.DrawString("60 [pt/s]", PFont, Brushes.Black, xpos, ypos)
        ElseIf SampleSpeed(index) = 4 Then
            ygr.DrawString("120 [pt/s]", PFont, Brushes.Black, xpos, ypos)
        ElseIf SampleSpeed(index) = 5 Then
            ygr.DrawString("240 [pt/s]", PFont, Brushes.Black, xpos, ypos)
        ElseIf SampleSpeed(index) = 6 Then
            ygr.DrawString("480 [pt/s]", PFont, Brushes.Black, xpos, ypos)
        End If
        '  選択されたインデックスのカーソル位置決定と印刷値
        If CursorEnable = True Then
            rect1 = e.MarginBounds
            ypos = rect1.Top + (PFont.GetHeight(ygr) * 17) + (e.MarginBounds.Width / Math.Sqrt(2))
            ' The cursor's X value is the shared CursorPos, so every column prints the same X.
            StrData2 = CursorPos.ToString("#0.000")
            e.Graphics.DrawString(StrData2, PFont, Brushes.Black, xpos, ypos)
            ypos = ypos + PFont.GetHeight(e.Graphics)
            ' The readings start on the row below the X value.
            PrintDranebexVal(e, index, xpos, ypos, PFont)
        End If
    End Sub

    '  指定されたインデックスの情報を印字する
    Private Sub PrintDranebexVal(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal index As Integer, ByVal xPos As Integer, _
                            ByRef yPos As Integer, ByVal PFont As Font)
        ' Prints a file's Y and Z readings at the cursor in kgf, each with its value in newtons in
        ' brackets, interpolating linearly between samples; yPos is ByRef, so the row advance is
        ' visible to the caller.
        Dim valueText As String
        Dim i As Integer
        Dim ValueL(5) As Double
        '  CursorPos位置のサンプルポイントを見つける
        i = (CursorPos / YSpeed(index)) * SampSpeed(SampleSpeed(index) - 1)
        ' When the cursor maps before the first or past the last sample, nothing is drawn and the
        ' Y and Z rows stay blank for this run.
        If 0 <= i And i < NumPoints(index) Then
            '  CursorPos位置のデータを主表示とする
            ValueL(5) = i * YSpeed(index) / SampSpeed(SampleSpeed(index) - 1)
            ' At the first and the last sample the sample's own values are printed.
            If Not (CursorPos = ValueL(5)) And 0 < i And i + 1 < NumPoints(index) Then
                ' Between two samples, the pair used is the rounded sample and its neighbour on
                ' the cursor's side. In the example, 301 lies at 10.0333, past 10.02, so samples
                ' 300 and 301 are used.
                If CursorPos < ValueL(5) Then
                    ValueL(0) = (i - 1) * YSpeed(index) / SampSpeed(SampleSpeed(index) - 1)
                    ValueL(1) = ValueL(5)
                    ValueL(2) = (y(index)(i - 1) / YFullCnt(index)) * YFullScale(index)
                    ValueL(3) = (y(index)(i) / YFullCnt(index)) * YFullScale(index)
                ElseIf ValueL(5) < CursorPos Then
                    ValueL(0) = ValueL(5)
                    ValueL(1) = (i + 1) * YSpeed(index) / SampSpeed(SampleSpeed(index) - 1)
                    ValueL(2) = (y(index)(i) / YFullCnt(index)) * YFullScale(index)
                    ValueL(3) = (y(index)(i + 1) / YFullCnt(index)) * YFullScale(index)
                End If
                ' This is the straight line through the two samples, evaluated at the cursor: the
                ' slope times the distance from the left sample, plus that sample's value.
                ValueL(4) = ((ValueL(3) - ValueL(2)) / (ValueL(1) - ValueL(0))) * (CursorPos - ValueL(0)) + ValueL(2)
                If CursorPos < ValueL(5) Then
                    ' The Z trace reuses the same two X positions in ValueL(0) and ValueL(1), so
                    ' only its two values are reloaded.
                    ValueL(2) = (z(index)(i - 1) / ZFullCnt(index)) * ZFullScale(index)
                    ValueL(3) = (z(index)(i) / ZFullCnt(index)) * ZFullScale(index)
                ElseIf ValueL(5) < CursorPos Then
                    ValueL(2) = (z(index)(i) / ZFullCnt(index)) * ZFullScale(index)
                    ValueL(3) = (z(index)(i + 1) / ZFullCnt(index)) * ZFullScale(index)
                End If
                ValueL(5) = ((ValueL(3) - ValueL(2)) / (ValueL(1) - ValueL(0))) * (CursorPos - ValueL(0)) + ValueL(2)
            Else
                ValueL(4) = (y(index)(i) / YFullCnt(index)) * YFullScale(index)
                ValueL(5) = (z(index)(i) / ZFullCnt(index)) * ZFullScale(index)
            End If
            ' ValueL(0) and ValueL(1) are reused for the readings converted to newtons, using
            ' 9.80665 per kgf (standard gravity).
            ValueL(0) = ValueL(4) * 9.80665
            ValueL(1) = ValueL(5) * 9.80665
            valueText = ((ValueL(4)).ToString("###0.00") + (ValueL(0)).ToString(" (###0.00)"))
            e.Graphics.DrawString(valueText, PFont, Brushes.Black, xPos, yPos)
            '  y pos を次の行のために変更する
            yPos = yPos + PFont.GetHeight(e.Graphics)
            valueText = ((ValueL(5)).ToString("###0.00") + (ValueL(1)).ToString(" (###0.00)"))
            e.Graphics.DrawString(valueText, PFont, Brushes.Black, xPos, yPos)
        End If
    End Sub

    'ページ毎のグラフを描画
    Private Sub PrintGraph(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal index As Integer, _
                           ByVal PFont As Font, ByVal gwidth As Integer, ByVal xpos As Integer, ByVal ypos As Integer)
        Dim printGra As Graphics = e.Graphics
        ' The graph height is the width divided by √2, the same height the cursor rows in
        ' PrintHeadA and PrintHeadB allow for.
        Dim height As Integer = gwidth / Math.Sqrt(2)
        PrintFrame(printGra, PFont, xpos, ypos, gwidth, height)
        ' The data are drawn 40 units right of and 20 units below the frame's origin, inside the
        ' frame drawn just before.
        PrintData(printGra, xpos + 40, ypos + 20, gwidth, height)
    End Sub

End Class
