''' <summary>
''' Asks for a full or partial save: two radio buttons clear each other and record the choice in
''' csvFullSave, and OK or Cancel closes with the matching DialogResult.
''' </summary>
Public Class csvPartDlg

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SaveFullRdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFullRdoBtn.CheckedChanged
        If SaveFullRdoBtn.Checked Then
            ' Unchecking the other button keeps the pair exclusive; that button's handler then
            ' does nothing, because it acts only when checked.
            SavePartRdoBtn.Checked = False
            csvFullSave = True
        End If
    End Sub

    Private Sub SavePartRdoBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePartRdoBtn.CheckedChanged
        If SavePartRdoBtn.Checked Then
            SaveFullRdoBtn.Checked = False
            csvFullSave = False
        End If
    End Sub

    Private Sub csvPartDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Checking this fires SaveFullRdoBtn_CheckedChanged, so csvFullSave is True each time the
        ' dialog opens.
        SaveFullRdoBtn.Checked = True
    End Sub

End Class
