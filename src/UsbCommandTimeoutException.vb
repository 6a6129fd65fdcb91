''' <summary>
''' It adds nothing beyond the message, so handlers can tell it apart only by its type.
''' </summary>
Friend Class UsbCommandTimeoutException
    Inherits Exception

    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class
