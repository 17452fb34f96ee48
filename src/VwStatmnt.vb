' Loads the ledger-statement screen: it fills the account combo, then shows or prints a ledger
' statement for the chosen account and date range, shows an all-account report, or exports rows to
' XML. Report data comes from stored procedures run with the two date pickers and the combo text.
' Printing works in two steps: Export renders the report into one in-memory EMF stream per page,
' and Print then replays those streams through PrintPage. Export must run first and reset the page
' index to zero, because Print and PrintPage only read m_streams and m_currentPageIndex and never
' rebuild them.
Imports System.IO
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.SqlClient
Imports EInvoicing.General
Imports System.Globalization
Public Class VwStatmnt
    ''' <summary>
    ''' Index of the next stream PrintPage draws; it must be zero before each Print call.
    ''' </summary>
    Private m_currentPageIndex As Integer
    ''' <summary>
    ''' Rendered pages in order, filled by CreateStream during Export and closed by Print.
    ''' </summary>
    Private m_streams As IList(Of Stream)
    Dim dr As SqlDataReader, cmd1 As SqlCommand, cmd2 As SqlCommand, cmd As SqlCommand, cmd3 As SqlCommand, cmd6 As SqlCommand, cmdsql As SqlCommand, cmdsql2 As SqlCommand, cmdsqlveh As SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlDataAdapter
    Dim vatrate As Double
    Dim SQL, fy As String, nowyr, nowyr1 As Object
    Dim conn2 As New SqlConnection(General.connstr)
    Dim conn As New SqlConnection(General.connstr)
    Dim errint As Double = 0
    Dim vchtyp As String = ""
    Dim msg As String
    Dim title As String
    Dim timelt, wtlimit As Object
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult
    Dim dostr As Integer = 0
    Dim DataReader, DataReader2, DataReaderveh As SqlDataReader
    Private dttime As DateTime
    Dim value2 As Object
    Dim valdt As Double = 0
    Dim unikvchno As Double = 0
    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer
    Private Sub VwSales_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Re-enables the main menu entry for this screen when the form closes.
        frmMain.LedgerStatementToolStripMenuItem.Enabled = True

    End Sub

    Private Sub VwSales_Load(sender As Object, e As EventArgs) Handles Me.Load
        bindComboStates()

    End Sub
    ''' <summary>
    ''' Binds the account combo to the rows of tblsupdet2, sorted by name, with sno as the value.
    ''' </summary>
    Sub bindComboStates()

        ' Fill opens and closes a closed connection itself, so the shared connection is closed
        ' first to leave it in a known state.
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        Dim sqlCmd As String = "SELECT [supfrm],sno FROM [tblsupdet2] ORDER BY supfrm"
        Dim cmd2 As SqlCommand = New SqlCommand(sqlCmd, conn)
        Dim da2 As SqlDataAdapter = New SqlDataAdapter(cmd2)
        Dim ds2 As DataTable = New DataTable("Publishers3")
        da2.Fill(ds2)
        Dim count2 As Integer = ds2.Rows.Count
        ' With no rows, the combo keeps whatever it held before.
        If count2 > 0 Then
            cmbBuyer.DataSource = ds2
            cmbBuyer.DisplayMember = "supfrm"
            cmbBuyer.ValueMember = "sno"
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub
    Sub jaipapa()
        msg = "Do you want to Export to XML ?"   ' Define message.

        ' Only a Yes answer exports; every other button falls through to the on-screen report.
        style = vbOKCancel + vbAbortRetryIgnore + vbQuestion + vbDefaultButton1
        title = "MsgBox Demonstration"
        response = MsgBox(msg, style, title)
        If response = MsgBoxResult.Yes Then    ' User chose Yes.
            exporttoxml()

        Else
            ' Local mode renders the RDLC file beside the executable with data supplied here, not
            ' from a report server.
            ReportViewer1.ProcessingMode = ProcessingMode.Local
            With ReportViewer1.LocalReport
                Dim path = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
                Dim reportPath = System.IO.Path.Combine(path, "LedgerStatement.rdlc")
                ReportViewer1.LocalReport.ReportPath = System.IO.Path.Combine(path, "LedgerStatement.rdlc")
                ReportViewer1.LocalReport.DataSources.Clear()
                ' The data source name must match the dataset name defined in the RDLC file, or
                ' the report finds no data.
                ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsStatementSale", GetSalesData2().Tables(0)))

            End With

            ReportViewer1.DocumentMapCollapsed = True
            ReportViewer1.RefreshReport()
        End If


    End Sub
    Private Function GetSalesData()
        Dim ds As New DataSet()

        Dim sqlCmd As String = "SELECT  @frmdt as frmdt, @todt as todt,  * from vw_saledatamastallTr where salestatus is null and taxnm=@taxnm" +
                " and InvDt between @appdt1 and @appdt2 order by invidnew"
        Dim cmd2 As SqlCommand = New SqlCommand(sqlCmd, conn2)

        ' Dates go as text with the invariant culture, two-digit day, three-letter English month
        ' and two-digit year, so the month name does not change with the user's regional settings.
        cmd2.Parameters.Add(New SqlParameter("@frmdt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd2.Parameters.Add(New SqlParameter("@todt", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd2.Parameters.Add(New SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd2.Parameters.Add(New SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd2)
        da.Fill(ds, "SalesData")
        da.Dispose()
        cmd2.Dispose()
        Return ds
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        msg = "Do you want to Print Sale Report?"   ' Define message.

        style = vbOKCancel + vbAbortRetryIgnore + vbQuestion + vbDefaultButton1
        title = "MsgBox Demonstration"
        response = MsgBox(msg, style, title)
        ' Only Yes prints; Cancel and the other buttons do nothing.
        If response = MsgBoxResult.Yes Then    ' User chose Yes.
            Run()
        ElseIf response = MsgBoxResult.Cancel Then    ' User chose Cancel.

        End If

    End Sub
    ''' <summary>
    ''' Builds a report outside the viewer, renders it to page streams, then sends them to the
    ''' default printer.
    ''' </summary>
    Sub Run()

        Dim path = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        Dim report As New LocalReport()

        Dim reportPath = System.IO.Path.Combine(path, "LedgerStatement.rdlc")
        report.ReportPath = System.IO.Path.Combine(path, "LedgerStatement.rdlc")
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        report.DataSources.Clear()
        report.DataSources.Add(New ReportDataSource("dsStatementSale", GetSalesData2().Tables(0)))
        Export(report)
        ' Export leaves the page index where the last print ended, so it is set back to zero to
        ' start printing at the first page.
        m_currentPageIndex = 0
        Print()
    End Sub
    ''' <summary>
    ''' A new PrinterSettings points at the system default printer; if reading its name throws, an
    ''' empty name is returned instead.
    ''' </summary>
    Public Shared Function DefaultPrinterName() As String
        Dim oPS As New System.Drawing.Printing.PrinterSettings

        Try
            DefaultPrinterName = oPS.PrinterName
        Catch ex As System.Exception
            DefaultPrinterName = ""
        Finally
            oPS = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Render calls this once for each page; it hands back a new memory stream and records it so
    ''' pages stay in render order.
    ''' </summary>
    Private Function CreateStream(
 ByVal name As String,
 ByVal fileNameExtension As String,
 ByVal encoding As System.Text.Encoding,
 ByVal mimeType As String,
 ByVal willSeek As Boolean) As System.IO.Stream
        ' One in-memory stream per rendered page.
        Dim stream As System.IO.Stream = New System.IO.MemoryStream()

        m_streams.Add(stream)
        Return stream
    End Function
    Private Sub Export(ByVal report As LocalReport)
        ' EMF output on letter-size pages with 0.2-inch margins gives vector pages that PrintPage
        ' can draw as metafiles.
        Dim deviceInfo As String =
 "<DeviceInfo>" &
 " <OutputFormat>EMF</OutputFormat>" &
 " <PageWidth>8.50in</PageWidth>" &
 " <PageHeight>11.0in</PageHeight>" &
 " <MarginTop>0.2in</MarginTop>" &
 " <MarginLeft>0.2in</MarginLeft>" &
 " <MarginRight>0.2in</MarginRight>" &
 " <MarginBottom>0.2in</MarginBottom>" &
 "</DeviceInfo>"
        Dim warnings() As Warning = Nothing
        m_streams = New List(Of Stream)
        report.Render("Image", deviceInfo, AddressOf CreateStream,
           warnings)
        ' Each stream is left at its end after rendering, so it is rewound for the Metafile
        ' constructor to read it from the start.
        For Each stream As System.IO.Stream In m_streams
            stream.Position = 0
        Next
    End Sub
    ''' <summary>
    ''' Draws the current page stream across the full page, then moves on and asks for another page
    ''' while streams remain.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object,
           ByVal ev As PrintPageEventArgs)
        Using pageImage As New Metafile(m_streams(m_currentPageIndex))
            ev.Graphics.DrawImage(pageImage, ev.PageBounds)
        End Using
        m_currentPageIndex += 1
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub
    Private Sub Print()
        Dim printerName As String = DefaultPrinterName()
        ' With nothing rendered there is nothing to print.
        If m_streams Is Nothing Or m_streams.Count = 0 Then
            Return
        End If
        Dim printDoc As New PrintDocument()
        printDoc.PrinterSettings.PrinterName = printerName
        Try
            ' An unknown printer name only writes a message to the console; the Finally block
            ' still closes the streams.
            If Not printDoc.PrinterSettings.IsValid Then
                Dim msg As String = String.Format(
 "Can't find printer ""{0}"".", printerName)
                Console.WriteLine(msg)
                Return
            End If
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            printDoc.Print()
        Finally
            ' The streams are closed after printing, so printing again needs a new Export.
            For Each stream As Stream In m_streams
                stream.Close()
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Shows the ledger statement for the chosen account and dates in the viewer.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ReportViewer1.ProcessingMode = ProcessingMode.Local
        With ReportViewer1.LocalReport
            Dim path = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            Dim reportPath = System.IO.Path.Combine(path, "LedgerStatement.rdlc")
            ReportViewer1.LocalReport.ReportPath = System.IO.Path.Combine(path, "LedgerStatement.rdlc")
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsStatementSale", GetSalesData2().Tables(0)))

        End With

        ReportViewer1.DocumentMapCollapsed = True
        ReportViewer1.RefreshReport()

    End Sub
    ''' <summary>
    ''' Runs the LedgStatement procedure with the two dates and the trimmed combo text, so the
    ''' account is matched by its displayed name and not by sno.
    ''' </summary>
    Private Function GetSalesData2()
        Dim dataCmd As New SqlCommand("LedgStatement")


        ' The adapter opens and closes this local connection during Fill, and the Using block
        ' disposes it afterwards.
        Using conn As New SqlConnection(General.connstr),
            da As New SqlDataAdapter()

            dataCmd.Connection = conn
            dataCmd.CommandType = CommandType.StoredProcedure
            da.SelectCommand = dataCmd

            Dim p1 As New SqlParameter("@date1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
            Dim p2 As New SqlParameter("@date2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
            Dim p3 As New SqlParameter("@achead", Trim(cmbBuyer.Text))
            dataCmd.Parameters.Add(p1)
            dataCmd.Parameters.Add(p2)
            dataCmd.Parameters.Add(p3)

            ' The procedure's first result set becomes table DataTable1, which callers read as
            ' Tables(0).
            Using ds As New DataSet()
                da.Fill(ds, "DataTable1")
                Return ds
            End Using
        End Using

    End Function

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

    End Sub

    ''' <summary>
    ''' Writes the selected account's unsold-status rows in the date range to a time-stamped XML
    ''' file in the root of drive D.
    ''' </summary>
    Sub exporttoxml()
        Dim warnings() As Warning = Nothing
        Dim streamIds() As String = Nothing
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim extension As String = Nothing
        Dim ds As New DataSet()

        ' The export holds the selected buyer's rows in the date range.
        Dim sqlCmd As String = "SELECT  @frmdt as frmdt, @todt as todt,  * from vw_saledatamastallTr where salestatus is null" +
                " and buyno=@buyno and InvDt between @appdt1 and @appdt2 order by invidnew"
        Dim cmd2 As SqlCommand = New SqlCommand(sqlCmd, conn2)

        cmd2.Parameters.Add(New SqlParameter("@frmdt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd2.Parameters.Add(New SqlParameter("@todt", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        ' With no selection, SelectedValue is Nothing and the parameter becomes DBNull; under
        ' standard NULL comparison buyno=NULL is not true, so no rows come back.
        cmd2.Parameters.Add(New SqlParameter("@buyno", If(cmbBuyer.SelectedValue, DBNull.Value)))
        cmd2.Parameters.Add(New SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd2.Parameters.Add(New SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd2)
        da.Fill(ds, "SalesData")
        ' The file name is the current time as two-digit day, three-letter month, two-digit year,
        ' then hours, minutes and seconds, so two exports in the same second share a name.
        Dim path As String = "D:\" + Now.ToString("ddMMMyyHHmmss") + "XML.xml"

        ' Set to False when WriteXml throws, so the success message only appears after the file is
        ' written.
        Dim written As Boolean = True
        Try
            ds.WriteXml(path)
        Catch ex As Exception
            written = False
            MsgBox(ex.Message)
        End Try
        da.Dispose()
        cmd2.Dispose()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        If written Then
            MsgBox("Entry Written  to File:-" & path)
        End If


    End Sub
    ''' <summary>
    ''' Copies the grid into a DataTable of strings, one column per grid column, and writes it as
    ''' XML to a time-stamped file on drive D.
    ''' </summary>
    Private Sub DATAGRIDVIEW_TO_EXCEL(ByVal DGV As DataGridView)
        Try
            Dim dt As DataTable = New DataTable

            For x As Integer = 0 To DGV.ColumnCount - 1
                dt.Columns.Add(DGV.Columns(x).Name.ToString)
            Next

            For i As Integer = 0 To DGV.Rows.Count - 1
                Dim row As DataRow = dt.NewRow

                For x As Integer = 0 To DGV.ColumnCount - 1
                    Try
                        ' A cell whose Value is Nothing throws on ToString; the error is swallowed
                        ' and that field stays empty.
                        row(dt.Columns(x).ColumnName.ToString) = DGV.Rows(i).Cells(x).Value.ToString()
                    Catch ex As Exception
                    End Try
                Next
                dt.Rows.Add(row)
            Next
            dt.AcceptChanges()
            Dim AXN As DataSet = New DataSet()


            ' Adding the unnamed table to a DataSet gives it a default table name, which
            ' DataTable.WriteXml needs to serialize.
            AXN.Tables.Add(dt)

            Dim path As String = "D:\" & Now.ToString("ddMMMyyHHmmss") & "XML.xml"
            dt.WriteXml(path)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Shows Report1.rdlc for all accounts over the chosen dates; the account combo is not used
    ''' here.
    ''' </summary>
    Private Sub cmdCloBal_Click(sender As Object, e As EventArgs) Handles cmdCloBal.Click
        ReportViewer1.ProcessingMode = ProcessingMode.Local
        With ReportViewer1.LocalReport
            Dim path = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            Dim reportPath = System.IO.Path.Combine(path, "Report1.rdlc")
            ReportViewer1.LocalReport.ReportPath = System.IO.Path.Combine(path, "Report1.rdlc")
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsLedgRepAll", GetSalesDataLedgRep().Tables(0)))

        End With

        ReportViewer1.DocumentMapCollapsed = True
        ReportViewer1.RefreshReport()

    End Sub
    ''' <summary>
    ''' Same pattern as GetSalesData2 but runs LedgStatementNew with only the two dates and names
    ''' the result table dsLedgRepAll.
    ''' </summary>
    Private Function GetSalesDataLedgRep()
        Dim dataCmd As New SqlCommand("LedgStatementNew")


        Using conn As New SqlConnection(General.connstr),
            da As New SqlDataAdapter()

            dataCmd.Connection = conn
            dataCmd.CommandType = CommandType.StoredProcedure
            da.SelectCommand = dataCmd

            Dim p1 As New SqlParameter("@date1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
            Dim p2 As New SqlParameter("@date2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
            dataCmd.Parameters.Add(p1)
            dataCmd.Parameters.Add(p2)

            Using ds As New DataSet()
                da.Fill(ds, "dsLedgRepAll")
                Return ds
            End Using
        End Using

    End Function

End Class
