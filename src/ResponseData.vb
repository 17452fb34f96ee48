''' <summary>
''' Carries four String properties, status_cd, data, rek and hmac, with no logic.
''' </summary>
Public Class ResponseData
    Public Property status_cd As String
    Public Property data As String
    Public Property rek As String
    Public Property hmac As String
End Class
