''' <summary>
''' Defines the numeric vocabulary of a device protocol: result codes, command IDs under two command
''' maps, index layouts of request and answer packets, and temperature-controller register numbers.
''' The module holds only enums, with no state or behaviour. IDs 0 to 14 come from CMD_ID and mean
''' the same in both maps. IDs from 15 up mean different commands under CMD_ID_V1 and CMD_ID_V2, so
''' the active map must be known before an ID is built or decoded.
''' </summary>
Module Command
    ''' <summary>
    ''' Codes are grouped by range: 0 to 3 for command results, &amp;H10 to &amp;H12 for packet
    ''' errors, &amp;H20 to &amp;H31 for answer errors and &amp;HF0 to &amp;HFF for driver and
    ''' interface errors. All of these fit in one byte, while the temperature codes start at
    ''' &amp;H1000 and so never overlap them.
    ''' </summary>
    Public Enum CMD_ERR As Integer
        'command error definition
        NORMAL = 0
        INVALID_OPERATION = 1
        INVALID_ADDRESS = 2
        INVALID_PARAM = 3

        'packet error
        PKT_SMALL = &H10
        PKT_BIG = &H11
        PKT_INVALID_TYPE = &H12

        'answer error
        ANS_ID_MOT_EXT_STOP = &H20
        ANS_ID_CALIB_NO_PARAM = &H21
        ANS_ID_SENSOR_NOT_DETECT = &H22
        ANS_ID_EEP_WR_ERR = &H31

        'driver and interface error
        ERR_TIMEOUT = &HF0
        ERR_USB = &HF1
        ERR_COLLISION = &HFE
        ERR_INTERNAL = &HFF

        '*************** temperature error ***************
        TC_NORMAL = &H1000
        ERR_TC_CHECKING = &H1001
        ERR_TC_NODEVICE = &H1002
        ERR_TC_NOSEND = &H1003
        ERR_TC_TIMEOUT = &H1004
        ERR_TC_CPLDL = &H1005
        ERR_TC_NOANS = &H1006
        ERR_TC_NODEFINE = &H1063
        ERR_TC_WRITE_OUT = &H1016
        ERR_TC_PROTECT = &H1017
        ERR_TC_READ_MANY = &H1028
        ERR_TC_ADR_OUT = &H1029
        ERR_TC_DATA_OUT = &H102A
    End Enum
    ''' <summary>
    ''' Both map-specific enums continue numbering from 15, straight after NULL014.
    ''' </summary>
    Public Enum CMD_ID As Integer
        SYSTEM = 0
        VERSION = 1
        REL_DATE = 2
        CMD_MAP = 3
        SERIAL = 4
        FEATURE = 5
        SYSTEM_TIME = 6
        SYSTEM_COUNT = 7
        RTC_DATE = 8
        RTC_TIME = 9
        CUR_STATE = 10
        'reserve area group1
        NULL011 = 11
        MEAS_END_INFO = 12     'information of measurement 
        NULL013 = 13           'reserve
        NULL014 = 14           'reserve
    End Enum
    ''' <summary>
    ''' A number here names a different command than in CMD_ID_V2: for example 25 is ZAXIS_MAN_SPD
    ''' here but MOT_STOP there, and Y_FACTOR is 47 here but 32 there.
    ''' </summary>
    Public Enum CMD_ID_V1 As Integer
        XAXIS_MAN_SPD = 15     'not use
        XAXIS_MAN_DIR = 16     'not use
        XAXIS_MAN_MOVE = 17    'not use
        XAXIS_STP_DST = 18     'not use
        XAXIS_STP_MOV = 19     'not use
        YAXIS_MAN_SPD = 20
        YAXIS_MAN_DIR = 21
        YAXIS_MAN_MOVE = 22
        YAXIS_STP_DST = 23
        YAXIS_STP_MOV = 24
        ZAXIS_MAN_SPD = 25
        ZAXIS_MAN_DIR = 26
        ZAXIS_MAN_MOVE = 27
        ZAXIS_STP_DST = 28
        ZAXIS_STP_MOV = 29
        CHK_Y_AD = 30
        Y_CALIB = 31
        Y_CALIB_ZERO = 32
        Y_CALIB_FULL = 33
        Y_ACC_MEAS = 34
        CHK_Z_AD = 35
        Z_CALIB = 36
        Z_CALIB_ZERO = 37
        Z_CALIB_FULL = 38
        Z_ACC_MEAS = 39
        MOT_STOP = 40
        MOT_EM_STOP = 41
        Y_ACC_VAL = 42
        Z_ACC_VAL = 43
        NULL044 = 44       'reserve 
        MEAS_MODE = 45
        CUR_SENSOR = 46
        Y_FACTOR = 47
        Z_FACTOR = 48
        TEST_DIST = 49
        HR_CORR1 = 50
        SAMP_SPEED = 51
        Y_AXIS_SPD = 52
        Z_AXIS_SPD = 53
        Y_FULL_SCALE = 54
        Z_FULL_SCALE = 55
        Z_STA_LOD = 56
        Z_END_LOD = 57
        EL_COFF_MEAS = 58
        EL_COFF_VAL = 59
        WRITE_EEP = 60
        SEN_CHECK = 61
        HR_CORR2 = 62
        NULL063 = 63
        NULL064 = 64
        NULL065 = 65
        NULL066 = 66
        NULL067 = 67
        NULL068 = 68
        NULL069 = 69
        CALIB_DATE = 70
        NULL071 = 71
        NULL072 = 72
        NULL073 = 73
        NULL074 = 74
        NULL075 = 75
        NULL076 = 76
        NULL077 = 77
        NULL078 = 78
        NULL079 = 79
        MEAS_START = 80
        NULL081 = 81
        NULL082 = 82
        NULL083 = 83
        NULL084 = 84
        MEAS_END_FLAG = 85
        NULL086 = 86
        NULL087 = 87
        NULL088 = 88
        NULL089 = 89
        NULL090 = 90
        NULL091 = 91
        NULL092 = 92
        NULL093 = 93
        NULL094 = 94
        NULL095 = 95
        NULL096 = 96
        NULL097 = 97
        NULL098 = 98
        NULL099 = 99
        NULL100 = 100
        NULL101 = 101
        NULL102 = 102
        NULL103 = 103
        NULL104 = 104
        NULL105 = 105
        TOUCH_LEVEL = 106
        NULL107 = 107      'reserve
        SMPL_FREQ = 108     'sampling frequency
        NULL109 = 109
        NULL110 = 110
        LOAD_CONST = 111        'constant load
        NULL112 = 112
        NULL113 = 113
        NULL114 = 114
    End Enum
    ''' <summary>
    ''' Holds 15 to 59 with no manual axis commands and far fewer reserve slots than V1, and adds
    ''' IN_SEN_CALIB, SEN_SERIAL and SAV_SEN_SERIAL, which have no V1 member.
    ''' </summary>
    Public Enum CMD_ID_V2 As Integer
        CHK_Y_AD = 15
        Y_CALIB = 16
        Y_CALIB_ZERO = 17
        Y_CALIB_FULL = 18
        Y_ACC_MEAS = 19
        CHK_Z_AD = 20
        Z_CALIB = 21
        Z_CALIB_ZERO = 22
        Z_CALIB_FULL = 23
        Z_ACC_MEAS = 24
        MOT_STOP = 25
        MOT_EM_STOP = 26
        Y_ACC_VAL = 27
        Z_ACC_VAL = 28
        IN_SEN_CALIB = 29
        MEAS_MODE = 30
        CUR_SENSOR = 31
        Y_FACTOR = 32
        Z_FACTOR = 33
        TEST_DIST = 34
        SAMP_SPEED = 35
        Y_AXIS_SPD = 36
        Z_AXIS_SPD = 37
        Y_FULL_SCALE = 38
        Z_FULL_SCALE = 39
        Z_STA_LOD = 40
        Z_END_LOD = 41
        EL_COFF_MEAS = 42
        EL_COFF_VAL = 43
        HR_CORR1 = 44  ' modify id
        HR_CORR2 = 45  ' modify id
        WRITE_EEP = 46
        SEN_CHECK = 47
        LOAD_CONST = 48
        CALIB_DATE = 49
        MEAS_START = 50
        MEAS_END_FLAG = 51
        TOUCH_LEVEL = 52
        SMPL_FREQ = 53
        SEN_SERIAL = 54
        SAV_SEN_SERIAL = 55
        NULL56 = 56
        NULL57 = 57
        NULL58 = 58
        NULL59 = 59
    End Enum
    ''' <summary>
    ''' Members count up from Size = 0 to Param04 = 8. Two return-code slots follow Tag at 3 and 4,
    ''' so answer parameters start at index 5, where request parameters start at 8.
    ''' </summary>
    Public Enum CommandAnsPacket As Integer
        Size
        Type
        Tag
        ReturnCode01
        ReturnCode02
        Param01
        Param02
        Param03
        Param04
    End Enum
    ''' <summary>
    ''' Each member is its byte offset in the packet.
    ''' </summary>
    Public Enum CommandPacket As Integer
        'packet parameter
        Size
        Type
        Tag
        Operation
        Address01                    'min
        Address02                    'max
        SubAddress01
        SubAddress02
        ''' <summary>
        ''' Parameters follow the eight header members Size through SubAddress02, so with all four
        ''' parameters the packet spans indexes 0 to 11.
        ''' </summary>
        Param01
        Param02
        Param03
        Param04
    End Enum
    ''' <summary>
    ''' Items 0 to 9 are writes, and each read is the same item plus 10, e.g. MEAS_TOUCH 8 pairs
    ''' with MEAS_TOUCH_READ 18. The two constant-force items exist only as reads.
    ''' </summary>
    Public Enum SENDMISS_ID As Integer
        MEAS_LOAD = 0
        MEAS_TIME = 1
        MEAS_SIMPLING = 2
        MEAS_FUN = 3
        ACT_E = 4
        X_SPEED = 5
        MEAS_K = 6
        MEAS_F_BACK = 7
        MEAS_TOUCH = 8
        MEAS_TOUCH_FINE = 9

        MEAS_LOAD_READ = 10
        MEAS_TIME_READ = 11
        MEAS_SIMPLING_READ = 12
        MEAS_FUN_READ = 13
        ACT_E_READ = 14
        X_SPEED_READ = 15
        MEAS_K_READ = 16
        MEAS_F_BACK_READ = 17
        MEAS_TOUCH_READ = 18
        MEAS_TOUCH_FINE_READ = 19

        MEAS_CONSTANT_FORCE_READ = 20
        MEAS_CONSTANT_FORCE_FINE_READ = 21

        ''' <summary>
        ''' NONE is one past the last item, so it equals the number of real items, 22.
        ''' </summary>
        NONE = 22
    End Enum
    ''' <summary>
    ''' No member is 0, so an unset value matches neither FOUND nor NOT_FOUND.
    ''' </summary>
    Public Enum SENSOR_CHECK As Integer
        FOUND = 1
        NOT_FOUND = 2
    End Enum
    ''' <summary>
    ''' DRY is 0, so an unset TEMP_MODE reads as DRY.
    ''' </summary>
    Public Enum TEMP_MODE As Integer
        DRY
        WET
    End Enum
    ''' <summary>
    ''' Per-channel entries come in runs of four for channels 1 to 4. In the PID block each channel
    ''' takes four consecutive numbers, so PID_P for channel n is 1075 + 4(n - 1); channel 3 gives
    ''' 1083.
    ''' </summary>
    Public Enum TC_MAP As Integer
        ALARM = 1001
        PV_ALARM = 1002
        STATUS = 1003

        PV1 = 1004
        PV2 = 1005
        PV3 = 1006
        PV4 = 1007

        SP1 = 1008
        SP2 = 1009
        SP3 = 1010
        SP4 = 1011

        RUN_READY1 = 1032
        RUN_READY2 = 1033
        RUN_READY3 = 1034
        RUN_READY4 = 1035

        AT1 = 1040
        AT2 = 1041
        AT3 = 1042
        AT4 = 1043

        PID_P1 = 1075
        PID_I1 = 1076
        PID_D1 = 1077
        PID_RESET1 = 1078

        PID_P2 = 1079
        PID_I2 = 1080
        PID_D2 = 1081
        PID_RESET2 = 1082

        PID_P3 = 1083
        PID_I3 = 1084
        PID_D3 = 1085
        PID_RESET3 = 1086

        PID_P4 = 1087
        PID_I4 = 1088
        PID_D4 = 1089
        PID_RESET4 = 1090

        PV_LOWER = 3407
        PV_UPPER = 3408
    End Enum
    ''' <summary>
    ''' Inf and Clb are the command maps (CmdMap 1 uses CMD_ID_V1, Clb is map 2 with the sensor
    ''' serial). The names with an underscore are the V1 IDs used under Inf; the others are V2 IDs.
    ''' </summary>
    Public Enum Cmd As Integer
        Inf = 1
        Clb = 2
        ''' <summary>
        ''' Some values taken from the two maps coincide: Y_Zero and YFact are both 32, and Y_Full
        ''' and ZFact are both 33. A Cmd value alone therefore cannot say which command it means
        ''' without the map, and name lookup on such a value yields only one of the names.
        ''' </summary>
        Y_Fact = CMD_ID_V1.Y_FACTOR
        YFact = CMD_ID_V2.Y_FACTOR
        Z_Fact = CMD_ID_V1.Z_FACTOR
        ZFact = CMD_ID_V2.Z_FACTOR
        Y_Zero = CMD_ID_V1.Y_CALIB_ZERO
        YzeroAD = CMD_ID_V2.Y_CALIB_ZERO
        Z_Zero = CMD_ID_V1.Z_CALIB_ZERO
        ZzeroAD = CMD_ID_V2.Z_CALIB_ZERO
        Y_Full = CMD_ID_V1.Y_CALIB_FULL
        YFullAD = CMD_ID_V2.Y_CALIB_FULL
        Z_Full = CMD_ID_V1.Z_CALIB_FULL
        ZFullAD = CMD_ID_V2.Z_CALIB_FULL
    End Enum

End Module
