''' <summary>
''' Holds program-wide state as public module fields that any form or routine can read and write:
''' per-slot measurement arrays, calibration settings, display and cursor state, and command
''' constants. Most per-slot arrays have upper bound 4, which gives five entries, indices 0 to 4.
''' The jagged arrays, such as y, z, ae and the byte-string arrays, start with every inner array
''' Nothing until code assigns it. Nothing here enforces ownership or call order, so a reader must
''' make sure the code that writes a field has already run.
''' </summary>
Module PublicModule

    Public Y_AdZero As Integer 'ゼロ点調整(AD)
    Public Y_AdFull As Integer
    ''' <summary>
    ''' The arrays of bound 4 hold one entry per data slot; Y_CalibParam and Z_CalibParam are
    ''' indexed by sensor number 1 to 5.
    ''' </summary>
    Public Y_CalibParam(5) As Integer
    Public y(4)() As Short
    Public Y_Factor As Integer

    Public Z_AdZero As Integer
    Public Z_AdFull As Integer
    ''' <summary>
    ''' Like Y_CalibParam, this has indices 0 through 5, one more entry than the five-slot arrays.
    ''' </summary>
    Public Z_CalibParam(5) As Integer
    Public z(4)() As Short
    Public Z_Factor As Integer

    Public ae(4)() As Short

    Public ZFullScale(4) As Integer
    Public ZStartLoad(4) As Double
    Public ZEndLoad(4) As Double
    Public ZSpeed(4) As Double
    Public ZFullCnt(4) As Short

    Public YFullScale(4) As Short

    Public YFullCnt(4) As Short

    Public MeasTimes(4) As Short

    Public NumPoints(4) As Integer

    Public DateStr(4)() As Byte
    Public TimeStr(4)() As Byte
    Public Samples(4)() As Byte
    Public Operators(4)() As Byte
    Public Distance(4) As Integer

    Public CursorPoint(4) As Integer
    Public StaDp(4) As Integer
    Public EndDp(4) As Integer

    Public YSpeed(4) As Double

    Public YDataMax(4) As Short
    Public YDataMin(4) As Short
    Public ZDataMax(4) As Short
    Public ZDataMin(4) As Short
    Public AEDataMax(4) As Short
    Public AEDataMin(4) As Short

    Public SampleSpeed(4) As Short

    ''' <summary>
    ''' The six rates double at each step, so index i gives 15 times 2 to the power i, from 15 at
    ''' index 0 to 480 at index 5.
    ''' </summary>
    Public SampSpeed() As Short = {15, 30, 60, 120, 240, 480}
    Public MeasMode As Integer

    Public DatMaxX(4) As Double

    ''' <summary>
    ''' Upper bound 16 gives 17 characters, indices 0 to 16.
    ''' </summary>
    Public tDate(16) As Char
    Public tTime(16) As Char
    Public FileName(4) As String

    ''' <summary>
    ''' Bound 1 gives two entries, indices 0 and 1.
    ''' </summary>
    Public HrRealVal(1) As Double
    Public HrMeasVal(1) As Double
    Public HrTmpVal(1) As Double

    ''' <summary>
    ''' Values start at 1, so a DataMode variable left at its default of 0 matches no member.
    ''' </summary>
    Enum DataMode
        DataZ = 1
        DataY = 2
        DataAe = 3
        DataAcc = 4
    End Enum

    ''' <summary>
    ''' Bound 31 gives 32 characters per buffer.
    ''' </summary>
    Public Sample(31) As Char
    Public MOperator(31) As Char

    Public X_ManSpd As Integer
    Public Y_ManSpd As Integer
    Public Z_ManSpd As Integer

    Public XGridDisp As Boolean
    Public YGridDisp As Boolean

    Public HrCorr1 As Integer
    Public HrCorr2 As Integer
    Public HrVal As Double

    Public DrawWidth As Integer
    Public DrawHeight As Integer

    Public DrawStatus As Short
    Public dnum As Integer
    Public drawed As Boolean
    Public DataPoint As Integer

    Public MaxX As Double
    Public MaxData As Double
    Public ElDialogVal As Integer
    Public AdDialogVal As Integer

    ''' <summary>
    ''' Declared without a size, these arrays stay Nothing until code allocates them, so index them
    ''' only after that.
    ''' </summary>
    Public dx1() As Double
    Public dy1() As Double
    Public dz1() As Double
    Public dae1() As Double

    Public DataError As Boolean = False

    Public theWaveDataMax As Double
    Public dataBufCountNew As Integer
    Public dataBufCount As Integer

    ''' <summary>
    ''' A single Graphics object shared by all code; it is Nothing until assigned.
    ''' </summary>
    Public gArea As Graphics
    Public Peak As Single

    Public psetdlg_res As Boolean

    Public MinX As Double
    Public MinData As Double
    Public AeMax As Double
    Public AeMin As Double

    Public YDispFlag As Boolean
    Public ZDispFlag As Boolean
    Public AEDispFlag As Boolean

    Public X_Max_val As Double
    Public X_Min_val As Double
    Public Y_Max_val As Double
    Public Y_Min_val As Double

    Public mouse_flag As Boolean
    Public mouse_drawed As Boolean
    Public CursorNo As Short
    Public CursorPosX(4) As Integer
    Public csvFullSave As Boolean
    Public MouseZoom As Boolean
    Public Z_Expand As Double
    Public dnOld As Integer
    ''' <summary>
    ''' Unsigned 16-bit, so the range is 0 to 65535.
    ''' </summary>
    Public SensorSerial As UInt16

    Public FileReadFlag(4) As Boolean
    'USB Command structure
    Public commandInfo As New UsbCommandInfo

    Public IsVALRINIX(4) As Boolean

    Public AMeasMode(4) As Short

    Public bootTimeout As Boolean

    Public XAutoGrid As Boolean
    Public YAutoGrid As Boolean

    '共通データ
    Public CmdMap As Integer    '送信用コマンドテーブル  通常はゼロ
    Public SenNum As Integer    '1->短針計用 2->スベリ片側

    Public YFullSc As Integer   '厚み計フルスケール
    Public YSpd As Integer      '厚み計ストローク
    Public YDist As Integer     '厚み計スリップ長

    Public Y_MaxDsp As Integer
    Public MaxLod As Integer
    Public StaLod As Integer
    Public EndLod As Integer
    Public SmpSpd As Integer

    ''' <summary>
    ''' Motor and measurement commands both use 1 for start and 0 for stop.
    ''' </summary>
    Public Const MOT_START As Integer = &H1
    Public Const MOT_STOP As Integer = &H0

    Public Const MEAS_START As Integer = &H1
    Public Const MEAS_STOP As Integer = &H0

    Public Const X_STA_OFFS As Integer = 40
    Public Const X_END_OFFS As Integer = 10

    Public Const Y_STA_OFFS As Integer = 20
    Public Const Y_END_OFFS As Integer = 30

    ''' <summary>
    ''' Counter-clockwise is 0 and clockwise is 1.
    ''' </summary>
    Public Const MOT_DIRECT_CCW As Integer = &H0
    Public Const MOT_DIRECT_CW As Integer = &H1

    Public ZSpd As Integer      '変位計ストローク

    Public X_ManDirect As Integer
    Public Y_ManDirect As Integer
    Public Z_ManDirect As Integer

    Public Const SetFactor As Integer = 1
    Public Const SetScale As Integer = 2

    Public Const NORMAL As Integer = 0
    Public Const HR As Integer = 1
    Public Const CONST_MODE As Integer = &H2

    'センサ校正のコマンドID (CmdMap = 1 は V1、それ以外は V2)
    Public Const CalibModeSet As Integer = CMD_ID_V2.IN_SEN_CALIB
    ''' <summary>
    ''' Every quantity below except CalibModeSet has one alias taken from CMD_ID_V1 and one from
    ''' CMD_ID_V2, fixed at compile time from those enum members. Send the alias that matches the
    ''' active table rather than mixing the two.
    ''' </summary>
    Public Const Y_FactorSet As Integer = CMD_ID_V1.Y_FACTOR
    Public Const YFactSet As Integer = CMD_ID_V2.Y_FACTOR
    Public Const YMaxLodSet As Integer = CMD_ID_V1.Y_FULL_SCALE
    Public Const YFullsSet As Integer = CMD_ID_V2.Y_FULL_SCALE
    Public Const Y_ZeroCalib As Integer = CMD_ID_V1.Y_CALIB
    Public Const YCalibValue As Integer = CMD_ID_V2.Y_CALIB
    Public Const Z_FactorSet As Integer = CMD_ID_V1.Z_FACTOR
    Public Const ZFactSet As Integer = CMD_ID_V2.Z_FACTOR
    Public Const Z_MaxLodSet As Integer = CMD_ID_V1.Z_FULL_SCALE
    Public Const ZFullsSet As Integer = CMD_ID_V2.Z_FULL_SCALE
    Public Const Z_ZeroCalib As Integer = CMD_ID_V1.Z_CALIB
    Public Const ZCalibValue As Integer = CMD_ID_V2.Z_CALIB
    Public Const Sen_NumberSet As Integer = CMD_ID_V1.CUR_SENSOR
    Public Const SenNumSet As Integer = CMD_ID_V2.CUR_SENSOR

End Module
