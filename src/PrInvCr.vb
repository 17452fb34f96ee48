' Prints a Crystal Reports document as soon as the form loads. A fixed query fills a typed DataSet
' from a database view, the DataSet is bound as the report's data source, and the report is
' printed at once.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.data
Imports System.Data.SqlClient
Public Class PrInvCr
    Dim dr As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlDataAdapter
    Dim conn2 As New SqlConnection(General.connstr)
    Dim msg, title As String
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult

    Private Sub PrInvCr_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rptReportObj As New EInvP
        Dim gstr, commandstring As String
        Dim da As SqlDataAdapter
        Dim ds As New DataSet1

        da = New SqlDataAdapter("Select  * from vw_prQrCodeEinvDet where snoinv=575341", conn2)
        ' The timeout is given in seconds, so this allows 500 seconds for the view.
        da.SelectCommand.CommandTimeout = 500
        ' The table name given here must match the name the report expects, or the report finds no
        ' rows. Fill opens and closes the closed connection by itself.
        da.Fill(ds, "vw_prQrCodeEinvDet")
        da.Dispose()
        rptReportObj.SetDataSource(ds)

        ' This prints one collated copy, and start and end pages of 0 mean all pages.
        rptReportObj.PrintToPrinter(1, True, 0, 0)
    End Sub
End Class
