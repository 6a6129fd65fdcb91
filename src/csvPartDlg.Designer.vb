<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class csvPartDlg
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SaveFullRdoBtn = New System.Windows.Forms.RadioButton()
        Me.SavePartRdoBtn = New System.Windows.Forms.RadioButton()
        Me.CSVSaveLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(109, 88)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'SaveFullRdoBtn
        '
        Me.SaveFullRdoBtn.AutoSize = True
        Me.SaveFullRdoBtn.Checked = True
        Me.SaveFullRdoBtn.Location = New System.Drawing.Point(36, 34)
        Me.SaveFullRdoBtn.Name = "SaveFullRdoBtn"
        Me.SaveFullRdoBtn.Size = New System.Drawing.Size(80, 16)
        Me.SaveFullRdoBtn.TabIndex = 1
        Me.SaveFullRdoBtn.TabStop = True
        Me.SaveFullRdoBtn.Text = "全体を保存"
        Me.SaveFullRdoBtn.UseVisualStyleBackColor = True
        '
        'SavePartRdoBtn
        '
        Me.SavePartRdoBtn.AutoSize = True
        Me.SavePartRdoBtn.Location = New System.Drawing.Point(36, 56)
        Me.SavePartRdoBtn.Name = "SavePartRdoBtn"
        Me.SavePartRdoBtn.Size = New System.Drawing.Size(151, 16)
        Me.SavePartRdoBtn.TabIndex = 2
        Me.SavePartRdoBtn.Text = "表示されている領域を保存"
        Me.SavePartRdoBtn.UseVisualStyleBackColor = True
        '
        'CSVSaveLabel
        '
        Me.CSVSaveLabel.AutoSize = True
        Me.CSVSaveLabel.Location = New System.Drawing.Point(12, 9)
        Me.CSVSaveLabel.Name = "CSVSaveLabel"
        Me.CSVSaveLabel.Size = New System.Drawing.Size(222, 12)
        Me.CSVSaveLabel.TabIndex = 3
        Me.CSVSaveLabel.Text = "CSVファイルに保存する領域を指定してください"
        '
        'csvPartDlg
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(267, 126)
        Me.Controls.Add(Me.CSVSaveLabel)
        Me.Controls.Add(Me.SavePartRdoBtn)
        Me.Controls.Add(Me.SaveFullRdoBtn)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "csvPartDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CSVファイルの保存"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SaveFullRdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents SavePartRdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents CSVSaveLabel As System.Windows.Forms.Label

End Class
