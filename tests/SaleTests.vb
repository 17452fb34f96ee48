Imports System.Drawing
Imports System.IO

''' <summary>
''' Sale In, Cancel Sale Token and Sale Out through their own buttons, against the SQL Server,
''' scale, camera (127.0.0.1:8554, admin/admin123) and portal stand-ins. Every buyer, vehicle
''' and master a test makes has a name of its own.
''' </summary>
Public Class SaleTests
    ''' <summary>
    ''' The name suffix is six uppercase hex characters from a fresh GUID, new for each test because
    ''' xUnit builds an instance per test.
    ''' </summary>
    Private ReadOnly u As String = Guid.NewGuid().ToString("N").Substring(0, 6).ToUpper()
    Private ReadOnly buyer As String = "Buyer " & u
    Private ReadOnly buyerId As Integer
    ''' <summary>
    ''' Random.Next's upper bound is exclusive, so the mineral id lies in 1000 to 999998. It is
    ''' stored as the material's MinId.
    ''' </summary>
    Private ReadOnly mineral As Integer = New Random().Next(1000, 999999)

    Public Sub New()
        UseProgramDatabase()
        General.username = "admin" : General.userrole = "admin" : General.isactiveuser = "yes"
        CameraSettingsStore.SaveSettings(New CameraSettingsData With {.CameraHost = "127.0.0.1", .CameraPort = 8554,
            .CameraUser = "admin", .CameraPassword = "admin123", .Channel1 = 1, .Channel2 = 2, .StreamSubtype = 0})
        ' The scale port is ScaleDevice at 9600 baud, 8 data bits, no parity, one stop bit. The
        ' sale screens read the weight through it.
        PortSettingsStore.SaveSettings(New PortSettingsData With {.PortName = ScaleDevice, .BaudRate = 9600, .DataBits = 8,
            .Parity = "None", .StopBits = "One", .Handshake = "None", .RtsEnable = True, .DtrEnable = True, .ReadTimeout = 200, .ReceivedBytesThreshold = 1})
        UsePortal()
        ' The Sale Out pictures go to D:\finbook; under MONO_IOMAP a file there needs a "D:" folder.
        Directory.CreateDirectory("D:/finbook")
        ' The buyer is inserted with contact "Contact" and credit limit 500000. Its sno is read
        ' back once into buyerId for the helpers below.
        Sql("insert into tblsupdet2 (Username,supfrm,PrNm,crlt,bstate,GSTStCd,opbal,closingbal) values ('admin',@p0,'Contact',500000,'Uttarakhand',5,0,0)", buyer)
        buyerId = CInt(Sql("select sno from tblsupdet2 where supfrm=@p0", buyer))
        ' The material rate is 450 and the tax is 5%. The location is "Within", and the sale tests
        ' pick all three by name.
        Sql("insert into tblmat2 (matnm,rt,HSNCd,MinId) values (@p0,450,'2517',@p1)", "Stone " & u, mineral)
        Sql("insert into tblTaxMast (TaxNm,TaxRt) values (@p0,5)", "GST5 " & u)
        Sql("insert into tblmatloctn (locnnm,stateTyp) values (@p0,'Within')", "Loc " & u)
    End Sub

    ''' <summary>A pending Sale In token of this test's buyer; returns its sno.</summary>
    Private Function NewToken(vehicle As String, Optional picture As String = "") As Integer
        ' Inserts a token with an in-weight of 125 and both picture paths set to picture (empty by
        ' default). tared and justdt are left null, which is what makes it pending.
        Sql("insert into tbl_saleDataMastIn (username,supfrm,PartyNo,VehNo,InWt,InImgPath1,InImgPath2,entryby) values ('admin',@p0,@p1,@p2,125,@p3,@p3,'admin')", buyer, buyerId, vehicle, picture)
        ' Vehicle numbers carry the test's suffix, so this select finds just the token inserted
        ' above.
        Return CInt(Sql("select sno from tbl_saleDataMastIn where VehNo=@p0", vehicle))
    End Function

    ''' <summary>A saved sale of this test's buyer from a token; returns its SnoSale.</summary>
    Private Function NewSale(token As Integer, vehicle As String) As Integer
        ' The sale row takes TaxNo from the tax found by name. It is 385 gross, 125 empty and 260
        ' sold at 450, with SGST and CGST at 2.5 each and IGST at 0.
        Sql("insert into tbl_saleDataMast (Username,EntryBy,invtyp,InSno,BuyNo,supfrm,PrNm,MatNo,MatRt,TaxNo,Taxrt,sgstrt,cgstrt,igstrt,SaleWt,emptywt,grosswt,vehno,ENTRYDt,loctn,saleunit,roff) " &
            "select 'admin','admin','INV',@p0,@p1,@p2,'Contact',@p5,450,t.sno,5,2.5,2.5,0,260,125,385,@p3,getdate(),@p4,'Qtl',0 from tblTaxMast t where t.TaxNm=@p6",
            token, buyerId, buyer, vehicle, "Loc " & u, mineral, "GST5 " & u)
        ' Marks the token tared, as a saved sale does, so pending-token lists leave it out.
        Sql("update tbl_saleDataMastIn set tared='yes' where sno=@p0", token)
        Return CInt(Sql("select SnoSale from tbl_saleDataMast where vehno=@p0", vehicle))
    End Function

    ''' <summary>The token numbers a token list shows.</summary>
    Private Shared Function Ids(c As ComboBox) As List(Of Integer)
        ' Reads the "id" column of the combo's bound DataTable. The cast fails if the list is
        ' bound to anything else.
        Return CType(c.DataSource, Data.DataTable).Rows.Cast(Of Data.DataRow).Select(Function(r) CInt(r("id"))).ToList()
    End Function

    Private Shared Sub Pick(c As ComboBox, text As String)
        ' FindStringExact gives -1 when the text is missing, which leaves nothing selected.
        c.SelectedIndex = c.FindStringExact(text)
    End Sub

    <Fact>
    Public Sub SaleInStoresAPendingTokenWithTheScaleWeightAndTwoPictures()
        ' The scale gets 12500, which the screen shows as "125": the weight divided by 100.
        SetScaleWeight(12500)
        Using f As New SaleIn
            f.Show()
            ' Waits up to 30 seconds for the weight and both camera pictures before anything is
            ' clicked.
            Assert.True(WaitFor(Function() f.txtkwt2.Text = "125" AndAlso f.picSaleInCamera1.Image IsNot Nothing AndAlso f.picSaleInCamera2.Image IsNot Nothing, 30))
            Pick(f.cmbBuyer, buyer)
            ' btnGetWeight takes the shown weight into the form before saving.
            f.btnGetWeight.PerformClick()
            ' Saving without a vehicle number is refused with that box alone.
            Assert.Equal({"Enter Vehicle No"}, Answer(Sub() f.Button1.PerformClick()))
            f.txtvehno.Text = "IN" & u
            Assert.Equal({"Sale In Record saved successfully."}, Answer(Sub() f.Button1.PerformClick()))
            f.Close()
        End Using
        ' The saved token is pending: in-weight 125, with tared and justdt both null.
        Assert.Equal(125.0, CDbl(Sql("select InWt from tbl_saleDataMastIn where VehNo=@p0 and PartyNo=@p1 and tared is null and justdt is null", "IN" & u, buyerId)))
        Assert.NotEqual("", CStr(Sql("select DailyTokenNo from tbl_saleDataMastIn where VehNo=@p0", "IN" & u)))
        ' The second picture's stored path names a file that exists on disk.
        Assert.True(File.Exists(CStr(Sql("select InImgPath2 from tbl_saleDataMastIn where VehNo=@p0", "IN" & u))))
    End Sub

    <Fact>
    Public Sub CancelSaleTokenJustifiesListsAndReversesAToken()
        Dim sno = NewToken("JT" & u)
        NewToken("JX" & u)
        ' The lambda reads justdt afresh on each call, so it can be checked after both the removal
        ' and the reversal.
        Dim justified = Function() Sql("select justdt from tbl_saleDataMastIn where sno=@p0", sno)
        Using f As New JustTkn
            f.Show()
            f.cbtkn.SelectedValue = sno
            ' Button6 removes the selected token. justdt becomes a date, and the token leaves
            ' cbtkn.
            Assert.Equal({"Token Removed Successfully"}, Answer(Sub() f.Button6.PerformClick()))
            Assert.IsType(Of DateTime)(justified())
            Assert.DoesNotContain(sno, Ids(f.cbtkn))
            ' Button1 loads the removed tokens for the date in dtp1. Today's date includes the one
            ' just removed.
            f.dtp1.Value = Now
            f.Button1.PerformClick()
            f.cbjustified.SelectedValue = sno
            ' Selecting it must succeed, which proves the removed list holds this token.
            Assert.Equal(sno, f.cbjustified.SelectedValue)
            ' Button2 reverses the removal, and justdt is back to DBNull after the form closes.
            Assert.Equal({"Token Reversed Successfully"}, Answer(Sub() f.Button2.PerformClick()))
        End Using
        Assert.IsType(Of DBNull)(justified())
    End Sub

    <Fact>
    Public Sub SaleOutSubmitsTheWeighmentSavesTheSaleAndTaresTheToken()
        Dim sno = NewToken("OUT" & u)
        SetScaleWeight(38500)
        Using f As New EnterSale
            f.Show()
            ' The 38500 on the scale shows as "385", the gross weight.
            Assert.True(WaitFor(Function() f.txtkwt2.Text = "385" AndAlso f.enterSaleCameraBox1.Image IsNot Nothing AndAlso f.enterSaleCameraBox2.Image IsNot Nothing, 30))
            f.cbtkn.SelectedValue = sno
            ' Button6 loads the chosen token into the form: vehicle, empty weight 125 and buyer.
            f.Button6.PerformClick()
            Assert.Equal(("OUT" & u, "125", buyer), (f.txtvehno.Text, f.txtemptwt.Text, f.cmbBuyer.Text))
            ' Button7 works out the sale weight as gross minus empty: 385 - 125 = 260.
            f.Button7.PerformClick()
            Assert.Equal("260", f.txtwt.Text)
            Pick(f.cmbMatrl, "Stone " & u) : Pick(f.cmbTax, "GST5 " & u) : Pick(f.cmbloctn, "Loc " & u)
            f.tbrt.Text = "450"
            ' Every box whose text starts with "Do you want" is answered No, and every other box
            ' Yes.
            Dim boxes = Answer(Sub() f.btnSave.PerformClick(), Function(t) If(t.StartsWith("Do you want"), DialogResult.No, DialogResult.Yes))
            ' The second box's text must hold "SUCCESS", and the success message must be among the
            ' boxes.
            Assert.Contains("SUCCESS", boxes(1))
            Assert.Contains("Sale Saved Successfully", boxes)
            f.Close()
        End Using
        Assert.Equal("yes", Sql("select tared from tbl_saleDataMastIn where sno=@p0", sno))
        ' Worked numbers: 260 × 450 = 117000. SGST and CGST are each 2.5% of that, 2925. InvAmt is
        ' 117000 + 2925 + 2925 = 122850. Each value is cast to int before joining, so any
        ' fractions are dropped.
        Assert.Equal("385/125/260/450/122850/2925/2925", Sql("select cast(cast(grosswt as int) as varchar)+'/'+cast(cast(emptywt as int) as varchar)+'/'+cast(cast(SaleWt as int) as varchar)+'/'+cast(cast(MatRt as int) as varchar)+'/'+cast(cast(InvAmt as int) as varchar)+'/'+cast(cast(sgstamt as int) as varchar)+'/'+cast(cast(cgstamt as int) as varchar) from tbl_saleDataMast where InSno=@p0", sno))
        ' The saved sale has been given an invoice number above zero.
        Assert.True(CInt(Sql("select invidnew from tbl_saleDataMast where InSno=@p0", sno)) > 0)
    End Sub

    <Fact>
    Public Sub SaleOutToAGstBuyerGetsItsIrnOnSave()
        ' Loads the e-invoice account from the program's config and makes the folder for its JSON
        ' files.
        UseGateway()
        ' A company row for admin is inserted only when none exists, so a row already there is
        ' kept.
        If CInt(Sql("select count(*) from tblEInvMast where Username='admin'")) = 0 Then
            Sql("insert into tblEInvMast (Username,OurStateNm,OurGStNo,OurLegalNm,OurAdd1,OurAdd2,OurLoc,OurPinCd,OurStCd,OurPh,OurEmail) values ('admin','UK','05AABCD1234E1Z5','DALROVEL MINERALS PRIVATE LIMITED','Mineral House','Haridwar Road','Dehradun','248001','05','9412000000','accounts@dalrovel.in')")
        End If
        ' Gives the buyer a GSTIN, GST status and full address for the e-invoice.
        Sql("update tblsupdet2 set GSTCd='05AAACR5055K1Z7',GSTStatus='Within',AddLn1='Shiv Complex',AddLn2='Delhi Road',city='ROORKEE',pincd='247667' where sno=@p0", buyerId)
        Dim sno = NewToken("GST" & u)
        SetScaleWeight(38500)
        Using f As New EnterSale
            f.Show()
            Assert.True(WaitFor(Function() f.txtkwt2.Text = "385" AndAlso f.enterSaleCameraBox1.Image IsNot Nothing AndAlso f.enterSaleCameraBox2.Image IsNot Nothing, 30))
            f.cbtkn.SelectedValue = sno
            f.Button6.PerformClick()
            f.Button7.PerformClick()
            Pick(f.cmbMatrl, "Stone " & u) : Pick(f.cmbTax, "GST5 " & u) : Pick(f.cmbloctn, "Loc " & u)
            f.tbrt.Text = "450"
            Assert.Contains("Sale Saved Successfully", Answer(Sub() f.btnSave.PerformClick(), Function(t) If(t.StartsWith("Do you want"), DialogResult.No, DialogResult.Yes)))
            f.Close()
        End Using
        ' The IRN must be 64 lowercase hex characters. einvgen must be "yes", and the
        ' acknowledgement number must not be empty.
        Assert.Matches("^[0-9a-f]{64}$", CStr(Sql("select irnnostr from tbl_saleDataMast where InSno=@p0 and einvgen='yes' and acknostr<>''", sno)))
    End Sub

    <Fact>
    Public Sub ReprintLastPrintsTheWeightSlipOfTheBuyersLastSale()
        ' A sale of another user first, so that sale numbers and invoice numbers differ.
        Sql("insert into tbl_saleDataMast (Username,invtyp,BuyNo) values ('other','INV',0)")
        ' The sale for this test's buyer. Its SnoSale is what General.invidnew must hold after the
        ' reprint.
        Dim sale = NewSale(NewToken("RP" & u), "RP" & u)
        ' A second buyer with credit limit 0 and no sale rows at all.
        Sql("insert into tblsupdet2 (Username,supfrm,crlt,bstate,GSTStCd,opbal,closingbal) values ('admin',@p0,0,'Uttarakhand',5,0,0)", "No sale " & u)
        Using f As New EnterSale
            f.Show()
            ' A buyer without sales prints empty papers.
            Pick(f.cmbBuyer, "No sale " & u)
            ' Reprinting for the buyer with no sales still raises two boxes, and invidnew stays 0.
            Assert.Equal(2, Answer(Sub() f.Button1.PerformClick()).Count)
            Assert.Equal(0, CInt(General.invidnew))
            Pick(f.cmbBuyer, buyer)
            ' Boxes mentioning "Invoice" are answered No, and the weight-slip box Yes.
            Dim boxes = Answer(Sub() f.Button1.PerformClick(), Function(t) If(t.Contains("Invoice"), DialogResult.No, DialogResult.Yes))
            Assert.Equal({"Do you want to Print Invoice?", "Do you want to Print Wt Slip?"}, boxes)
            f.Close()
        End Using
        ' invidnew ends as the sale's SnoSale, not its invoice number.
        Assert.Equal(sale, CInt(General.invidnew))
    End Sub

    <Fact>
    Public Sub SaleBillsShowTheBuyersStateCode()
        Sql("update tblsupdet2 set GSTCd='05AAACR5055K1Z7' where sno=@p0", buyerId)
        ' GetSalesData is called with no arguments below, so the sale is given through
        ' General.invidnew set here.
        General.invidnew = NewSale(NewToken("SB" & u), "SB" & u)
        Using f As New EnterSale, viewer As New Microsoft.Reporting.WinForms.ReportViewer
            ' The private GetSalesData is reached by reflection. Its first table feeds both
            ' reports.
            Dim data = CType(f.GetType().GetMethod("GetSalesData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing), Data.DataSet)
            For Each bill In {"salebill", "wounitsalebill"}
                ' UseProgramDatabase copied the .rdlc files beside Application.ExecutablePath,
                ' which is where they are loaded from.
                viewer.LocalReport.ReportPath = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), bill & ".rdlc")
                viewer.LocalReport.DataSources.Clear()
                viewer.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("dssalebill", data.Tables(0)))
                viewer.RefreshReport()
                ' Some label rendered in the viewer must end with "State Code: 05", for each of
                ' the two bills.
                Assert.Contains(viewer.Controls(0).Controls.OfType(Of Label), Function(l) l.Text.EndsWith("State Code: 05"))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ShowDetailsFindsASaleByInvoiceNumberWithItsSaleInPictures()
        Dim picture = Path.Combine(Path.GetTempPath(), "salein-" & u & ".jpeg")
        ' A 37 × 23 picture, an odd size so the image loaded below can be told apart by its size.
        Using b As New Bitmap(37, 23) : b.Save(picture, Imaging.ImageFormat.Jpeg) : End Using
        Dim sale = NewSale(NewToken("SD" & u, picture), "SD" & u)
        Using f As New EnterSale
            f.Show()
            ' The sale is looked up by its invoice number, invidnew, not by SnoSale.
            f.txtsnoinv.Text = CStr(Sql("select invidnew from tbl_saleDataMast where SnoSale=@p0", sale))
            f.Button2.PerformClick()
            ' Column 10 of the result grid holds SnoSale.
            Assert.Contains(CObj(sale), f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(10).Value))
            ' The Sale In picture is loaded from the token's saved path.
            Assert.Equal(New Size(37, 23), f.saleInSavedImageBox1.Image.Size)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReloadListsNewTokensAndDropsTaredOnes()
        Dim tared = NewToken("RT" & u)
        Using f As New EnterSale
            f.Show()
            ' Both changes happen after the form has loaded its list. Only Button5's reload can
            ' then add the fresh token and drop the tared one.
            NewSale(tared, "RT" & u)
            Dim fresh = NewToken("RN" & u)
            f.Button5.PerformClick()
            Dim listed = Ids(f.cbtkn)
            Assert.Contains(fresh, listed)
            Assert.DoesNotContain(tared, listed)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingABuyerKeepsTheTypedRateWhenTheUserHasNoSales()
        ' A user unique to this test with no sales, owner of the only buyer inserted below.
        General.username = "nosales" & u
        Sql("insert into tblsupdet2 (Username,supfrm,crlt,bstate,GSTStCd,opbal,closingbal) values (@p0,@p1,0,'Uttarakhand',5,0,0)", General.username, "First " & u)
        Using f As New EnterSale
            f.Show()
            f.tbrt.Text = "450"
            ' Clearing the selection first makes Pick a real change of selection.
            f.cmbBuyer.SelectedIndex = -1
            Pick(f.cmbBuyer, "First " & u)
            ' The typed rate of 450 is kept, because this user has no earlier sale.
            Assert.Equal("450", f.tbrt.Text)
            f.Close()
        End Using
    End Sub
End Class
