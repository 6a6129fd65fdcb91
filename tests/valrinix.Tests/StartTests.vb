Imports valrinix

''' <summary>Jobs 1 and 2: the start, and File > 装置接続, through the device stand-in.</summary>
<Collection("program")>
Public Class StartTests
    ''' <summary>
    ''' The shared fixture is built once by the "program" collection, so every test here works on
    ''' the same main form and device state. A test that changes a stored parameter has to write it
    ''' back.
    ''' </summary>
    Private ReadOnly program As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        program = fixture
    End Sub

    <Fact>
    Public Sub StartWithoutDeviceShowsInitErrorAndHidesMenus()
        ' The fixture captured NoDeviceText and NoDeviceMenus before deleting the unplugged file,
        ' so they record the start with the device refusing init.
        Assert.Equal("USBデバイス初期化エラー", program.NoDeviceText)
        Assert.False(program.NoDeviceMenus)
    End Sub

    <Fact>
    Public Sub DeviceConnectReadsParametersAndShowsMenus()
        ' ConnectText was captured right after the 装置接続 click, so an empty result box means that
        ' connect reported no error.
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
                   ' WRITE_EEP keeps the new TEST_DIST on the device, so the new MainForm's start
                   ' reads 7 back instead of the earlier value.
                   Assert.Equal(0, ParamWrite(CMD_ID_V2.WRITE_EEP, 1))
                   ' The expected values come from the already connected form, so the test
                   ' compares against whatever the device holds rather than fixed numbers.
                   program.Form.ReadParam(CMD_ID_V2.Z_FULL_SCALE, 0, maxlod)
                   program.Form.ReadParam(CMD_ID.SERIAL, 0, serial)
                   ' A second MainForm runs the start again on the same thread. Its results land
                   ' in PublicModule's shared values and in the new form's private fields, which
                   ' are reached by reflection.
                   Dim started As New MainForm()
                   started.Show()
                   Try
                       Assert.Equal("", started.ResultBox.Text)
                       Assert.True(started.MeasToolStripMenuItem.Available)
                       Assert.True(started.DevConToolStripMenuItem.Available)
                       Assert.Equal(7, PublicModule.YDist)
                       Assert.Equal(maxlod, PublicModule.MaxLod)
                       Assert.Equal(serial, Ui.Field(started, "Serial").GetValue(started))
                       ' the system ID has the parameter ID 0
                       Dim system As Integer
                       Assert.Equal(0, ParamRead(CMD_ID.SYSTEM, system))
                       Assert.Equal(system, Ui.Field(started, "DevType").GetValue(started))
                   Finally
                       ' This puts TEST_DIST back to 2 on the device, in its EEPROM and in
                       ' PublicModule.YDist. Later tests see the same state whether or not the
                       ' assertions passed.
                       started.Hide()
                       ParamWrite(CMD_ID_V2.TEST_DIST, 2)
                       ParamWrite(CMD_ID_V2.WRITE_EEP, 1)
                       PublicModule.YDist = 2
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub RefusedWriteReturnsTheDeviceErrorCode()
        ' A refused write returns the device's error code instead of zero.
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
                   ' Serial and version differ, so taking the leftover VERSION reply for SERIAL
                   ' would fail the next check.
                   Assert.NotEqual(serial, version)
                   Assert.Equal(serial, value)
               End Sub)
    End Sub

    ''' <summary>
    ''' The cable pulled: a read fails at once instead of being sent again for good; plugged in
    ''' again, 装置接続 reads the parameters again, through the same receive thread.
    ''' </summary>
    <Fact>
    Public Sub UnpluggedReadFailsAndConnectReadsAgainOncePluggedIn()
        Ui.Run(Sub()
                   Dim f As MainForm = program.Form
                   Dim serial As Integer
                   File.WriteAllText(program.Unplugged, "")
                   Try
                       Assert.False(f.ReadParam(CMD_ID.SERIAL, 0, serial))
                       Assert.Equal("コマンド 書き込みエラー", f.ResultBox.Text)
                   Finally
                       File.Delete(program.Unplugged)
                   End Try
                   ' After replugging, the connect click must clear the result box and make reads
                   ' work again.
                   f.DevConnectToolStripMenuItem.PerformClick()
                   Assert.Equal("", f.ResultBox.Text)
                   Assert.True(f.ReadParam(CMD_ID.SERIAL, 0, serial))
                   Assert.NotEqual(0, serial)
               End Sub)
    End Sub

    ''' <summary>One read that brings two whole packets queues both at once.</summary>
    <Fact>
    Public Sub AReadOfTwoPacketsQueuesBoth()
        Dim usb As New UsbCommunicate()
        Dim data As Byte() = {0, 12, 0, 8, 0, 0, 0, 1, 0, 0, 0, 1, 0, 12, 0, 8, 0, 0, 0, 1, 0, 0, 0, 2}
        ' DataBufferingMeas is private and is reached through Ui.Invoke, fed both packets in one
        ' buffer.
        Ui.Invoke(usb, "DataBufferingMeas", data, data.Length)
        ' Each ReceiveData call takes the next queued packet, so the two calls see them in arrival
        ' order, told apart by byte 11.
        Assert.Equal(1, usb.ReceiveData()(11))
        Assert.Equal(2, usb.ReceiveData()(11))
        Dim replies As Byte() = {5, 2, 0, 0, 1, 5, 2, 0, 0, 2}
        ' Command replies follow the same rule: two replies in one buffer give two
        ' ReceiveCommandReply results, in order.
        Ui.Invoke(usb, "DataBuffering", replies, replies.Length)
        Dim code As Integer
        Assert.True(usb.ReceiveCommandReply(code))
        Assert.Equal(1, code)
        Assert.True(usb.ReceiveCommandReply(code))
        Assert.Equal(2, code)
    End Sub
End Class
