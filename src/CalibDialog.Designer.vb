<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalibDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.OK_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.YCalibGrBox = New System.Windows.Forms.GroupBox
        Me.YAxisFactUpDn = New System.Windows.Forms.NumericUpDown
        Me.YAxisFactLbl = New System.Windows.Forms.Label
        Me.YAxisMaxUpDn = New System.Windows.Forms.NumericUpDown
        Me.YMaxLodLbl = New System.Windows.Forms.Label
        Me.YAxisRegistBtn = New System.Windows.Forms.Button
        Me.YAxisFullBtn = New System.Windows.Forms.Button
        Me.YAxisZeroBtn = New System.Windows.Forms.Button
        Me.YAxisAdTxt = New System.Windows.Forms.TextBox
        Me.YAxisAdLabel = New System.Windows.Forms.Label
        Me.ZCalibGrBox = New System.Windows.Forms.GroupBox
        Me.ZAxisFactUpDn = New System.Windows.Forms.NumericUpDown
        Me.ZAxisFactLbl = New System.Windows.Forms.Label
        Me.ZAxisMaxUpDn = New System.Windows.Forms.NumericUpDown
        Me.ZMaxLodLbl = New System.Windows.Forms.Label
        Me.ZAxisRegistBtn = New System.Windows.Forms.Button
        Me.ZAxisFullBtn = New System.Windows.Forms.Button
        Me.ZAxisZeroBtn = New System.Windows.Forms.Button
        Me.ZAxisAdTxt = New System.Windows.Forms.TextBox
        Me.ZAxisAdLabel = New System.Windows.Forms.Label
        Me.CalibTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SenNumLbl = New System.Windows.Forms.Label
        Me.SenNumUpDn = New System.Windows.Forms.NumericUpDown
        Me.CalibAxisLbl = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.SerialLbl = New System.Windows.Forms.Label
        Me.SerialUpDn = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel1.SuspendLayout()
        Me.YCalibGrBox.SuspendLayout()
        CType(Me.YAxisFactUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YAxisMaxUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ZCalibGrBox.SuspendLayout()
        CType(Me.ZAxisFactUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZAxisMaxUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SenNumUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SerialUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(356, 246)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.YCalibGrBox, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ZCalibGrBox, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 32)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(411, 207)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'YCalibGrBox
        '
        Me.YCalibGrBox.Controls.Add(Me.YAxisFactUpDn)
        Me.YCalibGrBox.Controls.Add(Me.YAxisFactLbl)
        Me.YCalibGrBox.Controls.Add(Me.YAxisMaxUpDn)
        Me.YCalibGrBox.Controls.Add(Me.YMaxLodLbl)
        Me.YCalibGrBox.Controls.Add(Me.YAxisRegistBtn)
        Me.YCalibGrBox.Controls.Add(Me.YAxisFullBtn)
        Me.YCalibGrBox.Controls.Add(Me.YAxisZeroBtn)
        Me.YCalibGrBox.Controls.Add(Me.YAxisAdTxt)
        Me.YCalibGrBox.Controls.Add(Me.YAxisAdLabel)
        Me.YCalibGrBox.Location = New System.Drawing.Point(3, 3)
        Me.YCalibGrBox.Name = "YCalibGrBox"
        Me.YCalibGrBox.Size = New System.Drawing.Size(405, 97)
        Me.YCalibGrBox.TabIndex = 0
        Me.YCalibGrBox.TabStop = False
        Me.YCalibGrBox.Text = "応力センサ校正"
        '
        'YAxisFactUpDn
        '
        Me.YAxisFactUpDn.Location = New System.Drawing.Point(156, 71)
        Me.YAxisFactUpDn.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.YAxisFactUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.YAxisFactUpDn.Name = "YAxisFactUpDn"
        Me.YAxisFactUpDn.Size = New System.Drawing.Size(83, 19)
        Me.YAxisFactUpDn.TabIndex = 8
        Me.YAxisFactUpDn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'YAxisFactLbl
        '
        Me.YAxisFactLbl.AutoSize = True
        Me.YAxisFactLbl.Location = New System.Drawing.Point(6, 73)
        Me.YAxisFactLbl.Name = "YAxisFactLbl"
        Me.YAxisFactLbl.Size = New System.Drawing.Size(91, 12)
        Me.YAxisFactLbl.TabIndex = 7
        Me.YAxisFactLbl.Text = "フルスケール/分銅"
        '
        'YAxisMaxUpDn
        '
        Me.YAxisMaxUpDn.Location = New System.Drawing.Point(156, 42)
        Me.YAxisMaxUpDn.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.YAxisMaxUpDn.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.YAxisMaxUpDn.Name = "YAxisMaxUpDn"
        Me.YAxisMaxUpDn.Size = New System.Drawing.Size(83, 19)
        Me.YAxisMaxUpDn.TabIndex = 6
        Me.YAxisMaxUpDn.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'YMaxLodLbl
        '
        Me.YMaxLodLbl.AutoSize = True
        Me.YMaxLodLbl.Location = New System.Drawing.Point(6, 44)
        Me.YMaxLodLbl.Name = "YMaxLodLbl"
        Me.YMaxLodLbl.Size = New System.Drawing.Size(118, 12)
        Me.YMaxLodLbl.TabIndex = 5
        Me.YMaxLodLbl.Text = "応力センサ フルスケール"
        '
        'YAxisRegistBtn
        '
        Me.YAxisRegistBtn.Enabled = False
        Me.YAxisRegistBtn.Location = New System.Drawing.Point(245, 68)
        Me.YAxisRegistBtn.Name = "YAxisRegistBtn"
        Me.YAxisRegistBtn.Size = New System.Drawing.Size(154, 23)
        Me.YAxisRegistBtn.TabIndex = 4
        Me.YAxisRegistBtn.Text = "応力センサ 本登録"
        Me.YAxisRegistBtn.UseVisualStyleBackColor = True
        '
        'YAxisFullBtn
        '
        Me.YAxisFullBtn.Enabled = False
        Me.YAxisFullBtn.Location = New System.Drawing.Point(245, 39)
        Me.YAxisFullBtn.Name = "YAxisFullBtn"
        Me.YAxisFullBtn.Size = New System.Drawing.Size(154, 23)
        Me.YAxisFullBtn.TabIndex = 3
        Me.YAxisFullBtn.Text = "応力センサ 分銅印加値"
        Me.YAxisFullBtn.UseVisualStyleBackColor = True
        '
        'YAxisZeroBtn
        '
        Me.YAxisZeroBtn.Location = New System.Drawing.Point(245, 10)
        Me.YAxisZeroBtn.Name = "YAxisZeroBtn"
        Me.YAxisZeroBtn.Size = New System.Drawing.Size(154, 23)
        Me.YAxisZeroBtn.TabIndex = 2
        Me.YAxisZeroBtn.Text = "応力センサ オフセット値"
        Me.YAxisZeroBtn.UseVisualStyleBackColor = True
        '
        'YAxisAdTxt
        '
        Me.YAxisAdTxt.Location = New System.Drawing.Point(156, 12)
        Me.YAxisAdTxt.Name = "YAxisAdTxt"
        Me.YAxisAdTxt.Size = New System.Drawing.Size(83, 19)
        Me.YAxisAdTxt.TabIndex = 1
        '
        'YAxisAdLabel
        '
        Me.YAxisAdLabel.AutoSize = True
        Me.YAxisAdLabel.Location = New System.Drawing.Point(6, 15)
        Me.YAxisAdLabel.Name = "YAxisAdLabel"
        Me.YAxisAdLabel.Size = New System.Drawing.Size(126, 12)
        Me.YAxisAdLabel.TabIndex = 0
        Me.YAxisAdLabel.Text = "応力センサA/D値(モニタ)"
        '
        'ZCalibGrBox
        '
        Me.ZCalibGrBox.Controls.Add(Me.ZAxisFactUpDn)
        Me.ZCalibGrBox.Controls.Add(Me.ZAxisFactLbl)
        Me.ZCalibGrBox.Controls.Add(Me.ZAxisMaxUpDn)
        Me.ZCalibGrBox.Controls.Add(Me.ZMaxLodLbl)
        Me.ZCalibGrBox.Controls.Add(Me.ZAxisRegistBtn)
        Me.ZCalibGrBox.Controls.Add(Me.ZAxisFullBtn)
        Me.ZCalibGrBox.Controls.Add(Me.ZAxisZeroBtn)
        Me.ZCalibGrBox.Controls.Add(Me.ZAxisAdTxt)
        Me.ZCalibGrBox.Controls.Add(Me.ZAxisAdLabel)
        Me.ZCalibGrBox.Enabled = False
        Me.ZCalibGrBox.Location = New System.Drawing.Point(3, 106)
        Me.ZCalibGrBox.Name = "ZCalibGrBox"
        Me.ZCalibGrBox.Size = New System.Drawing.Size(405, 98)
        Me.ZCalibGrBox.TabIndex = 1
        Me.ZCalibGrBox.TabStop = False
        Me.ZCalibGrBox.Text = "荷重センサ校正"
        '
        'ZAxisFactUpDn
        '
        Me.ZAxisFactUpDn.Location = New System.Drawing.Point(156, 71)
        Me.ZAxisFactUpDn.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ZAxisFactUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ZAxisFactUpDn.Name = "ZAxisFactUpDn"
        Me.ZAxisFactUpDn.Size = New System.Drawing.Size(83, 19)
        Me.ZAxisFactUpDn.TabIndex = 10
        Me.ZAxisFactUpDn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ZAxisFactLbl
        '
        Me.ZAxisFactLbl.AutoSize = True
        Me.ZAxisFactLbl.Location = New System.Drawing.Point(6, 73)
        Me.ZAxisFactLbl.Name = "ZAxisFactLbl"
        Me.ZAxisFactLbl.Size = New System.Drawing.Size(91, 12)
        Me.ZAxisFactLbl.TabIndex = 9
        Me.ZAxisFactLbl.Text = "フルスケール/分銅"
        '
        'ZAxisMaxUpDn
        '
        Me.ZAxisMaxUpDn.Location = New System.Drawing.Point(156, 42)
        Me.ZAxisMaxUpDn.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ZAxisMaxUpDn.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.ZAxisMaxUpDn.Name = "ZAxisMaxUpDn"
        Me.ZAxisMaxUpDn.Size = New System.Drawing.Size(83, 19)
        Me.ZAxisMaxUpDn.TabIndex = 8
        Me.ZAxisMaxUpDn.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'ZMaxLodLbl
        '
        Me.ZMaxLodLbl.AutoSize = True
        Me.ZMaxLodLbl.Location = New System.Drawing.Point(6, 44)
        Me.ZMaxLodLbl.Name = "ZMaxLodLbl"
        Me.ZMaxLodLbl.Size = New System.Drawing.Size(118, 12)
        Me.ZMaxLodLbl.TabIndex = 7
        Me.ZMaxLodLbl.Text = "荷重センサ フルスケール"
        '
        'ZAxisRegistBtn
        '
        Me.ZAxisRegistBtn.Enabled = False
        Me.ZAxisRegistBtn.Location = New System.Drawing.Point(245, 68)
        Me.ZAxisRegistBtn.Name = "ZAxisRegistBtn"
        Me.ZAxisRegistBtn.Size = New System.Drawing.Size(154, 23)
        Me.ZAxisRegistBtn.TabIndex = 5
        Me.ZAxisRegistBtn.Text = "荷重センサ 本登録"
        Me.ZAxisRegistBtn.UseVisualStyleBackColor = True
        '
        'ZAxisFullBtn
        '
        Me.ZAxisFullBtn.Enabled = False
        Me.ZAxisFullBtn.Location = New System.Drawing.Point(245, 39)
        Me.ZAxisFullBtn.Name = "ZAxisFullBtn"
        Me.ZAxisFullBtn.Size = New System.Drawing.Size(154, 23)
        Me.ZAxisFullBtn.TabIndex = 4
        Me.ZAxisFullBtn.Text = "荷重センサ 分銅印加値"
        Me.ZAxisFullBtn.UseVisualStyleBackColor = True
        '
        'ZAxisZeroBtn
        '
        Me.ZAxisZeroBtn.Location = New System.Drawing.Point(245, 10)
        Me.ZAxisZeroBtn.Name = "ZAxisZeroBtn"
        Me.ZAxisZeroBtn.Size = New System.Drawing.Size(154, 23)
        Me.ZAxisZeroBtn.TabIndex = 3
        Me.ZAxisZeroBtn.Text = "荷重センサ オフセット値"
        Me.ZAxisZeroBtn.UseVisualStyleBackColor = True
        '
        'ZAxisAdTxt
        '
        Me.ZAxisAdTxt.Location = New System.Drawing.Point(156, 12)
        Me.ZAxisAdTxt.Name = "ZAxisAdTxt"
        Me.ZAxisAdTxt.Size = New System.Drawing.Size(83, 19)
        Me.ZAxisAdTxt.TabIndex = 1
        '
        'ZAxisAdLabel
        '
        Me.ZAxisAdLabel.AutoSize = True
        Me.ZAxisAdLabel.Location = New System.Drawing.Point(6, 15)
        Me.ZAxisAdLabel.Name = "ZAxisAdLabel"
        Me.ZAxisAdLabel.Size = New System.Drawing.Size(126, 12)
        Me.ZAxisAdLabel.TabIndex = 0
        Me.ZAxisAdLabel.Text = "荷重センサA/D値(モニタ)"
        '
        'CalibTimer
        '
        Me.CalibTimer.Interval = 1000
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(12, 247)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(331, 19)
        Me.TextBox1.TabIndex = 2
        '
        'SenNumLbl
        '
        Me.SenNumLbl.AutoSize = True
        Me.SenNumLbl.Location = New System.Drawing.Point(10, 10)
        Me.SenNumLbl.Name = "SenNumLbl"
        Me.SenNumLbl.Size = New System.Drawing.Size(68, 12)
        Me.SenNumLbl.TabIndex = 3
        Me.SenNumLbl.Text = "センサー番号"
        '
        'SenNumUpDn
        '
        Me.SenNumUpDn.Location = New System.Drawing.Point(84, 7)
        Me.SenNumUpDn.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.SenNumUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SenNumUpDn.Name = "SenNumUpDn"
        Me.SenNumUpDn.Size = New System.Drawing.Size(38, 19)
        Me.SenNumUpDn.TabIndex = 4
        Me.SenNumUpDn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CalibAxisLbl
        '
        Me.CalibAxisLbl.AutoSize = True
        Me.CalibAxisLbl.Location = New System.Drawing.Point(128, 10)
        Me.CalibAxisLbl.Name = "CalibAxisLbl"
        Me.CalibAxisLbl.Size = New System.Drawing.Size(60, 12)
        Me.CalibAxisLbl.TabIndex = 5
        Me.CalibAxisLbl.Text = "校正する軸"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"応力軸", "荷重軸"})
        Me.ComboBox1.Location = New System.Drawing.Point(194, 7)
        Me.ComboBox1.MaxDropDownItems = 2
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(73, 20)
        Me.ComboBox1.TabIndex = 6
        '
        'SerialLbl
        '
        Me.SerialLbl.AutoSize = True
        Me.SerialLbl.Location = New System.Drawing.Point(273, 10)
        Me.SerialLbl.Name = "SerialLbl"
        Me.SerialLbl.Size = New System.Drawing.Size(65, 12)
        Me.SerialLbl.TabIndex = 7
        Me.SerialLbl.Text = "シリアル番号"
        '
        'SerialUpDn
        '
        Me.SerialUpDn.Location = New System.Drawing.Point(344, 7)
        Me.SerialUpDn.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.SerialUpDn.Name = "SerialUpDn"
        Me.SerialUpDn.Size = New System.Drawing.Size(79, 19)
        Me.SerialUpDn.TabIndex = 8
        Me.SerialUpDn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CalibDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 274)
        Me.ControlBox = False
        Me.Controls.Add(Me.SerialUpDn)
        Me.Controls.Add(Me.SerialLbl)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CalibAxisLbl)
        Me.Controls.Add(Me.SenNumUpDn)
        Me.Controls.Add(Me.SenNumLbl)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalibDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "センサ校正"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.YCalibGrBox.ResumeLayout(False)
        Me.YCalibGrBox.PerformLayout()
        CType(Me.YAxisFactUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YAxisMaxUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ZCalibGrBox.ResumeLayout(False)
        Me.ZCalibGrBox.PerformLayout()
        CType(Me.ZAxisFactUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZAxisMaxUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SenNumUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SerialUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents YCalibGrBox As System.Windows.Forms.GroupBox
    Friend WithEvents ZCalibGrBox As System.Windows.Forms.GroupBox
    Friend WithEvents YAxisAdTxt As System.Windows.Forms.TextBox
    Friend WithEvents YAxisAdLabel As System.Windows.Forms.Label
    Friend WithEvents ZAxisAdTxt As System.Windows.Forms.TextBox
    Friend WithEvents ZAxisAdLabel As System.Windows.Forms.Label
    Friend WithEvents YAxisFullBtn As System.Windows.Forms.Button
    Friend WithEvents YAxisZeroBtn As System.Windows.Forms.Button
    Friend WithEvents ZAxisFullBtn As System.Windows.Forms.Button
    Friend WithEvents ZAxisZeroBtn As System.Windows.Forms.Button
    Friend WithEvents YMaxLodLbl As System.Windows.Forms.Label
    Friend WithEvents YAxisRegistBtn As System.Windows.Forms.Button
    Friend WithEvents ZAxisRegistBtn As System.Windows.Forms.Button
    Friend WithEvents YAxisFactUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents YAxisFactLbl As System.Windows.Forms.Label
    Friend WithEvents YAxisMaxUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZAxisMaxUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZMaxLodLbl As System.Windows.Forms.Label
    Friend WithEvents ZAxisFactUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZAxisFactLbl As System.Windows.Forms.Label
    Friend WithEvents CalibTimer As System.Windows.Forms.Timer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SenNumLbl As System.Windows.Forms.Label
    Private WithEvents SenNumUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents CalibAxisLbl As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents SerialLbl As System.Windows.Forms.Label
    Friend WithEvents SerialUpDn As System.Windows.Forms.NumericUpDown
End Class
