Imports valrinix

''' <summary>
''' Starts the program once for the whole run, as a user starts it with the instrument unplugged
''' (the device stand-in refuses USBDrv_Init while the unplugged file exists), then plugs it in
''' and uses File > 装置接続. Every test then works on that main form.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "valrinix-tests-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Unplugged As String
    Public Form As MainForm
    Public NoDeviceText As String
    Public NoDeviceMenus As Boolean
    Public ConnectText As String
    Public ConnectMenus As Boolean

    Private Declare Function USBDrv_Init Lib "csrusb.dll" () As Boolean

    ''' <summary>
    ''' Restarts the instrument with command map map: it reads back what its EEPROM holds. Then
    ''' the program reads the parameters again as its start does.
    ''' </summary>
    Public Sub RestartDevice(Optional ByVal map As Integer = 2)
        Environment.SetEnvironmentVariable("CSRUSB_CMDMAP", map.ToString())
        Assert.True(USBDrv_Init())
        Assert.True(CBool(Ui.Invoke(Form, "ReadMeasParam")))
        Assert.Equal(map, PublicModule.CmdMap)
    End Sub

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        Environment.SetEnvironmentVariable("CSRUSB_STATE", Path.Combine(Folder, "device.state"))
        Unplugged = Path.Combine(Folder, "unplugged")
        File.WriteAllText(Unplugged, "")
        Environment.SetEnvironmentVariable("CSRUSB_UNPLUGGED", Unplugged)
        Ui.Run(Sub()
                   Form = Global.valrinix.My.MyProject.Forms.MainForm
                   Form.Show()
                   NoDeviceText = Form.ResultBox.Text
                   NoDeviceMenus = Form.MeasToolStripMenuItem.Available Or Form.DevConToolStripMenuItem.Available
                   File.Delete(Unplugged)
                   Form.DevConnectToolStripMenuItem.PerformClick()
                   ConnectText = Form.ResultBox.Text
                   ConnectMenus = Form.MeasToolStripMenuItem.Available And Form.DevConToolStripMenuItem.Available
               End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub
End Class

<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
