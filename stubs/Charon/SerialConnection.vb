' Stand-in for the commercial serial library Charon.Communications.SerialConnection, which can't be
' had here. It holds only the members the adapter drivers call, and does the serial work on the
' port's device file (a relative name such as COM1 is the file or link of that name in the working
' folder). The file is opened non-blocking, so ReadByte and ReadToEnd never wait: they give -1 and
' "" when nothing is waiting. A device that is gone (the far end of the line closed) makes reads and
' writes throw an IOException. Mono's SerialPort can't open a pseudo-terminal, so this talks to the
' device through the C library.
Public Class SerialConnection
    Implements IDisposable

    Private Const O_RDWR As Integer = &H2
    Private Const O_NOCTTY As Integer = &H100
    Private Const O_NONBLOCK As Integer = &H800
    ''' <summary>The C library's "nothing waiting" error of a non-blocking read or write.</summary>
    Private Const EAGAIN As Integer = 11

    <DllImport("libc", EntryPoint:="open")> Private Shared Function NativeOpen(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="read", SetLastError:=True)> Private Shared Function NativeRead(ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="write", SetLastError:=True)> Private Shared Function NativeWrite(ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="close")> Private Shared Function NativeClose(ByVal fd As Integer) As Integer
    End Function

    Private _Handle As Integer = -1

    Public Property LicenseKey As String
    Public Property PortName As String = "COM1"
    Public Property BaudRate As Integer = 9600

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return _Handle >= 0
        End Get
    End Property

    Public Sub Open()
        If IsOpen Then Throw New InvalidOperationException("The port " & PortName & " is already open.")
        If Not File.Exists(PortName) Then Throw New IOException("The port " & PortName & " does not exist.")
        ' Raw 8-bit line at the chosen speed, without echo.
        Dim Settings As Process = Process.Start(New ProcessStartInfo("stty", "-F " & PortName & " " & BaudRate & " raw -echo") With {.UseShellExecute = False})
        Settings.WaitForExit()
        _Handle = NativeOpen(PortName, O_RDWR Or O_NOCTTY Or O_NONBLOCK)
        If _Handle < 0 Then Throw New IOException("The port " & PortName & " could not be opened.")
    End Sub

    Public Sub Close()
        If IsOpen Then NativeClose(_Handle)
        _Handle = -1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

    Public Sub Write(ByVal Text As String)
        Dim Data As Byte() = Encoding.GetEncoding(28591).GetBytes(Text)
        Write(Data, 0, Data.Length)
    End Sub

    Public Sub Write(ByVal Buffer As Byte(), ByVal Offset As Integer, ByVal Count As Integer)
        If Not IsOpen Then Throw New InvalidOperationException("The port " & PortName & " is not open.")
        Dim Rest(Count - 1) As Byte
        Array.Copy(Buffer, Offset, Rest, 0, Count)
        Do While Rest.Length > 0
            Dim Written As Integer = NativeWrite(_Handle, Rest, New IntPtr(Rest.Length)).ToInt32()
            If Written > 0 Then
                Rest = Rest.Skip(Written).ToArray()
            Else
                CheckDevice(Written)
                Threading.Thread.Sleep(1)
            End If
        Loop
    End Sub

    ''' <summary>
    ''' The next waiting byte, or -1 when none is waiting.
    ''' </summary>
    Public Function ReadByte() As Integer
        If Not IsOpen Then Throw New InvalidOperationException("The port " & PortName & " is not open.")
        Dim Data(0) As Byte
        Dim Count As Integer = NativeRead(_Handle, Data, New IntPtr(1)).ToInt32()
        If Count = 1 Then Return Data(0)
        CheckDevice(Count)
        Return -1
    End Function

    ''' <summary>
    ''' Everything waiting, as text with one character a byte; "" when nothing is waiting.
    ''' </summary>
    Public Function ReadToEnd() As String
        If Not IsOpen Then Throw New InvalidOperationException("The port " & PortName & " is not open.")
        Dim Text As New StringBuilder
        Dim Data(4095) As Byte
        Dim Count As Integer = NativeRead(_Handle, Data, New IntPtr(Data.Length)).ToInt32()
        Do While Count > 0
            Text.Append(Encoding.GetEncoding(28591).GetString(Data, 0, Count))
            Count = NativeRead(_Handle, Data, New IntPtr(Data.Length)).ToInt32()
        Loop
        If Text.Length = 0 Then CheckDevice(Count)
        Return Text.ToString()
    End Function

    ''' <summary>
    ''' Throws when a read or write gave Count for a device that is gone: a read of 0 bytes (the far
    ''' end closed) or an error other than "nothing waiting".
    ''' </summary>
    Private Sub CheckDevice(ByVal Count As Integer)
        If Count = 0 OrElse (Count < 0 AndAlso Marshal.GetLastWin32Error() <> EAGAIN) Then Throw New IOException("The port " & PortName & " is gone.")
    End Sub

End Class
