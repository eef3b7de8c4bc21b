' Holds three serializable settings, a port, baud rate and timeout, which default to 1, 9600 and
' 100 and are read and written through properties that do no checks.
Option Strict On
<Serializable()> Public Class COMCLass
    Private _Port As String = CStr(1)
    Private _BaudRate As Integer = 9600
    Private _Timeout As Integer = 100

    Public Property Port() As Integer
        Get
            ' The port is stored as text but exposed as an integer, so CInt turns the stored "1"
            ' back into 1.
            Return CInt(_Port)
        End Get
        Set(ByVal Value As Integer)
            _Port = CStr(Value)
        End Set
    End Property

    Public Property BaudRate() As Integer
        Get
            Return _BaudRate
        End Get
        Set(ByVal Value As Integer)
            _BaudRate = Value
        End Set
    End Property

    Public Property Timeout() As Integer
        Get
            Return _Timeout
        End Get
        Set(ByVal Value As Integer)
            _Timeout = Value
        End Set
    End Property
End Class
