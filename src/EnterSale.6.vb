' Prints sale invoices and weight slips from the sale entry form, and fills the ship-to fields
' from a GST lookup. Each print path does the same steps in order. It picks an RDLC file next to
' the executable and works out the sale serial number, either as the latest snosale for the buyer
' and user or from cell 10 of the current grid row. It then fills a one-table DataSet and calls
' Export, which renders the report into per-page EMF memory streams kept in m_streams. Print or
' PrintInv sends those streams to the default printer, and PrintPage draws one stream per page,
' stepping m_currentPageIndex, which must be reset to 0 before each print.
Imports System.IO
Imports System.Text
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Partial Public Class EnterSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the weight slip for the selected buyer's latest sale: finds the highest snosale for
    ''' that buyer under the current user, leaves it in invidnew for GetSalesData, renders
    ''' wtslipsales.rdlc and prints it through Print.
    ''' </summary>
    Public Sub Run3()
        Dim currentFolder As String = Application.ExecutablePath
        Dim currentFolder1 = Path.GetDirectoryName(currentFolder)
        Dim report As New LocalReport()
        Dim reportePath As String = Path.Combine(currentFolder1, "wtslipsales.rdlc")
        report.ReportPath = Path.Combine(currentFolder1, "wtslipsales.rdlc")

        ' Closing first keeps the Open below from throwing when an earlier call left conn2 open.
        If conn2.State = ConnectionState.Open Then
            conn2.Close() 'close connection
        End If
        cmdsql = New SqlCommand("Select max(snosale) from tbl_saleDataMast where  buyno=@KaantaNo and username=@username", conn2)
        ' The buyer key is the combo box's SelectedValue, so it follows whatever ValueMember
        ' cmbBuyer is bound to.
        cmdsql.Parameters.Add(New System.Data.SqlClient.SqlParameter("@kaantano", cmbBuyer.SelectedValue))
        cmdsql.Parameters.Add(New System.Data.SqlClient.SqlParameter("@username", General.username))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        ' An aggregate without GROUP BY always returns one row, so Read succeeds even when this
        ' buyer has no sales for the user; its NULL maximum then gives 0.
        If DataReader.Read Then
            ' For example, a maximum of 57 stores 57, while a NULL or 0 maximum stores 0, so
            ' GetSalesData then asks for snosale 0.
            If Not IsDBNull(DataReader.Item(0)) AndAlso DataReader.Item(0) > 0 Then
                invidnew = DataReader.Item(0)
            Else
                invidnew = 0
            End If
        End If
        ' conn2 goes back to closed here; the SqlDataAdapter.Fill in GetSalesData opens a closed
        ' connection itself and closes it again afterwards.
        If conn2.State = ConnectionState.Open Then
            conn2.Close() 'close connection
        End If
        report.DataSources.Clear()
        ' The data source name must match the dataset name inside the RDLC ("dswtslip" here,
        ' "dssalebill" for the bill), and Tables(0) is the "SalesData" table GetSalesData fills.
        report.DataSources.Add(New ReportDataSource("dswtslip", Me.GetSalesData().Tables(0)))
        Export(report)
        ' Export has just replaced m_streams, so the index restarts at the first rendered page
        ' before PrintPage runs.
        m_currentPageIndex = 0
        Print()

    End Sub


    ''' <summary>
    ''' Prints the invoice for the selected buyer's latest sale using the same lookup as Run3.
    ''' wounitsalebill.rdlc is used when chkunit is checked and salebill.rdlc otherwise, and the
    ''' number also goes into General.invidsnosale before printing through PrintInv.
    ''' </summary>
    Public Sub Run()
        Dim currentFolder As String = Application.ExecutablePath
        Dim currentFolder1 = Path.GetDirectoryName(currentFolder)
        Dim report As New LocalReport()
        If chkunit.Checked = True Then
            Dim reportePath As String = Path.Combine(currentFolder1, "wounitsalebill.rdlc")
            report.ReportPath = Path.Combine(currentFolder1, "wounitsalebill.rdlc")
        Else
            Dim reportePath As String = Path.Combine(currentFolder1, "salebill.rdlc")
            report.ReportPath = Path.Combine(currentFolder1, "salebill.rdlc")
        End If

        If conn2.State = ConnectionState.Open Then
            conn2.Close() 'close connection
        End If

        cmdsql = New SqlCommand("Select max(snosale) from tbl_saleDataMast where  buyno=@KaantaNo and username=@username", conn2)
        cmdsql.Parameters.Add(New System.Data.SqlClient.SqlParameter("@kaantano", cmbBuyer.SelectedValue))
        ' If substitutes an empty string when General.username is Nothing, so the parameter always
        ' carries a value.
        cmdsql.Parameters.Add(New System.Data.SqlClient.SqlParameter("@username", If(General.username, "")))

        conn2.Open()
        DataReader = cmdsql.ExecuteReader

        If DataReader.Read Then
            If Not IsDBNull(DataReader.Item(0)) AndAlso DataReader.Item(0) > 0 Then
                invidnew = DataReader.Item(0)
                General.invidsnosale = DataReader.Item(0)
            Else
                invidnew = 0
                General.invidsnosale = 0
            End If
        End If
        If conn2.State = ConnectionState.Open Then
            conn2.Close() 'close connection
        End If
        report.DataSources.Clear()
        report.DataSources.Add(New ReportDataSource("dssalebill", Me.GetSalesData().Tables(0)))
        Export(report)
        m_currentPageIndex = 0
        PrintInv()

    End Sub

    ''' <summary>
    ''' Returns one row per sale record whose snosale is invidnew and whose username is the current
    ''' user. Left outer joins add buyer (BuyNo = tblsupdet2.sno), tax (TaxNo = tblTaxMast.Sno) and
    ''' material (MatNo = tblmat2.MinId) details, so a sale with no match still appears with NULLs
    ''' there. The company header values are selected as parameters, so every row repeats them.
    ''' SaleWtAmt is MatRt*SaleWt and TaxAmt is SaleWt*MatRt*0.01*Taxrt; a weight of 100 at rate 20
    ''' with Taxrt 5 gives SaleWtAmt 2000 and TaxAmt 100. It is declared without As, so it returns
    ''' Object and callers reach Tables(0) by late binding.
    ''' </summary>
    Private Function GetSalesData()
        Dim dsrep As New DataSet
        Dim cmds = "select @OurLegalNm  as [OurLegalNm],      @OurAdd1 as [OurAdd1],@OurAdd2 as [OurAdd2],@OurPinCd   as [OurPinCd],@OurPh as [OurPh],@OurGStNo as [OurGStNo]  , tblsupdet2.GSTCd, tbl_saleDataMast.sgstrt,isnull(tbl_saleDataMast.shiplegalnm,'') +' '+tbl_saleDataMast.deladd1 as deladd1,tbl_saleDataMast.deladd2+' '+tbl_saleDataMast.shipgstno as deladd2, " &
                         "                         tbl_saleDataMast.cgstrt, tbl_saleDataMast.igstrt, tbl_saleDataMast.sgstamt, tbl_saleDataMast.cgstamt, tbl_saleDataMast.igstamt, tbl_saleDataMast.roff, tbl_saleDataMast.gstdestncd, " &
                         "                         tbl_saleDataMast.PartyGstCd, tblsupdet2.GSTStCd,tblmat2.HSNCd,tbl_saleDataMast.salestatus, tbl_saleDataMast.InvAmtaftroff,tbl_saleDataMast.Loctn,tbl_saleDataMast.saleunit,tbl_saleDataMast.entrydt, tbl_saleDataMast.emptywt,tbl_saleDataMast.grosswt,tbl_saleDataMast.salewt*tbl_saleDataMast.matrt*0.01*tbl_saleDataMast.taxrt as TaxAmt,    " &
                         " tbl_saleDataMast.SnoSale, tbl_saleDataMast.InvoiceNo, tbl_saleDataMast.ENTRYDt, tbl_saleDataMast.BuyNo, tbl_saleDataMast.TaxNo, tbl_saleDataMast.Taxrt, tbl_saleDataMast.MatNo, tbl_saleDataMast.MatRt," &
                         " tbl_saleDataMast.SaleWt, tbl_saleDataMast.MatRt * tbl_saleDataMast.SaleWt AS SaleWtAmt, tbl_saleDataMast.EntryBy, tblTaxMast.TaxNm, tblsupdet2.prnm, tblmat2.matnm, tblsupdet2.supfrm, tbl_saleDataMast.Amt, tbl_saleDataMast.InvAmt, tbl_saleDataMast.vehno, tbl_saleDataMast.InvIdNew, tbl_saleDataMast.InvDt" &
                         " FROM            tbl_saleDataMast LEFT OUTER JOIN tblsupdet2 ON tbl_saleDataMast.BuyNo = tblsupdet2.sno LEFT OUTER JOIN tblTaxMast ON tbl_saleDataMast.TaxNo = tblTaxMast.Sno LEFT OUTER JOIN  " &
 " tblmat2 ON tbl_saleDataMast.MatNo = tblmat2.MinId " &
         " where tbl_saleDataMast.snosale= " & invidnew & " and tbl_saleDataMast.username=@username"
        Dim cmd As New SqlCommand((cmds), conn2)
        ' Each unset company field is sent as an empty string, so the header columns hold ""
        ' instead of the query failing for an unsupplied parameter.
        cmd.Parameters.AddWithValue("@OurLegalNm", If(General.OurLegalNmPr, ""))
        cmd.Parameters.AddWithValue("@OurAdd1", If(General.ouradd1pr, ""))
        cmd.Parameters.AddWithValue("@OurAdd2", If(General.ouradd2pr, ""))
        cmd.Parameters.AddWithValue("@OurPinCd", If(General.ourpincdpr, ""))
        cmd.Parameters.AddWithValue("@OurPh", If(General.ourphnopr, ""))
        cmd.Parameters.AddWithValue("@OurGStNo", If(General.ourgstnopr, ""))
        cmd.Parameters.AddWithValue("@username", If(General.username, ""))
        Dim da As New SqlDataAdapter(cmd)


        ' dsrep is new, so the "SalesData" table filled here is always Tables(0) for the caller.
        da.Fill(dsrep, "SalesData")
        da.Dispose()
        cmd.Dispose()
        Return dsrep
    End Function
    ''' <summary>
    ''' Offers a weight-slip reprint for the current grid row after calling shoinvdet. On Yes it
    ''' takes the sale number from cell 10 through Val, renders wtslipsales.rdlc and prints it with
    ''' Print, skipping the max lookup that Run3 does.
    ''' </summary>
    Public Sub jaipapa()
        shoinvdet()
        msg = "Do you want to Print WtSLip?"  ' Define message.
        style = vbOKCancel Or vbAbortRetryIgnore Or vbQuestion ' Define buttons.
        title = "MsgBox Demonstration"
        ' Display message.
        response = MsgBox(msg, style, title)
        If response = MsgBoxResult.Yes Then
            Dim currentFolder As String = Application.ExecutablePath
            Dim currentFolder1 = Path.GetDirectoryName(currentFolder)
            Dim report As New LocalReport()
            Dim reportePath As String = Path.Combine(currentFolder1, "wtslipsales.rdlc")
            report.ReportPath = Path.Combine(currentFolder1, "wtslipsales.rdlc")
            ' Val reads the leading digits, so "12" gives 12 and an empty or non-numeric cell
            ' gives 0.
            invidnew = Val(DataGridView1.CurrentRow.Cells(10).Value)

            If conn2.State = ConnectionState.Open Then
                conn2.Close() 'close connection
            End If
            report.DataSources.Clear()
            report.DataSources.Add(New ReportDataSource("dswtslip", Me.GetSalesData().Tables(0)))
            Export(report)
            m_currentPageIndex = 0
            Print()
        ElseIf response = MsgBoxResult.Cancel Then
        End If
        Try

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' A new PrinterSettings starts out pointing at the system default printer, so its PrinterName
    ''' is that printer's name. Any exception gives "", and assigning to the function name sets the
    ''' return value.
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
    ''' The signature matches the CreateStreamCallback that LocalReport.Render expects, which is why
    ''' the unused parameters are present.
    ''' </summary>
    Private Function CreateStream(name As String, fileNameExtension As String, encoding As Encoding, mimeType As String, willSeek As Boolean) As Stream
        ' Render calls this once per page; each page goes into its own in-memory stream.
        Dim stream As Stream = New MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function
    ''' <summary>
    ''' Renders to the "Image" format with EMF output on an 8.5 by 11 inch page with 0.2 inch
    ''' margins. m_streams is replaced before Render so pages from an earlier report are never
    ''' printed again. Each stream is rewound afterwards because Render leaves it positioned at its
    ''' end and the Metafile in PrintPage reads from the current position.
    ''' </summary>
    Private Sub Export(report As LocalReport)
        Dim deviceInfo As String = "<DeviceInfo> <OutputFormat>EMF</OutputFormat> <PageWidth>8.50in</PageWidth> <PageHeight>11.0in</PageHeight> <MarginTop>0.2in</MarginTop> <MarginLeft>0.2in</MarginLeft> <MarginRight>0.2in</MarginRight> <MarginBottom>0.2in</MarginBottom></DeviceInfo>"
        Dim warnings As Warning() = Nothing
        m_streams = New List(Of Stream)()
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        For Each stream As Stream In m_streams
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' PrintDocument raises this once per printed page. It draws the stream at m_currentPageIndex
    ''' across the full page bounds, since the EMF already holds its own margins. With two streams,
    ''' the first call draws page 0 and sets HasMorePages True with the index at 1. The second call
    ''' draws page 1, the index becomes 2 and HasMorePages becomes False, ending the job.
    ''' </summary>
    Private Sub PrintPage(sender As Object, ev As PrintPageEventArgs)
        Dim pageImage As New Metafile(m_streams(m_currentPageIndex))
        ev.Graphics.DrawImage(pageImage, ev.PageBounds)
        pageImage.Dispose()

        m_currentPageIndex += 1
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

    ''' <summary>
    ''' Sends the pages rendered by Export to the default printer. It returns without printing when
    ''' nothing was rendered, and only writes to the console when the printer is not valid.
    ''' </summary>
    Private Sub Print()
        Dim printerName As String = DefaultPrinterName()
        If ((m_streams Is Nothing) Or (m_streams.Count = 0)) Then
            Return
        End If
        Dim printDoc As New PrintDocument()
        printDoc.PrinterSettings.PrinterName = printerName
        If (Not printDoc.PrinterSettings.IsValid) Then
            Dim msg As String = String.Format("Can't find printer ""{0}"".", printerName)
            Console.WriteLine(msg)
            Return
        End If
        printDoc.PrinterSettings.Copies = 1
        ' The handler reads m_streams and m_currentPageIndex, so Export and the index reset must
        ' come before this call.
        AddHandler printDoc.PrintPage, AddressOf PrintPage
        printDoc.Print()

        ' The streams are closed after Print returns, so printing the same pages again needs a new
        ' Export.
        For Each stream As Stream In m_streams
            stream.Close()
        Next
    End Sub
    ''' <summary>
    ''' Runs the same steps as Print; the invoice paths Run and Run2 call this one, and the
    ''' weight-slip paths call Print.
    ''' </summary>
    Private Sub PrintInv()
        Dim printerName As String = DefaultPrinterName()
        If ((m_streams Is Nothing) Or (m_streams.Count = 0)) Then
            Return
        End If
        Dim printDoc As New PrintDocument()
        printDoc.PrinterSettings.PrinterName = printerName
        If (Not printDoc.PrinterSettings.IsValid) Then
            Dim msg As String = String.Format("Can't find printer ""{0}"".", printerName)
            Console.WriteLine(msg)
            Return
        End If
        printDoc.PrinterSettings.Copies = 1
        AddHandler printDoc.PrintPage, AddressOf PrintPage
        printDoc.Print()

        For Each stream As Stream In m_streams
            stream.Close()
        Next
    End Sub

    ''' <summary>
    ''' Asks separately about the invoice (Run) and then the weight slip (Run3). Each prints only on
    ''' a Yes answer, so either, both or neither may print, with the invoice always first.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        msg = "Do you want to Print Invoice?"  ' Define message.
        style = vbOKCancel Or vbAbortRetryIgnore Or vbQuestion ' Define buttons.
        title = "MsgBox Demonstration"
        ' Display message.
        response = MsgBox(msg, style, title)
        If response = MsgBoxResult.Yes Then
            Run()
        ElseIf response = MsgBoxResult.Cancel Then
        End If


        msg = "Do you want to Print Wt Slip?"  ' Define message.
        style = vbOKCancel Or vbAbortRetryIgnore Or vbQuestion ' Define buttons.
        title = "MsgBox Demonstration"
        ' Display message.
        response = MsgBox(msg, style, title)
        If response = MsgBoxResult.Yes Then
            Run3()
        ElseIf response = MsgBoxResult.Cancel Then
        End If

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' An empty grid has no current row for jaipapa to read cell 10 from.
        If DataGridView1.Rows.Count = 0 Then
            Exit Sub
        End If

        jaipapa()
    End Sub
    ''' <summary>
    ''' Reprints the invoice for the current grid row. It puts the sale number from cell 10 into
    ''' invidsnosale, fetches it with GetSalesDatareprint and prints through PrintInv. An exception
    ''' in any step ends the method with no message.
    ''' </summary>
    Public Sub Run2()
        Try
            Dim currentFolder As String = Application.ExecutablePath
            Dim currentFolder1 = Path.GetDirectoryName(currentFolder)
            Dim report As New LocalReport()
            If chkunit.Checked = True Then
                Dim reportePath As String = Path.Combine(currentFolder1, "wounitsalebill.rdlc")
                report.ReportPath = Path.Combine(currentFolder1, "wounitsalebill.rdlc")
            Else
                Dim reportePath As String = Path.Combine(currentFolder1, "salebill.rdlc")
                report.ReportPath = Path.Combine(currentFolder1, "salebill.rdlc")
            End If

            ' As in jaipapa, Val turns an empty or non-numeric cell into 0.
            invidsnosale = Val(DataGridView1.CurrentRow.Cells(10).Value)


            If conn2.State = ConnectionState.Open Then
                conn2.Close() 'close connection
            End If
            report.DataSources.Clear()
            report.DataSources.Add(New ReportDataSource("dssalebill", Me.GetSalesDatareprint().Tables(0)))
            Export(report)
            m_currentPageIndex = 0
            PrintInv()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same query as GetSalesData but keys the sale on invidsnosale, the number Run2 takes
    ''' from the grid.
    ''' </summary>
    Private Function GetSalesDatareprint()
        Dim dsrep As New DataSet
        Dim cmds = "select @OurLegalNm  as [OurLegalNm],      @OurAdd1 as [OurAdd1],@OurAdd2 as [OurAdd2],@OurPinCd   as [OurPinCd],@OurPh as [OurPh],@OurGStNo as [OurGStNo]  , tblsupdet2.GSTCd, tbl_saleDataMast.sgstrt,isnull(tbl_saleDataMast.shiplegalnm,'') +' '+tbl_saleDataMast.deladd1 as deladd1,tbl_saleDataMast.deladd2+' '+tbl_saleDataMast.shipgstno as deladd2, " &
                         "                         tbl_saleDataMast.cgstrt, tbl_saleDataMast.igstrt, tbl_saleDataMast.sgstamt, tbl_saleDataMast.cgstamt, tbl_saleDataMast.igstamt, tbl_saleDataMast.roff, tbl_saleDataMast.gstdestncd, " &
                         "                         tbl_saleDataMast.PartyGstCd, tblsupdet2.GSTStCd,tblmat2.HSNCd,tbl_saleDataMast.salestatus, tbl_saleDataMast.InvAmtaftroff,tbl_saleDataMast.Loctn,tbl_saleDataMast.saleunit,tbl_saleDataMast.entrydt, tbl_saleDataMast.emptywt,tbl_saleDataMast.grosswt,tbl_saleDataMast.salewt*tbl_saleDataMast.matrt*0.01*tbl_saleDataMast.taxrt as TaxAmt,    " &
                         " tbl_saleDataMast.SnoSale, tbl_saleDataMast.InvoiceNo, tbl_saleDataMast.ENTRYDt, tbl_saleDataMast.BuyNo, tbl_saleDataMast.TaxNo, tbl_saleDataMast.Taxrt, tbl_saleDataMast.MatNo, tbl_saleDataMast.MatRt," &
                         " tbl_saleDataMast.SaleWt, tbl_saleDataMast.MatRt * tbl_saleDataMast.SaleWt AS SaleWtAmt, tbl_saleDataMast.EntryBy, tblTaxMast.TaxNm, tblsupdet2.prnm, tblmat2.matnm, tblsupdet2.supfrm, tbl_saleDataMast.Amt, tbl_saleDataMast.InvAmt, tbl_saleDataMast.vehno, tbl_saleDataMast.InvIdNew, tbl_saleDataMast.InvDt" &
                         " FROM            tbl_saleDataMast LEFT OUTER JOIN tblsupdet2 ON tbl_saleDataMast.BuyNo = tblsupdet2.sno LEFT OUTER JOIN tblTaxMast ON tbl_saleDataMast.TaxNo = tblTaxMast.Sno LEFT OUTER JOIN  " &
 " tblmat2 ON tbl_saleDataMast.MatNo = tblmat2.minid" &
         " where tbl_saleDataMast.snosale= " & invidsnosale & " and tbl_saleDataMast.username=@username"
        Dim cmd As New SqlCommand((cmds), conn2)
        cmd.Parameters.AddWithValue("@OurLegalNm", If(General.OurLegalNmPr, ""))
        cmd.Parameters.AddWithValue("@OurAdd1", If(General.ouradd1pr, ""))
        cmd.Parameters.AddWithValue("@OurAdd2", If(General.ouradd2pr, ""))
        cmd.Parameters.AddWithValue("@OurPinCd", If(General.ourpincdpr, ""))
        cmd.Parameters.AddWithValue("@OurPh", If(General.ourphnopr, ""))
        cmd.Parameters.AddWithValue("@OurGStNo", If(General.ourgstnopr, ""))
        cmd.Parameters.AddWithValue("@username", If(General.username, ""))
        Dim da As New SqlDataAdapter(cmd)

        da.Fill(dsrep, "SalesData")
        da.Dispose()
        cmd.Dispose()
        Return dsrep
    End Function

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click

    End Sub
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
    ''' <summary>
    ''' Looks up the ship-to GST number in tblgstDet and copies names, address lines, state, city,
    ''' pin, state code and status into the ship-to controls. An empty box does nothing, and when no
    ''' row matches, the controls keep their earlier values. Each field has its own Try, because
    ''' assigning a DBNull or reading a missing column throws; that blanks only the one field.
    ''' </summary>
    Sub shogtstshipdet()
        If txtshipgstcd.Text.Length = 0 Then
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close() 'close connection
        End If
        cmdsql = New SqlCommand("Select * from [tblgstDet] where gstno=@gstno", conn)
        ' Trim drops spaces typed around the number before it is matched.
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
        conn.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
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
                ' FindStringExact returns -1 when the state text is not in the list, which clears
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
                ' Only a status equal to "active" turns the label green; any other status turns it
                ' red.
                If LBLSTATUS.Text = "active" Then
                    LBLSTATUS.ForeColor = Color.Green
                Else
                    LBLSTATUS.ForeColor = Color.Red
                End If


            Catch ex As Exception
                LBLSTATUS.Text = ""
            End Try
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close() 'close connection
        End If
    End Sub
End Class
