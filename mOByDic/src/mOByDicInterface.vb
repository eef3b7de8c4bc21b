' Drives an OBD adapter over a serial port and exposes it through the program's iOBDInterface:
' connection control, raw hex input, hardware ID, MIL status, readiness flags, trouble codes and a
' set of mode 01 and 02 PIDs. Each public call writes bytes to the port and then spins with
' DoEvents until the background reader sets booFoundEnd. The reader decodes the reply frame into
' space-separated hex pairs, or a status word such as TIMEOUT, in the shared strWorkingData. The
' caller then checks the result with IsBadResult, converts the pairs and reports the value through
' GetPIDCompleted. Connect, or the first request, opens the port and starts the reader, while
' Disconnect only raises a flag that the reader acts on.
Imports Charon.Communications
Public Class mOByDicInterface
    Implements iInterface.iOBDInterface

    ''' <summary>
    ''' Raised with False by the reader on a timeout or a closed port, and by InitializeCom with the
    ''' port's open state. Handlers run on the thread that raises the event, which for the reader's
    ''' events is the background thread and not the UI thread.
    ''' </summary>
    Public Event ConnectionStatusChanged(connectionUp As Boolean) Implements iInterface.iOBDInterface.ConnectionStatusChanged
    ''' <summary>
    ''' Raised by the reader after a 05 frame or a 02 frame with data, as "mOByDic &gt; " plus the
    ''' hex pairs and two line breaks. A 02 frame that announces zero bytes gives the text NO DATA
    ''' instead.
    ''' </summary>
    Public Event DataReceived(iNewText As String) Implements iInterface.iOBDInterface.DataReceived
    ''' <summary>
    ''' Raised only by GetIsMILOn, with the MIL bit and the fault count taken from the first data
    ''' byte.
    ''' </summary>
    Public Event MILStatusChanged(MILOn As Boolean, DTCQty As Integer) Implements iInterface.iOBDInterface.MILStatusChanged
    ''' <summary>
    ''' Raised with True and a label, such as "mOBy 02" or "010C", when a request is written. The
    ''' reader raises it with False when a 06 frame, a 05 frame or a 02 frame with data completes
    ''' the request.
    ''' </summary>
    Public Event QueryStatusChanged(Active As Boolean, PIDAddress As String) Implements iInterface.iOBDInterface.QueryStatusChanged
    ''' <summary>
    ''' Connect replaces this object after a Disconnect, and the reader sets it to Nothing when it
    ''' exits, so no request may run between Disconnect and the next Connect.
    ''' </summary>
    Private WithEvents COMPort As SerialConnection
    ''' <summary>
    ''' Carries the address as mode plus PID in two-digit hex, such as "010C", and the converted
    ''' value as text, or -54545454 when the request failed.
    ''' </summary>
    Public Event GetPIDCompleted(PIDAddress As String, PIDValue As String) Implements iInterface.iOBDInterface.GetPIDCompleted
    Public Event ErrorReceived(iClass As String, iMethod As String, iException As Exception) Implements iInterface.iOBDInterface.ErrorReceived
    ''' <summary>
    ''' InitializeCom reads Port and BaudRate from this settings object on each open, so a
    ''' replacement set through COMClass takes effect at the next open.
    ''' </summary>
    Private _COM As New COM.COMCLass

#Region "Variables"


    ''' <summary>
    ''' Background reader that runs SerialReadLoop. Each Connect after a Disconnect needs a new
    ''' Thread object.
    ''' </summary>
    Private WorkingThread As Threading.Thread
    ''' <summary>
    ''' Reply buffer shared by the reader and the callers. It holds decoded hex pairs such as "1A F8
    ''' 00 00 00 00", the bare header "06", or one of the words NO DATA, DATA ERROR, TIMEOUT or
    ''' DISCONNECT. Callers read it only once booFoundEnd is True.
    ''' </summary>
    Private strWorkingData As String
    ''' <summary>
    ''' Completion flag for the single outstanding request: a request sets it False, and the reader
    ''' sets it True on any reply, error or timeout. It starts True, so the reader's timeout checks
    ''' stay idle until the first request.
    ''' </summary>
    Private booFoundEnd As Boolean = True
    ''' <summary>
    ''' Set by Disconnect and cleared by Connect; the reader loop keeps running until it becomes
    ''' True.
    ''' </summary>
    Private booGarlenoClosing As Boolean = False
    ''' <summary>
    ''' Time of the last request write. The reader compares it with Now to end a pending request
    ''' after 3 or 15 seconds.
    ''' </summary>
    Private WriteTime As Date

#End Region


    ''' <summary>
    ''' Builds the port object and an unstarted reader. Nothing is opened here, because
    ''' InitializeCom opens the port and starts the thread on Connect or on the first request.
    ''' </summary>
    Public Sub New()

        COMPort = New SerialConnection
        COMPort.LicenseKey = "YOUR_LICENSE_KEY"

        WorkingThread = New Threading.Thread(AddressOf SerialReadLoop)


    End Sub

    ''' <summary>
    ''' Opens the port and starts the reader. After a Disconnect the reader ends and releases the
    ''' port, so once it has, a new port and reader are made. An open failure propagates as the
    ''' exception rethrown by InitializeCom; otherwise the result is True.
    ''' </summary>
    Public Function Connect() As Boolean Implements iInterface.iOBDInterface.Connect
        If booGarlenoClosing Then
            ' Waits for the old reader to leave its loop. Without the wait, the exiting reader
            ' could dispose the port created on the next lines and set it to Nothing.
            If WorkingThread.IsAlive Then WorkingThread.Join()
            ' Cleared before the new reader exists, so the new loop does not exit on its first
            ' pass.
            booGarlenoClosing = False
            COMPort = New SerialConnection
            COMPort.LicenseKey = "YOUR_LICENSE_KEY"
            ' A .NET Thread that has stopped cannot be started again, so a fresh one is made for
            ' SerialReadLoop.
            WorkingThread = New Threading.Thread(AddressOf SerialReadLoop)
        End If
        ' Opens the port with the current COMClass settings and starts the reader through the
        ' state check in InitializeCom.
        InitializeCom()

        Return True
    End Function

    ''' <summary>
    ''' Only raises the flag and returns True at once. The reader sees the flag at the top of its
    ''' next pass, so the port is closed on the reader thread some time after this method returns.
    ''' </summary>
    Public Function Disconnect() As Boolean Implements iInterface.iOBDInterface.Disconnect

        booGarlenoClosing = True
        Return True

    End Function

    ''' <summary>
    ''' The typed text is hex. One byte is an adapter command; two bytes are a request, mode then
    ''' PID, sent after adapter command 2 as every request of this class is. Replies reach
    ''' DataReceived through SerialReadLoop.
    ''' </summary>
    Public Function SendInput(ByVal iInput As String) As String Implements iInterface.iOBDInterface.SendInput

        ' Spaces are dropped, so "01 0C" and "010C" are treated alike. Text of any length other
        ' than 2 or 4 characters then sends nothing.
        iInput = Replace(iInput, " ", "")

        If Len(iInput) = 2 Then
            ' Convert.ToByte with base 16 throws FormatException for non-hex text, and that
            ' exception leaves this method. This path returns without waiting for the reply.
            RequestMobyMode(Convert.ToByte(iInput, 16))
        ElseIf Len(iInput) = 4 Then
            RequestMobyMode(2)

            ' Blocks this caller until the reader completes command 2, pumping window messages so
            ' the UI keeps running. The reader ends the wait on a reply, a timeout or a closed
            ' port.
            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            ' A failed command 2 returns its status word, such as TIMEOUT, as the method's result.
            If IsBadResult(strWorkingData) Then
                Return strWorkingData
            End If

            ' For "010C" this writes bytes 01 and 0C. The decoded reply reaches the user only
            ' through DataReceived.
            RequestPID(Convert.ToByte(Mid$(iInput, 1, 2), 16), Convert.ToByte(Mid$(iInput, 3, 2), 16))
        End If

    End Function

#Region "Generic Functions"

    ''' <summary>
    ''' Formats a value as upper-case hex, padded to at least two digits: 6 gives "06" and 255 gives
    ''' "FF". The reader compares frame headers against these padded strings, so the padding is what
    ''' lets a header byte of 6 match "06".
    ''' </summary>
    Private Function ToHex(iByte As Integer) As String

        Try
            Dim iWorkingString As String
            iWorkingString = Hex(iByte)

            If Len(iWorkingString) = 1 Then
                iWorkingString = "0" & iWorkingString
            End If

            Return iWorkingString

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Writes one adapter command byte and returns without waiting; the caller polls booFoundEnd
    ''' for the reply.
    ''' </summary>
    Private Sub RequestMobyMode(SystemCode As Byte)
        Dim iData(0) As Byte

        Try

            ' The label shows the command as two hex digits, so command 2 reports "mOBy 02" and
            ' command 5 reports "mOBy 05".
            RaiseEvent QueryStatusChanged(True, "mOBy " & ToHex(SystemCode))

            ' A request made before Connect opens the port here and, through InitializeCom, starts
            ' the reader.
            If COMPort.IsOpen = False Then InitializeCom()

            ' The reply fields are cleared before the write so a reply cannot be decoded and
            ' flagged before they are reset. WriteTime, set before the flag, starts the timeout
            ' window the reader checks.
            strWorkingData = ""
            WriteTime = Now
            booFoundEnd = False
            iData(0) = SystemCode
            ' The value read is discarded, so this call only drains bytes already buffered and
            ' keeps leftovers from being decoded as this reply.
            COMPort.ReadToEnd()
            COMPort.Write(iData, 0, 1)
        Catch ex As Exception
            ' A failed open leaves no request pending, so the caller reads DISCONNECT and not the
            ' previous reply. A failed write ends through the reader's timeout, which reports the
            ' link down.
            If booFoundEnd Then strWorkingData = "DISCONNECT"
        End Try

    End Sub

    ''' <summary>
    ''' Writes mode then PID as two bytes and returns without waiting. It has no Try, so an open or
    ''' write failure reaches the caller. There the Catch blocks of Get0104 to Get011B turn it into
    ''' -54545454, while ResetMIL and SendInput let it propagate.
    ''' </summary>
    Private Sub RequestPID(Mode As Byte, PID As Byte)
        Dim iData(1) As Byte

        RaiseEvent QueryStatusChanged(True, ToHex(Mode) & ToHex(PID))

        ' Here a failed open throws out of this method instead of being turned into DISCONNECT.
        If COMPort.IsOpen = False Then InitializeCom()

        strWorkingData = ""
        WriteTime = Now
        booFoundEnd = False
        iData(0) = Mode
        iData(1) = PID
        COMPort.ReadToEnd()
        COMPort.Write(iData, 0, 2)

    End Sub

    ''' <summary>
    ''' Runs on the background thread and decodes one reply frame per pass. The first byte selects
    ''' the frame: 06 closes a query with no payload, 05 carries two bytes, 02 carries a count and
    ''' then that many bytes, and any other byte is a DATA ERROR. Each decoded frame sets
    ''' booFoundEnd, which releases the waiting caller.
    ''' </summary>
    Private Sub SerialReadLoop()

        ' The flag is checked once per pass, so a Disconnect takes effect only after the current
        ' frame, or its timeout, has finished.
        Do Until booGarlenoClosing
            ' ReplyBytes holds 100 bytes, so a 02 frame may announce at most 100 data bytes. A larger
            ' count throws inside the Try, the Catch swallows it, and the pending query then ends
            ' only through the 15 second idle timeout.
            Dim ReplyBytes(99) As Int32
            Dim oneByte As Int32
            Dim IntByte As Integer
            Dim FunctionNumber As String
            Dim NumberOfDataBytes As Integer
            Dim iDisconnected As Boolean

            ' The 1 ms pause keeps the loop from spinning flat out while nothing arrives.
            Threading.Thread.Sleep(1)
            Try
                If COMPort.IsOpen Then
                    ' Reset on every pass that finds the port open, so a later close is reported
                    ' again.
                    iDisconnected = False

                    oneByte = COMPort.ReadByte
                    ' The code treats -1 from ReadByte as no byte available, and that case goes to
                    ' the idle timeout check below.
                    If Not oneByte = -1 Then
                        ' The header byte becomes a two-digit string for the Select. For a 06
                        ' frame it stays "06", and that is what the caller then reads.
                        strWorkingData = ToHex(oneByte)

                        Select Case strWorkingData
                            ' Ends the pending request with strWorkingData left as "06", which
                            ' IsBadResult accepts as success.
                            Case "06" 'ALl Done for a Query
                                booFoundEnd = True
                                RaiseEvent QueryStatusChanged(False, "")
                            Case "05" 'Echo, Used to 'Set'
                                ReplyBytes(0) = -1
                                ' Waits for the first payload byte. The limit here is 3 seconds
                                ' from WriteTime, against 15 seconds for 02 frames. The limit
                                ' applies only while a request is pending, so with booFoundEnd
                                ' already True this loop waits until a byte comes.
                                Do Until ReplyBytes(0) <> -1
                                    ReplyBytes(0) = COMPort.ReadByte
                                    If booFoundEnd = False AndAlso DateDiff(DateInterval.Second, WriteTime, Now) > 3 Then
                                        RaiseEvent ConnectionStatusChanged(False)
                                        strWorkingData = "TIMEOUT"
                                        booFoundEnd = True
                                        ' GoTo FunctionEnd leaves the Select and skips the rest of
                                        ' this frame, so the next pass starts again by reading a
                                        ' header byte.
                                        GoTo FunctionEnd
                                    End If
                                Loop
                                ReplyBytes(1) = -1
                                ' The second payload byte gets the same 3 second limit, measured
                                ' from the same WriteTime and not from the first byte.
                                Do Until ReplyBytes(1) <> -1
                                    ReplyBytes(1) = COMPort.ReadByte
                                    If booFoundEnd = False AndAlso DateDiff(DateInterval.Second, WriteTime, Now) > 3 Then
                                        RaiseEvent ConnectionStatusChanged(False)
                                        strWorkingData = "TIMEOUT"
                                        booFoundEnd = True
                                        GoTo FunctionEnd
                                    End If
                                Loop
                                ' Payload bytes 00 and 10 become "00 10", which GetHardwareID
                                ' reads as its code and subcode.
                                strWorkingData = ToHex(ReplyBytes(0))

                                strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(1))

                                booFoundEnd = True
                                RaiseEvent QueryStatusChanged(False, "")
                                RaiseEvent DataReceived("mOByDic > " & strWorkingData & vbCrLf & vbCrLf)

                            ' Frame layout: a count byte, then that many bytes stored from
                            ' ReplyBytes(0) upward. A count of 0 means the vehicle returned
                            ' nothing.
                            Case "02" 'ALl Data Returned
                                NumberOfDataBytes = -1
                                Do Until NumberOfDataBytes <> -1
                                    NumberOfDataBytes = COMPort.ReadByte
                                    ' The count byte may take up to 15 seconds from the write
                                    ' before the request is ended as TIMEOUT.
                                    If booFoundEnd = False AndAlso DateDiff(DateInterval.Second, WriteTime, Now) > 15 Then
                                        RaiseEvent ConnectionStatusChanged(False)
                                        strWorkingData = "TIMEOUT"
                                        booFoundEnd = True
                                        GoTo FunctionEnd
                                    End If
                                Loop

                                ' The loop above discards -1, so only a count of 0 reaches here.
                                ' The NO DATA word then fails the caller's IsBadResult check.
                                If NumberOfDataBytes < 1 Then
                                    RaiseEvent DataReceived("mOByDic > NO DATA" & vbCrLf & vbCrLf)
                                    strWorkingData = "NO DATA"
                                    booFoundEnd = True
                                Else

                                    ' Slots 0 to 10 are zeroed so that a frame shorter than 11
                                    ' bytes yields 00 pairs. With a count of 7, the decode below
                                    ' takes real bytes 5 and 6 and four 00 pairs.
                                    For IntByte = 0 To 10
                                        ReplyBytes(IntByte) = 0
                                    Next

                                    ' Each byte is read once and a -1 is retried under the 15
                                    ' second limit, so a slow byte is waited for instead of being
                                    ' skipped. The rest of the frame therefore keeps its
                                    ' positions.
                                    For IntByte = 0 To NumberOfDataBytes - 1
                                        ReplyBytes(IntByte) = COMPort.ReadByte
                                        While ReplyBytes(IntByte) = -1
                                            ReplyBytes(IntByte) = COMPort.ReadByte
                                            If booFoundEnd = False AndAlso DateDiff(DateInterval.Second, WriteTime, Now) > 15 Then
                                                RaiseEvent ConnectionStatusChanged(False)
                                                strWorkingData = "TIMEOUT"
                                                booFoundEnd = True
                                                GoTo FunctionEnd
                                            End If
                                        End While
                                    Next

                                    ' Index 3 holds the reply's service byte, and 43 marks a mode
                                    ' 03 trouble-code reply.
                                    FunctionNumber = ToHex(ReplyBytes(3))

                                    ' A 43 reply has no PID byte, so its six data bytes are taken
                                    ' from index 4. All other replies are taken from index 5, one
                                    ' position later, past their PID byte.
                                    If FunctionNumber = "43" Then
                                        strWorkingData = ToHex(ReplyBytes(4))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(5))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(6))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(7))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(8))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(9))

                                    Else

                                        ' Example: data bytes 1A and F8 at indexes 5 and 6, in a
                                        ' frame that ends there, give "1A F8 00 00 00 00". Get010C
                                        ' then reads A = 1A and B = F8.
                                        strWorkingData = ToHex(ReplyBytes(5))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(6))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(7))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(8))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(9))
                                        strWorkingData = strWorkingData & " " & ToHex(ReplyBytes(10))

                                    End If


                                    ' Completion is signalled before DataReceived, so a waiting
                                    ' caller can go on while handlers still run on this thread.
                                    booFoundEnd = True
                                    RaiseEvent QueryStatusChanged(False, "")
                                    RaiseEvent DataReceived("mOByDic > " & strWorkingData & vbCrLf & vbCrLf)
                                End If

                            ' Any other header byte, including a stray byte with no request
                            ' pending, sets DATA ERROR and completes the request, so a pending
                            ' caller sees a bad result.
                            Case Else
                                strWorkingData = "DATA ERROR"
                                booFoundEnd = True
                        End Select
' Target of the GoTo jumps inside the 05 and 02 branches.
FunctionEnd:
                    Else
                        ' Nothing was read; a pending request still ends after 15 seconds of
                        ' silence from its write.
                        If booFoundEnd = False AndAlso DateDiff(DateInterval.Second, WriteTime, Now) > 15 Then
                            RaiseEvent ConnectionStatusChanged(False)
                            strWorkingData = "TIMEOUT"
                            booFoundEnd = True
                        End If
                    End If
                Else
                    ' iDisconnected is declared without an initializer, so in VB it keeps its
                    ' value across passes. The closed port is therefore reported once and not on
                    ' every 1 ms pass.
                    If Not iDisconnected Then
                        iDisconnected = True
                        strWorkingData = "DISCONNECT"

                        booFoundEnd = True
                        ' DISCONNECT ends any pending wait and makes IsBadResult fail the caller's
                        ' step.
                        RaiseEvent ConnectionStatusChanged(False)
                    End If
                End If

            Catch ex As Exception
                ' A read that throws on every pass (the device gone while the port still reads as
                ' open) still ends a pending query after 15 seconds.
                If booFoundEnd = False AndAlso DateDiff(DateInterval.Second, WriteTime, Now) > 15 Then
                    RaiseEvent ConnectionStatusChanged(False)
                    strWorkingData = "TIMEOUT"
                    booFoundEnd = True
                End If

            End Try


        Loop

        ' Reached only after Disconnect. The port is disposed and set to Nothing; Connect makes a
        ' new one.
        If COMPort.IsOpen Then COMPort.Close()
        COMPort.Dispose()
        COMPort = Nothing

    End Sub

    ''' <summary>
    ''' Opens COMPort as "COM" plus the configured port number at the configured baud rate, drains
    ''' the input, and starts the reader if it is not running. Connect calls it, and so does any
    ''' request that finds the port closed.
    ''' </summary>
    Private Sub InitializeCom()

        ' Closing first lets a new port name or baud rate be applied to a port that is already
        ' open.
        If COMPort.IsOpen = True Then COMPort.Close()

        'Connect to COMX
        COMPort.PortName = "COM" & _COM.Port.ToString
        'Set the BaudRate for the connection
        COMPort.BaudRate = _COM.BaudRate
        Try
            'Open the Serial Connection handled by COMPort
            COMPort.Open()

            ' Discards whatever the device had already queued, so the reader's first header byte
            ' belongs to a new reply.
            COMPort.ReadToEnd()
            ' A reader that is already running is usually in Running or WaitSleepJoin during its
            ' sleep. Neither state matches a case, so the thread is left alone and a reopen from a
            ' request does not start a second reader.
            Select Case WorkingThread.ThreadState
                Case Threading.ThreadState.Unstarted
                    WorkingThread.Start()
                Case Threading.ThreadState.Suspended
                    WorkingThread.Resume()
                Case Threading.ThreadState.Stopped
                    WorkingThread.Start()
                Case Threading.ThreadState.Aborted
                    WorkingThread.Start()
            End Select
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on both success and failure, so listeners learn the port state before any
            ' exception leaves; a failed open reports False.
            RaiseEvent ConnectionStatusChanged(COMPort.IsOpen)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Settings used by InitializeCom. The getter hands out the live object, so changes made to it
    ''' apply at the next open.
    ''' </summary>
    Public Property COMClass As COM.COMCLass Implements iInterface.iOBDInterface.COMClass
        Get
            Return _COM
        End Get
        Set(ByVal value As COM.COMCLass)
            _COM = value
        End Set
    End Property

    ReadOnly Property Name As String Implements iInterface.iOBDInterface.Name
        Get
            Return "mOByDic"
        End Get
    End Property

    Public ReadOnly Property ShowCOMSettings As Boolean Implements iInterface.iOBDInterface.ShowCOMSettings
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Asks the adapter with command 5 for its protocol word and maps the word to a label. Reading
    ''' this property blocks until the reply arrives or the reader times out, pumping messages
    ''' meanwhile.
    ''' </summary>
    Public ReadOnly Property GetHardwareID As String Implements iInterface.iOBDInterface.GetHardwareID
        Get
            Try

                Dim iWorkString As String
                Dim iCode As String
                Dim iCodeNum As Int64
                Dim iSubCode As String
                Dim iSubCodeNum As Int64

                RequestMobyMode(5)

                ' Same DoEvents wait as the other requests; a closed port or a timeout ends it
                ' through booFoundEnd.
                Do Until booFoundEnd
                    System.Windows.Forms.Application.DoEvents()
                    Threading.Thread.Sleep(1)
                Loop

                iWorkString = strWorkingData
                ' A failed command, such as TIMEOUT or DISCONNECT, gives "Interface Unknown".
                If IsBadResult(iWorkString) Then
                    Return "Interface Unknown"
                End If

                iWorkString = Replace(iWorkString, " ", "")

                ' The first pair is the high byte of the word and the second pair the low byte.
                iCode = Mid$(iWorkString, 1, 2)
                iCodeNum = Convert.ToInt64(iCode, 16)
                iSubCode = Mid$(iWorkString, 3, 2)
                iSubCodeNum = Convert.ToInt64(iSubCode, 16)

                ' The 16-bit value is turned back into hex digits, and Val then reads those digits
                ' as a decimal number, so the Case labels are the hex digits. Bytes 00 10 give 16,
                ' then "10", then 10, which is "mOByDic J1850 PWM". Bytes 01 00 give 256, then
                ' "100", which is "mOByDic CAN 29".
                iWorkString = Hex(256 * iCodeNum + iSubCodeNum)

                Select Case Val(iWorkString)
                    Case 0
                        Return "mOByDic No Protocol"
                    Case 1
                        Return "mOByDic ISO9141-2"
                    Case 2
                        Return "mOByDic ISO9141-2"
                    Case 4
                        Return "mOByDic KWP2000"
                    Case 8
                        Return "mOByDic KWP2000"
                    Case 10
                        Return "mOByDic J1850 PWM"
                    Case 20
                        Return "mOByDic J1850 VPWM"
                    Case 40
                        Return "mOByDic CAN 11"
                    Case 80
                        Return "mOByDic CAN 11"
                    Case 100
                        Return "mOByDic CAN 29"
                    Case 200
                        Return "mOByDic CAN 29"
                    Case 400
                        Return "mOByDic Reserved SAE J1939"
                    Case 800
                        Return "mOByDic Reserved KW1281 / KW71"
                    Case 1000
                        Return "mOByDic Reserved KW1282"
                End Select

            Catch ex As Exception
                ' Any exception in the request or in the parsing also gives "Interface Unknown".
                Return "Interface Unknown"
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Reads PID 01 from mode 01, or from mode 02 for the freeze frame, and raises MILStatusChanged
    ''' with the MIL bit and the fault count. It returns the MIL bit, and any failure returns False.
    ''' </summary>
    Public Function GetIsMILOn(ByVal iFreezeFrame As Boolean) As Boolean Implements iInterface.iOBDInterface.GetIsMILOn
        Try

            Dim iWorkString As String
            Dim iStatus As Int64
            Dim iFlags As Integer
            Dim iQty As Int64

            ' Command 2 must succeed before the PID request is sent; a failure returns False
            ' without raising MILStatusChanged.
            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return False
            End If

            Dim iMode As Byte
            Dim iPID As Byte
            iPID = &H1

            If iFreezeFrame = False Then
                iMode = &H1
            ElseIf iFreezeFrame = True Then
                iMode = &H2
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return False
            End If

            iWorkString = Replace(iWorkString, " ", "")

            ' Only the first data byte is used.
            iWorkString = Mid$(iWorkString, 1, 2)
            iStatus = Convert.ToInt64(iWorkString, 16)

            ' Convert.ToString with base 2 drops leading zeros, so 0x03 gives "11". JustifyByte
            ' pads this to "00000011", so that character 1 always stands for bit 7.
            iWorkString = Convert.ToString(iStatus, 2)

            If iWorkString.Length < 8 Then
                iWorkString = JustifyByte(iWorkString)
            End If

            ' Character 1 is bit 7, the MIL flag. Substring(1) drops it, so the count comes from
            ' bits 0 to 6. For example, 0x83 gives MIL on with 3 faults.
            iFlags = CInt(Mid$(iWorkString, 1, 1))
            iWorkString = iWorkString.Substring(1)
            iQty = Convert.ToInt64(iWorkString, 2)

            If iFlags = 0 Then
                RaiseEvent MILStatusChanged(False, iQty)
                Return False
            Else
                RaiseEvent MILStatusChanged(True, iQty)
                Return True
            End If

        Catch ex As Exception
            ' The message box is shown on the calling thread before False is returned.
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads mode 01 PID 01 and returns twelve comma-joined flags, slot 0 first. A slot is 1 when
    ''' its bit is set in B (slots 0 to 3 from bits 4 to 7) or in D (slots 4 to 11 from bits 0 to
    ''' 7), and 0 otherwise. A slot becomes 2 when its paired bit is clear, in B bits 0 to 3 or in
    ''' C. For example, B = 07, C = FF and D = 00 give "0,0,0,2,0,0,0,0,0,0,0,0".
    ''' </summary>
    Public Function GetTestResults() As String Implements iInterface.iOBDInterface.GetTestResults
        Try

            Dim iWorkString As String
            Dim iCode As String
            Dim iCodeNum As Int64
            Dim iSubCode As String
            Dim iSubCodeNum As Int64
            Dim iSubCode2 As String
            Dim iSubCodeNum2 As Int64
            Dim iMode As Byte
            Dim iPID As Byte
            Dim iResult(11) As String

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                ' The early exits return 0, which the String return type turns into "0".
                Return 0
            End If

            iMode = &H1
            iPID = &H1

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            iWorkString = Replace(iWorkString, " ", "")

            ' Pairs are taken at characters 3, 5 and 7, which are bytes B, C and D; byte A is not
            ' used here.
            iCode = Mid$(iWorkString, 3, 2)
            iCodeNum = Convert.ToInt64(iCode, 16)
            iCode = Convert.ToString(iCodeNum, 2)
            ' Padding to eight digits makes character n always stand for bit 8 minus n.
            If iCode.Length < 8 Then
                iCode = JustifyByte(iCode)
            End If

            iSubCode = Mid$(iWorkString, 5, 2)
            iSubCodeNum = Convert.ToInt64(iSubCode, 16)
            iSubCode = Convert.ToString(iSubCodeNum, 2)
            If iSubCode.Length < 8 Then
                iSubCode = JustifyByte(iSubCode)
            End If

            iSubCode2 = Mid$(iWorkString, 7, 2)
            iSubCodeNum2 = Convert.ToInt64(iSubCode2, 16)
            iSubCode2 = Convert.ToString(iSubCodeNum2, 2)
            If iSubCode2.Length < 8 Then
                iSubCode2 = JustifyByte(iSubCode2)
            End If

            ' First pass: bits 7 down to 4 of B set slots 3 down to 0 to 1 or 0.
            If CDbl(Mid$(iCode, 1, 1)) = 1 Then
                iResult(3) = 1
            Else
                iResult(3) = 0
            End If

            If CDbl(Mid$(iCode, 2, 1)) = 1 Then
                iResult(2) = 1
            Else
                iResult(2) = 0
            End If

            If CDbl(Mid$(iCode, 3, 1)) = 1 Then
                iResult(1) = 1
            Else
                iResult(1) = 0
            End If

            If CDbl(Mid$(iCode, 4, 1)) = 1 Then
                iResult(0) = 1
            Else
                iResult(0) = 0
            End If

            ' Bits 7 down to 0 of D fill slots 11 down to 4.
            If CDbl(Mid$(iSubCode2, 1, 1)) = 1 Then
                iResult(11) = 1
            Else
                iResult(11) = 0
            End If

            If CDbl(Mid$(iSubCode2, 2, 1)) = 1 Then
                iResult(10) = 1
            Else
                iResult(10) = 0
            End If


            If CDbl(Mid$(iSubCode2, 3, 1)) = 1 Then
                iResult(9) = 1
            Else
                iResult(9) = 0
            End If

            If CDbl(Mid$(iSubCode2, 4, 1)) = 1 Then
                iResult(8) = 1
            Else
                iResult(8) = 0
            End If

            If CDbl(Mid$(iSubCode2, 5, 1)) = 1 Then
                iResult(7) = 1
            Else
                iResult(7) = 0
            End If

            If CDbl(Mid$(iSubCode2, 6, 1)) = 1 Then
                iResult(6) = 1
            Else
                iResult(6) = 0
            End If

            If CDbl(Mid$(iSubCode2, 7, 1)) = 1 Then
                iResult(5) = 1
            Else
                iResult(5) = 0
            End If

            If CDbl(Mid$(iSubCode2, 8, 1)) = 1 Then
                iResult(4) = 1
            Else
                iResult(4) = 0
            End If

            ' Second pass: a clear bit in the low half of B overrides the paired slot with 2. This
            ' pass must come after the first, or the 2 would be overwritten.
            If CDbl(Mid$(iCode, 5, 1)) = 0 Then
                iResult(3) = 2
            End If

            If CDbl(Mid$(iCode, 6, 1)) = 0 Then
                iResult(2) = 2
            End If

            If CDbl(Mid$(iCode, 7, 1)) = 0 Then
                iResult(1) = 2
            End If

            If CDbl(Mid$(iCode, 8, 1)) = 0 Then
                iResult(0) = 2
            End If

            ' In the same way, a clear bit of C, from bit 7 down to 0, sets slots 11 down to 4 to
            ' 2.
            If CDbl(Mid$(iSubCode, 1, 1)) = 0 Then
                iResult(11) = 2
            End If

            If CDbl(Mid$(iSubCode, 2, 1)) = 0 Then
                iResult(10) = 2
            End If


            If CDbl(Mid$(iSubCode, 3, 1)) = 0 Then
                iResult(9) = 2
            End If

            If CDbl(Mid$(iSubCode, 4, 1)) = 0 Then
                iResult(8) = 2
            End If

            If CDbl(Mid$(iSubCode, 5, 1)) = 0 Then
                iResult(7) = 2
            End If

            If CDbl(Mid$(iSubCode, 6, 1)) = 0 Then
                iResult(6) = 2
            End If

            If CDbl(Mid$(iSubCode, 7, 1)) = 0 Then
                iResult(5) = 2
            End If

            If CDbl(Mid$(iSubCode, 8, 1)) = 0 Then
                iResult(4) = 2
            End If

            ' Join writes the slots from index 0 upward, so slot 0 comes first in the returned
            ' text.
            Return Join(iResult, ",")

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Cleans a text reply. It drops the prompt of two line breaks plus '&gt;', in its CRLF or CR
    ''' form, then the echoed command followed by a line end, then every space and remaining line
    ''' break. "010C" &amp; vbCr &amp; "41 0C 1A F8" &amp; vbCr &amp; vbCr &amp; "&gt;" with iCode
    ''' "010C" gives "410C1AF8".
    ''' </summary>
    Private Function StripString(iCurrentValue As String, iCode As String) As String

        ' The prompt is removed before the bare vbCr, or the '>' would be left behind.
        iCurrentValue = Replace(iCurrentValue, vbCrLf & vbCrLf & ">", "")
        iCurrentValue = Replace(iCurrentValue, vbCr & vbCr & ">", "")

        ' The echo is matched only when followed by a line end, so matching hex later in the data
        ' is not removed.
        iCurrentValue = Replace(iCurrentValue, iCode & vbCrLf, "")
        iCurrentValue = Replace(iCurrentValue, iCode & vbCr, "")
        iCurrentValue = Replace(iCurrentValue, " ", "")
        iCurrentValue = Replace(iCurrentValue, vbLf, "")
        iCurrentValue = Replace(iCurrentValue, vbCr, "")

        Return iCurrentValue

    End Function

    ''' <summary>
    ''' Looks for the status words anywhere in the text with InStr. A decoded reply holds only hex
    ''' digits and spaces, so it can never contain these words, and the bare "06" of an
    ''' acknowledgement passes as good.
    ''' </summary>
    Private Function IsBadResult(iCurrentValue As String) As Boolean

        If InStr(iCurrentValue, "NO DATA") > 0 Then
            Return True
        ElseIf InStr(iCurrentValue, "DATA ERROR") > 0 Then
            Return True
        ElseIf InStr(iCurrentValue, "TIMEOUT") > 0 Then
            Return True
        ElseIf InStr(iCurrentValue, "DISCONNECT") > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Left-pads a binary string with zeros to eight characters, so "101" gives "00000101". Longer
    ''' input comes back unchanged.
    ''' </summary>
    Private Function JustifyByte(Data As String) As String
        Do Until Data.Length >= 8
            Data = "0" & Data
        Loop

        Return Data
    End Function

    ''' <summary>
    ''' The address is mode plus PID in hex, and upper-casing lets "010c" match. 01 reads live data
    ''' and 02 the freeze frame. An address
    ''' not listed raises GetPIDCompleted with -54545454 and returns it as text.
    ''' </summary>
    Public Function GetPID(ByVal iPIDAddress As String) As String Implements iInterface.iOBDInterface.GetPID

        ' Each getter's own Try already reports its failures through GetPIDCompleted, so this
        ' Catch covers only errors outside the getters.
        Try
            iPIDAddress = UCase(iPIDAddress)

            ' The comparison is exact after upper-casing, so "01 0C" with a space, or "10C", falls
            ' through to the unlisted case.
            Select Case iPIDAddress

                Case "0104"
                    Return Get0104(False)
                Case "0204"
                    Return Get0104(True)

                Case "0105"
                    Return Get0105(False)
                Case "0205"
                    Return Get0105(True)

                Case "0106"
                    Return Get0106(False)
                Case "0206"
                    Return Get0106(True)

                Case "0107"
                    Return Get0107(False)
                Case "0207"
                    Return Get0107(True)

                Case "0108"
                    Return Get0108(False)
                Case "0208"
                    Return Get0108(True)

                Case "0109"
                    Return Get0109(False)
                Case "0209"
                    Return Get0109(True)

                Case "010A"
                    Return Get010A(False)
                Case "020A"
                    Return Get010A(True)

                Case "010B"
                    Return Get010B(False)
                Case "020B"
                    Return Get010B(True)

                Case "010C"
                    Return Get010C(False)
                Case "020C"
                    Return Get010C(True)

                Case "010D"
                    Return Get010D(False)
                Case "020D"
                    Return Get010D(True)

                Case "010E"
                    Return Get010E(False)
                Case "020E"
                    Return Get010E(True)

                Case "010F"
                    Return Get010F(False)
                Case "020F"
                    Return Get010F(True)

                Case "0110"
                    Return Get0110(False)
                Case "0210"
                    Return Get0110(True)

                Case "0111"
                    Return Get0111(False)
                Case "0211"
                    Return Get0111(True)

                Case "0114"
                    'Oxygen sensor Bank1 Sensor1
                    Return Get0114(False)
                Case "0214"
                    Return Get0114(True)

                Case "0115"
                    'Oxygen sensor Bank1 Sensor2
                    Return Get0115(False)
                Case "0215"
                    Return Get0115(True)

                Case "0116"
                    'Oxygen sensor Bank1 Sensor3
                    Return Get0116(False)
                Case "0216"
                    Return Get0116(True)

                Case "0117"
                    'Oxygen sensor Bank1 Sensor4
                    Return Get0117(False)
                Case "0217"
                    Return Get0117(True)

                Case "0118"
                    'Oxygen sensor Bank2 Sensor1
                    Return Get0118(False)
                Case "0218"
                    Return Get0118(True)

                Case "0119"
                    'Oxygen sensor Bank2 Sensor2
                    Return Get0119(False)
                Case "0219"
                    Return Get0119(True)

                Case "011A"
                    'Oxygen sensor Bank2 Sensor3
                    Return Get011A(False)
                Case "021A"
                    Return Get011A(True)

                Case "011B"
                    'Oxygen sensor Bank2 Sensor4
                    Return Get011B(False)
                Case "021B"
                    Return Get011B(True)

            End Select

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(iPIDAddress, -54545454)
            Return -54545454

        End Try
        ' Reached only when no Case matched. The Integer -54545454 becomes text through the String
        ' parameter and the String return type.
        RaiseEvent GetPIDCompleted(iPIDAddress, -54545454)
        Return -54545454

    End Function

    ''' <summary>
    ''' The Get methods share one pattern: send command 2 and wait, then send mode 01 or 02 with
    ''' this PID and wait, then decode the data pairs. A failed PID request or any exception raises
    ''' GetPIDCompleted with -54545454. Engine load here is A times 100 over 255.
    ''' </summary>
    Private Function Get0104(ByVal iFreezeFrame As Boolean) As String
        '01 04 Calculated engine load value(%)

        Dim iMode As Byte
        Dim iPID As Byte = &H4

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                ' This exit returns "0" and raises no event, so a listener hears nothing for this
                ' address when command 2 fails.
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            ' A failed PID request reports -54545454 through the event and also as the return
            ' text.
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            ' A is the first of the six decoded pairs.
            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' A = 0x80 = 128 gives 12800 / 255 = 50.196, and CLng rounds this to 50; A = 0xFF
            ' gives exactly 100.
            iValue = CLng(iValue * 100 / 255)
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Coolant temperature is A minus 40, so the result runs from -40 to 215.
    ''' </summary>
    Private Function Get0105(ByVal iFreezeFrame As Boolean) As String
        '01 05 Engine coolant temp (°C)

        Dim iMode As Byte
        Dim iPID As Byte = &H5

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            ' The PID request goes out only after command 2 has completed without a bad result.
            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' A = 0x7B = 123 gives 83, and A = 0 gives -40.
            iValue = iValue - 40
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Short-term fuel trim of bank 1, computed as (A minus 128) times 0.7812 percent and rounded
    ''' to a whole number.
    ''' </summary>
    Private Function Get0106(ByVal iFreezeFrame As Boolean) As String
        '01 06 Short Term fuel trim–Bank 1 (% -100 - 99.22)

        Dim iMode As Byte
        Dim iPID As Byte = &H6

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' A = 0x90 = 144 gives 16 x 0.7812 = 12.4992, which rounds to 12. A = 0 gives
            ' -99.9936, which rounds to -100, and A = 0xFF gives 99.2124, which rounds to 99.
            iValue = CLng(0.7812 * (iValue - 128))
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Long-term fuel trim of bank 1, on the same scale as Get0106.
    ''' </summary>
    Private Function Get0107(ByVal iFreezeFrame As Boolean) As String
        '01 07 Long Term fuel trim–Bank 1 (% -100 - 99.22)

        Dim iMode As Byte
        Dim iPID As Byte = &H7

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' A = 0x80 = 128 is the zero point. A = 0x70 = 112 gives -16 x 0.7812 = -12.4992,
            ' which rounds to -12.
            iValue = CLng(0.7812 * (iValue - 128))
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Short-term fuel trim of bank 2, on the same scale as Get0106.
    ''' </summary>
    Private Function Get0108(ByVal iFreezeFrame As Boolean) As String
        '01 08 Short Term fuel trim–Bank 2 (% -100 - 99.22)

        Dim iMode As Byte
        Dim iPID As Byte = &H8

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' A = 0x85 = 133 gives 5 x 0.7812 = 3.906, which rounds to 4.
            iValue = CLng(0.7812 * (iValue - 128))
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Long-term fuel trim of bank 2, on the same scale as Get0106.
    ''' </summary>
    Private Function Get0109(ByVal iFreezeFrame As Boolean) As String
        '01 09 Long Term fuel trim–Bank 2 (% -100 - 99.22)

        Dim iMode As Byte
        Dim iPID As Byte = &H9

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' A = 0x60 = 96 gives -32 x 0.7812 = -24.9984, which rounds to -25.
            iValue = CLng(0.7812 * (iValue - 128))
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Fuel pressure is three times A, in kPa.
    ''' </summary>
    Private Function Get010A(ByVal iFreezeFrame As Boolean) As String
        '01 0A Fuel pressure(kPa)

        Dim iMode As Byte
        Dim iPID As Byte = &HA

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' A = 0x64 = 100 gives 300, and the largest byte, 255, gives 765.
            iValue = 3 * iValue
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Manifold pressure is the raw byte, in kPa.
    ''' </summary>
    Private Function Get010B(ByVal iFreezeFrame As Boolean) As String
        '01 0B Intake manifold absolute pressure(kPa)

        Dim iMode As Byte
        Dim iPID As Byte = &HB

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' No scaling is applied: A = 0x21 gives 33.
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Engine speed comes from two bytes, (256 x A + B) / 4.
    ''' </summary>
    Private Function Get010C(ByVal iFreezeFrame As Boolean) As String
        '01 0C Engine RPM(rpm)

        Dim iMode As Byte
        Dim iPID As Byte = &HC
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Integer

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            ' A is the high byte and B the low byte, taken from the first two pairs.
            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)


            ' A = 0x1A = 26 and B = 0xF8 = 248 give 6904, and a quarter of that is 1726.
            iFinalValue = CInt(0.25 * (iValueA * 256 + IValueB))


            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Vehicle speed is the raw byte.
    ''' </summary>
    Private Function Get010D(ByVal iFreezeFrame As Boolean) As String
        '01 0D Vehicle speed(km/h)

        Dim iMode As Byte
        Dim iPID As Byte = &HD

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' A = 0x3C gives 60.
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Timing advance is A / 2 minus 64 degrees.
    ''' </summary>
    Private Function Get010E(ByVal iFreezeFrame As Boolean) As String
        '01 0E Timing advance (BTDC)(°)

        Dim iMode As Byte
        Dim iPID As Byte = &HE

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            ' The Int64 is stored back into the String variable, and the next line converts it to
            ' a number again for the arithmetic.
            iWorkString = Convert.ToInt64(iWorkString, 16)

            ' A = 0x90 = 144 gives 72 - 64 = 8, and A = 0 gives -64. A = 0xFF gives 63.5, which
            ' CLng rounds to 64 because halves go to the even value.
            iValue = CLng(0.5 * iWorkString - 64)
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Intake air temperature is A minus 40, the same as coolant temperature.
    ''' </summary>
    Private Function Get010F(ByVal iFreezeFrame As Boolean) As String
        '01 0F Intake air temperature (°C)

        Dim iMode As Byte
        Dim iPID As Byte = &HF

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iValue = Convert.ToInt64(iWorkString, 16)

            ' A = 0x32 = 50 gives 10.
            iValue = iValue - 40
            iFinalValue = CInt(iValue)

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Air flow comes from two bytes, (256 x A + B) / 100, rounded to whole grams per second.
    ''' </summary>
    Private Function Get0110(ByVal iFreezeFrame As Boolean) As String
        '01 10 MAF air flow rate(g/s)

        Dim iMode As Byte
        Dim iPID As Byte = &H10
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Integer

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If


            iWorkString = Replace(iWorkString, " ", "")

            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)


            ' A = 0x01 and B = 0xF4 give 500, so the result is 5. A value of 150 gives 1.5, which
            ' CInt rounds to 2.
            iFinalValue = CInt(0.01 * (256 * iValueA + IValueB))

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try

    End Function

    ''' <summary>
    ''' Throttle position is A x 0.3922 percent, rounded to a whole number.
    ''' </summary>
    Private Function Get0111(ByVal iFreezeFrame As Boolean) As String
        '01 11 Throttle position (%)

        Dim iMode As Byte
        Dim iPID As Byte = &H11

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String
            Dim iValue As Int64
            Dim iFinalValue As Integer

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iWorkString = Mid$(iWorkString, 1, 2)
            iWorkString = Convert.ToInt64(iWorkString, 16)

            ' A = 0xFF gives 100.011, which rounds to 100, and A = 0x80 = 128 gives 50.2, which
            ' rounds to 50.
            iValue = CLng(0.3922 * iWorkString)
            iFinalValue = CInt(iValue)


            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try
    End Function

    ''' <summary>
    ''' Returns the sensor voltage as a Double, A x 0.005 volts, so unlike the integer getters its
    ''' text can carry decimals.
    ''' </summary>
    Private Function Get0114(ByVal iFreezeFrame As Boolean) As String
        '01 14 Oxygen sensor Bank 1 Sensor 1 Voltage (VDC)

        Dim iMode As Byte
        Dim iPID As Byte = &H14
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Double

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)


            ' A = 0x5A = 90 gives 0.45 volts. CStr formats the value with the current culture's
            ' decimal separator.
            iFinalValue = 0.005 * iValueA

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try
    End Function

    ''' <summary>
    ''' Bank 1 sensor 2 voltage, on the same A x 0.005 scale as Get0114.
    ''' </summary>
    Private Function Get0115(ByVal iFreezeFrame As Boolean) As String
        '01 15 Oxygen sensor Bank 1 Sensor 2 Voltage (VDC)

        Dim iMode As Byte
        Dim iPID As Byte = &H15
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Double

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)

            ' A = 0x14 = 20 gives 0.1 volts.
            iFinalValue = 0.005 * iValueA

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try
    End Function

    ''' <summary>
    ''' Bank 1 sensor 3 voltage, on the same scale.
    ''' </summary>
    Private Function Get0116(ByVal iFreezeFrame As Boolean) As String
        '01 16 Oxygen sensor Bank 1 Sensor 3 Voltage (VDC)

        Dim iMode As Byte
        Dim iPID As Byte = &H16
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Double

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)

            ' A = 0xB4 = 180 gives 0.9 volts, and the full byte range covers 0 to 1.275 volts.
            iFinalValue = 0.005 * iValueA

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try
    End Function

    ''' <summary>
    ''' Bank 1 sensor 4 voltage, on the same scale.
    ''' </summary>
    Private Function Get0117(ByVal iFreezeFrame As Boolean) As String
        '01 17 Oxygen sensor Bank 1 Sensor 4 Voltage (VDC)

        Dim iMode As Byte
        Dim iPID As Byte = &H17
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Double

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)


            ' A = 0 gives 0 volts.
            iFinalValue = 0.005 * iValueA


            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try
    End Function

    ''' <summary>
    ''' Bank 2 sensor 1 voltage, on the same scale.
    ''' </summary>
    Private Function Get0118(ByVal iFreezeFrame As Boolean) As String
        '01 18 Oxygen sensor Bank 2 Sensor 1 Voltage (VDC)

        Dim iMode As Byte
        Dim iPID As Byte = &H18
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Double

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)

            ' A = 0x64 = 100 gives 0.5 volts.
            iFinalValue = 0.005 * iValueA

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try
    End Function

    ''' <summary>
    ''' Bank 2 sensor 2 voltage, on the same scale.
    ''' </summary>
    Private Function Get0119(ByVal iFreezeFrame As Boolean) As String
        '01 19 Oxygen sensor Bank 2 Sensor 2 Voltage (VDC)

        Dim iMode As Byte
        Dim iPID As Byte = &H19
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Double

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)


            ' A = 0x32 = 50 gives 0.25 volts.
            iFinalValue = 0.005 * iValueA


            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try
    End Function

    ''' <summary>
    ''' Bank 2 sensor 3 voltage, on the same scale.
    ''' </summary>
    Private Function Get011A(ByVal iFreezeFrame As Boolean) As String
        '01 1A Oxygen sensor Bank 2 Sensor 3 Voltage (VDC)

        Dim iMode As Byte
        Dim iPID As Byte = &H1A
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Double

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)


            ' A = 0x96 = 150 gives 0.75 volts.
            iFinalValue = 0.005 * iValueA


            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try
    End Function

    ''' <summary>
    ''' Bank 2 sensor 4 voltage, on the same scale.
    ''' </summary>
    Private Function Get011B(ByVal iFreezeFrame As Boolean) As String
        '01 1B Oxygen sensor Bank 2 Sensor 4 Voltage (VDC)

        Dim iMode As Byte
        Dim iPID As Byte = &H1B
        Dim iPartA As String
        Dim iValueA As Int64
        Dim iPartB As String
        Dim IValueB As Int64
        Dim iFinalValue As Double

        If iFreezeFrame = False Then
            iMode = &H1
        ElseIf iFreezeFrame = True Then
            iMode = &H2
        End If

        Try

            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            Dim iWorkString As String


            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                Return 0
            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iWorkString = strWorkingData
            If IsBadResult(iWorkString) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            iWorkString = Replace(iWorkString, " ", "")

            iPartA = Mid$(iWorkString, 1, 2)
            iPartB = Mid$(iWorkString, 3, 2)

            iValueA = Convert.ToInt64(iPartA, 16)
            IValueB = Convert.ToInt64(iPartB, 16)


            ' A = 0xFF = 255 gives the largest reading, 1.275 volts.
            iFinalValue = 0.005 * iValueA

            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), CStr(iFinalValue))
            Return CStr(iFinalValue)

        Catch ex As Exception
            RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
            Return "-54545454"

        End Try
    End Function

#Region "Get"

    ''' <summary>
    ''' Live codes use mode 03, and the freeze-frame code uses mode 02 PID 02. Codes are joined by
    ''' commas, e.g. "P0133,P0420".
    ''' </summary>
    Private Function GetErrorCodes(ByVal IFreezeFrame As Boolean) As String Implements iInterface.iOBDInterface.GetErrorCodes

        Dim iMode As Byte
        Dim iPID As Byte
        If IFreezeFrame = False Then
            iMode = &H3
            ' Mode 03 takes no PID, but RequestPID always writes two bytes, so 00 fills the second
            ' byte.
            iPID = &H0
        ElseIf IFreezeFrame = True Then
            ' PID 02 of mode 02 is the code that caused the freeze frame. This reply is not a 43
            ' reply, so the reader takes its bytes from position 5.
            iMode = &H2
            iPID = &H2
        End If

        Try

            Dim iCodeA As String
            Dim iValueA As Int64
            Dim iCodeB As String
            Dim iValueB As Int64
            Dim iTotalCode As String
            Dim iData As String
            Dim iCount As Integer
            Dim iResult As String
            ' Command 2 comes first, as for the PIDs; if it fails, the method returns 0, which
            ' becomes "0".
            RequestMobyMode(2)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iData = strWorkingData
            If IsBadResult(iData) Then
                Return 0

            End If

            RequestPID(iMode, iPID)

            Do Until booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            Loop

            iData = strWorkingData
            If IsBadResult(iData) Then
                RaiseEvent GetPIDCompleted(ToHex(iMode) & ToHex(iPID), "-54545454")
                Return "-54545454"
            End If

            ' A mode 03 reply decodes to six pairs, such as "01 33 04 20 00 00", which is twelve
            ' characters once the spaces are gone.
            iData = Replace(iData, " ", "")

            ' Twelve characters give CInt(12 / 4) - 1 = 2, so three two-byte codes are examined.
            For iCount = 0 To CInt(Len(iData) / 4) - 1

                iCodeA = Mid$(iData, (4 * iCount) + 1, 2)
                iCodeB = Mid$(iData, (4 * iCount) + 3, 2)
                iValueA = Convert.ToInt64(iCodeA, 16)
                ' Each byte becomes eight binary digits, so the two bytes of a code form the
                ' 16-character string that GetTroubleCode expects.
                iCodeA = Convert.ToString(iValueA, 2)

                iValueB = Convert.ToInt64(iCodeB, 16)
                iCodeB = Convert.ToString(iValueB, 2)
                If iCodeA.Length < 8 Then iCodeA = JustifyByte(iCodeA)
                If iCodeB.Length < 8 Then iCodeB = JustifyByte(iCodeB)

                iTotalCode = iCodeA & iCodeB
                ' Val reads the binary string as a decimal number, which is zero only when every
                ' digit is 0, so an all-zero pair ends the scan. For "01 33 04 20 00 00" the
                ' result is P0133, then P0420, and the 00 00 pair stops the scan.
                If Val(iTotalCode) <> 0 Then
                    If iCount = 0 Then
                        iResult = GetTroubleCode(iTotalCode)
                    Else
                        iResult = iResult & "," & GetTroubleCode(iTotalCode)
                    End If

                Else
                    ' Returns the codes found so far. When the very first pair is zero, iResult
                    ' was never assigned and the result is Nothing.
                    Return iResult

                End If

            Next
            Return iResult
        Catch ex As Exception

            MsgBox(ex.Message)


        End Try

    End Function

    ''' <summary>
    ''' Sends command 2, then mode 04 with a 00 second byte, and waits for both. It returns False
    ''' only when command 2 fails. After the mode 04 request it returns True whatever the reader
    ''' reported, and exceptions from RequestPID leave the method.
    ''' </summary>
    Public Function ResetMIL() As Boolean Implements iInterface.iOBDInterface.ResetMIL
        RequestMobyMode(2)

        Do Until booFoundEnd
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop

        Dim iWorkString As String
        iWorkString = strWorkingData
        If IsBadResult(iWorkString) Then
            Return False
        End If

        RequestPID(&H4, &H0)

        Do Until booFoundEnd
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop

        Return True
    End Function

#End Region

#Region "ADVANCE COMMANDS"


    ''' <summary>
    ''' Turns a 16-digit binary string into a five-character code. Two bits select the letter, two
    ''' bits give the first digit, and three four-bit groups each become 0 to 9 or A to F.
    ''' "0000000100110011" splits as 00, 00, 0001, 0011, 0011 and gives "P0133".
    ''' </summary>
    Private Function GetTroubleCode(Code As String) As String
        Dim iValueA As String
        iValueA = Mid$(Code, 1, 2)

        ' Two binary digits can only be 00, 01, 10 or 11, so one of the four cases always matches.
        Select Case iValueA
            Case "00"
                iValueA = "P"
            Case "01"
                iValueA = "C"
            Case "10"
                iValueA = "B"
            Case "11"
                iValueA = "U"
        End Select


        Dim iValueB As String
        iValueB = Mid$(Code, 3, 2)

        ' Assigning the Int64 to a String turns it into decimal digit text, which Val reads back
        ' on the next line.
        iValueB = Convert.ToInt64(iValueB, 2)
        ' The first digit has only two bits, so it is at most 3 and stays a plain digit.
        If Val(iValueB) > 9 Then iValueB = Chr(Val(iValueB) + 55)

        Dim iValueC As String
        iValueC = Mid$(Code, 5, 4)

        iValueC = Convert.ToInt64(iValueC, 2)
        ' Values above 9 become letters: Chr(10 + 55) is "A" and Chr(15 + 55) is "F", so "1010"
        ' gives "A".
        If Val(iValueC) > 9 Then iValueC = Chr(Val(iValueC) + 55)

        Dim iValueD As String
        iValueD = Mid$(Code, 9, 4)

        iValueD = Convert.ToInt64(iValueD, 2)
        If Val(iValueD) > 9 Then iValueD = Chr(Val(iValueD) + 55)

        Dim iValueE As String
        iValueE = Mid$(Code, 13, 4)

        iValueE = Convert.ToInt64(iValueE, 2)
        If Val(iValueE) > 9 Then iValueE = Chr(Val(iValueE) + 55)


        ' For "1100000100001010", 11 gives U, 00 gives 0, 0001 gives 1, 0000 gives 0 and 1010
        ' gives A, so the result is "U010A".
        Return iValueA & iValueB & iValueC & iValueD & iValueE

    End Function

#End Region

End Class
