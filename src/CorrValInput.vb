Public Class CorrValInput

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim measVal As Double
        ' A box that holds no number is refused, and the dialog stays open.
        If Not (IsNumeric(TrueValTxtBox.Text) And IsNumeric(MeasValTxtBox.Text)) Then Exit Sub
        measVal = CDbl(MeasValTxtBox.Text)
        ' A zero measured value stores nothing and returns Cancel, so no pair is listed.
        If measVal <> 0 Then
            ' Both arrays keep old entries and grow together; with 3 list items the new pair goes
            ' at index 3.
            ReDim Preserve HrRealVal(HrCorrVal.HrValLstBox.Items.Count)
            ReDim Preserve HrMeasVal(HrCorrVal.HrValLstBox.Items.Count)
            HrRealVal(HrCorrVal.HrValLstBox.Items.Count) = CDbl(TrueValTxtBox.Text)
            HrMeasVal(HrCorrVal.HrValLstBox.Items.Count) = CDbl(MeasValTxtBox.Text)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CorrValInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TrueValTxtBox.Text = ""
        Me.MeasValTxtBox.Text = ""
    End Sub
End Class
