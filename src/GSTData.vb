''' <summary>
''' Holds one record as twenty String auto-properties with no methods or checks, so any property
''' never assigned stays Nothing.
''' </summary>
Public Class GSTData
    ''' <summary>
    ''' pradr and adadr are typed String rather than Address or AddressDetail, so here they hold
    ''' text only.
    ''' </summary>
    Public Property pradr As String
    Public Property gstin As String
    Public Property lgnm As String
    Public Property stj As String
    Public Property loc As String
    Public Property st As String
    Public Property dst As String
    Public Property adadr As String
    Public Property addr As String
    Public Property ctj As String
    Public Property rgdt As String
    Public Property ctb As String
    Public Property dty As String
    Public Property nba As String
    Public Property sts As String
    Public Property cxdt As String
    Public Property lstupdt As String
    Public Property stjCd As String
    Public Property ctjCd As String
    Public Property tradeNam As String
End Class
