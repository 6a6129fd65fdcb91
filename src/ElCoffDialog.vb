''' <summary>
''' Records which button closed the dialog by setting ElDialogVal to 1 for OK or 2 for Cancel, then
''' sets the matching DialogResult and closes the form.
''' </summary>
Public Class ElCoffDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ElDialogVal = 1
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ElDialogVal = 2
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
