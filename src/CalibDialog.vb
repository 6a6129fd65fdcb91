''' <summary>
''' Runs a two-axis sensor calibration dialog that drives the device through UsbModule.ParamWrite
''' and MainForm.ReadParam, choosing parameter ids by PublicModule.CmdMap: Cmd.Inf uses one id set,
''' and every other map, Cmd.Clb included, uses the other set. Cmd.Clb also handles the sensor
''' serial number, and it writes -1 to the calibration mode parameter in Load and 0 back in OK. Load
''' fills the factor and full-scale controls and starts a timer that shows the live A/D value of the
''' axis picked in ComboBox1. Each axis follows Zero, then Full, then Register. The Zero and Full
''' handlers first resend factor and full-scale values that changed or were never sent, then trigger
''' the measurement and set a bit in YcalibEnd or ZcalibEnd, and Register saves only when both bits
''' are set. F1 samples both axes up to six times into a CSV file, and OK closes the dialog.
''' </summary>
Public Class CalibDialog
    'Paramater Write Command
    Const CalibStop As Integer = 0
    Const CalibZero As Integer = 1
    Const CalibFull As Integer = 2
    Const CalibSave As Integer = 3
    'End Status
    Const CalibZeroEnd As Integer = 1
    Const CalibFullEnd As Integer = 2

    ''' <summary>
    ''' Pending values mirrored from the up/down controls by their ValueChanged handlers. The Zero
    ''' and Full handlers compare them with the PublicModule values to decide whether to resend
    ''' them.
    ''' </summary>
    Dim tmpYfact As Integer
    Dim tmpZfact As Integer
    Dim tmpY_Max As Integer
    Dim tmpZ_Max As Integer
    ''' <summary>
    ''' Step flags per axis, built with Or from CalibZeroEnd and CalibFullEnd and cleared only in
    ''' Load.
    ''' </summary>
    Dim YcalibEnd As Integer
    Dim ZcalibEnd As Integer
    Dim tmpSenNum As Integer
    ''' <summary>
    ''' True while an F1 sampling session may continue; OK_Button_Click sets it False so the loop
    ''' stops at its next round.
    ''' </summary>
    Dim AccFlag As Boolean
    ''' <summary>
    ''' Set only after a successful serial number write in a Zero handler; OK saves the serial
    ''' number only when it is True.
    ''' </summary>
    Dim SerialW As Boolean

    ''' <summary>
    ''' Clearing AccFlag makes a running F1 loop leave at its next round, and the timer is stopped
    ''' before the device writes so that no A/D poll runs after them. In Cmd.Clb mode the serial
    ''' number is saved only if SerialW is set, and the calibration mode parameter is set back to 0,
    ''' pairing with the -1 written in Load.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim ret As Integer

        AccFlag = False
        CalibTimer.Enabled = False
        CalibTimer.Stop()

        If (PublicModule.CmdMap = Cmd.Clb) Then
            If (SerialW = True) Then
                ret = UsbModule.ParamWrite(CMD_ID_V2.SAV_SEN_SERIAL, 1)
                If (ret <> 0) Then
                    ' The failure goes to MainForm's result box because this dialog closes right
                    ' after.
                    MainForm.ResultBox.Text = "センサのシリアル番号 保存エラー"
                End If
            End If
            ret = UsbModule.ParamWrite(PublicModule.CalibModeSet, 0)
            If (ret <> 0) Then
                TextBox1.Text = "校正モード 設定エラー"
            End If
        End If


        ' The dialog result is OK whatever the write results were; failures show up only as
        ' messages.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Assigning a NumericUpDown's Value raises its ValueChanged handler when the value changes, so
    ''' these assignments also refresh tmpSenNum and the tmp fields. SenNumUpDn receives the current
    ''' SenNum, so its handler finds no change and writes nothing to the device. A value outside a
    ''' control's Minimum to Maximum range makes the assignment throw.
    ''' </summary>
    Private Sub CalibDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ret As Boolean
        Dim ret2 As Integer

        If (PublicModule.CmdMap = Cmd.Clb) Then
            ' Writes -1 to the calibration mode parameter; OK_Button_Click writes 0 back, so the
            ' two calls must stay paired.
            ret2 = UsbModule.ParamWrite(PublicModule.CalibModeSet, -1)
            If (ret2 <> 0) Then
                TextBox1.Text = "校正モード 設定エラー"
            End If
        End If

        SenNumUpDn.Value = PublicModule.SenNum

        ' Changing the index raises ComboBox1_SelectedIndexChanged, which enables the Y group so
        ' the timer polls the Y axis first.
        ComboBox1.SelectedIndex = 0

        ' The underscore-named ids are used only for Cmd.Inf; the same two-way split repeats in
        ' every handler below.
        If (PublicModule.CmdMap = Cmd.Inf) Then
            ret = MainForm.ReadParam(Cmd.Y_Fact, 0, PublicModule.Y_Factor)
        Else
            ret = MainForm.ReadParam(Cmd.YFact, 0, PublicModule.Y_Factor)
        End If
        ' On a read failure tmpYfact and the control keep their earlier values, and the Zero and
        ' Full steps later compare against those.
        If (ret = False) Then
            TextBox1.Text = "Y軸センサ校正時の荷重倍率 読み出しエラー"
        Else
            tmpYfact = PublicModule.Y_Factor
            YAxisFactUpDn.Value = PublicModule.Y_Factor
        End If

        If (PublicModule.CmdMap = Cmd.Inf) Then
            ret = MainForm.ReadParam(Cmd.Z_Fact, 0, PublicModule.Z_Factor)
        Else
            ret = MainForm.ReadParam(Cmd.ZFact, 0, PublicModule.Z_Factor)
        End If
        If (ret = False) Then
            TextBox1.Text = "Z軸センサ校正時の荷重倍率 読み出しエラー"
        Else
            tmpZfact = PublicModule.Z_Factor
            ZAxisFactUpDn.Value = PublicModule.Z_Factor
        End If

        ' Full scales are taken from values already held in PublicModule; no device read is made
        ' for them here.
        tmpY_Max = PublicModule.YFullSc
        YAxisMaxUpDn.Value = PublicModule.YFullSc

        tmpZ_Max = PublicModule.MaxLod
        ZAxisMaxUpDn.Value = PublicModule.MaxLod


        'Y軸Zero、Full取得フラグ 初期化
        YcalibEnd = CalibStop
        'Z軸Zero、Full取得フラグ 初期化
        ZcalibEnd = CalibStop

        ' SerialW starts False, so OK saves the serial number only after a Zero button wrote it
        ' during this dialog.
        If (PublicModule.CmdMap = Cmd.Clb) Then
            SerialUpDn.Value = PublicModule.SensorSerial
            SerialW = False
            SerialUpDn.ReadOnly = False
            SerialUpDn.Enabled = True
            SerialUpDn.Visible = True
            SerialLbl.Visible = True
        Else
            SerialUpDn.Enabled = False
            SerialUpDn.Visible = False
            SerialLbl.Visible = False
        End If


        ' Polling starts only after all controls are filled.
        CalibTimer.Start()
        CalibTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the current A/D value of whichever axis group is enabled. ComboBox1 enables exactly
    ''' one group, so only one axis is read per tick. A failed read goes only to debug output and
    ''' leaves the last value on screen, and DoEvents lets pending UI messages run.
    ''' </summary>
    Private Sub CalibTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalibTimer.Tick


        Dim ret As Boolean
        Dim param As Integer

        If (YCalibGrBox.Enabled = True) Then

            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret = MainForm.ReadParam(CMD_ID_V1.CHK_Y_AD, 0, param)
            Else
                ret = MainForm.ReadParam(CMD_ID_V2.CHK_Y_AD, 0, param)
            End If
            If (ret = False) Then
                System.Diagnostics.Debug.WriteLine("Parameter Read Error")
            Else
                YAxisAdTxt.Text = param.ToString
            End If
        ElseIf (ZCalibGrBox.Enabled = True) Then
            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret = MainForm.ReadParam(CMD_ID_V1.CHK_Z_AD, 0, param)
            Else
                ret = MainForm.ReadParam(CMD_ID_V2.CHK_Z_AD, 0, param)
            End If
            If (ret = False) Then
                System.Diagnostics.Debug.WriteLine("Parameter Read Error")
            Else
                ZAxisAdTxt.Text = param.ToString
            End If
        End If

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' First step of Y calibration. In Cmd.Clb mode the number from SerialUpDn is written and the
    ''' field made read-only. A failed write shows an error, resets SensorSerial to 0 and leaves
    ''' SerialW unchanged, but calibration goes on. The factor and max controls stay read-only until
    ''' Register clears that.
    ''' </summary>
    Private Sub YAxisZeroBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YAxisZeroBtn.Click
        Dim ret As Boolean
        Dim ret2 As Integer

        If (PublicModule.CmdMap = Cmd.Clb) Then
            PublicModule.SensorSerial = SerialUpDn.Value
            ret2 = UsbModule.ParamWrite(CMD_ID_V2.SEN_SERIAL, PublicModule.SensorSerial)
            If (ret2 <> 0) Then
                TextBox1.Text = "センサのシリアル番号 設定エラー"
                PublicModule.SensorSerial = 0
            Else
                SerialW = True
            End If
            SerialUpDn.ReadOnly = True
        End If

        YAxisFactUpDn.ReadOnly = True
        YAxisMaxUpDn.ReadOnly = True

        TextBox1.Text = ""

        ' The factor is resent when it differs from tmpYfact or bit 1 of Y_CalibParam for the
        ' current sensor is clear. Example: with Y_CalibParam(SenNum) = 2 and an unchanged factor,
        ' (2 And 1) = 0, so the factor is written and the entry becomes 3. A later press then
        ' skips the write.
        If (PublicModule.Y_Factor <> tmpYfact) Or ((PublicModule.Y_CalibParam(PublicModule.SenNum) And 1) <> 1) Then
            PublicModule.Y_Factor = tmpYfact

            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret2 = UsbModule.ParamWrite(PublicModule.Y_FactorSet, PublicModule.Y_Factor)
            Else
                ret2 = UsbModule.ParamWrite(PublicModule.YFactSet, PublicModule.Y_Factor)
            End If

            If (ret2 <> 0) Then
                TextBox1.Text = "Y軸の荷重倍率 設定エラー"
                ' Leaving here skips the measurement and leaves bit 1 clear, so the next press
                ' tries the write again.
                Exit Sub
            End If
            PublicModule.Y_CalibParam(PublicModule.SenNum) = (PublicModule.Y_CalibParam(PublicModule.SenNum) Or 1)
        End If

        ' Bit 2 plays the same role for the full scale, which is compared with tmpY_Max.
        If (PublicModule.YFullSc <> tmpY_Max) Or ((PublicModule.Y_CalibParam(PublicModule.SenNum) And 2) <> 2) Then

            PublicModule.YFullSc = tmpY_Max

            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret2 = UsbModule.ParamWrite(PublicModule.YMaxLodSet, PublicModule.YFullSc)
            Else
                ret2 = UsbModule.ParamWrite(PublicModule.YFullsSet, PublicModule.YFullSc)
            End If

            If (ret2 <> 0) Then
                TextBox1.Text = "Y軸フルスケール 設定エラー"
                Exit Sub
            End If
            PublicModule.Y_CalibParam(PublicModule.SenNum) = (PublicModule.Y_CalibParam(PublicModule.SenNum) Or 2)
        End If

        ' The value 1 (CalibZero) asks the device for the zero measurement.
        If (PublicModule.CmdMap = Cmd.Inf) Then
            ret2 = UsbModule.ParamWrite(PublicModule.Y_ZeroCalib, CalibZero)
        Else
            ret2 = UsbModule.ParamWrite(PublicModule.YCalibValue, CalibZero)
        End If

        If (ret2 <> 0) Then
            ' A missing sensor is reported as a sensor detection error, not a measurement error.
            If (ret2 = CMD_ERR.ANS_ID_SENSOR_NOT_DETECT) Then
                TextBox1.Text = "センサ検出エラー"
            Else
                TextBox1.Text = "Y軸 Zero値測定エラー"
            End If
        Else
            ' The zero bit is set as soon as the measurement succeeds, even if the read-back below
            ' fails. The buttons advance only after a good read.
            YcalibEnd = YcalibEnd Or CalibZeroEnd

            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret = MainForm.ReadParam(Cmd.Y_Zero, 0, PublicModule.Y_AdZero)
            Else
                ret = MainForm.ReadParam(Cmd.YzeroAD, 0, PublicModule.Y_AdZero)
            End If
            If (ret = False) Then
                TextBox1.Text = "Y軸 Zero値読み出しエラー"
            Else
                TextBox1.Text = PublicModule.Y_AdZero.ToString
                ' Disabling Zero and enabling Full keeps the order Zero before Full; a successful
                ' Register enables Zero again.
                YAxisZeroBtn.Enabled = False
                YAxisFullBtn.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z-axis counterpart of YAxisZeroBtn_Click. It checks Z_CalibParam, tmpZfact, and tmpZ_Max
    ''' against MaxLod, and sets ZcalibEnd.
    ''' </summary>
    Private Sub ZAxisZeroBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZAxisZeroBtn.Click
        Dim ret As Boolean
        Dim ret2 As Integer

        If (PublicModule.CmdMap = Cmd.Clb) Then
            PublicModule.SensorSerial = SerialUpDn.Value
            ret2 = UsbModule.ParamWrite(CMD_ID_V2.SEN_SERIAL, PublicModule.SensorSerial)
            If (ret2 <> 0) Then
                TextBox1.Text = "センサのシリアル番号 設定エラー"
                PublicModule.SensorSerial = 0
            Else
                SerialW = True
            End If
            SerialUpDn.ReadOnly = True
        End If

        ZAxisFactUpDn.ReadOnly = True
        ZAxisMaxUpDn.ReadOnly = True


        TextBox1.Text = ""

        ' Same resend rule as for Y: bit 1 tracks the factor and bit 2 the full scale held in
        ' MaxLod.
        If (PublicModule.Z_Factor <> tmpZfact) Or ((PublicModule.Z_CalibParam(PublicModule.SenNum) And 1) <> 1) Then
            PublicModule.Z_Factor = tmpZfact
            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret2 = UsbModule.ParamWrite(PublicModule.Z_FactorSet, PublicModule.Z_Factor)
            Else
                ret2 = UsbModule.ParamWrite(PublicModule.ZFactSet, PublicModule.Z_Factor)
            End If
            If (ret2 <> 0) Then
                TextBox1.Text = "Z軸の荷重倍率 設定エラー"
                Exit Sub
            End If
            PublicModule.Z_CalibParam(PublicModule.SenNum) = (PublicModule.Z_CalibParam(PublicModule.SenNum) Or 1)
        End If

        If (PublicModule.MaxLod <> tmpZ_Max) Or ((PublicModule.Z_CalibParam(PublicModule.SenNum) And 2) <> 2) Then
            PublicModule.MaxLod = tmpZ_Max

            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret2 = UsbModule.ParamWrite(PublicModule.Z_MaxLodSet, PublicModule.MaxLod)
            Else
                ret2 = UsbModule.ParamWrite(PublicModule.ZFullsSet, PublicModule.MaxLod)
            End If
            If (ret2 <> 0) Then
                TextBox1.Text = "Z軸フルスケール 設定エラー"
                Exit Sub
            End If
            PublicModule.Z_CalibParam(PublicModule.SenNum) = (PublicModule.Z_CalibParam(PublicModule.SenNum) Or 2)
        End If

        If (PublicModule.CmdMap = Cmd.Inf) Then
            ret2 = UsbModule.ParamWrite(PublicModule.Z_ZeroCalib, CalibZero)
        Else
            ret2 = UsbModule.ParamWrite(PublicModule.ZCalibValue, CalibZero)
        End If

        If (ret2 <> 0) Then
            ' A missing sensor gets the detection message instead of the Z zero error.
            If (ret2 = CMD_ERR.ANS_ID_SENSOR_NOT_DETECT) Then
                TextBox1.Text = "センサ検出エラー"
            Else
                TextBox1.Text = "Z軸 Zero値測定エラー"
            End If
        Else
            ZcalibEnd = ZcalibEnd Or CalibZeroEnd

            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret = MainForm.ReadParam(Cmd.Z_Zero, 0, PublicModule.Z_AdZero)
            Else
                ret = MainForm.ReadParam(Cmd.ZzeroAD, 0, PublicModule.Z_AdZero)
            End If
            If (ret = False) Then
                TextBox1.Text = "Z軸 Zero値読み出しエラー"
            Else
                TextBox1.Text = PublicModule.Z_AdZero.ToString
                ' Zero is disabled and Full enabled, so the Z steps follow the same order as Y.
                ZAxisZeroBtn.Enabled = False
                ZAxisFullBtn.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Second step for Y. It rechecks the factor and full scale with the same bit rule as the Zero
    ''' step before measuring. No serial number is written here.
    ''' </summary>
    Private Sub YAxisFullBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YAxisFullBtn.Click
        Dim ret As Boolean
        Dim ret2 As Integer

        TextBox1.Text = ""

        If (PublicModule.Y_Factor <> tmpYfact) Or ((PublicModule.Y_CalibParam(PublicModule.SenNum) And 1) <> 1) Then
            PublicModule.Y_Factor = tmpYfact

            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret2 = UsbModule.ParamWrite(PublicModule.Y_FactorSet, PublicModule.Y_Factor)
            Else
                ret2 = UsbModule.ParamWrite(PublicModule.YFactSet, PublicModule.Y_Factor)
            End If
            If (ret2 <> 0) Then
                TextBox1.Text = "Y軸の荷重倍率 設定エラー"
                Exit Sub
            End If
            PublicModule.Y_CalibParam(PublicModule.SenNum) = (PublicModule.Y_CalibParam(PublicModule.SenNum) Or 1)
        End If

        If (PublicModule.YFullSc <> tmpY_Max) Or ((PublicModule.Y_CalibParam(PublicModule.SenNum) And 2) <> 2) Then
            PublicModule.YFullSc = tmpY_Max

            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret2 = UsbModule.ParamWrite(PublicModule.YMaxLodSet, PublicModule.YFullSc)
            Else
                ret2 = UsbModule.ParamWrite(PublicModule.YFullsSet, PublicModule.YFullSc)
            End If
            If (ret2 <> 0) Then
                TextBox1.Text = "Y軸フルスケール 設定エラー"
                Exit Sub
            End If
            PublicModule.Y_CalibParam(PublicModule.SenNum) = (PublicModule.Y_CalibParam(PublicModule.SenNum) Or 2)
        End If

        If (PublicModule.CmdMap = Cmd.Inf) Then
            ' In Cmd.Inf mode the full measurement uses the same Y_ZeroCalib id as the zero step;
            ' the value 2 (CalibFull) selects the step.
            ret2 = UsbModule.ParamWrite(PublicModule.Y_ZeroCalib, CalibFull)
        Else
            ret2 = UsbModule.ParamWrite(PublicModule.YCalibValue, CalibFull)
        End If

        If (ret2 <> 0) Then
            If (ret2 = CMD_ERR.ANS_ID_SENSOR_NOT_DETECT) Then
                TextBox1.Text = "センサ検出エラー"
            Else
                TextBox1.Text = "Y軸 Full値測定エラー"
            End If
        Else
            ' With the zero bit already set, YcalibEnd becomes 3 here and Register may save.
            YcalibEnd = YcalibEnd Or CalibFullEnd
            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret = MainForm.ReadParam(Cmd.Y_Full, 0, PublicModule.Y_AdFull)
            Else
                ret = MainForm.ReadParam(Cmd.YFullAD, 0, PublicModule.Y_AdFull)
            End If
            If (ret = False) Then
                TextBox1.Text = "Y軸 Full値読み出しエラー"
            Else
                TextBox1.Text = PublicModule.Y_AdFull.ToString

                ' Full is disabled and Register enabled, completing the order Zero, Full,
                ' Register.
                YAxisFullBtn.Enabled = False
                YAxisRegistBtn.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z-axis counterpart of YAxisFullBtn_Click, setting bit 2 of ZcalibEnd on a successful
    ''' measurement.
    ''' </summary>
    Private Sub ZAxisFullBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZAxisFullBtn.Click
        Dim ret As Boolean
        Dim ret2 As Integer

        TextBox1.Text = ""

        If (PublicModule.Z_Factor <> tmpZfact) Or ((PublicModule.Z_CalibParam(PublicModule.SenNum) And 1) <> 1) Then
            PublicModule.Z_Factor = tmpZfact
            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret2 = UsbModule.ParamWrite(PublicModule.Z_FactorSet, PublicModule.Z_Factor)
            Else
                ret2 = UsbModule.ParamWrite(PublicModule.ZFactSet, PublicModule.Z_Factor)
            End If
            If (ret2 <> 0) Then
                TextBox1.Text = "Z軸の荷重倍率 設定エラー"
                Exit Sub
            End If
            PublicModule.Z_CalibParam(PublicModule.SenNum) = (PublicModule.Z_CalibParam(PublicModule.SenNum) Or 1)
        End If

        If (PublicModule.MaxLod <> tmpZ_Max) Or ((PublicModule.Z_CalibParam(PublicModule.SenNum) And 2) <> 2) Then
            PublicModule.MaxLod = tmpZ_Max

            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret2 = UsbModule.ParamWrite(PublicModule.Z_MaxLodSet, PublicModule.MaxLod)
            Else
                ret2 = UsbModule.ParamWrite(PublicModule.ZFullsSet, PublicModule.MaxLod)
            End If
            If (ret2 <> 0) Then
                TextBox1.Text = "Z軸フルスケール 設定エラー"
                Exit Sub
            End If
            PublicModule.Z_CalibParam(PublicModule.SenNum) = (PublicModule.Z_CalibParam(PublicModule.SenNum) Or 2)
        End If

        If (PublicModule.CmdMap = Cmd.Inf) Then
            ret2 = UsbModule.ParamWrite(PublicModule.Z_ZeroCalib, CalibFull)
        Else
            ret2 = UsbModule.ParamWrite(PublicModule.ZCalibValue, CalibFull)
        End If
        If (ret2 <> 0) Then
            If (ret2 = CMD_ERR.ANS_ID_SENSOR_NOT_DETECT) Then
                TextBox1.Text = "センサ検出エラー"
            Else
                TextBox1.Text = "Z軸 Full値測定エラー"
            End If
        Else
            ZcalibEnd = ZcalibEnd Or CalibFullEnd
            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret = MainForm.ReadParam(Cmd.Z_Full, 0, PublicModule.Z_AdFull)
            Else
                ret = MainForm.ReadParam(Cmd.ZFullAD, 0, PublicModule.Z_AdFull)
            End If
            If ret = False Then
                TextBox1.Text = "Z軸 Full値読み出しエラー"
            Else
                TextBox1.Text = PublicModule.Z_AdFull.ToString

                ZAxisFullBtn.Enabled = False
                ZAxisRegistBtn.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the Y calibration when both steps are done. The flag masked with 3 selects one case: 3
    ''' writes CalibSave, 0 shows the no-measurement form, 1 (zero only) the form for a missing full
    ''' value, and 2 (full only) the form for a missing zero value. The flags are not cleared on
    ''' save. Whatever the case, the serial, factor and max controls become editable again.
    ''' </summary>
    Private Sub YAxisRegistBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YAxisRegistBtn.Click
        Dim ret As Integer

        If (PublicModule.CmdMap = Cmd.Clb) Then
            SerialUpDn.ReadOnly = False
        End If

        If (YcalibEnd And (CalibZeroEnd Or CalibFullEnd)) = (CalibZeroEnd Or CalibFullEnd) Then
            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret = UsbModule.ParamWrite(PublicModule.Y_ZeroCalib, CalibSave)
            Else
                ret = UsbModule.ParamWrite(PublicModule.YCalibValue, CalibSave)
            End If

            ' After a good save, Zero is enabled and Register disabled, so the next round starts
            ' at Zero.
            If (ret <> 0) Then
                TextBox1.Text = "Y軸校正値 書き込みエラー"
            Else
                TextBox1.Text = "Y軸校正値 書き込み終了"
                YAxisZeroBtn.Enabled = True
                YAxisRegistBtn.Enabled = False
            End If
        ElseIf (YcalibEnd And (CalibZeroEnd Or CalibFullEnd)) = 0 Then
            CalibErrorNomeas.Show()
        ElseIf (YcalibEnd And (CalibZeroEnd Or CalibFullEnd)) = CalibZeroEnd Then
            CalibErrorFull.Show()
        ElseIf (YcalibEnd And (CalibZeroEnd Or CalibFullEnd)) = CalibFullEnd Then
            CalibErrorZero.Show()
        End If

        YAxisFactUpDn.ReadOnly = False
        YAxisMaxUpDn.ReadOnly = False

    End Sub

    ''' <summary>
    ''' Z-axis counterpart of YAxisRegistBtn_Click, testing ZcalibEnd in the same way.
    ''' </summary>
    Private Sub ZAxisRegistBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZAxisRegistBtn.Click
        Dim ret As Integer

        If (PublicModule.CmdMap = Cmd.Clb) Then
            SerialUpDn.ReadOnly = False
        End If

        If (ZcalibEnd And (CalibZeroEnd Or CalibFullEnd)) = (CalibZeroEnd Or CalibFullEnd) Then
            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret = UsbModule.ParamWrite(PublicModule.Z_ZeroCalib, CalibSave)
            Else
                ret = UsbModule.ParamWrite(PublicModule.ZCalibValue, CalibSave)
            End If

            If (ret <> 0) Then
                TextBox1.Text = "Z軸校正値 書き込みエラー"
            Else
                TextBox1.Text = "Z軸校正値 書き込み終了"
                ZAxisZeroBtn.Enabled = True
                ZAxisRegistBtn.Enabled = False
            End If
        ElseIf (ZcalibEnd And (CalibZeroEnd Or CalibFullEnd)) = 0 Then
            CalibErrorNomeas.Show()
        ElseIf (ZcalibEnd And (CalibZeroEnd Or CalibFullEnd)) = CalibZeroEnd Then
            CalibErrorFull.Show()
        ElseIf (ZcalibEnd And (CalibZeroEnd Or CalibFullEnd)) = CalibFullEnd Then
            CalibErrorZero.Show()
        End If

        ZAxisFactUpDn.ReadOnly = False
        ZAxisMaxUpDn.ReadOnly = False

    End Sub

    ''' <summary>
    ''' These four handlers copy the control value into its tmp field. Value is a Decimal, and the
    ''' implicit conversion to Integer rounds any fraction.
    ''' </summary>
    Private Sub YAxisMaxUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YAxisMaxUpDn.ValueChanged
        tmpY_Max = YAxisMaxUpDn.Value
    End Sub

    Private Sub YAxisFactUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YAxisFactUpDn.ValueChanged
        tmpYfact = YAxisFactUpDn.Value
    End Sub

    Private Sub ZAxisMaxUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZAxisMaxUpDn.ValueChanged
        tmpZ_Max = ZAxisMaxUpDn.Value
    End Sub

    Private Sub ZAxisFactUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZAxisFactUpDn.ValueChanged
        tmpZfact = ZAxisFactUpDn.Value
    End Sub

    ''' <summary>
    ''' Applies a new sensor number. PublicModule.SenNum also indexes Y_CalibParam and Z_CalibParam,
    ''' so after a change the next Zero or Full step tests the bits of the new sensor and resends
    ''' its values if they are clear.
    ''' </summary>
    Private Sub SenNumUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SenNumUpDn.ValueChanged
        Dim ret As Integer
        Dim prevSenNum As Integer = PublicModule.SenNum

        tmpSenNum = SenNumUpDn.Value
        ' The device is written only when the number changes. On a failed write the message goes
        ' to MainForm, because this dialog closes, and the device's sensor number stays.
        If (PublicModule.SenNum <> tmpSenNum) Then
            PublicModule.SenNum = tmpSenNum
            If (PublicModule.CmdMap = Cmd.Inf) Then
                ret = UsbModule.ParamWrite(PublicModule.Sen_NumberSet, PublicModule.SenNum)
            Else
                ret = UsbModule.ParamWrite(PublicModule.SenNumSet, PublicModule.SenNum)
            End If

            If (ret <> 0) Then
                MainForm.ResultBox.Text = "センサー設定エラー"
                ' tmpSenNum falls back to the old number, which the assignment after the If writes
                ' back into PublicModule.SenNum.
                tmpSenNum = prevSenNum
                Me.Close()
            End If
        End If
        ' On success this repeats the assignment above; on failure it restores the previous
        ' number.
        PublicModule.SenNum = tmpSenNum

    End Sub

    ''' <summary>
    ''' F1 runs a sampling session that stops the timer so its polls do not mix with the measurement
    ''' commands. Up to six rounds each measure Y and then Z. Each measurement writes 0 to the
    ''' axis's ACC_MEAS id, polls that id until it reads 0, then reads the ACC_VAL id. Any failure
    ''' shows a message, restarts the timer and exits through the Using block, which closes the
    ''' file.
    ''' </summary>
    Private Sub CalibDialog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim ret As Integer
        Dim ret2 As Boolean
        Dim YAd As Integer
        Dim ZAd As Integer
        Dim yAdBuf As Integer
        Dim ZadBuf As Integer
        Dim i As Integer
        ' Six-element Short arrays (indexes 0 to 5) take one value per round; an Integer outside
        ' the Short range makes the assignment throw an OverflowException.
        Dim AdAvg(5) As Short
        Dim AdAvg2(5) As Short

        If (e.KeyCode = Keys.F1) Then
            ' StreamWriter with a path creates or overwrites the file on every F1 press. If the
            ' path cannot be opened, or the file is still open from an F1 press whose sampling
            ' runs, the error is shown and the timer keeps running. Layout: a start time line, one
            ' "Y,Z" line per sample, then an end time line.
            Dim DataSave As System.IO.StreamWriter
            Try
                DataSave = New System.IO.StreamWriter("e:\data.csv")
            Catch ex As System.IO.IOException
                TextBox1.Text = "e:\data.csv 書き込みエラー"
                Exit Sub
            End Try
            Using DataSave

                ' Pending messages run before the timer stops. Setting AccFlag lets the loop go on
                ' until OK_Button_Click clears it.
                Application.DoEvents()
                CalibTimer.Stop()
                AccFlag = True

                DataSave.WriteLine(Format(Now, "HH:mm:ss"))

                ' AccFlag is checked at the start of each round because the DoEvents calls let
                ' OK_Button_Click run mid-session. A round already started finishes before Exit
                ' For.
                For i = 0 To 5
                    If (AccFlag = True) Then
                        If (PublicModule.CmdMap = Cmd.Inf) Then
                            ret = UsbModule.ParamWrite(CMD_ID_V1.Y_ACC_MEAS, 0)
                        Else
                            ret = UsbModule.ParamWrite(CMD_ID_V2.Y_ACC_MEAS, 0)
                        End If
                        If (ret <> 0) Then
                            If (ret = CMD_ERR.ANS_ID_SENSOR_NOT_DETECT) Then
                                TextBox1.Text = "センサ検出 エラー"
                            Else
                                TextBox1.Text = "Y軸応力センサの積算値測定 エラー"
                            End If
                            CalibTimer.Start()
                            Exit Sub
                        End If

                        Application.DoEvents()

                        ' Seeding with 1 forces at least one status read. Polling goes on as long
                        ' as reads succeed and return nonzero, and DoEvents keeps the UI
                        ' responsive meanwhile.
                        yAdBuf = 1
                        Do While yAdBuf <> 0

                            If (PublicModule.CmdMap = Cmd.Inf) Then
                                ret2 = MainForm.ReadParam(CMD_ID_V1.Y_ACC_MEAS, 0, yAdBuf)
                            Else
                                ret2 = MainForm.ReadParam(CMD_ID_V2.Y_ACC_MEAS, 0, yAdBuf)
                            End If

                            If ret2 = False Then
                                TextBox1.Text = "Y軸応力センサの積算値測定 エラー"
                                CalibTimer.Start()
                                Exit Sub
                            End If
                            Application.DoEvents()
                        Loop

                        If (PublicModule.CmdMap = Cmd.Inf) Then
                            ret2 = MainForm.ReadParam(CMD_ID_V1.Y_ACC_VAL, 0, YAd)
                        Else
                            ret2 = MainForm.ReadParam(CMD_ID_V2.Y_ACC_VAL, 0, YAd)
                        End If

                        If (ret2 = False) Then
                            TextBox1.Text = "Y軸応力センサの積算値読み出し エラー"
                            CalibTimer.Start()
                            Exit Sub
                        End If

                        YAxisAdTxt.Text = YAd.ToString
                        AdAvg(i) = YAd
                        DataSave.Write(AdAvg(i).ToString)
                        DataSave.Write(",")
                        Application.DoEvents()

                        If (PublicModule.CmdMap = Cmd.Inf) Then
                            ret = UsbModule.ParamWrite(CMD_ID_V1.Z_ACC_MEAS, 0)
                        Else
                            ret = UsbModule.ParamWrite(CMD_ID_V2.Z_ACC_MEAS, 0)
                        End If

                        If (ret <> 0) Then
                            If (ret = CMD_ERR.ANS_ID_SENSOR_NOT_DETECT) Then
                                TextBox1.Text = "センサ検出 エラー"
                            Else
                                TextBox1.Text = "Z軸荷重センサの積算値測定 エラー"
                            End If
                            CalibTimer.Start()
                            Exit Sub
                        End If
                        Application.DoEvents()

                        ' Same start-and-poll sequence for the Z axis.
                        ZadBuf = 1
                        Do While ZadBuf <> 0

                            If (PublicModule.CmdMap = Cmd.Inf) Then
                                ret2 = MainForm.ReadParam(CMD_ID_V1.Z_ACC_MEAS, 0, ZadBuf)
                            Else
                                ret2 = MainForm.ReadParam(CMD_ID_V2.Z_ACC_MEAS, 0, ZadBuf)
                            End If

                            If ret2 = False Then
                                TextBox1.Text = "Z軸荷重センサの積算値測定 エラー"
                                CalibTimer.Start()
                                Exit Sub
                            End If
                            Application.DoEvents()
                        Loop

                        If (PublicModule.CmdMap = Cmd.Inf) Then
                            ret2 = MainForm.ReadParam(CMD_ID_V1.Z_ACC_VAL, 0, ZAd)
                        Else
                            ret2 = MainForm.ReadParam(CMD_ID_V2.Z_ACC_VAL, 0, ZAd)
                        End If

                        If (ret2 = False) Then
                            TextBox1.Text = "Z軸荷重センサの積算値読み出し エラー"
                            CalibTimer.Start()
                            Exit Sub
                        End If

                        ZAxisAdTxt.Text = ZAd.ToString
                        AdAvg2(i) = ZAd
                        DataSave.WriteLine(AdAvg2(i).ToString)
                        ' The round index, 0 to 5, serves as a progress display in TextBox1.
                        TextBox1.Text = i.ToString
                        Application.DoEvents()
                    Else
                        Exit For
                    End If
                Next i

                ' The end time line is written only when the loop completes or leaves by Exit For;
                ' the error exits skip it.
                DataSave.WriteLine(Format(Now, "HH:mm:ss"))
                DataSave.Close()
                TextBox1.Text = "Data Write End"

                ' If OK cleared AccFlag during sampling, the timer stays stopped, as
                ' OK_Button_Click left it.
                If (AccFlag = True) Then
                    CalibTimer.Start()
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Index 1 selects the Z axis, and any other index, including the 0 set in Load, selects Y. The
    ''' enabled group decides which A/D value CalibTimer_Tick shows.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If (ComboBox1.SelectedIndex = 1) Then
            YCalibGrBox.Enabled = False
            ZCalibGrBox.Enabled = True
        Else
            YCalibGrBox.Enabled = True
            ZCalibGrBox.Enabled = False
        End If
    End Sub

End Class
