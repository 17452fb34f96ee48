''' <summary>
''' Holds one machine's camera connection and channel settings as plain serializable properties,
''' which are loaded and saved from the database or an XML file.
''' </summary>
<Serializable> _
Public Class CameraSettingsData
    Public Property CameraHost As String
    Public Property CameraPort As Integer
    Public Property CameraUser As String
    Public Property CameraPassword As String
    Public Property Channel1 As Integer
    Public Property Channel2 As Integer
    Public Property StreamSubtype As Integer
End Class
