''' <summary>
''' Holds the weighbridge API settings as strings: base URL, ids and both tokens.
''' </summary>
Public Class WeighbridgeApiSettingsData

    Public Property BaseUrl As String
    Public Property WBId As String
    Public Property LesseeId As String
    Public Property MineralId As String
    Public Property RefreshToken As String
    Public Property ApiToken As String

End Class
