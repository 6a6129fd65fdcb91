' Offers blocking parameter reads and writes on the target through one shared UsbCommunicate
' instance. Each public function passes through to TargetParamWrite or TargetParamRead with
' sub-address 0 or the given one. Those send the command, poll for its reply, and return the reply
' code, or a CMD_ERR value on send failure or timeout.
Option Strict On
Public Module UsbModule

    ''' <summary>
    ''' Created on first use of the module. Its driver must be initialized and opened through
    ''' DriverInit and DriverOpen before these calls; otherwise Send returns 0 and every call below
    ''' returns ERR_USB.
    ''' </summary>
    Public UsbComm As New UsbCommunicate

#Region " TargetSetReply "
    ''' <summary>
    ''' Sub-address 0 form of SubParamWrite; returns the reply code or a CMD_ERR value.
    ''' </summary>
    Public Function ParamWrite(ByVal ID As Integer, ByVal value As Integer) As Integer
        Return (TargetParamWrite(ID, 0, value))

    End Function
#End Region

#Region " TargetSubSetReply "
    Public Function SubParamWrite(ByVal ID As Integer, ByVal subAddress As Integer, ByVal value As Integer) As Integer
        Return (TargetParamWrite(ID, subAddress, value))

    End Function
#End Region

#Region " TargetGetReply "
    ''' <summary>
    ''' value receives the 32-bit parameter only when a reply of at least 9 bytes arrives; otherwise
    ''' it keeps what it held.
    ''' </summary>
    Public Function ParamRead(ByVal ID As Integer, ByRef value As Integer) As Integer
        Return (TargetParamRead(ID, 0, value))
    End Function
#End Region

#Region " TargetSubGetReply "
    Public Function SubParamRead(ByVal ID As Integer, ByVal subAddress As Integer, ByRef value As Integer) As Integer
        Return (TargetParamRead(ID, subAddress, value))
    End Function
#End Region

    ''' <summary>
    ''' Makes up to three attempts and returns one of: the device reply code on success,
    ''' ERR_TIMEOUT on timeout, ERR_USB on a short send, or ERR_COLLISION when all three attempts
    ''' hit Collision. Collision retries follow immediately with no wait. While waiting, the reply
    ''' queue is polled without sleeping until a reply arrives or the timeout exception is thrown.
    ''' </summary>
    Private Function TargetParamWrite(ByVal ID As Integer, ByVal subAddress As Integer, ByVal value As Integer) As Integer
        Dim param As Integer
        Dim result, i As Integer
        ' Set before sending and not restored afterwards.
        UsbComm.IdleSleep = False

        For i = 0 To 2
            result = UsbComm.SendWriteCommand(ID, subAddress, value)
            Select Case result

                Case UsbCommandInfo.CommandError.Normal ' Normal

                    Do
                        Try
                            ' The code-only overload: param receives the reply code and value is
                            ' not touched.
                            If UsbComm.ReceiveCommandReply(param) Then
                                Debug.WriteLine("USB WRITE:" & param.ToString & "," & value.ToString)
                                Exit For
                            End If
                        Catch exp As UsbCommandTimeoutException
                            Debug.WriteLine("USB WRITE : タイムアウト [UsbModule::TargetParamWrite]")
                            param = CMD_ERR.ERR_TIMEOUT
                            Exit For
                        End Try
                    Loop
                Case UsbCommandInfo.CommandError.Collision ' Collision
                    param = CMD_ERR.ERR_COLLISION
                Case UsbCommandInfo.CommandError.SizeMismatch ' SizeMismatch
                    param = CMD_ERR.ERR_USB
                    Exit For
            End Select
        Next i


        'タイムアウトか？　リトライオーバーか？

        'Send完了

        'ReceiveReply

        Return param

    End Function

    ''' <summary>
    ''' Same three-attempt scheme as TargetParamWrite, using the read-reply overload so that value
    ''' is filled from the reply parameter. A read leaves commandInfo in Send until its reply is
    ''' dequeued or times out, so Collision here means an earlier read has neither been answered nor
    ''' timed out.
    ''' </summary>
    Private Function TargetParamRead(ByVal ID As Integer, ByVal subAddress As Integer, ByRef value As Integer) As Integer
        Dim param As Integer
        Dim result, i As Integer
        UsbComm.IdleSleep = False

        For i = 0 To 2
            result = UsbComm.SendReadCommand(ID, subAddress)
            Select Case result
                Case UsbCommandInfo.CommandError.Normal ' Normal

                    Do
                        Try
                            If UsbComm.ReceiveCommandReply(param, value) Then
                                ' Prints the code as 4 and the parameter as 8 hex digits.
                                Debug.WriteLine("USB READ:" & param.ToString("X4") & "," & value.ToString("X8"))
                                Exit For
                            End If
                        Catch exp As UsbCommandTimeoutException
                            Debug.WriteLine("USB READ : タイムアウト  [UsbModule::TargetParamRead]")
                            param = CMD_ERR.ERR_TIMEOUT
                            Exit For
                        End Try
                    Loop
                Case UsbCommandInfo.CommandError.Collision ' Collision
                    param = CMD_ERR.ERR_COLLISION
                Case UsbCommandInfo.CommandError.SizeMismatch ' SizeMismatch
                    param = CMD_ERR.ERR_USB
                    Exit For
            End Select
        Next i


        'タイムアウトか？　リトライオーバーか？

        'Send完了

        'ReceiveReply

        Return param

    End Function

End Module
