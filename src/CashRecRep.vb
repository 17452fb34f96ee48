' A Windows Forms screen that lists bank transactions from tblbanktranssale, joined to their
' ledger names in tblsupdet2, over the date range picked in dtp1 and dtp2. The list covers either
' every ledger or only the one chosen in cmbBuyer. Each query builds a parameterised command on
' conn2 and returns a DataSet whose first table feeds the PaymentsRep.rdlc local report under the
' data source name dsPayments. The button pressed and the answer to a Yes/No/Cancel prompt decide
' whether the rows are shown in ReportViewer1, printed on the default printer, or written as XML
' to drive D. Printing keeps its state in m_streams and m_currentPageIndex: Export fills one EMF
' stream per page, the index is reset to zero, and Print feeds the pages to PrintPage one by one
' before closing the streams.
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Globalization

''' <summary>
''' Opening the form fills cmbBuyer with ledgers, and closing it makes the report menu item on
''' frmMain usable again.
''' </summary>
Public Class CashRecRep
    ''' <summary>
    ''' Zero-based index of the next page PrintPage draws; it must be set to 0 after Export and
    ''' before each Print.
    ''' </summary>
    Private m_currentPageIndex As Integer
    ''' <summary>
    ''' Holds one MemoryStream per rendered page, in page order; Export replaces the list and
    ''' Print's Finally block closes every stream, so each print needs a fresh Export.
    ''' </summary>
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
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlDataAdapter()
    Private vatrate As Double
    Dim fy As String
    Dim nowyr, nowyr1 As Object
    ''' <summary>
    ''' Connection for the report and XML queries; the adapters open it and close it again because
    ''' they find it closed.
    ''' </summary>
    Dim conn2 As SqlConnection = New SqlConnection(connstr)
    ''' <summary>
    ''' Connection used to fill the ledger combo.
    ''' </summary>
    Dim conn As SqlConnection = New SqlConnection(connstr)
    Dim errint As Double = 0
    Dim vchtyp As String = ""
    ''' <summary>
    ''' msg, title, style and response are shared by the confirmation prompts; each button
    ''' overwrites them before asking.
    ''' </summary>
    Private msg As String
    Private title As String
    Private timelt As Object
    Private wtlimit As Object
    Private style As MsgBoxStyle
    Private response As MsgBoxResult
    Dim dostr As Integer = 0
    Dim DataReader As SqlClient.SqlDataReader
    Dim DataReader2 As SqlClient.SqlDataReader
    Dim DataReaderveh As SqlClient.SqlDataReader
    Dim dttime As Date
    Dim value2 As Object
    Dim valdt As Double = 0
    Dim unikvchno As Double = 0
    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer
    Dim SQL As String

    Private Sub VwSales_FormClosed(ByVal sender As Object,
    ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.ReportToolStripMenuItem.Enabled = True
    End Sub

    Private Sub VwSales_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Any exception from bindComboTax is swallowed so the ledger combo is still filled
        ' afterwards.
        Try
            bindComboTax()
        Catch ex As Exception

        End Try


        bindComboStates()
    End Sub
    ''' <summary>
    ''' Only closes conn if it is open; nothing is bound here.
    ''' </summary>
    Public Sub bindComboTax()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    Public Sub bindComboStates()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        ' Ledger names are displayed, and their sno becomes SelectedValue, later sent as the
        ' ledger filter.
        Dim strSql = "SELECT [supfrm],sno FROM [tblsupdet2] ORDER BY supfrm"
        Dim cmd = New SqlCommand(strSql, conn)
        Dim da = New SqlDataAdapter(cmd)''attach the command to the adapter
        Dim dt = New DataTable("Publishers3")
        ' Fill opens conn for the query and closes it again since it was closed beforehand.
        da.Fill(dt)
        Dim rowCount = dt.Rows.Count
        ' With no ledgers the combo gets no data source, SelectedValue stays Nothing, and the
        ' single-ledger queries then send DBNull.
        If rowCount > 0 Then
            ''assign the refreshed data to the combobox datasource
            cmbBuyer.DataSource = dt
            cmbBuyer.DisplayMember = "supfrm"
            cmbBuyer.ValueMember = "sno"
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Whether the all-ledger rows are shown or exported as XML is decided by the prompt in
        ' jaipapa.
        jaipapa()
    End Sub
    ''' <summary>
    ''' Builds the all-ledger query on conn2 and returns the filled DataSet; with no declared return
    ''' type the result is an Object, so callers read Tables(0) late-bound.
    ''' </summary>
    Private Function GetSalesData()

        Dim DS As New DataSet()
        Dim SQLstr As String

        ' Company details and the date range are selected as constant columns, so the report can
        ' read header fields from any row; rows come out in ascending TrDt order.
        SQLstr = "SELECT @statenm as  statenm ,@ouradd1 as ouradd1 ,@ouradd2 as  ouradd2,@OurLegalNm  as OurLegalNm ,@OurGstNo as OurGstNo,@PinCd as PinCd,   @frmdt as frmdt,@todt as todt,   tblbanktranssale.TrDt, tblbanktranssale.InAmt,tblbanktranssale.OutAmt, tblbanktranssale.Remarks, tblbanktranssale.ModePay, tblsupdet2.supfrm as Ledger FROM            tblbanktranssale INNER JOIN                          tblsupdet2 ON tblbanktranssale.LedgNo = tblsupdet2.sno  where  tblbanktranssale.TrDt between @appdt1 and @appdt2  order by tblbanktranssale.Trdt Asc"

        Dim myCommand As New SqlCommand(SQLstr, conn2)
        ' Concatenating with "" turns a Nothing global into an empty string, so every parameter is
        ' sent with a value.
        myCommand.Parameters.Add(New SqlParameter("@statenm", "" & OurBillStateNm))
        myCommand.Parameters.Add(New SqlParameter("@ouradd1", "" & ouradd1pr))
        myCommand.Parameters.Add(New SqlParameter("@ouradd2", "" & ouradd2pr))
        myCommand.Parameters.Add(New SqlParameter("@OurLegalNm", "" & OurLegalNmPr))
        myCommand.Parameters.Add(New SqlParameter("@OurGstNo", "" & ourgstnopr))
        myCommand.Parameters.Add(New SqlParameter("@PinCd", "" & ourpincdpr))
        ' The pickers' values are sent as dd/MMM/yy text with English month names, which drops the
        ' time of day; SQL Server converts the text when comparing it with TrDt.
        myCommand.Parameters.Add(New SqlParameter("@frmdt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        ' frmdt and todt only echo the range into the result columns; appdt1 and appdt2 are the
        ' ones that filter.
        myCommand.Parameters.Add(New SqlParameter("@todt", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        ' BETWEEN keeps both ends, and the bounds carry no time, so if TrDt stores a time of day,
        ' rows after midnight on the end date fall outside the range.
        myCommand.Parameters.Add(New SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        myCommand.Parameters.Add(New SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))

        Dim da As New SqlDataAdapter(myCommand)

        ' Fill opens conn2 for the query and closes it again, leaving it closed for the next
        ' query.
        da.Fill(DS, "dsPaymentsData")
        da.Dispose()
        myCommand.Dispose()

        Return DS

    End Function


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click


        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the Yes/No/Cancel button set, which is why
        ' the answer is compared with Yes and not with Ok.
        msg = "Do you want to Print Payments Report?"
        ' Define the message text.  
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
        ' Define the MsgBox style - buttons and icon to be displayed.  
        title = "MsgBox Demonstration"
        ' Define the MsgBox title.  
        ' Store the result returned by the function.  
        response = MsgBox(msg, style, title)
        ' Take appropriate action depending on the user choice.  
        If response = MsgBoxResult.Yes Then
            ' Only Yes prints; No and Cancel both return without doing anything.
            Run()
        ElseIf response = MsgBoxResult.Cancel Then
            ' Code for Cancel condition
        End If

    End Sub

    ''' <summary>
    ''' Prints the all-ledger report without showing it: it loads the rdlc from the executable's
    ''' folder, binds GetSalesData, renders the pages to EMF, then prints them.
    ''' </summary>
    Sub Run()

        Dim exePath As String = Path.GetDirectoryName(Application.ExecutablePath)
        Dim rptDataSource As ReportDataSource
        Dim report As New LocalReport()
        Dim reportPath As String
        reportPath = Path.Combine(exePath, "PaymentsRep.rdlc")

        report.ReportPath = Path.Combine(exePath, "PaymentsRep.rdlc")
        ' conn2 is closed first so that Fill opens and closes it itself.
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        report.DataSources.Clear()
        ' The name dsPayments must match the dataset name defined in PaymentsRep.rdlc, or the
        ' local report cannot bind the rows.
        report.DataSources.Add(New ReportDataSource("dsPayments", GetSalesData().Tables(0)))
        ' Export must run before Print, because it fills m_streams; resetting the index makes
        ' PrintPage start at the first page.
        Export(report)
        m_currentPageIndex = 0
        Print()

    End Sub
    ''' <summary>
    ''' Asks Yes/No/Cancel: Yes writes the all-ledger rows to an XML file, and either No or Cancel
    ''' shows them in ReportViewer1.
    ''' </summary>
    Sub jaipapa()

        msg = "Do you want to Export to XML ?"
        ' Define the message text.  
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
        ' Define the MsgBox style - buttons and icon to be displayed.  
        title = "MsgBox Demonstration"
        ' Define the MsgBox title.  
        ' Store the result returned by the function.  
        response = MsgBox(msg, style, title)
        ' Take appropriate action depending on the user choice.  
        If response = MsgBoxResult.Yes Then ' User chose Yes.

            exporttoxml()

        Else

            ' Local mode makes the viewer process the rdlc itself from the data sources added
            ' below.
            ReportViewer1.ProcessingMode = ProcessingMode.Local
            Dim report As LocalReport = ReportViewer1.LocalReport
            Dim exePath As String = Path.GetDirectoryName(Application.ExecutablePath)
            Dim reportPath As String
            reportPath = Path.Combine(exePath, "PaymentsRep.rdlc")
            ReportViewer1.LocalReport.ReportPath = Path.Combine(exePath, "PaymentsRep.rdlc")

            ' Clearing first leaves only this query's rows bound under dsPayments.
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsPayments", GetSalesData().Tables(0)))
            ReportViewer1.DocumentMapCollapsed = True

            ' RefreshReport reprocesses the report with the new path and rows.
            ReportViewer1.RefreshReport()

        End If


    End Sub

    ''' <summary>
    ''' A new PrinterSettings starts on the system default printer, so its name is that printer's;
    ''' any failure while reading it yields an empty name.
    ''' </summary>
    Shared Function DefaultPrinterName() As String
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
    ''' Render calls this back once per page; the name, extension, encoding, MIME type and seek flag
    ''' are not used, and each page goes to a new MemoryStream appended to m_streams, so list order
    ''' follows render order.
    ''' </summary>
    Private Function CreateStream(name As String,
   fileNameExtension As String, enc As Encoding,
   mimeType As String, willSeek As Boolean) As Stream

        ' One in-memory stream per rendered page.
        Dim outStream As Stream = New MemoryStream()

        m_streams.Add(outStream)
        Return outStream
    End Function

    ''' <summary>
    ''' Renders the report as EMF images for a letter page of 8.5 by 11 inches with 0.2 inch margins
    ''' on every side.
    ''' </summary>
    Private Sub Export(report As LocalReport)
        Dim deviceInfo As String = "<DeviceInfo>" +
        " <OutputFormat>EMF</OutputFormat>" +
        " <PageWidth>8.50in</PageWidth>" +
        " <PageHeight>11.0in</PageHeight>" +
        " <MarginTop>0.2in</MarginTop>" + " <MarginLeft>0.2in</MarginLeft>" +
        " <MarginRight>0.2in</MarginRight>" +
        " <MarginBottom>0.2in</MarginBottom>" + "</DeviceInfo>"
        Dim warnings() As Warning = Nothing
        ' A fresh list per render keeps pages from an earlier print out of this one.
        m_streams = New List(Of Stream)()

        ' m_streams must exist before this call, since CreateStream appends to it while Render
        ' runs.
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        ' Writing leaves each stream positioned at its end; rewinding lets Metafile read each page
        ' from its start.
        For Each pageStream As Stream In m_streams
            pageStream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Handles one PrintPage event: draws the page at m_currentPageIndex stretched to the page
    ''' bounds, then advances. With three pages, after the third the index is 3, 3 &lt; 3 is False,
    ''' and printing stops.
    ''' </summary>
    Private Sub PrintPage(sender As Object,
                          ev As PrintPageEventArgs)
        Dim pageImage As New Metafile(m_streams(m_currentPageIndex))
        ev.Graphics.DrawImage(pageImage, ev.PageBounds)
        ' Each page's metafile is disposed as soon as it is drawn.
        pageImage.Dispose()
        m_currentPageIndex += 1
        ev.HasMorePages = m_currentPageIndex < m_streams.Count
    End Sub

    ''' <summary>
    ''' Sends the rendered pages to the default printer; Export and the index reset must already
    ''' have run.
    ''' </summary>
    Private Sub Print()
        Dim printerName As String = DefaultPrinterName()

        ' Returns without printing when the render produced no pages.
        If m_streams Is Nothing Or m_streams.Count = 0 Then
            Return
        End If

        Dim printDoc As New PrintDocument()
        printDoc.PrinterSettings.PrinterName = printerName

        Try
            ' An unknown printer is reported only on the console and nothing prints, but the
            ' Finally block still closes the page streams.
            If Not printDoc.PrinterSettings.IsValid Then
                Dim msg As String = String.Format(
                "Can't find printer ""{0}"".", printerName)
                Console.WriteLine(msg)
                Return
            End If

            AddHandler printDoc.PrintPage, New PrintPageEventHandler(AddressOf PrintPage)
            ' Print runs the page loop, calling PrintPage until HasMorePages is False, before the
            ' Finally block closes the streams.
            printDoc.Print()
        Finally
            ' Once the streams are closed, printing again needs a new Export.
            For Each pageStream As Stream In m_streams
                pageStream.Close()
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Same choice as jaipapa but for the single ledger chosen in cmbBuyer: Yes exports it to XML,
    ''' and No or Cancel shows it in the viewer.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        msg = "Do you want to Export to XML ?"
        ' Define the message text.  
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
        ' Define the MsgBox style - buttons and icon to be displayed.  
        title = "MsgBox Demonstration"
        ' Define the MsgBox title.  
        ' Store the result returned by the function.  
        response = MsgBox(msg, style, title)
        ' Take appropriate action depending on the user choice.  
        If response = MsgBoxResult.Yes Then ' User chose Yes.

            exporttoxml2()

        Else
            ReportViewer1.ProcessingMode = ProcessingMode.Local
            Dim report As LocalReport = ReportViewer1.LocalReport
            Dim exePath As String = Path.GetDirectoryName(Application.ExecutablePath)
            Dim reportPath As String
            reportPath = Path.Combine(exePath, "PaymentsRep.rdlc")
            ReportViewer1.LocalReport.ReportPath = Path.Combine(exePath, "PaymentsRep.rdlc")

            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsPayments", GetSalesData2().Tables(0)))
            ReportViewer1.DocumentMapCollapsed = True

            ReportViewer1.RefreshReport()

        End If

    End Sub
    Private Function GetSalesData2()

        Dim DS As New DataSet()
        Dim SQLstr As String

        SQLstr = "SELECT @statenm as  statenm ,@ouradd1 as ouradd1 ,@ouradd2 as  ouradd2,@OurLegalNm  as OurLegalNm ,@OurGstNo as OurGstNo,@PinCd as PinCd, @frmdt as frmdt,@todt as todt,   tblbanktranssale.TrDt, tblbanktranssale.InAmt,tblbanktranssale.OutAmt, tblbanktranssale.Remarks, tblbanktranssale.ModePay, tblsupdet2.supfrm as Ledger FROM            tblbanktranssale INNER JOIN                          tblsupdet2 ON tblbanktranssale.LedgNo = tblsupdet2.sno  where tblbanktranssale.LedgNo=@ledgno and  tblbanktranssale.TrDt between @appdt1 and @appdt2  order by tblbanktranssale.Trdt Asc"
        Dim myCommand As New SqlCommand(SQLstr, conn2)
        myCommand.Parameters.Add(New SqlParameter("@statenm", "" & OurBillStateNm))
        myCommand.Parameters.Add(New SqlParameter("@ouradd1", "" & ouradd1pr))
        myCommand.Parameters.Add(New SqlParameter("@ouradd2", "" & ouradd2pr))
        myCommand.Parameters.Add(New SqlParameter("@OurLegalNm", "" & OurLegalNmPr))
        myCommand.Parameters.Add(New SqlParameter("@OurGstNo", "" & ourgstnopr))
        myCommand.Parameters.Add(New SqlParameter("@PinCd", "" & ourpincdpr))
        myCommand.Parameters.Add(New SqlParameter("@frmdt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        myCommand.Parameters.Add(New SqlParameter("@todt", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        ' With nothing selected, DBNull is sent; under the default ANSI null handling LedgNo =
        ' NULL is never true, so the result has no rows.
        myCommand.Parameters.Add(New SqlParameter("@LedgNo", If(cmbBuyer.SelectedValue, DBNull.Value)))
        myCommand.Parameters.Add(New SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        myCommand.Parameters.Add(New SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))

        Dim da As New SqlDataAdapter(myCommand)

        ' The table name differs from GetSalesData's, but callers only use Tables(0).
        da.Fill(DS, "SalesData")
        da.Dispose()
        myCommand.Dispose()

        Return DS

    End Function

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

    End Sub
    ''' <summary>
    ''' Writes the all-ledger rows for the date range to an XML file, running its own query without
    ''' the company columns.
    ''' </summary>
    Sub exporttoxml()

        Dim warnings() As Warning = Nothing
        Dim streamids() As String = Nothing
        Dim mimeType As String = Nothing
        Dim encodingName As String = Nothing
        Dim extension As String
        Dim bytes As Byte()
        Dim DS As New DataSet()
        Dim SQLstr As String
        SQLstr = "SELECT  @frmdt as frmdt,@todt as todt,   tblbanktranssale.TrDt, tblbanktranssale.InAmt,tblbanktranssale.OutAmt, tblbanktranssale.Remarks, tblbanktranssale.ModePay, tblsupdet2.supfrm as Ledger FROM            tblbanktranssale INNER JOIN                          tblsupdet2 ON tblbanktranssale.LedgNo = tblsupdet2.sno  where  tblbanktranssale.TrDt between @appdt1 and @appdt2  order by tblbanktranssale.Trdt Asc"

        Dim myCommand As New SqlCommand(SQLstr, conn2)
        myCommand.Parameters.Add(New SqlParameter("@frmdt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        myCommand.Parameters.Add(New SqlParameter("@todt", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        myCommand.Parameters.Add(New SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        myCommand.Parameters.Add(New SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))

        Dim da As New SqlDataAdapter(myCommand)
        da.Fill(DS, "SalesData")


        Dim filepath As String
        ' The file name is D:\ plus a ddMMMyyHHmmss timestamp plus XML.xml, with the month in the
        ' current culture; two exports within the same second get the same name, and the later one
        ' replaces the earlier file.
        filepath = "D:\" & Now().ToString("ddMMMyyHHmmss") & "XML.xml"

        Dim written As Boolean = True
        Try
            ' WriteXml writes the rows without a schema; a missing drive or denied access lands in
            ' the Catch and is shown to the user.
            DS.WriteXml(filepath)
        Catch ex As Exception
            written = False
            MsgBox(ex.Message)
        End Try
        da.Dispose()
        myCommand.Dispose()
        ' conn is closed here, while the query ran on conn2, which Fill had already closed.
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        ' Success is reported only when WriteXml did not throw.
        If written Then
            MsgBox("Entry Written  to File:-" & filepath)
        End If
    End Sub
    ''' <summary>
    ''' Single-ledger form of exporttoxml that also includes the company columns, with the same file
    ''' naming and error handling.
    ''' </summary>
    Sub exporttoxml2()

        Dim warnings() As Warning = Nothing
        Dim streamids() As String = Nothing
        Dim mimeType As String = Nothing
        Dim encodingName As String = Nothing
        Dim extension As String
        Dim bytes As Byte()
        Dim DS As New DataSet()
        Dim SQLstr As String
        SQLstr = "SELECT @statenm as  statenm ,@ouradd1 as ouradd1 ,@ouradd2 as  ouradd2,@OurLegalNm  as OurLegalNm ,@OurGstNo as OurGstNo,@PinCd as PinCd,  @frmdt as frmdt,@todt as todt,   tblbanktranssale.TrDt, tblbanktranssale.InAmt,tblbanktranssale.OutAmt, tblbanktranssale.Remarks, tblbanktranssale.ModePay, tblsupdet2.supfrm as Ledger FROM            tblbanktranssale INNER JOIN                          tblsupdet2 ON tblbanktranssale.LedgNo = tblsupdet2.sno  where tblbanktranssale.LedgNo=@ledgno and  tblbanktranssale.TrDt between @appdt1 and @appdt2  order by tblbanktranssale.Trdt Asc"

        Dim myCommand As New SqlCommand(SQLstr, conn2)
        myCommand.Parameters.Add(New SqlParameter("@statenm", "" & OurBillStateNm))
        myCommand.Parameters.Add(New SqlParameter("@ouradd1", "" & ouradd1pr))
        myCommand.Parameters.Add(New SqlParameter("@ouradd2", "" & ouradd2pr))
        myCommand.Parameters.Add(New SqlParameter("@OurLegalNm", "" & OurLegalNmPr))
        myCommand.Parameters.Add(New SqlParameter("@OurGstNo", "" & ourgstnopr))
        myCommand.Parameters.Add(New SqlParameter("@PinCd", "" & ourpincdpr))
        myCommand.Parameters.Add(New SqlParameter("@frmdt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        myCommand.Parameters.Add(New SqlParameter("@todt", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        myCommand.Parameters.Add(New SqlParameter("@LedgNo", If(cmbBuyer.SelectedValue, DBNull.Value)))
        myCommand.Parameters.Add(New SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        myCommand.Parameters.Add(New SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))

        Dim da As New SqlDataAdapter(myCommand)
        da.Fill(DS, "SalesData")


        Dim filepath As String
        filepath = "D:\" & Now().ToString("ddMMMyyHHmmss") & "XML.xml"

        Dim written As Boolean = True
        Try
            DS.WriteXml(filepath)
        Catch ex As Exception
            written = False
            MsgBox(ex.Message)
        End Try
        da.Dispose()
        myCommand.Dispose()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        If written Then
            MsgBox("Entry Written  to File:-" & filepath)
        End If
    End Sub
    ''' <summary>
    ''' Copies a grid's column names and cell texts into a DataTable and writes it as XML under the
    ''' same timestamped D:\ name as the exports.
    ''' </summary>
    Private Sub DATAGRIDVIEW_TO_EXCEL(DGV As DataGridView)
        Try
            Dim DT As New DataTable
            Dim I As Integer, J As Integer
            For J = 0 To DGV.ColumnCount - 1
                DT.Columns.Add(DGV.Columns(J).Name.ToString)
            Next
            ' Rows.Count includes the grid's new-row placeholder when adding rows is allowed, and
            ' that placeholder becomes a row whose fields are all DBNull.
            For I = 0 To DGV.Rows.Count - 1
                Dim ROW As DataRow = DT.NewRow
                For J = 0 To DGV.ColumnCount - 1
                    Try
                        ' An empty cell has a Nothing Value, so ToString throws; the empty Catch
                        ' leaves that field DBNull and moves on to the next cell.
                        ROW(DT.Columns(J).ColumnName.ToString) = DGV.Rows(I).Cells(J).Value.ToString
                    Catch ex As Exception
                    End Try
                Next
                DT.Rows.Add(ROW)
            Next
            DT.AcceptChanges()
            Dim ds As New DataSet()
            ' Adding the table to a DataSet gives it a default TableName, which DataTable.WriteXml
            ' needs in order to serialize.
            ds.Tables.Add(DT)
            Dim filepath As String
            filepath = "D:\" & Now().ToString("ddMMMyyHHmmss") & "XML.xml"

            DT.WriteXml(filepath) ''now write as xml doc
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the single-ledger report at once, with no prompt, through the same Export, index
    ''' reset and Print steps as Run.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim exePath As String = Path.GetDirectoryName(Application.ExecutablePath)
        Dim rptDataSource As ReportDataSource
        Dim report As New LocalReport()
        Dim reportPath As String
        reportPath = Path.Combine(exePath, "PaymentsRep.rdlc")

        report.ReportPath = Path.Combine(exePath, "PaymentsRep.rdlc")
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        report.DataSources.Clear()
        report.DataSources.Add(New ReportDataSource("dsPayments", GetSalesData2().Tables(0)))

        Export(report)
        m_currentPageIndex = 0
        Print()
    End Sub
End Class
