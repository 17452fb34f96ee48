Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Globalization

''' <summary>
''' Shows the sales (not cancelled) between dtp1 and dtp2 in vwsales.rdlc, with the company heading.
''' </summary>
Public Class VwSales
    ''' <summary>
    ''' The connection string is read when the form is created, so Sub Main must already have loaded
    ''' connstr.
    ''' </summary>
    Dim conn2 As New SqlConnection(connstr)

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Local mode renders the rdlc file on this machine with the data supplied below, without a
        ' report server.
        ReportViewer1.ProcessingMode = ProcessingMode.Local
        Dim myCurrentDir As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        ' The report file is looked up beside the exe, not in the working directory.
        ReportViewer1.LocalReport.ReportPath = System.IO.Path.Combine(myCurrentDir, "vwsales.rdlc")
        ' Clearing first keeps a second click from adding a second vwsale source.
        ReportViewer1.LocalReport.DataSources.Clear()
        ' "vwsale" must match the dataset name inside the report definition.
        ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("vwsale", GetSalesData().Tables(0)))
        ReportViewer1.DocumentMapCollapsed = True
        ReportViewer1.RefreshReport()
    End Sub

    Private Function GetSalesData() As DataSet
        Dim vwds As New DataSet
        ' The company heading goes in as parameters and comes back as the same constant columns on
        ' every row, so the report prints it from this one dataset. Rows with a salestatus are
        ' left out, and between includes both end dates.
        Dim strSql As String = "SELECT @ourlegalnm as [OurLegalNm],@ouradd1 as [OurAdd1],@ouradd2 as [OurAdd2],@ourpincd as [OurPinCd],@ourph as [OurPh],@ourgstno as [OurGStNo],@appdt1 as frmdt,@appdt2 as todt, * from vw_saledatamast where salestatus is null and InvDt between @appdt1 and @appdt2 order by invidnew"
        Dim cmd As New SqlCommand(strSql, conn2)
        ' Month abbreviations come from the invariant culture, so the date text does not depend on
        ' the machine's regional settings.
        cmd.Parameters.Add(New SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd.Parameters.Add(New SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        ' Prefixing "" turns a Nothing field into an empty string, so each parameter always has a
        ' value.
        cmd.Parameters.Add(New SqlParameter("@ourlegalnm", "" & OurLegalNmPr))
        cmd.Parameters.Add(New SqlParameter("@ouradd1", "" & ouradd1pr))
        cmd.Parameters.Add(New SqlParameter("@ouradd2", "" & ouradd2pr))
        cmd.Parameters.Add(New SqlParameter("@ourpincd", "" & ourpincdpr))
        cmd.Parameters.Add(New SqlParameter("@ourph", "" & ourphnopr))
        cmd.Parameters.Add(New SqlParameter("@ourgstno", "" & ourgstnopr))
        Dim da As New SqlDataAdapter(cmd)
        ' Fill opens conn2 when it is closed and closes it again afterwards.
        da.Fill(vwds, "SalesData")
        da.Dispose()
        cmd.Dispose()
        Return vwds
    End Function

    Private Sub VwSales_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' This re-enables the menu item on frmMain's default instance, which lets the report be
        ' opened again.
        frmMain.ViewSalesToolStripMenuItem1.Enabled = True
    End Sub
End Class
