''' <summary>
''' Lets the user edit the measurement settings, which live in shared variables. Each setting is
''' staged in a tmp field while the dialog is open. Load copies the shared values into the tmp
''' fields and controls, and each control handler updates its tmp field and keeps the start/end load
''' spinners' limits consistent. OK writes every changed value to the device through ParamWrite (V1
''' or V2 ids, chosen by CmdMap), then asks the device to commit to EEPROM. The sensor number is the
''' exception: it is written and the new sensor's calibration re-read as soon as its spinner
''' changes. psetdlg_res tells the caller whether OK or Cancel closed the dialog.
''' </summary>
Public Class ParaSetDialog

    ''' <summary>
    ''' Pending copies of the shared settings. Load and speed fields hold the spinner value times
    ''' 100, so a spinner at 3 gives 300; tmpYDist holds the spinner value unscaled.
    ''' </summary>
    Dim tmpSenNum As Int16 = 1
    Dim tmpMeasMode As Int16        '測定モード (内部処理 0:通常測定, 1:硬度測定, 2:定荷重測定)
    Dim tmpSmpSpd As Int16          'サンプル(測定)速度
    Dim tmpStaLod As Int16
    Dim tmpEndLod As Int16
    Dim tmpYSpd As Int16            'Y軸移動速度
    Dim tmpYDist As Int16           'Y軸移動距離
    Dim tmpZSpd As Int16            'Z軸押し込み速度

    ''' <summary>
    ''' Set by any successful ParamWrite, here or in SensorUpDn_ValueChanged; when set, OK ends with
    ''' the EEPROM write command.
    ''' </summary>
    Dim chgflg As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim b(31) As Char

        Dim i, prog As Integer

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' SensorUpDn_ValueChanged already writes the sensor and copies it into SenNum on success,
        ' and restores tmpSenNum on failure, so this branch normally finds the two equal.
        If SenNum <> tmpSenNum Then
            SenNum = tmpSenNum
            ' CmdMap picks the parameter numbering.
            If CmdMap = Cmd.Inf Then
                prog = ParamWrite(CMD_ID_V1.CUR_SENSOR, SenNum)
            Else
                prog = ParamWrite(CMD_ID_V2.CUR_SENSOR, SenNum)
            End If
            If prog = 0 Then
                chgflg = True
            Else
                ' Each failure overwrites ResultBox, so only the last failing parameter's message
                ' stays visible.
                MainForm.ResultBox.Text = "センサー設定エラー"
            End If
        End If

        If MeasMode <> tmpMeasMode Then
            MeasMode = tmpMeasMode
            If CmdMap = Cmd.Inf Then
                prog = ParamWrite(CMD_ID_V1.MEAS_MODE, MeasMode)
            Else
                prog = ParamWrite(CMD_ID_V2.MEAS_MODE, MeasMode)
            End If
            If prog = 0 Then
                chgflg = True
            Else
                MainForm.ResultBox.Text = "測定モード設定エラー"
            End If
        End If

        ' In HR mode the sample speed is written as 6 on every OK, even when unchanged, so a
        ' successful write also sets chgflg and triggers the EEPROM write.
        If MeasMode = HR Then
            SmpSpd = 6
            If CmdMap = Cmd.Inf Then
                prog = ParamWrite(CMD_ID_V1.SAMP_SPEED, 6)
            Else
                prog = ParamWrite(CMD_ID_V2.SAMP_SPEED, 6)
            End If
            If prog = 0 Then
                chgflg = True
            Else
                MainForm.ResultBox.Text = "サンプリング速度設定エラー"
            End If
        Else
            If SmpSpd <> tmpSmpSpd Then
                SmpSpd = tmpSmpSpd
                If CmdMap = Cmd.Inf Then
                    prog = ParamWrite(CMD_ID_V1.SAMP_SPEED, SmpSpd)
                Else
                    prog = ParamWrite(CMD_ID_V2.SAMP_SPEED, SmpSpd)
                End If
                If prog = 0 Then
                    chgflg = True
                Else
                    MainForm.ResultBox.Text = "サンプリング速度設定エラー"
                End If
            End If
        End If

        ' StaLod and the fields below are already in hundredths, so they go to the device without
        ' conversion.
        If StaLod <> tmpStaLod Then
            StaLod = tmpStaLod
            If CmdMap = Cmd.Inf Then
                prog = ParamWrite(CMD_ID_V1.Z_STA_LOD, StaLod)
            Else
                prog = ParamWrite(CMD_ID_V2.Z_STA_LOD, StaLod)
            End If
            If prog = 0 Then
                chgflg = True
            Else
                MainForm.ResultBox.Text = "Z軸測定開始負荷設定エラー"
            End If
        End If

        If EndLod <> tmpEndLod Then
            EndLod = tmpEndLod
            If CmdMap = Cmd.Inf Then
                prog = ParamWrite(CMD_ID_V1.Z_END_LOD, EndLod)
            Else
                prog = ParamWrite(CMD_ID_V2.Z_END_LOD, EndLod)
            End If
            If prog = 0 Then
                chgflg = True
            Else
                MainForm.ResultBox.Text = "Z軸測定終了負荷設定エラー"
            End If
        End If

        If YSpd <> tmpYSpd Then
            YSpd = tmpYSpd
            If CmdMap = Cmd.Inf Then
                prog = ParamWrite(CMD_ID_V1.Y_AXIS_SPD, YSpd)
            Else
                prog = ParamWrite(CMD_ID_V2.Y_AXIS_SPD, YSpd)
            End If
            If prog = 0 Then
                chgflg = True
            Else
                MainForm.ResultBox.Text = "Y軸移動速度設定エラー"
            End If
        End If

        If ZSpd <> tmpZSpd Then
            ZSpd = tmpZSpd
            If CmdMap = Cmd.Inf Then
                prog = ParamWrite(CMD_ID_V1.Z_AXIS_SPD, ZSpd)
            Else
                prog = ParamWrite(CMD_ID_V2.Z_AXIS_SPD, ZSpd)
            End If
            If prog = 0 Then
                chgflg = True
            Else
                MainForm.ResultBox.Text = "Z軸移動速度設定エラー"
            End If
        End If

        If YDist <> tmpYDist Then
            YDist = tmpYDist
            If CmdMap = Cmd.Inf Then
                prog = ParamWrite(CMD_ID_V1.TEST_DIST, YDist)
            Else
                prog = ParamWrite(CMD_ID_V2.TEST_DIST, YDist)
            End If
            If prog = 0 Then
                chgflg = True
            Else
                MainForm.ResultBox.Text = "Y軸移動距離設定エラー"
            End If
        End If

        ' Only one EEPROM commit is sent, after all parameter writes; it is skipped when no write
        ' succeeded.
        If chgflg Then
            If CmdMap = Cmd.Inf Then
                prog = ParamWrite(CMD_ID_V1.WRITE_EEP, 1)
            Else
                prog = ParamWrite(CMD_ID_V2.WRITE_EEP, 1)
            End If
            If prog <> 0 Then
                MainForm.ResultBox.Text = "EEPROM書き込みエラー"
            End If
        End If

        ' サンプル名 & オペレータ
        b = SampleTxtBox.Text
        ' Pads the 32-character Sample buffer with spaces; text longer than 32 characters is cut
        ' at 32. Empty text fills all 32 with spaces, because b(i) is read only while i is below
        ' the length.
        For i = 0 To 31
            If i < SampleTxtBox.Text.Length Then
                Sample(i) = b(i)
            Else
                Sample(i) = " "c
            End If
        Next

        b = OpeTxtBox.Text
        For i = 0 To 31
            If i < OpeTxtBox.Text.Length Then
                MOperator(i) = b(i)
            Else
                MOperator(i) = " "c
            End If
        Next

        ' Read by the caller after the dialog closes.
        psetdlg_res = True

        Me.Close()

    End Sub

    ''' <summary>
    ''' Changes already sent by SensorUpDn_ValueChanged stay in place; only the staged tmp values
    ''' are dropped.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        psetdlg_res = False
        Me.Close()
    End Sub

    Private Sub NormalRdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalRdoBtn.CheckedChanged
        ' CheckedChanged also fires on unchecking, so only the newly checked button acts.
        If NormalRdoBtn.Checked Then
            ' Leaving constant-load mode turns its single load into the end load and resets start
            ' to 0. For example, tmpStaLod 500 gives end 5, then start 0. Each assignment runs the
            ' spinners' own handlers, which update tmpEndLod and tmpStaLod.
            If tmpMeasMode = CONST_MODE Then
                EndLodUpDn.Value = tmpStaLod / 100
                StaLodUpDn.Value = 0
            End If
            ' Re-pins the limits so start can never exceed end, nor end fall below start.
            EndLodUpDn.Minimum = StaLodUpDn.Value
            StaLodUpDn.Maximum = EndLodUpDn.Value
            tmpMeasMode = NORMAL
            EndLodLabel.Enabled = True
            EndLodUpDn.Enabled = True
            EndLodUnitLabel.Enabled = True
            YAxisSpdLabel.Enabled = True
            YAxisSpdUnitLabel.Enabled = True
            YAxisSpdUpDn.Enabled = True
            YDistUpDn.Enabled = True
            YDistLabel.Enabled = True
            YDistUnitLabel.Enabled = True
            ZSpdULbl.Enabled = False
            ZSpdUpDn.Enabled = False
            ZSpdLbl.Enabled = False
        End If

    End Sub

    Private Sub HRRdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HRRdoBtn.CheckedChanged
        If HRRdoBtn.Checked Then
            ' A sensor whose full scale is below 15 cannot take the fixed HR end load, so the
            ' choice is switched back to normal; that raises NormalRdoBtn's handler.
            If MaxLod < 15 Then
                NormalRdoBtn.Checked = True
                Exit Sub
            End If
            tmpMeasMode = HR
            ' HR uses fixed loads of 15 and 3 (1500 and 300 in hundredths). End is set before
            ' start so that the end handler raises the start spinner's maximum to 15 first.
            tmpEndLod = 1500
            EndLodUpDn.Value = tmpEndLod / 100
            tmpStaLod = 300
            StaLodUpDn.Value = tmpStaLod / 100
            EndLodUpDn.Minimum = StaLodUpDn.Value
            StaLodUpDn.Maximum = EndLodUpDn.Value
            tmpSmpSpd = 6
            SmpSpd6RdoBtn.Checked = True
            EndLodLabel.Enabled = True
            EndLodUpDn.Enabled = True
            EndLodUnitLabel.Enabled = True
            YAxisSpdLabel.Enabled = False
            YAxisSpdUnitLabel.Enabled = False
            YAxisSpdUpDn.Enabled = False
            YDistUpDn.Enabled = False
            YDistLabel.Enabled = False
            YDistUnitLabel.Enabled = False
            ZSpdULbl.Enabled = True
            ZSpdUpDn.Enabled = True
            ZSpdLbl.Enabled = True
        End If
    End Sub

    Private Sub ConstRdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConstRdoBtn.CheckedChanged
        If ConstRdoBtn.Checked Then
            ' Coming from normal or HR, the old end load becomes the constant load. For example,
            ' end 2000 gives start 20, with end pinned to MaxLod.
            If tmpMeasMode = NORMAL Or tmpMeasMode = HR Then
                StaLodUpDn.Value = tmpEndLod / 100
                EndLodUpDn.Value = MaxLod
            End If
            tmpMeasMode = CONST_MODE
            ' Repeated outside the If so the end is pinned to MaxLod even when Load selects this
            ' mode with tmpMeasMode already CONST_MODE.
            EndLodUpDn.Value = MaxLod
            EndLodUpDn.Minimum = StaLodUpDn.Value
            StaLodUpDn.Maximum = EndLodUpDn.Value
            ' The end load is not used here, so its controls are disabled.
            EndLodLabel.Enabled = False
            EndLodUpDn.Enabled = False
            EndLodUnitLabel.Enabled = False
            YAxisSpdLabel.Enabled = True
            YAxisSpdUnitLabel.Enabled = True
            YAxisSpdUpDn.Enabled = True
            YDistUpDn.Enabled = True
            YDistLabel.Enabled = True
            YDistUnitLabel.Enabled = True
            ZSpdULbl.Enabled = False
            ZSpdUpDn.Enabled = False
            ZSpdLbl.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Button n sets tmpSmpSpd to n, matching the Select Case in Load and the value OK writes.
    ''' </summary>
    Private Sub SmpSpd1RdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmpSpd1RdoBtn.CheckedChanged
        tmpSmpSpd = 1
    End Sub

    Private Sub SmpSpd2RdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmpSpd2RdoBtn.CheckedChanged
        tmpSmpSpd = 2
    End Sub


    Private Sub SmpSpd3RdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmpSpd3RdoBtn.CheckedChanged
        tmpSmpSpd = 3
    End Sub

    Private Sub SmpSpd4RdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmpSpd4RdoBtn.CheckedChanged
        tmpSmpSpd = 4
    End Sub

    Private Sub SmpSpd5RdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmpSpd5RdoBtn.CheckedChanged
        tmpSmpSpd = 5
    End Sub

    Private Sub SmpSpd6RdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmpSpd6RdoBtn.CheckedChanged
        tmpSmpSpd = 6
    End Sub

    Private Sub StaLodUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StaLodUpDn.ValueChanged
        ' Example: start set to 8 while end is 5 gives tmpStaLod 800 and raises end to 8. Raising
        ' end runs the end handler, which sets tmpEndLod to 800.
        tmpStaLod = StaLodUpDn.Value * 100
        If EndLodUpDn.Value < StaLodUpDn.Value Then
            EndLodUpDn.Value = StaLodUpDn.Value
        End If
        EndLodUpDn.Minimum = StaLodUpDn.Value
    End Sub

    Private Sub EndLodUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndLodUpDn.ValueChanged
        ' Mirror of the start handler: lowering end below start pulls start down with it, then
        ' caps start's maximum at the new end.
        tmpEndLod = EndLodUpDn.Value * 100
        If EndLodUpDn.Value < StaLodUpDn.Value Then
            StaLodUpDn.Value = EndLodUpDn.Value
        End If
        StaLodUpDn.Maximum = EndLodUpDn.Value
    End Sub

    Private Sub YAxisSpdUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YAxisSpdUpDn.ValueChanged
        ' Hundredths, as OK writes it and as Load divides it back.
        tmpYSpd = YAxisSpdUpDn.Value * 100
    End Sub

    Private Sub YDistUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YDistUpDn.ValueChanged
        ' Unscaled, unlike the other spinners; Load assigns YDist straight to the spinner.
        tmpYDist = YDistUpDn.Value
    End Sub

    Private Sub ParaSetDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Starts clear each time the dialog opens, so only writes made during this opening trigger
        ' the EEPROM commit.
        chgflg = False

        SampleTxtBox.Text = New String(Sample)      ' 字配列を表示
        OpeTxtBox.Text = New String(MOperator)

        ' tmpSenNum is set before the spinner, so SensorUpDn_ValueChanged sees no change and sends
        ' nothing to the device.
        tmpSenNum = SenNum
        SensorUpDn.Value = SenNum

        ' Set before checking the radio button so the mode handlers see no mode change and skip
        ' their load conversions. The HR handler still forces its fixed loads and speed, but the
        ' stored values assigned below replace them; if MaxLod is below 15, the mode falls back to
        ' normal.
        tmpMeasMode = MeasMode
        Select Case MeasMode
            Case NORMAL
                NormalRdoBtn.Checked = True
            Case HR
                HRRdoBtn.Checked = True
            Case CONST_MODE
                ConstRdoBtn.Checked = True
        End Select

        tmpYDist = YDist
        YDistUpDn.Value = YDist

        tmpSmpSpd = SmpSpd
        Select Case SmpSpd
            Case 1
                SmpSpd1RdoBtn.Checked = True
            Case 2
                SmpSpd2RdoBtn.Checked = True
            Case 3
                SmpSpd3RdoBtn.Checked = True
            Case 4
                SmpSpd4RdoBtn.Checked = True
            Case 5
                SmpSpd5RdoBtn.Checked = True
            Case 6
                SmpSpd6RdoBtn.Checked = True
        End Select

        tmpYSpd = YSpd
        YAxisSpdUpDn.Value = YSpd / 100

        tmpZSpd = ZSpd
        ZSpdUpDn.Value = ZSpd / 100

        MaxLodTxtBox.Text = MaxLod.ToString

        tmpStaLod = StaLod
        ' Start is applied before end and before the limits are tightened, so neither value hits a
        ' limit left by the mode handler. Limits left by an earlier opening are first widened to
        ' take the stored loads.
        StaLodUpDn.Maximum = Math.Max(MaxLod, StaLod / 100)
        EndLodUpDn.Maximum = Math.Max(MaxLod, EndLod / 100)
        StaLodUpDn.Value = StaLod / 100
        tmpEndLod = EndLod
        EndLodUpDn.Value = EndLod / 100
        ' After the stored end load is placed, its limit is tightened to the sensor's full scale.
        EndLodUpDn.Maximum = MaxLod
        EndLodUpDn.Minimum = StaLodUpDn.Value
        StaLodUpDn.Maximum = EndLodUpDn.Value

        ' Load shows the serial only for Cmd.Clb, while the sensor handler shows it for any map
        ' other than Cmd.Inf.
        If CmdMap = Cmd.Clb Then
            SerialTxtBox.Text = SensorSerial.ToString
        End If

        If CmdMap = Cmd.Inf Then
            ' Refreshes the shared calibration values for the current sensor; a failed read is
            ' only logged to debug output and leaves the old value in place.
            If Not MainForm.ReadParam(CMD_ID_V1.Y_CALIB_ZERO, 0, Y_AdZero) Then
                Debug.WriteLine("Parameter Read Error")
            End If
        Else
            If Not MainForm.ReadParam(CMD_ID_V2.Y_CALIB_ZERO, 0, Y_AdZero) Then
                Debug.WriteLine("Parameter Read Error")
            End If
        End If

        If CmdMap = Cmd.Inf Then
            If Not MainForm.ReadParam(CMD_ID_V1.Y_CALIB_FULL, 0, Y_AdFull) Then
                Debug.WriteLine("Parameter Read Error")
            End If
        Else
            If Not MainForm.ReadParam(CMD_ID_V2.Y_CALIB_FULL, 0, Y_AdFull) Then
                Debug.WriteLine("Parameter Read Error")
            End If
        End If

        If CmdMap = Cmd.Inf Then
            If Not MainForm.ReadParam(CMD_ID_V1.Z_CALIB_ZERO, 0, Z_AdZero) Then
                Debug.WriteLine("Parameter Read Error")
            End If
        Else
            If Not MainForm.ReadParam(CMD_ID_V2.Z_CALIB_ZERO, 0, Z_AdZero) Then
                Debug.WriteLine("Parameter Read Error")
            End If
        End If

        If CmdMap = Cmd.Inf Then
            If Not MainForm.ReadParam(CMD_ID_V1.Z_CALIB_FULL, 0, Z_AdFull) Then
                Debug.WriteLine("Parameter Read Error")
            End If
        Else
            If Not MainForm.ReadParam(CMD_ID_V2.Z_CALIB_FULL, 0, Z_AdFull) Then
                Debug.WriteLine("Parameter Read Error")
            End If
        End If

    End Sub

    Private Sub SensorUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SensorUpDn.ValueChanged
        Dim work As Int32
        Dim result As Boolean
        ' Acts only on a real change. Resetting the spinner after a failed write re-enters this
        ' handler, which then finds tmpSenNum equal and stops.
        If tmpSenNum <> SensorUpDn.Value Then
            tmpSenNum = SensorUpDn.Value
            ' Unlike the other settings, the sensor change is sent at once rather than on OK,
            ' because the calibration reads below apply to the selected sensor.
            If tmpSenNum <> SenNum Then
                If CmdMap = Cmd.Inf Then
                    work = ParamWrite(CMD_ID_V1.CUR_SENSOR, tmpSenNum)
                Else
                    work = ParamWrite(CMD_ID_V2.CUR_SENSOR, tmpSenNum)
                End If
                If work = 0 Then
                    SenNum = tmpSenNum
                    chgflg = True
                Else
                    ' tmpSenNum is restored before the spinner, so the re-entry caused by the next
                    ' line does nothing.
                    tmpSenNum = SenNum
                    SensorUpDn.Value = SenNum
                    MainForm.ResultBox.Text = "センサー設定エラー"
                    Exit Sub
                End If
                ' Each read that follows refreshes a shared value for the new sensor; a later
                ' failure's message replaces an earlier one in ResultBox.
                If CmdMap = Cmd.Inf Then
                    result = MainForm.ReadParam(CMD_ID_V1.Y_CALIB_ZERO, 0, Y_AdZero)
                Else
                    result = MainForm.ReadParam(CMD_ID_V2.Y_CALIB_ZERO, 0, Y_AdZero)
                End If
                If Not result Then
                    MainForm.ResultBox.Text = "Y軸 零A/D値 読み出しエラー"
                End If
                If CmdMap = Cmd.Inf Then
                    result = MainForm.ReadParam(CMD_ID_V1.Y_CALIB_FULL, 0, Y_AdFull)
                Else
                    result = MainForm.ReadParam(CMD_ID_V2.Y_CALIB_FULL, 0, Y_AdFull)
                End If
                If Not result Then
                    MainForm.ResultBox.Text = "Y軸 フルA/D値 読み出しエラー"
                End If

                If CmdMap = Cmd.Inf Then
                    result = MainForm.ReadParam(CMD_ID_V1.Z_CALIB_ZERO, 0, Z_AdZero)
                Else
                    result = MainForm.ReadParam(CMD_ID_V2.Z_CALIB_ZERO, 0, Z_AdZero)
                End If
                If Not result Then
                    MainForm.ResultBox.Text = "Z軸 零A/D値 読み出しエラー"
                End If
                If CmdMap = Cmd.Inf Then
                    result = MainForm.ReadParam(CMD_ID_V1.Z_CALIB_FULL, 0, Z_AdFull)
                Else
                    result = MainForm.ReadParam(CMD_ID_V2.Z_CALIB_FULL, 0, Z_AdFull)
                End If
                If Not result Then
                    MainForm.ResultBox.Text = "Z軸 フルA/D値 読み出しエラー"
                End If

                If CmdMap = Cmd.Inf Then
                    result = MainForm.ReadParam(CMD_ID_V1.Z_FULL_SCALE, 0, MaxLod)
                Else
                    result = MainForm.ReadParam(CMD_ID_V2.Z_FULL_SCALE, 0, MaxLod)
                End If
                If Not result Then
                    MainForm.ResultBox.Text = "Z軸 最大荷重値 読み出しエラー"
                Else
                    MaxLodTxtBox.Text = MaxLod.ToString
                    ' The end load is limited to the new sensor's full scale.
                    EndLodUpDn.Maximum = MaxLod
                End If
                If CmdMap = Cmd.Inf Then
                    result = MainForm.ReadParam(CMD_ID_V1.Y_FULL_SCALE, 0, YFullSc)
                Else
                    result = MainForm.ReadParam(CMD_ID_V2.Y_FULL_SCALE, 0, YFullSc)
                End If
                If Not result Then
                    MainForm.ResultBox.Text = "Y軸最大応力 読み出しエラー"
                End If

                ' The serial number parameter is read only with the V2 ids.
                If CmdMap = Cmd.Inf Then
                    SerialLbl.Visible = False
                    SerialTxtBox.Visible = False
                Else
                    SerialLbl.Visible = True
                    SerialTxtBox.Visible = True
                    result = MainForm.ReadParam(CMD_ID_V2.SEN_SERIAL, 0, SensorSerial)
                    If Not result Then
                        MainForm.ResultBox.Text = "センサのシリアル番号 読み出しエラー"
                    End If
                    ' A serial above 10000 is displayed as 0.
                    If SensorSerial > 10000 Then
                        SensorSerial = 0
                    End If
                    SerialTxtBox.Text = SensorSerial.ToString
                End If
            End If
        End If
    End Sub

    Private Sub ZSpdUpDn_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZSpdUpDn.ValueChanged
        ' Held in hundredths, as Load reads it.
        tmpZSpd = ZSpdUpDn.Value * 100
    End Sub

End Class
