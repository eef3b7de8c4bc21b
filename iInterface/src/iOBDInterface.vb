''' <summary>
''' What the program asks of an OBD adapter driver. ELMInterface and mOByDicInterface implement it,
''' and frmMain talks to whichever one is chosen through it.
''' </summary>
Public Interface iOBDInterface

    Event GetPIDCompleted(ByVal iPIDAddress As String, ByVal iValue As String)
    Event QueryStatusChanged(ByVal iStarted As Boolean, ByVal iValue As String)
    Event ErrorReceived(ByVal iClass As String, ByVal iMethod As String, ByVal iException As Exception)
    Event DataReceived(ByVal iValue As String)
    Event MILStatusChanged(ByVal iIsLampOn As Boolean, ByVal iErrorCodes As Integer)
    Event ConnectionStatusChanged(ByVal iIsConnectionEnabled As Boolean)

    Function Connect() As Boolean
    Function Disconnect() As Boolean
    Function SendInput(ByVal iInput As String) As String
    Property COMClass() As COM.COMCLass
    ReadOnly Property Name() As String
    ReadOnly Property ShowCOMSettings() As Boolean
    ReadOnly Property GetHardwareID() As String
    Function GetIsMILOn(ByVal iFreezeFrame As Boolean) As Boolean
    Function GetTestResults() As String
    Function GetPID(ByVal iPIDAddress As String) As String
    Function GetErrorCodes(ByVal iFreezeFrame As Boolean) As String
    Function ResetMIL() As Boolean

End Interface
