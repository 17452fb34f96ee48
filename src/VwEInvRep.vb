' Shows non-cancelled or cancelled sales invoices for a date range in a local RDLC report,
' filtered by the choice in cmbTax, and can also write a wider sales view to an XML file. Button1
' calls jaipapa, which points the viewer at a report file beside the executable, replaces its data
' sources with the first table from GetSalesData, and refreshes. GetSalesData picks one of six
' queries by combo index and binds both date pickers and the combo text as parameters. The form
' sets index 0 on load and re-enables the main form's menu item when it closes.
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Data.SqlClient
Imports System.Globalization


Public Class VwEInvRep
    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of Stream)

    Dim dr As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    Dim cmd6 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmdsql2 As SqlCommand
    Dim cmdsqlveh As SqlCommand
    Dim bindingSource1 As New BindingSource
    Dim dataAdapter As New SqlDataAdapter
    Dim vatrate As Double
    Dim fy As String
    Dim nowyr, nowyr1
    ''' <summary>
    ''' conn2 serves both queries; SqlDataAdapter.Fill opens a closed connection and closes it again
    ''' afterwards, so no explicit Open is needed.
    ''' </summary>
    Private conn2 As SqlConnection = New SqlConnection(CStr(connstr))
    Dim conn As SqlConnection = New SqlConnection(CStr(connstr))
    Dim errint As Double = 0
    Dim vchtyp As String = ""
    Dim msg As String
    Dim title As String
    Dim timelt, wtlimit As Object
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult
    Dim dostr As Integer = 0
    Dim DataReader As SqlDataReader
    Dim DataReader2 As SqlDataReader
    Dim DataReaderveh As SqlDataReader
    Dim dttime As DateTime
    Dim value2
    Dim valdt As Double = 0
    Dim unikvchno As Double = 0
    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer
    Dim SQL As String

    Private Sub Button3_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        jaipapa()
    End Sub
    ''' <summary>
    ''' Runs in local processing mode, so the report is rendered from the RDLC file and data
    ''' supplied here rather than by a report server.
    ''' </summary>
    Sub jaipapa()
        ReportViewer1.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
        Dim local As LocalReport = ReportViewer1.LocalReport
        Dim pathb As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        System.IO.Path.Combine(pathb, "vwsalesAllEInv.rdlc")
        ReportViewer1.LocalReport.ReportPath = System.IO.Path.Combine(pathb, "vwsalesAllEInv.rdlc")
        ReportViewer1.LocalReport.DataSources.Clear()
        ' The name vwsale must match the dataset name defined inside the RDLC, otherwise the
        ' report has no data; clearing first stops a second click from adding a duplicate source.
        ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("vwsale", GetSalesData().Tables(0)))
        ReportViewer1.DocumentMapCollapsed = True
        ReportViewer1.RefreshReport()
    End Sub

    Private Function GetSalesData()
        Dim sqlQuery As String
        Dim ds As New DataSet
        ' The branches differ in salestatus (null or cancelled), whether partygstcd is exactly 15
        ' characters, whether irnnostr is present, and sometimes einvyn. For example, index 1
        ' keeps uncancelled rows whose partygstcd length is not 15 and that have no irnnostr.
        ' Index 5 drops every filter but status and date. Any other index leaves sqlQuery unset.
        If cmbTax.SelectedIndex = 0 Then
            sqlQuery = "SELECT @tinnop as tinnop,inamt=0, @appdt1 as frmdt,@appdt2 as todt,  * from vw_saledatamast where salestatus is null and  len(partygstcd)=15 and irnnostr is not null  and InvDt between @appdt1 and @appdt2 order by snosale"
        ElseIf cmbTax.SelectedIndex = 1 Then
            sqlQuery = "SELECT @tinnop as tinnop, inamt=0,@appdt1 as frmdt,@appdt2 as todt,  * from vw_saledatamast where salestatus is null and  len(partygstcd)<>15 and irnnostr is  null and InvDt between @appdt1 and @appdt2 order by snosale"
        ElseIf cmbTax.SelectedIndex = 2 Then
            sqlQuery = "SELECT @tinnop as tinnop, inamt=0,@appdt1 as frmdt,@appdt2 as todt,  * from vw_saledatamast where salestatus is null and  len(partygstcd)=15 and irnnostr is  null and einvyn='y' and InvDt between @appdt1 and @appdt2 order by snosale"
        ElseIf cmbTax.SelectedIndex = 3 Then
            sqlQuery = "SELECT @tinnop as tinnop, inamt=0,@appdt1 as frmdt,@appdt2 as todt,  * from vw_saledatamast where salestatus='cancelled' and len(partygstcd)=15 and irnnostr is not null and einvyn='y' and InvDt between @appdt1 and @appdt2 order by snosale"
        ElseIf cmbTax.SelectedIndex = 4 Then
            sqlQuery = "SELECT @tinnop as tinnop, inamt=0,@appdt1 as frmdt,@appdt2 as todt,  * from vw_saledatamast where salestatus='cancelled' and len(partygstcd)<>15 and irnnostr is  null and InvDt between @appdt1 and @appdt2 order by snosale"
        ElseIf cmbTax.SelectedIndex = 5 Then
            sqlQuery = "SELECT @tinnop as tinnop, inamt=0,@appdt1 as frmdt,@appdt2 as todt,  * from vw_saledatamast where salestatus is null  and InvDt between @appdt1 and @appdt2 order by snosale"
        End If

        Dim cmd As SqlCommand = New SqlCommand(sqlQuery, conn2)
        ' Dates are sent as text with a two-digit day, three-letter English month and two-digit
        ' year, so the time of day is dropped and SQL Server must convert the string for the
        ' BETWEEN comparison.
        cmd.Parameters.Add(New SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd.Parameters.Add(New SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        ' The combo text comes back unchanged as a tinnop column on every row, alongside frmdt,
        ' todt and a zero inamt.
        cmd.Parameters.Add(New SqlParameter("@tinnop", cmbTax.Text))
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(ds, "SalesData")
        da.Dispose()
        cmd.Dispose()
        Return ds
    End Function
    ''' <summary>
    ''' Uses the same date range on vw_saledatamastallTr, ordered by invidnew2, and writes the whole
    ''' DataSet as XML to the root of drive D. The file name comes from the current time down to the
    ''' second, so two exports in the same second target the same path.
    ''' </summary>
    Sub exporttoxml()

        Dim warnings As Warning() = Nothing
        Dim streamIds As String() = Nothing
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim extension As String = Nothing
        Dim deviceInfo As String
        Dim bytes As Byte()

        Dim ds As New DataSet
        Dim sqlQuery As String

        sqlQuery = "SELECT  @appdt1 as frmdt,inamt=0,@appdt2 as todt,  * from vw_saledatamastallTr where salestatus is null and InvDt between @appdt1 and @appdt2 order by invidnew2"

        Dim cmd As SqlCommand = New SqlCommand(sqlQuery, conn2)
        cmd.Parameters.Add(New SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd.Parameters.Add(New SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(ds, "SalesData")
        Dim FILENAME As String = "D:\" & Now.ToString("ddMMMyyHHmmss") & "XML.xml"
        ' Set false only when WriteXml throws, so the success message appears only after the file
        ' was written.
        Dim written As Boolean = True
        Try
            ds.WriteXml(FILENAME)
        Catch ex As Exception
            written = False
            MsgBox(ex.Message)
        End Try
        da.Dispose()
        cmd.Dispose()
        If conn.State = ConnectionState.Open Then conn.Close()
        If written Then
            MsgBox("Entry Written  to File:-" & FILENAME)
        End If
    End Sub

    Private Sub VwEInvRep_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Selecting index 0 gives GetSalesData a query before the first click; the empty Catch
            ' ignores a failure such as a combo with no items.
            cmbTax.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub VwEInvRep_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        frmMain.EinvoiceReportToolStripMenuItem.Enabled = True
    End Sub
End Class
