' Drives an OBD adapter over a serial port: a command goes out with a carriage return, a
' background thread gathers the reply until the '>' prompt, and the query methods decode the hex
' text into values, flags or trouble codes. Connect opens the port from the settings in _COM and
' starts the read thread. Disconnect only raises a stop flag; the thread then closes and disposes
' the port. Each query calls SendInput, which clears the shared buffer and end flag, then spins on
' booFoundEnd, screens the text with IsBadResult and cleans it with StripString before parsing
' bytes.
Imports Charon.Communications
Imports System.Threading
''' <summary>
''' The query methods assume one command at a time. They all share strWorkingData and booFoundEnd,
''' and every SendInput clears both, so a second command sent before the first reply ends would mix
''' the two replies.
''' </summary>
Public Class ELMInterface
    Implements iInterface.iOBDInterface
    ''' <summary>
    ''' Connect replaces this after a disconnect, and the read loop sets it to Nothing when it
    ''' stops. It is usable only between a Connect and the end of that loop.
    ''' </summary>
    Private WithEvents COMPort As SerialConnection
    Public Event GetPIDCompleted(ByVal iPIDAddress As String, ByVal iPIDValue As String) Implements iInterface.iOBDInterface.GetPIDCompleted
    Public Event QueryStatusChanged(ByVal iQuerying As Boolean, ByVal iStatusMessage As String) Implements iInterface.iOBDInterface.QueryStatusChanged
    Public Event ErrorReceived(ByVal iClass As String, ByVal iMethod As String, ByVal iException As Exception) Implements iInterface.iOBDInterface.ErrorReceived
    Public Event DataReceived(ByVal iData As String) Implements iInterface.iOBDInterface.DataReceived
    Public Event MILStatusChanged(ByVal iMILOn As Boolean, ByVal iCodeCount As Integer) Implements iInterface.iOBDInterface.MILStatusChanged
    Public Event ConnectionStatusChanged(ByVal iConnected As Boolean) Implements iInterface.iOBDInterface.ConnectionStatusChanged
    ''' <summary>
    ''' Only InitializeCom reads the port number and baud rate from here. A change made through
    ''' COMClass therefore takes effect at the next open.
    ''' </summary>
    Private _COM As New COM.COMCLass
    ''' <summary>
    ''' The constructor and Connect create this thread, but only InitializeCom starts it, once the
    ''' port has opened.
    ''' </summary>
    Private WorkingThread As Thread
    ''' <summary>
    ''' Holds the reply text for the command in flight. SendInput empties it, the read loop appends
    ''' to it or replaces it with TIMEOUT or DISCONNECT, and the queries read it once booFoundEnd is
    ''' True.
    ''' </summary>
    Private strWorkingData As String
    ''' <summary>
    ''' True means no reply is pending. It starts True so the read loop cannot time out before the
    ''' first send; SendInput sets it False and the read loop sets it True again.
    ''' </summary>
    Private booFoundEnd As Boolean = True
    ''' <summary>
    ''' Stop flag for the read loop. Disconnect sets it, and Connect clears it only after the old
    ''' loop has finished.
    ''' </summary>
    Private booGarlenoClosing As Boolean = False
    ''' <summary>
    ''' Time of the latest write. The read loop's three-second timeout is measured from it, not from
    ''' the last data received.
    ''' </summary>
    Private WriteTime As Date
    ''' <summary>
    ''' Builds the port and the read thread but neither opens nor starts them; InitializeCom does
    ''' both.
    ''' </summary>
    Sub New()
        MyBase.New()
        COMPort = New Charon.Communications.SerialConnection
        COMPort.LicenseKey = "XXXX XXXX XXXX"
        WorkingThread = New Thread(AddressOf SerialReadLoop)
    End Sub
    Public Function Connect() As Boolean Implements iInterface.iOBDInterface.Connect
        ' After a Disconnect the read loop ends and releases the port, so once it has, a new port
        ' and read loop are made. True is returned whenever InitializeCom does not throw.
        If booGarlenoClosing Then
            ' The old loop closes and disposes whatever object the COMPort field holds when it
            ' ends. Replacing the field before this Join could let the old loop close and dispose
            ' the new port.
            If WorkingThread.IsAlive Then WorkingThread.Join()
            ' Cleared before the new thread is created, since a loop started while the flag is
            ' still set would exit on its first check.
            booGarlenoClosing = False
            COMPort = New Charon.Communications.SerialConnection
            COMPort.LicenseKey = "XXXX XXXX XXXX"
            WorkingThread = New Thread(AddressOf SerialReadLoop)
        End If
        ' InitializeCom raises ConnectionStatusChanged and passes any open failure on to the
        ' caller, so the True below is reached only when the port opened.
        InitializeCom()
        Return True
    End Function
    ''' <summary>
    ''' Returns at once. The port is closed on the loop's next pass, and after that COMPort is
    ''' Nothing, so no query can reach the device until Connect runs again.
    ''' </summary>
    Public Function Disconnect() As Boolean Implements iInterface.iOBDInterface.Disconnect
        booGarlenoClosing = True
        Return True
    End Function
    ''' <summary>
    ''' Starts one command and returns without waiting; the caller must then poll booFoundEnd and
    ''' read strWorkingData. QueryStatusChanged(True) is raised here, and the read loop raises
    ''' QueryStatusChanged(False) when the prompt arrives.
    ''' </summary>
    Public Function SendInput(ByVal iInput As String) As String Implements iInterface.iOBDInterface.SendInput
        ' Make sure the com port is open
        ' If the connection is reset, the port won't be
        ' open and adb will blow.
        RaiseEvent QueryStatusChanged(True, iInput)
        If Not COMPort.IsOpen Then
            ' This may also start the read thread if it has never been started, and it tells
            ' listeners through ConnectionStatusChanged that the port is open again.
            InitializeCom()
        End If
        strWorkingData = ""
        ' The buffer and the flag are cleared before the write so the reader cannot match a prompt
        ' left from the previous reply. WriteTime is set first so the timeout counts from this
        ' send, never from an earlier one.
        WriteTime = Now
        booFoundEnd = False
        ' The command is uppercased and ended with a carriage return; '010c' goes out as '010C'
        ' followed by CR. The device's echo of that same text is what StripString later removes.
        COMPort.Write(UCase(iInput) & Chr(13))
    End Function
    ''' <summary>
    ''' Runs on WorkingThread until Disconnect. Each pass sleeps about a millisecond, then collects
    ''' text, checks the timeout or reports a closed port. Every event raised here runs on this
    ''' thread, not on the thread that sent the command.
    ''' </summary>
    Private Sub SerialReadLoop()
        Dim strData As String
        ' Makes the closed-port report happen once per closure. It resets as soon as the port is
        ' seen open again.
        Dim booDisconnected As Boolean = False
        While Not booGarlenoClosing
            ' The short sleep keeps the poll from spinning the processor, and it bounds how soon
            ' after Disconnect the loop notices the stop flag.
            Thread.Sleep(1)
            ' An exception in one pass is dropped, and polling goes on with the next pass. A read
            ' that throws on every pass (the device gone while the port still reads as open) still
            ' ends a pending reply once its time is up.
            Try
                If COMPort.IsOpen Then
                    booDisconnected = False
                    ' Whatever ReadToEnd returns is treated as the next piece of the reply. An
                    ' empty string means nothing arrived on this pass.
                    strData = COMPort.ReadToEnd
                    If strData <> "" Then
                        strWorkingData &= strData
                        ' The whole buffer is searched, so the prompt is found even when it
                        ' arrives in a later chunk than the data. For example, '41 0C 1A F8' on
                        ' one pass and CR CR '>' on the next ends the reply on the second pass.
                        If InStr(strWorkingData, ">") > 0 Then
                            booFoundEnd = True
                            ' A Result has been found
                            RaiseEvent QueryStatusChanged(False, "")
                        End If
                        ' DataReceived gets only this pass's chunk, not the accumulated buffer.
                        RaiseEvent DataReceived(strData)
                    Else
                        ' Checked only on empty passes while a reply is pending. Incoming data
                        ' does not move WriteTime, so a reply that still lacks its prompt more
                        ' than three seconds after the send ends as TIMEOUT and its partial text
                        ' is dropped.
                        If booFoundEnd = False AndAlso DateDiff(DateInterval.Second, WriteTime, Now) > 3 Then
                            ' Timeout occured
                            RaiseEvent ConnectionStatusChanged(False)
                            ' Overwriting the buffer with this marker lets IsBadResult, in the
                            ' waiting query, treat the reply as failed.
                            strWorkingData = "TIMEOUT"
                            booFoundEnd = True
                        End If
                    End If
                Else
                    If booDisconnected = False Then
                        booDisconnected = True
                        ' The marker is written even when no query is pending, so it stays in the
                        ' buffer until the next SendInput clears it.
                        strWorkingData = "DISCONNECT"
                        booFoundEnd = True
                        ' This loop only ever reports a lost connection.
                        ' ConnectionStatusChanged(True) comes from InitializeCom alone.
                        RaiseEvent ConnectionStatusChanged(False)
                    End If
                End If
            Catch ex As Exception
                If booFoundEnd = False AndAlso DateDiff(DateInterval.Second, WriteTime, Now) > 3 Then
                    RaiseEvent ConnectionStatusChanged(False)
                    strWorkingData = "TIMEOUT"
                    booFoundEnd = True
                End If
            End Try
        End While
        ' Disposes all serial events
        If COMPort.IsOpen Then
            COMPort.Close()
        End If
        COMPort.Dispose()
        COMPort = Nothing
    End Sub
    ''' <summary>
    ''' Opens the port from _COM's settings, discards anything pending, and starts the read thread
    ''' if needed. Connect calls it, and so does SendInput when the port is closed, so a loop that
    ''' is already live must be left running.
    ''' </summary>
    Private Sub InitializeCom()
        Dim iCOMState As System.Threading.ThreadState
        ' Closing first lets new settings apply when the port was already open.
        If COMPort.IsOpen = True Then COMPort.Close()
        ' With Port 3, for example, the name becomes COM3.
        COMPort.PortName = "COM" & _COM.Port.ToString
        COMPort.BaudRate = _COM.BaudRate
        Try
            COMPort.Open()
            ' The result is thrown away so that leftover bytes from before the open never join the
            ' first reply.
            COMPort.ReadToEnd()
            ' Each ThreadState is compared as an exact value. A live loop sleeping in its 1 ms
            ' wait reports WaitSleepJoin, and a busy one reports Running; both fall through with
            ' no call, which keeps a running loop untouched on reopen.
            iCOMState = WorkingThread.ThreadState
            If iCOMState = System.Threading.ThreadState.Unstarted Then
                WorkingThread.Start()
            ElseIf iCOMState = System.Threading.ThreadState.Suspended Then
                WorkingThread.Resume()
            ElseIf iCOMState = System.Threading.ThreadState.Stopped Then
                WorkingThread.Start()
            ElseIf iCOMState = System.Threading.ThreadState.Aborted Then
                WorkingThread.Start()
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on success and on failure, so listeners learn the open state before any
            ' exception reaches the caller.
            RaiseEvent ConnectionStatusChanged(COMPort.IsOpen)
        End Try
    End Sub
    ''' <summary>
    ''' Swapping the settings object does not touch an open port; the new values are read at the
    ''' next InitializeCom.
    ''' </summary>
    Public Property COMClass() As COM.COMCLass Implements iInterface.iOBDInterface.COMClass
        Get
            COMClass = _COM
        End Get
        Set(ByVal Value As COM.COMCLass)
            _COM = Value
        End Set
    End Property
    Public ReadOnly Property Name() As String Implements iInterface.iOBDInterface.Name
        Get
            Return "ELM"
        End Get
    End Property

    Public ReadOnly Property ShowCOMSettings() As Boolean Implements iInterface.iOBDInterface.ShowCOMSettings
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Sends ATZ and blocks until the reply ends. It returns the reply with the echo, prompt,
    ''' spaces and line breaks removed, or 'Interface Unknown' on a bad reply or any exception. Each
    ''' read of this property writes to the device.
    ''' </summary>
    Public ReadOnly Property GetHardwareID() As String Implements iInterface.iOBDInterface.GetHardwareID
        Get
            Try
                Dim strTestCode As String
                strTestCode = "ATZ"
                SendInput(strTestCode)
                ' DoEvents keeps window messages flowing while this thread waits. The wait ends
                ' only when the read loop sets booFoundEnd, which it also does on a timeout or a
                ' closed port. Every query below uses the same wait.
                While Not booFoundEnd
                    System.Windows.Forms.Application.DoEvents()
                    Thread.Sleep(1)
                End While
                Dim strData As String
                strData = strWorkingData
                If IsBadResult(strData) = True Then
                    Return "Interface Unknown"
                Else
                    ' 'ATZ' is passed as the code so that the echoed command line is removed along
                    ' with the prompt.
                    strData = StripString(strData, strTestCode)
                    Return strData
                End If
            Catch ex As Exception
                Return "Interface Unknown"
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Reads PID 01 in mode 01, or in mode 02 when iFreezeFrame is True. It takes the top bit of
    ''' the first data byte as the lamp flag and the other seven bits as the code count, raises
    ''' MILStatusChanged with both, and returns the flag. A bad reply or any exception returns False
    ''' without raising the event.
    ''' </summary>
    Public Function GetIsMILOn(ByVal iFreezeFrame As Boolean) As Boolean Implements iInterface.iOBDInterface.GetIsMILOn
        Dim bDataResult As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Try
            ' The If and ElseIf together cover both Boolean values, so strCommand and strCompare
            ' are always set.
            If iFreezeFrame = False Then
                strCommand = "0101"
                strCompare = "4101"
            ElseIf iFreezeFrame = True Then
                strCommand = "0201"
                strCompare = "4201"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                Return False
            End If
            strData = StripString(strData, strCommand)
            ' Replace removes the reply header wherever it occurs, leaving only data bytes. For
            ' example, '41 01 83 07 65 04' becomes '410183076504' after StripString and '83076504'
            ' here.
            strData = Replace(strData, strCompare, "")
            ' Only the first data byte is used; the bytes after it are ignored.
            bDataResult = Mid(strData, 1, 2)
            Dim iValue As Int64
            Dim iMILOn As Integer
            ' The hex byte becomes a number and then binary text. Convert.ToString drops leading
            ' zeros, so JustifyByte pads the text back to eight digits and position 1 is always
            ' the top bit. For example, '05' gives '101', padded to '00000101'.
            iValue = Convert.ToInt64(bDataResult, 16)
            bDataResult = Convert.ToString(iValue, 2)
            If bDataResult.Length < 8 Then bDataResult = JustifyByte(bDataResult)
            ' Used to check MIL Status
            iMILOn = CInt(Mid(bDataResult, 1, 1))
            ' Substring(1) drops the MIL bit, so the value passed on is the stored-code count in
            ' the low seven bits. Example: "83" is "10000011". The MIL digit is 1, and "0000011"
            ' gives 3.
            bDataResult = bDataResult.Substring(1)
            iValue = Convert.ToInt64(bDataResult, 2)
            ' The event carries the code count whether the lamp is on or off.
            If iMILOn = 0 Then
                RaiseEvent MILStatusChanged(False, iValue)
                Return False
            Else
                RaiseEvent MILStatusChanged(True, iValue)
                Return True
            End If

        Catch eX As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads PID 01 in mode 01 and returns twelve comma-separated values, one per slot, built from
    ''' bytes B, C and D of the reply; byte A is not read. Each value is 2, 1 or 0, decided by the
    ''' two passes below. A bad reply returns '0', and so does any exception.
    ''' </summary>
    Public Function GetTestResults() As String Implements iInterface.iOBDInterface.GetTestResults
        Try
            Dim bDataResult As String
            Dim strData As String
            Dim strCommand As String = "0101"
            Dim strCompare As String = "4101"

            ' Twelve slots, indexes 0 to 11; Join writes them in index order.
            Dim obdData(11) As String

            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                Return (0)
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")

            Dim byteOne As String
            Dim iByteOne As Int64

            Dim ByteTwo As String
            Dim iByteTwo As Int64

            Dim ByteThree As String
            Dim iByteThree As Int64

            ' After the header is removed the text reads AABBCCDD, so positions 3, 5 and 7 are
            ' bytes B, C and D.
            byteOne = Mid(strData, 3, 2)
            iByteOne = Convert.ToInt64(byteOne, 16)
            byteOne = Convert.ToString(iByteOne, 2)

            If byteOne.Length < 8 Then byteOne = JustifyByte(byteOne)

            ByteTwo = Mid(strData, 5, 2)
            iByteTwo = Convert.ToInt64(ByteTwo, 16)
            ByteTwo = Convert.ToString(iByteTwo, 2)

            If ByteTwo.Length < 8 Then ByteTwo = JustifyByte(ByteTwo)

            ByteThree = Mid(strData, 7, 2)
            iByteThree = Convert.ToInt64(ByteThree, 16)
            ByteThree = Convert.ToString(iByteThree, 2)

            If ByteThree.Length < 8 Then ByteThree = JustifyByte(ByteThree)

            ' First pass: each slot takes 1 or 0 from a single bit. Slots 3 down to 0 come from
            ' the top four bits of byte B, and slots 11 down to 4 come from byte D, top bit first.
            If CDbl(Mid(byteOne, 1, 1)) = 1 Then
                obdData(3) = 1
            Else
                obdData(3) = 0
            End If

            If CDbl(Mid(byteOne, 2, 1)) = 1 Then
                obdData(2) = 1
            Else
                obdData(2) = 0
            End If

            If CDbl(Mid(byteOne, 3, 1)) = 1 Then
                obdData(1) = 1
            Else
                obdData(1) = 0
            End If

            If CDbl(Mid(byteOne, 4, 1)) = 1 Then
                obdData(0) = 1
            Else
                obdData(0) = 0
            End If

            If CDbl(Mid(ByteThree, 1, 1)) = 1 Then
                obdData(11) = 1
            Else
                obdData(11) = 0
            End If

            If CDbl(Mid(ByteThree, 2, 1)) = 1 Then
                obdData(10) = 1
            Else
                obdData(10) = 0
            End If

            If CDbl(Mid(ByteThree, 3, 1)) = 1 Then
                obdData(9) = 1
            Else
                obdData(9) = 0
            End If

            If CDbl(Mid(ByteThree, 4, 1)) = 1 Then
                obdData(8) = 1
            Else
                obdData(8) = 0
            End If

            If CDbl(Mid(ByteThree, 5, 1)) = 1 Then
                obdData(7) = 1
            Else
                obdData(7) = 0
            End If

            If CDbl(Mid(ByteThree, 6, 1)) = 1 Then
                obdData(6) = 1
            Else
                obdData(6) = 0
            End If

            If CDbl(Mid(ByteThree, 7, 1)) = 1 Then
                obdData(5) = 1
            Else
                obdData(5) = 0
            End If

            If CDbl(Mid(ByteThree, 8, 1)) = 1 Then
                obdData(4) = 1
            Else
                obdData(4) = 0
            End If

            ' Second pass: a 0 at the paired bit overwrites the slot with 2, whatever the first
            ' pass gave. For example, byte B '07' is 00000111. Its top nibble gives 0 to slots 3
            ' to 0, and only string position 5 is 0, so slot 3 becomes 2 and the first four values
            ' read 0,0,0,2.
            If CDbl(Mid(byteOne, 5, 1)) = 0 Then
                obdData(3) = 2
            End If

            If CDbl(Mid(byteOne, 6, 1)) = 0 Then
                obdData(2) = 2
            End If

            If CDbl(Mid(byteOne, 7, 1)) = 0 Then
                obdData(1) = 2
            End If

            If CDbl(Mid(byteOne, 8, 1)) = 0 Then
                obdData(0) = 2
            End If

            ' Byte C at string position p controls slot 12 - p, the same slot that byte D position
            ' p filled in the first pass.
            If CDbl(Mid(ByteTwo, 1, 1)) = 0 Then
                obdData(11) = 2
            End If

            If CDbl(Mid(ByteTwo, 2, 1)) = 0 Then
                obdData(10) = 2
            End If

            If CDbl(Mid(ByteTwo, 3, 1)) = 0 Then
                obdData(9) = 2
            End If

            If CDbl(Mid(ByteTwo, 4, 1)) = 0 Then
                obdData(8) = 2
            End If

            If CDbl(Mid(ByteTwo, 5, 1)) = 0 Then
                obdData(7) = 2
            End If

            If CDbl(Mid(ByteTwo, 6, 1)) = 0 Then
                obdData(6) = 2
            End If

            If CDbl(Mid(ByteTwo, 7, 1)) = 0 Then
                obdData(5) = 2
            End If

            If CDbl(Mid(ByteTwo, 8, 1)) = 0 Then
                obdData(4) = 2
            End If

            ' Twelve values are always joined, so a caller can split on commas and index by slot.
            Return Join(obdData, ",")

        Catch eX As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Turns a raw reply into bare hex digits. Order matters: the prompt and the echoed command are
    ''' matched together with their line endings, so they must be removed before the spaces and line
    ''' breaks. For example, '010C' CR '41 0C 1A F8 ' CR CR '&gt;' loses CR CR '&gt;', then '010C'
    ''' CR, then the spaces, leaving '410C1AF8'.
    ''' </summary>
    Private Function StripString(ByVal iCurrentValue As String, ByVal iCode As String) As String
        iCurrentValue = Replace(iCurrentValue, vbCrLf & vbCrLf & ">", "")
        iCurrentValue = Replace(iCurrentValue, vbCr & vbCr & ">", "")
        iCurrentValue = Replace(iCurrentValue, iCode & vbCrLf, "")
        iCurrentValue = Replace(iCurrentValue, iCode & vbCr, "")
        iCurrentValue = Replace(iCurrentValue, " ", "")
        iCurrentValue = Replace(iCurrentValue, vbLf, "")
        iCurrentValue = Replace(iCurrentValue, vbCr, "")
        ' The bus-initialisation notice is removed only after spaces and line breaks are gone, so
        ' it is matched in its packed form.
        iCurrentValue = Replace(iCurrentValue, "BUSINIT:...OK", "")
        ' Removes any prompt that did not follow two line breaks.
        iCurrentValue = Replace(iCurrentValue, ">", "")
        Return iCurrentValue
    End Function
    ''' <summary>
    ''' Looks for several failure strings in this order and returns True on the first match. TIMEOUT
    ''' and DISCONNECT are the markers the read loop writes into the buffer, so lost replies are
    ''' screened the same way as device errors. A '?' anywhere in the text also counts as a failure.
    ''' </summary>
    Private Function IsBadResult(ByVal iCurrentValue As String) As Boolean
        If InStr(iCurrentValue, "NO DATA") > 0 Then
            ' No data was found!
            Return True
        ElseIf InStr(iCurrentValue, "?") > 0 Then
            ' Command not recognized
            Return True
        ElseIf InStr(iCurrentValue, "...ERROR") > 0 Then
            ' The calling thread pauses for five seconds before True is returned.
            Thread.Sleep(5000)
            Return True
        ElseIf InStr(iCurrentValue, "BUS BUSY") > 0 Then
            Return True
        ElseIf InStr(iCurrentValue, "FB ERROR") > 0 Then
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
    ''' Left-pads with zeros to eight digits; longer input comes back unchanged. For example, '11'
    ''' becomes '00000011'.
    ''' </summary>
    Private Function JustifyByte(ByVal Data As String) As String
        While Data.Length < 8
            Data = "0" & Data
        End While
        Return Data
    End Function

    ''' <summary>
    ''' Uppercases the address so that '010c' matches, then routes it to its decoder: mode 01
    ''' addresses pass False and the matching mode 02 addresses pass True. The decoders raise
    ''' GetPIDCompleted themselves; an address not listed falls out of the Select to the lines
    ''' below.
    ''' </summary>
    Public Function GetPID(ByVal iPIDAddress As String) As String Implements iInterface.iOBDInterface.GetPID
        Try
            iPIDAddress = UCase(iPIDAddress)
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
                    Return Get0114(False)
                Case "0214"
                    Return Get0114(True)
                Case "0115"
                    Return Get0115(False)
                Case "0215"
                    Return Get0115(True)
                Case "0116"
                    Return Get0116(False)
                Case "0216"
                    Return Get0116(True)
                Case "0117"
                    Return Get0117(False)
                Case "0217"
                    Return Get0117(True)
                Case "0118"
                    Return Get0118(False)
                Case "0218"
                    Return Get0118(True)
                Case "0119"
                    Return Get0119(False)
                Case "0219"
                    Return Get0119(True)
                Case "011A"
                    Return Get011A(False)
                Case "021A"
                    Return Get011A(True)
                Case "011B"
                    Return Get011B(False)
                Case "021B"
                    Return Get011B(True)

            End Select

        Catch ex As Exception
            ' The failure value -54545454 goes to both the event and the caller, turned into text
            ' by the String signatures.
            RaiseEvent GetPIDCompleted(iPIDAddress, -54545454)
            Return -54545454
        End Try
        ' Reached only for an address with no Case.
        RaiseEvent GetPIDCompleted(iPIDAddress, -54545454)
        Return -54545454
    End Function
    ''' <summary>
    ''' Follows the send, wait, screen and strip path that every decoder below shares, then scales
    ''' one byte by 100/255. The whole remaining text is parsed as one hex number, so the reply must
    ''' hold just this one data byte. For example, '80' is 128, and 12800/255 = 50.2, stored as 50.
    ''' </summary>
    Private Function Get0104(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "0104"
                strCompare = "4104"
            ElseIf iFreezeFrame = True Then
                strCommand = "0204"
                strCompare = "4204"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = strData
            iByteA = Convert.ToInt64(byteA, 16)
            ' The '/' operator divides in floating point, and assigning the result to a Long
            ' rounds it to the nearest whole number. 'FF' gives exactly 100.
            iByteA = iByteA * 100 / 255
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Subtracts 40 from the one data byte. For example, '7B' is 123 and gives 83; '00' gives -40.
    ''' </summary>
    Private Function Get0105(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "0105"
                strCompare = "4105"
            ElseIf iFreezeFrame = True Then
                strCommand = "0205"
                strCompare = "4205"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = strData
            iByteA = Convert.ToInt64(byteA, 16)
            iByteA = iByteA - 40
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Takes only the first two hex digits, so any bytes after A are ignored, and computes 0.7812 *
    ''' (A - 128). For example, '90' is 144: 0.7812 * 16 = 12.4992, which rounds to 12 in the Long.
    ''' '80' gives 0, and '00' gives -99.9936, which rounds to -100.
    ''' </summary>
    Private Function Get0106(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "0106"
                strCompare = "4106"
            ElseIf iFreezeFrame = True Then
                strCommand = "0206"
                strCompare = "4206"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = Mid(strData, 1, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteA = 0.7812 * (iByteA - 128)
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0106, using its own command pair.
    ''' </summary>
    Private Function Get0107(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "0107"
                strCompare = "4107"
            ElseIf iFreezeFrame = True Then
                strCommand = "0207"
                strCompare = "4207"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = Mid(strData, 1, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteA = 0.7812 * (iByteA - 128)
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0106, using its own command pair.
    ''' </summary>
    Private Function Get0108(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "0108"
                strCompare = "4108"
            ElseIf iFreezeFrame = True Then
                strCommand = "0208"
                strCompare = "4208"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = Mid(strData, 1, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteA = 0.7812 * (iByteA - 128)
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0106, using its own command pair.
    ''' </summary>
    Private Function Get0109(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "0109"
                strCompare = "4109"
            ElseIf iFreezeFrame = True Then
                strCommand = "0209"
                strCompare = "4209"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = Mid(strData, 1, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteA = 0.7812 * (iByteA - 128)
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Triples the one data byte. For example, 'FF' gives 765.
    ''' </summary>
    Private Function Get010A(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "010A"
                strCompare = "410A"
            ElseIf iFreezeFrame = True Then
                strCommand = "020A"
                strCompare = "420A"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = strData
            iByteA = Convert.ToInt64(byteA, 16)
            iByteA = 3 * iByteA
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Returns the one data byte as a decimal number. For example, '64' gives 100.
    ''' </summary>
    Private Function Get010B(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "010B"
                strCompare = "410B"
            ElseIf iFreezeFrame = True Then
                strCommand = "020B"
                strCompare = "420B"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = strData
            iByteA = Convert.ToInt64(byteA, 16)
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Combines two bytes as 0.25 * (256A + B). For example, '1A F8' is 26 and 248: 26 * 256 + 248
    ''' = 6904, and a quarter of that is 1726.
    ''' </summary>
    Private Function Get010C(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "010C"
                strCompare = "410C"
            ElseIf iFreezeFrame = True Then
                strCommand = "020C"
                strCompare = "420C"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Long
            Dim iByteB As Long
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            ' The Double product is rounded into the Integer iResult, so fractions are lost. For
            ' example, 6905 gives 1726.25, stored as 1726.
            iResult = 0.25 * (iByteA * 256 + iByteB)
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Returns the one data byte as a decimal number, the same way Get010B does.
    ''' </summary>
    Private Function Get010D(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "010D"
                strCompare = "410D"
            ElseIf iFreezeFrame = True Then
                strCommand = "020D"
                strCompare = "420D"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = strData
            iByteA = Convert.ToInt64(byteA, 16)
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Halves the one data byte and subtracts 64.
    ''' </summary>
    Private Function Get010E(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "010E"
                strCompare = "410E"
            ElseIf iFreezeFrame = True Then
                strCommand = "020E"
                strCompare = "420E"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = strData
            ' byteA is a String, so this line stores the byte's decimal text, and the next line
            ' converts it back to a number. For example, '90' becomes '144', and 0.5 * 144 - 64
            ' gives 8.
            byteA = Convert.ToInt64(byteA, 16)
            iByteA = 0.5 * byteA - 64
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Subtracts 40 from the one data byte, the same way Get0105 does.
    ''' </summary>
    Private Function Get010F(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "010F"
                strCompare = "410F"
            ElseIf iFreezeFrame = True Then
                strCommand = "020F"
                strCompare = "420F"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = strData
            iByteA = Convert.ToInt64(byteA, 16)
            iByteA = iByteA - 40
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Combines two bytes as (256A + B) / 100. For example, '01 F4' is 500 and gives 5; '0A 5C' is
    ''' 2652 and gives 26.52, which rounds to 27 in the Integer.
    ''' </summary>
    Private Function Get0110(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "0110"
                strCompare = "4110"
            ElseIf iFreezeFrame = True Then
                strCommand = "0210"
                strCompare = "4210"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Long
            Dim iByteB As Long
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            ' Rounding happens when the Double is assigned to iResult, so every result is a whole
            ' number.
            iResult = 0.01 * (256 * iByteA + iByteB)
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Scales the one data byte by 0.3922. For example, 'FF' gives 100.011, stored as 100; '80'
    ''' gives 50.2016, stored as 50.
    ''' </summary>
    Private Function Get0111(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Dim iResult As Integer
        Try
            If iFreezeFrame = False Then
                strCommand = "0111"
                strCompare = "4111"
            ElseIf iFreezeFrame = True Then
                strCommand = "0211"
                strCompare = "4211"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim iByteA As Long
            byteA = strData
            iByteA = Convert.ToInt64(byteA, 16)
            ' Because iByteA is a Long, the scaled value is rounded here, before it reaches
            ' iResult.
            iByteA = 0.3922 * iByteA
            iResult = iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' iResult is a Double here, so the fraction is kept: the value is 0.005 times the first data
    ''' byte. For example, '8C' is 140 and gives 0.7; '00' gives 0.
    ''' </summary>
    Private Function Get0114(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Try
            If iFreezeFrame = False Then
                strCommand = "0114"
                strCompare = "4114"
            ElseIf iFreezeFrame = True Then
                strCommand = "0214"
                strCompare = "4214"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Double
            Dim iByteB As Double
            Dim iResult As Double
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            iResult = 0.005 * iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0114, using its own command pair.
    ''' </summary>
    Private Function Get0115(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Try
            If iFreezeFrame = False Then
                strCommand = "0115"
                strCompare = "4115"
            ElseIf iFreezeFrame = True Then
                strCommand = "0215"
                strCompare = "4215"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Double
            Dim iByteB As Double
            Dim iResult As Double
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            iResult = 0.005 * iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0114, using its own command pair.
    ''' </summary>
    Private Function Get0116(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Try
            If iFreezeFrame = False Then
                strCommand = "0116"
                strCompare = "4116"
            ElseIf iFreezeFrame = True Then
                strCommand = "0216"
                strCompare = "4216"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Double
            Dim iByteB As Double
            Dim iResult As Double
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            iResult = 0.005 * iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0114, using its own command pair.
    ''' </summary>
    Private Function Get0117(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Try
            If iFreezeFrame = False Then
                strCommand = "0117"
                strCompare = "4117"
            ElseIf iFreezeFrame = True Then
                strCommand = "0217"
                strCompare = "4217"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Double
            Dim iByteB As Double
            Dim iResult As Double
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            iResult = 0.005 * iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0114, using its own command pair.
    ''' </summary>
    Private Function Get0118(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Try
            If iFreezeFrame = False Then
                strCommand = "0118"
                strCompare = "4118"
            ElseIf iFreezeFrame = True Then
                strCommand = "0218"
                strCompare = "4218"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Double
            Dim iByteB As Double
            Dim iResult As Double
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            iResult = 0.005 * iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0114, using its own command pair.
    ''' </summary>
    Private Function Get0119(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Try
            If iFreezeFrame = False Then
                strCommand = "0119"
                strCompare = "4119"
            ElseIf iFreezeFrame = True Then
                strCommand = "0219"
                strCompare = "4219"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Double
            Dim iByteB As Double
            Dim iResult As Double
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            iResult = 0.005 * iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0114, using its own command pair.
    ''' </summary>
    Private Function Get011A(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Try
            If iFreezeFrame = False Then
                strCommand = "011A"
                strCompare = "411A"
            ElseIf iFreezeFrame = True Then
                strCommand = "021A"
                strCompare = "421A"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Double
            Dim iByteB As Double
            Dim iResult As Double
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            iResult = 0.005 * iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function
    ''' <summary>
    ''' Decodes the same way as Get0114, using its own command pair.
    ''' </summary>
    Private Function Get011B(ByVal iFreezeFrame As Boolean) As String
        Dim strData As String
        Dim strCommand As String
        Dim strCompare As String
        Try
            If iFreezeFrame = False Then
                strCommand = "011B"
                strCompare = "411B"
            ElseIf iFreezeFrame = True Then
                strCommand = "021B"
                strCompare = "421B"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            strData = strWorkingData
            If IsBadResult(strData) = True Then
                RaiseEvent GetPIDCompleted(strCommand, -54545454)
                Return -54545454
            End If
            strData = StripString(strData, strCommand)
            strData = Replace(strData, strCompare, "")
            Dim byteA As String
            Dim byteB As String
            Dim iByteA As Double
            Dim iByteB As Double
            Dim iResult As Double
            byteA = Mid(strData, 1, 2)
            byteB = Mid(strData, 3, 2)
            iByteA = Convert.ToInt64(byteA, 16)
            iByteB = Convert.ToInt64(byteB, 16)
            iResult = 0.005 * iByteA
            RaiseEvent GetPIDCompleted(strCommand, iResult)
            Return iResult

        Catch ex As Exception
            ' An Error occured.
            RaiseEvent GetPIDCompleted(strCommand, -54545454)
            Return -54545454
        End Try
    End Function

    ''' <summary>
    ''' Returns decoded trouble codes joined by commas, built from the reply lines that start with
    ''' the mode's reply header. Each four hex digits form one code, and a group of all zeros ends
    ''' the list early. A bad reply returns an empty string; an exception is shown in a message box
    ''' and the function then returns Nothing.
    ''' </summary>
    Private Function GetErrorCodes(ByVal IFreezeFrame As Boolean) As String Implements iInterface.iOBDInterface.GetErrorCodes
        Dim iNumberOfCodes As Integer
        Dim strCommand, strCompare As String
        Try
            If IFreezeFrame = False Then
                strCommand = "03"
                strCompare = "43"
            ElseIf IFreezeFrame = True Then
                ' The freeze frame form reads PID 02 of mode 02, the code that caused the freeze
                ' frame, instead of mode 03, and its reply goes through the same two-byte decoding.
                strCommand = "0202"
                strCompare = "4202"
            End If
            SendInput(strCommand)
            While Not booFoundEnd
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            End While
            Dim strData As String
            Dim strByteOne, strByteTwo As String
            Dim iByteOne, iByteTwo As Int64
            Dim strBits As String
            Dim strCurrentCode As String
            strData = strWorkingData
            ' Since ELMs don't eliminate responsible ECU's, we are going to look for the 
            ' Proper header. All messages from OBD will have the preceeding characters
            ' replaced, and we'll be left with a blank string
            If IsBadResult(strData) = True Then
                Return ""
            End If
            ' The header is taken off only where it starts a reply line, so the same digits inside
            ' a code stay; the echo, blank lines and the prompt carry no code data.
            Dim strLine As String, strCodeData As String = ""
            ' Spaces and line feeds are removed first, then the text is cut at carriage returns.
            ' For example, '43 01 33 00 00 00 00' CR CR '>' yields the line '43013300000000',
            ' which contributes '013300000000'.
            For Each strLine In Split(Replace(Replace(strData, " ", ""), vbLf, ""), vbCr)
                If strLine.StartsWith(strCompare) Then strCodeData &= Mid(strLine, Len(strCompare) + 1)
            Next
            strData = strCodeData
            ' The division is done in floating point and rounded into an Integer. The example
            ' above has 12 digits, which gives 3 groups.
            iNumberOfCodes = Len(strData) / 4
            For i As Integer = 0 To iNumberOfCodes - 1
                ' Group i covers characters 4i+1 to 4i+4: two hex digits for each byte.
                strByteOne = Mid(strData, (4 * i) + 1, 2)
                strByteTwo = Mid(strData, (4 * i) + 3, 2)
                iByteOne = Convert.ToInt64(strByteOne, 16)
                strByteOne = Convert.ToString(iByteOne, 2)
                iByteTwo = Convert.ToInt64(strByteTwo, 16)
                strByteTwo = Convert.ToString(iByteTwo, 2)
                ' Both bytes are padded to eight bits so that their sixteen digits line up with
                ' the bit positions GetTroubleCode reads.
                If strByteOne.Length < 8 Then strByteOne = JustifyByte(strByteOne)
                If strByteTwo.Length < 8 Then strByteTwo = JustifyByte(strByteTwo)
                strBits = strByteOne & strByteTwo
                ' Val reads the sixteen 0/1 digits as a decimal number, so it is 0 only when every
                ' bit is 0. In the example, the second group '0000' stops the loop and 'P0133' is
                ' returned.
                If Val(strBits) <> 0 Then
                    ' With no groups at all, or a zero first group, strCurrentCode is never
                    ' assigned and Nothing is returned.
                    If i = 0 Then
                        strCurrentCode = GetTroubleCode(strBits)
                    Else
                        ' Later codes are appended after a comma, so two groups read
                        ' 'P0133,P0420'-style.
                        strCurrentCode = strCurrentCode & "," & GetTroubleCode(strBits)
                    End If
                Else
                    Return strCurrentCode
                End If
            Next
            Return strCurrentCode
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Sends mode 04 and waits for the wait to end. The reply is not examined, so True comes back
    ''' even after a TIMEOUT or DISCONNECT.
    ''' </summary>
    Public Function ResetMIL() As Boolean Implements iInterface.iOBDInterface.ResetMIL
        Dim strCommand As String
        strCommand = "04" ' Erase Trouble Codes Command
        SendInput(strCommand)
        While Not booFoundEnd
            System.Windows.Forms.Application.DoEvents()
            Thread.Sleep(1)
        End While
        Return True
    End Function
    ''' <summary>
    ''' Turns sixteen bits (two bytes, top bit first) into a five-character code. Bits 1-2 pick the
    ''' letter, bits 3-4 the first digit, and the rest give three four-bit hex digits. For example,
    ''' '0000000100110011' gives P, 0, 1, 3 and 3, which is P0133.
    ''' </summary>
    Private Function GetTroubleCode(ByVal Code As String) As String
        Dim strCode, strDigit1, strDigit2, strDigit3, strDigit4 As String
        strCode = Mid(Code, 1, 2)
        Select Case strCode
            Case "00"
                strCode = "P"
            Case "01"
                strCode = "C"
            Case "10"
                strCode = "B"
            Case "11"
                strCode = "U"
        End Select
        ' Two bits give a value from 0 to 3, so this digit is always numeric.
        strDigit1 = Mid(Code, 3, 2)
        ' Assigning the Int64 to a String stores decimal text, which Val reads back in the test
        ' below.
        strDigit1 = Convert.ToInt64(strDigit1, 2)
        If Val(strDigit1) > 9 Then strDigit1 = Chr(Val(strDigit1) + 55)
        strDigit2 = Mid(Code, 5, 4)
        strDigit2 = Convert.ToInt64(strDigit2, 2)
        ' Values 10 to 15 become letters: Chr(10 + 55) is 'A' and Chr(12 + 55) is 'C'. For
        ' example, nibble '1100' gives C.
        If Val(strDigit2) > 9 Then strDigit2 = Chr(Val(strDigit2) + 55)
        strDigit3 = Mid(Code, 9, 4)
        strDigit3 = Convert.ToInt64(strDigit3, 2)
        If Val(strDigit3) > 9 Then strDigit3 = Chr(Val(strDigit3) + 55)
        strDigit4 = Mid(Code, 13, 4)
        strDigit4 = Convert.ToInt64(strDigit4, 2)
        If Val(strDigit4) > 9 Then strDigit4 = Chr(Val(strDigit4) + 55)
        ' The letter and four digits are simply joined, so the code is always five characters when
        ' the input has sixteen bits.
        Return strCode & strDigit1 & strDigit2 & strDigit3 & strDigit4
    End Function

End Class
