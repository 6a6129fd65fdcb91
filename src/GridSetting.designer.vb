<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridSetting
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.XGridGrBox = New System.Windows.Forms.GroupBox
        Me.XGridULbl = New System.Windows.Forms.Label
        Me.XGridUpDn = New System.Windows.Forms.NumericUpDown
        Me.XGridChkBox = New System.Windows.Forms.CheckBox
        Me.YGridGrBox = New System.Windows.Forms.GroupBox
        Me.YGridULbl = New System.Windows.Forms.Label
        Me.YGridUpDn = New System.Windows.Forms.NumericUpDown
        Me.YGridChkBox = New System.Windows.Forms.CheckBox
        Me.XGridAutoChkBox = New System.Windows.Forms.CheckBox
        Me.YGridAutoChkBox = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.XGridGrBox.SuspendLayout()
        CType(Me.XGridUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.YGridGrBox.SuspendLayout()
        CType(Me.YGridUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(133, 108)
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
        'XGridGrBox
        '
        Me.XGridGrBox.Controls.Add(Me.XGridAutoChkBox)
        Me.XGridGrBox.Controls.Add(Me.XGridULbl)
        Me.XGridGrBox.Controls.Add(Me.XGridUpDn)
        Me.XGridGrBox.Controls.Add(Me.XGridChkBox)
        Me.XGridGrBox.Location = New System.Drawing.Point(12, 12)
        Me.XGridGrBox.Name = "XGridGrBox"
        Me.XGridGrBox.Size = New System.Drawing.Size(267, 40)
        Me.XGridGrBox.TabIndex = 3
        Me.XGridGrBox.TabStop = False
        Me.XGridGrBox.Text = "X軸グリッド設定"
        '
        'XGridULbl
        '
        Me.XGridULbl.AutoSize = True
        Me.XGridULbl.Location = New System.Drawing.Point(239, 15)
        Me.XGridULbl.Name = "XGridULbl"
        Me.XGridULbl.Size = New System.Drawing.Size(23, 12)
        Me.XGridULbl.TabIndex = 4
        Me.XGridULbl.Text = "mm"
        '
        'XGridUpDn
        '
        Me.XGridUpDn.DecimalPlaces = 2
        Me.XGridUpDn.Enabled = False
        Me.XGridUpDn.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.XGridUpDn.Location = New System.Drawing.Point(182, 13)
        Me.XGridUpDn.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.XGridUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.XGridUpDn.Name = "XGridUpDn"
        Me.XGridUpDn.Size = New System.Drawing.Size(50, 19)
        Me.XGridUpDn.TabIndex = 3
        Me.XGridUpDn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'XGridChkBox
        '
        Me.XGridChkBox.AutoSize = True
        Me.XGridChkBox.Location = New System.Drawing.Point(8, 15)
        Me.XGridChkBox.Name = "XGridChkBox"
        Me.XGridChkBox.Size = New System.Drawing.Size(48, 16)
        Me.XGridChkBox.TabIndex = 2
        Me.XGridChkBox.Text = "表示"
        Me.XGridChkBox.UseVisualStyleBackColor = True
        '
        'YGridGrBox
        '
        Me.YGridGrBox.Controls.Add(Me.YGridAutoChkBox)
        Me.YGridGrBox.Controls.Add(Me.YGridULbl)
        Me.YGridGrBox.Controls.Add(Me.YGridUpDn)
        Me.YGridGrBox.Controls.Add(Me.YGridChkBox)
        Me.YGridGrBox.Location = New System.Drawing.Point(12, 58)
        Me.YGridGrBox.Name = "YGridGrBox"
        Me.YGridGrBox.Size = New System.Drawing.Size(267, 40)
        Me.YGridGrBox.TabIndex = 4
        Me.YGridGrBox.TabStop = False
        Me.YGridGrBox.Text = "Y軸グリッド設定"
        '
        'YGridULbl
        '
        Me.YGridULbl.AutoSize = True
        Me.YGridULbl.Location = New System.Drawing.Point(239, 15)
        Me.YGridULbl.Name = "YGridULbl"
        Me.YGridULbl.Size = New System.Drawing.Size(22, 12)
        Me.YGridULbl.TabIndex = 8
        Me.YGridULbl.Text = "Kgf"
        '
        'YGridUpDn
        '
        Me.YGridUpDn.DecimalPlaces = 2
        Me.YGridUpDn.Enabled = False
        Me.YGridUpDn.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.YGridUpDn.Location = New System.Drawing.Point(182, 13)
        Me.YGridUpDn.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.YGridUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.YGridUpDn.Name = "YGridUpDn"
        Me.YGridUpDn.Size = New System.Drawing.Size(50, 19)
        Me.YGridUpDn.TabIndex = 7
        Me.YGridUpDn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'YGridChkBox
        '
        Me.YGridChkBox.AutoSize = True
        Me.YGridChkBox.Location = New System.Drawing.Point(8, 15)
        Me.YGridChkBox.Name = "YGridChkBox"
        Me.YGridChkBox.Size = New System.Drawing.Size(48, 16)
        Me.YGridChkBox.TabIndex = 6
        Me.YGridChkBox.Text = "表示"
        Me.YGridChkBox.UseVisualStyleBackColor = True
        '
        'XGridAutoChkBox
        '
        Me.XGridAutoChkBox.AutoSize = True
        Me.XGridAutoChkBox.Location = New System.Drawing.Point(71, 15)
        Me.XGridAutoChkBox.Name = "XGridAutoChkBox"
        Me.XGridAutoChkBox.Size = New System.Drawing.Size(83, 16)
        Me.XGridAutoChkBox.TabIndex = 5
        Me.XGridAutoChkBox.Text = "オートグリッド"
        Me.XGridAutoChkBox.UseVisualStyleBackColor = True
        '
        'YGridAutoChkBox
        '
        Me.YGridAutoChkBox.AutoSize = True
        Me.YGridAutoChkBox.Location = New System.Drawing.Point(71, 15)
        Me.YGridAutoChkBox.Name = "YGridAutoChkBox"
        Me.YGridAutoChkBox.Size = New System.Drawing.Size(83, 16)
        Me.YGridAutoChkBox.TabIndex = 9
        Me.YGridAutoChkBox.Text = "オートグリッド"
        Me.YGridAutoChkBox.UseVisualStyleBackColor = True
        '
        'GridSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(291, 147)
        Me.Controls.Add(Me.YGridGrBox)
        Me.Controls.Add(Me.XGridGrBox)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GridSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GridSetting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.XGridGrBox.ResumeLayout(False)
        Me.XGridGrBox.PerformLayout()
        CType(Me.XGridUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.YGridGrBox.ResumeLayout(False)
        Me.YGridGrBox.PerformLayout()
        CType(Me.YGridUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents XGridGrBox As System.Windows.Forms.GroupBox
    Friend WithEvents XGridULbl As System.Windows.Forms.Label
    Friend WithEvents XGridUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents XGridChkBox As System.Windows.Forms.CheckBox
    Friend WithEvents YGridGrBox As System.Windows.Forms.GroupBox
    Friend WithEvents YGridULbl As System.Windows.Forms.Label
    Friend WithEvents YGridUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents YGridChkBox As System.Windows.Forms.CheckBox
    Friend WithEvents XGridAutoChkBox As System.Windows.Forms.CheckBox
    Friend WithEvents YGridAutoChkBox As System.Windows.Forms.CheckBox
End Class
