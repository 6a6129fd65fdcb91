' Wraps a USB driver DLL to send 8- or 12-byte command packets to a target device and to collect
' its replies and data on a background thread. The caller runs DriverInit, then DriverOpen, which
' starts or wakes the receive thread; SendWriteCommand and SendReadCommand build a packet with
' MakeCommand and write it through Send, which also stamps the reply-timeout start. The receive
' thread reads chunks and reassembles them into packets with either a one-byte or a two-byte
' length header. It routes each packet by type into the reply, data or TC queue. The
' ReceiveCommandReply overloads dequeue replies, return the command state to Idle, and go through
' CheckTimeout, which throws once the reply wait runs too long. driverInfo.Status and
' commandInfo.State are shared between the caller's thread and the receive thread.
Imports System.Runtime.InteropServices

Public Class UsbCommunicate

    ''' <summary>
    ''' Created unstarted by the constructor. DriverOpen starts it on the first successful open and
    ''' on later opens only signals driverOpened, since a Thread object can be started once.
    ''' </summary>
    Private receiveThread As System.Threading.Thread
    ''' <summary>
    ''' Largest byte count asked of USBDrv_Read per call, and the starting capacity of each queue.
    ''' </summary>
    Private Const PacketSizeMax As Integer = 1024
    ''' <summary>
    ''' Holds CommandReply packets; dataQueue gets AdData and dataTcQueue TcData. Packets of any
    ''' other type, H8AdData included, are never queued.
    ''' </summary>
    Private answerQueue As New Queue(PacketSizeMax)
    Private dataQueue As New Queue(PacketSizeMax)
    Private dataTcQueue As New Queue(PacketSizeMax)
    ''' <summary>
    ''' Only these wrappers are used: the receive thread enqueues, the caller's thread counts and
    ''' dequeues, and each single call on a wrapper is serialized.
    ''' </summary>
    Private syncdAnswerQ As Queue = Queue.Synchronized(answerQueue)
    Private syncdDataQ As Queue = Queue.Synchronized(dataQueue)
    Private syncdTcDataQ As Queue = Queue.Synchronized(dataTcQueue)
    ''' <summary>
    ''' Set by DriverOpen; the receive thread waits on it while the driver is not Opened.
    ''' </summary>
    Private driverOpened As New Threading.AutoResetEvent(False)
    ''' <summary>
    ''' True while DataBufferingMeas holds the first part of a measurement packet, so the next chunk,
    ''' however short, goes on to it.
    ''' </summary>
    Private measPending As Boolean

    ''' <summary>
    ''' StartTime is written by Send after each successful write and read by CheckTimeout.
    ''' </summary>
    Public timeoutInfo As New UsbTimeoutInfo
    ''' <summary>
    ''' Status is read by the receive loop on every pass; any value other than Opened makes that
    ''' thread wait on driverOpened.
    ''' </summary>
    Public driverInfo As New UsbDriverInfo
    ''' <summary>
    ''' IsIdle gates both Send*Command methods. SendReadCommand sets Send, and the
    ''' ReceiveCommandReply overloads and CheckTimeout set Idle.
    ''' </summary>
    Public commandInfo As New UsbCommandInfo

    ''' <summary>
    ''' Total byte counts of outgoing packets, written into byte 0 by MakeCommand.
    ''' </summary>
    Private Enum PacketSize As Byte
        WriteCommand = 12
        ReadCommand = 8
    End Enum

    ''' <summary>
    ''' Read from byte 1 of one-byte-header packets, or as a 16-bit value from bytes 2-3 when
    ''' dataQueueingMeas handles packets of four bytes or more.
    ''' </summary>
    Private Enum PacketType As Byte
        None = 0
        Command = 1
        CommandReply = 2
        AdData = 8
        TcData = 9
        H8AdData = 10
        Debug = 255
    End Enum

    ''' <summary>
    ''' Written into byte 3 of a command; Write also adds the four parameter bytes.
    ''' </summary>
    Private Enum Operation As Byte
        Read = 0
        Write = 1
    End Enum

    ''' <summary>
    ''' Sets a 6-second reply timeout in place of UsbTimeoutInfo's 15-second default. It creates the
    ''' receive thread without starting it, so nothing is read until DriverInit and then DriverOpen
    ''' succeed.
    ''' </summary>
    Public Sub New()
        timeoutInfo.Enable = True
        timeoutInfo.Time = 6
        driverInfo.Status = UsbDriverInfo.DriverState.NoInitial
        driverInfo.IdleSleep = True
        commandInfo.State = UsbCommandInfo.CommandState.Idle
        StartThreadUsbReceive()
    End Sub

    ''' <summary>
    ''' Whole seconds allowed between a successful Send and a reply before CheckTimeout throws.
    ''' </summary>
    Public Property TimeoutSecond() As Integer
        Get
            Return timeoutInfo.Time
        End Get
        Set(ByVal Value As Integer)
            timeoutInfo.Time = Value
        End Set
    End Property

    ''' <summary>
    ''' When False, Send no longer restamps StartTime and CheckTimeout never throws, so reply polls
    ''' just return False.
    ''' </summary>
    Public Property TimeoutEnable() As Boolean
        Get
            Return timeoutInfo.Enable
        End Get
        Set(ByVal Value As Boolean)
            timeoutInfo.Enable = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored in driverInfo; UsbModule sets it to False before each command.
    ''' </summary>
    Public Property IdleSleep() As Boolean
        Get
            Return driverInfo.IdleSleep
        End Get
        Set(ByVal Value As Boolean)
            driverInfo.IdleSleep = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the DriverState number: 0 NoInitial, 1 Initial, 2 Opened, 3 Closed, 4 ReadError, 5
    ''' WriteError.
    ''' </summary>
    Public ReadOnly Property GetDriverStatus() As Integer
        Get
            Return driverInfo.Status
        End Get
    End Property

    ''' <summary>
    ''' 0 selects Normal and 1 AboveNormal; any other value leaves the thread's priority as it is.
    ''' </summary>
    Public Sub ReceivePriority(ByVal priority As Integer)
        Select Case priority
            Case 0
                receiveThread.Priority = Threading.ThreadPriority.Normal
            Case 1
                receiveThread.Priority = Threading.ThreadPriority.AboveNormal
            Case Else
                '無視
        End Select
    End Sub

    Public Sub ThreadAbort()
        If receiveThread.ThreadState And Threading.ThreadState.Suspended Then
            receiveThread.Start()
        End If
        receiveThread.Abort()
    End Sub

    ''' <summary>
    ''' On success moves Status to Initial, the only state DriverOpen accepts; on failure Status is
    ''' left as it was. After a read or write error this has to run again before DriverOpen can
    ''' reopen.
    ''' </summary>
    Public Function DriverInit() As Boolean
        ' USBドライバの初期化
        If USBDrv_Init() <> True Then
            Debug.WriteLine("USB DEVICE Initialize error")
            ' エラー表示
            Return False
        Else
            Debug.WriteLine("USB DEVICE Initialize OK")
            driverInfo.Status = UsbDriverInfo.DriverState.Initial
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns False without calling the driver unless Status is Initial. A second call after a
    ''' successful open does nothing, and so does a call after ReadError or WriteError without
    ''' DriverInit.
    ''' </summary>
    Public Function DriverOpen() As Boolean
        ' USBドライバをオープン
        If driverInfo.Status = UsbDriverInfo.DriverState.Initial Then  'Initial Run と　エラー回復時でない場合、実行する

            ' A failed open leaves Status at Initial, so DriverOpen can be tried again directly.
            If USBDrv_Open() <> True Then
                Debug.WriteLine("USB DEVICE Open error")
                ' エラー表示
                Return False
            Else
                ' Status must be Opened before the thread starts, because tUsbReceive checks it
                ' first and waits for the next open when it is not Opened.
                driverInfo.Status = UsbDriverInfo.DriverState.Opened

                'At First Driver Open, work for next
                commandInfo.State = UsbCommandInfo.CommandState.Idle

                Debug.WriteLine(receiveThread.ThreadState)
                ' A thread that has already started waits after a read error or a closed driver;
                ' it reads again from this open.
                If receiveThread.ThreadState And Threading.ThreadState.Unstarted Then
                    ' First open: the thread begins its loop and finds Status already Opened.
                    receiveThread.Start()
                ElseIf receiveThread.ThreadState And Threading.ThreadState.Suspended Then
                    receiveThread.Start()
                Else
                    ' Releases the thread waiting in tUsbReceive. With an AutoResetEvent the
                    ' signal stays set if the thread has not reached WaitOne yet, so it is not
                    ' lost.
                    driverOpened.Set()
                End If
                Debug.WriteLine(receiveThread.ThreadState)

                Return True
            End If
        Else
            Return False
        End If
    End Function

#Region " Send Command using USB Driver "

    ''' <summary>
    ''' Returns the byte count the driver reports written, or 0 when Status is not Opened. A failed
    ''' write sets WriteError, which also sends the receive thread into its wait on its next pass.
    ''' </summary>
    Public Function Send(ByVal data() As Byte, ByVal size As Integer) As Integer
        Dim uw_len As Integer = 0
        If (driverInfo.Status = UsbDriverInfo.DriverState.Opened) Then
            If USBDrv_Write(data, size, uw_len) Then
                ' Starts the reply-timeout window only after a successful write.
                If timeoutInfo.Enable Then
                    timeoutInfo.StartTime = Now
                End If
            Else
                driverInfo.Status = UsbDriverInfo.DriverState.WriteError
                Debug.WriteLine("USEND WRITE ERROR  [UsbCommunicate::Send]")
            End If
        Else
            Debug.WriteLine("USB DEVICE NOT OPENED")
        End If
        Return uw_len
    End Function

#End Region

#Region " Make Command Packet "
    ''' <summary>
    ''' Fills bytData, which needs at least 12 bytes, and returns the packet length. Layout: length,
    ''' type Command, low byte of ID, operation, then ID and sub-address as 16-bit big-endian, and
    ''' for writes the parameter as 32-bit big-endian. Example: write with ID &amp;H123, sub-address
    ''' 0 and parameter 5 gives 0C 01 23 01 01 23 00 00 00 00 00 05.
    ''' </summary>
    Private Function MakeCommand(ByRef bytData() As Byte, ByRef sendInfo As SendCommandInfo) As Integer

        bytData(1) = PacketType.Command
        ' The four-argument ReceiveCommandReply reads byte 2 of a reply as the tag.
        bytData(2) = CByte(sendInfo.ID And &HFF)
        bytData(3) = sendInfo.Operation

        ' Only the low 16 bits survive; ID &H12345 is sent as 23 45.
        Dim id As Byte() = ToShortPack(sendInfo.ID)
        Array.Copy(id, 0, bytData, 4, 2)

        Dim subAddress As Byte() = ToShortPack(sendInfo.SubAddress)
        Array.Copy(subAddress, 0, bytData, 6, 2)

        'ID / Operation / SubAddress Set
        If sendInfo.Operation = Operation.Write Then
            bytData(0) = PacketSize.WriteCommand
            ' Two's complement big-endian, so -2 becomes FF FF FF FE.
            Dim param As Byte() = IntegerToBytePack(sendInfo.Param)
            Array.Copy(param, 0, bytData, 8, 4)
            Return PacketSize.WriteCommand
        Else
            bytData(0) = PacketSize.ReadCommand
            Return PacketSize.ReadCommand
        End If
    End Function
#End Region

#Region " Send Write Command "
    ''' <summary>
    ''' Returns a CommandError value. Unlike SendReadCommand it leaves commandInfo.State unchanged,
    ''' so a successful write does not make the next send return Collision.
    ''' </summary>
    Public Function SendWriteCommand(ByVal ID As Integer, ByVal subAddress As Integer, ByVal param As Integer) As Integer
        '戻り : 0→Normal
        '  　 : 1→Collision
        '     : 2→SendCHMismatch

        Dim sendCommand As SendCommandInfo
        ' 1025 bytes, of which MakeCommand uses at most the first 12.
        Dim bytData(1024) As Byte
        Dim sendLength As Integer = 0
        Dim sendSize As Integer
        ' Writeコマンドのパケット化
        If commandInfo.IsIdle = False Then
            Debug.WriteLine("COLLISION  [UsbCommunicate::SendWriteCommand]")
            Return UsbCommandInfo.CommandError.Collision
            'ここでは多重送信のチェックは実施していない。
            '事前にCommand.IsIdle のチェックをすませておくこと。
        End If

        'StructureへのSet
        sendCommand.Operation = Operation.Write
        sendCommand.ID = ID
        sendCommand.SubAddress = subAddress
        sendCommand.Param = param

        sendLength = MakeCommand(bytData, sendCommand)

        'SendでUSBへの書き込み
        sendSize = Send(bytData, sendLength)
        ' Send returns 0 when the driver is not Opened, so that case also ends as SizeMismatch.
        If sendSize <> sendLength Then '実際の送信データ数がsendDataの数と異なれば、データ数異常エラー
            System.Diagnostics.Debug.WriteLine("SEND SIZE ERROR  [UsbCommunicate::SendWriteCommand]")
            Return UsbCommandInfo.CommandError.SizeMismatch
        End If

        Return UsbCommandInfo.CommandError.Normal
    End Function
#End Region

#Region " Send Read Command "
    ''' <summary>
    ''' Returns a CommandError value. On Normal it marks the command as Send, so further sends
    ''' return Collision until a reply is dequeued or CheckTimeout times out.
    ''' </summary>
    Public Function SendReadCommand(ByVal ID As Integer, ByVal subAddress As Integer) As Integer
        '戻り : 0→Normal
        '     : 1→Collision
        '　   : 2→SendCHMismatch
        Dim sendCommand As SendCommandInfo
        Dim bytData(1024) As Byte
        Dim sendLength As Integer = 0
        Dim sendSize As Integer

        ' readコマンドのパケット化 SendReadCommand
        If (commandInfo.IsIdle = False) Then
            Return UsbCommandInfo.CommandError.Collision
            'ここでは多重送信のチェックは実施していない。
            '事前にCommand.IsIdle のチェックをすませておくこと。
        End If

        'StructureへのSet
        sendCommand.Operation = Operation.Read
        sendCommand.ID = ID
        sendCommand.SubAddress = subAddress

        sendLength = MakeCommand(bytData, sendCommand)

        'SendでUSBへの書き込み
        sendSize = Send(bytData, sendLength)
        ' The state has not been set to Send yet, so a failed read does not block the next
        ' command.
        If sendSize <> sendLength Then '実際の送信データ数がsendDataの数と異なれば、データ数異常エラー
            System.Diagnostics.Debug.WriteLine("SEND SIZE ERROR  [UsbCommunicate::SendReadCommand]")
            Return UsbCommandInfo.CommandError.SizeMismatch
        End If

        ' 応答データの受信待ち受け開始フラグセット

        commandInfo.State = UsbCommandInfo.CommandState.Send
        ' ReceiveCommandReply()　でAnswerコマンドが取得されると、　commandInfo.Command = command.Idle とする　そこから次のコマンドを送れるようにする

        Return UsbCommandInfo.CommandError.Normal
    End Function
#End Region

#Region " Usb Receive Thread Control "
    ''' <summary>
    ''' IsBackground lets the process end while the thread is still in its loop or blocked in its
    ''' wait.
    ''' </summary>
    Private Sub StartThreadUsbReceive()
        receiveThread = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf tUsbReceive))
        receiveThread.IsBackground = True
        Debug.WriteLine("Receive Thread Created")
    End Sub

    ''' <summary>
    ''' Reads up to PacketSizeMax bytes at a time and hands each chunk to the reassembler for its
    ''' header format. Once the driver is not Opened or a read fails, the thread reads nothing more
    ''' until DriverOpen opens the driver again.
    ''' </summary>
    Private Sub tUsbReceive()
        ' Static, so one buffer serves every read; each chunk is copied into tmp, exactly ur_len
        ' bytes long, before being handed on.
        Static workData(1024) As Byte

        Dim ur_len As Integer
        While True
            If driverInfo.Status = UsbDriverInfo.DriverState.Opened Then
                ' Passing workData(0) by reference gives the driver the address of the first
                ' element, which it fills with up to PacketSizeMax bytes.
                If USBDrv_Read(workData(0), PacketSizeMax, ur_len) Then             ' there are available data and receive them
                    Dim tmp As Byte() = New Byte(ur_len - 1) {}
                    Array.Copy(workData, tmp, ur_len)
                    If (0 < ur_len) Then                ' read OK and data available
                        ' Chunks longer than 12 bytes, or exactly 12 bytes with a zero first byte,
                        ' carry a two-byte length header, and so does the rest of a measurement
                        ' packet that came in part. Other shorter chunks, and 12-byte chunks with
                        ' a nonzero first byte, use the one-byte header.
                        If measPending Or (12 < ur_len) Or ((ur_len = 12) And (workData(0) = 0)) Then
                            ' Example: a 12-byte chunk starting 00 0C takes this two-byte path
                            ' with length 12, while a 12-byte chunk starting 0C 01 goes to
                            ' DataBuffering.
                            DataBufferingMeas(tmp, ur_len)
                        Else
                            DataBuffering(tmp, ur_len)
                        End If
                        'データキューイング 
                    Else                                ' if out of available data, wait for a moment
                        ' A successful read with no bytes sleeps 10 ms instead of spinning.
                        Threading.Thread.Sleep(10) 'control yield to each other thread
                    End If
                Else
                    ' Status leaves Opened, so after waking the loop reads again only if
                    ' DriverOpen has set it back to Opened.
                    driverInfo.Status = UsbDriverInfo.DriverState.ReadError
                    Debug.WriteLine("USB DRIVER 読み出しミス  [UsbCommunicate::tUsbReceive]")
                    driverOpened.WaitOne()
                End If
            Else
                Debug.WriteLine("USB DRIVER 開いてない  [UsbCommunicate::tUsbReceive]")
                ' Also reached after WriteError from Send or any other non-Opened status; it
                ' blocks until DriverOpen signals.
                driverOpened.WaitOne()
            End If
        End While
    End Sub

#End Region

#Region "DataBuffering"

#Region "Non Measurement Data"
    ''' <summary>
    ''' Reassembles packets whose byte 0 holds the total length, header included. Bytes of an
    ''' unfinished packet stay in the Static buffer between calls, and only the receive thread calls
    ''' this.
    ''' </summary>
    Private Sub DataBuffering(ByVal data() As Byte, ByVal length As Integer) 'Sharing Resource

        Static recvBuffering(1024) As Byte
        Static recvIndex As Integer = 0

        Dim workData() As Byte
        Dim pLen As Integer 'パケットの規定長さ

        ' バッファに収まらない場合は蓄積分を破棄して同期を取り直す
        If recvIndex + length > recvBuffering.Length Then
            Debug.WriteLine("overflow  [UsbCommunicate::DataBuffering]")
            ' Drops the pending bytes; if the new chunk alone does not fit the 1025-byte buffer,
            ' it is dropped as well.
            recvIndex = 0
            If length > recvBuffering.Length Then
                Exit Sub
            End If
        End If

        ' バッファに受信データをコピーしてインデックスを進める
        Array.Copy(data, 0, recvBuffering, recvIndex, length)
        ' Byte 0 is the length of the oldest pending packet, or of the new chunk when nothing was
        ' pending. For example, pending 03 02 plus a chunk 07 gives pLen 3 and recvIndex 3, so the
        ' three bytes are queued as one packet.
        pLen = recvBuffering(0) ' バッファの先頭にはパケット長はいっている
        recvIndex = recvIndex + length

        ' バッファ内のデータ状況と照らし合わせてパケットを切り分ける
        Select Case pLen
            ' A zero length cannot be framed, so all buffered bytes are discarded after the
            ' assertion.
            Case 0
                ' ありえない
                Trace.Assert(False, "通信エラー", "")
                recvIndex = 0
            Case recvIndex
                '   バッファ内の全データがちょうど一つのパケット
                '   そのままエンキュー
                dataQueueing(recvBuffering, pLen)
                recvIndex = 0
            ' The bytes stay buffered and the next call appends to them.
            Case Is > recvIndex
                '   データが足りない
                Debug.WriteLine("short  [UsbCommunicate::DataBuffering]")
                '   エンキューせず、次のデータを待つ
            Case Is < recvIndex
                ' Example: a 5-byte packet followed by 3 bytes of an 8-byte one. The 5 bytes are
                ' queued and the 3 are moved to the front, so pLen becomes 8 and recvIndex 3, and
                ' the loop ends to wait for the rest. A complete packet left at the front is queued
                ' too.
                While 0 < pLen AndAlso pLen <= recvIndex
                    '   データが多い
                    Debug.WriteLine("long  [UsbCommunicate::DataBuffering]")
                    '   先頭からpLen分を切り出してエンキュー
                    dataQueueing(recvBuffering, pLen)
                    '   残りを先頭に持ってきて、インデックスを調整
                    workData = New Byte(recvIndex - 1) {}
                    Array.Copy(recvBuffering, workData, recvIndex)
                    '   1パケット分抜き取る
                    Dim remainData As Integer = recvIndex - pLen
                    ' Moves the remainData bytes that follow the queued packet to the front,
                    ' reading from the workData copy.
                    Array.Copy(workData, pLen, recvBuffering, 0, remainData)
                    ' When remainData is 0 nothing was moved and byte 0 still holds the old
                    ' length, but recvIndex becomes 0, so the loop ends anyway.
                    pLen = recvBuffering(0)
                    recvIndex = remainData
                End While
                ' A zero length at the front of the leftover bytes means they cannot be framed, so
                ' they are dropped.
                If pLen = 0 Then
                    recvIndex = 0
                End If
        End Select
    End Sub
#End Region

#Region "Measurement Data"
    ''' <summary>
    ''' Same framing as DataBuffering, but the length is a 16-bit big-endian value in bytes 0-1, the
    ''' Static buffer is its own, and measPending is set on exit.
    ''' </summary>
    Private Sub DataBufferingMeas(ByVal data() As Byte, ByVal length As Integer)
        Static recvBuffering(1024) As Byte
        Static recvIndex As Integer = 0
        Dim workData() As Byte

        Dim duplexPLen As Integer 'パケットの規定長さ

        ' バッファに受信データをコピーしてインデックスを進める


        ' バッファに収まらない場合は蓄積分を破棄して同期を取り直す
        If recvIndex + length > recvBuffering.Length Then
            ' Unlike in DataBuffering, this drop is not logged.
            recvIndex = 0
            If length > recvBuffering.Length Then
                Exit Sub
            End If
        End If

        Array.Copy(data, 0, recvBuffering, recvIndex, length)

        ' Taken from the first two bytes of the buffer, the oldest unfinished packet's or the new
        ' chunk's; e.g. 01 10 gives 272.
        duplexPLen = recvBuffering(0) * &H100 + recvBuffering(1)

        recvIndex = recvIndex + length

        ' バッファ内のデータ状況と照らし合わせてパケットを切り分ける
        Select Case duplexPLen
            Case 0
                ' ありえない
                Trace.Assert(False, "通信エラー", "")
                recvIndex = 0


            Case recvIndex

                '   バッファ内の全データがちょうど一つのパケット
                '   そのままエンキュー
                dataQueueingMeas(recvBuffering, duplexPLen)
                recvIndex = 0



            Case Is > recvIndex
                '   データが足りない
                '   エンキューせず、次のデータを待つ

            Case Is < recvIndex
                ' Same split loop as DataBuffering, with the two-byte length re-read after each
                ' move.
                While 0 < duplexPLen AndAlso duplexPLen <= recvIndex
                    '   データが多い
                    '   先頭からpLen分を切り出してエンキュー
                    dataQueueingMeas(recvBuffering, duplexPLen)

                    '   残りを先頭に持ってきて、インデックスを調整
                    workData = New Byte(recvIndex - 1) {}
                    Array.Copy(recvBuffering, workData, recvIndex)
                    '   1パケット分抜き取る
                    Dim remainData As Integer = recvIndex - duplexPLen
                    Array.Copy(workData, duplexPLen, recvBuffering, 0, remainData)
                    duplexPLen = recvBuffering(0) * &H100 + recvBuffering(1)
                    recvIndex = remainData
                End While
                If duplexPLen = 0 Then
                    recvIndex = 0
                End If
        End Select
        ' Any leftover bytes route the next chunk here whatever its length.
        measPending = 0 < recvIndex
    End Sub
#End Region

#Region "Common Data"
    ''' <summary>
    ''' Queues a copy of exactly size bytes, since the reassembly buffer is overwritten by later
    ''' chunks. Routing is by byte 1: Command, None, H8AdData and any unlisted type are dropped, and
    ''' Debug packets are only printed.
    ''' </summary>
    Private Sub dataQueueing(ByVal data() As Byte, ByVal size As Integer)
        Dim command As Integer
        Dim workData() As Byte
        Debug.Assert(size > 0)
        ' Packets shorter than 2 bytes have no type byte and are dropped.
        If size < 2 Then
            Exit Sub
        End If
        ReDim workData(size - 1)
        Array.Copy(data, workData, size)

        command = workData(1) ' パケットタイプ（A.2.2.2.1）

        Select Case command
            Case PacketType.Command
                Exit Sub
            Case PacketType.CommandReply
                syncdAnswerQ.Enqueue(workData)
            Case PacketType.AdData
                syncdDataQ.Enqueue(workData)
            Case PacketType.TcData
                syncdTcDataQ.Enqueue(workData)
            Case PacketType.Debug
                DebugDataPacketPrint(workData)
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Copies and routes like dataQueueing, but for packets of 4 bytes or more the type is the
    ''' 16-bit value in bytes 2-3; for example, 00 10 00 08 goes to the data queue. Queued arrays
    ''' keep the two-byte length, so packets from ReceiveData may have either header layout.
    ''' </summary>
    Private Sub dataQueueingMeas(ByVal data() As Byte, ByVal size As Integer)
        Dim command As Integer
        Dim duplexFlag As Integer
        Dim workData() As Byte
        Debug.Assert(size > 0)

        ' size must be at least 2 and fit within data; otherwise nothing is queued.
        If size > 1 And data.Length >= size Then
            ReDim workData(size - 1)
            Array.Copy(data, workData, size)

            ' Packets of 2 or 3 bytes cannot hold bytes 2-3, so byte 1 is used as the type.
            If size < 4 Then
                command = workData(1) ' パケットタイプ（A.2.2.2.1）

                Select Case command
                    Case PacketType.Command
                        'バグ？割り込み？上位へ返す？
                        Exit Sub
                    Case PacketType.CommandReply
                        syncdAnswerQ.Enqueue(workData)
                    Case PacketType.AdData
                        syncdDataQ.Enqueue(workData)
                    Case PacketType.TcData
                        syncdTcDataQ.Enqueue(workData)
                    Case PacketType.Debug
                        DebugDataPacketPrint(workData)
                End Select

            Else

                duplexFlag = workData(2) * &H100 + workData(3)

                Select Case duplexFlag
                    Case PacketType.Command
                        'バグ？割り込み？上位へ返す？
                        Exit Sub
                    Case PacketType.CommandReply
                        syncdAnswerQ.Enqueue(workData)
                    Case PacketType.AdData
                        syncdDataQ.Enqueue(workData)
                    Case PacketType.TcData
                        syncdTcDataQ.Enqueue(workData)
                    Case PacketType.Debug
                        DebugDataPacketPrint(workData)
                End Select

            End If

        End If
    End Sub


    ''' <summary>
    ''' Prints in hex, without leading zeros, up to the count in byte 0, capped at the array length:
    ''' 03 FF 01 prints :3:FF:1.
    ''' </summary>
    Public Sub DebugDataPacketPrint(ByVal workData() As Byte)
        Dim i As Integer
        Dim dataCount As Integer = Math.Min(CInt(workData(0)), workData.Length)
        For i = 0 To dataCount - 1
            Debug.Write(":" & Hex(workData(i)))
        Next i
        Debug.WriteLine("  [UsbCommunicate::DebugDataPacketPrint]")
    End Sub
#End Region

#Region " Check Timeout "
    ''' <summary>
    ''' Called by the ReceiveCommandReply overloads when no usable reply was dequeued. The test is
    ''' strictly greater: with Time 6, a 6-second difference returns and a 7-second one throws.
    ''' </summary>
    Private Sub CheckTimeout()
        'タイムアウト時間を経過したか調べ、経過していればタイムアウトエラーをThrowする
        If timeoutInfo.Enable AndAlso DateDiff(DateInterval.Second, timeoutInfo.StartTime, Now) > timeoutInfo.Time Then ' 経過秒数で判定
            If bootTimeout Then
                bootTimeout = False
            Else
                ' Resets to Idle before throwing, so the caller's next Send*Command is not refused
                ' as Collision.
                commandInfo.State = UsbCommandInfo.CommandState.Idle
                Throw New UsbCommandTimeoutException("READ COMMAND Timeout.")
            End If
        End If
    End Sub
#End Region

#Region " Receive Command Reply "
#Region " NORMAL Read Command " 'Obsolate?
    ' No need in P8
    Public Overloads Function ReceiveCommandReply(ByRef data() As Byte) As Boolean
        ' Returns the raw reply and sets Idle. With an empty queue it runs CheckTimeout, which may
        ' throw UsbCommandTimeoutException instead of returning False.
        If syncdAnswerQ.Count > 0 Then
            data = syncdAnswerQ.Dequeue
            commandInfo.State = UsbCommandInfo.CommandState.Idle
            Return True
        Else
            CheckTimeout()
            Return False
        End If
    End Function
#End Region

#Region " get Reply Code only : _H write command "
    ' Get Answer to Write Command
    Public Overloads Function ReceiveCommandReply(ByRef receiveCode As Integer) As Boolean
        ' Returns the 16-bit code from bytes 3-4 of the reply; 05 02 07 00 01 gives receiveCode 1.
        ' A reply whose byte 0 is below 5 is still dequeued and Idle is set, but it is dropped and
        ' the call returns False after CheckTimeout.
        Dim data() As Byte
        Dim code() As Byte

        If syncdAnswerQ.Count > 0 Then
            data = syncdAnswerQ.Dequeue
            commandInfo.State = UsbCommandInfo.CommandState.Idle

            If data(0) >= 5 Then
                ReDim code(1)
                Array.Copy(data, 3, code, 0, 2)
                receiveCode = FromShortPack(code)
                Return True
            End If
        End If
        CheckTimeout()
        Return False

    End Function
#End Region

#Region " get Reply code and data : read command "
    ' Get Answer to Read Command
    Public Overloads Function ReceiveCommandReply(ByRef receiveCode As Integer, ByRef receiveParam As Integer) As Boolean
        ' Needs byte 0 of at least 9; the code comes from bytes 3-4 and the signed parameter from
        ' bytes 5-8. Example: 09 02 07 00 00 FF FF FF FE gives code 0 and parameter -2. A short
        ' reply is consumed and reported as False.
        Dim data() As Byte
        Dim param() As Byte
        Dim code() As Byte

        If syncdAnswerQ.Count > 0 Then
            data = syncdAnswerQ.Dequeue
            commandInfo.State = UsbCommandInfo.CommandState.Idle

            If data(0) >= 9 Then
                Debug.Write("CommandAnsPacket.Tag = ")
                Debug.WriteLine(CInt(data(2)))
                ReDim code(1)
                ReDim param(3)
                Array.Copy(data, 3, code, 0, 2)
                Array.Copy(data, 5, param, 0, 4)

                receiveCode = FromShortPack(code)
                receiveParam = BytePackToInteger(param)

                Return True
            Else
                Debug.WriteLine("Too little receive Data.")
            End If
        End If
        CheckTimeout()
        Return False
    End Function
#End Region

#Region " get Reply code and data with Tag"
    ''' <summary>
    ''' Same as the two-argument form, plus the tag from byte 2, which MakeCommand fills with the
    ''' low byte of ID on send.
    ''' </summary>
    Public Overloads Function ReceiveCommandReply(ByRef receiveCode As Integer, ByRef receiveParam As Integer, ByRef tag As Integer) As Boolean
        Dim data() As Byte
        Dim param() As Byte
        Dim code() As Byte

        If syncdAnswerQ.Count > 0 Then
            data = syncdAnswerQ.Dequeue
            commandInfo.State = UsbCommandInfo.CommandState.Idle

            If data(0) >= 9 Then
                tag = data(2)
                ReDim code(1)
                ReDim param(3)
                Array.Copy(data, 3, code, 0, 2)
                Array.Copy(data, 5, param, 0, 4)

                receiveCode = FromShortPack(code)
                receiveParam = BytePackToInteger(param)

                Return True
            Else
                Debug.WriteLine("Too little receive Data.")
            End If
        End If
        CheckTimeout()
        Return False
    End Function
#End Region

#End Region


#Region " Receive Data from Target "
    ''' <summary>
    ''' Returns the next AdData packet, or Nothing when none is queued; it never checks the timeout.
    ''' </summary>
    Public Function ReceiveData() As Byte()
        If syncdDataQ.Count > 0 Then
            Return syncdDataQ.Dequeue
        End If
        Return Nothing
    End Function
#End Region

#Region " Byte Pack "
    ''' <summary>
    ''' Decodes 4 bytes big-endian as two's complement. With the top bit set, bit 31 is cleared
    ''' before summing so the Integer sum cannot overflow, and 2147483648 is subtracted afterwards:
    ''' FF FF FF FF gives &amp;H7FFFFFFF minus 2147483648, that is -1.
    ''' </summary>
    Private Function BytePackToInteger(ByVal orgData() As Byte) As Integer
        Dim retInteger As Integer
        If (orgData(0) And &H80) Then
            ' MSBが1なら符号付整数をパック
            retInteger = (orgData(0) And &H7F) * &H1000000
            retInteger = retInteger + (orgData(1) * &H10000)
            retInteger = retInteger + (orgData(2) * &H100)
            retInteger = retInteger + orgData(3)
            retInteger = retInteger - 2147483647 - 1 'MinValueは-2147483648 考慮しない(ULONG~USHORTの変換はしない)
        Else
            retInteger = orgData(0) * &H1000000
            retInteger = retInteger + (orgData(1) * &H10000)
            retInteger = retInteger + (orgData(2) * &H100)
            retInteger = retInteger + orgData(3)
        End If
        Return retInteger
    End Function

    ''' <summary>
    ''' Encodes big-endian two's complement. A negative value has bit 31 masked off so the integer
    ''' divisions see a non-negative number, and &amp;H80 is added back into byte 0; -1 gives FF FF
    ''' FF FF.
    ''' </summary>
    Private Function IntegerToBytePack(ByVal orgData As Integer) As Byte()
        '符号付整数をパック
        Dim retByte(3) As Byte
        If (orgData And &H80000000) Then
            orgData = orgData And &H7FFFFFFF
            retByte(0) = &H80
            retByte(0) = retByte(0) + ((orgData And &HFF000000) \ &H1000000)
            retByte(1) = (orgData And &HFF0000) \ &H10000
            retByte(2) = (orgData And &HFF00) \ &H100
            retByte(3) = orgData And &HFF
        Else
            retByte(0) = (orgData And &HFF000000) \ &H1000000
            retByte(1) = (orgData And &HFF0000) \ &H10000
            retByte(2) = (orgData And &HFF00) \ &H100
            retByte(3) = orgData And &HFF
        End If
        Return retByte
    End Function

    ''' <summary>
    ''' Unsigned: FF FE gives 65534, not -2.
    ''' </summary>
    Private Function FromShortPack(ByVal orgData() As Byte) As Integer
        Dim retInteger As Integer
        retInteger = orgData(0) * &H100
        retInteger = retInteger + orgData(1)

        Return retInteger

    End Function

    ''' <summary>
    ''' Keeps the low 16 bits, big-endian; -1 gives FF FF.
    ''' </summary>
    Private Function ToShortPack(ByVal orgData As Integer) As Byte()
        Dim retByte(1) As Byte
        retByte(0) = (orgData And &HFF00) \ &H100
        retByte(1) = orgData And &HFF
        Return retByte
    End Function

#End Region

#Region " Structure for Divides "
    ''' <summary>
    ''' Param is filled only for writes; MakeCommand ignores it for reads.
    ''' </summary>
    Private Structure SendCommandInfo
        Dim Operation As Byte
        Dim ID As Integer
        Dim SubAddress As Integer
        Dim Param As Integer
    End Structure

#End Region

#Region " Import Dll Proc "
    ''' <summary>
    ''' Functions of csrusb.dll, bound on first call; each Boolean result is the success flag the
    ''' callers test.
    ''' </summary>
    Private Declare Function USBDrv_Init Lib "csrusb.dll" () As Boolean                                 '初期化
    Private Declare Function USBDrv_Open Lib "csrusb.dll" () As Boolean                                         'オープン
    Private Declare Function USBDrv_Close Lib "csrusb.dll" () As Boolean                                                'クローズ
    ''' <summary>
    ''' The array is passed as a pointer to its data; pWriteLen receives the number of bytes
    ''' written, which Send returns.
    ''' </summary>
    Private Declare Function USBDrv_Write Lib "csrusb.dll" (ByVal pWriteBuf() As Byte, ByVal WriteLen As Integer, ByRef pWriteLen As Integer) As Boolean                                        'データ書込み
    ''' <summary>
    ''' pReadBuf is the first element of the caller's buffer, passed by address; pReadLen receives
    ''' the count read, which may be 0.
    ''' </summary>
    Private Declare Function USBDrv_Read Lib "csrusb.dll" (ByRef pReadBuf As Byte, ByVal ReadLen As Integer, ByRef pReadLen As Integer) As Boolean

#End Region
End Class

#Region " Status Classes "
''' <summary>
''' Timeout
''' </summary>
''' <remarks></remarks>
Public Class UsbTimeoutInfo
    Private timeoutStart As DateTime
    ''' <summary>
    ''' UsbCommunicate's constructor replaces this default with 6.
    ''' </summary>
    Private timeoutSecond As Integer = 15
    Private timeoutEnable As Boolean = True

    Public Property Time() As Integer
        Get
            Return timeoutSecond
        End Get
        Set(ByVal Value As Integer)
            timeoutSecond = Value
        End Set
    End Property

    Public Property Enable() As Boolean
        Get
            Return timeoutEnable
        End Get
        Set(ByVal Value As Boolean)
            timeoutEnable = Value
        End Set
    End Property

    Public Property StartTime() As DateTime
        Get
            Return timeoutStart
        End Get
        Set(ByVal Value As DateTime)
            timeoutStart = Value
        End Set
    End Property
End Class

''' <summary>
''' Status of Driver
''' </summary>
''' <remarks></remarks>
Public Class UsbDriverInfo
    ''' <summary>
    ''' Only Opened lets Send write and the receive thread read.
    ''' </summary>
    Public Enum DriverState As Integer
        NoInitial
        Initial
        Opened
        Closed
        ReadError
        WriteError
    End Enum

    Private myStatus As Integer = DriverState.NoInitial
    Private myIdleSleep As Boolean = False

    Public Property Status() As Integer
        Get
            Return myStatus
        End Get
        Set(ByVal Value As Integer)
            myStatus = Value
        End Set
    End Property

    Public Property IdleSleep() As Boolean
        Get
            Return myIdleSleep
        End Get
        Set(ByVal Value As Boolean)
            myIdleSleep = Value
        End Set
    End Property

End Class

''' <summary>
''' Status of Send command
''' </summary>
''' <remarks></remarks>
Public Class UsbCommandInfo
    ''' <summary>
    ''' Starts Idle, so the first command is never refused as Collision.
    ''' </summary>
    Private Status As Integer = CommandState.Idle

    ''' <summary>
    ''' Normal 0, Collision 1, SizeMismatch 2, returned as Integer by the Send*Command methods.
    ''' </summary>
    Public Enum CommandError As Integer
        Normal
        Collision '= 1
        SizeMismatch '= 2
    End Enum

    Public Enum CommandState As Integer
        Idle
        Send '= 1
    End Enum

    Public Property State() As Integer
        Get
            Return Status
        End Get
        Set(ByVal Value As Integer)
            Status = Value
        End Set
    End Property

    Public ReadOnly Property IsIdle() As Boolean
        Get
            If Status = CommandState.Idle Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

End Class

#End Region
