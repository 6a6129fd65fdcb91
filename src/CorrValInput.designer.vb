<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CorrValInput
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TrueValLbl = New System.Windows.Forms.Label
        Me.TrueValTxtBox = New System.Windows.Forms.TextBox
        Me.MeasValLbl = New System.Windows.Forms.Label
        Me.MeasValTxtBox = New System.Windows.Forms.TextBox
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(66, 62)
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
        'TrueValLbl
        '
        Me.TrueValLbl.AutoSize = True
        Me.TrueValLbl.Location = New System.Drawing.Point(12, 9)
        Me.TrueValLbl.Name = "TrueValLbl"
        Me.TrueValLbl.Size = New System.Drawing.Size(41, 12)
        Me.TrueValLbl.TabIndex = 1
        Me.TrueValLbl.Text = "実硬度"
        '
        'TrueValTxtBox
        '
        Me.TrueValTxtBox.Location = New System.Drawing.Point(117, 6)
        Me.TrueValTxtBox.Name = "TrueValTxtBox"
        Me.TrueValTxtBox.Size = New System.Drawing.Size(95, 19)
        Me.TrueValTxtBox.TabIndex = 2
        '
        'MeasValLbl
        '
        Me.MeasValLbl.AutoSize = True
        Me.MeasValLbl.Location = New System.Drawing.Point(12, 34)
        Me.MeasValLbl.Name = "MeasValLbl"
        Me.MeasValLbl.Size = New System.Drawing.Size(41, 12)
        Me.MeasValLbl.TabIndex = 3
        Me.MeasValLbl.Text = "測定値"
        '
        'MeasValTxtBox
        '
        Me.MeasValTxtBox.Location = New System.Drawing.Point(117, 31)
        Me.MeasValTxtBox.Name = "MeasValTxtBox"
        Me.MeasValTxtBox.Size = New System.Drawing.Size(95, 19)
        Me.MeasValTxtBox.TabIndex = 4
        '
        'CorrValInput
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(224, 100)
        Me.Controls.Add(Me.MeasValTxtBox)
        Me.Controls.Add(Me.MeasValLbl)
        Me.Controls.Add(Me.TrueValTxtBox)
        Me.Controls.Add(Me.TrueValLbl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CorrValInput"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "硬度データ入力"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TrueValLbl As System.Windows.Forms.Label
    Friend WithEvents TrueValTxtBox As System.Windows.Forms.TextBox
    Friend WithEvents MeasValLbl As System.Windows.Forms.Label
    Friend WithEvents MeasValTxtBox As System.Windows.Forms.TextBox
End Class
