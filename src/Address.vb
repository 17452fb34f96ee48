''' <summary>
''' Holds address values as plain String properties with no logic; Address carries addr and ntr,
''' while AddressDetail holds eleven separate strings.
''' </summary>
Public Class Address
    Public Property addr As String
    Public Property ntr As String
End Class

Public Class AddressDetail
    ''' <summary>
    ''' Properties never assigned stay Nothing, not empty strings.
    ''' </summary>
    Public Property bnm As String
    Public Property st As String
    Public Property loc As String
    Public Property bno As String
    Public Property stcd As String
    Public Property dst As String
    Public Property city As String
    Public Property flno As String
    Public Property lt As String
    Public Property pncd As String
    Public Property lg As String
End Class
