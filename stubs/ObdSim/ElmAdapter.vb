' Stand-in for an ELM-style text adapter and the car behind it, which can't be had here. It
' answers each CR-ended command line the way the ELM driver decodes it (PROTOCOL.md):
' echo, reply lines, an empty line and the ">" prompt, headers off, one ECU.

Public Class ElmAdapter
    Public Const Identity As String = "ELM327 v1.5"

    Public ReadOnly Car As SimCar
    ''' <summary>Echo of each command line (ATE0 / ATE1; ATZ turns it back on).</summary>
    Public Echo As Boolean = True

    Public Sub New(car As SimCar)
        Me.Car = car
    End Sub

    ''' <summary>
    ''' The whole reply text to one command line given without its CR, e.g. "010C" gives
    ''' "010C" CR "41 0C 1A F8" CR CR "&gt;".
    ''' </summary>
    Public Function Reply(line As String) As String
        Dim sb As New StringBuilder
        If Echo Then sb.Append(line & vbCr)
        For Each l As String In Answer(line)
            sb.Append(l & vbCr)
        Next
        sb.Append(vbCr & ">")
        Return sb.ToString()
    End Function

    ''' <summary>The reply lines to one command, without echo or prompt.</summary>
    Public Function Answer(line As String) As List(Of String)
        Dim cmd As String = UCase(Replace(line, " ", ""))
        Dim lines As New List(Of String)
        If cmd = "" Then Return lines
        If cmd.StartsWith("AT") Then
            Select Case cmd.Substring(2)
                Case "Z", "WS"
                    Echo = True
                    lines.Add("")
                    lines.Add(Identity)
                Case "I" : lines.Add(Identity)
                Case "@1" : lines.Add("OBDII to RS232 Interpreter")
                Case "E0" : Echo = False : lines.Add("OK")
                Case "E1" : Echo = True : lines.Add("OK")
                Case "RV" : lines.Add(If(Car.Current().Rpm > 0, "14.1V", "12.6V"))
                Case "DP" : lines.Add("ISO 15765-4 (CAN 11/500)")
                Case "DPN" : lines.Add("6")
                Case Else : lines.Add("OK")
            End Select
            Return lines
        End If

        ' An odd trailing digit is the ELM's "number of replies" hint, which changes nothing here.
        If cmd.Length Mod 2 = 1 AndAlso cmd.Length > 2 Then cmd = cmd.Substring(0, cmd.Length - 1)
        Dim req As Byte() = ParseHex(cmd)
        If req Is Nothing Then
            lines.Add("?")
            Return lines
        End If

        Dim mode As Byte = req(0)
        Select Case mode
            Case 1, 2
                Dim data As Byte() = Nothing
                If req.Length >= 2 Then
                    data = If(mode = 1, Car.Mode1Data(req(1)), Car.Mode2Data(req(1)))
                End If
                If data Is Nothing Then
                    lines.Add("NO DATA")
                Else
                    lines.Add(HexLine(mode + &H40, req(1), data))
                End If
            Case 3
                Dim codes As Byte() = Car.CodeBytes()
                For i As Integer = 0 To codes.Length - 1 Step 6
                    Dim part(5) As Byte
                    Array.Copy(codes, i, part, 0, 6)
                    lines.Add(HexLine(&H43, Nothing, part))
                Next
            Case 4
                Car.ClearCodes()
                lines.Add("44")
            Case Else
                lines.Add("NO DATA")
        End Select
        Return lines
    End Function

    ''' <summary>Reads command lines from the stream and writes replies until it ends.</summary>
    Public Sub Serve(s As Stream)
        Dim buf(255) As Byte
        Dim line As New StringBuilder
        Try
            Do
                Dim n As Integer = s.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                For i As Integer = 0 To n - 1
                    Dim ch As Char = ChrW(buf(i))
                    If ch = vbCr Then
                        Dim outBytes As Byte() = Encoding.ASCII.GetBytes(Reply(line.ToString()))
                        line.Clear()
                        s.Write(outBytes, 0, outBytes.Length)
                        s.Flush()
                    ElseIf AscW(ch) >= 32 AndAlso AscW(ch) < 127 Then
                        If line.Length < 200 Then line.Append(ch)
                    End If
                Next
            Loop
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Shared Function ParseHex(cmd As String) As Byte()
        If cmd.Length < 2 OrElse cmd.Length Mod 2 = 1 Then Return Nothing
        Dim bytes(cmd.Length \ 2 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            If Not Byte.TryParse(cmd.Substring(2 * i, 2), Globalization.NumberStyles.AllowHexSpecifier, Nothing, bytes(i)) Then Return Nothing
        Next
        Return bytes
    End Function

    ''' <summary>"41 0C 1A F8": service byte, the PID when given, then the data.</summary>
    Private Shared Function HexLine(service As Integer, pid As Byte?, data As Byte()) As String
        Dim parts As New List(Of String)
        parts.Add(service.ToString("X2"))
        If pid.HasValue Then parts.Add(pid.Value.ToString("X2"))
        For Each b As Byte In data
            parts.Add(b.ToString("X2"))
        Next
        Return String.Join(" ", parts)
    End Function
End Class
