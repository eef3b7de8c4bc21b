''' <summary>
''' A serial line without hardware: a socat pseudo-terminal pair in a folder of its own, COM1 at
''' the program's end and obd.pty at the far end, where the stand-in adapter answers for a
''' simulated car. The folder becomes the working folder, so "COM1" names the port.
''' </summary>
Public Class Bench
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "garleno-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Car As New ObdSim.SimCar(DateTime.Now)
    Private ReadOnly _OldFolder As String = Environment.CurrentDirectory
    Private _Socat As Process

    ''' <summary>
    ''' kind is "elm" or "mobydic"; Nothing leaves COM1 without an adapter behind it.
    ''' </summary>
    Public Sub New(ByVal kind As String)
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        _Socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=COM1 pty,raw,echo=0,link=obd.pty") With {.UseShellExecute = False, .WorkingDirectory = Folder})
        Dim Until As Date = Now.AddSeconds(10)
        Do Until File.Exists(Path.Combine(Folder, "COM1")) AndAlso File.Exists(Path.Combine(Folder, "obd.pty")) OrElse Now > Until
            Thread.Sleep(20)
        Loop
        If kind IsNot Nothing Then
            Dim Device As FileStream = ObdSim.Program.OpenDevice(Path.Combine(Folder, "obd.pty"))
            Dim Adapter As New Thread(Sub() ObdSim.Program.Serve(Car, kind, Device)) With {.IsBackground = True}
            Adapter.Start()
        End If
    End Sub

    ''' <summary>
    ''' Holds the car's clock still at a moment of its drive cycle, so a reading can be compared
    ''' with the car.
    ''' </summary>
    Public Function HoldAt(ByVal CycleSeconds As Double) As ObdSim.CarState
        Dim Moment As DateTime = Car.StartTime.AddSeconds(CycleSeconds)
        Car.Clock = Function() Moment
        Return Car.StateAt(Moment)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = _OldFolder
        If Not _Socat.HasExited Then _Socat.Kill()
        _Socat.WaitForExit()
    End Sub

End Class
