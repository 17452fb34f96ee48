' The printed e-invoice (INV): the bound vw_prQrCodeEinvDet rows laid out by the report engine under this heading.
Public Class EInvP
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Protected Overrides ReadOnly Property Title As String
        Get
            Return "Tax Invoice"
        End Get
    End Property
End Class
