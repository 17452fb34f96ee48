' The printed credit or debit note (CRN/DBN): the bound vw_prQrCodeEinvDet rows laid out by the report engine under this heading.
Public Class EInvPCDN
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Protected Overrides ReadOnly Property Title As String
        Get
            Return "Credit / Debit Note"
        End Get
    End Property
End Class
