''' <summary>
''' Holds one machine's weighbridge name, code and service address and login, plus an active flag,
''' as serializable properties.
''' </summary>
<Serializable> _
Public Class ErawannaMasterData
    Public Property WeighbridgeName As String
    Public Property WeighbridgeCode As String
    Public Property ErawannaUrl As String
    Public Property ErawannaUser As String
    Public Property ErawannaPassword As String
    Public Property IsActive As Boolean
End Class
