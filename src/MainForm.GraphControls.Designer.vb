Partial Class MainForm
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''PrintDialog
    '''</summary>
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog

    '''<summary>
    '''PrintDocument
    '''</summary>
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument

    '''<summary>
    '''PrintPreviewDialog
    '''</summary>
    Friend WithEvents PrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog

    '''<summary>
    '''PrintPreviewToolStripMenuItem
    '''</summary>
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''GridBtn
    '''</summary>
    Friend WithEvents GridBtn As System.Windows.Forms.Button

    '''<summary>
    '''HRCorrValInputToolStripMenuItem
    '''</summary>
    Friend WithEvents HRCorrValInputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''SerialToolStripMenuItem
    '''</summary>
    Friend WithEvents SerialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''ScatterGraph1
    '''</summary>
    Friend WithEvents ScatterGraph1 As NationalInstruments.UI.WindowsForms.ScatterGraph

    '''<summary>
    '''XAxis1
    '''</summary>
    Friend WithEvents XAxis1 As NationalInstruments.UI.XAxis

    '''<summary>
    '''YAxis1
    '''</summary>
    Friend WithEvents YAxis1 As NationalInstruments.UI.YAxis

    '''<summary>
    '''YAxisAe
    '''</summary>
    Friend WithEvents YAxisAe As NationalInstruments.UI.YAxis

    '''<summary>
    '''XyCursor1
    '''</summary>
    Friend WithEvents XyCursor1 As NationalInstruments.UI.XYCursor

    '''<summary>
    '''Ouryoku1
    '''</summary>
    Friend WithEvents Ouryoku1 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''Ouryoku2
    '''</summary>
    Friend WithEvents Ouryoku2 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''Ouryoku3
    '''</summary>
    Friend WithEvents Ouryoku3 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''Ouryoku4
    '''</summary>
    Friend WithEvents Ouryoku4 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''Ouryoku5
    '''</summary>
    Friend WithEvents Ouryoku5 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''Kajyuu1
    '''</summary>
    Friend WithEvents Kajyuu1 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''Kajyuu2
    '''</summary>
    Friend WithEvents Kajyuu2 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''Kajyuu3
    '''</summary>
    Friend WithEvents Kajyuu3 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''Kajyuu4
    '''</summary>
    Friend WithEvents Kajyuu4 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''Kajyuu5
    '''</summary>
    Friend WithEvents Kajyuu5 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''AeData1
    '''</summary>
    Friend WithEvents AeData1 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''AeData2
    '''</summary>
    Friend WithEvents AeData2 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''AeData3
    '''</summary>
    Friend WithEvents AeData3 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''AeData4
    '''</summary>
    Friend WithEvents AeData4 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''AeData5
    '''</summary>
    Friend WithEvents AeData5 As NationalInstruments.UI.ScatterPlot

    '''<summary>
    '''TabControl1
    '''</summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl

    '''<summary>
    '''File_1
    '''</summary>
    Friend WithEvents File_1 As System.Windows.Forms.TabPage

    '''<summary>
    '''File_2
    '''</summary>
    Friend WithEvents File_2 As System.Windows.Forms.TabPage

    '''<summary>
    '''File_3
    '''</summary>
    Friend WithEvents File_3 As System.Windows.Forms.TabPage

    '''<summary>
    '''File_4
    '''</summary>
    Friend WithEvents File_4 As System.Windows.Forms.TabPage

    '''<summary>
    '''File_5
    '''</summary>
    Friend WithEvents File_5 As System.Windows.Forms.TabPage

    '''<summary>
    '''OpenFileBtn1
    '''</summary>
    Friend WithEvents OpenFileBtn1 As System.Windows.Forms.Button

    '''<summary>
    '''OpenFileBtn2
    '''</summary>
    Friend WithEvents OpenFileBtn2 As System.Windows.Forms.Button

    '''<summary>
    '''OpenFileBtn3
    '''</summary>
    Friend WithEvents OpenFileBtn3 As System.Windows.Forms.Button

    '''<summary>
    '''OpenFileBtn4
    '''</summary>
    Friend WithEvents OpenFileBtn4 As System.Windows.Forms.Button

    '''<summary>
    '''OpenFileBtn5
    '''</summary>
    Friend WithEvents OpenFileBtn5 As System.Windows.Forms.Button

    '''<summary>
    '''DFileChkBox1
    '''</summary>
    Friend WithEvents DFileChkBox1 As System.Windows.Forms.CheckBox

    '''<summary>
    '''DFileChkBox2
    '''</summary>
    Friend WithEvents DFileChkBox2 As System.Windows.Forms.CheckBox

    '''<summary>
    '''DFileChkBox3
    '''</summary>
    Friend WithEvents DFileChkBox3 As System.Windows.Forms.CheckBox

    '''<summary>
    '''DFileChkBox4
    '''</summary>
    Friend WithEvents DFileChkBox4 As System.Windows.Forms.CheckBox

    '''<summary>
    '''DFileChkBox5
    '''</summary>
    Friend WithEvents DFileChkBox5 As System.Windows.Forms.CheckBox

    '''<summary>
    '''DFileTxtBox1
    '''</summary>
    Friend WithEvents DFileTxtBox1 As System.Windows.Forms.TextBox

    '''<summary>
    '''DFileTxtBox2
    '''</summary>
    Friend WithEvents DFileTxtBox2 As System.Windows.Forms.TextBox

    '''<summary>
    '''DFileTxtBox3
    '''</summary>
    Friend WithEvents DFileTxtBox3 As System.Windows.Forms.TextBox

    '''<summary>
    '''DFileTxtBox4
    '''</summary>
    Friend WithEvents DFileTxtBox4 As System.Windows.Forms.TextBox

    '''<summary>
    '''DFileTxtBox5
    '''</summary>
    Friend WithEvents DFileTxtBox5 As System.Windows.Forms.TextBox

    '''<summary>
    '''YSpdLbl1
    '''</summary>
    Friend WithEvents YSpdLbl1 As System.Windows.Forms.Label

    '''<summary>
    '''YSpdLbl2
    '''</summary>
    Friend WithEvents YSpdLbl2 As System.Windows.Forms.Label

    '''<summary>
    '''YSpdLbl3
    '''</summary>
    Friend WithEvents YSpdLbl3 As System.Windows.Forms.Label

    '''<summary>
    '''YSpdLbl4
    '''</summary>
    Friend WithEvents YSpdLbl4 As System.Windows.Forms.Label

    '''<summary>
    '''YSpdLbl5
    '''</summary>
    Friend WithEvents YSpdLbl5 As System.Windows.Forms.Label

    '''<summary>
    '''YSpdTxtBox1
    '''</summary>
    Friend WithEvents YSpdTxtBox1 As System.Windows.Forms.TextBox

    '''<summary>
    '''YSpdTxtBox2
    '''</summary>
    Friend WithEvents YSpdTxtBox2 As System.Windows.Forms.TextBox

    '''<summary>
    '''YSpdTxtBox3
    '''</summary>
    Friend WithEvents YSpdTxtBox3 As System.Windows.Forms.TextBox

    '''<summary>
    '''YSpdTxtBox4
    '''</summary>
    Friend WithEvents YSpdTxtBox4 As System.Windows.Forms.TextBox

    '''<summary>
    '''YSpdTxtBox5
    '''</summary>
    Friend WithEvents YSpdTxtBox5 As System.Windows.Forms.TextBox

    '''<summary>
    '''YSpdULbl1
    '''</summary>
    Friend WithEvents YSpdULbl1 As System.Windows.Forms.Label

    '''<summary>
    '''YSpdULbl2
    '''</summary>
    Friend WithEvents YSpdULbl2 As System.Windows.Forms.Label

    '''<summary>
    '''YSpdULbl3
    '''</summary>
    Friend WithEvents YSpdULbl3 As System.Windows.Forms.Label

    '''<summary>
    '''YSpdULbl4
    '''</summary>
    Friend WithEvents YSpdULbl4 As System.Windows.Forms.Label
End Class
