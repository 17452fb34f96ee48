Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' E-invoices and GSTIN look-ups against the gateway stand-in (stubs/EInvoiceGateway on
''' 127.0.0.1:8081): Form1's "Generate IRN" for a pending sale, a repeat of the same document,
''' and Buyer Master's find.
''' </summary>
Public Class EInvoiceTests
    ''' <summary>
    ''' Points the program at the test database and the gateway, and makes the current user an
    ''' active admin for each test.
    ''' </summary>
    Public Sub New()
        UseProgramDatabase() : UseGateway()
        General.username = "admin" : General.userrole = "admin" : General.isactiveuser = "yes"
    End Sub

    ''' <summary>A pending sale of 25.04 t at 450 with 2.5 % CGST + 2.5 % SGST to a Roorkee buyer.</summary>
    Private Shared Function AddPendingSale() As Integer
        ' The seller row is inserted only when the table is empty, so an existing row is reused;
        ' the lowest Id is also the row the IRN check reads.
        If CInt(Sql("select count(*) from tblEInvMast")) = 0 Then
            Sql("insert into tblEInvMast (Username,OurStateNm,ourstate,OurGStNo,OurLegalNm,OurAdd1,OurAdd2,OurLoc,OurPinCd,OurStCd,OurPh,OurEmail) values ('admin','UK','UK','05AABCD1234E1Z5','DALROVEL MINERALS PRIVATE LIMITED','Mineral House','Haridwar Road','Dehradun','248001','05','9412000000','accounts@dalrovel.in')")
        End If
        ' The material row with MinId 9001 is shared by all sales and created only once.
        If CInt(Sql("select count(*) from tblmat2 where MinId=9001")) = 0 Then
            Sql("insert into tblmat2 (matnm,rt,HSNCd,MinId) values ('Boulder',450,'2517',9001)")
        End If
        ' The one GSTIN fills the buyer, party and ship-to columns; 25.04 t at 450 gives an
        ' assessable value of 11268.
        Sql("insert into tbl_saleDataMast (Username,EntryBy,invtyp,PrNm,supfrm,GSTCd,PartyGstCd,mobno,AddLn1,AddLn2,city,bstate,pincd,shipgstno,ShipLegalNm,ShipTradeNm,ShippAdd1,ShipCity,destntn,ShipPinCd,ShipStCd,ENTRYDt,saleunit,SaleWt,MatNo,MatRt,Taxrt,sgstrt,cgstrt,igstrt) " &
            "values ('admin','admin','INV','ROORKEE BUILDERS PRIVATE LIMITED','ROORKEE BUILDERS',@p0,@p0,'9876543210','Shiv Complex','Delhi Road','ROORKEE','Uttarakhand','247667',@p0,'ROORKEE BUILDERS PRIVATE LIMITED','ROORKEE BUILDERS','Site 4, Delhi Road','ROORKEE','Roorkee','247667',5,@p1,'MT',25.04,9001,450,5,2.5,2.5,0)", "05AAACR5055K1Z7", Today)
        Return CInt(Sql("select max(SnoSale) from tbl_saleDataMast"))
    End Function

    <Fact>
    Public Sub GenerateIrnStoresTheIrnAckAndQrOfAPendingSale()
        Dim sno As Integer = AddPendingSale()
        Dim boxes As List(Of String)
        Using f As New Form1
            f.Show()
            ' Button3 comes before the selection, so that cbtkn can take the sale's number as its
            ' value.
            Click(f, "Button3")
            CType(f.Controls.Find("cbtkn", True)(0), ComboBox).SelectedValue = sno
            boxes = Answer(Sub() Click(f, "Button1"))
        End Using
        Dim seller As String = CStr(Sql("select OurGStNo from tblEInvMast where Id=(select min(Id) from tblEInvMast)"))
        ' The financial year starts in April: in May 2030 this gives "2030-31", and in February
        ' 2030 it gives "2029-30".
        Dim fy As String = If(Today.Month >= 4, Today.Year & "-" & ((Today.Year + 1) Mod 100).ToString("00"), (Today.Year - 1) & "-" & (Today.Year Mod 100).ToString("00"))
        ' The expected IRN is the lowercase hex SHA-256 of seller GSTIN, financial year, "INV" and
        ' "INV/" followed by invidnew, which is 64 characters.
        Dim irn As String = BitConverter.ToString(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(seller & fy & "INV" & "INV/" & CStr(Sql("select invidnew from tbl_saleDataMast where SnoSale=@p0", sno))))).Replace("-", "").ToLower()
        Assert.Equal("Do you want to Generate IRN?", boxes(0))
        Assert.StartsWith("Generated IRN Now Click Refresh,Ack No:-", boxes.Last())
        ' The IRN appears between % signs in the final box.
        Assert.Contains("%" & irn & "%", boxes.Last())
        ' The stored IRN must match, on a row marked einvgen 'yes' that has an ack number.
        Assert.Equal(irn, Sql("select irnnostr from tbl_saleDataMast where SnoSale=@p0 and einvgen='yes' and acknostr is not null", sno))
        Assert.NotEqual(DBNull.Value, Sql("select strqrc from tbl_einvDet where snoinv=@p0", sno))
        ' CGST and SGST go out with their paise: 11268 x 2.5 % = 281.70.
        Assert.Contains("""CgstAmt"":281.7,""SgstAmt"":281.7", IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "output.json")))
    End Sub

    <Fact>
    Public Sub SameDocumentAgainAnswersTheExistingIrn()
        Dim sno As Integer = AddPendingSale()
        Dim ds As New DataSet
        ' Builds the same "SalesData" dataset from the view for this sale, with RowSno numbering
        ' the rows.
        Using da As New SqlDataAdapter("SELECT ROW_NUMBER() OVER (ORDER BY snosale) AS RowSno,* from [vw_saledatamast] where snoinv=" & sno, connstr)
            da.Fill(ds, "SalesData")
        End Using
        Dim row = ds.Tables(0).Rows(0)
        ' These General fields are filled from the view row, and the totals below match the sale:
        ' 11268 assessable, and 281.7 CGST and 281.7 SGST.
        General.OurGStNo = row("OurGStNo") : General.OurLegalNm = row("OurLegalNm") : General.OurAdd1 = row("OurAdd1") : General.OurAdd2 = row("OurAdd2")
        General.OurLoc = row("OurLoc") : General.OurPinCd = row("OurPinCd") : General.OurStCd = row("OurStCd") : General.OurPh = row("OurPh") : General.OurEmail = row("OurEmail")
        General.invtyp = "INV" : General.snoinv = sno : General.totsalewt = 25.04 : General.totInvAssVal = 11268
        General.InvCGSTAmt = 281.7 : General.InvSGSTAmt = 281.7 : General.InvIGSTAmt = 0 : General.InvTcsTAmt = 0
        ' The same document is sent twice; the second reply must carry the IRN already issued.
        Dim first As String = New invoice_api_test().auth_token(General.PWdLsc, ds)
        Dim again As String = New invoice_api_test().auth_token(General.PWdLsc, ds)
        ' Splitting on "%" puts the IRN at index 2, so "x%y%IRN" yields IRN, 64 characters long.
        Assert.Equal(64, first.Split("%"c)(2).Length)
        Assert.Equal(first.Split("%"c)(2), again.Split("%"c)(2))
    End Sub

    <Fact>
    Public Sub BuyerMasterFindFillsTheBuyerFromTheGstin()
        Using f As New BuyerMaster
            f.Show()
            Type(f, "txtgstcd", "05AAACR5055K1Z7")
            ' A known GSTIN fills the form without raising any box.
            Dim boxes = Answer(Sub() Click(f, "Button3"))
            Assert.Empty(boxes)
            Assert.Equal("ROORKEE BUILDERS", f.Controls.Find("txtName", True)(0).Text)
            Assert.Equal("ROORKEE BUILDERS PRIVATE LIMITED", f.Controls.Find("txtPrintNm", True)(0).Text)
            Assert.Equal("247667", f.Controls.Find("txtPincd", True)(0).Text)
            Assert.Equal("Uttarakhand", f.Controls.Find("cmbState", True)(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub BuyerMasterFindSaysAnUnknownGstinIsInvalid()
        Using f As New BuyerMaster
            f.Show()
            Type(f, "txtgstcd", "05ZZZZZ9999Z1Z9")
            ' An unknown GSTIN raises a single box and leaves the name field empty.
            Assert.Equal({"InValid GST Number"}, Answer(Sub() Click(f, "Button3")))
            Assert.Equal("", f.Controls.Find("txtName", True)(0).Text)
        End Using
    End Sub
End Class
