''' <summary>
''' Dialog for reading and writing a serial number with CMD_ID.SERIAL parameter commands. Write
''' checks the entered number, then sends three fixed values and the number in that order, stopping
''' at the first failed write. Results and errors both replace the text box contents.
''' </summary>
Public Class SerialDlg
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ReadBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadBtn.Click
        Dim val As Integer

        ' The value read is shown as decimal text.
        MainForm.ReadParam(CMD_ID.SERIAL, 0, val)
        SerialTxt.Text = val.ToString()
    End Sub

    Private Sub WriteBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteBtn.Click
        Dim val As Integer

        ' Text that is not a whole number, or is below 53100, is rejected here before anything is
        ' written.
        If Not Integer.TryParse(SerialTxt.Text, val) OrElse val < 53100 Then
            SerialTxt.Text = "Invalid Serial Number"
            Return
        ElseIf ParamWrite(CMD_ID.SERIAL, &HA500) Then
            SerialTxt.Text = "Serial Number Write Error(0)"
            Return
        ElseIf ParamWrite(CMD_ID.SERIAL, &HA501) Then
            SerialTxt.Text = "Serial Number Write Error(1)"
            Return
        ElseIf ParamWrite(CMD_ID.SERIAL, &HA502) Then
            SerialTxt.Text = "Serial Number Write Error(2)"
            Return
        ElseIf ParamWrite(CMD_ID.SERIAL, val) Then
            SerialTxt.Text = "Serial Number Write Error(3)"
            Return
        End If
    End Sub

    Private Sub SerialDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each load starts with an empty box, so no earlier value or error text remains.
        SerialTxt.Text = ""
    End Sub
End Class
