''' <summary>
''' Holds serial port settings as plain serializable values, with Parity, StopBits and Handshake
''' kept as text rather than enum values, and with flags and timeouts.
''' </summary>
<Serializable> _
Public Class PortSettingsData
    Public Property PortName As String
    Public Property BaudRate As Integer
    Public Property DataBits As Integer
    Public Property Parity As String
    Public Property StopBits As String
    Public Property Handshake As String
    Public Property RtsEnable As Boolean
    Public Property DtrEnable As Boolean
    Public Property ReadTimeout As Integer
    Public Property ReceivedBytesThreshold As Integer
End Class
