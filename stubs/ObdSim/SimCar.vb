' Stand-in for the car (and the adapter in front of it) that can't be had here: a simulated car
' driving a repeating cycle on the wall clock, with stored trouble codes and a freeze frame.
' Every reply the stand-in adapters give is computed from this car.

''' <summary>
''' The car's physical state at one moment. Encode turns it into the data bytes of a PID, using
''' the SAE J1979 scalings the drivers decode (PROTOCOL.md).
''' </summary>
Public Class CarState
    Public Time As DateTime
    ''' <summary>Seconds since the car's start time (negative before it).</summary>
    Public Elapsed As Double
    ''' <summary>Seconds into the current drive cycle, 0 to SimCar.CycleSeconds.</summary>
    Public CycleTime As Double
    ''' <summary>"idle", "accelerate", "slow" or "stopped".</summary>
    Public Phase As String
    Public SpeedKmh As Double
    ''' <summary>Metres driven since the start time: the integral of SpeedKmh over time.</summary>
    Public DistanceM As Double
    Public Rpm As Double
    Public LoadPct As Double
    Public CoolantC As Double
    Public IntakeC As Double
    Public FuelPressureKPa As Double
    Public ManifoldKPa As Double
    Public TimingDeg As Double
    Public MafGs As Double
    Public ThrottlePct As Double
    Public ShortTrimB1 As Double
    Public LongTrimB1 As Double
    Public ShortTrimB2 As Double
    Public LongTrimB2 As Double
    ''' <summary>O2 sensor volts for PIDs 14 to 1B: bank 1 sensors 1-4, then bank 2 sensors 1-4.</summary>
    Public O2Volts(7) As Double

    ''' <summary>
    ''' Data bytes (after the PID echo) for a physical PID 04-11 or 14-1B; Nothing for any other.
    ''' </summary>
    Public Function Encode(pid As Byte) As Byte()
        Select Case pid
            Case &H4 : Return {B(LoadPct * 255 / 100)}
            Case &H5 : Return {B(CoolantC + 40)}
            Case &H6 : Return {Trim(ShortTrimB1)}
            Case &H7 : Return {Trim(LongTrimB1)}
            Case &H8 : Return {Trim(ShortTrimB2)}
            Case &H9 : Return {Trim(LongTrimB2)}
            Case &HA : Return {B(FuelPressureKPa / 3)}
            Case &HB : Return {B(ManifoldKPa)}
            Case &HC : Return Word(Rpm * 4)
            Case &HD : Return {B(SpeedKmh)}
            Case &HE : Return {B((TimingDeg + 64) * 2)}
            Case &HF : Return {B(IntakeC + 40)}
            Case &H10 : Return Word(MafGs * 100)
            Case &H11 : Return {B(ThrottlePct * 255 / 100)}
            Case &H14 To &H1B
                Dim i As Integer = pid - &H14
                ' Byte B is the short-term trim this sensor drives; FF where it drives none.
                Dim trimByte As Byte = &HFF
                If i = 0 Then trimByte = B(ShortTrimB1 * 1.28 + 128)
                If i = 4 Then trimByte = B(ShortTrimB2 * 1.28 + 128)
                Return {B(O2Volts(i) / 0.005), trimByte}
        End Select
        Return Nothing
    End Function

    Private Shared Function B(v As Double) As Byte
        Return CByte(Math.Max(0, Math.Min(255, Math.Round(v))))
    End Function

    Private Shared Function Trim(pct As Double) As Byte
        Return B(pct / 0.78125 + 128)
    End Function

    Private Shared Function Word(v As Double) As Byte()
        Dim w As Integer = CInt(Math.Max(0, Math.Min(65535, Math.Round(v))))
        Return {CByte(w \ 256), CByte(w Mod 256)}
    End Function
End Class

''' <summary>
''' The simulated car. Its drive cycle repeats every CycleSeconds from StartTime:
''' at rest until IdleEnd, full-throttle acceleration until AccelEnd (the quarter mile falls at
''' QuarterMileTime), slowing to a stop at StopAt, then at rest until the cycle ends.
''' </summary>
Public Class SimCar
    Public Const CycleSeconds As Double = 80
    Public Const IdleEnd As Double = 6
    Public Const AccelEnd As Double = 28
    Public Const StopAt As Double = 60
    ''' <summary>Top speed the acceleration tends to, km/h, and its time constant, s.</summary>
    Public Const VMax As Double = 180
    Public Const Tau As Double = 8
    Public Const QuarterMileM As Double = 402.336

    Public ReadOnly StartTime As DateTime
    ''' <summary>The wall clock the car runs on; tests may replace it to hold time still.</summary>
    Public Clock As Func(Of DateTime) = Function() DateTime.Now

    Private ReadOnly _codes As New List(Of String)
    Private _freeze As CarState
    Private _freezeCode As String
    Private _monitorsReset As Boolean

    Public Sub New()
        Me.New(DateTime.Now)
    End Sub

    ''' <summary>
    ''' A car started at startTime, with P0133 and P0301 stored (MIL on). The freeze frame was taken
    ''' one cycle before the start, during the hard acceleration, when P0133 was set.
    ''' </summary>
    Public Sub New(startTime As DateTime)
        Me.StartTime = startTime
        AddCode("P0133", startTime.AddSeconds(16 - CycleSeconds))
        AddCode("P0301", startTime.AddSeconds(40 - CycleSeconds))
    End Sub

#Region "Drive cycle"
    ''' <summary>Speed at the end of the acceleration, km/h (about 168.5).</summary>
    Public Shared ReadOnly Property TopSpeed As Double
        Get
            Return VMax * (1 - Math.Exp(-(AccelEnd - IdleEnd) / Tau))
        End Get
    End Property

    ''' <summary>Speed in km/h at a time into the cycle.</summary>
    Public Shared Function SpeedAtCycle(c As Double) As Double
        If c < IdleEnd Then Return 0
        If c < AccelEnd Then Return VMax * (1 - Math.Exp(-(c - IdleEnd) / Tau))
        If c < StopAt Then Return TopSpeed * (1 + Math.Cos(Math.PI * (c - AccelEnd) / (StopAt - AccelEnd))) / 2
        Return 0
    End Function

    ''' <summary>Metres covered from the start of the cycle: the exact integral of SpeedAtCycle.</summary>
    Public Shared Function DistanceAtCycle(c As Double) As Double
        If c <= IdleEnd Then Return 0
        If c < AccelEnd Then
            Dim s As Double = c - IdleEnd
            Return VMax / 3.6 * (s - Tau * (1 - Math.Exp(-s / Tau)))
        End If
        Dim d1 As Double = DistanceAtCycle(AccelEnd - 0.0000000001)
        Dim span As Double = StopAt - AccelEnd
        Dim u As Double = Math.Min(c, StopAt) - AccelEnd
        Return d1 + TopSpeed / 3.6 * (u / 2 + span / (2 * Math.PI) * Math.Sin(Math.PI * u / span))
    End Function

    ''' <summary>Seconds into the cycle at which the car has covered a quarter mile (about 20.8).</summary>
    Public Shared Function QuarterMileTime() As Double
        Dim lo As Double = IdleEnd, hi As Double = AccelEnd
        For i As Integer = 1 To 60
            Dim m As Double = (lo + hi) / 2
            If DistanceAtCycle(m) < QuarterMileM Then lo = m Else hi = m
        Next
        Return (lo + hi) / 2
    End Function

    Public Function Current() As CarState
        Return StateAt(Clock())
    End Function

    Public Function StateAt(t As DateTime) As CarState
        Dim st As New CarState
        st.Time = t
        st.Elapsed = (t - StartTime).TotalSeconds
        Dim laps As Double = Math.Floor(st.Elapsed / CycleSeconds)
        Dim c As Double = st.Elapsed - laps * CycleSeconds
        st.CycleTime = c
        st.SpeedKmh = SpeedAtCycle(c)
        st.DistanceM = laps * DistanceAtCycle(CycleSeconds) + DistanceAtCycle(c)

        Dim th As Double = 0            ' throttle opening 0..1
        Dim fuelCut As Boolean = False
        If c < IdleEnd Then
            st.Phase = "idle"
            st.Rpm = 780 + 25 * Math.Sin(2 * Math.PI * c / 3.1)
            st.ManifoldKPa = 32
        ElseIf c < AccelEnd Then
            st.Phase = "accelerate"
            th = Math.Min(1, (c - IdleEnd) / 0.3)
            ' One tall gear and a slipping launch: rpm rises all the way through the run.
            st.Rpm = 1300 + 31 * st.SpeedKmh
            st.ManifoldKPa = 32 + 66 * th
        ElseIf c < StopAt Then
            st.Phase = "slow"
            st.Rpm = 780 + 16 * st.SpeedKmh
            st.ManifoldKPa = 22 + 10 * (1 - st.SpeedKmh / TopSpeed)
            fuelCut = st.Rpm > 1500
        Else
            st.Phase = "stopped"
            st.Rpm = 780 + 25 * Math.Sin(2 * Math.PI * c / 3.1)
            st.ManifoldKPa = 32
        End If
        Dim openLoop As Boolean = th > 0.8 OrElse fuelCut

        st.ThrottlePct = 12 + 80 * th
        st.LoadPct = st.ManifoldKPa / 101 * 95
        st.MafGs = st.Rpm * 0.0295 * 0.85 * st.ManifoldKPa / 101
        st.TimingDeg = 6 + 0.004 * st.Rpm - 10 * th
        st.CoolantC = 88 + 4 * Math.Sin(2 * Math.PI * (c - 15) / CycleSeconds)
        st.IntakeC = 24 + 16 * Math.Exp(-st.SpeedKmh / 40) + 3 * th
        st.FuelPressureKPa = 300 + 45 * th
        st.LongTrimB1 = 3.9 + 2.3 * st.LoadPct / 100
        st.LongTrimB2 = -2.3 + 1.6 * st.LoadPct / 100

        If openLoop Then
            st.ShortTrimB1 = 0
            st.ShortTrimB2 = 0
            Dim up As Double = If(fuelCut, 0.06, 0.86)
            Dim down As Double = If(fuelCut, 0.12, 0.78)
            st.O2Volts = {up, down, 0.7, 0.6, up, down, 0.7, 0.6}
        Else
            st.ShortTrimB1 = 1.5 + 3 * Math.Sin(2 * Math.PI * c / 2.6)
            st.ShortTrimB2 = -1 + 2.5 * Math.Sin(2 * Math.PI * c / 1.1 + 1)
            ' Bank 1 sensor 1 switches slowly (the P0133 fault); bank 2 sensor 1 switches briskly.
            st.O2Volts = {0.45 + 0.4 * Math.Sin(2 * Math.PI * c / 2.6),
                          0.62 + 0.05 * Math.Sin(2 * Math.PI * c / 9),
                          0.55 + 0.03 * Math.Sin(2 * Math.PI * c / 13),
                          0.5 + 0.02 * Math.Sin(2 * Math.PI * c / 17),
                          0.45 + 0.4 * Math.Sin(2 * Math.PI * c / 1.1 + 1),
                          0.64 + 0.04 * Math.Sin(2 * Math.PI * c / 8),
                          0.56 + 0.03 * Math.Sin(2 * Math.PI * c / 11),
                          0.51 + 0.02 * Math.Sin(2 * Math.PI * c / 19)}
        End If
        Return st
    End Function
#End Region

#Region "Trouble codes"
    ''' <summary>A copy of the stored codes, e.g. {"P0133", "P0301"}.</summary>
    Public ReadOnly Property Codes As List(Of String)
        Get
            SyncLock _codes
                Return New List(Of String)(_codes)
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property MilOn As Boolean
        Get
            SyncLock _codes
                Return _codes.Count > 0
            End SyncLock
        End Get
    End Property

    ''' <summary>The car's state when the first stored code was set; Nothing when none is stored.</summary>
    Public ReadOnly Property FreezeFrame As CarState
        Get
            Return _freeze
        End Get
    End Property

    ''' <summary>The code that caused the freeze frame; Nothing when none is stored.</summary>
    Public ReadOnly Property FreezeCode As String
        Get
            Return _freezeCode
        End Get
    End Property

    ''' <summary>Stores a code (e.g. "P0420"); the first one stored takes the freeze frame at setAt.</summary>
    Public Sub AddCode(code As String, Optional setAt As DateTime? = Nothing)
        SyncLock _codes
            code = UCase(code)
            If _codes.Contains(code) Then Return
            _codes.Add(code)
            If _freeze Is Nothing Then
                _freeze = StateAt(If(setAt, Clock()))
                _freezeCode = code
            End If
        End SyncLock
    End Sub

    ''' <summary>What mode 04 does: codes, MIL and freeze frame cleared, monitors back to incomplete.</summary>
    Public Sub ClearCodes()
        SyncLock _codes
            _codes.Clear()
            _freeze = Nothing
            _freezeCode = Nothing
            _monitorsReset = True
        End SyncLock
    End Sub

    ''' <summary>"P0133" -> {&amp;H01, &amp;H33}: letter in bits 15-14, then the four digits.</summary>
    Public Shared Function EncodeCode(code As String) As Byte()
        Dim letter As Integer = "PCBU".IndexOf(Char.ToUpper(code(0)))
        Dim v As Integer = letter * &H4000 + Convert.ToInt32(code.Substring(1, 4), 16)
        Return {CByte(v \ 256), CByte(v Mod 256)}
    End Function

    ''' <summary>The stored codes as bytes, two per code, zero-padded to a multiple of six.</summary>
    Public Function CodeBytes() As Byte()
        Dim bytes As New List(Of Byte)
        For Each code As String In Codes
            bytes.AddRange(EncodeCode(code))
        Next
        Do While bytes.Count = 0 OrElse bytes.Count Mod 6 <> 0
            bytes.Add(0)
        Loop
        Return bytes.ToArray()
    End Function

    ''' <summary>
    ''' PID 01 bytes A-D. A: MIL bit 7 and the code count. B: misfire, fuel system and components
    ''' supported and complete (spark ignition). C: catalyst, evaporative system, O2 sensor, O2 heater
    ''' and EGR supported. D: catalyst and evaporative incomplete, or every one after a clear.
    ''' </summary>
    Public Function StatusBytes() As Byte()
        Dim n As Integer = Math.Min(Codes.Count, 127)
        Dim a As Integer = n
        If n > 0 Then a = a Or &H80
        Return {CByte(a), &H7, &HE5, If(_monitorsReset, CByte(&HE5), CByte(&H5))}
    End Function
#End Region

#Region "PID replies"
    ''' <summary>PIDs this car answers (PID 02 in mode 02 only): it has O2 sensors 1 and 2 on each bank only.</summary>
    Public Shared Function Supported(pid As Byte) As Boolean
        Return pid <= 2 OrElse (pid >= &H4 AndAlso pid <= &H11) OrElse pid = &H14 OrElse pid = &H15 OrElse pid = &H18 OrElse pid = &H19
    End Function

    ''' <summary>Mode 01 data bytes (after the PID echo) now; Nothing means NO DATA.</summary>
    Public Function Mode1Data(pid As Byte) As Byte()
        Return Mode1Data(pid, Current())
    End Function

    ''' <summary>
    ''' Mode 01 data bytes for a given state; Nothing means NO DATA. PID 02, the code that caused the
    ''' freeze frame, is read in mode 02 only.
    ''' </summary>
    Public Function Mode1Data(pid As Byte, st As CarState) As Byte()
        If Not Supported(pid) OrElse pid = 2 Then Return Nothing
        Select Case pid
            Case 0
                Dim mask As UInteger = 0
                For p As Integer = 1 To 31
                    If Supported(CByte(p)) AndAlso p <> 2 Then mask = mask Or (1UI << (32 - p))
                Next
                Return {CByte(mask >> 24), CByte((mask >> 16) And 255), CByte((mask >> 8) And 255), CByte(mask And 255)}
            Case 1 : Return StatusBytes()
        End Select
        Return st.Encode(pid)
    End Function

    ''' <summary>Mode 02 (freeze frame) data bytes; Nothing (NO DATA) when no freeze frame is held.</summary>
    Public Function Mode2Data(pid As Byte) As Byte()
        Dim ff As CarState = _freeze
        Dim fc As String = _freezeCode
        If ff Is Nothing OrElse Not Supported(pid) OrElse pid = 0 Then Return Nothing
        Select Case pid
            Case 1 : Return {&H81, &H7, &HE5, &H5}
            Case 2 : Return EncodeCode(fc)
        End Select
        Return ff.Encode(pid)
    End Function
#End Region
End Class
