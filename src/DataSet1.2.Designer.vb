Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class vw_prQrCodeEinvDetDataTable
        Inherits Global.System.Data.TypedTableBase(Of vw_prQrCodeEinvDetRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnBCAcknoStr = New Global.System.Data.DataColumn("BCAcknoStr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBCAcknoStr)
            Me.columnInvCGSTAmt = New Global.System.Data.DataColumn("InvCGSTAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvCGSTAmt)
            Me.columnInvIGSTAmt = New Global.System.Data.DataColumn("InvIGSTAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvIGSTAmt)
            Me.columnAckDtchar = New Global.System.Data.DataColumn("AckDtchar", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAckDtchar)
            Me.columnirnnostr = New Global.System.Data.DataColumn("irnnostr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnirnnostr)
            Me.columnacknostr = New Global.System.Data.DataColumn("acknostr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnacknostr)
            Me.columnSupEmail = New Global.System.Data.DataColumn("SupEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSupEmail)
            Me.columnOutMachNm = New Global.System.Data.DataColumn("OutMachNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOutMachNm)
            Me.columnBuyPinCd = New Global.System.Data.DataColumn("BuyPinCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBuyPinCd)
            Me.columnLedgLegalNm = New Global.System.Data.DataColumn("LedgLegalNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLedgLegalNm)
            Me.columnEInvGen = New Global.System.Data.DataColumn("EInvGen", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEInvGen)
            Me.columnIRNNo = New Global.System.Data.DataColumn("IRNNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIRNNo)
            Me.columnTCSAmtIt = New Global.System.Data.DataColumn("TCSAmtIt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTCSAmtIt)
            Me.columnTCSAmt = New Global.System.Data.DataColumn("TCSAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTCSAmt)
            Me.columnTcsApp = New Global.System.Data.DataColumn("TcsApp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTcsApp)
            Me.columnTCSRt = New Global.System.Data.DataColumn("TCSRt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTCSRt)
            Me.columnDrNm = New Global.System.Data.DataColumn("DrNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDrNm)
            Me.columnDrMobNo = New Global.System.Data.DataColumn("DrMobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDrMobNo)
            Me.columncounterrt = New Global.System.Data.DataColumn("counterrt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncounterrt)
            Me.columnStkYardNm = New Global.System.Data.DataColumn("StkYardNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStkYardNm)
            Me.columnsgst = New Global.System.Data.DataColumn("sgst", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsgst)
            Me.columncgst = New Global.System.Data.DataColumn("cgst", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncgst)
            Me.columnigst = New Global.System.Data.DataColumn("igst", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnigst)
            Me.columnhsncode = New Global.System.Data.DataColumn("hsncode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhsncode)
            Me.columnSaleTyp = New Global.System.Data.DataColumn("SaleTyp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaleTyp)
            Me.columnSaleTyp2 = New Global.System.Data.DataColumn("SaleTyp2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaleTyp2)
            Me.columnRoyAmt = New Global.System.Data.DataColumn("RoyAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRoyAmt)
            Me.columnsnoinvit = New Global.System.Data.DataColumn("snoinvit", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsnoinvit)
            Me.columnoldunwt = New Global.System.Data.DataColumn("oldunwt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnoldunwt)
            Me.columnitname = New Global.System.Data.DataColumn("itname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnitname)
            Me.columnoldwt = New Global.System.Data.DataColumn("oldwt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnoldwt)
            Me.columnsnoinv = New Global.System.Data.DataColumn("snoinv", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsnoinv)
            Me.columninvno = New Global.System.Data.DataColumn("invno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columninvno)
            Me.columntokenno = New Global.System.Data.DataColumn("tokenno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntokenno)
            Me.columntokendt = New Global.System.Data.DataColumn("tokendt", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntokendt)
            Me.columntkndt = New Global.System.Data.DataColumn("tkndt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntkndt)
            Me.columntknno = New Global.System.Data.DataColumn("tknno", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntknno)
            Me.columnloctnno = New Global.System.Data.DataColumn("loctnno", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnloctnno)
            Me.columnbuyno = New Global.System.Data.DataColumn("buyno", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbuyno)
            Me.columntransno = New Global.System.Data.DataColumn("transno", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntransno)
            Me.columnvehno = New Global.System.Data.DataColumn("vehno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvehno)
            Me.columnbilltyp = New Global.System.Data.DataColumn("billtyp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbilltyp)
            Me.columndesptyp = New Global.System.Data.DataColumn("desptyp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndesptyp)
            Me.columnfrmtyp = New Global.System.Data.DataColumn("frmtyp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrmtyp)
            Me.columnfrtcharges = New Global.System.Data.DataColumn("frtcharges", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrtcharges)
            Me.columnstaxfrt = New Global.System.Data.DataColumn("staxfrt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstaxfrt)
            Me.columnunldgcharges1 = New Global.System.Data.DataColumn("unldgcharges1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnunldgcharges1)
            Me.columnentrydt = New Global.System.Data.DataColumn("entrydt", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnentrydt)
            Me.columnentryby = New Global.System.Data.DataColumn("entryby", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnentryby)
            Me.columncreditlimit = New Global.System.Data.DataColumn("creditlimit", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncreditlimit)
            Me.columnSupFrm = New Global.System.Data.DataColumn("SupFrm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSupFrm)
            Me.columnSupCPName = New Global.System.Data.DataColumn("SupCPName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSupCPName)
            Me.columnbilled = New Global.System.Data.DataColumn("billed", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbilled)
            Me.columnordby = New Global.System.Data.DataColumn("ordby", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnordby)
            Me.columnform38no = New Global.System.Data.DataColumn("form38no", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnform38no)
            Me.columnwt = New Global.System.Data.DataColumn("wt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnwt)
            Me.columnunetwt = New Global.System.Data.DataColumn("unetwt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnunetwt)
            Me.columnnetwt = New Global.System.Data.DataColumn("netwt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnetwt)
            Me.columnloadingamt = New Global.System.Data.DataColumn("loadingamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnloadingamt)
            Me.columntared = New Global.System.Data.DataColumn("tared", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntared)
            Me.columnemptywt = New Global.System.Data.DataColumn("emptywt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnemptywt)
            Me.columnRt = New Global.System.Data.DataColumn("Rt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRt)
            Me.columndamt = New Global.System.Data.DataColumn("damt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndamt)
            Me.columnamtaftd = New Global.System.Data.DataColumn("amtaftd", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnamtaftd)
            Me.columntaxtyp = New Global.System.Data.DataColumn("taxtyp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxtyp)
            Me.columntaxrt = New Global.System.Data.DataColumn("taxrt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxrt)
            Me.columntaxamt = New Global.System.Data.DataColumn("taxamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxamt)
            Me.columnRoyrt = New Global.System.Data.DataColumn("Royrt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRoyrt)
            Me.columnamtafttax = New Global.System.Data.DataColumn("amtafttax", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnamtafttax)
            Me.columninvtotamt = New Global.System.Data.DataColumn("invtotamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columninvtotamt)
            Me.columninvtaxamt = New Global.System.Data.DataColumn("invtaxamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columninvtaxamt)
            Me.columninvnetamt = New Global.System.Data.DataColumn("invnetamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columninvnetamt)
            Me.columnamtinwords = New Global.System.Data.DataColumn("amtinwords", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnamtinwords)
            Me.columnfrmcyesno = New Global.System.Data.DataColumn("frmcyesno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrmcyesno)
            Me.columnfrmcno = New Global.System.Data.DataColumn("frmcno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrmcno)
            Me.columnfrmcdt = New Global.System.Data.DataColumn("frmcdt", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrmcdt)
            Me.columnfrmjno = New Global.System.Data.DataColumn("frmjno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrmjno)
            Me.columnfrtamt = New Global.System.Data.DataColumn("frtamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrtamt)
            Me.columnstfrtamt = New Global.System.Data.DataColumn("stfrtamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstfrtamt)
            Me.columnunldgamt = New Global.System.Data.DataColumn("unldgamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnunldgamt)
            Me.columnvatrt = New Global.System.Data.DataColumn("vatrt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvatrt)
            Me.columnvatamt = New Global.System.Data.DataColumn("vatamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvatamt)
            Me.columncstrt = New Global.System.Data.DataColumn("cstrt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncstrt)
            Me.columncstamt = New Global.System.Data.DataColumn("cstamt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncstamt)
            Me.columnfrtrt = New Global.System.Data.DataColumn("frtrt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrtrt)
            Me.columnExpr1 = New Global.System.Data.DataColumn("Expr1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr1)
            Me.columnstfrt = New Global.System.Data.DataColumn("stfrt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstfrt)
            Me.columnExpr2 = New Global.System.Data.DataColumn("Expr2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr2)
            Me.columnunldgrt = New Global.System.Data.DataColumn("unldgrt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnunldgrt)
            Me.columnExpr3 = New Global.System.Data.DataColumn("Expr3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpr3)
            Me.columnfrmcrecdt = New Global.System.Data.DataColumn("frmcrecdt", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrmcrecdt)
            Me.columngrnno = New Global.System.Data.DataColumn("grnno", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngrnno)
            Me.columngrndt = New Global.System.Data.DataColumn("grndt", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngrndt)
            Me.columnwtcharge = New Global.System.Data.DataColumn("wtcharge", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnwtcharge)
            Me.columninvdt = New Global.System.Data.DataColumn("invdt", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columninvdt)
            Me.columndepotprinted = New Global.System.Data.DataColumn("depotprinted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndepotprinted)
            Me.columnSaudaTax = New Global.System.Data.DataColumn("SaudaTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaudaTax)
            Me.columnRunBal = New Global.System.Data.DataColumn("RunBal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRunBal)
            Me.columntranstkn = New Global.System.Data.DataColumn("transtkn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntranstkn)
            Me.columndestntn = New Global.System.Data.DataColumn("destntn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndestntn)
            Me.columnAdd3 = New Global.System.Data.DataColumn("Add3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdd3)
            Me.columnBuyGSTCode = New Global.System.Data.DataColumn("BuyGSTCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBuyGSTCode)
            Me.columnstatecd = New Global.System.Data.DataColumn("statecd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstatecd)
            Me.columnAdd1 = New Global.System.Data.DataColumn("Add1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdd1)
            Me.columnAdd2 = New Global.System.Data.DataColumn("Add2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdd2)
            Me.columnStateNm = New Global.System.Data.DataColumn("StateNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStateNm)
            Me.columnSupCity = New Global.System.Data.DataColumn("SupCity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSupCity)
            Me.columnMobNo = New Global.System.Data.DataColumn("MobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMobNo)
            Me.columnSupTinNo = New Global.System.Data.DataColumn("SupTinNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSupTinNo)
            Me.columnouttime = New Global.System.Data.DataColumn("outtime", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnouttime)
            Me.columnfrt2pay = New Global.System.Data.DataColumn("frt2pay", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfrt2pay)
            Me.columnbuysel = New Global.System.Data.DataColumn("buysel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbuysel)
            Me.columnjustrem = New Global.System.Data.DataColumn("justrem", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnjustrem)
            Me.columnremod2 = New Global.System.Data.DataColumn("remod2", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnremod2)
            Me.columndelqty = New Global.System.Data.DataColumn("delqty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndelqty)
            Me.columnsnosauda = New Global.System.Data.DataColumn("snosauda", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsnosauda)
            Me.columnfy = New Global.System.Data.DataColumn("fy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfy)
            Me.columndepotared = New Global.System.Data.DataColumn("depotared", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndepotared)
            Me.columnunldgcharges = New Global.System.Data.DataColumn("unldgcharges", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnunldgcharges)
            Me.columnadvtaxfrmc = New Global.System.Data.DataColumn("advtaxfrmc", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnadvtaxfrmc)
            Me.columnOthDet = New Global.System.Data.DataColumn("OthDet", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOthDet)
            Me.columnprinted = New Global.System.Data.DataColumn("printed", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnprinted)
            Me.columnsnofrtac = New Global.System.Data.DataColumn("snofrtac", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsnofrtac)
            Me.columngststcd = New Global.System.Data.DataColumn("gststcd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngststcd)
            Me.columngstcd = New Global.System.Data.DataColumn("gstcd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngstcd)
            Me.columnstrqrc = New Global.System.Data.DataColumn("strqrc", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrqrc)
            Me.columnOurGStNo = New Global.System.Data.DataColumn("OurGStNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurGStNo)
            Me.columnOurLegalNm = New Global.System.Data.DataColumn("OurLegalNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurLegalNm)
            Me.columnOurAdd1 = New Global.System.Data.DataColumn("OurAdd1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurAdd1)
            Me.columnOurAdd2 = New Global.System.Data.DataColumn("OurAdd2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurAdd2)
            Me.columnOurLoc = New Global.System.Data.DataColumn("OurLoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurLoc)
            Me.columnOurPinCd = New Global.System.Data.DataColumn("OurPinCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurPinCd)
            Me.columnOurStCd = New Global.System.Data.DataColumn("OurStCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurStCd)
            Me.columnOurPh = New Global.System.Data.DataColumn("OurPh", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurPh)
            Me.columnOurEmail = New Global.System.Data.DataColumn("OurEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOurEmail)
            Me.columnBCAcknoStr.ReadOnly = true
            Me.columnBCAcknoStr.MaxLength = 102
            Me.columnInvCGSTAmt.ReadOnly = true
            Me.columnInvIGSTAmt.ReadOnly = true
            Me.columnirnnostr.MaxLength = 200
            Me.columnacknostr.MaxLength = 100
            Me.columnSupEmail.MaxLength = 60
            Me.columnOutMachNm.MaxLength = 70
            Me.columnBuyPinCd.MaxLength = 20
            Me.columnLedgLegalNm.MaxLength = 100
            Me.columnEInvGen.MaxLength = 3
            Me.columnIRNNo.MaxLength = 50
            Me.columnTcsApp.MaxLength = 3
            Me.columnDrNm.MaxLength = 70
            Me.columnDrMobNo.MaxLength = 70
            Me.columnStkYardNm.MaxLength = 100
            Me.columnhsncode.MaxLength = 10
            Me.columnSaleTyp.MaxLength = 100
            Me.columnSaleTyp2.MaxLength = 100
            Me.columnitname.MaxLength = 50
            Me.columnsnoinv.AllowDBNull = false
            Me.columninvno.MaxLength = 50
            Me.columntokenno.ReadOnly = true
            Me.columntokenno.MaxLength = 36
            Me.columntkndt.AllowDBNull = false
            Me.columntkndt.MaxLength = 25
            Me.columntknno.AllowDBNull = false
            Me.columnvehno.MaxLength = 50
            Me.columnbilltyp.MaxLength = 25
            Me.columndesptyp.MaxLength = 25
            Me.columnfrmtyp.MaxLength = 70
            Me.columnentryby.MaxLength = 50
            Me.columnSupFrm.MaxLength = 150
            Me.columnSupCPName.MaxLength = 150
            Me.columnbilled.MaxLength = 10
            Me.columnordby.MaxLength = 50
            Me.columnform38no.MaxLength = 20
            Me.columnunetwt.ReadOnly = true
            Me.columnnetwt.ReadOnly = true
            Me.columnloadingamt.ReadOnly = true
            Me.columntared.MaxLength = 10
            Me.columnRt.ReadOnly = true
            Me.columntaxtyp.MaxLength = 80
            Me.columnamtinwords.ReadOnly = true
            Me.columnamtinwords.MaxLength = 255
            Me.columnfrmcyesno.MaxLength = 10
            Me.columnfrmcno.MaxLength = 50
            Me.columnfrmjno.MaxLength = 50
            Me.columnfrtamt.ReadOnly = true
            Me.columnvatamt.ReadOnly = true
            Me.columncstamt.ReadOnly = true
            Me.columnExpr1.ReadOnly = true
            Me.columnExpr2.ReadOnly = true
            Me.columnExpr3.ReadOnly = true
            Me.columngrnno.MaxLength = 50
            Me.columninvdt.ReadOnly = true
            Me.columndepotprinted.MaxLength = 10
            Me.columnSaudaTax.MaxLength = 80
            Me.columntranstkn.MaxLength = 50
            Me.columndestntn.MaxLength = 50
            Me.columnAdd3.MaxLength = 60
            Me.columnBuyGSTCode.MaxLength = 20
            Me.columnstatecd.MaxLength = 10
            Me.columnAdd1.MaxLength = 200
            Me.columnAdd2.MaxLength = 100
            Me.columnStateNm.MaxLength = 60
            Me.columnSupCity.MaxLength = 50
            Me.columnMobNo.MaxLength = 50
            Me.columnSupTinNo.MaxLength = 50
            Me.columnbuysel.MaxLength = 50
            Me.columnjustrem.MaxLength = 400
            Me.columnfy.MaxLength = 20
            Me.columnunldgcharges.ReadOnly = true
            Me.columnadvtaxfrmc.ReadOnly = true
            Me.columnOthDet.MaxLength = 150
            Me.columnprinted.MaxLength = 3
            Me.columngststcd.MaxLength = 10
            Me.columngstcd.MaxLength = 20
            Me.columnOurGStNo.MaxLength = 15
            Me.columnOurLegalNm.MaxLength = 100
            Me.columnOurAdd1.MaxLength = 100
            Me.columnOurAdd2.MaxLength = 100
            Me.columnOurLoc.MaxLength = 50
            Me.columnOurPinCd.MaxLength = 6
            Me.columnOurStCd.MaxLength = 2
            Me.columnOurPh.MaxLength = 10
            Me.columnOurEmail.MaxLength = 80
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function Newvw_prQrCodeEinvDetRow() As vw_prQrCodeEinvDetRow
            Return CType(Me.NewRow,vw_prQrCodeEinvDetRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New vw_prQrCodeEinvDetRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(vw_prQrCodeEinvDetRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent vw_prQrCodeEinvDetRowChanged(Me, New vw_prQrCodeEinvDetRowChangeEvent(CType(e.Row,vw_prQrCodeEinvDetRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent vw_prQrCodeEinvDetRowChanging(Me, New vw_prQrCodeEinvDetRowChangeEvent(CType(e.Row,vw_prQrCodeEinvDetRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent vw_prQrCodeEinvDetRowDeleted(Me, New vw_prQrCodeEinvDetRowChangeEvent(CType(e.Row,vw_prQrCodeEinvDetRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent vw_prQrCodeEinvDetRowDeleting(Me, New vw_prQrCodeEinvDetRowChangeEvent(CType(e.Row,vw_prQrCodeEinvDetRow), e.Action))
        End Sub
        
    End Class
    
End Class
