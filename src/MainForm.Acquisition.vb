' Talks to the measuring device over USB: it reads measurement and calibration parameters into the
' form's shared fields, drains streamed samples into the z, y and ae arrays during a run, stops
' the run, and writes a fixed-layout binary header for a data file. ReadMeasParam reads CmdMap
' first, and that value picks the CMD_ID_V1 or CMD_ID_V2 command IDs used there and later in
' CheckSensor and StopBtn_Click. MeasTimer_Tick writes samples starting at index DataPoint and
' then advances DataPoint; ParamSave later writes that count and uses it to work out the distance
' moved. StopBtn.Enabled acts as the running flag: the tick handler quits when it is False, and
' the paint handler picks its redraw routine by it.
Imports System.IO
Imports NationalInstruments.UI
Imports NationalInstruments.UI.WindowsForms
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads each parameter through ReadParam and stops at the first failed read, putting that
    ''' parameter's message in ResultBox and returning False; fields read before the failure keep
    ''' their new values and later ones keep their old ones.
    ''' </summary>
    Private Function ReadMeasParam() As Boolean
        ' 測定パラメータ 読み込み (カレントブロックに書き込む) 
        '  Output:  True:正常終了　False:異常終了()
        Dim res As Boolean
        Dim springConst As Integer

        '   コマンドマッピング Read
        res = ReadParam(CMD_ID.CMD_MAP, 0, CmdMap)
        If res = False Then
            ResultBox.Text = "コマンドマッピング 読み出しエラー"
            Return False
        End If
        ResultBox.Text = ""
        ' Both branches read the same parameters into the same fields in the same order and differ
        ' only in the ID enum, except that the V2 branch also reads the sensor serial; a change to
        ' one branch usually has to be made in the other too.
        If CmdMap = Cmd.Inf Then
            '   センサー番号 Read 
            res = ReadParam(CMD_ID_V1.CUR_SENSOR, 0, SenNum)

            If res = False Then
                ResultBox.Text = "センサ番号 読み出しエラー"
                Return False
            End If
            '   測定モード Read 
            res = ReadParam(CMD_ID_V1.MEAS_MODE, 0, MeasMode)

            If res = False Then
                ResultBox.Text = "測定モード 読み出しエラー"
                Return False
            End If
            '   Y軸移動距離 Read 
            res = ReadParam(CMD_ID_V1.TEST_DIST, 0, YDist)

            If res = False Then
                ResultBox.Text = "Y軸移動距離 読み出しエラー"
                Return False
            End If
            '   HR補正定数[0:slop,1:offset] Read 
            res = ReadParam(CMD_ID_V1.HR_CORR1, 0, HrCorr1)

            If res = False Then
                ResultBox.Text = "HR補正定数(傾き) 読み出しエラー"
                Return False
            End If
            res = ReadParam(CMD_ID_V1.HR_CORR2, 0, HrCorr2)

            If res = False Then
                ResultBox.Text = "HR補正定数(y切片) 読み出しエラー"
                Return False
            End If
            '   サンプリング速度 Read 
            res = ReadParam(CMD_ID_V1.SAMP_SPEED, 0, SmpSpd)

            If res = False Then
                ResultBox.Text = "サンプリング速度 読み出しエラー"
                Return False
            End If
            '   Y軸 移動速度 Read 
            res = ReadParam(CMD_ID_V1.Y_AXIS_SPD, 0, YSpd)

            If res = False Then
                ResultBox.Text = "Y軸 移動速度 読み出しエラー"
                Return False
            End If
            '   Z軸 移動速度 Read 
            res = ReadParam(CMD_ID_V1.Z_AXIS_SPD, 0, ZSpd)

            If res = False Then
                ResultBox.Text = "Z軸 移動速度 読み出しエラー"
                Return False
            End If
            '   Z軸 最大荷重値 
            res = ReadParam(CMD_ID_V1.Z_FULL_SCALE, 0, MaxLod)

            If res = False Then
                ResultBox.Text = "Z軸 最大荷重値 読み出しエラー"
                Return False
            End If
            '   測定開始荷重
            res = ReadParam(CMD_ID_V1.Z_STA_LOD, 0, StaLod)

            If res = False Then
                ResultBox.Text = "測定開始荷重 読み出しエラー"
                Return False
            End If
            '   測定終了荷重
            res = ReadParam(CMD_ID_V1.Z_END_LOD, 0, EndLod)

            If res = False Then
                ResultBox.Text = "測定終了荷重 読み出しエラー"
                Return False
            End If
            '   Y軸最大応力
            res = ReadParam(CMD_ID_V1.Y_FULL_SCALE, 0, YFullSc)

            If res = False Then
                ResultBox.Text = "Y軸最大応力 読み出しエラー"
                Return False
            End If
            '   Y軸 零A/D値
            res = ReadParam(CMD_ID_V1.Y_CALIB_ZERO, 0, Y_AdZero)
            If res = False Then
                ResultBox.Text = "Y軸 零A/D値 読み出しエラー"
                Return False
            End If
            '   Y軸 フルA/D値 
            res = ReadParam(CMD_ID_V1.Y_CALIB_FULL, 0, Y_AdFull)

            If res = False Then
                ResultBox.Text = "Y軸 フルA/D値 読み出しエラー"
                Return False
            End If
            '   Z軸 零A/D値
            res = ReadParam(CMD_ID_V1.Z_CALIB_ZERO, 0, Z_AdZero)

            If res = False Then
                ResultBox.Text = "Z軸 零A/D値 読み出しエラー"
                Return False
            End If
            '   Z軸 フルA/D値 
            res = ReadParam(CMD_ID_V1.Z_CALIB_FULL, 0, Z_AdFull)

            If res = False Then
                ResultBox.Text = "Z軸 フルA/D値 読み出しエラー"
                Return False
            End If
            res = ReadParam(CMD_ID_V1.EL_COFF_VAL, 0, springConst)
            If res = False Then
                ResultBox.Text = "ばね定数 読み出しエラー"
            End If
        Else
            '   センサー番号 Read 
            res = ReadParam(CMD_ID_V2.CUR_SENSOR, 0, SenNum)

            If res = False Then
                ResultBox.Text = "センサ番号 読み出しエラー"
                Return False
            End If
            '   測定モード Read 
            res = ReadParam(CMD_ID_V2.MEAS_MODE, 0, MeasMode)

            If res = False Then
                ResultBox.Text = "測定モード 読み出しエラー"
                Return False
            End If
            '   Y軸移動距離 Read 
            res = ReadParam(CMD_ID_V2.TEST_DIST, 0, YDist)

            If res = False Then
                ResultBox.Text = "Y軸移動距離 読み出しエラー"
                Return False
            End If
            '   HR補正定数[0:slop,1:offset] Read 
            res = ReadParam(CMD_ID_V2.HR_CORR1, 0, HrCorr1)

            If res = False Then
                ResultBox.Text = "HR補正定数(傾き) 読み出しエラー"
                Return False
            End If
            res = ReadParam(CMD_ID_V2.HR_CORR2, 0, HrCorr2)

            If res = False Then
                ResultBox.Text = "HR補正定数(y切片) 読み出しエラー"
                Return False
            End If
            '   サンプリング速度 Read 
            res = ReadParam(CMD_ID_V2.SAMP_SPEED, 0, SmpSpd)

            If res = False Then
                ResultBox.Text = "サンプリング速度 読み出しエラー"
                Return False
            End If
            '   Y軸 移動速度 Read 
            res = ReadParam(CMD_ID_V2.Y_AXIS_SPD, 0, YSpd)

            If res = False Then
                ResultBox.Text = "Y軸 移動速度 読み出しエラー"
                Return False
            End If
            '   Z軸 移動速度 Read 
            res = ReadParam(CMD_ID_V2.Z_AXIS_SPD, 0, ZSpd)

            If res = False Then
                ResultBox.Text = "Z軸 移動速度 読み出しエラー"
                Return False
            End If
            '   Z軸 最大荷重値 
            res = ReadParam(CMD_ID_V2.Z_FULL_SCALE, 0, MaxLod)

            If res = False Then
                ResultBox.Text = "Z軸 最大荷重値 読み出しエラー"
                Return False
            End If
            '   測定開始荷重
            res = ReadParam(CMD_ID_V2.Z_STA_LOD, 0, StaLod)

            If res = False Then
                ResultBox.Text = "測定開始荷重 読み出しエラー"
                Return False
            End If
            '   測定終了荷重
            res = ReadParam(CMD_ID_V2.Z_END_LOD, 0, EndLod)

            If res = False Then
                ResultBox.Text = "測定終了荷重 読み出しエラー"
                Return False
            End If
            '   Y軸最大応力
            res = ReadParam(CMD_ID_V2.Y_FULL_SCALE, 0, YFullSc)

            If res = False Then
                ResultBox.Text = "Y軸最大応力 読み出しエラー"
                Return False
            End If
            '   Y軸 零A/D値
            res = ReadParam(CMD_ID_V2.Y_CALIB_ZERO, 0, Y_AdZero)
            If res = False Then
                ResultBox.Text = "Y軸 零A/D値 読み出しエラー"
                Return False
            End If
            '   Y軸 フルA/D値 
            res = ReadParam(CMD_ID_V2.Y_CALIB_FULL, 0, Y_AdFull)

            If res = False Then
                ResultBox.Text = "Y軸 フルA/D値 読み出しエラー"
                Return False
            End If
            '   Z軸 零A/D値
            res = ReadParam(CMD_ID_V2.Z_CALIB_ZERO, 0, Z_AdZero)

            If res = False Then
                ResultBox.Text = "Z軸 零A/D値 読み出しエラー"
                Return False
            End If
            '   Z軸 フルA/D値 
            res = ReadParam(CMD_ID_V2.Z_CALIB_FULL, 0, Z_AdFull)

            If res = False Then
                ResultBox.Text = "Z軸 フルA/D値 読み出しエラー"
                Return False
            End If
            'センサのシリアル番号
            res = ReadParam(CMD_ID_V2.SEN_SERIAL, 0, SensorSerial)

            If res = False Then
                ResultBox.Text = "センサのシリアル番号 読み出しエラー"
                Return False
            End If
            ' A sensor serial above 10000 is stored as 0; for example, a reply of 10001 becomes 0,
            ' while 10000 is kept.
            If 10000 < SensorSerial Then
                SensorSerial = 0
            End If
            'ばね定数
            res = ReadParam(CMD_ID_V2.EL_COFF_VAL, 0, springConst)
            If res = False Then
                ResultBox.Text = "ばね定数 読み出しエラー"
            End If
        End If

        'システムID
        res = ReadParam(CMD_ID.SYSTEM, 0, DevType)
        ' The system ID, ROM version, release date and serial use the shared CMD_ID table, so they
        ' are read the same way whatever CmdMap is.
        If res = False Then
            ResultBox.Text = "システムID 読み出しエラー"
            Return False
        End If
        'ROMヴァージョン
        res = ReadParam(CMD_ID.VERSION, 0, RomVer)

        If res = False Then
            ResultBox.Text = "ROMヴァージョン 読み出しエラー"
            Return False
        End If
        'ROMリリース日
        res = ReadParam(CMD_ID.REL_DATE, 0, RomRelease)
        If res = False Then
            ResultBox.Text = "ROMリリース日 読み出しエラー"
            Return False
        End If
        'シリアル番号
        res = ReadParam(CMD_ID.SERIAL, 0, Serial)

        If res = False Then
            ResultBox.Text = "シリアル番号 読み出しエラー"
            Return False
        End If

        ' EndLod is capped at MaxLod times 100 before StaLod is checked, so the check sees the
        ' capped value; for example, MaxLod 50 gives a cap of 5000, an EndLod of 6000 becomes
        ' 5000, and a StaLod of 5200 is then reset to 0.
        If EndLod > MaxLod * 100 Then
            EndLod = MaxLod * 100
        End If
        If EndLod < StaLod Then
            StaLod = 0
        End If

        ResultBox.Text = ""
        Return True
    End Function

    ''' <summary>
    ''' Sends a read command and takes the reply, repeating both until the reply's sub address
    ''' equals ParamID, so a reply for some other parameter is dropped and the command is sent
    ''' again; the value comes back through Param.
    ''' </summary>
    Public Function ReadParam(ByVal ParamID As Integer, ByVal SubAddr As Integer, ByRef Param As Integer) As Boolean
        Dim Status As Integer
        Dim RcvSubAddr As Integer

        ' Because of the -1 start, the loop runs at least once unless ParamID itself is -1.
        RcvSubAddr = -1
        Do Until ParamID = RcvSubAddr
            Status = UsbComm.SendReadCommand(ParamID, SubAddr)
            ' Normal and Collision are both taken as a sent command. Any other value shows the error
            ' and the read fails.
            If Status <> UsbCommandInfo.CommandError.Normal And Status <> UsbCommandInfo.CommandError.Collision Then
                ResultBox.Text = "コマンド 書き込みエラー"
                Return False
            Else
                ' The reply fills Status, Param and RcvSubAddr; the loop condition then compares
                ' RcvSubAddr with ParamID, and the final Status decides the return value.
                UsbComm.ReceiveCommandReply(Status, Param, RcvSubAddr)
            End If
        Loop
        ' Traces the requested ID and the reply's sub address, which are equal once the loop has
        ' ended.
        Debug.Write(ParamID)
        Debug.Write(" ")
        Debug.WriteLine(RcvSubAddr)
        ' The read succeeds only when the device's reply code is 0.
        Return Status = 0
    End Function

    ''' <summary>
    ''' On each tick, reads packets until ReceiveData returns Nothing or the run is stopped. Bytes 6
    ''' and 7 hold a big-endian count of 4-byte words starting at byte 8. Each sample is three words
    ''' (z, y, ae), each with a signed 16-bit value in its last two bytes. When the count is not a
    ''' multiple of 3, the last word is a status word.
    ''' </summary>
    Private Sub MeasTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeasTimer.Tick
        ' A/D変換データの読み込み処理 
        On Error Resume Next
        Dim buf() As Byte
        Dim dataLen As Integer
        Dim pos As Integer
        Dim hr As Short
        Dim k As Integer

        theWaveDataMax = 0
        Application.DoEvents()
        Do
            ' StopBtn_Click disables StopBtn, which ends the drain on the next pass even while
            ' packets are still arriving.
            If Not StopBtn.Enabled Then
                Exit Sub
            End If
            Application.DoEvents()
            buf = UsbComm.ReceiveData()
            If buf IsNot Nothing Then
                ' For example, bytes 6 and 7 of &H00 and &H0D give 13 words: 13 is not a multiple
                ' of 3, so the status word sits at byte 8 + 12 * 4 = 56, and (13 - 1) \ 3 = 4
                ' samples are stored.
                dataLen = buf(6) * &H100 + buf(7)
                Debug.WriteLine(dataLen)
                Application.DoEvents()
                If dataLen Mod 3 = 0 Then
                    dataLen = dataLen \ 3
                Else
                    ' A status word whose first byte is &H80 only ends the measurement; one whose
                    ' first byte is 64 also carries an HR value in its bytes 2 and 3.
                    If buf(8 + (dataLen - 1) * 4) = &H80 Then
                        MeasEnd = True
                    ElseIf buf(8 + (dataLen - 1) * 4) = 64 Then
                        ' A high byte of &H80 or more is read as negative by taking &H100 away
                        ' from it; for example, &HFF and &H38 give (255 - 256) * 256 + 56 = -200,
                        ' so HrVal becomes -2.
                        If buf(8 + (dataLen - 1) * 4 + 2) >= &H80 Then
                            hr = CShort((buf(8 + (dataLen - 1) * 4 + 2) - &H100) * &H100 + buf(8 + (dataLen - 1) * 4 + 3))
                        Else
                            hr = CShort(buf(8 + (dataLen - 1) * 4 + 2) * &H100 + buf(8 + (dataLen - 1) * 4 + 3))
                        End If
                        ' The raw value is in hundredths; for example, 1234 becomes 12.34.
                        HrVal = hr / 100
                        MeasEnd = True
                    End If
                    dataLen = (dataLen - 1) \ 3
                End If
                If dataLen > 0 Then
                    For k = 0 To dataLen - 1
                        ' Sample k starts 12 bytes after sample k-1; its z value is at pos+2 and
                        ' pos+3, y at pos+6 and pos+7, and ae at pos+10 and pos+11, all decoded
                        ' the same signed way.
                        pos = 8 + 12 * k
                        If buf(pos + 2) >= &H80 Then
                            ' Values go into the first array of each set at index DataPoint + k,
                            ' so the arrays must be large enough for every point of the run.
                            PublicModule.z(0)(DataPoint + k) = CShort((buf(pos + 2) - &H100) * &H100 + buf(pos + 3))
                        Else
                            PublicModule.z(0)(DataPoint + k) = CShort(buf(pos + 2) * &H100 + buf(pos + 3))
                        End If
                        If buf(pos + 6) >= &H80 Then
                            PublicModule.y(0)(DataPoint + k) = CShort((buf(pos + 6) - &H100) * &H100 + buf(pos + 7))
                        Else
                            PublicModule.y(0)(DataPoint + k) = CShort(buf(pos + 6) * &H100 + buf(pos + 7))
                        End If
                        If buf(pos + 10) >= &H80 Then
                            PublicModule.ae(0)(DataPoint + k) = CShort((buf(pos + 10) - &H100) * &H100 + buf(pos + 11))
                        Else
                            PublicModule.ae(0)(DataPoint + k) = CShort(buf(pos + 10) * &H100 + buf(pos + 11))
                        End If
                    Next
                    ' DataPoint moves on only after the whole packet is stored, so the next packet
                    ' is appended right after this one.
                    DataPoint = DataPoint + dataLen
                End If
            End If
        Loop While buf IsNot Nothing
    End Sub

    ''' <summary>
    ''' If CursorEnable is False the program ends at once with no dialog; otherwise the dialog is
    ''' shown, positions are saved on OK for up to five files, and the program ends either way.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim ret As DialogResult
        Dim i As Short

        If CursorEnable = False Then
            End
        End If
        ret = SaveCursorPosDlg.ShowDialog
        If ret = DialogResult.OK Then
            For i = 0 To 4
                ' Cursor positions are saved only for checked files that are DRANEBEX-1000 data and
                ' have a nonzero cursor X.
                If DFileChkBox(i).Checked = True And IsVALRINIX(i) = True And CursorPosX(i) <> 0 Then SaveCstPos(i)
            Next
        End If
        End
    End Sub

    ''' <summary>
    ''' While a run is active, redraws with reDraw; otherwise changes a DrawStatus of 1 to -1 before
    ''' calling ReDrawA.
    ''' </summary>
    Private Sub DrawArea_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        If StopBtn.Enabled = True Then
            reDraw()
        Else
            If DrawStatus = 1 Then
                DrawStatus = -1
            End If
            ReDrawA()
        End If
    End Sub

    ''' <summary>
    ''' The counter i starts at 0, so at most four stop commands are sent. The error text is shown
    ''' whenever a retry happens, even if that retry then works; for example, a failed first send
    ''' followed by a 0 reply leaves i at 1 and the message showing.
    ''' </summary>
    Private Sub StopBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopBtn.Click
        Dim res As Integer
        Dim i As Integer

        ResultBox.Text = ""
        ' The stop command ID depends on CmdMap, the same as the reads. It is sent again until
        ' ParamWrite returns 0, at most three times more.
        If CmdMap = Cmd.Inf Then
            res = ParamWrite(CMD_ID_V1.MEAS_START, MEAS_STOP)
            Do Until res = 0 Or i = 3
                res = ParamWrite(CMD_ID_V1.MEAS_START, MEAS_STOP)
                ResultBox.Text = "測定停止エラー"
                i = i + 1
            Loop
        Else
            res = ParamWrite(CMD_ID_V2.MEAS_START, MEAS_STOP)
            Do Until res = 0 Or i = 3
                res = ParamWrite(CMD_ID_V2.MEAS_START, MEAS_STOP)
                ResultBox.Text = "測定停止エラー"
                i = i + 1
            Loop
        End If
        ' MeasEnd is set and StopBtn disabled whether or not a stop command got a 0 reply, which
        ' ends the sample drain in MeasTimer_Tick.
        MeasEnd = True
        StopBtn.Enabled = False
    End Sub

    ''' <summary>
    ''' Writes the file header in a fixed field order and fixed widths, so anything that reads these
    ''' files depends on every position and size written here. Strings are padded with spaces to
    ''' their width, and the shared tDate and tTime fields get the current date and time.
    ''' </summary>
    Private Sub ParamSave(ByVal w As System.IO.BinaryWriter)
        Dim FileVersion(8) As Char
        Dim unit(8) As Char
        Dim DeviceName(16) As Char
        Dim Comment(80) As Char
        Dim measCount As Short
        Dim s As String
        Dim ssdist As Double
        Dim i As Integer
        Dim adSpan As Integer

        s = "1.01    "
        s.CopyTo(0, FileVersion, 0, 8)
        s = "kgf     "
        s.CopyTo(0, unit, 0, 8)
        s = "DRANEBEX-1000        "
        s.CopyTo(0, DeviceName, 0, 16)
        s = Format(Now, "yyyy-MM-dd      ")
        s.CopyTo(0, tDate, 0, 16)
        s = Format(Now, "HH:mm:ss        ")
        s.CopyTo(0, tTime, 0, 16)

        ' The 32-space string fills the comment buffer and also pads Sample and MOperator to 32
        ' characters each; for example, a 10-character Sample is followed by 22 spaces. Both must
        ' therefore be 32 characters or fewer.
        s = "                                "
        s.CopyTo(0, Comment, 0, 32)
        s.CopyTo(0, Comment, 32, 32)
        s.CopyTo(0, Comment, 64, 16)

        w.Write(FileVersion, 0, 8)
        w.Write(unit, 0, 8)
        w.Write(DeviceName, 0, 16)
        w.Write(tDate, 0, 16)
        w.Write(tTime, 0, 16)
        w.Write(Sample, 0, Sample.Length)
        w.Write(CType(s, Char()), 0, 32 - Sample.Length)
        w.Write(MOperator, 0, MOperator.Length)
        w.Write(CType(s, Char()), 0, 32 - MOperator.Length)
        w.Write(MeasMode)
        w.Write(SmpSpd)
        w.Write(YFullSc)
        ' The A/D span is full minus zero; for example, a full value of 30000 and a zero value of
        ' 2000 give 28000.
        adSpan = Y_AdFull - Y_AdZero
        w.Write(adSpan)
        ssdist = YSpd / 100
        w.Write(ssdist)

        ' Distance moved is DataPoint times the speed over the sampling rate taken from SampSpeed,
        ' whose index is SmpSpd - 1 because SmpSpd counts from 1. The result is rounded up and
        ' capped at YDist. For example, 1000 points at 0.5 with a rate of 100 give exactly 5,
        ' while 1001 points give 5.005, which is written as 6.
        ssdist = DataPoint * ssdist / SampSpeed(SmpSpd - 1)
        If ssdist < YDist Then
            If ssdist = Int(ssdist) Then
                i = CInt(Int(ssdist))
            Else
                i = CInt(Int(ssdist + 1.0))
            End If
        Else
            i = YDist
        End If
        w.Write(i)
        w.Write(MaxLod)
        ' Start and end loads are held in hundredths and written as Doubles; for example, 250 is
        ' written as 2.5.
        ssdist = StaLod / 100
        w.Write(ssdist)
        ssdist = EndLod / 100
        w.Write(ssdist)
        adSpan = Z_AdFull - Z_AdZero
        w.Write(adSpan)
        ' The measurement count, always 1, as a 2-byte Short.
        measCount = 1
        w.Write(measCount)
        w.Write(DataPoint)
        ' Only the first 70 characters of the space-filled comment buffer are written.
        w.Write(Comment, 0, 70)
    End Sub

    ''' <summary>
    ''' Returns False both when the read fails, which also sets the error text, and when the device
    ''' reports anything other than FOUND, which leaves ResultBox empty.
    ''' </summary>
    Private Function CheckSensor() As Boolean
        Dim res As Boolean
        Dim chk As Integer

        ResultBox.Text = ""
        If CmdMap = Cmd.Inf Then
            res = ReadParam(CMD_ID_V1.SEN_CHECK, 0, chk)
        Else
            res = ReadParam(CMD_ID_V2.SEN_CHECK, 0, chk)
        End If
        If res = False Then
            ResultBox.Text = "センサチェックエラー"
            Return (False)
        End If
        ' The sensor counts as connected only when the device reports it found.
        If chk = SENSOR_CHECK.FOUND Then
            Return (True)
        End If
        Return (False)
    End Function

    ''' <summary>
    ''' Clears all five data-file checkboxes, shows the parameter dialog, and then keeps pumping
    ''' messages while the dialog is still visible.
    ''' </summary>
    Private Sub ParaSetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParaSetToolStripMenuItem.Click
        Dim i As Short

        For i = 0 To 4
            DFileChkBox(i).Checked = False
        Next
        ResultBox.Text = ""
        ParaSetDialog.ShowDialog()
        Do While ParaSetDialog.Visible = True
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Same as the parameter menu item, but afterwards starts a measurement only when psetdlg_res
    ''' is True.
    ''' </summary>
    Private Sub SetAndMeasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAndMeasToolStripMenuItem.Click
        Dim i As Short

        For i = 0 To 4
            DFileChkBox(i).Checked = False
        Next
        ResultBox.Text = ""
        ParaSetDialog.ShowDialog()

        Do While ParaSetDialog.Visible
            Application.DoEvents()

        Loop

        If psetdlg_res Then
            ExecMeas()
        End If
    End Sub

    ''' <summary>
    ''' Starts a measurement with the parameters already in place, without showing the parameter
    ''' dialog, after clearing the five checkboxes.
    ''' </summary>
    Private Sub ExecMeasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecMeasToolStripMenuItem.Click
        Dim i As Short

        For i = 0 To 4
            DFileChkBox(i).Checked = False
        Next

        ExecMeas()
    End Sub

End Class
