Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsCsvToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DevConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MeasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExecMeasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ParaSetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetAndMeasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DevConToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SensorCorrectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ElCoffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HRCorrValInputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SerialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MeasSaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.MeasTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StopBtn = New System.Windows.Forms.Button
        Me.ResultLabel = New System.Windows.Forms.Label
        Me.ResultBox = New System.Windows.Forms.TextBox
        Me.AdSaveDialog = New System.Windows.Forms.SaveFileDialog
        Me.MovRdoBtn1 = New System.Windows.Forms.RadioButton
        Me.MovUpDn1 = New System.Windows.Forms.NumericUpDown
        Me.MovRdoBtn2 = New System.Windows.Forms.RadioButton
        Me.MovUpDn2 = New System.Windows.Forms.NumericUpDown
        Me.XMaxLbl = New System.Windows.Forms.Label
        Me.XDspMaxTxtBox = New System.Windows.Forms.TextBox
        Me.XMaxULbl = New System.Windows.Forms.Label
        Me.XMinLbl = New System.Windows.Forms.Label
        Me.XDspMinTxtBox = New System.Windows.Forms.TextBox
        Me.XMinULbl = New System.Windows.Forms.Label
        Me.YMaxULbl = New System.Windows.Forms.Label
        Me.YDspMaxTxtBox = New System.Windows.Forms.TextBox
        Me.YMaxLbl = New System.Windows.Forms.Label
        Me.YMinULbl = New System.Windows.Forms.Label
        Me.YDspMinTxtBox = New System.Windows.Forms.TextBox
        Me.YMinLbl = New System.Windows.Forms.Label
        Me.XValLbl = New System.Windows.Forms.Label
        Me.XValTxtBox = New System.Windows.Forms.TextBox
        Me.ZValLbl = New System.Windows.Forms.Label
        Me.ZValTxtBox = New System.Windows.Forms.TextBox
        Me.YValLbl = New System.Windows.Forms.Label
        Me.YValTxtBox = New System.Windows.Forms.TextBox
        Me.YDspBtn = New System.Windows.Forms.Button
        Me.ZDspBtn = New System.Windows.Forms.Button
        Me.AEDspBtn = New System.Windows.Forms.Button
        Me.RedrawBtn = New System.Windows.Forms.Button
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog
        Me.GridBtn = New System.Windows.Forms.Button
        Me.MovRightBtn = New System.Windows.Forms.Button
        Me.MovLeftBtn = New System.Windows.Forms.Button
        Me.CursorBtn = New System.Windows.Forms.Button
        Me.ScatterGraph1 = New NationalInstruments.UI.WindowsForms.ScatterGraph
        Me.XyCursor1 = New NationalInstruments.UI.XYCursor
        Me.Ouryoku1 = New NationalInstruments.UI.ScatterPlot
        Me.XAxis1 = New NationalInstruments.UI.XAxis
        Me.YAxis1 = New NationalInstruments.UI.YAxis
        Me.XyCursor2 = New NationalInstruments.UI.XYCursor
        Me.Ouryoku2 = New NationalInstruments.UI.ScatterPlot
        Me.XyCursor3 = New NationalInstruments.UI.XYCursor
        Me.Ouryoku3 = New NationalInstruments.UI.ScatterPlot
        Me.XyCursor4 = New NationalInstruments.UI.XYCursor
        Me.Ouryoku4 = New NationalInstruments.UI.ScatterPlot
        Me.XyCursor5 = New NationalInstruments.UI.XYCursor
        Me.Ouryoku5 = New NationalInstruments.UI.ScatterPlot
        Me.Kajyuu1 = New NationalInstruments.UI.ScatterPlot
        Me.Kajyuu2 = New NationalInstruments.UI.ScatterPlot
        Me.Kajyuu3 = New NationalInstruments.UI.ScatterPlot
        Me.Kajyuu4 = New NationalInstruments.UI.ScatterPlot
        Me.Kajyuu5 = New NationalInstruments.UI.ScatterPlot
        Me.AeData1 = New NationalInstruments.UI.ScatterPlot
        Me.YAxisAe = New NationalInstruments.UI.YAxis
        Me.AeData2 = New NationalInstruments.UI.ScatterPlot
        Me.AeData3 = New NationalInstruments.UI.ScatterPlot
        Me.AeData4 = New NationalInstruments.UI.ScatterPlot
        Me.AeData5 = New NationalInstruments.UI.ScatterPlot
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.File_1 = New System.Windows.Forms.TabPage
        Me.EndLodULbl1 = New System.Windows.Forms.Label
        Me.EndLodTxtBox1 = New System.Windows.Forms.TextBox
        Me.EndLodLbl1 = New System.Windows.Forms.Label
        Me.StaLodULbl1 = New System.Windows.Forms.Label
        Me.StaLodTxtBox1 = New System.Windows.Forms.TextBox
        Me.StaLodLbl1 = New System.Windows.Forms.Label
        Me.YSpdTxtBox1 = New System.Windows.Forms.TextBox
        Me.YDstTxtBox1 = New System.Windows.Forms.TextBox
        Me.YDstULbl1 = New System.Windows.Forms.Label
        Me.YDstLbl1 = New System.Windows.Forms.Label
        Me.YSpdULbl1 = New System.Windows.Forms.Label
        Me.YSpdLbl1 = New System.Windows.Forms.Label
        Me.DFileTxtBox1 = New System.Windows.Forms.TextBox
        Me.DFileChkBox1 = New System.Windows.Forms.CheckBox
        Me.OpenFileBtn1 = New System.Windows.Forms.Button
        Me.File_2 = New System.Windows.Forms.TabPage
        Me.EndLodULbl2 = New System.Windows.Forms.Label
        Me.EndLodTxtBox2 = New System.Windows.Forms.TextBox
        Me.EndLodLbl2 = New System.Windows.Forms.Label
        Me.StaLodULbl2 = New System.Windows.Forms.Label
        Me.StaLodTxtBox2 = New System.Windows.Forms.TextBox
        Me.StaLodLbl2 = New System.Windows.Forms.Label
        Me.YSpdTxtBox2 = New System.Windows.Forms.TextBox
        Me.YDstTxtBox2 = New System.Windows.Forms.TextBox
        Me.YDstULbl2 = New System.Windows.Forms.Label
        Me.YDstLbl2 = New System.Windows.Forms.Label
        Me.YSpdULbl2 = New System.Windows.Forms.Label
        Me.YSpdLbl2 = New System.Windows.Forms.Label
        Me.DFileTxtBox2 = New System.Windows.Forms.TextBox
        Me.DFileChkBox2 = New System.Windows.Forms.CheckBox
        Me.OpenFileBtn2 = New System.Windows.Forms.Button
        Me.File_3 = New System.Windows.Forms.TabPage
        Me.EndLodULbl3 = New System.Windows.Forms.Label
        Me.EndLodTxtBox3 = New System.Windows.Forms.TextBox
        Me.EndLodLbl3 = New System.Windows.Forms.Label
        Me.StaLodULbl3 = New System.Windows.Forms.Label
        Me.StaLodTxtBox3 = New System.Windows.Forms.TextBox
        Me.StaLodLbl3 = New System.Windows.Forms.Label
        Me.YSpdTxtBox3 = New System.Windows.Forms.TextBox
        Me.YDstTxtBox3 = New System.Windows.Forms.TextBox
        Me.YDstULbl3 = New System.Windows.Forms.Label
        Me.YDstLbl3 = New System.Windows.Forms.Label
        Me.YSpdULbl3 = New System.Windows.Forms.Label
        Me.YSpdLbl3 = New System.Windows.Forms.Label
        Me.DFileTxtBox3 = New System.Windows.Forms.TextBox
        Me.DFileChkBox3 = New System.Windows.Forms.CheckBox
        Me.OpenFileBtn3 = New System.Windows.Forms.Button
        Me.File_4 = New System.Windows.Forms.TabPage
        Me.EndLodULbl4 = New System.Windows.Forms.Label
        Me.EndLodTxtBox4 = New System.Windows.Forms.TextBox
        Me.EndLodLbl4 = New System.Windows.Forms.Label
        Me.StaLodULbl4 = New System.Windows.Forms.Label
        Me.StaLodTxtBox4 = New System.Windows.Forms.TextBox
        Me.StaLodLbl4 = New System.Windows.Forms.Label
        Me.YSpdTxtBox4 = New System.Windows.Forms.TextBox
        Me.YDstTxtBox4 = New System.Windows.Forms.TextBox
        Me.YDstULbl4 = New System.Windows.Forms.Label
        Me.YDstLbl4 = New System.Windows.Forms.Label
        Me.YSpdULbl4 = New System.Windows.Forms.Label
        Me.YSpdLbl4 = New System.Windows.Forms.Label
        Me.DFileTxtBox4 = New System.Windows.Forms.TextBox
        Me.DFileChkBox4 = New System.Windows.Forms.CheckBox
        Me.OpenFileBtn4 = New System.Windows.Forms.Button
        Me.File_5 = New System.Windows.Forms.TabPage
        Me.EndLodULbl5 = New System.Windows.Forms.Label
        Me.EndLodTxtBox5 = New System.Windows.Forms.TextBox
        Me.EndLodLbl5 = New System.Windows.Forms.Label
        Me.StaLodULbl5 = New System.Windows.Forms.Label
        Me.StaLodTxtBox5 = New System.Windows.Forms.TextBox
        Me.StaLodLbl5 = New System.Windows.Forms.Label
        Me.YSpdTxtBox5 = New System.Windows.Forms.TextBox
        Me.YDstTxtBox5 = New System.Windows.Forms.TextBox
        Me.YDstULbl5 = New System.Windows.Forms.Label
        Me.YDstLbl5 = New System.Windows.Forms.Label
        Me.YSpdULbl5 = New System.Windows.Forms.Label
        Me.YSpdLbl5 = New System.Windows.Forms.Label
        Me.DFileTxtBox5 = New System.Windows.Forms.TextBox
        Me.DFileChkBox5 = New System.Windows.Forms.CheckBox
        Me.OpenFileBtn5 = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        CType(Me.MovUpDn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MovUpDn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScatterGraph1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XyCursor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XyCursor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XyCursor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XyCursor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XyCursor5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.File_1.SuspendLayout()
        Me.File_2.SuspendLayout()
        Me.File_3.SuspendLayout()
        Me.File_4.SuspendLayout()
        Me.File_5.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.MeasToolStripMenuItem, Me.DevConToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(742, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsCsvToolStripMenuItem, Me.ToolStripSeparator1, Me.DevConnectToolStripMenuItem, Me.ToolStripSeparator3, Me.PrintToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'SaveAsCsvToolStripMenuItem
        '
        Me.SaveAsCsvToolStripMenuItem.Name = "SaveAsCsvToolStripMenuItem"
        Me.SaveAsCsvToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SaveAsCsvToolStripMenuItem.Text = "CSVで保存(&S)..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(151, 6)
        '
        'DevConnectToolStripMenuItem
        '
        Me.DevConnectToolStripMenuItem.Name = "DevConnectToolStripMenuItem"
        Me.DevConnectToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.DevConnectToolStripMenuItem.Text = "装置接続(&D)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(151, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PrintToolStripMenuItem.Text = "印刷(&P)"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "印刷プレビュー(&V)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(151, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ExitToolStripMenuItem.Text = "終了(&X)"
        '
        'MeasToolStripMenuItem
        '
        Me.MeasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExecMeasToolStripMenuItem, Me.ParaSetToolStripMenuItem, Me.SetAndMeasToolStripMenuItem})
        Me.MeasToolStripMenuItem.Name = "MeasToolStripMenuItem"
        Me.MeasToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.MeasToolStripMenuItem.Text = "測定(&M)"
        Me.MeasToolStripMenuItem.Visible = False
        '
        'ExecMeasToolStripMenuItem
        '
        Me.ExecMeasToolStripMenuItem.Name = "ExecMeasToolStripMenuItem"
        Me.ExecMeasToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ExecMeasToolStripMenuItem.Text = "測定の実行(&E)"
        '
        'ParaSetToolStripMenuItem
        '
        Me.ParaSetToolStripMenuItem.Name = "ParaSetToolStripMenuItem"
        Me.ParaSetToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ParaSetToolStripMenuItem.Text = "測定条件設定(&S)"
        '
        'SetAndMeasToolStripMenuItem
        '
        Me.SetAndMeasToolStripMenuItem.Name = "SetAndMeasToolStripMenuItem"
        Me.SetAndMeasToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SetAndMeasToolStripMenuItem.Text = "条件設定後測定(&P)"
        '
        'DevConToolStripMenuItem
        '
        Me.DevConToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SensorCorrectToolStripMenuItem, Me.ElCoffToolStripMenuItem, Me.HRCorrValInputToolStripMenuItem, Me.SerialToolStripMenuItem})
        Me.DevConToolStripMenuItem.Name = "DevConToolStripMenuItem"
        Me.DevConToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.DevConToolStripMenuItem.Text = "装置制御"
        Me.DevConToolStripMenuItem.Visible = False
        '
        'SensorCorrectToolStripMenuItem
        '
        Me.SensorCorrectToolStripMenuItem.Name = "SensorCorrectToolStripMenuItem"
        Me.SensorCorrectToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SensorCorrectToolStripMenuItem.Text = "センサ校正(&S)"
        '
        'ElCoffToolStripMenuItem
        '
        Me.ElCoffToolStripMenuItem.Name = "ElCoffToolStripMenuItem"
        Me.ElCoffToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ElCoffToolStripMenuItem.Text = "ばね定数の測定(&E)"
        '
        'HRCorrValInputToolStripMenuItem
        '
        Me.HRCorrValInputToolStripMenuItem.Name = "HRCorrValInputToolStripMenuItem"
        Me.HRCorrValInputToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.HRCorrValInputToolStripMenuItem.Text = "硬度測定補正値入力(&C)"
        '
        'SerialToolStripMenuItem
        '
        Me.SerialToolStripMenuItem.Name = "SerialToolStripMenuItem"
        Me.SerialToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SerialToolStripMenuItem.Text = "シリアル番号(&N)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.AboutToolStripMenuItem.Text = "バージョン情報(&V)"
        '
        'MeasSaveFileDialog
        '
        Me.MeasSaveFileDialog.DefaultExt = "dranebex"
        Me.MeasSaveFileDialog.Filter = "DRANEBEX Data File|*dranebex|すべてのファイル|*.*"
        Me.MeasSaveFileDialog.Title = "ファイル選択"
        '
        'MeasTimer
        '
        Me.MeasTimer.Interval = 50
        '
        'StopBtn
        '
        Me.StopBtn.Enabled = False
        Me.StopBtn.Location = New System.Drawing.Point(621, 27)
        Me.StopBtn.Name = "StopBtn"
        Me.StopBtn.Size = New System.Drawing.Size(109, 34)
        Me.StopBtn.TabIndex = 4
        Me.StopBtn.Text = "測定中止"
        Me.StopBtn.UseVisualStyleBackColor = True
        '
        'ResultLabel
        '
        Me.ResultLabel.AutoSize = True
        Me.ResultLabel.Location = New System.Drawing.Point(14, 38)
        Me.ResultLabel.Name = "ResultLabel"
        Me.ResultLabel.Size = New System.Drawing.Size(29, 12)
        Me.ResultLabel.TabIndex = 9
        Me.ResultLabel.Text = "結果"
        '
        'ResultBox
        '
        Me.ResultBox.Location = New System.Drawing.Point(49, 35)
        Me.ResultBox.Name = "ResultBox"
        Me.ResultBox.ReadOnly = True
        Me.ResultBox.Size = New System.Drawing.Size(566, 19)
        Me.ResultBox.TabIndex = 10
        '
        'AdSaveDialog
        '
        '
        'MovRdoBtn1
        '
        Me.MovRdoBtn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MovRdoBtn1.AutoSize = True
        Me.MovRdoBtn1.Checked = True
        Me.MovRdoBtn1.Enabled = False
        Me.MovRdoBtn1.Location = New System.Drawing.Point(547, 391)
        Me.MovRdoBtn1.Name = "MovRdoBtn1"
        Me.MovRdoBtn1.Size = New System.Drawing.Size(81, 16)
        Me.MovRdoBtn1.TabIndex = 13
        Me.MovRdoBtn1.TabStop = True
        Me.MovRdoBtn1.Text = "距離で移動"
        Me.MovRdoBtn1.UseVisualStyleBackColor = True
        '
        'MovUpDn1
        '
        Me.MovUpDn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MovUpDn1.DecimalPlaces = 3
        Me.MovUpDn1.Enabled = False
        Me.MovUpDn1.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.MovUpDn1.Location = New System.Drawing.Point(652, 391)
        Me.MovUpDn1.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.MovUpDn1.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.MovUpDn1.Name = "MovUpDn1"
        Me.MovUpDn1.Size = New System.Drawing.Size(78, 19)
        Me.MovUpDn1.TabIndex = 14
        Me.MovUpDn1.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'MovRdoBtn2
        '
        Me.MovRdoBtn2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MovRdoBtn2.AutoSize = True
        Me.MovRdoBtn2.Enabled = False
        Me.MovRdoBtn2.Location = New System.Drawing.Point(547, 416)
        Me.MovRdoBtn2.Name = "MovRdoBtn2"
        Me.MovRdoBtn2.Size = New System.Drawing.Size(93, 16)
        Me.MovRdoBtn2.TabIndex = 15
        Me.MovRdoBtn2.TabStop = True
        Me.MovRdoBtn2.Text = "ポイントで移動"
        Me.MovRdoBtn2.UseVisualStyleBackColor = True
        '
        'MovUpDn2
        '
        Me.MovUpDn2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MovUpDn2.Enabled = False
        Me.MovUpDn2.Location = New System.Drawing.Point(652, 416)
        Me.MovUpDn2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.MovUpDn2.Name = "MovUpDn2"
        Me.MovUpDn2.Size = New System.Drawing.Size(78, 19)
        Me.MovUpDn2.TabIndex = 16
        Me.MovUpDn2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'XMaxLbl
        '
        Me.XMaxLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.XMaxLbl.AutoSize = True
        Me.XMaxLbl.Enabled = False
        Me.XMaxLbl.Location = New System.Drawing.Point(346, 395)
        Me.XMaxLbl.Name = "XMaxLbl"
        Me.XMaxLbl.Size = New System.Drawing.Size(77, 12)
        Me.XMaxLbl.TabIndex = 19
        Me.XMaxLbl.Text = "表示最大距離"
        '
        'XDspMaxTxtBox
        '
        Me.XDspMaxTxtBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.XDspMaxTxtBox.Enabled = False
        Me.XDspMaxTxtBox.Location = New System.Drawing.Point(432, 392)
        Me.XDspMaxTxtBox.Name = "XDspMaxTxtBox"
        Me.XDspMaxTxtBox.Size = New System.Drawing.Size(68, 19)
        Me.XDspMaxTxtBox.TabIndex = 20
        '
        'XMaxULbl
        '
        Me.XMaxULbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.XMaxULbl.AutoSize = True
        Me.XMaxULbl.Enabled = False
        Me.XMaxULbl.Location = New System.Drawing.Point(502, 395)
        Me.XMaxULbl.Name = "XMaxULbl"
        Me.XMaxULbl.Size = New System.Drawing.Size(23, 12)
        Me.XMaxULbl.TabIndex = 21
        Me.XMaxULbl.Text = "mm"
        '
        'XMinLbl
        '
        Me.XMinLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.XMinLbl.AutoSize = True
        Me.XMinLbl.Enabled = False
        Me.XMinLbl.Location = New System.Drawing.Point(346, 420)
        Me.XMinLbl.Name = "XMinLbl"
        Me.XMinLbl.Size = New System.Drawing.Size(77, 12)
        Me.XMinLbl.TabIndex = 22
        Me.XMinLbl.Text = "表示最小距離"
        '
        'XDspMinTxtBox
        '
        Me.XDspMinTxtBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.XDspMinTxtBox.Enabled = False
        Me.XDspMinTxtBox.Location = New System.Drawing.Point(432, 417)
        Me.XDspMinTxtBox.Name = "XDspMinTxtBox"
        Me.XDspMinTxtBox.Size = New System.Drawing.Size(68, 19)
        Me.XDspMinTxtBox.TabIndex = 23
        '
        'XMinULbl
        '
        Me.XMinULbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.XMinULbl.AutoSize = True
        Me.XMinULbl.Enabled = False
        Me.XMinULbl.Location = New System.Drawing.Point(502, 420)
        Me.XMinULbl.Name = "XMinULbl"
        Me.XMinULbl.Size = New System.Drawing.Size(23, 12)
        Me.XMinULbl.TabIndex = 24
        Me.XMinULbl.Text = "mm"
        '
        'YMaxULbl
        '
        Me.YMaxULbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YMaxULbl.AutoSize = True
        Me.YMaxULbl.Enabled = False
        Me.YMaxULbl.Location = New System.Drawing.Point(502, 445)
        Me.YMaxULbl.Name = "YMaxULbl"
        Me.YMaxULbl.Size = New System.Drawing.Size(22, 12)
        Me.YMaxULbl.TabIndex = 27
        Me.YMaxULbl.Text = "Kgf"
        '
        'YDspMaxTxtBox
        '
        Me.YDspMaxTxtBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YDspMaxTxtBox.Enabled = False
        Me.YDspMaxTxtBox.Location = New System.Drawing.Point(432, 442)
        Me.YDspMaxTxtBox.Name = "YDspMaxTxtBox"
        Me.YDspMaxTxtBox.Size = New System.Drawing.Size(68, 19)
        Me.YDspMaxTxtBox.TabIndex = 26
        '
        'YMaxLbl
        '
        Me.YMaxLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YMaxLbl.AutoSize = True
        Me.YMaxLbl.Enabled = False
        Me.YMaxLbl.Location = New System.Drawing.Point(346, 445)
        Me.YMaxLbl.Name = "YMaxLbl"
        Me.YMaxLbl.Size = New System.Drawing.Size(77, 12)
        Me.YMaxLbl.TabIndex = 25
        Me.YMaxLbl.Text = "表示最大荷重"
        '
        'YMinULbl
        '
        Me.YMinULbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YMinULbl.AutoSize = True
        Me.YMinULbl.Enabled = False
        Me.YMinULbl.Location = New System.Drawing.Point(502, 470)
        Me.YMinULbl.Name = "YMinULbl"
        Me.YMinULbl.Size = New System.Drawing.Size(22, 12)
        Me.YMinULbl.TabIndex = 30
        Me.YMinULbl.Text = "Kgf"
        '
        'YDspMinTxtBox
        '
        Me.YDspMinTxtBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YDspMinTxtBox.Enabled = False
        Me.YDspMinTxtBox.Location = New System.Drawing.Point(432, 467)
        Me.YDspMinTxtBox.Name = "YDspMinTxtBox"
        Me.YDspMinTxtBox.Size = New System.Drawing.Size(68, 19)
        Me.YDspMinTxtBox.TabIndex = 29
        '
        'YMinLbl
        '
        Me.YMinLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YMinLbl.AutoSize = True
        Me.YMinLbl.Enabled = False
        Me.YMinLbl.Location = New System.Drawing.Point(346, 470)
        Me.YMinLbl.Name = "YMinLbl"
        Me.YMinLbl.Size = New System.Drawing.Size(77, 12)
        Me.YMinLbl.TabIndex = 28
        Me.YMinLbl.Text = "表示最小荷重"
        '
        'XValLbl
        '
        Me.XValLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.XValLbl.AutoSize = True
        Me.XValLbl.Enabled = False
        Me.XValLbl.Location = New System.Drawing.Point(545, 444)
        Me.XValLbl.Name = "XValLbl"
        Me.XValLbl.Size = New System.Drawing.Size(67, 12)
        Me.XValLbl.TabIndex = 31
        Me.XValLbl.Text = "カーソル距離"
        '
        'XValTxtBox
        '
        Me.XValTxtBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.XValTxtBox.Enabled = False
        Me.XValTxtBox.Location = New System.Drawing.Point(652, 441)
        Me.XValTxtBox.Name = "XValTxtBox"
        Me.XValTxtBox.ReadOnly = True
        Me.XValTxtBox.Size = New System.Drawing.Size(78, 19)
        Me.XValTxtBox.TabIndex = 32
        '
        'ZValLbl
        '
        Me.ZValLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ZValLbl.AutoSize = True
        Me.ZValLbl.Enabled = False
        Me.ZValLbl.Location = New System.Drawing.Point(545, 470)
        Me.ZValLbl.Name = "ZValLbl"
        Me.ZValLbl.Size = New System.Drawing.Size(80, 12)
        Me.ZValLbl.TabIndex = 33
        Me.ZValLbl.Text = "荷重値 kgF(N)"
        '
        'ZValTxtBox
        '
        Me.ZValTxtBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ZValTxtBox.Enabled = False
        Me.ZValTxtBox.Location = New System.Drawing.Point(652, 466)
        Me.ZValTxtBox.Name = "ZValTxtBox"
        Me.ZValTxtBox.ReadOnly = True
        Me.ZValTxtBox.Size = New System.Drawing.Size(78, 19)
        Me.ZValTxtBox.TabIndex = 34
        '
        'YValLbl
        '
        Me.YValLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YValLbl.AutoSize = True
        Me.YValLbl.Enabled = False
        Me.YValLbl.Location = New System.Drawing.Point(545, 494)
        Me.YValLbl.Name = "YValLbl"
        Me.YValLbl.Size = New System.Drawing.Size(80, 12)
        Me.YValLbl.TabIndex = 35
        Me.YValLbl.Text = "応力値 kgF(N)"
        '
        'YValTxtBox
        '
        Me.YValTxtBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YValTxtBox.Enabled = False
        Me.YValTxtBox.Location = New System.Drawing.Point(652, 491)
        Me.YValTxtBox.Name = "YValTxtBox"
        Me.YValTxtBox.ReadOnly = True
        Me.YValTxtBox.Size = New System.Drawing.Size(78, 19)
        Me.YValTxtBox.TabIndex = 36
        '
        'YDspBtn
        '
        Me.YDspBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YDspBtn.Enabled = False
        Me.YDspBtn.Location = New System.Drawing.Point(378, 514)
        Me.YDspBtn.Name = "YDspBtn"
        Me.YDspBtn.Size = New System.Drawing.Size(40, 40)
        Me.YDspBtn.TabIndex = 41
        Me.YDspBtn.Text = "応力"
        Me.YDspBtn.UseVisualStyleBackColor = True
        '
        'ZDspBtn
        '
        Me.ZDspBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ZDspBtn.Enabled = False
        Me.ZDspBtn.Location = New System.Drawing.Point(332, 514)
        Me.ZDspBtn.Name = "ZDspBtn"
        Me.ZDspBtn.Size = New System.Drawing.Size(40, 40)
        Me.ZDspBtn.TabIndex = 42
        Me.ZDspBtn.Text = "荷重 値"
        Me.ZDspBtn.UseVisualStyleBackColor = True
        '
        'AEDspBtn
        '
        Me.AEDspBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AEDspBtn.Enabled = False
        Me.AEDspBtn.Location = New System.Drawing.Point(424, 514)
        Me.AEDspBtn.Name = "AEDspBtn"
        Me.AEDspBtn.Size = New System.Drawing.Size(40, 40)
        Me.AEDspBtn.TabIndex = 43
        Me.AEDspBtn.Text = "AE"
        Me.AEDspBtn.UseVisualStyleBackColor = True
        '
        'RedrawBtn
        '
        Me.RedrawBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RedrawBtn.Enabled = False
        Me.RedrawBtn.Location = New System.Drawing.Point(516, 514)
        Me.RedrawBtn.Name = "RedrawBtn"
        Me.RedrawBtn.Size = New System.Drawing.Size(40, 40)
        Me.RedrawBtn.TabIndex = 44
        Me.RedrawBtn.Text = "再 描画"
        Me.RedrawBtn.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        Me.OpenFileDialog.Filter = "CSRデータファイル|*.dranebex"
        '
        'PrintDialog
        '
        Me.PrintDialog.Document = Me.PrintDocument
        Me.PrintDialog.UseEXDialog = True
        '
        'PrintDocument
        '
        '
        'PrintPreviewDialog
        '
        Me.PrintPreviewDialog.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog.Document = Me.PrintDocument
        Me.PrintPreviewDialog.Enabled = True
        Me.PrintPreviewDialog.Icon = CType(resources.GetObject("PrintPreviewDialog.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog.Name = "PrintPreviewDialog"
        Me.PrintPreviewDialog.Visible = False
        '
        'GridBtn
        '
        Me.GridBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridBtn.Enabled = False
        Me.GridBtn.Location = New System.Drawing.Point(470, 514)
        Me.GridBtn.Name = "GridBtn"
        Me.GridBtn.Size = New System.Drawing.Size(40, 40)
        Me.GridBtn.TabIndex = 48
        Me.GridBtn.Text = "Grid"
        Me.GridBtn.UseVisualStyleBackColor = True
        '
        'MovRightBtn
        '
        Me.MovRightBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MovRightBtn.Enabled = False
        Me.MovRightBtn.Image = CType(resources.GetObject("MovRightBtn.Image"), System.Drawing.Image)
        Me.MovRightBtn.Location = New System.Drawing.Point(690, 514)
        Me.MovRightBtn.Name = "MovRightBtn"
        Me.MovRightBtn.Size = New System.Drawing.Size(40, 40)
        Me.MovRightBtn.TabIndex = 47
        Me.MovRightBtn.UseVisualStyleBackColor = True
        '
        'MovLeftBtn
        '
        Me.MovLeftBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MovLeftBtn.Enabled = False
        Me.MovLeftBtn.Image = CType(resources.GetObject("MovLeftBtn.Image"), System.Drawing.Image)
        Me.MovLeftBtn.Location = New System.Drawing.Point(644, 514)
        Me.MovLeftBtn.Name = "MovLeftBtn"
        Me.MovLeftBtn.Size = New System.Drawing.Size(40, 40)
        Me.MovLeftBtn.TabIndex = 46
        Me.MovLeftBtn.UseVisualStyleBackColor = True
        '
        'CursorBtn
        '
        Me.CursorBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CursorBtn.Enabled = False
        Me.CursorBtn.Image = CType(resources.GetObject("CursorBtn.Image"), System.Drawing.Image)
        Me.CursorBtn.Location = New System.Drawing.Point(598, 514)
        Me.CursorBtn.Name = "CursorBtn"
        Me.CursorBtn.Size = New System.Drawing.Size(40, 40)
        Me.CursorBtn.TabIndex = 45
        Me.CursorBtn.UseVisualStyleBackColor = True
        '
        'ScatterGraph1
        '
        Me.ScatterGraph1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ScatterGraph1.Cursors.AddRange(New NationalInstruments.UI.XYCursor() {Me.XyCursor1, Me.XyCursor2, Me.XyCursor3, Me.XyCursor4, Me.XyCursor5})
        Me.ScatterGraph1.Location = New System.Drawing.Point(8, 63)
        Me.ScatterGraph1.Name = "ScatterGraph1"
        Me.ScatterGraph1.PlotAreaColor = System.Drawing.Color.White
        '
        '
        '
        Me.ScatterGraph1.Plots.AddRange(New NationalInstruments.UI.ScatterPlot() {Me.Ouryoku1, Me.Ouryoku2, Me.Ouryoku3, Me.Ouryoku4, Me.Ouryoku5, Me.Kajyuu1, Me.Kajyuu2, Me.Kajyuu3, Me.Kajyuu4, Me.Kajyuu5, Me.AeData1, Me.AeData2, Me.AeData3, Me.AeData4, Me.AeData5})
        Me.ScatterGraph1.Size = New System.Drawing.Size(722, 317)
        Me.ScatterGraph1.TabIndex = 49
        '
        '
        '
        Me.ScatterGraph1.XAxes.AddRange(New NationalInstruments.UI.XAxis() {Me.XAxis1})
        '
        '
        '
        Me.ScatterGraph1.YAxes.AddRange(New NationalInstruments.UI.YAxis() {Me.YAxis1, Me.YAxisAe})
        '
        'XyCursor1
        '
        Me.XyCursor1.Color = System.Drawing.Color.Black
        Me.XyCursor1.HorizontalCrosshairMode = NationalInstruments.UI.CursorCrosshairMode.None
        Me.XyCursor1.Plot = Me.Ouryoku1
        Me.XyCursor1.PointSize = New System.Drawing.Size(1, 1)
        Me.XyCursor1.PointStyle = NationalInstruments.UI.PointStyle.None
        Me.XyCursor1.Visible = False
        '
        'Ouryoku1
        '
        Me.Ouryoku1.LineColor = System.Drawing.Color.Red
        Me.Ouryoku1.PointColor = System.Drawing.Color.Red
        Me.Ouryoku1.XAxis = Me.XAxis1
        Me.Ouryoku1.YAxis = Me.YAxis1
        '
        'XAxis1
        '
        Me.XAxis1.MajorDivisions.GridColor = System.Drawing.Color.LightGray
        '
        'YAxis1
        '
        Me.YAxis1.MajorDivisions.GridColor = System.Drawing.Color.LightGray
        '
        'XyCursor2
        '
        Me.XyCursor2.Color = System.Drawing.Color.Black
        Me.XyCursor2.HorizontalCrosshairMode = NationalInstruments.UI.CursorCrosshairMode.None
        Me.XyCursor2.Plot = Me.Ouryoku2
        Me.XyCursor2.PointSize = New System.Drawing.Size(1, 1)
        Me.XyCursor2.PointStyle = NationalInstruments.UI.PointStyle.None
        Me.XyCursor2.Visible = False
        '
        'Ouryoku2
        '
        Me.Ouryoku2.LineColor = System.Drawing.Color.IndianRed
        Me.Ouryoku2.PointColor = System.Drawing.Color.IndianRed
        Me.Ouryoku2.XAxis = Me.XAxis1
        Me.Ouryoku2.YAxis = Me.YAxis1
        '
        'XyCursor3
        '
        Me.XyCursor3.Color = System.Drawing.Color.Black
        Me.XyCursor3.HorizontalCrosshairMode = NationalInstruments.UI.CursorCrosshairMode.None
        Me.XyCursor3.Plot = Me.Ouryoku3
        Me.XyCursor3.PointSize = New System.Drawing.Size(1, 1)
        Me.XyCursor3.PointStyle = NationalInstruments.UI.PointStyle.None
        Me.XyCursor3.Visible = False
        '
        'Ouryoku3
        '
        Me.Ouryoku3.LineColor = System.Drawing.Color.Firebrick
        Me.Ouryoku3.PointColor = System.Drawing.Color.Firebrick
        Me.Ouryoku3.XAxis = Me.XAxis1
        Me.Ouryoku3.YAxis = Me.YAxis1
        '
        'XyCursor4
        '
        Me.XyCursor4.Color = System.Drawing.Color.Black
        Me.XyCursor4.HorizontalCrosshairMode = NationalInstruments.UI.CursorCrosshairMode.None
        Me.XyCursor4.Plot = Me.Ouryoku4
        Me.XyCursor4.PointSize = New System.Drawing.Size(1, 1)
        Me.XyCursor4.PointStyle = NationalInstruments.UI.PointStyle.None
        Me.XyCursor4.Visible = False
        '
        'Ouryoku4
        '
        Me.Ouryoku4.LineColor = System.Drawing.Color.Crimson
        Me.Ouryoku4.PointColor = System.Drawing.Color.Crimson
        Me.Ouryoku4.XAxis = Me.XAxis1
        Me.Ouryoku4.YAxis = Me.YAxis1
        '
        'XyCursor5
        '
        Me.XyCursor5.Color = System.Drawing.Color.Black
        Me.XyCursor5.HorizontalCrosshairMode = NationalInstruments.UI.CursorCrosshairMode.None
        Me.XyCursor5.Plot = Me.Ouryoku5
        Me.XyCursor5.PointSize = New System.Drawing.Size(1, 1)
        Me.XyCursor5.PointStyle = NationalInstruments.UI.PointStyle.None
        Me.XyCursor5.Visible = False
        '
        'Ouryoku5
        '
        Me.Ouryoku5.LineColor = System.Drawing.Color.DeepPink
        Me.Ouryoku5.PointColor = System.Drawing.Color.DeepPink
        Me.Ouryoku5.XAxis = Me.XAxis1
        Me.Ouryoku5.YAxis = Me.YAxis1
        '
        'Kajyuu1
        '
        Me.Kajyuu1.LineColor = System.Drawing.Color.Blue
        Me.Kajyuu1.PointColor = System.Drawing.Color.Blue
        Me.Kajyuu1.XAxis = Me.XAxis1
        Me.Kajyuu1.YAxis = Me.YAxis1
        '
        'Kajyuu2
        '
        Me.Kajyuu2.LineColor = System.Drawing.Color.RoyalBlue
        Me.Kajyuu2.PointColor = System.Drawing.Color.RoyalBlue
        Me.Kajyuu2.XAxis = Me.XAxis1
        Me.Kajyuu2.YAxis = Me.YAxis1
        '
        'Kajyuu3
        '
        Me.Kajyuu3.LineColor = System.Drawing.Color.DodgerBlue
        Me.Kajyuu3.PointColor = System.Drawing.Color.DodgerBlue
        Me.Kajyuu3.XAxis = Me.XAxis1
        Me.Kajyuu3.YAxis = Me.YAxis1
        '
        'Kajyuu4
        '
        Me.Kajyuu4.LineColor = System.Drawing.Color.CornflowerBlue
        Me.Kajyuu4.PointColor = System.Drawing.Color.CornflowerBlue
        Me.Kajyuu4.XAxis = Me.XAxis1
        Me.Kajyuu4.YAxis = Me.YAxis1
        '
        'Kajyuu5
        '
        Me.Kajyuu5.LineColor = System.Drawing.Color.DeepSkyBlue
        Me.Kajyuu5.PointColor = System.Drawing.Color.DeepSkyBlue
        Me.Kajyuu5.XAxis = Me.XAxis1
        Me.Kajyuu5.YAxis = Me.YAxis1
        '
        'AeData1
        '
        Me.AeData1.LineColor = System.Drawing.Color.Green
        Me.AeData1.PointColor = System.Drawing.Color.Green
        Me.AeData1.XAxis = Me.XAxis1
        Me.AeData1.YAxis = Me.YAxisAe
        '
        'YAxisAe
        '
        Me.YAxisAe.CaptionPosition = NationalInstruments.UI.YAxisPosition.Right
        Me.YAxisAe.MajorDivisions.GridColor = System.Drawing.Color.LightGray
        Me.YAxisAe.Position = NationalInstruments.UI.YAxisPosition.Right
        '
        'AeData2
        '
        Me.AeData2.LineColor = System.Drawing.Color.MediumSeaGreen
        Me.AeData2.PointColor = System.Drawing.Color.MediumSeaGreen
        Me.AeData2.XAxis = Me.XAxis1
        Me.AeData2.YAxis = Me.YAxisAe
        '
        'AeData3
        '
        Me.AeData3.LineColor = System.Drawing.Color.LimeGreen
        Me.AeData3.PointColor = System.Drawing.Color.LimeGreen
        Me.AeData3.XAxis = Me.XAxis1
        Me.AeData3.YAxis = Me.YAxisAe
        '
        'AeData4
        '
        Me.AeData4.LineColor = System.Drawing.Color.PaleGreen
        Me.AeData4.PointColor = System.Drawing.Color.PaleGreen
        Me.AeData4.XAxis = Me.XAxis1
        Me.AeData4.YAxis = Me.YAxisAe
        '
        'AeData5
        '
        Me.AeData5.PointColor = System.Drawing.Color.Lime
        Me.AeData5.XAxis = Me.XAxis1
        Me.AeData5.YAxis = Me.YAxisAe
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.File_1)
        Me.TabControl1.Controls.Add(Me.File_2)
        Me.TabControl1.Controls.Add(Me.File_3)
        Me.TabControl1.Controls.Add(Me.File_4)
        Me.TabControl1.Controls.Add(Me.File_5)
        Me.TabControl1.Location = New System.Drawing.Point(8, 395)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(316, 163)
        Me.TabControl1.TabIndex = 50
        '
        'File_1
        '
        Me.File_1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.File_1.Controls.Add(Me.EndLodULbl1)
        Me.File_1.Controls.Add(Me.EndLodTxtBox1)
        Me.File_1.Controls.Add(Me.EndLodLbl1)
        Me.File_1.Controls.Add(Me.StaLodULbl1)
        Me.File_1.Controls.Add(Me.StaLodTxtBox1)
        Me.File_1.Controls.Add(Me.StaLodLbl1)
        Me.File_1.Controls.Add(Me.YSpdTxtBox1)
        Me.File_1.Controls.Add(Me.YDstTxtBox1)
        Me.File_1.Controls.Add(Me.YDstULbl1)
        Me.File_1.Controls.Add(Me.YDstLbl1)
        Me.File_1.Controls.Add(Me.YSpdULbl1)
        Me.File_1.Controls.Add(Me.YSpdLbl1)
        Me.File_1.Controls.Add(Me.DFileTxtBox1)
        Me.File_1.Controls.Add(Me.DFileChkBox1)
        Me.File_1.Controls.Add(Me.OpenFileBtn1)
        Me.File_1.Location = New System.Drawing.Point(4, 21)
        Me.File_1.Name = "File_1"
        Me.File_1.Padding = New System.Windows.Forms.Padding(3)
        Me.File_1.Size = New System.Drawing.Size(308, 138)
        Me.File_1.TabIndex = 0
        Me.File_1.Text = "File 1"
        '
        'EndLodULbl1
        '
        Me.EndLodULbl1.AutoSize = True
        Me.EndLodULbl1.Location = New System.Drawing.Point(278, 105)
        Me.EndLodULbl1.Name = "EndLodULbl1"
        Me.EndLodULbl1.Size = New System.Drawing.Size(24, 12)
        Me.EndLodULbl1.TabIndex = 29
        Me.EndLodULbl1.Text = "kgF"
        '
        'EndLodTxtBox1
        '
        Me.EndLodTxtBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EndLodTxtBox1.Location = New System.Drawing.Point(222, 101)
        Me.EndLodTxtBox1.Name = "EndLodTxtBox1"
        Me.EndLodTxtBox1.ReadOnly = True
        Me.EndLodTxtBox1.Size = New System.Drawing.Size(50, 19)
        Me.EndLodTxtBox1.TabIndex = 28
        '
        'EndLodLbl1
        '
        Me.EndLodLbl1.AutoSize = True
        Me.EndLodLbl1.Location = New System.Drawing.Point(164, 104)
        Me.EndLodLbl1.Name = "EndLodLbl1"
        Me.EndLodLbl1.Size = New System.Drawing.Size(53, 12)
        Me.EndLodLbl1.TabIndex = 27
        Me.EndLodLbl1.Text = "終了荷重"
        '
        'StaLodULbl1
        '
        Me.StaLodULbl1.AutoSize = True
        Me.StaLodULbl1.Location = New System.Drawing.Point(278, 80)
        Me.StaLodULbl1.Name = "StaLodULbl1"
        Me.StaLodULbl1.Size = New System.Drawing.Size(24, 12)
        Me.StaLodULbl1.TabIndex = 26
        Me.StaLodULbl1.Text = "kgF"
        '
        'StaLodTxtBox1
        '
        Me.StaLodTxtBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StaLodTxtBox1.Location = New System.Drawing.Point(222, 76)
        Me.StaLodTxtBox1.Name = "StaLodTxtBox1"
        Me.StaLodTxtBox1.ReadOnly = True
        Me.StaLodTxtBox1.Size = New System.Drawing.Size(50, 19)
        Me.StaLodTxtBox1.TabIndex = 25
        '
        'StaLodLbl1
        '
        Me.StaLodLbl1.AutoSize = True
        Me.StaLodLbl1.Location = New System.Drawing.Point(164, 79)
        Me.StaLodLbl1.Name = "StaLodLbl1"
        Me.StaLodLbl1.Size = New System.Drawing.Size(53, 12)
        Me.StaLodLbl1.TabIndex = 24
        Me.StaLodLbl1.Text = "初期荷重"
        '
        'YSpdTxtBox1
        '
        Me.YSpdTxtBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YSpdTxtBox1.Location = New System.Drawing.Point(67, 75)
        Me.YSpdTxtBox1.Name = "YSpdTxtBox1"
        Me.YSpdTxtBox1.ReadOnly = True
        Me.YSpdTxtBox1.Size = New System.Drawing.Size(50, 19)
        Me.YSpdTxtBox1.TabIndex = 19
        '
        'YDstTxtBox1
        '
        Me.YDstTxtBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YDstTxtBox1.Location = New System.Drawing.Point(67, 100)
        Me.YDstTxtBox1.Name = "YDstTxtBox1"
        Me.YDstTxtBox1.ReadOnly = True
        Me.YDstTxtBox1.Size = New System.Drawing.Size(50, 19)
        Me.YDstTxtBox1.TabIndex = 22
        '
        'YDstULbl1
        '
        Me.YDstULbl1.AutoSize = True
        Me.YDstULbl1.Location = New System.Drawing.Point(123, 104)
        Me.YDstULbl1.Name = "YDstULbl1"
        Me.YDstULbl1.Size = New System.Drawing.Size(23, 12)
        Me.YDstULbl1.TabIndex = 23
        Me.YDstULbl1.Text = "mm"
        '
        'YDstLbl1
        '
        Me.YDstLbl1.AutoSize = True
        Me.YDstLbl1.Location = New System.Drawing.Point(9, 103)
        Me.YDstLbl1.Name = "YDstLbl1"
        Me.YDstLbl1.Size = New System.Drawing.Size(53, 12)
        Me.YDstLbl1.TabIndex = 21
        Me.YDstLbl1.Text = "移動距離"
        '
        'YSpdULbl1
        '
        Me.YSpdULbl1.AutoSize = True
        Me.YSpdULbl1.Location = New System.Drawing.Point(123, 79)
        Me.YSpdULbl1.Name = "YSpdULbl1"
        Me.YSpdULbl1.Size = New System.Drawing.Size(35, 12)
        Me.YSpdULbl1.TabIndex = 20
        Me.YSpdULbl1.Text = "mm/s"
        '
        'YSpdLbl1
        '
        Me.YSpdLbl1.AutoSize = True
        Me.YSpdLbl1.Location = New System.Drawing.Point(9, 78)
        Me.YSpdLbl1.Name = "YSpdLbl1"
        Me.YSpdLbl1.Size = New System.Drawing.Size(52, 12)
        Me.YSpdLbl1.TabIndex = 18
        Me.YSpdLbl1.Text = "Y 軸速度"
        '
        'DFileTxtBox1
        '
        Me.DFileTxtBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DFileTxtBox1.Location = New System.Drawing.Point(11, 50)
        Me.DFileTxtBox1.Name = "DFileTxtBox1"
        Me.DFileTxtBox1.ReadOnly = True
        Me.DFileTxtBox1.Size = New System.Drawing.Size(145, 19)
        Me.DFileTxtBox1.TabIndex = 17
        '
        'DFileChkBox1
        '
        Me.DFileChkBox1.AutoSize = True
        Me.DFileChkBox1.Enabled = False
        Me.DFileChkBox1.Location = New System.Drawing.Point(42, 24)
        Me.DFileChkBox1.Name = "DFileChkBox1"
        Me.DFileChkBox1.Size = New System.Drawing.Size(70, 16)
        Me.DFileChkBox1.TabIndex = 16
        Me.DFileChkBox1.Text = "ファイル名"
        Me.DFileChkBox1.UseVisualStyleBackColor = True
        '
        'OpenFileBtn1
        '
        Me.OpenFileBtn1.Image = CType(resources.GetObject("OpenFileBtn1.Image"), System.Drawing.Image)
        Me.OpenFileBtn1.Location = New System.Drawing.Point(11, 19)
        Me.OpenFileBtn1.Name = "OpenFileBtn1"
        Me.OpenFileBtn1.Size = New System.Drawing.Size(25, 25)
        Me.OpenFileBtn1.TabIndex = 15
        Me.OpenFileBtn1.UseVisualStyleBackColor = True
        '
        'File_2
        '
        Me.File_2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.File_2.Controls.Add(Me.EndLodULbl2)
        Me.File_2.Controls.Add(Me.EndLodTxtBox2)
        Me.File_2.Controls.Add(Me.EndLodLbl2)
        Me.File_2.Controls.Add(Me.StaLodULbl2)
        Me.File_2.Controls.Add(Me.StaLodTxtBox2)
        Me.File_2.Controls.Add(Me.StaLodLbl2)
        Me.File_2.Controls.Add(Me.YSpdTxtBox2)
        Me.File_2.Controls.Add(Me.YDstTxtBox2)
        Me.File_2.Controls.Add(Me.YDstULbl2)
        Me.File_2.Controls.Add(Me.YDstLbl2)
        Me.File_2.Controls.Add(Me.YSpdULbl2)
        Me.File_2.Controls.Add(Me.YSpdLbl2)
        Me.File_2.Controls.Add(Me.DFileTxtBox2)
        Me.File_2.Controls.Add(Me.DFileChkBox2)
        Me.File_2.Controls.Add(Me.OpenFileBtn2)
        Me.File_2.Location = New System.Drawing.Point(4, 21)
        Me.File_2.Name = "File_2"
        Me.File_2.Padding = New System.Windows.Forms.Padding(3)
        Me.File_2.Size = New System.Drawing.Size(308, 138)
        Me.File_2.TabIndex = 1
        Me.File_2.Text = "File 2"
        '
        'EndLodULbl2
        '
        Me.EndLodULbl2.AutoSize = True
        Me.EndLodULbl2.Location = New System.Drawing.Point(278, 105)
        Me.EndLodULbl2.Name = "EndLodULbl2"
        Me.EndLodULbl2.Size = New System.Drawing.Size(24, 12)
        Me.EndLodULbl2.TabIndex = 44
        Me.EndLodULbl2.Text = "kgF"
        '
        'EndLodTxtBox2
        '
        Me.EndLodTxtBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EndLodTxtBox2.Location = New System.Drawing.Point(222, 101)
        Me.EndLodTxtBox2.Name = "EndLodTxtBox2"
        Me.EndLodTxtBox2.ReadOnly = True
        Me.EndLodTxtBox2.Size = New System.Drawing.Size(50, 19)
        Me.EndLodTxtBox2.TabIndex = 43
        '
        'EndLodLbl2
        '
        Me.EndLodLbl2.AutoSize = True
        Me.EndLodLbl2.Location = New System.Drawing.Point(164, 104)
        Me.EndLodLbl2.Name = "EndLodLbl2"
        Me.EndLodLbl2.Size = New System.Drawing.Size(53, 12)
        Me.EndLodLbl2.TabIndex = 42
        Me.EndLodLbl2.Text = "終了荷重"
        '
        'StaLodULbl2
        '
        Me.StaLodULbl2.AutoSize = True
        Me.StaLodULbl2.Location = New System.Drawing.Point(278, 80)
        Me.StaLodULbl2.Name = "StaLodULbl2"
        Me.StaLodULbl2.Size = New System.Drawing.Size(24, 12)
        Me.StaLodULbl2.TabIndex = 41
        Me.StaLodULbl2.Text = "kgF"
        '
        'StaLodTxtBox2
        '
        Me.StaLodTxtBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StaLodTxtBox2.Location = New System.Drawing.Point(222, 76)
        Me.StaLodTxtBox2.Name = "StaLodTxtBox2"
        Me.StaLodTxtBox2.ReadOnly = True
        Me.StaLodTxtBox2.Size = New System.Drawing.Size(50, 19)
        Me.StaLodTxtBox2.TabIndex = 40
        '
        'StaLodLbl2
        '
        Me.StaLodLbl2.AutoSize = True
        Me.StaLodLbl2.Location = New System.Drawing.Point(164, 79)
        Me.StaLodLbl2.Name = "StaLodLbl2"
        Me.StaLodLbl2.Size = New System.Drawing.Size(53, 12)
        Me.StaLodLbl2.TabIndex = 39
        Me.StaLodLbl2.Text = "初期荷重"
        '
        'YSpdTxtBox2
        '
        Me.YSpdTxtBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YSpdTxtBox2.Location = New System.Drawing.Point(67, 75)
        Me.YSpdTxtBox2.Name = "YSpdTxtBox2"
        Me.YSpdTxtBox2.ReadOnly = True
        Me.YSpdTxtBox2.Size = New System.Drawing.Size(50, 19)
        Me.YSpdTxtBox2.TabIndex = 34
        '
        'YDstTxtBox2
        '
        Me.YDstTxtBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YDstTxtBox2.Location = New System.Drawing.Point(67, 100)
        Me.YDstTxtBox2.Name = "YDstTxtBox2"
        Me.YDstTxtBox2.ReadOnly = True
        Me.YDstTxtBox2.Size = New System.Drawing.Size(50, 19)
        Me.YDstTxtBox2.TabIndex = 37
        '
        'YDstULbl2
        '
        Me.YDstULbl2.AutoSize = True
        Me.YDstULbl2.Location = New System.Drawing.Point(123, 104)
        Me.YDstULbl2.Name = "YDstULbl2"
        Me.YDstULbl2.Size = New System.Drawing.Size(23, 12)
        Me.YDstULbl2.TabIndex = 38
        Me.YDstULbl2.Text = "mm"
        '
        'YDstLbl2
        '
        Me.YDstLbl2.AutoSize = True
        Me.YDstLbl2.Location = New System.Drawing.Point(9, 103)
        Me.YDstLbl2.Name = "YDstLbl2"
        Me.YDstLbl2.Size = New System.Drawing.Size(53, 12)
        Me.YDstLbl2.TabIndex = 36
        Me.YDstLbl2.Text = "移動距離"
        '
        'YSpdULbl2
        '
        Me.YSpdULbl2.AutoSize = True
        Me.YSpdULbl2.Location = New System.Drawing.Point(123, 79)
        Me.YSpdULbl2.Name = "YSpdULbl2"
        Me.YSpdULbl2.Size = New System.Drawing.Size(35, 12)
        Me.YSpdULbl2.TabIndex = 35
        Me.YSpdULbl2.Text = "mm/s"
        '
        'YSpdLbl2
        '
        Me.YSpdLbl2.AutoSize = True
        Me.YSpdLbl2.Location = New System.Drawing.Point(9, 78)
        Me.YSpdLbl2.Name = "YSpdLbl2"
        Me.YSpdLbl2.Size = New System.Drawing.Size(52, 12)
        Me.YSpdLbl2.TabIndex = 33
        Me.YSpdLbl2.Text = "Y 軸速度"
        '
        'DFileTxtBox2
        '
        Me.DFileTxtBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DFileTxtBox2.Location = New System.Drawing.Point(11, 50)
        Me.DFileTxtBox2.Name = "DFileTxtBox2"
        Me.DFileTxtBox2.ReadOnly = True
        Me.DFileTxtBox2.Size = New System.Drawing.Size(145, 19)
        Me.DFileTxtBox2.TabIndex = 32
        '
        'DFileChkBox2
        '
        Me.DFileChkBox2.AutoSize = True
        Me.DFileChkBox2.Enabled = False
        Me.DFileChkBox2.Location = New System.Drawing.Point(42, 24)
        Me.DFileChkBox2.Name = "DFileChkBox2"
        Me.DFileChkBox2.Size = New System.Drawing.Size(70, 16)
        Me.DFileChkBox2.TabIndex = 31
        Me.DFileChkBox2.Text = "ファイル名"
        Me.DFileChkBox2.UseVisualStyleBackColor = True
        '
        'OpenFileBtn2
        '
        Me.OpenFileBtn2.Image = CType(resources.GetObject("OpenFileBtn2.Image"), System.Drawing.Image)
        Me.OpenFileBtn2.Location = New System.Drawing.Point(11, 19)
        Me.OpenFileBtn2.Name = "OpenFileBtn2"
        Me.OpenFileBtn2.Size = New System.Drawing.Size(25, 25)
        Me.OpenFileBtn2.TabIndex = 30
        Me.OpenFileBtn2.UseVisualStyleBackColor = True
        '
        'File_3
        '
        Me.File_3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.File_3.Controls.Add(Me.EndLodULbl3)
        Me.File_3.Controls.Add(Me.EndLodTxtBox3)
        Me.File_3.Controls.Add(Me.EndLodLbl3)
        Me.File_3.Controls.Add(Me.StaLodULbl3)
        Me.File_3.Controls.Add(Me.StaLodTxtBox3)
        Me.File_3.Controls.Add(Me.StaLodLbl3)
        Me.File_3.Controls.Add(Me.YSpdTxtBox3)
        Me.File_3.Controls.Add(Me.YDstTxtBox3)
        Me.File_3.Controls.Add(Me.YDstULbl3)
        Me.File_3.Controls.Add(Me.YDstLbl3)
        Me.File_3.Controls.Add(Me.YSpdULbl3)
        Me.File_3.Controls.Add(Me.YSpdLbl3)
        Me.File_3.Controls.Add(Me.DFileTxtBox3)
        Me.File_3.Controls.Add(Me.DFileChkBox3)
        Me.File_3.Controls.Add(Me.OpenFileBtn3)
        Me.File_3.Location = New System.Drawing.Point(4, 21)
        Me.File_3.Name = "File_3"
        Me.File_3.Size = New System.Drawing.Size(308, 138)
        Me.File_3.TabIndex = 2
        Me.File_3.Text = "File 3"
        '
        'EndLodULbl3
        '
        Me.EndLodULbl3.AutoSize = True
        Me.EndLodULbl3.Location = New System.Drawing.Point(278, 105)
        Me.EndLodULbl3.Name = "EndLodULbl3"
        Me.EndLodULbl3.Size = New System.Drawing.Size(24, 12)
        Me.EndLodULbl3.TabIndex = 44
        Me.EndLodULbl3.Text = "kgF"
        '
        'EndLodTxtBox3
        '
        Me.EndLodTxtBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EndLodTxtBox3.Location = New System.Drawing.Point(222, 101)
        Me.EndLodTxtBox3.Name = "EndLodTxtBox3"
        Me.EndLodTxtBox3.ReadOnly = True
        Me.EndLodTxtBox3.Size = New System.Drawing.Size(50, 19)
        Me.EndLodTxtBox3.TabIndex = 43
        '
        'EndLodLbl3
        '
        Me.EndLodLbl3.AutoSize = True
        Me.EndLodLbl3.Location = New System.Drawing.Point(164, 104)
        Me.EndLodLbl3.Name = "EndLodLbl3"
        Me.EndLodLbl3.Size = New System.Drawing.Size(53, 12)
        Me.EndLodLbl3.TabIndex = 42
        Me.EndLodLbl3.Text = "終了荷重"
        '
        'StaLodULbl3
        '
        Me.StaLodULbl3.AutoSize = True
        Me.StaLodULbl3.Location = New System.Drawing.Point(278, 80)
        Me.StaLodULbl3.Name = "StaLodULbl3"
        Me.StaLodULbl3.Size = New System.Drawing.Size(24, 12)
        Me.StaLodULbl3.TabIndex = 41
        Me.StaLodULbl3.Text = "kgF"
        '
        'StaLodTxtBox3
        '
        Me.StaLodTxtBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StaLodTxtBox3.Location = New System.Drawing.Point(222, 76)
        Me.StaLodTxtBox3.Name = "StaLodTxtBox3"
        Me.StaLodTxtBox3.ReadOnly = True
        Me.StaLodTxtBox3.Size = New System.Drawing.Size(50, 19)
        Me.StaLodTxtBox3.TabIndex = 40
        '
        'StaLodLbl3
        '
        Me.StaLodLbl3.AutoSize = True
        Me.StaLodLbl3.Location = New System.Drawing.Point(164, 79)
        Me.StaLodLbl3.Name = "StaLodLbl3"
        Me.StaLodLbl3.Size = New System.Drawing.Size(53, 12)
        Me.StaLodLbl3.TabIndex = 39
        Me.StaLodLbl3.Text = "初期荷重"
        '
        'YSpdTxtBox3
        '
        Me.YSpdTxtBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YSpdTxtBox3.Location = New System.Drawing.Point(67, 75)
        Me.YSpdTxtBox3.Name = "YSpdTxtBox3"
        Me.YSpdTxtBox3.ReadOnly = True
        Me.YSpdTxtBox3.Size = New System.Drawing.Size(50, 19)
        Me.YSpdTxtBox3.TabIndex = 34
        '
        'YDstTxtBox3
        '
        Me.YDstTxtBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YDstTxtBox3.Location = New System.Drawing.Point(67, 100)
        Me.YDstTxtBox3.Name = "YDstTxtBox3"
        Me.YDstTxtBox3.ReadOnly = True
        Me.YDstTxtBox3.Size = New System.Drawing.Size(50, 19)
        Me.YDstTxtBox3.TabIndex = 37
        '
        'YDstULbl3
        '
        Me.YDstULbl3.AutoSize = True
        Me.YDstULbl3.Location = New System.Drawing.Point(123, 104)
        Me.YDstULbl3.Name = "YDstULbl3"
        Me.YDstULbl3.Size = New System.Drawing.Size(23, 12)
        Me.YDstULbl3.TabIndex = 38
        Me.YDstULbl3.Text = "mm"
        '
        'YDstLbl3
        '
        Me.YDstLbl3.AutoSize = True
        Me.YDstLbl3.Location = New System.Drawing.Point(9, 103)
        Me.YDstLbl3.Name = "YDstLbl3"
        Me.YDstLbl3.Size = New System.Drawing.Size(53, 12)
        Me.YDstLbl3.TabIndex = 36
        Me.YDstLbl3.Text = "移動距離"
        '
        'YSpdULbl3
        '
        Me.YSpdULbl3.AutoSize = True
        Me.YSpdULbl3.Location = New System.Drawing.Point(123, 79)
        Me.YSpdULbl3.Name = "YSpdULbl3"
        Me.YSpdULbl3.Size = New System.Drawing.Size(35, 12)
        Me.YSpdULbl3.TabIndex = 35
        Me.YSpdULbl3.Text = "mm/s"
        '
        'YSpdLbl3
        '
        Me.YSpdLbl3.AutoSize = True
        Me.YSpdLbl3.Location = New System.Drawing.Point(9, 78)
        Me.YSpdLbl3.Name = "YSpdLbl3"
        Me.YSpdLbl3.Size = New System.Drawing.Size(52, 12)
        Me.YSpdLbl3.TabIndex = 33
        Me.YSpdLbl3.Text = "Y 軸速度"
        '
        'DFileTxtBox3
        '
        Me.DFileTxtBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DFileTxtBox3.Location = New System.Drawing.Point(11, 50)
        Me.DFileTxtBox3.Name = "DFileTxtBox3"
        Me.DFileTxtBox3.ReadOnly = True
        Me.DFileTxtBox3.Size = New System.Drawing.Size(145, 19)
        Me.DFileTxtBox3.TabIndex = 32
        '
        'DFileChkBox3
        '
        Me.DFileChkBox3.AutoSize = True
        Me.DFileChkBox3.Enabled = False
        Me.DFileChkBox3.Location = New System.Drawing.Point(42, 24)
        Me.DFileChkBox3.Name = "DFileChkBox3"
        Me.DFileChkBox3.Size = New System.Drawing.Size(70, 16)
        Me.DFileChkBox3.TabIndex = 31
        Me.DFileChkBox3.Text = "ファイル名"
        Me.DFileChkBox3.UseVisualStyleBackColor = True
        '
        'OpenFileBtn3
        '
        Me.OpenFileBtn3.Image = CType(resources.GetObject("OpenFileBtn3.Image"), System.Drawing.Image)
        Me.OpenFileBtn3.Location = New System.Drawing.Point(11, 19)
        Me.OpenFileBtn3.Name = "OpenFileBtn3"
        Me.OpenFileBtn3.Size = New System.Drawing.Size(25, 25)
        Me.OpenFileBtn3.TabIndex = 30
        Me.OpenFileBtn3.UseVisualStyleBackColor = True
        '
        'File_4
        '
        Me.File_4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.File_4.Controls.Add(Me.EndLodULbl4)
        Me.File_4.Controls.Add(Me.EndLodTxtBox4)
        Me.File_4.Controls.Add(Me.EndLodLbl4)
        Me.File_4.Controls.Add(Me.StaLodULbl4)
        Me.File_4.Controls.Add(Me.StaLodTxtBox4)
        Me.File_4.Controls.Add(Me.StaLodLbl4)
        Me.File_4.Controls.Add(Me.YSpdTxtBox4)
        Me.File_4.Controls.Add(Me.YDstTxtBox4)
        Me.File_4.Controls.Add(Me.YDstULbl4)
        Me.File_4.Controls.Add(Me.YDstLbl4)
        Me.File_4.Controls.Add(Me.YSpdULbl4)
        Me.File_4.Controls.Add(Me.YSpdLbl4)
        Me.File_4.Controls.Add(Me.DFileTxtBox4)
        Me.File_4.Controls.Add(Me.DFileChkBox4)
        Me.File_4.Controls.Add(Me.OpenFileBtn4)
        Me.File_4.Location = New System.Drawing.Point(4, 21)
        Me.File_4.Name = "File_4"
        Me.File_4.Size = New System.Drawing.Size(308, 138)
        Me.File_4.TabIndex = 3
        Me.File_4.Text = "File 4"
        '
        'EndLodULbl4
        '
        Me.EndLodULbl4.AutoSize = True
        Me.EndLodULbl4.Location = New System.Drawing.Point(278, 105)
        Me.EndLodULbl4.Name = "EndLodULbl4"
        Me.EndLodULbl4.Size = New System.Drawing.Size(24, 12)
        Me.EndLodULbl4.TabIndex = 59
        Me.EndLodULbl4.Text = "kgF"
        '
        'EndLodTxtBox4
        '
        Me.EndLodTxtBox4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EndLodTxtBox4.Location = New System.Drawing.Point(222, 101)
        Me.EndLodTxtBox4.Name = "EndLodTxtBox4"
        Me.EndLodTxtBox4.ReadOnly = True
        Me.EndLodTxtBox4.Size = New System.Drawing.Size(50, 19)
        Me.EndLodTxtBox4.TabIndex = 58
        '
        'EndLodLbl4
        '
        Me.EndLodLbl4.AutoSize = True
        Me.EndLodLbl4.Location = New System.Drawing.Point(164, 104)
        Me.EndLodLbl4.Name = "EndLodLbl4"
        Me.EndLodLbl4.Size = New System.Drawing.Size(53, 12)
        Me.EndLodLbl4.TabIndex = 57
        Me.EndLodLbl4.Text = "終了荷重"
        '
        'StaLodULbl4
        '
        Me.StaLodULbl4.AutoSize = True
        Me.StaLodULbl4.Location = New System.Drawing.Point(278, 80)
        Me.StaLodULbl4.Name = "StaLodULbl4"
        Me.StaLodULbl4.Size = New System.Drawing.Size(24, 12)
        Me.StaLodULbl4.TabIndex = 56
        Me.StaLodULbl4.Text = "kgF"
        '
        'StaLodTxtBox4
        '
        Me.StaLodTxtBox4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StaLodTxtBox4.Location = New System.Drawing.Point(222, 76)
        Me.StaLodTxtBox4.Name = "StaLodTxtBox4"
        Me.StaLodTxtBox4.ReadOnly = True
        Me.StaLodTxtBox4.Size = New System.Drawing.Size(50, 19)
        Me.StaLodTxtBox4.TabIndex = 55
        '
        'StaLodLbl4
        '
        Me.StaLodLbl4.AutoSize = True
        Me.StaLodLbl4.Location = New System.Drawing.Point(164, 79)
        Me.StaLodLbl4.Name = "StaLodLbl4"
        Me.StaLodLbl4.Size = New System.Drawing.Size(53, 12)
        Me.StaLodLbl4.TabIndex = 54
        Me.StaLodLbl4.Text = "初期荷重"
        '
        'YSpdTxtBox4
        '
        Me.YSpdTxtBox4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YSpdTxtBox4.Location = New System.Drawing.Point(67, 75)
        Me.YSpdTxtBox4.Name = "YSpdTxtBox4"
        Me.YSpdTxtBox4.ReadOnly = True
        Me.YSpdTxtBox4.Size = New System.Drawing.Size(50, 19)
        Me.YSpdTxtBox4.TabIndex = 49
        '
        'YDstTxtBox4
        '
        Me.YDstTxtBox4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YDstTxtBox4.Location = New System.Drawing.Point(67, 100)
        Me.YDstTxtBox4.Name = "YDstTxtBox4"
        Me.YDstTxtBox4.ReadOnly = True
        Me.YDstTxtBox4.Size = New System.Drawing.Size(50, 19)
        Me.YDstTxtBox4.TabIndex = 52
        '
        'YDstULbl4
        '
        Me.YDstULbl4.AutoSize = True
        Me.YDstULbl4.Location = New System.Drawing.Point(123, 104)
        Me.YDstULbl4.Name = "YDstULbl4"
        Me.YDstULbl4.Size = New System.Drawing.Size(23, 12)
        Me.YDstULbl4.TabIndex = 53
        Me.YDstULbl4.Text = "mm"
        '
        'YDstLbl4
        '
        Me.YDstLbl4.AutoSize = True
        Me.YDstLbl4.Location = New System.Drawing.Point(9, 103)
        Me.YDstLbl4.Name = "YDstLbl4"
        Me.YDstLbl4.Size = New System.Drawing.Size(53, 12)
        Me.YDstLbl4.TabIndex = 51
        Me.YDstLbl4.Text = "移動距離"
        '
        'YSpdULbl4
        '
        Me.YSpdULbl4.AutoSize = True
        Me.YSpdULbl4.Location = New System.Drawing.Point(123, 79)
        Me.YSpdULbl4.Name = "YSpdULbl4"
        Me.YSpdULbl4.Size = New System.Drawing.Size(35, 12)
        Me.YSpdULbl4.TabIndex = 50
        Me.YSpdULbl4.Text = "mm/s"
        '
        'YSpdLbl4
        '
        Me.YSpdLbl4.AutoSize = True
        Me.YSpdLbl4.Location = New System.Drawing.Point(9, 78)
        Me.YSpdLbl4.Name = "YSpdLbl4"
        Me.YSpdLbl4.Size = New System.Drawing.Size(52, 12)
        Me.YSpdLbl4.TabIndex = 48
        Me.YSpdLbl4.Text = "Y 軸速度"
        '
        'DFileTxtBox4
        '
        Me.DFileTxtBox4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DFileTxtBox4.Location = New System.Drawing.Point(11, 50)
        Me.DFileTxtBox4.Name = "DFileTxtBox4"
        Me.DFileTxtBox4.ReadOnly = True
        Me.DFileTxtBox4.Size = New System.Drawing.Size(145, 19)
        Me.DFileTxtBox4.TabIndex = 47
        '
        'DFileChkBox4
        '
        Me.DFileChkBox4.AutoSize = True
        Me.DFileChkBox4.Enabled = False
        Me.DFileChkBox4.Location = New System.Drawing.Point(42, 24)
        Me.DFileChkBox4.Name = "DFileChkBox4"
        Me.DFileChkBox4.Size = New System.Drawing.Size(70, 16)
        Me.DFileChkBox4.TabIndex = 46
        Me.DFileChkBox4.Text = "ファイル名"
        Me.DFileChkBox4.UseVisualStyleBackColor = True
        '
        'OpenFileBtn4
        '
        Me.OpenFileBtn4.Image = CType(resources.GetObject("OpenFileBtn4.Image"), System.Drawing.Image)
        Me.OpenFileBtn4.Location = New System.Drawing.Point(11, 19)
        Me.OpenFileBtn4.Name = "OpenFileBtn4"
        Me.OpenFileBtn4.Size = New System.Drawing.Size(25, 25)
        Me.OpenFileBtn4.TabIndex = 45
        Me.OpenFileBtn4.UseVisualStyleBackColor = True
        '
        'File_5
        '
        Me.File_5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.File_5.Controls.Add(Me.EndLodULbl5)
        Me.File_5.Controls.Add(Me.EndLodTxtBox5)
        Me.File_5.Controls.Add(Me.EndLodLbl5)
        Me.File_5.Controls.Add(Me.StaLodULbl5)
        Me.File_5.Controls.Add(Me.StaLodTxtBox5)
        Me.File_5.Controls.Add(Me.StaLodLbl5)
        Me.File_5.Controls.Add(Me.YSpdTxtBox5)
        Me.File_5.Controls.Add(Me.YDstTxtBox5)
        Me.File_5.Controls.Add(Me.YDstULbl5)
        Me.File_5.Controls.Add(Me.YDstLbl5)
        Me.File_5.Controls.Add(Me.YSpdULbl5)
        Me.File_5.Controls.Add(Me.YSpdLbl5)
        Me.File_5.Controls.Add(Me.DFileTxtBox5)
        Me.File_5.Controls.Add(Me.DFileChkBox5)
        Me.File_5.Controls.Add(Me.OpenFileBtn5)
        Me.File_5.Location = New System.Drawing.Point(4, 21)
        Me.File_5.Name = "File_5"
        Me.File_5.Size = New System.Drawing.Size(308, 138)
        Me.File_5.TabIndex = 4
        Me.File_5.Text = "File 5"
        '
        'EndLodULbl5
        '
        Me.EndLodULbl5.AutoSize = True
        Me.EndLodULbl5.Location = New System.Drawing.Point(278, 105)
        Me.EndLodULbl5.Name = "EndLodULbl5"
        Me.EndLodULbl5.Size = New System.Drawing.Size(24, 12)
        Me.EndLodULbl5.TabIndex = 74
        Me.EndLodULbl5.Text = "kgF"
        '
        'EndLodTxtBox5
        '
        Me.EndLodTxtBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EndLodTxtBox5.Location = New System.Drawing.Point(222, 101)
        Me.EndLodTxtBox5.Name = "EndLodTxtBox5"
        Me.EndLodTxtBox5.ReadOnly = True
        Me.EndLodTxtBox5.Size = New System.Drawing.Size(50, 19)
        Me.EndLodTxtBox5.TabIndex = 73
        '
        'EndLodLbl5
        '
        Me.EndLodLbl5.AutoSize = True
        Me.EndLodLbl5.Location = New System.Drawing.Point(164, 104)
        Me.EndLodLbl5.Name = "EndLodLbl5"
        Me.EndLodLbl5.Size = New System.Drawing.Size(53, 12)
        Me.EndLodLbl5.TabIndex = 72
        Me.EndLodLbl5.Text = "終了荷重"
        '
        'StaLodULbl5
        '
        Me.StaLodULbl5.AutoSize = True
        Me.StaLodULbl5.Location = New System.Drawing.Point(278, 80)
        Me.StaLodULbl5.Name = "StaLodULbl5"
        Me.StaLodULbl5.Size = New System.Drawing.Size(24, 12)
        Me.StaLodULbl5.TabIndex = 71
        Me.StaLodULbl5.Text = "kgF"
        '
        'StaLodTxtBox5
        '
        Me.StaLodTxtBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StaLodTxtBox5.Location = New System.Drawing.Point(222, 76)
        Me.StaLodTxtBox5.Name = "StaLodTxtBox5"
        Me.StaLodTxtBox5.ReadOnly = True
        Me.StaLodTxtBox5.Size = New System.Drawing.Size(50, 19)
        Me.StaLodTxtBox5.TabIndex = 70
        '
        'StaLodLbl5
        '
        Me.StaLodLbl5.AutoSize = True
        Me.StaLodLbl5.Location = New System.Drawing.Point(164, 79)
        Me.StaLodLbl5.Name = "StaLodLbl5"
        Me.StaLodLbl5.Size = New System.Drawing.Size(53, 12)
        Me.StaLodLbl5.TabIndex = 69
        Me.StaLodLbl5.Text = "初期荷重"
        '
        'YSpdTxtBox5
        '
        Me.YSpdTxtBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YSpdTxtBox5.Location = New System.Drawing.Point(67, 75)
        Me.YSpdTxtBox5.Name = "YSpdTxtBox5"
        Me.YSpdTxtBox5.ReadOnly = True
        Me.YSpdTxtBox5.Size = New System.Drawing.Size(50, 19)
        Me.YSpdTxtBox5.TabIndex = 64
        '
        'YDstTxtBox5
        '
        Me.YDstTxtBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.YDstTxtBox5.Location = New System.Drawing.Point(67, 100)
        Me.YDstTxtBox5.Name = "YDstTxtBox5"
        Me.YDstTxtBox5.ReadOnly = True
        Me.YDstTxtBox5.Size = New System.Drawing.Size(50, 19)
        Me.YDstTxtBox5.TabIndex = 67
        '
        'YDstULbl5
        '
        Me.YDstULbl5.AutoSize = True
        Me.YDstULbl5.Location = New System.Drawing.Point(123, 104)
        Me.YDstULbl5.Name = "YDstULbl5"
        Me.YDstULbl5.Size = New System.Drawing.Size(23, 12)
        Me.YDstULbl5.TabIndex = 68
        Me.YDstULbl5.Text = "mm"
        '
        'YDstLbl5
        '
        Me.YDstLbl5.AutoSize = True
        Me.YDstLbl5.Location = New System.Drawing.Point(9, 103)
        Me.YDstLbl5.Name = "YDstLbl5"
        Me.YDstLbl5.Size = New System.Drawing.Size(53, 12)
        Me.YDstLbl5.TabIndex = 66
        Me.YDstLbl5.Text = "移動距離"
        '
        'YSpdULbl5
        '
        Me.YSpdULbl5.AutoSize = True
        Me.YSpdULbl5.Location = New System.Drawing.Point(123, 79)
        Me.YSpdULbl5.Name = "YSpdULbl5"
        Me.YSpdULbl5.Size = New System.Drawing.Size(35, 12)
        Me.YSpdULbl5.TabIndex = 65
        Me.YSpdULbl5.Text = "mm/s"
        '
        'YSpdLbl5
        '
        Me.YSpdLbl5.AutoSize = True
        Me.YSpdLbl5.Location = New System.Drawing.Point(9, 78)
        Me.YSpdLbl5.Name = "YSpdLbl5"
        Me.YSpdLbl5.Size = New System.Drawing.Size(52, 12)
        Me.YSpdLbl5.TabIndex = 63
        Me.YSpdLbl5.Text = "Y 軸速度"
        '
        'DFileTxtBox5
        '
        Me.DFileTxtBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DFileTxtBox5.Location = New System.Drawing.Point(11, 50)
        Me.DFileTxtBox5.Name = "DFileTxtBox5"
        Me.DFileTxtBox5.ReadOnly = True
        Me.DFileTxtBox5.Size = New System.Drawing.Size(145, 19)
        Me.DFileTxtBox5.TabIndex = 62
        '
        'DFileChkBox5
        '
        Me.DFileChkBox5.AutoSize = True
        Me.DFileChkBox5.Enabled = False
        Me.DFileChkBox5.Location = New System.Drawing.Point(42, 24)
        Me.DFileChkBox5.Name = "DFileChkBox5"
        Me.DFileChkBox5.Size = New System.Drawing.Size(70, 16)
        Me.DFileChkBox5.TabIndex = 61
        Me.DFileChkBox5.Text = "ファイル名"
        Me.DFileChkBox5.UseVisualStyleBackColor = True
        '
        'OpenFileBtn5
        '
        Me.OpenFileBtn5.Image = CType(resources.GetObject("OpenFileBtn5.Image"), System.Drawing.Image)
        Me.OpenFileBtn5.Location = New System.Drawing.Point(11, 19)
        Me.OpenFileBtn5.Name = "OpenFileBtn5"
        Me.OpenFileBtn5.Size = New System.Drawing.Size(25, 25)
        Me.OpenFileBtn5.TabIndex = 60
        Me.OpenFileBtn5.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(742, 566)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GridBtn)
        Me.Controls.Add(Me.MovRightBtn)
        Me.Controls.Add(Me.MovLeftBtn)
        Me.Controls.Add(Me.CursorBtn)
        Me.Controls.Add(Me.RedrawBtn)
        Me.Controls.Add(Me.AEDspBtn)
        Me.Controls.Add(Me.ZDspBtn)
        Me.Controls.Add(Me.YDspBtn)
        Me.Controls.Add(Me.YValTxtBox)
        Me.Controls.Add(Me.YValLbl)
        Me.Controls.Add(Me.ZValTxtBox)
        Me.Controls.Add(Me.ZValLbl)
        Me.Controls.Add(Me.XValTxtBox)
        Me.Controls.Add(Me.XValLbl)
        Me.Controls.Add(Me.YMinULbl)
        Me.Controls.Add(Me.YDspMinTxtBox)
        Me.Controls.Add(Me.YMinLbl)
        Me.Controls.Add(Me.YMaxULbl)
        Me.Controls.Add(Me.YDspMaxTxtBox)
        Me.Controls.Add(Me.YMaxLbl)
        Me.Controls.Add(Me.XMinULbl)
        Me.Controls.Add(Me.XDspMinTxtBox)
        Me.Controls.Add(Me.XMinLbl)
        Me.Controls.Add(Me.XMaxULbl)
        Me.Controls.Add(Me.XDspMaxTxtBox)
        Me.Controls.Add(Me.XMaxLbl)
        Me.Controls.Add(Me.MovUpDn2)
        Me.Controls.Add(Me.MovRdoBtn2)
        Me.Controls.Add(Me.MovUpDn1)
        Me.Controls.Add(Me.MovRdoBtn1)
        Me.Controls.Add(Me.ResultBox)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.StopBtn)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ScatterGraph1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.Text = "DRANEBEX-1000 Data Analysis"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.MovUpDn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MovUpDn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScatterGraph1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XyCursor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XyCursor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XyCursor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XyCursor4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XyCursor5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.File_1.ResumeLayout(False)
        Me.File_1.PerformLayout()
        Me.File_2.ResumeLayout(False)
        Me.File_2.PerformLayout()
        Me.File_3.ResumeLayout(False)
        Me.File_3.PerformLayout()
        Me.File_4.ResumeLayout(False)
        Me.File_4.PerformLayout()
        Me.File_5.ResumeLayout(False)
        Me.File_5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
