' Lists credit and debit note sales, works out line amounts with tax and round-off as the inputs
' change, fills shipping GST details from a lookup table, and prints invoices and weight slips
' through RDLC local reports. Clicking a grid cell's content runs jaipapa, which offers an invoice
' reprint (Run2) and a weight slip for the row's SnoSale. Button1 prints the latest invoice for
' the selected buyer (Run) and then a weight slip (Run3). Each print path fills a LocalReport,
' calls Export to render EMF pages into m_streams, resets m_currentPageIndex to 0 and then calls
' Print. Print sends the pages to the default printer one PrintPage event at a time. The paths
' share conn2, cmdsql, DataReader and the General.invidnew and General.invidsnosale values.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports Microsoft.Reporting.WinForms

Partial Public Class frmCRNDBN
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads at most 10 rows of the selected note type into the grid and does nothing while neither
    ''' radio button is checked; invtyp is set to DBN or CRN before the query uses it.
    ''' </summary>
    Sub bindgridsales()

        If Not rbcrn.Checked And Not rbdbn.Checked Then Exit Sub

        If rbdbn.Checked Then
            invtyp = "DBN"

        ElseIf rbcrn.Checked Then
            invtyp = "CRN"

        End If


        ' Closing conn first lets SqlDataAdapter.Fill open the connection itself and close it
        ' again afterwards.
        If conn.State = ConnectionState.Open Then conn.Close()

        Dim strgetdata As String

        ' Column order matters elsewhere: index 10 is SnoSale, which jaipapa and Run2 read as
        ' Cells(10).
        strgetdata = " select top 10 InvIdNew as SnoSaleId,VehNo,SupFrm,Prnm as CPNm,MatNm,Taxrt ,MatRt ,SaleWt,loctn,SaleStatus,SnoSale  from vw_saledatamast where invtyp=@invtyp"

        Using sqlCommand1 As New SqlCommand(strgetdata, conn)
            sqlCommand1.CommandType = CommandType.Text
            sqlCommand1.Parameters.AddWithValue("@invtyp", invtyp)
            Using sqlDataAdapter As New SqlDataAdapter(sqlCommand1)

                Using dataTable As New DataTable()
                    sqlDataAdapter.Fill(dataTable)
                    DataGridView1.DataSource = dataTable
                End Using
            End Using
        End Using

        Try

            ' Column 0 is SnoSaleId; the Try ignores any failure to mark that column read-only.
            DataGridView1.Columns(0).ReadOnly = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtwt_TextChanged(sender As Object, e As EventArgs) Handles txtwt.TextChanged
        calcamt()
    End Sub

    ''' <summary>
    ''' Recomputes gross weight, the amount with tax, the rounded amount and the round-off shown on
    ''' the form. It runs whenever weight, rate or tax rate text changes; Val turns blank or
    ''' non-numeric text into 0.
    ''' </summary>
    Sub calcamt()
        Dim a As Double = 0
        Dim b As Double = 0
        Dim c As Double = 0

        Dim dblamt As Double
        Dim intamt As Integer
        Try
            ' Gross weight is the net weight plus the empty weight.
            lblgrosswt.Text = Val(txtwt.Text) + Val(txtemptwt.Text)
        Catch ex As Exception

        End Try
        Try
            lblamt.Text = Val(txtwt.Text) * 0.01 * Val(tbTaxRt.Text) * Val(tbrt.Text)
            ' Amount is weight × rate × (1 + taxrt/100); for example, weight 100, rate 50 and tax
            ' 5 give 250 + 5000 = 5250.
            lblamt.Text = Val(txtwt.Text) * Val(tbrt.Text) * 0.01 * Val(tbTaxRt.Text) + Val(txtwt.Text) * Val(tbrt.Text)
            lblamt2.Text = Math.Round(Val(lblamt.Text), 0)
        Catch ex As Exception

        End Try

        dblamt = Val(lblamt.Text)
        intamt = 0

        Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''''''''''''''''CALCULATING ROUND OFF AMT'''''''''''''
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            intamt = Convert.ToInt32(dblamt.ToString.Substring(0, dblamt.ToString.IndexOf(".")))
        Catch ex As Exception

        End Try


        lblroff.Text = 0
        ' A whole amount has no round-off, so lblroff stays 0.
        If dblamt = Math.Round(Val(lblamt.Text), 0) Then
            Exit Sub
        End If
        Try

            a = 1 + intamt
            b = intamt - 1
            c = Val(lblamt.Text)
            ' Picks the smaller distance, either up to the next integer or down to the integer
            ' part. For 5250.3, up is 0.7 and down is 0.3, so lblroff is 0.3. For 5250.8 it is
            ' 0.2, the distance up. In both cases the value shown is positive.
            If a - c < c - intamt Then
                lblroff.Text = Math.Round((a - c), 2)
            Else
                lblroff.Text = Math.Round((c - intamt), 2)
            End If

            lblamt2.Text = Math.Round(Val(lblamt.Text), 0)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '''''''''''''''''CALCULATING ROUND OFF AMT'''''''''''''
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tbrt_TextChanged(sender As Object, e As EventArgs) Handles tbrt.TextChanged
        calcamt()
    End Sub

    ''' <summary>
    ''' A tax rate change also calls shotaxdet after the amounts are recalculated.
    ''' </summary>
    Private Sub tbTaxRt_TextChanged(sender As Object, e As EventArgs) Handles tbTaxRt.TextChanged
        calcamt()
        shotaxdet()
    End Sub


    ''' <summary>
    ''' Prints a weight slip from wtslipsales.rdlc for the sale whose SnoSale is currently in
    ''' invidnew.
    ''' </summary>
    Public Sub Run3()
        Dim report As New LocalReport()
        Dim folder = Path.GetDirectoryName(Application.ExecutablePath)
        Dim filePath = Path.Combine(folder, "wtslipsales.rdlc")
        report.ReportPath = Path.Combine(folder, "wtslipsales.rdlc")

        ' conn2 is closed so that the adapter in GetSalesData opens and closes it during Fill.
        If conn2.State = ConnectionState.Open Then conn2.Close()

        If conn2.State = ConnectionState.Open Then conn2.Close()


        report.DataSources.Clear()
        ' The data source name dswtslip is the dataset name the report file binds to.
        report.DataSources.Add(New ReportDataSource("dswtslip", GetSalesData().Tables(0)))
        Export(report)
        ' PrintPage advances this index, so it must be reset to 0 before every Print.
        m_currentPageIndex = 0
        Print()
    End Sub

    ''' <summary>
    ''' Prints the newest invoice for the buyer selected in cmbBuyer. The layout is
    ''' wounitsalebill.rdlc when chkunit is checked and salebill.rdlc otherwise.
    ''' </summary>
    Public Sub Run()

        Dim report As New LocalReport()
        Dim folder = Path.GetDirectoryName(Application.ExecutablePath)
        If chkunit.Checked Then
            Dim filePath = Path.Combine(folder, "wounitsalebill.rdlc")
            report.ReportPath = Path.Combine(folder, "wounitsalebill.rdlc")
        Else
            Dim filePath = Path.Combine(folder, "salebill.rdlc")
            report.ReportPath = Path.Combine(folder, "salebill.rdlc")

        End If


        If conn2.State = ConnectionState.Open Then conn2.Close()

        ' MAX returns the buyer's highest SnoSale. A NULL (buyer has no sales) or a zero result
        ' sets both ids to 0, so GetSalesData then finds no rows.
        cmdsql = New SqlCommand("Select max(snosale) from tbl_saleDataMast where  buyno=@KaantaNo", conn2)

        cmdsql.Parameters.Add(New SqlParameter("@kaantano", cmbBuyer.SelectedValue))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            If Not IsDBNull(DataReader.Item(0)) AndAlso DataReader.Item(0) > 0 Then
                General.invidnew = DataReader.Item(0)
                General.invidsnosale = DataReader.Item(0)
            Else
                General.invidnew = 0
                General.invidsnosale = 0
            End If
        End If

        ' Closing conn2 also closes the DataReader left open above.
        If conn2.State = ConnectionState.Open Then conn2.Close()


        report.DataSources.Clear()
        report.DataSources.Add(New ReportDataSource("dssalebill", GetSalesData().Tables(0)))
        Export(report)
        m_currentPageIndex = 0
        Print()
    End Sub

    ''' <summary>
    ''' Returns a DataSet whose table "SalesData" holds the sale row with snosale equal to invidnew.
    ''' The left joins keep the sale row even when its buyer, tax or material is missing, and leave
    ''' those columns NULL. TaxAmt here uses the same salewt × matrt × taxrt / 100 formula as
    ''' calcamt.
    ''' </summary>
    Private Function GetSalesData()
        Dim ds As DataSet = New DataSet
        Dim strsql As String = "select  tblsupdet2.GSTCd, tbl_saleDataMast.sgstrt,tbl_saleDataMast.deladd1,tbl_saleDataMast.deladd2,
                         tbl_saleDataMast.cgstrt, tbl_saleDataMast.igstrt, tbl_saleDataMast.sgstamt, tbl_saleDataMast.cgstamt, tbl_saleDataMast.igstamt, tbl_saleDataMast.roff, tbl_saleDataMast.gstdestncd,
                         tbl_saleDataMast.PartyGstCd, tblsupdet2.GSTStCd,tblmat2.HSNCd,tbl_saleDataMast.salestatus, tbl_saleDataMast.InvAmtaftroff,tbl_saleDataMast.Loctn,tbl_saleDataMast.saleunit,tbl_saleDataMast.entrydt, tbl_saleDataMast.emptywt,tbl_saleDataMast.grosswt,tbl_saleDataMast.salewt*tbl_saleDataMast.matrt*0.01*tbl_saleDataMast.taxrt as TaxAmt,
    tbl_saleDataMast.SnoSale, tbl_saleDataMast.InvoiceNo, tbl_saleDataMast.ENTRYDt, tbl_saleDataMast.BuyNo, tbl_saleDataMast.TaxNo, tbl_saleDataMast.Taxrt, tbl_saleDataMast.MatNo, tbl_saleDataMast.MatRt, tbl_saleDataMast.SaleWt, tbl_saleDataMast.MatRt * tbl_saleDataMast.SaleWt AS SaleWtAmt, tbl_saleDataMast.EntryBy, tblTaxMast.TaxNm, tblsupdet2.prnm, tblmat2.matnm, tblsupdet2.supfrm, tbl_saleDataMast.Amt, tbl_saleDataMast.InvAmt, tbl_saleDataMast.vehno, tbl_saleDataMast.InvIdNew, tbl_saleDataMast.InvDt
FROM            tbl_saleDataMast LEFT OUTER JOIN
                         tblsupdet2 ON tbl_saleDataMast.BuyNo = tblsupdet2.sno LEFT OUTER JOIN
                         tblTaxMast ON tbl_saleDataMast.TaxNo = tblTaxMast.Sno LEFT OUTER JOIN
                         tblmat2 ON tbl_saleDataMast.MatNo = tblmat2.sno where tbl_saleDataMast.snosale= @snosale"
        Dim cmd As New SqlCommand(strsql, conn2)
        cmd.Parameters.AddWithValue("@snosale", invidnew)
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(ds, "SalesData")
        da.Dispose()
        cmd.Dispose()
        Return ds
    End Function
    ''' <summary>
    ''' Shows the grid row's invoice details, then offers an invoice reprint and a weight slip in
    ''' turn.
    ''' </summary>
    Sub jaipapa()
        shoinvdet()

        msg = "Do you want to Print Invoice?"  ' Define message.
        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, which is YesNoCancel, so the box shows
        ' Yes, No and Cancel.
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
        title = "MsgBox Demonstration"  ' Define title.

        ' Display message.
        response = MsgBox(msg, style, title)

        If response = MsgBoxResult.Yes Then ' User chose Yes.
            Run2()
        ElseIf response = MsgBoxResult.Cancel Then
            ' Cancel ends here and skips the weight slip question; No falls through to it.
            Exit Sub
        Else

        End If


        Try
            msg = "Do you want to Print Wt Slip?"  ' Define message.
            style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
            title = "MsgBox Demonstration"  ' Define title.

            ' Display message.
            response = MsgBox(msg, style, title)
            If response = MsgBoxResult.Yes Then ' User chose Yes.
                Dim report As New LocalReport()
                Dim folder = Path.GetDirectoryName(Application.ExecutablePath)
                Dim filePath = Path.Combine(folder, "wtslipsales.rdlc")
                report.ReportPath = Path.Combine(folder, "wtslipsales.rdlc")

                ' Column 10 is SnoSale, so the weight slip is for the clicked row.
                General.invidnew = Val(DataGridView1.CurrentRow.Cells(10).Value)

                If conn2.State = ConnectionState.Open Then conn2.Close()

                report.DataSources.Clear()
                report.DataSources.Add(New ReportDataSource("dswtslip", GetSalesData().Tables(0)))
                Export(report)
                m_currentPageIndex = 0
                Print()
            ElseIf response = MsgBoxResult.Cancel Then
            Else

            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' A new PrinterSettings carries the system default printer name; an empty string is returned
    ''' if reading it fails.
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
    ''' Render calls this once per rendered page; each page gets its own MemoryStream in m_streams,
    ''' and the name, encoding and MIME arguments are not used.
    ''' </summary>
    Private Function CreateStream(name As String, fileNameExtension As String, encoding As Encoding, mimeType As String, willSeek As Boolean) As Stream
        Dim stream = New MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function

    ''' <summary>
    ''' Renders the report as EMF images on an 8.5 × 11 inch page with 0.2 inch margins. Replacing
    ''' m_streams first drops pages from any earlier report.
    ''' </summary>
    Private Sub Export(report As LocalReport)
        Dim deviceInfo As String = "<DeviceInfo> <OutputFormat>EMF</OutputFormat> <PageWidth>" + "8.50in" + "</PageWidth> <PageHeight>" + "11.0in" + "</PageHeight> <MarginTop>" + "0.2in" + "</MarginTop> <MarginLeft>" + "0.2in" + "</MarginLeft> <MarginRight>" + "0.2in" + "</MarginRight> <MarginBottom>" + "0.2in" + "</MarginBottom></DeviceInfo>"
        Dim warnings As Warning() = Nothing
        m_streams = New List(Of Stream)()
        Dim stream As Stream
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)
        For Each stream In m_streams
            ' The page in the stream is selected/positioned
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Draws one rendered page per call, scaled to the full page bounds, and asks for another page
    ''' while unprinted streams remain.
    ''' </summary>
    Private Sub PrintPage(sender As Object, ev As Drawing.Printing.PrintPageEventArgs)
        Dim pageImage As New Drawing.Imaging.Metafile(m_streams(m_currentPageIndex))

        ev.Graphics.DrawImage(pageImage, ev.PageBounds)
        pageImage.Dispose()
        m_currentPageIndex += 1
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub
    Private Sub Print()
        Dim printerName As String = DefaultPrinterName()
        ' Nothing is printed when rendering produced no pages.
        If m_streams Is Nothing Or m_streams.Count = 0 Then
            Return
        End If
        Dim printDoc As New PrintDocument()
        printDoc.PrinterSettings.PrinterName = printerName
        ' When the printer name is not valid, only a console message is written, no page prints
        ' and the streams stay open.
        If Not printDoc.PrinterSettings.IsValid Then
            Dim msg As String = String.Format("Can't find printer ""{0}"".", printerName)
            Console.WriteLine(msg)
        Else

            AddHandler printDoc.PrintPage, AddressOf PrintPage
            printDoc.Print()
            ' The page streams are closed once printing has run.
            For Each stream As Stream In m_streams
                stream.Close()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Asks the same Yes/No/Cancel questions as jaipapa, but Cancel on the invoice question still
    ''' leads to the weight slip question. Run3 prints whatever invidnew holds, and that is the
    ''' buyer's latest sale only if Run ran first.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        msg = "Do you want to Print Invoice?"  ' Define message.
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
        title = "MsgBox Demonstration"  ' Define title.

        ' Display message.
        response = MsgBox(msg, style, title)

        If response = MsgBoxResult.Yes Then ' User chose Yes.
            Run()
        ElseIf response = MsgBoxResult.Cancel Then
        Else
        End If

        msg = "Do you want to Print Wt Slip?"  ' Define message.
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
        title = "MsgBox Demonstration"  ' Define title.

        ' Display message.
        response = MsgBox(msg, style, title)
        If response = MsgBoxResult.Yes Then ' User chose Yes.
            Run3()
        ElseIf response = MsgBoxResult.Cancel Then
        Else
        End If


    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        jaipapa()
    End Sub

    ''' <summary>
    ''' Reprints the invoice for the grid's current row; any failure is swallowed, including the
    ''' case where no row is current.
    ''' </summary>
    Public Sub Run2()
        Try

            Dim report As New LocalReport()
            Dim folder = Path.GetDirectoryName(Application.ExecutablePath)
            If chkunit.Checked Then
                Dim filePath = Path.Combine(folder, "wounitsalebill.rdlc")
                report.ReportPath = Path.Combine(folder, "wounitsalebill.rdlc")
            Else
                Dim filePath = Path.Combine(folder, "salebill.rdlc")
                report.ReportPath = Path.Combine(folder, "salebill.rdlc")

            End If


            ' Column 10 is SnoSale; GetSalesDatareprint uses this value as its key.
            General.invidsnosale = Val(DataGridView1.CurrentRow.Cells(10).Value)

            If conn2.State = ConnectionState.Open Then conn2.Close()


            report.DataSources.Clear()
            report.DataSources.Add(New ReportDataSource("dssalebill", GetSalesDatareprint().Tables(0)))
            Export(report)
            m_currentPageIndex = 0
            Print()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Runs the same query as GetSalesData but is keyed by invidsnosale instead of invidnew.
    ''' </summary>
    Private Function GetSalesDatareprint()
        Dim ds As DataSet = New DataSet
        Dim strsql As String = "select  tblsupdet2.GSTCd, tbl_saleDataMast.sgstrt,tbl_saleDataMast.deladd1,tbl_saleDataMast.deladd2,
                         tbl_saleDataMast.cgstrt, tbl_saleDataMast.igstrt, tbl_saleDataMast.sgstamt, tbl_saleDataMast.cgstamt, tbl_saleDataMast.igstamt, tbl_saleDataMast.roff, tbl_saleDataMast.gstdestncd,
                         tbl_saleDataMast.PartyGstCd, tblsupdet2.GSTStCd,tblmat2.HSNCd,tbl_saleDataMast.salestatus, tbl_saleDataMast.InvAmtaftroff,tbl_saleDataMast.Loctn,tbl_saleDataMast.saleunit,tbl_saleDataMast.entrydt, tbl_saleDataMast.emptywt,tbl_saleDataMast.grosswt,tbl_saleDataMast.salewt*tbl_saleDataMast.matrt*0.01*tbl_saleDataMast.taxrt as TaxAmt,
    tbl_saleDataMast.SnoSale, tbl_saleDataMast.InvoiceNo, tbl_saleDataMast.ENTRYDt, tbl_saleDataMast.BuyNo, tbl_saleDataMast.TaxNo, tbl_saleDataMast.Taxrt, tbl_saleDataMast.MatNo, tbl_saleDataMast.MatRt, tbl_saleDataMast.SaleWt, tbl_saleDataMast.MatRt * tbl_saleDataMast.SaleWt AS SaleWtAmt, tbl_saleDataMast.EntryBy, tblTaxMast.TaxNm, tblsupdet2.prnm, tblmat2.matnm, tblsupdet2.supfrm, tbl_saleDataMast.Amt, tbl_saleDataMast.InvAmt, tbl_saleDataMast.vehno, tbl_saleDataMast.InvIdNew, tbl_saleDataMast.InvDt
FROM            tbl_saleDataMast LEFT OUTER JOIN
                         tblsupdet2 ON tbl_saleDataMast.BuyNo = tblsupdet2.sno LEFT OUTER JOIN
                         tblTaxMast ON tbl_saleDataMast.TaxNo = tblTaxMast.Sno LEFT OUTER JOIN
                         tblmat2 ON tbl_saleDataMast.MatNo = tblmat2.sno where tbl_saleDataMast.snosale= @snosale"
        Dim cmd As New SqlCommand(strsql, conn2)
        cmd.Parameters.AddWithValue("@snosale", invidsnosale)
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(ds, "SalesData")
        da.Dispose()
        cmd.Dispose()
        Return ds
    End Function

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        ' A click on a cell's content already runs jaipapa through CellContentClick.
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' Fills the shipping fields from tblgstDet for the trimmed GST code in txtshipgstcd and does
    ''' nothing when that box is empty. When no row matches, the fields keep their current values.
    ''' </summary>
    Sub shogtstshipdet()

        If txtshipgstcd.Text.Length = 0 Then Exit Sub

        If conn.State = ConnectionState.Open Then conn.Close()


        cmdsql = New SqlCommand("Select * from [tblgstDet] where gstno=@gstno", conn)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
        conn.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            ' Each field has its own Try, so a missing or NULL column only blanks that field;
            ' assigning DBNull to Text throws.
            Try
                txtshiplegalnm.Text = DataReader.Item("LegalNm")
            Catch ex As Exception
                txtshiplegalnm.Text = ""
            End Try
            Try
                txtshiptradenm.Text = DataReader.Item("TradeNm")
            Catch ex As Exception
                txtshiptradenm.Text = ""
            End Try

            Try
                txtShipadd.Text = DataReader.Item("Addln1")
            Catch ex As Exception
                txtShipadd.Text = ""
            End Try
            Try
                txtshipadd2.Text = DataReader.Item("Addln2")
            Catch ex As Exception
                txtshipadd2.Text = ""
            End Try
            Try
                ' FindStringExact returns -1 when the state name is not in the list, which clears
                ' the selection.
                cbshipstate.SelectedIndex = cbshipstate.FindStringExact(DataReader.Item("State"))
            Catch ex As Exception
                cbshipstate.SelectedIndex = -1

            End Try
            Try
                txtshipcity.Text = DataReader.Item("CityNm")
            Catch ex As Exception
                txtshipcity.Text = ""

            End Try
            Try
                txtshippincd.Text = DataReader.Item("PinCd")
            Catch ex As Exception
                txtshippincd.Text = ""
            End Try

            Try
                txtshipstcd.Text = DataReader.Item("STCd")
            Catch ex As Exception
                txtshipstcd.Text = ""
            End Try

            Try
                LBLSTATUS.Text = DataReader.Item("GStatus")
                ' Only the exact, case-sensitive text "active" shows green; every other status
                ' shows red.
                If LBLSTATUS.Text = "active" Then
                    LBLSTATUS.ForeColor = Color.Green
                Else
                    LBLSTATUS.ForeColor = Color.Red
                End If
            Catch ex As Exception
                LBLSTATUS.Text = ""
            End Try
        End If
        ' Closing conn also closes the DataReader opened above.
        If conn.State = ConnectionState.Open Then conn.Close()

    End Sub

End Class
