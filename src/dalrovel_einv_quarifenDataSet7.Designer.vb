Option Strict Off
Option Explicit On

Partial Public Class dalrovel_einv_quarifenDataSet7
    Inherits Global.System.Data.DataSet
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Delegate Sub vw_saledatamastRowChangeEventHandler(ByVal sender As Object, ByVal e As vw_saledatamastRowChangeEvent)
    
    Partial Public Class vw_saledatamastDataTable
        Inherits Global.System.Data.TypedTableBase(Of vw_saledatamastRow)
        
        Private columninamt As Global.System.Data.DataColumn
        
        Private columnfrmdt As Global.System.Data.DataColumn
        
        Private columntodt As Global.System.Data.DataColumn
        
        Private columnCrDrRem As Global.System.Data.DataColumn
        
        Private columnInvTyp As Global.System.Data.DataColumn
        
        Private columninvtaxrt As Global.System.Data.DataColumn
        
        Private columnitname As Global.System.Data.DataColumn
        
        Private columninvno As Global.System.Data.DataColumn
        
        Private columnInvgatDate As Global.System.Data.DataColumn
        
        Private columnhsncode As Global.System.Data.DataColumn
        
        Private columnrt As Global.System.Data.DataColumn
        
        Private columntotwt As Global.System.Data.DataColumn
        
        Private columnBefTcsAmt As Global.System.Data.DataColumn
        
        Private columnamtafttax As Global.System.Data.DataColumn
        
        Private columnamtaftd As Global.System.Data.DataColumn
        
        Private columnunetwt As Global.System.Data.DataColumn
        
        Private columntcsamtit As Global.System.Data.DataColumn
        
        Private columnsnoinv As Global.System.Data.DataColumn
        
        Private columntokenno As Global.System.Data.DataColumn
        
        Private columnshipstatenm As Global.System.Data.DataColumn
        
        Private columnPrNm As Global.System.Data.DataColumn
        
        Private columnShipTradeNm As Global.System.Data.DataColumn
        
        Private columntrdtid As Global.System.Data.DataColumn
        
        Private columnInvIdNew2 As Global.System.Data.DataColumn
        
        Private columnInvCd As Global.System.Data.DataColumn
        
        Private columnInvAmtaftroff As Global.System.Data.DataColumn
        
        Private columnsalestatus As Global.System.Data.DataColumn
        
        Private columnemptywt As Global.System.Data.DataColumn
        
        Private columngrosswt As Global.System.Data.DataColumn
        
        Private columnRoytNo As Global.System.Data.DataColumn
        
        Private columnsaletyp As Global.System.Data.DataColumn
        
        Private columnSaleUnit As Global.System.Data.DataColumn
        
        Private columnTaxAmt As Global.System.Data.DataColumn
        
        Private columnSnoSale As Global.System.Data.DataColumn
        
        Private columnInvoiceNo As Global.System.Data.DataColumn
        
        Private columnENTRYDt As Global.System.Data.DataColumn
        
        Private columnBuyNo As Global.System.Data.DataColumn
        
        Private columnTaxNo As Global.System.Data.DataColumn
        
        Private columnTaxrt As Global.System.Data.DataColumn
        
        Private columnMatNo As Global.System.Data.DataColumn
        
        Private columnMatRt As Global.System.Data.DataColumn
        
        Private columnSaleWt As Global.System.Data.DataColumn
        
        Private columnSaleWtAmt As Global.System.Data.DataColumn
        
        Private columnEntryBy As Global.System.Data.DataColumn
        
        Private columnTaxNm As Global.System.Data.DataColumn
        
        Private columnmatnm As Global.System.Data.DataColumn
        
        Private columnsupfrm As Global.System.Data.DataColumn
        
        Private columnAmt As Global.System.Data.DataColumn
        
        Private columnInvAmt As Global.System.Data.DataColumn
        
        Private columnvehno As Global.System.Data.DataColumn
        
        Private columnInvIdNew As Global.System.Data.DataColumn
        
        Private columnInvDt As Global.System.Data.DataColumn
        
        Private columntinnop As Global.System.Data.DataColumn
        
        Private columnloctn As Global.System.Data.DataColumn
        
        Private columnHSNCd As Global.System.Data.DataColumn
        
        Private columnGSTCd As Global.System.Data.DataColumn
        
        Private columnsgstrt As Global.System.Data.DataColumn
        
        Private columncgstrt As Global.System.Data.DataColumn
        
        Private columnigstrt As Global.System.Data.DataColumn
        
        Private columnsgstamt As Global.System.Data.DataColumn
        
        Private columncgstamt As Global.System.Data.DataColumn
        
        Private columnigstamt As Global.System.Data.DataColumn
        
        Private columnroff As Global.System.Data.DataColumn
        
        Private columngstdestncd As Global.System.Data.DataColumn
        
        Private columnPartyGstCd As Global.System.Data.DataColumn
        
        Private columnGSTStCdC As Global.System.Data.DataColumn
        
        Private columnGSTStCd As Global.System.Data.DataColumn
        
        Private columnfinyr As Global.System.Data.DataColumn
        
        Private columndeladd1 As Global.System.Data.DataColumn
        
        Private columndeladd2 As Global.System.Data.DataColumn
        
        Private columnAddLn1 As Global.System.Data.DataColumn
        
        Private columnAddLn2 As Global.System.Data.DataColumn
        
        Private columncity As Global.System.Data.DataColumn
        
        Private columnbstate As Global.System.Data.DataColumn
        
        Private columnpincd As Global.System.Data.DataColumn
        
        Private columnShipStCd As Global.System.Data.DataColumn
        
        Private columnShipPinCd As Global.System.Data.DataColumn
        
        Private columndestntn As Global.System.Data.DataColumn
        
        Private columnShipCity As Global.System.Data.DataColumn
        
        Private columnShippAdd1 As Global.System.Data.DataColumn
        
        Private columnShipLegalNm As Global.System.Data.DataColumn
        
        Private columnshipgstno As Global.System.Data.DataColumn
        
        Private columnEInvStateNm As Global.System.Data.DataColumn
        
        Private columnAckDtchar As Global.System.Data.DataColumn
        
        Private columnirnnostr As Global.System.Data.DataColumn
        
        Private columnacknostr As Global.System.Data.DataColumn
        
        Private columneinvgen As Global.System.Data.DataColumn
        
        Private columnmobno As Global.System.Data.DataColumn
        
        Private columnemailoff As Global.System.Data.DataColumn
        
        Private columnREMOD2 As Global.System.Data.DataColumn
        
        Private columndepotared As Global.System.Data.DataColumn
        
        Private columnOthDet As Global.System.Data.DataColumn
        
        Private columnprinted As Global.System.Data.DataColumn
        
        Private columnoURstnM As Global.System.Data.DataColumn
        
        Private columnJUSTDT As Global.System.Data.DataColumn
        
        Private columnjustrem As Global.System.Data.DataColumn
        
        Private columnAdd1 As Global.System.Data.DataColumn
        
        Private columnAdd2 As Global.System.Data.DataColumn
        
        Private columnadd3 As Global.System.Data.DataColumn
        
        Private columnLedgLegalNm As Global.System.Data.DataColumn
        
        Private columnBuyPinCd As Global.System.Data.DataColumn
        
        Private columnGStMobNo As Global.System.Data.DataColumn
        
        Private columnsupemail As Global.System.Data.DataColumn
        
        Private columnOurGStNo As Global.System.Data.DataColumn
        
        Private columnOurLegalNm As Global.System.Data.DataColumn
        
        Private columnOurAdd1 As Global.System.Data.DataColumn
        
        Private columnOurAdd2 As Global.System.Data.DataColumn
        
        Private columnOurPinCd As Global.System.Data.DataColumn
        
        Private columnOurPh As Global.System.Data.DataColumn
        
        Private columnourstatenm As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property inamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columninamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frmdtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrmdt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property todtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntodt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CrDrRemColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCrDrRem
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvTypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvTyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property invtaxrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columninvtaxrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property itnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnitname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property invnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columninvno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvgatDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvgatDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property hsncodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnhsncode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property rtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property totwtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotwt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BefTcsAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBefTcsAmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property amtafttaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnamtafttax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property amtaftdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnamtaftd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property unetwtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnunetwt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property tcsamtitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntcsamtit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property snoinvColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsnoinv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property tokennoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntokenno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property shipstatenmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshipstatenm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PrNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ShipTradeNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipTradeNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property trdtidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntrdtid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvIdNew2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvIdNew2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvAmtaftroffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvAmtaftroff
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property salestatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsalestatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property emptywtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnemptywt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property grosswtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columngrosswt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RoytNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRoytNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property saletypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsaletyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SaleUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaleUnit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TaxAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxAmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SnoSaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSnoSale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvoiceNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvoiceNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ENTRYDtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnENTRYDt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BuyNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBuyNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TaxNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TaxrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property MatNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property MatRtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatRt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SaleWtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaleWt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SaleWtAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaleWtAmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property EntryByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntryBy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TaxNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property matnmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmatnm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property supfrmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsupfrm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvAmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property vehnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvehno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvIdNewColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvIdNew
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvDtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvDt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property tinnopColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntinnop
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property loctnColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnloctn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property HSNCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHSNCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property GSTCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGSTCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property sgstrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsgstrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property cgstrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncgstrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property igstrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnigstrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property sgstamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsgstamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property cgstamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncgstamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property igstamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnigstamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property roffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnroff
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property gstdestncdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columngstdestncd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PartyGstCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPartyGstCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property GSTStCdCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGSTStCdC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property GSTStCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGSTStCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property finyrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfinyr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property deladd1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columndeladd1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property deladd2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columndeladd2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AddLn1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddLn1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AddLn2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddLn2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property cityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property bstateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbstate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property pincdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpincd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ShipStCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipStCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ShipPinCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipPinCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property destntnColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndestntn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ShipCityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipCity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ShippAdd1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnShippAdd1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ShipLegalNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipLegalNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property shipgstnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshipgstno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property EInvStateNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEInvStateNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AckDtcharColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAckDtchar
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property irnnostrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnirnnostr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property acknostrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnacknostr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property einvgenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columneinvgen
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property mobnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmobno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property emailoffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnemailoff
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property REMOD2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREMOD2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property depotaredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndepotared
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OthDetColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOthDet
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property printedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnprinted
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property oURstnMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnoURstnM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property JUSTDTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJUSTDT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property justremColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnjustrem
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Add1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdd1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Add2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdd2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property add3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnadd3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property LedgLegalNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLedgLegalNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BuyPinCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBuyPinCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property GStMobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGStMobNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property supemailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsupemail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OurGStNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOurGStNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OurLegalNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOurLegalNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OurAdd1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnOurAdd1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OurAdd2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnOurAdd2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OurPinCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOurPinCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OurPhColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOurPh
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ourstatenmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnourstatenm
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event vw_saledatamastRowChanging As vw_saledatamastRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event vw_saledatamastRowChanged As vw_saledatamastRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event vw_saledatamastRowDeleting As vw_saledatamastRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event vw_saledatamastRowDeleted As vw_saledatamastRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function Addvw_saledatamastRow( _
                    ByVal inamt As Integer,  _
                    ByVal frmdt As String,  _
                    ByVal todt As String,  _
                    ByVal CrDrRem As String,  _
                    ByVal InvTyp As String,  _
                    ByVal invtaxrt As Double,  _
                    ByVal itname As String,  _
                    ByVal invno As String,  _
                    ByVal InvgatDate As String,  _
                    ByVal hsncode As String,  _
                    ByVal rt As Double,  _
                    ByVal totwt As Double,  _
                    ByVal BefTcsAmt As Double,  _
                    ByVal amtafttax As Double,  _
                    ByVal amtaftd As Double,  _
                    ByVal unetwt As Double,  _
                    ByVal tcsamtit As Integer,  _
                    ByVal snoinv As Integer,  _
                    ByVal tokenno As Integer,  _
                    ByVal shipstatenm As String,  _
                    ByVal PrNm As String,  _
                    ByVal ShipTradeNm As String,  _
                    ByVal trdtid As String,  _
                    ByVal InvIdNew2 As Integer,  _
                    ByVal InvCd As String,  _
                    ByVal InvAmtaftroff As Double,  _
                    ByVal salestatus As String,  _
                    ByVal emptywt As Decimal,  _
                    ByVal grosswt As Decimal,  _
                    ByVal RoytNo As Decimal,  _
                    ByVal saletyp As String,  _
                    ByVal SaleUnit As String,  _
                    ByVal TaxAmt As Double,  _
                    ByVal SnoSale As Integer,  _
                    ByVal InvoiceNo As String,  _
                    ByVal ENTRYDt As Date,  _
                    ByVal BuyNo As Integer,  _
                    ByVal TaxNo As Integer,  _
                    ByVal Taxrt As Double,  _
                    ByVal MatNo As Integer,  _
                    ByVal MatRt As Double,  _
                    ByVal SaleWt As Double,  _
                    ByVal SaleWtAmt As Double,  _
                    ByVal EntryBy As String,  _
                    ByVal TaxNm As String,  _
                    ByVal matnm As String,  _
                    ByVal supfrm As String,  _
                    ByVal Amt As String,  _
                    ByVal InvAmt As Double,  _
                    ByVal vehno As String,  _
                    ByVal InvIdNew As String,  _
                    ByVal InvDt As Date,  _
                    ByVal tinnop As String,  _
                    ByVal loctn As String,  _
                    ByVal HSNCd As String,  _
                    ByVal GSTCd As String,  _
                    ByVal sgstrt As Double,  _
                    ByVal cgstrt As Double,  _
                    ByVal igstrt As Double,  _
                    ByVal sgstamt As Double,  _
                    ByVal cgstamt As Double,  _
                    ByVal igstamt As Double,  _
                    ByVal roff As Double,  _
                    ByVal gstdestncd As String,  _
                    ByVal PartyGstCd As String,  _
                    ByVal GSTStCdC As String,  _
                    ByVal GSTStCd As String,  _
                    ByVal finyr As String,  _
                    ByVal deladd1 As String,  _
                    ByVal deladd2 As String,  _
                    ByVal AddLn1 As String,  _
                    ByVal AddLn2 As String,  _
                    ByVal city As String,  _
                    ByVal bstate As String,  _
                    ByVal pincd As String,  _
                    ByVal ShipStCd As String,  _
                    ByVal ShipPinCd As String,  _
                    ByVal destntn As String,  _
                    ByVal ShipCity As String,  _
                    ByVal ShippAdd1 As String,  _
                    ByVal ShipLegalNm As String,  _
                    ByVal shipgstno As String,  _
                    ByVal EInvStateNm As String,  _
                    ByVal AckDtchar As String,  _
                    ByVal irnnostr As String,  _
                    ByVal acknostr As String,  _
                    ByVal einvgen As String,  _
                    ByVal mobno As String,  _
                    ByVal emailoff As String,  _
                    ByVal REMOD2 As String,  _
                    ByVal depotared As String,  _
                    ByVal OthDet As String,  _
                    ByVal printed As String,  _
                    ByVal oURstnM As String,  _
                    ByVal JUSTDT As Date,  _
                    ByVal justrem As String,  _
                    ByVal Add1 As String,  _
                    ByVal Add2 As String,  _
                    ByVal add3 As String,  _
                    ByVal LedgLegalNm As String,  _
                    ByVal BuyPinCd As String,  _
                    ByVal GStMobNo As String,  _
                    ByVal supemail As String,  _
                    ByVal OurGStNo As String,  _
                    ByVal OurLegalNm As String,  _
                    ByVal OurAdd1 As String,  _
                    ByVal OurAdd2 As String,  _
                    ByVal OurPinCd As String,  _
                    ByVal OurPh As String,  _
                    ByVal ourstatenm As String) As vw_saledatamastRow
            Dim vw_saledatamastRowForm As vw_saledatamastRow = CType(Me.NewRow,vw_saledatamastRow)
            Dim columnValuesArray() As Object = New Object() {inamt, frmdt, todt, CrDrRem, InvTyp, invtaxrt, itname, invno, InvgatDate, hsncode, rt, totwt, BefTcsAmt, amtafttax, amtaftd, unetwt, tcsamtit, snoinv, tokenno, shipstatenm, PrNm, ShipTradeNm, trdtid, InvIdNew2, InvCd, InvAmtaftroff, salestatus, emptywt, grosswt, RoytNo, saletyp, SaleUnit, TaxAmt, SnoSale, InvoiceNo, ENTRYDt, BuyNo, TaxNo, Taxrt, MatNo, MatRt, SaleWt, SaleWtAmt, EntryBy, TaxNm, matnm, supfrm, Amt, InvAmt, vehno, InvIdNew, InvDt, tinnop, loctn, HSNCd, GSTCd, sgstrt, cgstrt, igstrt, sgstamt, cgstamt, igstamt, roff, gstdestncd, PartyGstCd, GSTStCdC, GSTStCd, finyr, deladd1, deladd2, AddLn1, AddLn2, city, bstate, pincd, ShipStCd, ShipPinCd, destntn, ShipCity, ShippAdd1, ShipLegalNm, shipgstno, EInvStateNm, AckDtchar, irnnostr, acknostr, einvgen, mobno, emailoff, REMOD2, depotared, OthDet, printed, oURstnM, JUSTDT, justrem, Add1, Add2, add3, LedgLegalNm, BuyPinCd, GStMobNo, supemail, OurGStNo, OurLegalNm, OurAdd1, OurAdd2, OurPinCd, OurPh, ourstatenm}
            vw_saledatamastRowForm.ItemArray = columnValuesArray
            Me.Rows.Add(vw_saledatamastRowForm)
            Return vw_saledatamastRowForm
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As vw_saledatamastDataTable = CType(MyBase.Clone,vw_saledatamastDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New vw_saledatamastDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columninamt = MyBase.Columns("inamt")
            Me.columnfrmdt = MyBase.Columns("frmdt")
            Me.columntodt = MyBase.Columns("todt")
            Me.columnCrDrRem = MyBase.Columns("CrDrRem")
            Me.columnInvTyp = MyBase.Columns("InvTyp")
            Me.columninvtaxrt = MyBase.Columns("invtaxrt")
            Me.columnitname = MyBase.Columns("itname")
            Me.columninvno = MyBase.Columns("invno")
            Me.columnInvgatDate = MyBase.Columns("InvgatDate")
            Me.columnhsncode = MyBase.Columns("hsncode")
            Me.columnrt = MyBase.Columns("rt")
            Me.columntotwt = MyBase.Columns("totwt")
            Me.columnBefTcsAmt = MyBase.Columns("BefTcsAmt")
            Me.columnamtafttax = MyBase.Columns("amtafttax")
            Me.columnamtaftd = MyBase.Columns("amtaftd")
            Me.columnunetwt = MyBase.Columns("unetwt")
            Me.columntcsamtit = MyBase.Columns("tcsamtit")
            Me.columnsnoinv = MyBase.Columns("snoinv")
            Me.columntokenno = MyBase.Columns("tokenno")
            Me.columnshipstatenm = MyBase.Columns("shipstatenm")
            Me.columnPrNm = MyBase.Columns("PrNm")
            Me.columnShipTradeNm = MyBase.Columns("ShipTradeNm")
            Me.columntrdtid = MyBase.Columns("trdtid")
            Me.columnInvIdNew2 = MyBase.Columns("InvIdNew2")
            Me.columnInvCd = MyBase.Columns("InvCd")
            Me.columnInvAmtaftroff = MyBase.Columns("InvAmtaftroff")
            Me.columnsalestatus = MyBase.Columns("salestatus")
            Me.columnemptywt = MyBase.Columns("emptywt")
            Me.columngrosswt = MyBase.Columns("grosswt")
            Me.columnRoytNo = MyBase.Columns("RoytNo")
            Me.columnsaletyp = MyBase.Columns("saletyp")
            Me.columnSaleUnit = MyBase.Columns("SaleUnit")
            Me.columnTaxAmt = MyBase.Columns("TaxAmt")
            Me.columnSnoSale = MyBase.Columns("SnoSale")
            Me.columnInvoiceNo = MyBase.Columns("InvoiceNo")
            Me.columnENTRYDt = MyBase.Columns("ENTRYDt")
            Me.columnBuyNo = MyBase.Columns("BuyNo")
            Me.columnTaxNo = MyBase.Columns("TaxNo")
            Me.columnTaxrt = MyBase.Columns("Taxrt")
            Me.columnMatNo = MyBase.Columns("MatNo")
            Me.columnMatRt = MyBase.Columns("MatRt")
            Me.columnSaleWt = MyBase.Columns("SaleWt")
            Me.columnSaleWtAmt = MyBase.Columns("SaleWtAmt")
            Me.columnEntryBy = MyBase.Columns("EntryBy")
            Me.columnTaxNm = MyBase.Columns("TaxNm")
            Me.columnmatnm = MyBase.Columns("matnm")
            Me.columnsupfrm = MyBase.Columns("supfrm")
            Me.columnAmt = MyBase.Columns("Amt")
            Me.columnInvAmt = MyBase.Columns("InvAmt")
            Me.columnvehno = MyBase.Columns("vehno")
            Me.columnInvIdNew = MyBase.Columns("InvIdNew")
            Me.columnInvDt = MyBase.Columns("InvDt")
            Me.columntinnop = MyBase.Columns("tinnop")
            Me.columnloctn = MyBase.Columns("loctn")
            Me.columnHSNCd = MyBase.Columns("HSNCd")
            Me.columnGSTCd = MyBase.Columns("GSTCd")
            Me.columnsgstrt = MyBase.Columns("sgstrt")
            Me.columncgstrt = MyBase.Columns("cgstrt")
            Me.columnigstrt = MyBase.Columns("igstrt")
            Me.columnsgstamt = MyBase.Columns("sgstamt")
            Me.columncgstamt = MyBase.Columns("cgstamt")
            Me.columnigstamt = MyBase.Columns("igstamt")
            Me.columnroff = MyBase.Columns("roff")
            Me.columngstdestncd = MyBase.Columns("gstdestncd")
            Me.columnPartyGstCd = MyBase.Columns("PartyGstCd")
            Me.columnGSTStCdC = MyBase.Columns("GSTStCdC")
            Me.columnGSTStCd = MyBase.Columns("GSTStCd")
            Me.columnfinyr = MyBase.Columns("finyr")
            Me.columndeladd1 = MyBase.Columns("deladd1")
            Me.columndeladd2 = MyBase.Columns("deladd2")
            Me.columnAddLn1 = MyBase.Columns("AddLn1")
            Me.columnAddLn2 = MyBase.Columns("AddLn2")
            Me.columncity = MyBase.Columns("city")
            Me.columnbstate = MyBase.Columns("bstate")
            Me.columnpincd = MyBase.Columns("pincd")
            Me.columnShipStCd = MyBase.Columns("ShipStCd")
            Me.columnShipPinCd = MyBase.Columns("ShipPinCd")
            Me.columndestntn = MyBase.Columns("destntn")
            Me.columnShipCity = MyBase.Columns("ShipCity")
            Me.columnShippAdd1 = MyBase.Columns("ShippAdd1")
            Me.columnShipLegalNm = MyBase.Columns("ShipLegalNm")
            Me.columnshipgstno = MyBase.Columns("shipgstno")
            Me.columnEInvStateNm = MyBase.Columns("EInvStateNm")
            Me.columnAckDtchar = MyBase.Columns("AckDtchar")
            Me.columnirnnostr = MyBase.Columns("irnnostr")
            Me.columnacknostr = MyBase.Columns("acknostr")
            Me.columneinvgen = MyBase.Columns("einvgen")
            Me.columnmobno = MyBase.Columns("mobno")
            Me.columnemailoff = MyBase.Columns("emailoff")
            Me.columnREMOD2 = MyBase.Columns("REMOD2")
            Me.columndepotared = MyBase.Columns("depotared")
            Me.columnOthDet = MyBase.Columns("OthDet")
            Me.columnprinted = MyBase.Columns("printed")
            Me.columnoURstnM = MyBase.Columns("oURstnM")
            Me.columnJUSTDT = MyBase.Columns("JUSTDT")
            Me.columnjustrem = MyBase.Columns("justrem")
            Me.columnAdd1 = MyBase.Columns("Add1")
            Me.columnAdd2 = MyBase.Columns("Add2")
            Me.columnadd3 = MyBase.Columns("add3")
            Me.columnLedgLegalNm = MyBase.Columns("LedgLegalNm")
            Me.columnBuyPinCd = MyBase.Columns("BuyPinCd")
            Me.columnGStMobNo = MyBase.Columns("GStMobNo")
            Me.columnsupemail = MyBase.Columns("supemail")
            Me.columnOurGStNo = MyBase.Columns("OurGStNo")
            Me.columnOurLegalNm = MyBase.Columns("OurLegalNm")
            Me.columnOurAdd1 = MyBase.Columns("OurAdd1")
            Me.columnOurAdd2 = MyBase.Columns("OurAdd2")
            Me.columnOurPinCd = MyBase.Columns("OurPinCd")
            Me.columnOurPh = MyBase.Columns("OurPh")
            Me.columnourstatenm = MyBase.Columns("ourstatenm")
        End Sub
        
    End Class
    
End Class
