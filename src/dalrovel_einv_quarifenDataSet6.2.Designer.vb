Partial Public Class dalrovel_einv_quarifenDataSet6
    Inherits Global.System.Data.DataSet
    
    Partial Public Class vw_saledatamastDataTable
        Inherits Global.System.Data.TypedTableBase(Of vw_saledatamastRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCrDrRem = New Global.System.Data.DataColumn("CrDrRem", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCrDrRem)
            Me.columnInvTyp = New Global.System.Data.DataColumn("InvTyp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvTyp)
            Me.columninvtaxrt = New Global.System.Data.DataColumn("invtaxrt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columninvtaxrt)
            Me.columnitname = New Global.System.Data.DataColumn("itname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnitname)
            Me.columninvno = New Global.System.Data.DataColumn("invno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columninvno)
            Me.columnInvgatDate = New Global.System.Data.DataColumn("InvgatDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvgatDate)
            Me.columnhsncode = New Global.System.Data.DataColumn("hsncode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhsncode)
            Me.columnrt = New Global.System.Data.DataColumn("rt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrt)
            Me.columntotwt = New Global.System.Data.DataColumn("totwt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotwt)
            Me.columnBefTcsAmt = New Global.System.Data.DataColumn("BefTcsAmt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBefTcsAmt)
            Me.columnamtafttax = New Global.System.Data.DataColumn("amtafttax", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnamtafttax)
            Me.columnamtaftd = New Global.System.Data.DataColumn("amtaftd", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnamtaftd)
            Me.columnunetwt = New Global.System.Data.DataColumn("unetwt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnunetwt)
            Me.columntcsamtit = New Global.System.Data.DataColumn("tcsamtit", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntcsamtit)
            Me.columnsnoinv = New Global.System.Data.DataColumn("snoinv", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsnoinv)
            Me.columntokenno = New Global.System.Data.DataColumn("tokenno", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntokenno)
            Me.columnshipstatenm = New Global.System.Data.DataColumn("shipstatenm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshipstatenm)
            Me.columnPrNm = New Global.System.Data.DataColumn("PrNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrNm)
            Me.columnShipTradeNm = New Global.System.Data.DataColumn("ShipTradeNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipTradeNm)
            Me.columntrdtid = New Global.System.Data.DataColumn("trdtid", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntrdtid)
            Me.columnInvIdNew2 = New Global.System.Data.DataColumn("InvIdNew2", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvIdNew2)
            Me.columnInvCd = New Global.System.Data.DataColumn("InvCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvCd)
            Me.columnInvAmtaftroff = New Global.System.Data.DataColumn("InvAmtaftroff", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvAmtaftroff)
            Me.columnsalestatus = New Global.System.Data.DataColumn("salestatus", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsalestatus)
            Me.columnemptywt = New Global.System.Data.DataColumn("emptywt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnemptywt)
            Me.columngrosswt = New Global.System.Data.DataColumn("grosswt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngrosswt)
            Me.columnRoytNo = New Global.System.Data.DataColumn("RoytNo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRoytNo)
            Me.columnsaletyp = New Global.System.Data.DataColumn("saletyp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaletyp)
            Me.columnSaleUnit = New Global.System.Data.DataColumn("SaleUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaleUnit)
            Me.columnTaxAmt = New Global.System.Data.DataColumn("TaxAmt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxAmt)
            Me.columnSnoSale = New Global.System.Data.DataColumn("SnoSale", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSnoSale)
            Me.columnInvoiceNo = New Global.System.Data.DataColumn("InvoiceNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvoiceNo)
            Me.columnENTRYDt = New Global.System.Data.DataColumn("ENTRYDt", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnENTRYDt)
            Me.columnBuyNo = New Global.System.Data.DataColumn("BuyNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBuyNo)
            Me.columnTaxNo = New Global.System.Data.DataColumn("TaxNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxNo)
            Me.columnTaxrt = New Global.System.Data.DataColumn("Taxrt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxrt)
            Me.columnMatNo = New Global.System.Data.DataColumn("MatNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatNo)
            Me.columnMatRt = New Global.System.Data.DataColumn("MatRt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatRt)
            Me.columnSaleWt = New Global.System.Data.DataColumn("SaleWt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaleWt)
            Me.columnSaleWtAmt = New Global.System.Data.DataColumn("SaleWtAmt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaleWtAmt)
            Me.columnEntryBy = New Global.System.Data.DataColumn("EntryBy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntryBy)
            Me.columnTaxNm = New Global.System.Data.DataColumn("TaxNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxNm)
            Me.columnmatnm = New Global.System.Data.DataColumn("matnm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmatnm)
            Me.columnsupfrm = New Global.System.Data.DataColumn("supfrm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsupfrm)
            Me.columnAmt = New Global.System.Data.DataColumn("Amt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmt)
            Me.columnInvAmt = New Global.System.Data.DataColumn("InvAmt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvAmt)
            Me.columnvehno = New Global.System.Data.DataColumn("vehno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvehno)
            Me.columnInvIdNew = New Global.System.Data.DataColumn("InvIdNew", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvIdNew)
            Me.columnInvDt = New Global.System.Data.DataColumn("InvDt", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvDt)
            Me.columntinnop = New Global.System.Data.DataColumn("tinnop", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntinnop)
            Me.columnloctn = New Global.System.Data.DataColumn("loctn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnloctn)
            Me.columnHSNCd = New Global.System.Data.DataColumn("HSNCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHSNCd)
            Me.columnGSTCd = New Global.System.Data.DataColumn("GSTCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGSTCd)
            Me.columnsgstrt = New Global.System.Data.DataColumn("sgstrt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsgstrt)
            Me.columncgstrt = New Global.System.Data.DataColumn("cgstrt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncgstrt)
            Me.columnigstrt = New Global.System.Data.DataColumn("igstrt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnigstrt)
            Me.columnsgstamt = New Global.System.Data.DataColumn("sgstamt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsgstamt)
            Me.columncgstamt = New Global.System.Data.DataColumn("cgstamt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncgstamt)
            Me.columnigstamt = New Global.System.Data.DataColumn("igstamt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnigstamt)
            Me.columnroff = New Global.System.Data.DataColumn("roff", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnroff)
            Me.columngstdestncd = New Global.System.Data.DataColumn("gstdestncd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngstdestncd)
            Me.columnPartyGstCd = New Global.System.Data.DataColumn("PartyGstCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPartyGstCd)
            Me.columnGSTStCdC = New Global.System.Data.DataColumn("GSTStCdC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGSTStCdC)
            Me.columnGSTStCd = New Global.System.Data.DataColumn("GSTStCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGSTStCd)
            Me.columnfinyr = New Global.System.Data.DataColumn("finyr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfinyr)
            Me.columndeladd1 = New Global.System.Data.DataColumn("deladd1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndeladd1)
            Me.columndeladd2 = New Global.System.Data.DataColumn("deladd2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndeladd2)
            Me.columnAddLn1 = New Global.System.Data.DataColumn("AddLn1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddLn1)
            Me.columnAddLn2 = New Global.System.Data.DataColumn("AddLn2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddLn2)
            Me.columncity = New Global.System.Data.DataColumn("city", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncity)
            Me.columnbstate = New Global.System.Data.DataColumn("bstate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbstate)
            Me.columnpincd = New Global.System.Data.DataColumn("pincd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpincd)
            Me.columnShipStCd = New Global.System.Data.DataColumn("ShipStCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipStCd)
            Me.columnShipPinCd = New Global.System.Data.DataColumn("ShipPinCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipPinCd)
            Me.columndestntn = New Global.System.Data.DataColumn("destntn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndestntn)
            Me.columnShipCity = New Global.System.Data.DataColumn("ShipCity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipCity)
            Me.columnShippAdd1 = New Global.System.Data.DataColumn("ShippAdd1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShippAdd1)
            Me.columnShipLegalNm = New Global.System.Data.DataColumn("ShipLegalNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipLegalNm)
            Me.columnshipgstno = New Global.System.Data.DataColumn("shipgstno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshipgstno)
            Me.columnEInvStateNm = New Global.System.Data.DataColumn("EInvStateNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEInvStateNm)
            Me.columnAckDtchar = New Global.System.Data.DataColumn("AckDtchar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAckDtchar)
            Me.columnirnnostr = New Global.System.Data.DataColumn("irnnostr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnirnnostr)
            Me.columnacknostr = New Global.System.Data.DataColumn("acknostr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnacknostr)
            Me.columneinvgen = New Global.System.Data.DataColumn("einvgen", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columneinvgen)
            Me.columnmobno = New Global.System.Data.DataColumn("mobno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmobno)
            Me.columnemailoff = New Global.System.Data.DataColumn("emailoff", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnemailoff)
            Me.columnREMOD2 = New Global.System.Data.DataColumn("REMOD2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREMOD2)
            Me.columndepotared = New Global.System.Data.DataColumn("depotared", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndepotared)
            Me.columnOthDet = New Global.System.Data.DataColumn("OthDet", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOthDet)
            Me.columnprinted = New Global.System.Data.DataColumn("printed", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnprinted)
            Me.columnoURstnM = New Global.System.Data.DataColumn("oURstnM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnoURstnM)
            Me.columnJUSTDT = New Global.System.Data.DataColumn("JUSTDT", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJUSTDT)
            Me.columnjustrem = New Global.System.Data.DataColumn("justrem", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjustrem)
            Me.columnAdd1 = New Global.System.Data.DataColumn("Add1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdd1)
            Me.columnAdd2 = New Global.System.Data.DataColumn("Add2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdd2)
            Me.columnadd3 = New Global.System.Data.DataColumn("add3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnadd3)
            Me.columnLedgLegalNm = New Global.System.Data.DataColumn("LedgLegalNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLedgLegalNm)
            Me.columnBuyPinCd = New Global.System.Data.DataColumn("BuyPinCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBuyPinCd)
            Me.columnGStMobNo = New Global.System.Data.DataColumn("GStMobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGStMobNo)
            Me.columnsupemail = New Global.System.Data.DataColumn("supemail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsupemail)
            Me.columnOurGStNo = New Global.System.Data.DataColumn("OurGStNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurGStNo)
            Me.columnOurLegalNm = New Global.System.Data.DataColumn("OurLegalNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurLegalNm)
            Me.columnOurAdd1 = New Global.System.Data.DataColumn("OurAdd1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurAdd1)
            Me.columnOurAdd2 = New Global.System.Data.DataColumn("OurAdd2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurAdd2)
            Me.columnOurPinCd = New Global.System.Data.DataColumn("OurPinCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurPinCd)
            Me.columnOurPh = New Global.System.Data.DataColumn("OurPh", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurPh)
            Me.columnourstatenm = New Global.System.Data.DataColumn("ourstatenm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnourstatenm)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnsnoinv, Me.columnSnoSale, Me.columnsupfrm}, false))
            Me.columnCrDrRem.MaxLength = 400
            Me.columnInvTyp.MaxLength = 3
            Me.columnitname.MaxLength = 100
            Me.columninvno.ReadOnly = true
            Me.columninvno.MaxLength = 10
            Me.columnInvgatDate.ReadOnly = true
            Me.columnInvgatDate.MaxLength = 10
            Me.columnhsncode.MaxLength = 20
            Me.columnBefTcsAmt.ReadOnly = true
            Me.columnamtafttax.ReadOnly = true
            Me.columnamtaftd.ReadOnly = true
            Me.columntcsamtit.ReadOnly = true
            Me.columnsnoinv.AllowDBNull = false
            Me.columnshipstatenm.MaxLength = 60
            Me.columnPrNm.MaxLength = 100
            Me.columnShipTradeNm.MaxLength = 60
            Me.columntrdtid.MaxLength = 70
            Me.columnInvCd.ReadOnly = true
            Me.columnInvCd.MaxLength = 10
            Me.columnInvAmtaftroff.ReadOnly = true
            Me.columnsalestatus.MaxLength = 20
            Me.columnsaletyp.MaxLength = 50
            Me.columnSaleUnit.ReadOnly = true
            Me.columnSaleUnit.MaxLength = 30
            Me.columnTaxAmt.ReadOnly = true
            Me.columnSnoSale.AllowDBNull = false
            Me.columnInvoiceNo.MaxLength = 60
            Me.columnSaleWtAmt.ReadOnly = true
            Me.columnEntryBy.MaxLength = 70
            Me.columnTaxNm.MaxLength = 60
            Me.columnmatnm.MaxLength = 100
            Me.columnsupfrm.MaxLength = 100
            Me.columnAmt.ReadOnly = true
            Me.columnAmt.MaxLength = 255
            Me.columnInvAmt.ReadOnly = true
            Me.columnvehno.MaxLength = 90
            Me.columnInvIdNew.ReadOnly = true
            Me.columnInvIdNew.MaxLength = 30
            Me.columnInvDt.ReadOnly = true
            Me.columntinnop.ReadOnly = true
            Me.columntinnop.MaxLength = 1
            Me.columnloctn.MaxLength = 100
            Me.columnHSNCd.MaxLength = 20
            Me.columnGSTCd.MaxLength = 20
            Me.columnsgstamt.ReadOnly = true
            Me.columncgstamt.ReadOnly = true
            Me.columnigstamt.ReadOnly = true
            Me.columngstdestncd.MaxLength = 20
            Me.columnPartyGstCd.MaxLength = 20
            Me.columnGSTStCdC.ReadOnly = true
            Me.columnGSTStCdC.MaxLength = 2
            Me.columnGSTStCd.ReadOnly = true
            Me.columnGSTStCd.MaxLength = 2
            Me.columnfinyr.ReadOnly = true
            Me.columnfinyr.MaxLength = 9
            Me.columndeladd1.MaxLength = 100
            Me.columndeladd2.MaxLength = 100
            Me.columnAddLn1.MaxLength = 100
            Me.columnAddLn2.MaxLength = 100
            Me.columncity.MaxLength = 60
            Me.columnbstate.MaxLength = 70
            Me.columnpincd.MaxLength = 6
            Me.columnShipStCd.MaxLength = 2
            Me.columnShipPinCd.MaxLength = 10
            Me.columndestntn.MaxLength = 60
            Me.columnShipCity.MaxLength = 60
            Me.columnShippAdd1.MaxLength = 60
            Me.columnShipLegalNm.MaxLength = 60
            Me.columnshipgstno.MaxLength = 15
            Me.columnEInvStateNm.MaxLength = 100
            Me.columnAckDtchar.MaxLength = 100
            Me.columnirnnostr.MaxLength = 100
            Me.columnacknostr.MaxLength = 200
            Me.columneinvgen.MaxLength = 3
            Me.columnmobno.MaxLength = 10
            Me.columnemailoff.MaxLength = 100
            Me.columnREMOD2.MaxLength = 10
            Me.columndepotared.MaxLength = 10
            Me.columnOthDet.MaxLength = 10
            Me.columnprinted.MaxLength = 10
            Me.columnoURstnM.MaxLength = 20
            Me.columnjustrem.MaxLength = 10
            Me.columnAdd1.MaxLength = 100
            Me.columnAdd2.MaxLength = 100
            Me.columnadd3.MaxLength = 50
            Me.columnLedgLegalNm.MaxLength = 70
            Me.columnBuyPinCd.MaxLength = 10
            Me.columnGStMobNo.MaxLength = 12
            Me.columnsupemail.MaxLength = 100
            Me.columnOurGStNo.MaxLength = 15
            Me.columnOurLegalNm.MaxLength = 100
            Me.columnOurAdd1.MaxLength = 100
            Me.columnOurAdd2.MaxLength = 100
            Me.columnOurPinCd.MaxLength = 6
            Me.columnOurPh.MaxLength = 20
            Me.columnourstatenm.MaxLength = 20
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function Newvw_saledatamastRow() As vw_saledatamastRow
            Return CType(Me.NewRow,vw_saledatamastRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New vw_saledatamastRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(vw_saledatamastRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent vw_saledatamastRowChanged(Me, New vw_saledatamastRowChangeEvent(CType(e.Row,vw_saledatamastRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent vw_saledatamastRowChanging(Me, New vw_saledatamastRowChangeEvent(CType(e.Row,vw_saledatamastRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent vw_saledatamastRowDeleted(Me, New vw_saledatamastRowChangeEvent(CType(e.Row,vw_saledatamastRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent vw_saledatamastRowDeleting(Me, New vw_saledatamastRowChangeEvent(CType(e.Row,vw_saledatamastRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub Removevw_saledatamastRow(ByVal row As vw_saledatamastRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dalrovel_einv_quarifenDataSet6 = New dalrovel_einv_quarifenDataSet6()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "vw_saledatamastDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class vw_saledatamastRow
        Inherits Global.System.Data.DataRow
        
        Private tablevw_saledatamast As vw_saledatamastDataTable
        
    End Class
    
End Class
