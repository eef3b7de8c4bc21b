' Stand-in for a mOByDic binary adapter and the car behind it, which can't be had here. It
' answers the byte protocol the way the mOByDic driver decodes it (PROTOCOL.md): command 05 gives
' the hardware id, any other lone command byte gives 06 and makes the next two bytes a
' [mode, pid] request, answered with a 02 N d0..dN-1 frame.

Public Class MobyDicAdapter
    ''' <summary>Hardware id bytes after 05: 00 40 reads as "mOByDic CAN 11".</summary>
    Public Const ProtocolHi As Byte = &H0
    Public Const ProtocolLo As Byte = &H40
    ''' <summary>Header bytes d0..d2 of every data frame (priority, target, source).</summary>
    Public Shared ReadOnly Header As Byte() = {&H48, &H6B, &H10}

    Public ReadOnly Car As SimCar
    Private ReadOnly _request As New List(Of Byte)
    Private _awaitRequest As Boolean

    Public Sub New(car As SimCar)
        Me.Car = car
    End Sub

    ''' <summary>True after a lone command byte, while the two request bytes are awaited.</summary>
    Public ReadOnly Property AwaitingRequest As Boolean
        Get
            Return _awaitRequest
        End Get
    End Property

    ''' <summary>Takes one received byte; returns the bytes to send back (maybe none).</summary>
    Public Function Feed(b As Byte) As Byte()
        If _awaitRequest Then
            _request.Add(b)
            If _request.Count < 2 Then Return New Byte() {}
            _awaitRequest = False
            Dim mode As Byte = _request(0), pid As Byte = _request(1)
            _request.Clear()
            Return Answer(mode, pid)
        End If
        If b = 5 Then Return {5, ProtocolHi, ProtocolLo}
        _awaitRequest = True
        Return {6}
    End Function

    ''' <summary>The frame answering one [mode, pid] request.</summary>
    Public Function Answer(mode As Byte, pid As Byte) As Byte()
        Select Case mode
            Case 1, 2
                Dim data As Byte() = If(mode = 1, Car.Mode1Data(pid), Car.Mode2Data(pid))
                If data Is Nothing Then Return NoData()
                Dim body As New List(Of Byte) From {CByte(mode + &H40), pid}
                body.AddRange(data)
                Return Frame(body)
            Case 3
                ' Three codes at most fit the driver's d4..d9.
                Dim body As New List(Of Byte) From {&H43}
                Dim codes As Byte() = Car.CodeBytes()
                For i As Integer = 0 To 5
                    body.Add(codes(i))
                Next
                Return Frame(body)
            Case 4
                Car.ClearCodes()
                Return Frame(New List(Of Byte) From {&H44})
        End Select
        Return NoData()
    End Function

    Private Shared Function NoData() As Byte()
        Return {2, 0}
    End Function

    Private Shared Function Frame(body As List(Of Byte)) As Byte()
        Dim f As New List(Of Byte) From {2, CByte(Header.Length + body.Count)}
        f.AddRange(Header)
        f.AddRange(body)
        Return f.ToArray()
    End Function

    ''' <summary>Reads bytes from the stream and writes replies until it ends.</summary>
    Public Sub Serve(s As Stream)
        Dim buf(255) As Byte
        Try
            Do
                Dim n As Integer = s.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                For i As Integer = 0 To n - 1
                    Dim reply As Byte() = Feed(buf(i))
                    If reply.Length > 0 Then
                        s.Write(reply, 0, reply.Length)
                        s.Flush()
                    End If
                Next
            Loop
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        End Try
    End Sub
End Class
