Imports System.IO
Imports System.Threading

''' <summary>
''' The cash book (CashRec) and the report screens (CashRecRep, VwStatmnt, VwEInvRep, VwSalesCan,
''' VwSales, FrmMaster's Bulk RePrint) through their own buttons, against the SQL Server stand-in
''' and the ReportViewer / Crystal stand-ins. Each test keeps its rows on a day of its own.
''' </summary>
Public Class CashReportTests
    ''' <summary>
    ''' The offset of up to 10000 days is shared by all instances in a run, so separate runs start
    ''' on different days and do not meet each other's rows.
    ''' </summary>
    Private Shared ReadOnly firstDay As Date = New Date(1990, 1, 1).AddDays(New Random().Next(0, 10000))
    Private Shared dayNo As Integer
    ''' <summary>
    ''' Interlocked.Increment gives each instance its own day even when tests run in parallel; the
    ''' first instance gets firstDay plus one.
    ''' </summary>
    Private ReadOnly d As Date = firstDay.AddDays(Interlocked.Increment(dayNo))
    ''' <summary>
    ''' Eight uppercase hex characters from a new GUID are appended to buyer names, so a test can
    ''' pick its own rows out of shared lists.
    ''' </summary>
    Private ReadOnly u As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    Public Sub New()
        UseProgramDatabase()
        ' The admin role is set because the modify, move and remove test relies on it.
        General.username = "admin" : General.userrole = "admin" : General.isactiveuser = "yes"
        ' The XML exports write to D:\ (under Mono: a folder "D:" in the working directory).
        Directory.CreateDirectory("D:")
    End Sub

    ''' <summary>
    ''' Writes the name into both supfrm and prnm, with opening and closing balances of 0, and
    ''' returns the highest sno, which is taken as the new buyer.
    ''' </summary>
    Private Function NewBuyer(name As String) As Integer
        Sql("insert into tblsupdet2 (Username,supfrm,prnm,opbal,closingbal) values ('admin',@p0,@p0,0,0)", name & " " & u)
        Return CInt(Sql("select max(sno) from tblsupdet2"))
    End Function

    ''' <summary>A sale of 10 t at 100 + 5 % (1050) to the buyer on the test's day.</summary>
    Private Function AddSale(buyNo As Integer, gstin As String, Optional irn As Boolean = False, Optional cancelled As Boolean = False) As Integer
        ' The material row with MinId 9001 is created once and then shared by every sale.
        If CInt(Sql("select count(*) from tblmat2 where MinId=9001")) = 0 Then Sql("insert into tblmat2 (matnm,rt,HSNCd,MinId) values ('Boulder',450,'2517',9001)")
        ' Insert-select copies the buyer's names from its own row; the gstin goes into both GST
        ' columns; 10 t at 100 with 2.5 % SGST and 2.5 % CGST gives the 1050 total.
        Sql("insert into tbl_saleDataMast (Username,EntryBy,invtyp,BuyNo,supfrm,PrNm,PartyGstCd,GSTCd,ENTRYDt,saleunit,SaleWt,MatNo,MatRt,Taxrt,sgstrt,cgstrt,igstrt,vehno) " &
            "select 'admin','admin','INV',sno,supfrm,prnm,@p1,@p1,@p2,'MT',10,9001,100,5,2.5,2.5,0,'UK07 1234' from tblsupdet2 where sno=@p0", buyNo, gstin, d)
        Dim sno = CInt(Sql("select max(SnoSale) from tbl_saleDataMast"))
        ' Ack and IRN values come from SnoSale, so each sale's values are unique; SnoSale 57 gives
        ' '112057' and 'irn57'.
        If irn Then Sql("update tbl_saleDataMast set einvgen='yes',acknostr='1120' + cast(SnoSale as varchar(10)),irnnostr='irn' + cast(SnoSale as varchar(10)) where SnoSale=@p0", sno)
        If cancelled Then Sql("update tbl_saleDataMast set salestatus='cancelled' where SnoSale=@p0", sno)
        Return sno
    End Function

    ''' <summary>
    ''' Searches nested controls by name and casts the first match; when no control has that name,
    ''' the (0) index throws.
    ''' </summary>
    Private Shared Function C(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>The viewer's first table: one string array a row (detail rows, then totals).</summary>
    Private Shared Function Shown(f As Form) As List(Of String())
        ' If the viewer shows an ErrorMessage control, its text becomes the test failure, so a
        ' failed report is not read as an empty grid.
        Dim content = C(Of Control)(f, "ReportViewer1").Controls(0)
        Dim err = content.Controls.Find("ErrorMessage", False)
        If err.Length > 0 Then Throw New Xunit.Sdk.XunitException(err(0).Text)
        Return content.Controls.OfType(Of DataGridView).First().Rows.Cast(Of DataGridViewRow) _
            .Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(x) CStr(x.Value)).ToArray()).ToList()
    End Function

    ''' <summary>
    ''' Both ends of the range are the test's own day, so the reports only pick up rows from this
    ''' test.
    ''' </summary>
    Private Sub SetRange(f As Form)
        C(Of DateTimePicker)(f, "dtp1").Value = d
        C(Of DateTimePicker)(f, "dtp2").Value = d
    End Sub

    ''' <summary>
    ''' Returns everything after the first ":-" in a box's text; for example "Exported:-D:\r.xml"
    ''' gives "D:\r.xml".
    ''' </summary>
    Private Shared Function WrittenFile(box As String) As String
        Return box.Substring(box.IndexOf(":-") + 2)
    End Function

    <Fact>
    Public Sub CashRecSavesAReceiptAndAPaymentAndTheBalanceFollows()
        Dim a = NewBuyer("Cash A")
        Using f As New CashRec
            f.Show()
            C(Of ComboBox)(f, "cmbBuyer").SelectedValue = a
            C(Of DateTimePicker)(f, "dtp1").Value = d
            ' An empty amount is turned away with a single box, before any confirmation is asked.
            Assert.Equal({"Enter Amount"}, Answer(Sub() Click(f, "btnSave")))
            Type(f, "txtamt", "1000")
            ' Saving asks for confirmation first, then reports success, so two boxes appear.
            Assert.Equal({"Sure to Save Receiving ?", "Receiving Saved Successfully"}, Answer(Sub() Click(f, "btnSave")))
            C(Of RadioButton)(f, "rbpay").Checked = True
            Type(f, "txtamt", "300")
            Assert.Equal("Payment Saved Successfully", Answer(Sub() Click(f, "btnSave")).Last())
            Assert.Equal(2, C(Of DataGridView)(f, "dg1").Rows.Count)
            ' A receipt of 1000 followed by a payment of 300 leaves closingbal at -700, which the
            ' label shows as "Cr Rs/- 700".
            Assert.Equal(-700D, CDec(Sql("select closingbal from tblsupdet2 where sno=@p0", a)))
            Assert.Equal("Cr Rs/- 700", f.Controls.Find("lblclbal", True)(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CashRecAdminModifiesMovesAndRemovesAnEntry()
        Dim a = NewBuyer("Cash A"), b = NewBuyer("Cash B")
        ' The entry is inserted straight into the table, so the buyer's balance is still 0; after
        ' the modify it becomes -1500, the whole new amount.
        Sql("insert into tblbanktranssale (LedgNo,InAmt,OutAmt,TrDt,Remarks,ModePay) values (@p0,1000,0,@p1,'cheque','PDC')", a, d)
        Using f As New CashRec
            f.Show()
            Dim g = C(Of DataGridView)(f, "dg1")
            C(Of ComboBox)(f, "cmbBuyer").SelectedValue = a
            ' Makes the first row current, then calls shoinvdet to load that entry into the edit
            ' fields.
            g.CurrentCell = g.Rows(0).Cells(0) : f.shoinvdet()
            ' Only the part before the decimal point is compared, however many decimals the field
            ' shows.
            Assert.Equal("1000", C(Of TextBox)(f, "txtamt").Text.Split("."c)(0))
            Type(f, "txtamt", "1500")
            Assert.Equal("Receiving Modified Successfully", Answer(Sub() Click(f, "Button1")).Last())
            Assert.Equal(-1500D, CDec(Sql("select closingbal from tblsupdet2 where sno=@p0", a)))
            g.CurrentCell = g.Rows(0).Cells(0) : f.shoinvdet()
            ' With chkLedg checked and cmbledg2 set, Button1 moves the entry to buyer b: a drops
            ' to no rows and 0, and b takes -1500.
            C(Of CheckBox)(f, "chkLedg").Checked = True
            C(Of ComboBox)(f, "cmbledg2").SelectedValue = b
            Answer(Sub() Click(f, "Button1"))
            Assert.Equal(0, g.Rows.Count)
            Assert.Equal(0D, CDec(Sql("select closingbal from tblsupdet2 where sno=@p0", a)))
            Assert.Equal(-1500D, CDec(Sql("select closingbal from tblsupdet2 where sno=@p0", b)))
            C(Of ComboBox)(f, "cmbBuyer").SelectedValue = b
            g.CurrentCell = g.Rows(0).Cells(0) : f.shoinvdet()
            ' Removing the only entry deletes its row and brings b's balance back to 0.
            Assert.Equal("Receiving Removed Successfully", Answer(Sub() Click(f, "Button2")).Last())
            Assert.Equal(0, CInt(Sql("select count(*) from tblbanktranssale where LedgNo=@p0", b)))
            Assert.Equal(0D, CDec(Sql("select closingbal from tblsupdet2 where sno=@p0", b)))
        End Using
    End Sub

    <Fact>
    Public Sub CashRecRepShowsPrintsAndExportsAllLedgersAndOne()
        Dim a = NewBuyer("Rep A"), b = NewBuyer("Rep B")
        Sql("insert into tblbanktranssale (LedgNo,InAmt,OutAmt,TrDt,ModePay) values (@p0,1000,0,@p1,'Cash')", a, d)
        Sql("insert into tblbanktranssale (LedgNo,InAmt,OutAmt,TrDt,ModePay) values (@p0,0,250,@p1,'PDC')", b, d)
        Using f As New CashRecRep
            f.Show()
            SetRange(f)
            ' Every question is answered No here, so Button1 only shows the report; the click at
            ' the export step, left to Answer's default, ends with a box that names the XML file.
            Answer(Sub() Click(f, "Button1"), Function(t) DialogResult.No)
            ' Shows the entries of both ledgers for the day.
            Assert.Equal(3, Shown(f).Count)     ' two entries and the totals
            C(Of ComboBox)(f, "cmbBuyer").SelectedValue = b
            ' Button3 shows only the ledger chosen in cmbBuyer.
            Answer(Sub() Click(f, "Button3"), Function(t) DialogResult.No)
            ' Column 1 of the first row holds the ledger's name.
            Assert.Equal("Rep B " & u, Shown(f)(0)(1))
            Assert.Equal(2, Shown(f).Count)
            Dim xml = WrittenFile(Answer(Sub() Click(f, "Button1")).Last())
            Dim ds As New DataSet : ds.ReadXml(xml) : File.Delete(xml)
            Assert.Equal(2, ds.Tables(0).Rows.Count)
            ' Printed once: with no printer (CI) the page files stay open, so a second print of the
            ' same report in this process could not recreate them.
            Answer(Sub() Click(f, "Button2"))
        End Using
    End Sub

    <Fact>
    Public Sub VwStatmntShowsAStatementAndEveryClosingBalance()
        ' One sale of 1050 and one receipt of 400 give a closing balance of 650.
        Dim a = NewBuyer("Stmt A")
        AddSale(a, "")
        Sql("insert into tblbanktranssale (LedgNo,InAmt,OutAmt,TrDt,ModePay) values (@p0,400,0,@p1,'Cash')", a, d)
        Using f As New VwStatmnt
            f.Show()
            SetRange(f)
            C(Of ComboBox)(f, "cmbBuyer").SelectedValue = a
            Click(f, "Button3")
            Dim rows = Shown(f)
            ' The Total row has its label in column 0; every other row names its kind in column 1.
            Assert.Equal({"Opening Balance", "Sale", "Receipt", "Total"}, rows.Select(Function(r) If(r(0) = "Total", r(0), r(1))).ToArray())
            ' Column 6 of the Total row holds the closing balance, 1050 - 400 = 650.
            Assert.StartsWith("650", rows(3)(6))
            Answer(Sub() Click(f, "Button2"))
            ' cmdCloBal lists every buyer's closing balance; this test's row is found by its
            ' unique name, and column 4 holds the balance.
            Click(f, "cmdCloBal")
            Dim mine = Shown(f).Single(Function(r) r(0) = "Stmt A " & u)
            Assert.StartsWith("650", mine(4))
            ' The XML export holds the selected buyer's sales alone.
            AddSale(NewBuyer("Stmt B"), "")
            ' A second buyer's sale on the same day is added first, so a BuyNo list holding only a
            ' proves the export is filtered by buyer.
            Dim xml = WrittenFile(Answer(Sub() f.exporttoxml()).Last())
            Dim ds As New DataSet : ds.ReadXml(xml) : File.Delete(xml)
            Assert.Equal({CStr(a)}, ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("BuyNo"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub VwEInvRepShowsEachOfItsSixSaleTypes()
        ' The five sales cover IRN with GSTIN, no GSTIN, GSTIN without IRN, and a cancelled copy
        ' of both the first and the second kind.
        Dim a = NewBuyer("EInv A")
        AddSale(a, "05AAACR5055K1Z7", irn:=True)
        AddSale(a, "")
        AddSale(a, "05AAACR5055K1Z7")
        AddSale(a, "05AAACR5055K1Z7", irn:=True, cancelled:=True)
        AddSale(a, "", cancelled:=True)
        Using f As New VwEInvRep
            f.Show()
            SetRange(f)
            Dim counts As New List(Of Integer)
            ' Walks through all six entries of cmbTax; one is subtracted from each count for the
            ' totals row that Shown returns.
            For i = 0 To 5
                C(Of ComboBox)(f, "cmbTax").SelectedIndex = i
                Click(f, "Button1")
                counts.Add(Shown(f).Count - 1)
            Next
            ' Five of the types match one sale each; the last type matches three.
            Assert.Equal({1, 1, 1, 1, 1, 3}, counts.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub VwSalesCanShowsCancelledAndOtherSalesAndExportsThem()
        Dim a = NewBuyer("Can A")
        ' Two live sales and one cancelled sale.
        AddSale(a, "") : AddSale(a, "") : AddSale(a, "", cancelled:=True)
        Using f As New VwSalesCan
            f.Show()
            SetRange(f)
            Answer(Sub() Click(f, "Button1"), Function(t) DialogResult.No)
            ' The first view lists cancelled sales only, so it has one sale plus totals; column 7
            ' holds the status.
            Assert.Equal("cancelled", Shown(f)(0)(7))
            Assert.Equal(2, Shown(f).Count)
            ' Index 1 lists the other sales: two of them plus totals.
            C(Of ComboBox)(f, "ComboBox1").SelectedIndex = 1
            Answer(Sub() Click(f, "Button1"), Function(t) DialogResult.No)
            Assert.Equal(3, Shown(f).Count)
            Dim xml = WrittenFile(Answer(Sub() Click(f, "Button1")).Last())
            Dim ds As New DataSet : ds.ReadXml(xml) : File.Delete(xml)
            Assert.Equal(2, ds.Tables(0).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub VwSalesShowsTheDaysSales()
        Dim a = NewBuyer("Sales A")
        AddSale(a, "") : AddSale(a, "", cancelled:=True)
        Using f As New VwSales
            f.Show()
            SetRange(f)
            Click(f, "Button1")
            Assert.Equal(2, Shown(f).Count)
        End Using
    End Sub

    <Fact>
    Public Sub BulkRePrintSavesEachEInvoiceOfTheDayAsPdf()
        Dim a = NewBuyer("Bulk A")
        ' Two sales carry an IRN and one does not, so only two PDFs are expected.
        AddSale(a, "05AAACR5055K1Z7", irn:=True) : AddSale(a, "05AAACR5055K1Z7", irn:=True) : AddSale(a, "05AAACR5055K1Z7")
        ' Each test gets its own folder under the temp path, which is deleted at the end.
        Dim folder = Path.Combine(Path.GetTempPath(), "bulk" & u)
        Directory.CreateDirectory(folder)
        Using f As New FrmMaster
            f.Show()
            SetRange(f)
            Click(f, "Button7")
            C(Of ComboBox)(f, "cbparty").SelectedValue = a
            Click(f, "Button1")
            ' Button8 is answered OK along with the test folder; its only box is "Done".
            Assert.Equal({"Done"}, Answer(Sub() Click(f, "Button8"), Function(t) DialogResult.OK, folder))
            ' Days without the party's e-invoices clear the list, so Save to PDF has nothing to save.
            C(Of DateTimePicker)(f, "dtp1").Value = New Date(1980, 1, 1) : C(Of DateTimePicker)(f, "dtp2").Value = New Date(1980, 1, 1)
            Click(f, "Button1")
            ' Choosing days on which the party has no e-invoices leaves cbirn with no items.
            Assert.Equal(0, C(Of ComboBox)(f, "cbirn").Items.Count)
        End Using
        ' Subfolders are searched as well, and only files named EINV_*.pdf are counted.
        Dim pdfs = Directory.GetFiles(folder, "EINV_*.pdf", SearchOption.AllDirectories)
        Assert.Equal(2, pdfs.Length)
        ' Each file must start with the "%PDF" header.
        Assert.All(pdfs, Sub(p) Assert.StartsWith("%PDF", File.ReadAllText(p).Substring(0, 4)))
        Directory.Delete(folder, True)
    End Sub
End Class
