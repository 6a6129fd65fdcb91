Imports valrinix

''' <summary>Jobs 1 and 2: the start, and File > 装置接続, through the device stand-in.</summary>
<Collection("program")>
Public Class StartTests
    Private ReadOnly program As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        program = fixture
    End Sub

    <Fact>
    Public Sub StartWithoutDeviceShowsInitErrorAndHidesMenus()
        Assert.Equal("USBデバイス初期化エラー", program.NoDeviceText)
        Assert.False(program.NoDeviceMenus)
    End Sub

    <Fact>
    Public Sub DeviceConnectReadsParametersAndShowsMenus()
        Assert.Equal("", program.ConnectText)
        Assert.True(program.ConnectMenus)
        Assert.Equal(2, PublicModule.CmdMap)
    End Sub

    <Fact>
    Public Sub StartReadsTheDeviceParametersIntoPublicModule()
        Ui.Run(Sub()
                   Dim maxlod, serial As Integer
                   ' Set on the device and kept in its EEPROM, which the start's USB init reads back.
                   Assert.Equal(0, ParamWrite(CMD_ID_V2.TEST_DIST, 7))
                   Assert.Equal(0, ParamWrite(CMD_ID_V2.WRITE_EEP, 1))
                   program.Form.ReadParam(CMD_ID_V2.Z_FULL_SCALE, 0, maxlod)
                   program.Form.ReadParam(CMD_ID.SERIAL, 0, serial)
                   Dim started As New MainForm()
                   started.Show()
                   Try
                       Assert.Equal("", started.ResultBox.Text)
                       Assert.True(started.MeasToolStripMenuItem.Available)
                       Assert.True(started.DevConToolStripMenuItem.Available)
                       Assert.Equal(7, PublicModule.YDist)
                       Assert.Equal(maxlod, PublicModule.MaxLod)
                       Assert.Equal(serial, Ui.Field(started, "Serial").GetValue(started))
                   Finally
                       started.Hide()
                       ParamWrite(CMD_ID_V2.TEST_DIST, 2)
                       ParamWrite(CMD_ID_V2.WRITE_EEP, 1)
                       PublicModule.YDist = 2
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub RefusedWriteReturnsTheDeviceErrorCode()
        Assert.Equal(CInt(CMD_ERR.INVALID_ADDRESS), ParamWrite(CMD_ID_V2.NULL57, 1))
        Assert.Equal(CInt(CMD_ERR.INVALID_PARAM), ParamWrite(CMD_ID_V2.CUR_SENSOR, 9))
    End Sub

    <Fact>
    Public Sub ReadParamDropsRepliesForOtherIds()
        Ui.Run(Sub()
                   Dim serial, version As Integer
                   program.Form.ReadParam(CMD_ID.SERIAL, 0, serial)
                   program.Form.ReadParam(CMD_ID.VERSION, 0, version)
                   ' A read of VERSION is still unanswered when SERIAL is asked for.
                   Assert.Equal(0, UsbComm.SendReadCommand(CMD_ID.VERSION, 0))
                   Dim value As Integer
                   program.Form.ReadParam(CMD_ID.SERIAL, 0, value)
                   Assert.NotEqual(serial, version)
                   Assert.Equal(serial, value)
               End Sub)
    End Sub
End Class
