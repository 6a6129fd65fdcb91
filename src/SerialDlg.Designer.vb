<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SerialDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.ReadBtn = New System.Windows.Forms.Button()
        Me.WriteBtn = New System.Windows.Forms.Button()
        Me.SerialLbl = New System.Windows.Forms.Label()
        Me.SerialTxt = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(264, 35)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(120, 35)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'ReadBtn
        '
        Me.ReadBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ReadBtn.Location = New System.Drawing.Point(12, 35)
        Me.ReadBtn.Name = "ReadBtn"
        Me.ReadBtn.Size = New System.Drawing.Size(120, 35)
        Me.ReadBtn.TabIndex = 1
        Me.ReadBtn.Text = "読み出し"
        Me.ReadBtn.UseVisualStyleBackColor = True
        '
        'WriteBtn
        '
        Me.WriteBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.WriteBtn.Location = New System.Drawing.Point(138, 35)
        Me.WriteBtn.Name = "WriteBtn"
        Me.WriteBtn.Size = New System.Drawing.Size(120, 35)
        Me.WriteBtn.TabIndex = 2
        Me.WriteBtn.Text = "書き込み"
        Me.WriteBtn.UseVisualStyleBackColor = True
        '
        'SerialLbl
        '
        Me.SerialLbl.AutoSize = True
        Me.SerialLbl.Location = New System.Drawing.Point(10, 9)
        Me.SerialLbl.Name = "SerialLbl"
        Me.SerialLbl.Size = New System.Drawing.Size(65, 12)
        Me.SerialLbl.TabIndex = 3
        Me.SerialLbl.Text = "シリアル番号"
        '
        'SerialTxt
        '
        Me.SerialTxt.Location = New System.Drawing.Point(86, 6)
        Me.SerialTxt.Name = "SerialTxt"
        Me.SerialTxt.Size = New System.Drawing.Size(298, 19)
        Me.SerialTxt.TabIndex = 4
        '
        'SerialDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 81)
        Me.Controls.Add(Me.SerialTxt)
        Me.Controls.Add(Me.SerialLbl)
        Me.Controls.Add(Me.WriteBtn)
        Me.Controls.Add(Me.ReadBtn)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SerialDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SerialDlg"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents ReadBtn As System.Windows.Forms.Button
    Friend WithEvents WriteBtn As System.Windows.Forms.Button
    Friend WithEvents SerialLbl As System.Windows.Forms.Label
    Friend WithEvents SerialTxt As System.Windows.Forms.TextBox
End Class
