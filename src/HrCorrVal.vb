''' <summary>
''' Keeps a list of (real, measured) value pairs in the shared arrays HrRealVal and HrMeasVal, whose
''' entries stay index-aligned with the list box rows. On OK it fits a line through the pairs to get
''' new correction constants. Measured values are first converted back through the current HrCorr1
''' and HrCorr2, then fitted against the real values. The resulting slope and intercept are scaled
''' by 65536, rounded, stored in HrCorr1 and HrCorr2, and written with ParamWrite using the command
''' IDs chosen by CmdMap.
''' </summary>
Public Class HrCorrVal
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer
        Dim j As Integer
        Dim SumX As Double = 0
        Dim SumY As Double = 0
        Dim SumXX As Double = 0
        Dim SumXY As Double = 0
        Dim a As Double
        Dim b As Double
        Dim res As Integer

        ReDim HrTmpVal(HrValLstBox.Items.Count - 1)

        For i = 0 To HrValLstBox.Items.Count - 1
            ' Inverts the current correction (measured = tmp*HrCorr1/65536 + HrCorr2/65536); with
            ' HrCorr1=65536 and HrCorr2=0, tmp equals the measured value.
            HrTmpVal(i) = (HrMeasVal(i) - HrCorr2 / 65536) * 65536 / HrCorr1
        Next

        j = HrValLstBox.Items.Count

        If 3 <= j Then
            For i = 0 To j - 1
                SumX += HrTmpVal(i)
                SumY += HrRealVal(i)
                SumXX += HrTmpVal(i) * HrTmpVal(i)
                SumXY += HrRealVal(i) * HrTmpVal(i)
            Next
            ' Least-squares fit of real = a*tmp + b over all j pairs.
            a = ((j * SumXY) - (SumX * SumY)) / ((j * SumXX) - (SumX * SumX))
            b = ((SumXX * SumY) - (SumXY * SumX)) / ((j * SumXX) - (SumX * SumX))

        ElseIf j = 2 Then
            ' Two pairs give the exact line through both points: tmp (10,20) and real (12,22)
            ' yield a=1, b=2.
            a = (HrRealVal(1) - HrRealVal(0)) / (HrTmpVal(1) - HrTmpVal(0))
            b = HrRealVal(1) - HrTmpVal(1) * a
        ElseIf j = 1 Then
            ' A single pair keeps unit slope and corrects only the offset.
            a = 1
            b = HrRealVal(0) - HrTmpVal(0)
        Else
            MainForm.ResultBox.Text = "パラメータ不足"
            Close()
            Exit Sub
        End If

        a *= 65536
        b *= 65536

        ' Int(x+0.5) rounds half up, so a=1.02 becomes 66846.72 and then 66847.
        HrCorr1 = Int(a + 0.5)
        HrCorr2 = Int(b + 0.5)

        If CmdMap = Cmd.Inf Then
            res = ParamWrite(CMD_ID_V1.HR_CORR1, HrCorr1)
        Else
            res = ParamWrite(CMD_ID_V2.HR_CORR1, HrCorr1)
        End If

        ' A failed slope write does not stop the intercept write, whose error message would
        ' replace this one.
        If res <> 0 Then
            MainForm.ResultBox.Text = "HR補正定数(傾き) 設定エラー"
        End If

        If CmdMap = Cmd.Inf Then
            res = ParamWrite(CMD_ID_V1.HR_CORR2, HrCorr2)
        Else
            res = ParamWrite(CMD_ID_V2.HR_CORR2, HrCorr2)
        End If


        If res <> 0 Then
            MainForm.ResultBox.Text = "HR補正定数(y切片) 設定エラー"
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Dim pairText As String
        If CorrValInput.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Reads slot Count, which CorrValInput is expected to have filled before returning OK.
            pairText = "(" + HrRealVal(HrValLstBox.Items.Count).ToString + ", " + HrMeasVal(HrValLstBox.Items.Count).ToString + ")"
            HrValLstBox.Items.Add(pairText)
        End If
    End Sub

    Private Sub RemoveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveBtn.Click
        Dim i As Integer
        If DelDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim Idx As Integer = HrValLstBox.SelectedIndex
            If Idx >= 0 Then
                ' Shifts later entries down one place so the arrays stay aligned with the rows
                ' before they are trimmed.
                For i = Idx To HrValLstBox.Items.Count - 2
                    HrRealVal(i) = HrRealVal(i + 1)
                    HrMeasVal(i) = HrMeasVal(i + 1)
                Next
                HrValLstBox.Items.RemoveAt(Idx)
                ReDim Preserve HrRealVal(HrValLstBox.Items.Count - 1)
                ReDim Preserve HrMeasVal(HrValLstBox.Items.Count - 1)
            End If
        End If
    End Sub

End Class
