''' <summary>
''' Exception that carries only a message, with no extra members.
''' </summary>
Friend Class UsbCommandTimeoutException
    Inherits Exception

    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class
