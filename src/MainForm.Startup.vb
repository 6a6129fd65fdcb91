' Runs once when the main form loads and prepares it before the user can act. It shows a splash
' form and puts the five numbered copies of each file-slot control into arrays, so that other code
' can reach slot i as an index from 0 to 4. It then resizes the per-slot string buffers and starts
' the USB driver. Only if the driver starts does it open the device, retry the parameter read and
' reveal the measurement menus. Finally it sets the graph's starting state with all plots and axes
' hidden, and closes the splash last.
Imports NationalInstruments.UI
Imports NationalInstruments.UI.WindowsForms

Partial Public Class MainForm


    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RetVal As Boolean
        Dim i As Short

        ' Refresh paints the splash now, because the message loop is not running yet during the
        ' long setup below.
        Dim SplashForm As New StartupSplash
        SplashForm.Show()
        SplashForm.Refresh()

        ' Each control array below is filled at indexes 0 to 4, so every array needs an upper
        ' bound of at least 4.
        OpenFileBtn(0) = OpenFileBtn1
        OpenFileBtn(1) = OpenFileBtn2
        OpenFileBtn(2) = OpenFileBtn3
        OpenFileBtn(3) = OpenFileBtn4
        OpenFileBtn(4) = OpenFileBtn5

        DFileChkBox(0) = DFileChkBox1
        DFileChkBox(1) = DFileChkBox2
        DFileChkBox(2) = DFileChkBox3
        DFileChkBox(3) = DFileChkBox4
        DFileChkBox(4) = DFileChkBox5

        DFileTxtBox(0) = DFileTxtBox1
        DFileTxtBox(1) = DFileTxtBox2
        DFileTxtBox(2) = DFileTxtBox3
        DFileTxtBox(3) = DFileTxtBox4
        DFileTxtBox(4) = DFileTxtBox5

        YSpdLbl(0) = YSpdLbl1
        YSpdLbl(1) = YSpdLbl2
        YSpdLbl(2) = YSpdLbl3
        YSpdLbl(3) = YSpdLbl4
        YSpdLbl(4) = YSpdLbl5

        YSpdTxtBox(0) = YSpdTxtBox1
        YSpdTxtBox(1) = YSpdTxtBox2
        YSpdTxtBox(2) = YSpdTxtBox3
        YSpdTxtBox(3) = YSpdTxtBox4
        YSpdTxtBox(4) = YSpdTxtBox5

        YSpdULbl(0) = YSpdULbl1
        YSpdULbl(1) = YSpdULbl2
        YSpdULbl(2) = YSpdULbl3
        YSpdULbl(3) = YSpdULbl4
        YSpdULbl(4) = YSpdULbl5

        YDstLbl(0) = YDstLbl1
        YDstLbl(1) = YDstLbl2
        YDstLbl(2) = YDstLbl3
        YDstLbl(3) = YDstLbl4
        YDstLbl(4) = YDstLbl5

        YDstTxtBox(0) = YDstTxtBox1
        YDstTxtBox(1) = YDstTxtBox2
        YDstTxtBox(2) = YDstTxtBox3
        YDstTxtBox(3) = YDstTxtBox4
        YDstTxtBox(4) = YDstTxtBox5

        YDstULbl(0) = YDstULbl1
        YDstULbl(1) = YDstULbl2
        YDstULbl(2) = YDstULbl3
        YDstULbl(3) = YDstULbl4
        YDstULbl(4) = YDstULbl5

        StaLodLbl(0) = StaLodLbl1
        StaLodLbl(1) = StaLodLbl2
        StaLodLbl(2) = StaLodLbl3
        StaLodLbl(3) = StaLodLbl4
        StaLodLbl(4) = StaLodLbl5

        StaLodTxtBox(0) = StaLodTxtBox1
        StaLodTxtBox(1) = StaLodTxtBox2
        StaLodTxtBox(2) = StaLodTxtBox3
        StaLodTxtBox(3) = StaLodTxtBox4
        StaLodTxtBox(4) = StaLodTxtBox5

        StaLodULbl(0) = StaLodULbl1
        StaLodULbl(1) = StaLodULbl2
        StaLodULbl(2) = StaLodULbl3
        StaLodULbl(3) = StaLodULbl4
        StaLodULbl(4) = StaLodULbl5

        EndLodLbl(0) = EndLodLbl1
        EndLodLbl(1) = EndLodLbl2
        EndLodLbl(2) = EndLodLbl3
        EndLodLbl(3) = EndLodLbl4
        EndLodLbl(4) = EndLodLbl5

        EndLodTxtBox(0) = EndLodTxtBox1
        EndLodTxtBox(1) = EndLodTxtBox2
        EndLodTxtBox(2) = EndLodTxtBox3
        EndLodTxtBox(3) = EndLodTxtBox4
        EndLodTxtBox(4) = EndLodTxtBox5

        EndLodULbl(0) = EndLodULbl1
        EndLodULbl(1) = EndLodULbl2
        EndLodULbl(2) = EndLodULbl3
        EndLodULbl(3) = EndLodULbl4
        EndLodULbl(4) = EndLodULbl5

        Fname = ""
        For i = 0 To 4 Step 1
            ' ReDim without Preserve gives each slot a new 16-element array (0 To 15), so any
            ' earlier contents of that slot are dropped.
            ReDim DateStr(i)(0 To 15)
        Next

        For i = 0 To 4 Step 1
            ReDim TimeStr(i)(0 To 15)
        Next

        For i = 0 To 4 Step 1
            ' Samples and Operators get 32 entries per slot (0 To 31), twice the size of the date
            ' and time buffers.
            ReDim Samples(i)(0 To 31)
        Next

        For i = 0 To 4 Step 1
            ReDim Operators(i)(0 To 31)
        Next

        bootTimeout = True

        RetVal = UsbComm.DriverInit()

        If RetVal = False Then
            ' On a driver init failure the device is never opened and the menus stay as they were,
            ' but the display setup below still runs.
            ResultBox.Text = "USBデバイス初期化エラー"
        Else
            UsbComm.DriverOpen()

            ' Makes at most four attempts and stops at the first True. DoEvents between failed
            ' attempts keeps the splash and the message queue serviced. If all four attempts fail,
            ' nothing is reported and the success path still continues.
            For i = 0 To 3 Step 1
                RetVal = ReadMeasParam()
                Debug.WriteLine(RetVal)
                If RetVal = True Then Exit For
                Application.DoEvents()
            Next i

            ' Zeroed for all five sensors only on the successful-init path.
            For i = 1 To 5 Step 1
                ' This loop runs from 1 to 5, unlike the 0-to-4 slot arrays, so the calibration
                ' arrays need an upper bound of at least 5.
                Y_CalibParam(i) = 0
                Z_CalibParam(i) = 0
            Next i

            ' These menus become visible only when the driver init returned True.
            MeasToolStripMenuItem.Visible = True
            DevConToolStripMenuItem.Visible = True
        End If

        drawed = False

        CursorEnable = False
        CursorPos = 0

        YDispFlag = True
        ZDispFlag = True
        AEDispFlag = False

        XGridDisp = False
        YGridDisp = True

        ' Grid lines and auto spacing are switched off on the axis object, while the XAutoGrid and
        ' YAutoGrid flags are set to True for the code that reads them.
        XAxis1.MajorDivisions.GridVisible = False
        XAxis1.AutoSpacing = False
        XAutoGrid = True

        YAxis1.MajorDivisions.GridVisible = False
        YAxis1.AutoSpacing = False
        YAutoGrid = True

        For i = 0 To 4 Step 1
            IsVALRINIX(i) = False
        Next i

        AEDspBtn.ForeColor = SystemColors.InactiveCaption

        MovUpDn1.Enabled = False
        MovUpDn2.Enabled = False

        MovLeftBtnFlag = False
        MovRightBtnFlag = False

        MouseZoom = False

        ' Hides plots 0 to 14, so the graph must hold at least fifteen plots or Plots(i) fails.
        For i = 0 To 14 Step 1
            ScatterGraph1.Plots(i).Visible = False
        Next i

        XAxis1.Visible = False
        YAxis1.Visible = False
        YAxisAe.Visible = False

        ' The splash is closed and disposed only after all setup is done, so it stays up for the
        ' whole load.
        SplashForm.Close()
        SplashForm.Dispose()

        ' Activate brings the main form to the front once the splash has gone.
        Me.Activate()
    End Sub
End Class
