' Stand-in for the OBD-II adapter and the car behind it, which can't be had here.
' Usage: mono ObdSim.exe <device-path> [elm|mobydic] [seconds-into-cycle]
' It opens the device (e.g. the obd.pty end of a socat pseudo-terminal pair) and answers on it
' until the line ends.

Public Module Program
    Public Function Main(args As String()) As Integer
        If args.Length < 1 OrElse args.Length > 3 Then Return Usage()
        Dim kind As String = If(args.Length >= 2, LCase(args(1)), "elm")
        If kind <> "elm" AndAlso kind <> "mobydic" Then Return Usage()
        Dim offset As Double = 0
        If args.Length = 3 AndAlso Not Double.TryParse(args(2), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, offset) Then Return Usage()

        Dim car As New SimCar(DateTime.Now.AddSeconds(-offset))
        Try
            Using s As FileStream = OpenDevice(args(0))
                Console.WriteLine("ObdSim {0} on {1}, car started {2:o}", kind, args(0), car.StartTime)
                Console.Out.Flush()
                Serve(car, kind, s)
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("ObdSim: " & ex.Message)
            Return 1
        End Try
        Return 0
    End Function

    ''' <summary>Opens a device file (a pseudo-terminal) for blocking reads and writes.</summary>
    Public Function OpenDevice(path As String) As FileStream
        Return New FileStream(path, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
    End Function

    ''' <summary>Serves the stream as kind "elm" or "mobydic" until it ends.</summary>
    Public Sub Serve(car As SimCar, kind As String, s As Stream)
        If LCase(kind) = "mobydic" Then
            Call New MobyDicAdapter(car).Serve(s)
        Else
            Call New ElmAdapter(car).Serve(s)
        End If
    End Sub

    Private Function Usage() As Integer
        Console.Error.WriteLine("usage: mono ObdSim.exe <device-path> [elm|mobydic] [seconds-into-cycle]")
        Return 2
    End Function
End Module
