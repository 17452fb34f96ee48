''' <summary>
''' Refreshes ReportViewer1 on load so that its report renders at once.
''' </summary>
Public Class PrTestRep
    Private Sub PrTestRep_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ReportViewer1.RefreshReport()
    End Sub
End Class
