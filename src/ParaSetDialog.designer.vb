<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParaSetDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
        Me.NormalRdoBtn = New System.Windows.Forms.RadioButton
        Me.HRRdoBtn = New System.Windows.Forms.RadioButton
        Me.ConstRdoBtn = New System.Windows.Forms.RadioButton
        Me.MaxLodLabel = New System.Windows.Forms.Label
        Me.MaxLodUnitLabel = New System.Windows.Forms.Label
        Me.StaLodLabel = New System.Windows.Forms.Label
        Me.StaLodUpDn = New System.Windows.Forms.NumericUpDown
        Me.StdLodUnitLabel = New System.Windows.Forms.Label
        Me.EndLodLabel = New System.Windows.Forms.Label
        Me.EndLodUnitLabel = New System.Windows.Forms.Label
        Me.EndLodUpDn = New System.Windows.Forms.NumericUpDown
        Me.YAxisSpdLabel = New System.Windows.Forms.Label
        Me.YAxisSpdUpDn = New System.Windows.Forms.NumericUpDown
        Me.YAxisSpdUnitLabel = New System.Windows.Forms.Label
        Me.YDistLabel = New System.Windows.Forms.Label
        Me.YDistUpDn = New System.Windows.Forms.NumericUpDown
        Me.YDistUnitLabel = New System.Windows.Forms.Label
        Me.SmpSpd1RdoBtn = New System.Windows.Forms.RadioButton
        Me.SmpSpd2RdoBtn = New System.Windows.Forms.RadioButton
        Me.SmpSpd3RdoBtn = New System.Windows.Forms.RadioButton
        Me.SmpSpd4RdoBtn = New System.Windows.Forms.RadioButton
        Me.SmpSpd5RdoBtn = New System.Windows.Forms.RadioButton
        Me.SmpSpd6RdoBtn = New System.Windows.Forms.RadioButton
        Me.MeasModeGroupBox = New System.Windows.Forms.GroupBox
        Me.SmpSpdGrpBox = New System.Windows.Forms.GroupBox
        Me.SensorUpDn = New System.Windows.Forms.NumericUpDown
        Me.SenNumLbl = New System.Windows.Forms.Label
        Me.OperatorLbl = New System.Windows.Forms.Label
        Me.OpeTxtBox = New System.Windows.Forms.TextBox
        Me.SampleLbl = New System.Windows.Forms.Label
        Me.SampleTxtBox = New System.Windows.Forms.TextBox
        Me.ZSpdLbl = New System.Windows.Forms.Label
        Me.ZSpdUpDn = New System.Windows.Forms.NumericUpDown
        Me.ZSpdULbl = New System.Windows.Forms.Label
        Me.MaxLodTxtBox = New System.Windows.Forms.TextBox
        Me.SerialLbl = New System.Windows.Forms.Label
        Me.SerialTxtBox = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.StaLodUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndLodUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YAxisSpdUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YDistUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MeasModeGroupBox.SuspendLayout()
        Me.SmpSpdGrpBox.SuspendLayout()
        CType(Me.SensorUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZSpdUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(463, 179)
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
        'NormalRdoBtn
        '
        Me.NormalRdoBtn.AutoSize = True
        Me.NormalRdoBtn.Checked = True
        Me.NormalRdoBtn.Location = New System.Drawing.Point(5, 18)
        Me.NormalRdoBtn.Name = "NormalRdoBtn"
        Me.NormalRdoBtn.Size = New System.Drawing.Size(71, 16)
        Me.NormalRdoBtn.TabIndex = 1
        Me.NormalRdoBtn.TabStop = True
        Me.NormalRdoBtn.Text = "通常測定"
        Me.NormalRdoBtn.UseVisualStyleBackColor = True
        '
        'HRRdoBtn
        '
        Me.HRRdoBtn.AutoSize = True
        Me.HRRdoBtn.Location = New System.Drawing.Point(5, 44)
        Me.HRRdoBtn.Name = "HRRdoBtn"
        Me.HRRdoBtn.Size = New System.Drawing.Size(71, 16)
        Me.HRRdoBtn.TabIndex = 2
        Me.HRRdoBtn.TabStop = True
        Me.HRRdoBtn.Text = "硬度測定"
        Me.HRRdoBtn.UseVisualStyleBackColor = True
        '
        'ConstRdoBtn
        '
        Me.ConstRdoBtn.AutoSize = True
        Me.ConstRdoBtn.Location = New System.Drawing.Point(5, 70)
        Me.ConstRdoBtn.Name = "ConstRdoBtn"
        Me.ConstRdoBtn.Size = New System.Drawing.Size(83, 16)
        Me.ConstRdoBtn.TabIndex = 3
        Me.ConstRdoBtn.TabStop = True
        Me.ConstRdoBtn.Text = "定荷重測定"
        Me.ConstRdoBtn.UseVisualStyleBackColor = True
        '
        'MaxLodLabel
        '
        Me.MaxLodLabel.AutoSize = True
        Me.MaxLodLabel.Location = New System.Drawing.Point(204, 30)
        Me.MaxLodLabel.Name = "MaxLodLabel"
        Me.MaxLodLabel.Size = New System.Drawing.Size(90, 12)
        Me.MaxLodLabel.TabIndex = 0
        Me.MaxLodLabel.Text = "センサフルスケール"
        '
        'MaxLodUnitLabel
        '
        Me.MaxLodUnitLabel.AutoSize = True
        Me.MaxLodUnitLabel.Location = New System.Drawing.Point(378, 30)
        Me.MaxLodUnitLabel.Name = "MaxLodUnitLabel"
        Me.MaxLodUnitLabel.Size = New System.Drawing.Size(22, 12)
        Me.MaxLodUnitLabel.TabIndex = 6
        Me.MaxLodUnitLabel.Text = "Kgf"
        '
        'StaLodLabel
        '
        Me.StaLodLabel.AutoSize = True
        Me.StaLodLabel.Location = New System.Drawing.Point(204, 56)
        Me.StaLodLabel.Name = "StaLodLabel"
        Me.StaLodLabel.Size = New System.Drawing.Size(53, 12)
        Me.StaLodLabel.TabIndex = 0
        Me.StaLodLabel.Text = "初期荷重"
        '
        'StaLodUpDn
        '
        Me.StaLodUpDn.DecimalPlaces = 2
        Me.StaLodUpDn.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.StaLodUpDn.Location = New System.Drawing.Point(301, 53)
        Me.StaLodUpDn.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.StaLodUpDn.Name = "StaLodUpDn"
        Me.StaLodUpDn.Size = New System.Drawing.Size(71, 19)
        Me.StaLodUpDn.TabIndex = 5
        '
        'StdLodUnitLabel
        '
        Me.StdLodUnitLabel.AutoSize = True
        Me.StdLodUnitLabel.Location = New System.Drawing.Point(378, 56)
        Me.StdLodUnitLabel.Name = "StdLodUnitLabel"
        Me.StdLodUnitLabel.Size = New System.Drawing.Size(22, 12)
        Me.StdLodUnitLabel.TabIndex = 9
        Me.StdLodUnitLabel.Text = "Kgf"
        '
        'EndLodLabel
        '
        Me.EndLodLabel.AutoSize = True
        Me.EndLodLabel.Location = New System.Drawing.Point(204, 82)
        Me.EndLodLabel.Name = "EndLodLabel"
        Me.EndLodLabel.Size = New System.Drawing.Size(77, 12)
        Me.EndLodLabel.TabIndex = 10
        Me.EndLodLabel.Text = "測定終了荷重"
        '
        'EndLodUnitLabel
        '
        Me.EndLodUnitLabel.AutoSize = True
        Me.EndLodUnitLabel.Location = New System.Drawing.Point(378, 82)
        Me.EndLodUnitLabel.Name = "EndLodUnitLabel"
        Me.EndLodUnitLabel.Size = New System.Drawing.Size(22, 12)
        Me.EndLodUnitLabel.TabIndex = 12
        Me.EndLodUnitLabel.Text = "Kgf"
        '
        'EndLodUpDn
        '
        Me.EndLodUpDn.DecimalPlaces = 2
        Me.EndLodUpDn.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.EndLodUpDn.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.EndLodUpDn.Location = New System.Drawing.Point(301, 79)
        Me.EndLodUpDn.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.EndLodUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.EndLodUpDn.Name = "EndLodUpDn"
        Me.EndLodUpDn.Size = New System.Drawing.Size(71, 19)
        Me.EndLodUpDn.TabIndex = 11
        Me.EndLodUpDn.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'YAxisSpdLabel
        '
        Me.YAxisSpdLabel.AutoSize = True
        Me.YAxisSpdLabel.Location = New System.Drawing.Point(204, 107)
        Me.YAxisSpdLabel.Name = "YAxisSpdLabel"
        Me.YAxisSpdLabel.Size = New System.Drawing.Size(72, 12)
        Me.YAxisSpdLabel.TabIndex = 13
        Me.YAxisSpdLabel.Text = "Y軸移動速度"
        '
        'YAxisSpdUpDn
        '
        Me.YAxisSpdUpDn.DecimalPlaces = 2
        Me.YAxisSpdUpDn.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.YAxisSpdUpDn.Location = New System.Drawing.Point(301, 104)
        Me.YAxisSpdUpDn.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.YAxisSpdUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.YAxisSpdUpDn.Name = "YAxisSpdUpDn"
        Me.YAxisSpdUpDn.Size = New System.Drawing.Size(71, 19)
        Me.YAxisSpdUpDn.TabIndex = 14
        Me.YAxisSpdUpDn.Value = New Decimal(New Integer() {2, 0, 0, 65536})
        '
        'YAxisSpdUnitLabel
        '
        Me.YAxisSpdUnitLabel.AutoSize = True
        Me.YAxisSpdUnitLabel.Location = New System.Drawing.Point(378, 107)
        Me.YAxisSpdUnitLabel.Name = "YAxisSpdUnitLabel"
        Me.YAxisSpdUnitLabel.Size = New System.Drawing.Size(35, 12)
        Me.YAxisSpdUnitLabel.TabIndex = 17
        Me.YAxisSpdUnitLabel.Text = "mm/s"
        '
        'YDistLabel
        '
        Me.YDistLabel.AutoSize = True
        Me.YDistLabel.Location = New System.Drawing.Point(204, 132)
        Me.YDistLabel.Name = "YDistLabel"
        Me.YDistLabel.Size = New System.Drawing.Size(72, 12)
        Me.YDistLabel.TabIndex = 19
        Me.YDistLabel.Text = "Y軸移動距離"
        '
        'YDistUpDn
        '
        Me.YDistUpDn.Location = New System.Drawing.Point(301, 129)
        Me.YDistUpDn.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.YDistUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.YDistUpDn.Name = "YDistUpDn"
        Me.YDistUpDn.Size = New System.Drawing.Size(71, 19)
        Me.YDistUpDn.TabIndex = 20
        Me.YDistUpDn.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'YDistUnitLabel
        '
        Me.YDistUnitLabel.AutoSize = True
        Me.YDistUnitLabel.Location = New System.Drawing.Point(378, 132)
        Me.YDistUnitLabel.Name = "YDistUnitLabel"
        Me.YDistUnitLabel.Size = New System.Drawing.Size(23, 12)
        Me.YDistUnitLabel.TabIndex = 21
        Me.YDistUnitLabel.Text = "mm"
        '
        'SmpSpd1RdoBtn
        '
        Me.SmpSpd1RdoBtn.AutoSize = True
        Me.SmpSpd1RdoBtn.Checked = True
        Me.SmpSpd1RdoBtn.Location = New System.Drawing.Point(16, 20)
        Me.SmpSpd1RdoBtn.Name = "SmpSpd1RdoBtn"
        Me.SmpSpd1RdoBtn.Size = New System.Drawing.Size(63, 16)
        Me.SmpSpd1RdoBtn.TabIndex = 23
        Me.SmpSpd1RdoBtn.TabStop = True
        Me.SmpSpd1RdoBtn.Text = "15 回/s"
        Me.SmpSpd1RdoBtn.UseVisualStyleBackColor = True
        '
        'SmpSpd2RdoBtn
        '
        Me.SmpSpd2RdoBtn.AutoSize = True
        Me.SmpSpd2RdoBtn.Location = New System.Drawing.Point(16, 46)
        Me.SmpSpd2RdoBtn.Name = "SmpSpd2RdoBtn"
        Me.SmpSpd2RdoBtn.Size = New System.Drawing.Size(63, 16)
        Me.SmpSpd2RdoBtn.TabIndex = 24
        Me.SmpSpd2RdoBtn.Text = "30 回/s"
        Me.SmpSpd2RdoBtn.UseVisualStyleBackColor = True
        '
        'SmpSpd3RdoBtn
        '
        Me.SmpSpd3RdoBtn.AutoSize = True
        Me.SmpSpd3RdoBtn.Location = New System.Drawing.Point(16, 72)
        Me.SmpSpd3RdoBtn.Name = "SmpSpd3RdoBtn"
        Me.SmpSpd3RdoBtn.Size = New System.Drawing.Size(63, 16)
        Me.SmpSpd3RdoBtn.TabIndex = 25
        Me.SmpSpd3RdoBtn.Text = "60 回/s"
        Me.SmpSpd3RdoBtn.UseVisualStyleBackColor = True
        '
        'SmpSpd4RdoBtn
        '
        Me.SmpSpd4RdoBtn.AutoSize = True
        Me.SmpSpd4RdoBtn.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.SmpSpd4RdoBtn.Location = New System.Drawing.Point(16, 98)
        Me.SmpSpd4RdoBtn.Name = "SmpSpd4RdoBtn"
        Me.SmpSpd4RdoBtn.Size = New System.Drawing.Size(69, 16)
        Me.SmpSpd4RdoBtn.TabIndex = 26
        Me.SmpSpd4RdoBtn.Text = "120 回/s"
        Me.SmpSpd4RdoBtn.UseVisualStyleBackColor = True
        '
        'SmpSpd5RdoBtn
        '
        Me.SmpSpd5RdoBtn.AutoSize = True
        Me.SmpSpd5RdoBtn.Location = New System.Drawing.Point(16, 124)
        Me.SmpSpd5RdoBtn.Name = "SmpSpd5RdoBtn"
        Me.SmpSpd5RdoBtn.Size = New System.Drawing.Size(69, 16)
        Me.SmpSpd5RdoBtn.TabIndex = 27
        Me.SmpSpd5RdoBtn.Text = "240 回/s"
        Me.SmpSpd5RdoBtn.UseVisualStyleBackColor = True
        '
        'SmpSpd6RdoBtn
        '
        Me.SmpSpd6RdoBtn.AutoSize = True
        Me.SmpSpd6RdoBtn.Location = New System.Drawing.Point(16, 150)
        Me.SmpSpd6RdoBtn.Name = "SmpSpd6RdoBtn"
        Me.SmpSpd6RdoBtn.Size = New System.Drawing.Size(69, 16)
        Me.SmpSpd6RdoBtn.TabIndex = 28
        Me.SmpSpd6RdoBtn.Text = "480 回/s"
        Me.SmpSpd6RdoBtn.UseVisualStyleBackColor = True
        '
        'MeasModeGroupBox
        '
        Me.MeasModeGroupBox.Controls.Add(Me.NormalRdoBtn)
        Me.MeasModeGroupBox.Controls.Add(Me.HRRdoBtn)
        Me.MeasModeGroupBox.Controls.Add(Me.ConstRdoBtn)
        Me.MeasModeGroupBox.Location = New System.Drawing.Point(6, 118)
        Me.MeasModeGroupBox.Name = "MeasModeGroupBox"
        Me.MeasModeGroupBox.Size = New System.Drawing.Size(93, 94)
        Me.MeasModeGroupBox.TabIndex = 29
        Me.MeasModeGroupBox.TabStop = False
        Me.MeasModeGroupBox.Text = "測定モード"
        '
        'SmpSpdGrpBox
        '
        Me.SmpSpdGrpBox.Controls.Add(Me.SmpSpd3RdoBtn)
        Me.SmpSpdGrpBox.Controls.Add(Me.SmpSpd1RdoBtn)
        Me.SmpSpdGrpBox.Controls.Add(Me.SmpSpd6RdoBtn)
        Me.SmpSpdGrpBox.Controls.Add(Me.SmpSpd2RdoBtn)
        Me.SmpSpdGrpBox.Controls.Add(Me.SmpSpd5RdoBtn)
        Me.SmpSpdGrpBox.Controls.Add(Me.SmpSpd4RdoBtn)
        Me.SmpSpdGrpBox.Location = New System.Drawing.Point(103, 40)
        Me.SmpSpdGrpBox.Name = "SmpSpdGrpBox"
        Me.SmpSpdGrpBox.Size = New System.Drawing.Size(96, 171)
        Me.SmpSpdGrpBox.TabIndex = 30
        Me.SmpSpdGrpBox.TabStop = False
        Me.SmpSpdGrpBox.Text = "サンプリング速度"
        '
        'SensorUpDn
        '
        Me.SensorUpDn.Location = New System.Drawing.Point(22, 29)
        Me.SensorUpDn.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.SensorUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SensorUpDn.Name = "SensorUpDn"
        Me.SensorUpDn.Size = New System.Drawing.Size(71, 19)
        Me.SensorUpDn.TabIndex = 31
        Me.SensorUpDn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SenNumLbl
        '
        Me.SenNumLbl.AutoSize = True
        Me.SenNumLbl.Location = New System.Drawing.Point(8, 9)
        Me.SenNumLbl.Name = "SenNumLbl"
        Me.SenNumLbl.Size = New System.Drawing.Size(68, 12)
        Me.SenNumLbl.TabIndex = 32
        Me.SenNumLbl.Text = "センサー番号"
        '
        'OperatorLbl
        '
        Me.OperatorLbl.AutoSize = True
        Me.OperatorLbl.Location = New System.Drawing.Point(414, 29)
        Me.OperatorLbl.Name = "OperatorLbl"
        Me.OperatorLbl.Size = New System.Drawing.Size(51, 12)
        Me.OperatorLbl.TabIndex = 33
        Me.OperatorLbl.Text = "オペレータ"
        '
        'OpeTxtBox
        '
        Me.OpeTxtBox.Location = New System.Drawing.Point(418, 53)
        Me.OpeTxtBox.MaxLength = 30
        Me.OpeTxtBox.Name = "OpeTxtBox"
        Me.OpeTxtBox.Size = New System.Drawing.Size(193, 19)
        Me.OpeTxtBox.TabIndex = 34
        '
        'SampleLbl
        '
        Me.SampleLbl.AutoSize = True
        Me.SampleLbl.Location = New System.Drawing.Point(418, 81)
        Me.SampleLbl.Name = "SampleLbl"
        Me.SampleLbl.Size = New System.Drawing.Size(55, 12)
        Me.SampleLbl.TabIndex = 35
        Me.SampleLbl.Text = "サンプル名"
        '
        'SampleTxtBox
        '
        Me.SampleTxtBox.Location = New System.Drawing.Point(418, 104)
        Me.SampleTxtBox.Name = "SampleTxtBox"
        Me.SampleTxtBox.Size = New System.Drawing.Size(193, 19)
        Me.SampleTxtBox.TabIndex = 36
        '
        'ZSpdLbl
        '
        Me.ZSpdLbl.AutoSize = True
        Me.ZSpdLbl.Enabled = False
        Me.ZSpdLbl.Location = New System.Drawing.Point(204, 159)
        Me.ZSpdLbl.Name = "ZSpdLbl"
        Me.ZSpdLbl.Size = New System.Drawing.Size(72, 12)
        Me.ZSpdLbl.TabIndex = 37
        Me.ZSpdLbl.Text = "Z軸移動速度"
        '
        'ZSpdUpDn
        '
        Me.ZSpdUpDn.DecimalPlaces = 2
        Me.ZSpdUpDn.Enabled = False
        Me.ZSpdUpDn.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.ZSpdUpDn.Location = New System.Drawing.Point(301, 154)
        Me.ZSpdUpDn.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ZSpdUpDn.Name = "ZSpdUpDn"
        Me.ZSpdUpDn.Size = New System.Drawing.Size(71, 19)
        Me.ZSpdUpDn.TabIndex = 38
        Me.ZSpdUpDn.Value = New Decimal(New Integer() {2, 0, 0, 65536})
        '
        'ZSpdULbl
        '
        Me.ZSpdULbl.AutoSize = True
        Me.ZSpdULbl.Enabled = False
        Me.ZSpdULbl.Location = New System.Drawing.Point(378, 156)
        Me.ZSpdULbl.Name = "ZSpdULbl"
        Me.ZSpdULbl.Size = New System.Drawing.Size(35, 12)
        Me.ZSpdULbl.TabIndex = 39
        Me.ZSpdULbl.Text = "mm/s"
        '
        'MaxLodTxtBox
        '
        Me.MaxLodTxtBox.Location = New System.Drawing.Point(301, 26)
        Me.MaxLodTxtBox.Name = "MaxLodTxtBox"
        Me.MaxLodTxtBox.ReadOnly = True
        Me.MaxLodTxtBox.Size = New System.Drawing.Size(71, 19)
        Me.MaxLodTxtBox.TabIndex = 40
        '
        'SerialLbl
        '
        Me.SerialLbl.AutoSize = True
        Me.SerialLbl.Location = New System.Drawing.Point(8, 58)
        Me.SerialLbl.Name = "SerialLbl"
        Me.SerialLbl.Size = New System.Drawing.Size(65, 12)
        Me.SerialLbl.TabIndex = 41
        Me.SerialLbl.Text = "シリアル番号"
        '
        'SerialTxtBox
        '
        Me.SerialTxtBox.Location = New System.Drawing.Point(22, 81)
        Me.SerialTxtBox.Name = "SerialTxtBox"
        Me.SerialTxtBox.ReadOnly = True
        Me.SerialTxtBox.Size = New System.Drawing.Size(71, 19)
        Me.SerialTxtBox.TabIndex = 42
        '
        'ParaSetDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(621, 217)
        Me.ControlBox = False
        Me.Controls.Add(Me.SerialTxtBox)
        Me.Controls.Add(Me.SerialLbl)
        Me.Controls.Add(Me.MaxLodTxtBox)
        Me.Controls.Add(Me.ZSpdULbl)
        Me.Controls.Add(Me.ZSpdUpDn)
        Me.Controls.Add(Me.ZSpdLbl)
        Me.Controls.Add(Me.SampleTxtBox)
        Me.Controls.Add(Me.SampleLbl)
        Me.Controls.Add(Me.OpeTxtBox)
        Me.Controls.Add(Me.OperatorLbl)
        Me.Controls.Add(Me.SenNumLbl)
        Me.Controls.Add(Me.SensorUpDn)
        Me.Controls.Add(Me.SmpSpdGrpBox)
        Me.Controls.Add(Me.MeasModeGroupBox)
        Me.Controls.Add(Me.YDistUnitLabel)
        Me.Controls.Add(Me.YDistUpDn)
        Me.Controls.Add(Me.YDistLabel)
        Me.Controls.Add(Me.YAxisSpdUnitLabel)
        Me.Controls.Add(Me.YAxisSpdUpDn)
        Me.Controls.Add(Me.YAxisSpdLabel)
        Me.Controls.Add(Me.EndLodUnitLabel)
        Me.Controls.Add(Me.EndLodUpDn)
        Me.Controls.Add(Me.EndLodLabel)
        Me.Controls.Add(Me.StdLodUnitLabel)
        Me.Controls.Add(Me.StaLodUpDn)
        Me.Controls.Add(Me.StaLodLabel)
        Me.Controls.Add(Me.MaxLodUnitLabel)
        Me.Controls.Add(Me.MaxLodLabel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ParaSetDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "測定条件設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.StaLodUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndLodUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YAxisSpdUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YDistUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MeasModeGroupBox.ResumeLayout(False)
        Me.MeasModeGroupBox.PerformLayout()
        Me.SmpSpdGrpBox.ResumeLayout(False)
        Me.SmpSpdGrpBox.PerformLayout()
        CType(Me.SensorUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZSpdUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents NormalRdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents HRRdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents ConstRdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents MaxLodLabel As System.Windows.Forms.Label
    Friend WithEvents MaxLodUnitLabel As System.Windows.Forms.Label
    Friend WithEvents StaLodLabel As System.Windows.Forms.Label
    Friend WithEvents StaLodUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents StdLodUnitLabel As System.Windows.Forms.Label
    Friend WithEvents EndLodLabel As System.Windows.Forms.Label
    Friend WithEvents EndLodUnitLabel As System.Windows.Forms.Label
    Friend WithEvents EndLodUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents YAxisSpdLabel As System.Windows.Forms.Label
    Friend WithEvents YAxisSpdUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents YAxisSpdUnitLabel As System.Windows.Forms.Label
    Friend WithEvents YDistLabel As System.Windows.Forms.Label
    Friend WithEvents YDistUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents YDistUnitLabel As System.Windows.Forms.Label
    Friend WithEvents SmpSpd1RdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents SmpSpd2RdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents SmpSpd3RdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents SmpSpd4RdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents SmpSpd5RdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents SmpSpd6RdoBtn As System.Windows.Forms.RadioButton
    Friend WithEvents MeasModeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SmpSpdGrpBox As System.Windows.Forms.GroupBox
    Friend WithEvents SensorUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents SenNumLbl As System.Windows.Forms.Label
    Friend WithEvents OperatorLbl As System.Windows.Forms.Label
    Friend WithEvents OpeTxtBox As System.Windows.Forms.TextBox
    Friend WithEvents SampleLbl As System.Windows.Forms.Label
    Friend WithEvents SampleTxtBox As System.Windows.Forms.TextBox
    Friend WithEvents ZSpdLbl As System.Windows.Forms.Label
    Friend WithEvents ZSpdUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZSpdULbl As System.Windows.Forms.Label
    Friend WithEvents MaxLodTxtBox As System.Windows.Forms.TextBox
    Friend WithEvents SerialLbl As System.Windows.Forms.Label
    Friend WithEvents SerialTxtBox As System.Windows.Forms.TextBox

End Class
