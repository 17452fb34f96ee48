' Lists rows from the vw_saledatamast view whose InvDt falls between the two date pickers, and
' either shows them in a ReportViewer, saves them as XML, or prints them straight to the default
' printer. ComboBox1 picks the row set: index 0 keeps rows with a non-null salestatus, and any
' other index keeps rows where it is null. GetSalesData builds the query and fills a DataSet,
' which both the on-screen report and Run use. Run renders a report into EMF page streams through
' Export and CreateStream. Print then sends those pages to the printer through PrintPage, which
' reads the shared m_streams and m_currentPageIndex, so Export must run first and the index must
' be reset to 0.
imports RestSharp
Imports System.IO
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Globalization
Public Class VwSalesCan
    ''' <summary>
    ''' Index of the next EMF page PrintPage will draw; Run sets it to 0 before each Print.
    ''' </summary>
    Private m_currentPageIndex As Integer
    ''' <summary>
    ''' Holds one MemoryStream per rendered page, filled by CreateStream during Export, read by
    ''' PrintPage and closed at the end of Print.
    ''' </summary>
    Private m_streams As IList(Of Stream)
    Dim dr As SqlClient.SqlDataReader
    Dim cmd1, cmd2, cmd, cmd3, cmd6 As SqlClient.SqlCommand
    Dim cmdsql As SqlClient.SqlCommand
    Dim cmdsql2 As SqlClient.SqlCommand
    Dim cmdsqlveh As SqlClient.SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlClient.SqlDataAdapter
    Dim vatrate As Double
    Dim fy As String
    Dim nowyr As Object
    Dim nowyr1 As Object
    ''' <summary>
    ''' Connection handed to the commands in GetSalesData and exporttoxml; SqlDataAdapter.Fill opens
    ''' it when closed and closes it again afterwards.
    ''' </summary>
    Dim conn2 As New SqlClient.SqlConnection(connstr)
    Dim conn As New SqlClient.SqlConnection(connstr)
    Dim errint As Double = 0
    Dim vchtyp As String = ""
    Dim msg, title As String
    Dim timelt, wtlimit As Object
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult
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

    Private Sub VwSales_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmMain.ViewCancelledToolStripMenuItem.Enabled = True
    End Sub
    Private Sub VwSales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Selecting index 0 makes the first run query rows with a non-null salestatus; the empty
        ' Catch swallows the exception raised when the combo has no items.
        Try
            ComboBox1.SelectedIndex = 0
        Catch ex As Exception

        End Try
        bindComboStates()


    End Sub
    ''' <summary>
    ''' Only closes conn if it is open; no combo is filled here.
    ''' </summary>
    Sub bindComboStates()

        If conn.State = ConnectionState.Open Then
            conn.Close()

        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        jaipapa()

    End Sub
    Sub jaipapa()
        msg = "Do you want to Export to XML ?"   ' Define message.
        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the Yes/No/Cancel button set, which is why
        ' Yes can be tested below.
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or
                MsgBoxStyle.Question           ' Define buttons.
        title = "MsgBox Demonstration"    ' Define title.
        response = MsgBox(msg, style, title)
        ' Yes exports to XML; No and Cancel both fall through to the on-screen report.
        If response = MsgBoxResult.Yes Then    ' User chose Yes.
            exporttoxml()

        Else

            ReportViewer1.ProcessingMode = ProcessingMode.Local
            With ReportViewer1.LocalReport

                Dim myCurrentDir As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
                Dim reportPath As String = System.IO.Path.Combine(myCurrentDir, "vwsalesall.rdlc")
                ' The .rdlc layout is loaded from the executable's folder, so it must be deployed
                ' beside the program.
                ReportViewer1.LocalReport.ReportPath = System.IO.Path.Combine(myCurrentDir, "vwsalesall.rdlc")

            End With
            ' Clearing first stops repeated clicks from stacking data sources; the name "vwsale"
            ' must match the dataset name inside the report layout.
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("vwsale", GetSalesData.Tables(0)))

            ReportViewer1.DocumentMapCollapsed = True

            ReportViewer1.RefreshReport()
        End If

    End Sub
    ''' <summary>
    ''' Returns the filled DataSet as an untyped Object, so callers take .Tables(0). The dates go in
    ''' as invariant dd/MMM/yy strings, for example 05/Mar/24, which SQL Server converts for the
    ''' inclusive BETWEEN comparison.
    ''' </summary>
    Private Function GetSalesData()

        Dim vwds As New DataSet
        Dim strSql As String

        If ComboBox1.SelectedIndex = 0 Then
            ' frmdt and todt are literal columns that carry the chosen range into the report; the
            ' extra header columns come from parameters only in this branch.
            strSql = "SELECT  @ourlegalnm  as [OurLegalNm],      @ouradd1 as [OurAdd1],@ouradd2 as [OurAdd2],@ourpincd   as [OurPinCd],@ourph as [OurPh],@ourgstno as [OurGStNo],'" & dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture) & "' as frmdt,'" & dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture) & "' as todt,  * from vw_saledatamast where salestatus is not null  and InvDt between @appdt1 and @appdt2 order by invidnew"
        Else
            strSql = "SELECT  '" & dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture) & "' as frmdt,'" & dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture) & "' as todt,  * from vw_saledatamast where salestatus is null and  InvDt between @appdt1 and @appdt2 order by invidnew"
        End If

        Dim cmd As New SqlClient.SqlCommand(strSql, conn2)

        'Add parameters
        cmd.Parameters.Add(New SqlClient.SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        ' Concatenating with "" turns a Nothing value into an empty string, so each header column
        ' gets text.
        cmd.Parameters.Add(New SqlClient.SqlParameter("@ourlegalnm", "" & OurLegalNmPr))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@ouradd1", "" & ouradd1pr))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@ouradd2", "" & ouradd2pr))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@ourpincd", "" & ourpincdpr))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@ourph", "" & ourphnopr))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@ourgstno", "" & ourgstnopr))

        'Create a DataAdapter to run the command and fill the dataset
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(vwds, "SalesData")
        da.Dispose()
        cmd.Dispose()
        Return vwds

    End Function
    ''' <summary>
    ''' Runs the same filter as GetSalesData but without the header columns, then writes the whole
    ''' DataSet, schema-less, as XML.
    ''' </summary>
    Sub exporttoxml()
        Dim Warnings() As Warning = Nothing
        Dim streamids() As String = Nothing
        Dim mimeType As String = Nothing
        Dim encoding As String = Nothing
        Dim extension As String = Nothing
        Dim bytes() As Byte
        Dim vwds As New DataSet
        Dim strSql As String

        If ComboBox1.SelectedIndex = 0 Then
            strSql = "SELECT  '" & dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture) & "' as frmdt,'" & dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture) & "' as todt,  * from vw_saledatamast where salestatus is not null  and InvDt between @appdt1 and @appdt2 order by invidnew"
        Else
            strSql = "SELECT  '" & dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture) & "' as frmdt,'" & dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture) & "' as todt,  * from vw_saledatamast where salestatus is null and  InvDt between @appdt1 and @appdt2 order by invidnew"
        End If

        Dim cmd As New SqlClient.SqlCommand(strSql, conn2)

        'Add parameters
        cmd.Parameters.Add(New SqlClient.SqlParameter("@appdt1", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@appdt2", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture)))

        'Create a DataAdapter to run the command and fill the dataset
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(vwds, "SalesData")
        ' The name comes from the current time formatted with the current culture, for example
        ' 14Mar24090530CanSale.xml. Two exports within the same second get the same name.
        Dim xmlnm As String = "D:\" & Now.ToString("ddMMMyyHHmmss") & "CanSale.xml"

        ' The success message appears only if WriteXml did not throw.
        Dim written As Boolean = True
        Try
            vwds.WriteXml(xmlnm)
        Catch ex As Exception
            written = False
            MsgBox(ex.Message)
        End Try
        da.Dispose()
        cmd.Dispose()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        If written Then
            MsgBox("Entry Written  to File:-" & xmlnm)
        End If

    End Sub
    ''' <summary>
    ''' Renders vwsales.rdlc, a different layout from the viewer's, with the same data and prints it
    ''' to the default printer without a preview. The order is: fill data, Export into m_streams,
    ''' reset the page index, then Print.
    ''' </summary>
    Public Sub Run()
        Dim myCurrentDir As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        Dim report As New LocalReport()
        Dim reportPath As String = System.IO.Path.Combine(myCurrentDir, "vwsales.rdlc")
        report.ReportPath = System.IO.Path.Combine(myCurrentDir, "vwsales.rdlc")
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If

        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        report.DataSources.Clear()
        report.DataSources.Add(New ReportDataSource("vwsale", GetSalesData.Tables(0)))

        Export(report)


        m_currentPageIndex = 0
        Print()


    End Sub
    ''' <summary>
    ''' A new PrinterSettings starts out naming the system default printer. On failure the name is
    ''' empty, which makes Print's IsValid check fail.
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
    ''' Callback for LocalReport.Render, which calls it for each page of EMF output; every stream is
    ''' kept in m_streams in page order.
    ''' </summary>
    Private Function CreateStream(name As String,
                                  fileNameExtension As String, encoding As Encoding,
                                  mimeType As String, willSeek As Boolean) As Stream
        Dim stream As New MemoryStream()

        m_streams.Add(stream)
        Return stream
    End Function

    Private Sub Export(report As LocalReport)
        ' Asks for EMF pages of 8.5 by 11 inches with 0.2-inch margins on every side.
        Dim deviceInfo As String =
            "<DeviceInfo>" +
            " <OutputFormat>EMF</OutputFormat>" +
            " <PageWidth>8.50in</PageWidth>" +
            " <PageHeight>11.0in</PageHeight>" +
            " <MarginTop>0.2in</MarginTop>" +
            " <MarginLeft>0.2in</MarginLeft>" +
            " <MarginRight>0.2in</MarginRight>" +
            " <MarginBottom>0.2in</MarginBottom>" +
            "</DeviceInfo>"
        Dim warnings() As Warning = Nothing
        m_streams = New List(Of Stream)()
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        ' Rewinds each page stream, because Metafile reads from the current position and rendering
        ' leaves it at the end.
        For Each stream As Stream In m_streams
            stream.Position = 0
        Next
    End Sub
    Private Sub PrintPage(sender As Object, ev As PrintPageEventArgs)

        ' Draws the current page scaled to the whole sheet (PageBounds), not to the printer's
        ' margin area.
        Using pageImage As New Metafile(m_streams(m_currentPageIndex))

            ev.Graphics.DrawImage(pageImage, ev.PageBounds)
        End Using

        m_currentPageIndex += 1
        ' With 3 pages, the third call leaves the index at 3, and 3 < 3 is false, so printing
        ' stops.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)

    End Sub

    Private Sub Print()
        Dim printerName As String = DefaultPrinterName()

        ' No rendered pages means nothing to print.
        If (m_streams Is Nothing = True Or m_streams.Count = 0) Then
            Return
        End If

        Dim printDoc As New PrintDocument()

        printDoc.PrinterSettings.PrinterName = printerName
        ' If the printer is unknown, the message goes only to the console, the page streams are
        ' closed, and nothing prints.
        If (printDoc.PrinterSettings.IsValid = False) Then
            Dim msg As String = String.Format("Can't find printer ""{0}"".",
                printerName)
            Console.WriteLine(msg)
            For Each stream As Stream In m_streams
                stream.Close()
            Next
            Return
        End If

        AddHandler printDoc.PrintPage, AddressOf PrintPage
        ' PrintDocument.Print raises PrintPage until HasMorePages is false, so the streams can be
        ' closed right after it returns.
        printDoc.Print()

        For Each stream As Stream In m_streams
            stream.Close()
        Next
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click


    End Sub
    ''' <summary>
    ''' Copies every grid cell as text into a DataTable whose columns are named after the grid
    ''' columns, then writes it as XML. A cell whose Value is Nothing throws on ToString, and the
    ''' inner Catch leaves that field DBNull. If the grid shows its new-row line, it counts in
    ''' Rows.Count and becomes a row of empty fields.
    ''' </summary>
    Private Sub DATAGRIDVIEW_TO_EXCEL(DGV As DataGridView)
        Try

            Dim DT As New DataTable
            For X As Integer = 0 To DGV.ColumnCount - 1

                DT.Columns.Add(DGV.Columns(X).Name.ToString())

            Next X
            For Y As Integer = 0 To DGV.Rows.Count - 1

                Dim newRow As DataRow = DT.NewRow

                For X As Integer = 0 To DGV.ColumnCount - 1
                    Try

                        newRow(DT.Columns(X).ColumnName.ToString()) = DGV.Rows(Y).Cells(X).Value.ToString

                    Catch ex2 As Exception

                    End Try

                Next X

                DT.Rows.Add(newRow)

            Next Y

            DT.AcceptChanges()
            Dim DS As New DataSet
            ' Adding the table to a DataSet gives an unnamed table a default name, which
            ' DataTable.WriteXml needs to serialize it.
            DS.Tables.Add(DT)

            ' Same timestamp naming as exporttoxml, written at the root of drive C.
            Dim exportFilePath As String = "C:\" & Now.ToString("ddMMMyyHHmmss") & "XML.xml"
            DT.WriteXml(exportFilePath)


        Catch ex As Exception

            ' Shows the full exception text, including the stack trace.
            MsgBox(ex.ToString)

        End Try
    End Sub

End Class
