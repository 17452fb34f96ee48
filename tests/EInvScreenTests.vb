Imports System.Drawing

''' <summary>
''' The e-invoice screens against the SQL Server and gateway stand-ins: a credit note gets its IRN
''' on save and is printed, "RePrint / Generate EInv" loads a pending sale's details, and shows an
''' e-invoice with its QR and prints it.
''' </summary>
Public Class EInvScreenTests
    Private ReadOnly u As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New()
        UseProgramDatabase() : UseGateway()
        General.username = "admin" : General.userrole = "admin" : General.isactiveuser = "yes"
        If CInt(Sql("select count(*) from tblEInvMast")) = 0 Then
            Sql("insert into tblEInvMast (Username,OurStateNm,OurGStNo,OurLegalNm,OurAdd1,OurAdd2,OurLoc,OurPinCd,OurStCd,OurPh,OurEmail) values ('admin','UK','05AABCD1234E1Z5','DALROVEL MINERALS PRIVATE LIMITED','Mineral House','Haridwar Road','Dehradun','248001','05','9412000000','accounts@dalrovel.in')")
        End If
    End Sub

    Private Shared Sub Pick(f As Form, name As String, value As Object)
        CType(f.Controls.Find(name, True)(0), ComboBox).SelectedValue = value
    End Sub

    <Fact>
    Public Sub CreditNoteGetsItsIrnOnSaveAndIsPrinted()
        Sql("insert into tblsupdet2 (Username,supfrm,prnm,AddLn1,AddLn2,city,bstate,pincd,mobno,emailoff,GSTCd,GSTStCd,GSTStatus,CrLt,opbal,closingbal) values ('admin',@p0,'ROORKEE BUILDERS PRIVATE LIMITED','Shiv Complex','Delhi Road','ROORKEE','Uttarakhand','247667','9876543210','buy@roorkee.in','05AAACR5055K1Z7',5,'Within',10000000,0,0)", "Note buyer " & u)
        Dim buyer = Sql("select max(sno) from tblsupdet2")
        Sql("insert into tblmat2 (matnm,rt,HSNCd,MinId) values (@p0,450,'2517',9002)", "Grit " & u)
        Dim mat = Sql("select max(sno) from tblmat2")
        Sql("insert into tblTaxMast (TaxNm,TaxRt) values (@p0,5)", "GST " & u)
        Dim tax = Sql("select max(sno) from tblTaxMast")
        Sql("insert into tblmatloctn (locnnm,stateTyp) values (@p0,'Within')", "Site " & u)
        Sql("insert into tblshipsupdet (BuyId,destntn,ShipPinCd) values (@p0,@p1,'247667')", buyer, "Site " & u)
        Sql("insert into tblsupdet2 (Username,supfrm,opbal,closingbal) values ('admin',@p0,0,0)", "Bare buyer " & u)
        Dim bare = Sql("select max(sno) from tblsupdet2")
        Dim boxes As List(Of String)
        Using f As New frmCRNDBN
            f.Show()
            ' A buyer without address or sales after one with them: nothing of the first is kept,
            ' and Print prints empty papers.
            Pick(f, "cmbBuyer", buyer) : Pick(f, "cmbBuyer", bare)
            Assert.Equal("", General.pincd)
            Assert.Equal(2, Answer(Sub() Click(f, "Button1")).Count)
            ' A plain click on the grid, beside the click on a cell's content, asks nothing.
            Dim grid = f.Controls.Find("DataGridView1", True)(0)
            Assert.Empty(Answer(Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {EventArgs.Empty})))
            Pick(f, "cmbBuyer", buyer) : Pick(f, "cmbMatrl", mat) : Pick(f, "cmbTax", tax) : Pick(f, "cmbloctn", "Site " & u)
            CType(f.Controls.Find("rbcrn", True)(0), RadioButton).Checked = True
            Type(f, "txtwt", "2") : Type(f, "txtemptwt", "12.5") : Type(f, "txtvehno", "UK07CA1234") : Type(f, "txtcrdrrem", "Rate difference")
            boxes = Answer(Sub() Click(f, "btnSave"), Function(t) If(t = "Sure to Save Sale ?", DialogResult.Yes, DialogResult.None))
        End Using
        ' No error box between the save and its message: the IRN call and the print went through.
        Assert.Equal({"Sure to Save Sale ?", "Sale Saved Successfully", "Do you want to Print Invoice?", "Do you want to Print Wt Slip?"}, boxes)
        Dim sno = Sql("select max(SnoSale) from tbl_saleDataMast where BuyNo=@p0 and invtyp='CRN'", buyer)
        Assert.Equal(945D, CDec(Sql("select InvAmtaftroff from tbl_saleDataMast where SnoSale=@p0", sno)))
        Assert.Equal(64, CStr(Sql("select irnnostr from tbl_saleDataMast where SnoSale=@p0 and einvgen='yes' and acknostr is not null", sno)).Length)
        ' The save replaces the buyer's ship-to row for the location; it does not lose it.
        Assert.Equal(1, CInt(Sql("select count(*) from tblshipsupdet where BuyId=@p0 and destntn=@p1", buyer, "Site " & u)))
    End Sub

    <Fact>
    Public Sub GstinLookUpsFillTheStateCodeAndTheShipToNames()
        Sql("delete from tblgstDet where gstno in ('09AAGCS4567H1Z2','05AAACR5055K1Z7')")
        Using f As New Form1
            f.Show()
            Type(f, "txtgstcd", "09AAGCS4567H1Z2")
            Answer(Sub() Click(f, "Button9"))
            Assert.Equal("09", f.Controls.Find("txtGstStCd", True)(0).Text)
            Type(f, "txtshipgstcd", "05AAACR5055K1Z7")
            Answer(Sub() Click(f, "Button11"))
            Assert.Equal("ROORKEE BUILDERS PRIVATE LIMITED", f.Controls.Find("txtshiplegalnm", True)(0).Text)
            Assert.Equal("ROORKEE BUILDERS", f.Controls.Find("txtshiptradenm", True)(0).Text)
            ' The last key of a reply has no comma after it.
            Assert.Equal("Range-II", f.getResultStr("sts:Active,ctj:Range-II", "ctj"))
        End Using
        ' Both look-ups keep what they found for the next time.
        Assert.Equal(2, CInt(Sql("select count(*) from tblgstDet where gstno in ('09AAGCS4567H1Z2','05AAACR5055K1Z7')")))
        Using f As New frmCRNDBN
            f.Show()
            Type(f, "txtshipgstcd", "05AAACR5055K1Z7")
            Answer(Sub() Click(f, "Button4"))
            Assert.Equal("ROORKEE BUILDERS PRIVATE LIMITED", f.Controls.Find("txtshiplegalnm", True)(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub LoadDetailsShowsTheShipToStateOfAPendingSale()
        Sql("insert into tbl_saleDataMast (Username,EntryBy,invtyp,PrNm,supfrm,GSTCd,PartyGstCd,ENTRYDt,saleunit,SaleWt,MatRt,Taxrt,sgstrt,cgstrt,igstrt,shipstatenm) " &
            "values ('admin','admin','INV','ROORKEE BUILDERS PRIVATE LIMITED',@p0,'05AAACR5055K1Z7','05AAACR5055K1Z7',@p1,'MT',10,450,5,2.5,2.5,0,'Uttar Pradesh')", "Pending buyer " & u, Today)
        ' Load Details finds the sale by its number alone: one that no other user's or note's sale has.
        Dim sno = Sql("select max(SnoSale) from tbl_saleDataMast")
        Sql("update tbl_saleDataMast set invidnew=1000000+SnoSale where SnoSale=@p0", sno)
        Using f As New Form1
            f.Show()
            CType(f.Controls.Find("cbtkn", True)(0), ComboBox).SelectedValue = sno
            Assert.Empty(Answer(Sub() Click(f, "Button12")))
            Assert.Equal("Uttar Pradesh", f.Controls.Find("cbshipstate", True)(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub RePrintShowsTheEInvoiceWithItsQrAndPrintsIt()
        Sql("insert into tbl_saleDataMast (Username,EntryBy,invtyp,PrNm,supfrm,GSTCd,PartyGstCd,AddLn1,city,bstate,pincd,ENTRYDt,saleunit,SaleWt,MatRt,Taxrt,sgstrt,cgstrt,igstrt,einvgen,acknostr,irnnostr,AckDtchar) " &
            "values ('admin','admin','INV','ROORKEE BUILDERS PRIVATE LIMITED',@p0,'05AAACR5055K1Z7','05AAACR5055K1Z7','Shiv Complex','ROORKEE','Uttarakhand','247667',@p1,'MT',10,450,5,2.5,2.5,0,'yes','112400000000001',@p2,'2026-01-15 10:00:00')", "Reprint buyer " & u, Today, u.PadRight(64, "0"c))
        Dim sno = CInt(Sql("select max(SnoSale) from tbl_saleDataMast"))
        Using bmp As New Bitmap(40, 40), ms As New IO.MemoryStream()
            bmp.Save(ms, Imaging.ImageFormat.Png)
            Sql("update tbl_einvDet set strqrc=@p0 where snoinv=@p1", ms.ToArray(), sno)
        End Using
        Using f As New Form1
            f.Show()
            CType(f.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = Today
            Click(f, "Button7")
            Pick(f, "cbirn", sno)
            Assert.Empty(Answer(Sub() Click(f, "Button5")))
            Assert.NotNull(CType(f.Controls.Find("PictureBox1", True)(0), PictureBox).Image)
            Dim viewer = f.Controls.Find("CrystalReportViewer1", True)(0)
            Dim shown As EInvP = viewer.GetType().GetProperty("ReportSource").GetValue(viewer)
            Assert.NotNull(viewer.Controls.OfType(Of PictureBox)().Single().Image)
            ' The shown report is this invoice: its IRN is on the page.
            Dim pdf = IO.Path.GetTempFileName()
            shown.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, pdf)
            Assert.Contains(u.PadRight(64, "0"c), IO.File.ReadAllText(pdf)) : IO.File.Delete(pdf)
            Assert.Empty(Answer(Sub() Click(f, "Button6")))
        End Using
    End Sub
End Class
