''' <summary>
''' Each adapter driver against the stand-in adapter on a socat pair, through the serial
''' replacement, as the program uses it: through iOBDInterface.
''' </summary>
<Collection("Serial")>
Public Class DriverTests

    ''' <summary>Seconds into the drive cycle where the car is accelerating hard.</summary>
    Private Const Accelerating As Double = 15

    Private Shared Function Connect(ByVal kind As String) As iInterface.iOBDInterface
        Dim Driver As iInterface.iOBDInterface
        If kind = "elm" Then Driver = New ELM.ELMInterface Else Driver = New mOByDic.mOByDicInterface
        Driver.COMClass = New COM.COMCLass
        Driver.Connect()
        Return Driver
    End Function

    <Theory, InlineData("elm", "ELM327v1.5"), InlineData("mobydic", "mOByDic CAN 11")>
    Public Sub HardwareIdNamesTheAdapter(ByVal kind As String, ByVal expected As String)
        Using New Bench(kind)
            Dim Driver = Connect(kind)
            Assert.Equal(expected, Driver.GetHardwareID)
            Driver.Disconnect()

            ' The same driver connects again after a Disconnect.
            Assert.True(Driver.Connect())
            Assert.Equal(expected, Driver.GetHardwareID)
            Driver.Disconnect()
        End Using
    End Sub

    <Theory, InlineData("elm"), InlineData("mobydic")>
    Public Sub LivePIDsFollowTheCar(ByVal kind As String)
        Using Line As New Bench(kind)
            Dim Car = Line.HoldAt(Accelerating)
            Dim Driver = Connect(kind)
            Assert.InRange(CDbl(Driver.GetPID("010C")), Car.Rpm - 1, Car.Rpm + 1)
            Assert.InRange(CDbl(Driver.GetPID("010D")), Car.SpeedKmh - 0.5, Car.SpeedKmh + 0.5)
            Driver.Disconnect()
        End Using
    End Sub

    ''' <summary>
    ''' P0443's bytes (04 43) hold the ELM reply's header 43; P0133 set the freeze frame.
    ''' </summary>
    <Theory, InlineData("elm"), InlineData("mobydic")>
    Public Sub TroubleCodesReadClearedAndReadEmpty(ByVal kind As String)
        Using Line As New Bench(kind)
            Line.Car.AddCode("P0443")
            Dim Driver = Connect(kind)
            Dim Lamp As Boolean, Count As Integer
            AddHandler Driver.MILStatusChanged, Sub(IsLampOn, ErrorCodes)
                                                    Lamp = IsLampOn
                                                    Count = ErrorCodes
                                                End Sub
            Assert.True(Driver.GetIsMILOn(False))
            Assert.True(Lamp)
            Assert.Equal(3, Count)
            Assert.Equal("P0133,P0301,P0443", Driver.GetErrorCodes(False))
            Assert.Equal("P0133", Driver.GetErrorCodes(True))

            Assert.True(Driver.ResetMIL())
            Assert.False(Driver.GetIsMILOn(False))
            Assert.False(Lamp)
            Assert.Equal(0, Count)
            Assert.True(String.IsNullOrEmpty(Driver.GetErrorCodes(False)))
            Driver.Disconnect()
        End Using
    End Sub

    ''' <summary>
    ''' The car's monitors: misfire, fuel system and components complete; catalyst and evaporative
    ''' system incomplete; O2 sensor, O2 heater and EGR complete; the rest unsupported.
    ''' </summary>
    <Theory, InlineData("elm"), InlineData("mobydic")>
    Public Sub ReadinessListsEachMonitor(ByVal kind As String)
        Using New Bench(kind)
            Dim Driver = Connect(kind)
            Assert.Equal("0,0,0,2,1,2,1,2,2,0,0,0", Driver.GetTestResults())
            Driver.Disconnect()
        End Using
    End Sub

    <Theory, InlineData("elm", "ATZ", "ELM327 v1.5"), InlineData("mobydic", "05", "mOByDic > 00 40"), InlineData("mobydic", "0300", "mOByDic > 01 33 03 01 00 00")>
    Public Sub RawCommandReplyReachesDataReceived(ByVal kind As String, ByVal command As String, ByVal reply As String)
        Using New Bench(kind)
            Dim Driver = Connect(kind)
            Dim Received As String = ""
            AddHandler Driver.DataReceived, Sub(Value)
                                                SyncLock Driver
                                                    Received &= Value
                                                End SyncLock
                                            End Sub
            Driver.SendInput(command)
            Dim Until As Date = Now.AddSeconds(5)
            Do Until Received.Contains(reply) OrElse Now > Until
                Thread.Sleep(10)
            Loop
            Assert.Contains(reply, Received)
            Driver.Disconnect()
        End Using
    End Sub

    ''' <summary>
    ''' The line goes (the far end closes) while a request waits for its reply: reading the port
    ''' then fails on every pass, and the request still times out with the link reported down.
    ''' </summary>
    <Theory, InlineData("elm"), InlineData("mobydic")>
    Public Sub RequestPendingWhenTheLineGoesTimesOut(ByVal kind As String)
        Using Line As New Bench(Nothing)
            Dim Driver = Connect(kind)
            Dim Connected As Boolean = True
            AddHandler Driver.ConnectionStatusChanged, Sub(Value) Connected = Value
            Dim Request As New Thread(Sub() Driver.GetPID("010C")) With {.IsBackground = True}
            Request.Start()
            Thread.Sleep(500)
            ' Ending the bench closes the line's far end.
            Line.Dispose()
            Dim Ended As Boolean = Request.Join(20000)
            Driver.Disconnect()
            Assert.True(Ended)
            Assert.False(Connected)
        End Using
    End Sub

    ''' <summary>
    ''' 0112 is a PID neither driver handles; 0116 one the car doesn't report (NO DATA).
    ''' </summary>
    <Theory, InlineData("elm", "0112"), InlineData("mobydic", "0112"), InlineData("elm", "0116"), InlineData("mobydic", "0116")>
    Public Sub PIDWithoutAValueGivesTheBadReading(ByVal kind As String, ByVal pid As String)
        Using New Bench(kind)
            Dim Driver = Connect(kind)
            Dim Completed As String = Nothing
            AddHandler Driver.GetPIDCompleted, Sub(Address, Value) Completed = Value
            Assert.Equal("-54545454", Driver.GetPID(pid))
            Assert.Equal("-54545454", Completed)
            Driver.Disconnect()
        End Using
    End Sub

End Class
