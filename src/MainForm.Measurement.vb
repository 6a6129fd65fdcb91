' Runs a measurement on the connected device, writes its samples to a binary data file, and loads
' files of two formats into five display slots numbered 0 to 4. Each device exchange takes its
' command ID from CMD_ID_V1 when CmdMap is Cmd.Inf and from CMD_ID_V2 otherwise. ExecMeas fills
' slot 0 through the same per-slot arrays (FileName, YSpeed, Distance, ZStartLoad, ZEndLoad,
' IsVALRINIX, FileReadFlag) that dataFileRead fills for its slot, so a finished run appears like a
' loaded file. Both methods treat an empty valrinix.cfg under the common application data folder
' as a marker: until it exists, dialogs open in a created CALLARO\DRANEBEX-1000 folder, and
' afterwards they restore the last folder used. The wait loops keep the form responsive with
' Application.DoEvents instead of worker threads.
Option Explicit On
Imports System
Imports System.Math
Imports System.Windows.Forms
Imports NationalInstruments.UI

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one measurement. It asks for the output file, sizes the sample buffers, starts the
    ''' device, redraws the graph until MeasEnd is set, and reports why the run ended. Outside
    ''' hardness mode it then writes the data file and loads the result into slot 0.
    ''' </summary>
    Private Sub ExecMeas()
        Dim fpath As String
        Dim finfo As System.IO.FileInfo
        Dim fs As System.IO.FileStream

        Dim ii As Integer
        Dim dp As Short
        Dim res As Integer
        Dim msg As String
        Dim flag As Boolean
        Dim remainder As Short
        Dim dn As Integer
        Dim writer As System.IO.BinaryWriter
        Dim loadvalue As Integer
        Dim loadflag As Boolean
        Dim option_param As Integer
        Dim buf() As Short

        ' The AE trace starts hidden, and the graph's Y display limit is set to the end load
        ' before anything is drawn.
        AEDispFlag = False
        AEDspBtn.ForeColor = SystemColors.InactiveCaption
        Y_MaxDsp = EndLod

        ' initialize result message
        ResultBox.Text = ""

        ' if measurement is continu measurement, file existence check
        If Fname <> "" Then
            ' When an earlier run left a file name, only its name part, without the folder, is
            ' offered in the save dialog.
            finfo = My.Computer.FileSystem.GetFileInfo(Fname)
            MeasSaveFileDialog.FileName = finfo.Name
        End If

        ' open save file
        If (MeasMode <> HR) Then
            ' read DRANEBEX-1000 config
            fpath = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            ' The marker file only decides where the dialog opens. It is created, or left as it
            ' is, only once the user confirms a file name, so later dialogs restore the folder
            ' last used.
            If Not My.Computer.FileSystem.FileExists(fpath + "\valrinix.cfg") Then
                If Not My.Computer.FileSystem.DirectoryExists(fpath + "\CALLARO") Then
                    My.Computer.FileSystem.CreateDirectory(fpath + "\CALLARO")
                End If
                If Not My.Computer.FileSystem.DirectoryExists(fpath + "\CALLARO\DRANEBEX-1000") Then
                    My.Computer.FileSystem.CreateDirectory(fpath + "\CALLARO\DRANEBEX-1000")
                End If
                MeasSaveFileDialog.InitialDirectory = fpath + "\CALLARO\DRANEBEX-1000"
                MeasSaveFileDialog.RestoreDirectory = False
            Else
                MeasSaveFileDialog.InitialDirectory = ""
                MeasSaveFileDialog.RestoreDirectory = True
            End If

            ' Cancelling here leaves Fname and all buffers as they were.
            If MeasSaveFileDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Fname = MeasSaveFileDialog.FileName

            ' The old file is removed before the run, so the later OpenOrCreate write starts on an
            ' empty file and no trailing bytes of a longer old file remain. This happens even if
            ' the run is cancelled afterwards.
            If My.Computer.FileSystem.FileExists(Fname) Then
                My.Computer.FileSystem.DeleteFile(Fname)
            End If
            fs = New System.IO.FileStream(fpath + "\valrinix.cfg", IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            fs.Close()

            ' Expected sample count from the sampling-rate entry (SmpSpd is 1-based), distance and
            ' speed. For example, SampSpeed(SmpSpd - 1) = 1000, YDist = 10 and YSpd = 100 give
            ' 1000 * 10 * 100 / 100 = 10000.
            dnum = (SampSpeed(SmpSpd - 1) * YDist * 100) / YSpd
            drawFrame()
            ' Buffers get 20 percent headroom, capped at 1440000. With dnum = 10000 the upper
            ' bound is 12000, so each array holds 12001 elements. A dnum of 1200000 or more gives
            ' the fixed 1440001.
            If dnum * 1.2 < 1440000 Then
                ' Each ReDim without Preserve gives buf a new array, so y(0), z(0) and ae(0) end
                ' up with three separate arrays even though they are filled through one variable.
                ReDim buf(CInt(dnum * 1.2))
                y(0) = buf
                ReDim buf(CInt(dnum * 1.2))
                z(0) = buf
                ReDim buf(CInt(dnum * 1.2))
                ae(0) = buf

                ReDim dx1(CInt(dnum * 1.2))
                ReDim dy1(CInt(dnum * 1.2))
                ReDim dz1(CInt(dnum * 1.2))
                ReDim dae1(CInt(dnum * 1.2))
            Else
                ReDim buf(1440000)
                y(0) = buf
                ReDim buf(1440000)
                z(0) = buf
                ReDim buf(1440000)
                ae(0) = buf

                ReDim dx1(1440000)
                ReDim dy1(1440000)
                ReDim dz1(1440000)
                ReDim dae1(1440000)
            End If

        End If

        ' set start measurement parameter
        DataError = False
        ' These values are reset before MeasTimer is enabled, so the timer and the draw loop start
        ' from zero points with no error or end pending. In HR mode the file dialog and buffer
        ' sizing above are skipped, and the existing arrays are used.
        MeasEnd = False
        DataPoint = 0
        dnOld = DataPoint

        MeasTimer.Enabled = True
        ResultBox.Text = ""

        ' start measurement
        ' calibration dialog is shown
        MeasStartDlg.ShowDialog()
        ' Waits while the dialog is still visible. Its DialogResult then decides between starting
        ' and aborting.
        While (MeasStartDlg.Visible)
            Application.DoEvents()
        End While
        If (MeasStartDlg.DialogResult = Windows.Forms.DialogResult.Cancel) Then
            ' Cancelling turns the timer off again, and no start command is sent.
            MeasTimer.Enabled = False
            Exit Sub
        End If

        If CmdMap = Cmd.Inf Then
            res = ParamWrite(CMD_ID_V1.MEAS_START, MEAS_START)
        Else
            res = ParamWrite(CMD_ID_V2.MEAS_START, MEAS_START)
        End If
        ' ParamWrite returns 0 on success. Any other value is an error code, checked against the
        ' CMD_ERR values below.
        If (res <> 0) Then
            ' A missing sensor is reported separately as a sensor detection error. Every other
            ' nonzero code counts as a start failure.
            If res = CMD_ERR.ANS_ID_SENSOR_NOT_DETECT Then
                ResultBox.Text = "センサ検出エラー"
            Else
                ResultBox.Text = "測定開始エラー"
            End If
            ' Each failed start disables the timer and returns with the Stop button still
            ' disabled.
            MeasTimer.Enabled = False
            Exit Sub
        End If

        ' Stop is enabled only after the device has accepted the start command.
        StopBtn.Enabled = True

        ' if measurement is extracted, draw front of graphs
        While Not MeasEnd
            ' DoEvents lets MeasTimer ticks and the Stop button run on this thread while it waits.
            Application.DoEvents()

            ' A redraw happens only when DataPoint differs from dnOld. The half-second Sleep after
            ' it also keeps the form from handling events for that time.
            If dnOld <> DataPoint Then
                ' draw front of graphs
                Call drawData()
                System.Threading.Thread.Sleep(500)
            End If
        End While

        ' waiting for measurement stopping
        MeasTimer.Enabled = False
        ' The expected and actual point counts go only to debug output.
        Debug.Write(dnum)
        Debug.Write(" ")
        Debug.Write(DataPoint)
        Debug.WriteLine(" MeasEnd")

        ' In HR mode the result box shows the HR value, and the end cause read below is not
        ' displayed.
        If (MeasMode = HR) Then
            ResultBox.Text = "HR Value = " & HrVal.ToString()
        End If


        If CmdMap = Cmd.Inf Then
            ' ReadParam returns False when the read fails and otherwise places the value in its
            ' third argument.
            loadflag = ReadParam(CMD_ID_V1.MEAS_END_FLAG, 0, option_param)
        Else
            loadflag = ReadParam(CMD_ID_V2.MEAS_END_FLAG, 0, option_param)
        End If
        If Not loadflag Then
            ResultBox.Text = "測定終了要因 読み出しエラー"
        Else
            ' The first matching bit in this order wins, so higher bits take priority. For
            ' example, option_param = &H80001 shows the external-stop message, not the time-end
            ' one. A value with none of these bits shows an empty message.
            If MeasMode <> HR Then
                msg = ""
                If (option_param And &H80000) = &H80000 Then
                    msg = "外部停止"
                ElseIf (option_param And &H40000) = &H40000 Then
                    msg = "バッファオーバーフロー"
                ElseIf (option_param And &H20000) = &H20000 Then
                    msg = "センサーエラー"
                ElseIf (option_param And 16) = 16 Then
                    msg = "ユーザーによる停止"
                ElseIf (option_param And 8) = 8 Then
                    msg = "エンドリミットによる停止"
                ElseIf (option_param And 4) = 4 Then
                    msg = "測定距離終了"
                ElseIf (option_param And 2) = 2 Then
                    msg = "目標荷重到達"
                ElseIf (option_param And 1) = 1 Then
                    msg = "測定時間終了"
                End If
                ResultBox.Text = msg
            End If
        End If

        ' This Z-axis A/D reading goes only to debug output. A failed read replaces whatever
        ' end-cause or HR text the result box held.
        If CmdMap = Cmd.Inf Then
            loadflag = ReadParam(CMD_ID_V1.CHK_Z_AD, 0, loadvalue)
        Else
            loadflag = ReadParam(CMD_ID_V2.CHK_Z_AD, 0, loadvalue)
        End If
        If Not loadflag Then
            ResultBox.Text = "Z軸荷重センサ出力 読み出しエラー"
        Else
            Debug.WriteLine(loadvalue)
        End If
        StopBtn.Enabled = False

        ' write parameters into meas datafile
        If (MeasMode <> HR) And (DataPoint <> 0) Then

            ' register data write
            fs = New System.IO.FileStream(Fname, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            ' A run with no points writes nothing, and since the file was deleted before the run,
            ' none is left on disk. Otherwise the layout is the ParamSave header, then dn Y
            ' values, dn Z values and dn AE values. Each value is a 2-byte Short taken from the
            ' Short buffers, so the data part is 6 * dn bytes.
            writer = New System.IO.BinaryWriter(fs)

            ' write parameters int the data file
            ParamSave(writer)

            ' write the total number of registers 
            remainder = DataPoint Mod 64
            ' The point count is rounded up to whole blocks of 64. DataPoint = 130 gives remainder
            ' 2, dp = 3 and dn = 192. DataPoint = 128 gives dn = 128, and the zeroing loop below
            ' does not run.
            dp = DataPoint \ 64
            If remainder <> 0 Then
                dp = dp + 1
            End If
            dn = dp * 64
            ' The padding to whole blocks of 64 can run past the end of a short run's buffers.
            ReDim Preserve y(0)(dn - 1), z(0)(dn - 1), ae(0)(dn - 1)

            ' Points from DataPoint up to dn - 1 are padding and are written as zeros.
            For ii = DataPoint To (dn - 1)
                y(0)(ii) = 0
                z(0)(ii) = 0
                ae(0)(ii) = 0
            Next ii

            For ii = 0 To dn - 1
                writer.Write(y(0)(ii))
            Next ii
            For ii = 0 To dn - 1
                writer.Write(z(0)(ii))
            Next ii
            For ii = 0 To dn - 1
                writer.Write(ae(0)(ii))
            Next ii

            writer.Close()
            fs.Close()

            ' Date, Time Setup
            For ii = 0 To 15
                ' Copies 16 characters each of tDate and tTime into the slot's byte arrays. Each
                ' character must have a code below 256, because converting a larger Char to Byte
                ' throws.
                DateStr(0)(ii) = CType(tDate(ii), IConvertible).ToByte(Nothing)
            Next ii
            For ii = 0 To 15
                TimeStr(0)(ii) = CType(tTime(ii), IConvertible).ToByte(Nothing)
            Next ii

            'Sample, Operator Setup
            flag = True
            ' Copies Sample up to its first NUL. That position and all later ones, up to 32 bytes,
            ' become spaces. A name "AB" followed by NUL yields "AB" and 30 spaces, while a name
            ' with no NUL keeps all 32 characters.
            For ii = 0 To 31
                If flag Then
                    If Sample(ii) <> ChrW(0) Then
                        Samples(0)(ii) = CType(Sample(ii), IConvertible).ToByte(Nothing)
                    Else
                        Samples(0)(ii) = Asc(" ")
                        flag = False
                    End If
                Else
                    Samples(0)(ii) = Asc(" ")
                End If
            Next ii

            flag = True
            ' The operator name follows the same rule: it is copied up to its first NUL and padded
            ' with spaces to 32 bytes.
            For ii = 0 To 31
                If flag Then
                    If MOperator(ii) <> ChrW(0) Then
                        Operators(0)(ii) = CType(MOperator(ii), IConvertible).ToByte(Nothing)
                    Else
                        Operators(0)(ii) = Asc(" ")
                        flag = False
                    End If
                Else
                    Operators(0)(ii) = Asc(" ")
                End If
            Next ii

            ' Slot 0's header values are filled as a file read would fill them. YSpd, StaLod and
            ' EndLod are divided by 100, so YSpd = 200 gives a Y speed of 2.
            AMeasMode(0) = CShort(MeasMode)
            SampleSpeed(0) = CShort(SmpSpd)
            YFullScale(0) = CShort(YFullSc)
            YFullCnt(0) = CShort(Y_AdFull - Y_AdZero)
            YSpeed(0) = YSpd / 100
            Distance(0) = YDist
            ZFullScale(0) = MaxLod
            ZStartLoad(0) = StaLod / 100
            ' In constant-load mode the end load equals the start load.
            If MeasMode = CONST_MODE Then
                ZEndLoad(0) = ZStartLoad(0)
            Else
                ZEndLoad(0) = EndLod / 100
            End If
            ZFullCnt(0) = CShort(Z_AdFull - Z_AdZero)
            ' The slot holds one measurement. NumPoints keeps the real count rather than the
            ' padded dn, and the X-axis maximum is set to the full distance.
            MeasTimes(0) = 1

            NumPoints(0) = DataPoint
            DatMaxX(0) = Distance(0)

            ' dranebex-1000ファイル名の最後の\を探して、その後の位置から文字列を代入する
            ii = Fname.LastIndexOf("\")
            ' LastIndexOf gives -1 when the name has no backslash, so Substring(0) shows the whole
            ' name.
            DFileTxtBox1.Text = Fname.Substring(ii + 1)
            ' The cursor position of the run is saved into the file the run wrote.
            FileName(0) = Fname
            YSpdTxtBox1.Text = YSpeed(0).ToString()
            YDstTxtBox1.Text = Distance(0).ToString()
            StaLodTxtBox1.Text = ZStartLoad(0).ToString()
            EndLodTxtBox1.Text = ZEndLoad(0).ToString()
            YDspBtn.ForeColor = SystemColors.ControlText
            ZDspBtn.ForeColor = SystemColors.ControlText
            AEDspBtn.ForeColor = SystemColors.InactiveCaption

            ' FileReadFlag is set before Checked. Setting Checked to True raises the box's
            ' CheckedChanged event if it was unchecked, and by then the slot is already marked as
            ' loaded.
            DFileChkBox1.Enabled = True
            FileReadFlag(0) = True
            DFileChkBox1.Checked = True

            ' A loaded slot enables the X and Y range controls, plus the redraw and cursor
            ' buttons.
            XMaxLbl.Enabled = True
            XDspMaxTxtBox.Enabled = True
            XMaxULbl.Enabled = True
            XMinLbl.Enabled = True
            XDspMinTxtBox.Enabled = True
            XMinULbl.Enabled = True

            YMaxLbl.Enabled = True
            YDspMaxTxtBox.Enabled = True
            YMaxULbl.Enabled = True
            YMinLbl.Enabled = True
            YDspMinTxtBox.Enabled = True
            YMinULbl.Enabled = True

            RedrawBtn.Enabled = True
            CursorBtn.Enabled = True

            YDispFlag = True
            ZDispFlag = True
            AEDispFlag = False
            ZDspBtn.Enabled = True
            YDspBtn.Enabled = True
            AEDspBtn.Enabled = True

            ' The four range values are reset to zero and their text boxes emptied, so no range
            ' typed for an earlier file carries over.
            X_Max_val = 0
            X_Min_val = 0
            Y_Max_val = 0
            Y_Min_val = 0

            ' initialize DataValue
            XDspMaxTxtBox.Text = ""
            XDspMinTxtBox.Text = ""
            YDspMaxTxtBox.Text = ""
            YDspMinTxtBox.Text = ""

            ' Marks slot 0 as DRANEBEX-1000 data, which makes dataFileRead offer to save its
            ' cursor position before the slot is replaced.
            IsVALRINIX(0) = True
        End If

    End Sub


    ''' <summary>
    ''' The calibration dialog opens only when CheckSensor reports a sensor. Otherwise only an error
    ''' message is shown.
    ''' </summary>
    Private Sub SensorCorrectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SensorCorrectToolStripMenuItem.Click
        Dim stat As Boolean

        stat = CheckSensor()
        If Not stat Then
            ResultBox.Text = "センサ接続エラー"
            Exit Sub
        End If

        ResultBox.Text = ""
        CalibDialog.ShowDialog()

    End Sub


    Private Sub ElCoffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElCoffToolStripMenuItem.Click
        Dim execFlg As Boolean
        Dim res As Integer
        Dim loadvalue As Integer
        Dim loadflag As Boolean
        Dim msg As String

        ResultBox.Text = ""

        ' ElDialogVal is reset before the dialog and the loop waits until it becomes nonzero. Only
        ' 1 starts the measurement; any other value returns without a device command.
        ElDialogVal = 0
        ElCoffDialog.ShowDialog()
        While (ElDialogVal = 0)
            Application.DoEvents()
        End While

        If (ElDialogVal = 1) Then
            If CmdMap = Cmd.Inf Then
                ' The result is handled as for the measurement start: 0 means success, and a
                ' sensor-not-detected code and any other code get separate messages.
                res = ParamWrite(CMD_ID_V1.EL_COFF_MEAS, 0)
            Else
                res = ParamWrite(CMD_ID_V2.EL_COFF_MEAS, 0)
            End If
            If (res <> 0) Then
                If res = CMD_ERR.ANS_ID_SENSOR_NOT_DETECT Then
                    ResultBox.Text = "センサ検出エラー"
                Else
                    ResultBox.Text = "ばね定数測定開始エラー"
                End If
                Exit Sub
            End If

            execFlg = True
            ' Polls once a second until the status parameter reads 0, and stops at a failed status
            ' read. The load value read on each pass only goes to debug output.
            While (execFlg)
                If (CmdMap = Cmd.Inf) Then
                    loadflag = ReadParam(CMD_ID_V1.EL_COFF_MEAS, 0, loadvalue)
                Else
                    loadflag = ReadParam(CMD_ID_V2.EL_COFF_MEAS, 0, loadvalue)
                End If
                If (Not loadflag) Then
                    ResultBox.Text = "ばね定数測定問合せエラー"
                    Exit Sub
                End If
                ' A status of 0 ends the loop only after this pass finishes, so one more Z reading
                ' and one more one-second wait happen before the result is read.
                If (loadvalue = 0) Then
                    execFlg = False
                End If
                If (CmdMap = Cmd.Inf) Then
                    loadflag = ReadParam(CMD_ID_V1.CHK_Z_AD, 0, loadvalue)
                Else
                    loadflag = ReadParam(CMD_ID_V2.CHK_Z_AD, 0, loadvalue)
                End If
                If loadflag Then
                    Debug.WriteLine(loadvalue)
                End If
                ' Sleep blocks the form for a second, and DoEvents then handles whatever queued in
                ' the meantime.
                System.Threading.Thread.Sleep(1000)
                Application.DoEvents()
            End While

            ' The spring-constant value is read once polling has ended and is shown after its
            ' label text.
            If (CmdMap = Cmd.Inf) Then
                loadflag = ReadParam(CMD_ID_V1.EL_COFF_VAL, 0, loadvalue)
            Else
                loadflag = ReadParam(CMD_ID_V2.EL_COFF_VAL, 0, loadvalue)
            End If

            If Not loadflag Then
                ResultBox.Text = "ばね定数読み出しエラー"
            Else
                msg = "ばね定数:" & loadvalue.ToString()
                ResultBox.Text = msg
            End If

        End If

    End Sub

    Private Sub DevConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DevConnectToolStripMenuItem.Click
        Dim flg As Boolean
        Dim k As Integer

        ' If the driver is already open, the menu item does nothing.
        If UsbComm.driverInfo.Status = UsbDriverInfo.DriverState.Opened Then Exit Sub
        flg = UsbComm.DriverInit()
        If Not flg Then
            ResultBox.Text = "USBデバイス初期化エラー"
            Exit Sub
        End If

        UsbComm.DriverOpen()
        ' Up to four attempts are made to read the measurement parameters, stopping at the first
        ' success. The menus below are shown whatever the result.
        For k = 0 To 3
            flg = ReadMeasParam()
            Debug.WriteLine(flg)
            If flg Then
                Exit For
            End If
            Application.DoEvents()
        Next k
        ' Both sets of five calibration parameters (sensors 1 to 5) are cleared on every connect.
        For k = 1 To 5
            Y_CalibParam(k) = 0
            Z_CalibParam(k) = 0
        Next k

        MeasToolStripMenuItem.Visible = True
        DevConToolStripMenuItem.Visible = True

    End Sub

    ''' <summary>
    ''' Buttons 1 to 5 load into slots 0 to 4.
    ''' </summary>
    Private Sub OpenFileBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileBtn1.Click
        dataFileRead(0)
    End Sub

    Private Sub OpenFileBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileBtn2.Click
        dataFileRead(1)
    End Sub

    Private Sub OpenFileBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileBtn3.Click
        dataFileRead(2)
    End Sub

    Private Sub OpenFileBtn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileBtn4.Click
        dataFileRead(3)
    End Sub

    Private Sub OpenFileBtn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileBtn5.Click
        dataFileRead(4)
    End Sub

    ''' <summary>
    ''' Loads a DRANEBEX-101 or DRANEBEX-1000 file into slot no (0 to 4). On success it fills that slot's text
    ''' boxes and redraws if the slot is checked.
    ''' </summary>
    Private Sub dataFileRead(ByVal no As Short)
        Dim finfo As System.IO.FileInfo
        Dim fpath As String
        Dim fs As System.IO.FileStream
        Dim reader As System.IO.BinaryReader
        Dim flag As Boolean
        Dim sepPos As Short
        Dim version() As Byte
        Dim typeTag() As Byte
        Dim fselres As DialogResult
        Dim measNo As Short

        ' Before the slot is replaced, the user may save the cursor position. This is offered only
        ' for a DRANEBEX-1000 file with a visible cursor at a nonzero X.
        If ScatterGraph1.Cursors(no).Visible = True And DFileChkBox(no).Checked = True _
            And IsVALRINIX(no) = True And CursorPosX(no) <> 0 Then
            ' SaveCstPos runs only on OK and before a new file is chosen, so the current slot data
            ' is still in place.
            If SaveCursorPosDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                SaveCstPos(no)
            End If
        End If

        ' read DRANEBEX-1000 config
        fpath = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not My.Computer.FileSystem.FileExists(fpath + "\valrinix.cfg") Then
            If Not My.Computer.FileSystem.DirectoryExists(fpath + "\CALLARO") Then
                My.Computer.FileSystem.CreateDirectory(fpath + "\CALLARO")
            End If
            If Not My.Computer.FileSystem.DirectoryExists(fpath + "\CALLARO\DRANEBEX-1000") Then
                My.Computer.FileSystem.CreateDirectory(fpath + "\CALLARO\DRANEBEX-1000")
            End If
            OpenFileDialog.InitialDirectory = fpath + "\CALLARO\DRANEBEX-1000"
            OpenFileDialog.RestoreDirectory = False
        Else
            OpenFileDialog.InitialDirectory = ""
            OpenFileDialog.RestoreDirectory = True
        End If

        ' One pattern covers both formats. The format is told apart by the header, not by the
        ' extension.
        OpenFileDialog.Filter = "DRANEBEX-101/DRANEBEX-1000|*.dranebex"
        OpenFileDialog.FileName = ""
        OpenFileDialog.FilterIndex = 1

        ResultBox.Text = ""
        fselres = OpenFileDialog.ShowDialog()

        If fselres <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' The marker file is created only after a file has been picked.
        fs = New System.IO.FileStream(fpath + "\valrinix.cfg", IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
        fs.Close()
        ' FileName(no) is replaced here, before the file is checked or read.
        FileName(no) = OpenFileDialog.FileName
        OpenFileDialog.OpenFile().Close()

        ' read acquired dranebex-1000 file name(including directory in case of file extraction)
        If Not My.Computer.FileSystem.FileExists(FileName(no)) Then
            ResultBox.Text = "ファイルが見つかりません"
            Exit Sub
        End If

        ' get information of the acquired file
        finfo = My.Computer.FileSystem.GetFileInfo(FileName(no))
        ' Both headers are HEADER_LEN bytes long; a shorter file is not read.
        If finfo.Length < HEADER_LEN Then
            ResultBox.Text = "データファイルが正しくありません"
            Exit Sub
        End If

        ' create file stream
        fs = New System.IO.FileStream(FileName(no), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

        ' create binary reader
        reader = New System.IO.BinaryReader(fs)

        ' read head for file type indicator
        version = reader.ReadBytes(8)

        ' Bytes 0 to 7 hold the version, which is checked only for DRANEBEX-1000. Bytes 8 to 15
        ' are skipped, and bytes 16 to 31 hold the type tag.
        reader.ReadBytes(8)

        ' DRANEBEX-101/DRANEBEX-1000 binary check
        typeTag = reader.ReadBytes(16)
        ' Only the first 13 tag bytes are compared. "DRANEBEX-101 " ends in a space, so a tag
        ' starting "DRANEBEX-1000", whose 13th character is '0', fails this test and is caught by
        ' the next one.
        If System.Text.Encoding.ASCII.GetString(typeTag, 0, 13) = "DRANEBEX-101 " Then


            IsVALRINIX(no) = False
            ReadHead101(reader, no)
            ' A DRANEBEX-101 file can hold several measurements. The user picks one, numbered from 1.
            If MeasTimes(no) > 1 Then
                ' ReadHead101 has set MeasTimes. The chosen number is read before the cancel check
                ' but is used only when the dialog was not cancelled.
                SelectMeasNoDlg.NumericUpDown1.Maximum = MeasTimes(no)
                SelectMeasNoDlg.ShowDialog()
                measNo = CShort(SelectMeasNoDlg.NumericUpDown1.Value)
                If SelectMeasNoDlg.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    ResultBox.Text = "ファイルの読み込みをキャンセルしました"
                    reader.Close()
                    fs.Close()
                    Exit Sub
                End If
            Else
                measNo = 1
            End If

            ' ReadData101 gets the stream, the chosen measurement number (1-based) and the file
            ' length, and reports success through flag.
            flag = ReadData101(fs, reader, no, measNo, finfo.Length)


        ElseIf System.Text.Encoding.ASCII.GetString(typeTag, 0, 13) = "DRANEBEX-1000" Then

            IsVALRINIX(no) = True
            ' Only version "1.01" DRANEBEX-1000 files are read. Any other version returns without a
            ' message.
            If Not (version(0) = Asc("1") And
                version(1) = Asc(".") And
                version(2) = Asc("0") And
                version(3) = Asc("1") And
                version(4) = Asc(" ") And
                version(5) = Asc(" ") And
                version(6) = Asc(" ") And
                version(7) = Asc(" ")) Then
                reader.Close()
                fs.Close()
                Exit Sub
            End If

            ' As with ReadHead101, reading continues at byte 32, just after the type tag.
            ReadHead1000(reader, no)
            flag = ReadData1000(fs, reader, no, CInt(finfo.Length))

        Else
            ResultBox.Text = "DRANEBEX-101/DRANEBEX-1000以外のデータファイルです。"
            reader.Close()
            fs.Close()
            Exit Sub
        End If

        ' For both formats, the reader and stream are closed here before the read result is
        ' checked.
        reader.Close()
        fs.Close()

        ' binary file data input error
        If Not flag Then
            ResultBox.Text = "データファイルが正しくありません"
            Exit Sub
        End If


        ' binary file read completion
        FileReadFlag(no) = True
        ' The slot is marked as loaded and its text boxes are filled only after a successful read.
        DFileChkBox(no).Enabled = True
        sepPos = CShort(FileName(no).LastIndexOf("\"))
        DFileTxtBox(no).Text = FileName(no).Substring(sepPos + 1)
        YSpdTxtBox(no).Text = YSpeed(no).ToString()
        YDstTxtBox(no).Text = Distance(no).ToString()
        StaLodTxtBox(no).Text = ZStartLoad(no).ToString()
        EndLodTxtBox(no).Text = ZEndLoad(no).ToString()

        ' The redraw runs through DFileChkChange only when the slot is already checked. An
        ' unchecked slot is drawn only once the user checks it.
        If DFileChkBox(no).Checked Then
            DFileChkChange()
        End If

    End Sub

End Class
