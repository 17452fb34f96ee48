Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Delegate Sub vw_prQrCodeEinvDetRowChangeEventHandler(ByVal sender As Object, ByVal e As vw_prQrCodeEinvDetRowChangeEvent)
    
    Partial Public Class vw_prQrCodeEinvDetDataTable
        Inherits Global.System.Data.TypedTableBase(Of vw_prQrCodeEinvDetRow)
        
        Private columnBCAcknoStr As Global.System.Data.DataColumn
        
        Private columnInvCGSTAmt As Global.System.Data.DataColumn
        
        Private columnInvIGSTAmt As Global.System.Data.DataColumn
        
        Private columnAckDtchar As Global.System.Data.DataColumn
        
        Private columnirnnostr As Global.System.Data.DataColumn
        
        Private columnacknostr As Global.System.Data.DataColumn
        
        Private columnSupEmail As Global.System.Data.DataColumn
        
        Private columnOutMachNm As Global.System.Data.DataColumn
        
        Private columnBuyPinCd As Global.System.Data.DataColumn
        
        Private columnLedgLegalNm As Global.System.Data.DataColumn
        
        Private columnEInvGen As Global.System.Data.DataColumn
        
        Private columnIRNNo As Global.System.Data.DataColumn
        
        Private columnTCSAmtIt As Global.System.Data.DataColumn
        
        Private columnTCSAmt As Global.System.Data.DataColumn
        
        Private columnTcsApp As Global.System.Data.DataColumn
        
        Private columnTCSRt As Global.System.Data.DataColumn
        
        Private columnDrNm As Global.System.Data.DataColumn
        
        Private columnDrMobNo As Global.System.Data.DataColumn
        
        Private columncounterrt As Global.System.Data.DataColumn
        
        Private columnStkYardNm As Global.System.Data.DataColumn
        
        Private columnsgst As Global.System.Data.DataColumn
        
        Private columncgst As Global.System.Data.DataColumn
        
        Private columnigst As Global.System.Data.DataColumn
        
        Private columnhsncode As Global.System.Data.DataColumn
        
        Private columnSaleTyp As Global.System.Data.DataColumn
        
        Private columnSaleTyp2 As Global.System.Data.DataColumn
        
        Private columnRoyAmt As Global.System.Data.DataColumn
        
        Private columnsnoinvit As Global.System.Data.DataColumn
        
        Private columnoldunwt As Global.System.Data.DataColumn
        
        Private columnitname As Global.System.Data.DataColumn
        
        Private columnoldwt As Global.System.Data.DataColumn
        
        Private columnsnoinv As Global.System.Data.DataColumn
        
        Private columninvno As Global.System.Data.DataColumn
        
        Private columntokenno As Global.System.Data.DataColumn
        
        Private columntokendt As Global.System.Data.DataColumn
        
        Private columntkndt As Global.System.Data.DataColumn
        
        Private columntknno As Global.System.Data.DataColumn
        
        Private columnloctnno As Global.System.Data.DataColumn
        
        Private columnbuyno As Global.System.Data.DataColumn
        
        Private columntransno As Global.System.Data.DataColumn
        
        Private columnvehno As Global.System.Data.DataColumn
        
        Private columnbilltyp As Global.System.Data.DataColumn
        
        Private columndesptyp As Global.System.Data.DataColumn
        
        Private columnfrmtyp As Global.System.Data.DataColumn
        
        Private columnfrtcharges As Global.System.Data.DataColumn
        
        Private columnstaxfrt As Global.System.Data.DataColumn
        
        Private columnunldgcharges1 As Global.System.Data.DataColumn
        
        Private columnentrydt As Global.System.Data.DataColumn
        
        Private columnentryby As Global.System.Data.DataColumn
        
        Private columncreditlimit As Global.System.Data.DataColumn
        
        Private columnSupFrm As Global.System.Data.DataColumn
        
        Private columnSupCPName As Global.System.Data.DataColumn
        
        Private columnbilled As Global.System.Data.DataColumn
        
        Private columnordby As Global.System.Data.DataColumn
        
        Private columnform38no As Global.System.Data.DataColumn
        
        Private columnwt As Global.System.Data.DataColumn
        
        Private columnunetwt As Global.System.Data.DataColumn
        
        Private columnnetwt As Global.System.Data.DataColumn
        
        Private columnloadingamt As Global.System.Data.DataColumn
        
        Private columntared As Global.System.Data.DataColumn
        
        Private columnemptywt As Global.System.Data.DataColumn
        
        Private columnRt As Global.System.Data.DataColumn
        
        Private columndamt As Global.System.Data.DataColumn
        
        Private columnamtaftd As Global.System.Data.DataColumn
        
        Private columntaxtyp As Global.System.Data.DataColumn
        
        Private columntaxrt As Global.System.Data.DataColumn
        
        Private columntaxamt As Global.System.Data.DataColumn
        
        Private columnRoyrt As Global.System.Data.DataColumn
        
        Private columnamtafttax As Global.System.Data.DataColumn
        
        Private columninvtotamt As Global.System.Data.DataColumn
        
        Private columninvtaxamt As Global.System.Data.DataColumn
        
        Private columninvnetamt As Global.System.Data.DataColumn
        
        Private columnamtinwords As Global.System.Data.DataColumn
        
        Private columnfrmcyesno As Global.System.Data.DataColumn
        
        Private columnfrmcno As Global.System.Data.DataColumn
        
        Private columnfrmcdt As Global.System.Data.DataColumn
        
        Private columnfrmjno As Global.System.Data.DataColumn
        
        Private columnfrtamt As Global.System.Data.DataColumn
        
        Private columnstfrtamt As Global.System.Data.DataColumn
        
        Private columnunldgamt As Global.System.Data.DataColumn
        
        Private columnvatrt As Global.System.Data.DataColumn
        
        Private columnvatamt As Global.System.Data.DataColumn
        
        Private columncstrt As Global.System.Data.DataColumn
        
        Private columncstamt As Global.System.Data.DataColumn
        
        Private columnfrtrt As Global.System.Data.DataColumn
        
        Private columnExpr1 As Global.System.Data.DataColumn
        
        Private columnstfrt As Global.System.Data.DataColumn
        
        Private columnExpr2 As Global.System.Data.DataColumn
        
        Private columnunldgrt As Global.System.Data.DataColumn
        
        Private columnExpr3 As Global.System.Data.DataColumn
        
        Private columnfrmcrecdt As Global.System.Data.DataColumn
        
        Private columngrnno As Global.System.Data.DataColumn
        
        Private columngrndt As Global.System.Data.DataColumn
        
        Private columnwtcharge As Global.System.Data.DataColumn
        
        Private columninvdt As Global.System.Data.DataColumn
        
        Private columndepotprinted As Global.System.Data.DataColumn
        
        Private columnSaudaTax As Global.System.Data.DataColumn
        
        Private columnRunBal As Global.System.Data.DataColumn
        
        Private columntranstkn As Global.System.Data.DataColumn
        
        Private columndestntn As Global.System.Data.DataColumn
        
        Private columnAdd3 As Global.System.Data.DataColumn
        
        Private columnBuyGSTCode As Global.System.Data.DataColumn
        
        Private columnstatecd As Global.System.Data.DataColumn
        
        Private columnAdd1 As Global.System.Data.DataColumn
        
        Private columnAdd2 As Global.System.Data.DataColumn
        
        Private columnStateNm As Global.System.Data.DataColumn
        
        Private columnSupCity As Global.System.Data.DataColumn
        
        Private columnMobNo As Global.System.Data.DataColumn
        
        Private columnSupTinNo As Global.System.Data.DataColumn
        
        Private columnouttime As Global.System.Data.DataColumn
        
        Private columnfrt2pay As Global.System.Data.DataColumn
        
        Private columnbuysel As Global.System.Data.DataColumn
        
        Private columnjustrem As Global.System.Data.DataColumn
        
        Private columnremod2 As Global.System.Data.DataColumn
        
        Private columndelqty As Global.System.Data.DataColumn
        
        Private columnsnosauda As Global.System.Data.DataColumn
        
        Private columnfy As Global.System.Data.DataColumn
        
        Private columndepotared As Global.System.Data.DataColumn
        
        Private columnunldgcharges As Global.System.Data.DataColumn
        
        Private columnadvtaxfrmc As Global.System.Data.DataColumn
        
        Private columnOthDet As Global.System.Data.DataColumn
        
        Private columnprinted As Global.System.Data.DataColumn
        
        Private columnsnofrtac As Global.System.Data.DataColumn
        
        Private columngststcd As Global.System.Data.DataColumn
        
        Private columngstcd As Global.System.Data.DataColumn
        
        Private columnstrqrc As Global.System.Data.DataColumn
        
        Private columnOurGStNo As Global.System.Data.DataColumn
        
        Private columnOurLegalNm As Global.System.Data.DataColumn
        
        Private columnOurAdd1 As Global.System.Data.DataColumn
        
        Private columnOurAdd2 As Global.System.Data.DataColumn
        
        Private columnOurLoc As Global.System.Data.DataColumn
        
        Private columnOurPinCd As Global.System.Data.DataColumn
        
        Private columnOurStCd As Global.System.Data.DataColumn
        
        Private columnOurPh As Global.System.Data.DataColumn
        
        Private columnOurEmail As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BCAcknoStrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBCAcknoStr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvCGSTAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvCGSTAmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property InvIGSTAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvIGSTAmt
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
        Public ReadOnly Property SupEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSupEmail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OutMachNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutMachNm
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
        Public ReadOnly Property LedgLegalNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLedgLegalNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property EInvGenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEInvGen
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IRNNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIRNNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TCSAmtItColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTCSAmtIt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TCSAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTCSAmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TcsAppColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTcsApp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TCSRtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTCSRt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DrNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDrNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DrMobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDrMobNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property counterrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncounterrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property StkYardNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStkYardNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property sgstColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsgst
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property cgstColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncgst
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property igstColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnigst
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
        Public ReadOnly Property SaleTypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaleTyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SaleTyp2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaleTyp2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RoyAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRoyAmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property snoinvitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsnoinvit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property oldunwtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnoldunwt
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
        Public ReadOnly Property oldwtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnoldwt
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
        Public ReadOnly Property invnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columninvno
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
        Public ReadOnly Property tokendtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntokendt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property tkndtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntkndt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property tknnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntknno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property loctnnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnloctnno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property buynoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbuyno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property transnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntransno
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
        Public ReadOnly Property billtypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbilltyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property desptypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndesptyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frmtypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrmtyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frtchargesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrtcharges
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property staxfrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstaxfrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property unldgcharges1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnunldgcharges1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property entrydtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnentrydt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property entrybyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnentryby
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property creditlimitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncreditlimit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SupFrmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSupFrm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SupCPNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSupCPName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property billedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbilled
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ordbyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnordby
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property form38noColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnform38no
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property wtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnwt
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
        Public ReadOnly Property netwtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnetwt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property loadingamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnloadingamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property taredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntared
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
        Public ReadOnly Property RtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property damtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndamt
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
        Public ReadOnly Property taxtypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxtyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property taxrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property taxamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RoyrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRoyrt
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
        Public ReadOnly Property invtotamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columninvtotamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property invtaxamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columninvtaxamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property invnetamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columninvnetamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property amtinwordsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnamtinwords
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frmcyesnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrmcyesno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frmcnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrmcno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frmcdtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrmcdt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frmjnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrmjno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frtamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrtamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property stfrtamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstfrtamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property unldgamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnunldgamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property vatrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvatrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property vatamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvatamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property cstrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncstrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property cstamtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncstamt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frtrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrtrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Expr1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property stfrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstfrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Expr2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property unldgrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnunldgrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Expr3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnExpr3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property frmcrecdtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfrmcrecdt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property grnnoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columngrnno
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property grndtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columngrndt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property wtchargeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnwtcharge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property invdtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columninvdt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property depotprintedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndepotprinted
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SaudaTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaudaTax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RunBalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRunBal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property transtknColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntranstkn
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
        Public ReadOnly Property Add3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdd3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BuyGSTCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBuyGSTCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property statecdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstatecd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Add1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdd1
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event vw_prQrCodeEinvDetRowChanging As vw_prQrCodeEinvDetRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event vw_prQrCodeEinvDetRowChanged As vw_prQrCodeEinvDetRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event vw_prQrCodeEinvDetRowDeleting As vw_prQrCodeEinvDetRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event vw_prQrCodeEinvDetRowDeleted As vw_prQrCodeEinvDetRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub Addvw_prQrCodeEinvDetRow(ByVal row As vw_prQrCodeEinvDetRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function Addvw_prQrCodeEinvDetRow(ByVal BCAcknoStr As String, ByVal InvCGSTAmt As Decimal, ByVal InvIGSTAmt As Decimal, ByVal AckDtchar As Date, ByVal irnnostr As String, ByVal acknostr As String, ByVal SupEmail As String, ByVal OutMachNm As String, ByVal BuyPinCd As String, ByVal LedgLegalNm As String, ByVal EInvGen As String, ByVal IRNNo As String, ByVal TCSAmtIt As Decimal, ByVal TCSAmt As Decimal, ByVal TcsApp As String, ByVal TCSRt As Decimal, ByVal DrNm As String, ByVal DrMobNo As String, ByVal counterrt As Decimal, ByVal StkYardNm As String, ByVal sgst As Decimal, ByVal cgst As Decimal, ByVal igst As Decimal, ByVal hsncode As String, ByVal SaleTyp As String, ByVal SaleTyp2 As String, ByVal RoyAmt As Decimal, ByVal snoinvit As Integer, ByVal oldunwt As Decimal, ByVal itname As String, ByVal oldwt As Decimal, ByVal snoinv As Integer, ByVal invno As String, ByVal tokenno As String, ByVal tokendt As Date, ByVal tkndt As String, ByVal tknno As Decimal, ByVal loctnno As Integer, ByVal buyno As Integer, ByVal transno As Integer, ByVal vehno As String, ByVal billtyp As String, ByVal desptyp As String, ByVal frmtyp As String, ByVal frtcharges As Decimal, ByVal staxfrt As Decimal, ByVal unldgcharges1 As Decimal, ByVal entrydt As Date, ByVal entryby As String, ByVal creditlimit As Decimal, ByVal SupFrm As String, ByVal SupCPName As String, ByVal billed As String, ByVal ordby As String, ByVal form38no As String, ByVal wt As Decimal, ByVal unetwt As Decimal, ByVal netwt As Decimal, ByVal loadingamt As Decimal, ByVal tared As String, ByVal emptywt As Decimal, ByVal Rt As Decimal, ByVal damt As Decimal, ByVal amtaftd As Decimal, ByVal taxtyp As String, ByVal taxrt As Decimal, ByVal taxamt As Decimal, ByVal Royrt As Decimal, ByVal amtafttax As Decimal, ByVal invtotamt As Decimal, ByVal invtaxamt As Decimal, ByVal invnetamt As Decimal, ByVal amtinwords As String, ByVal frmcyesno As String, ByVal frmcno As String, ByVal frmcdt As Date, ByVal frmjno As String, ByVal frtamt As Decimal, ByVal stfrtamt As Decimal, ByVal unldgamt As Decimal, ByVal vatrt As Decimal, ByVal vatamt As Decimal, ByVal cstrt As Decimal, ByVal cstamt As Decimal, ByVal frtrt As Decimal, ByVal Expr1 As Decimal, ByVal stfrt As Decimal, ByVal Expr2 As Decimal, ByVal unldgrt As Decimal, ByVal Expr3 As Decimal, ByVal frmcrecdt As Date, ByVal grnno As String, ByVal grndt As Date, ByVal wtcharge As Decimal, ByVal invdt As Date, ByVal depotprinted As String, ByVal SaudaTax As String, ByVal RunBal As Decimal, ByVal transtkn As String, ByVal destntn As String, ByVal Add3 As String, ByVal BuyGSTCode As String, ByVal statecd As String, ByVal Add1 As String, ByVal Add2 As String, ByVal StateNm As String, ByVal SupCity As String, ByVal MobNo As String, ByVal SupTinNo As String, ByVal outtime As Date, ByVal frt2pay As Decimal, ByVal buysel As String, ByVal justrem As String, ByVal remod2 As Integer, ByVal delqty As Decimal, ByVal snosauda As Double, ByVal fy As String, ByVal depotared As Integer, ByVal unldgcharges As Decimal, ByVal advtaxfrmc As Integer, ByVal OthDet As String, ByVal printed As String, ByVal snofrtac As Integer, ByVal gststcd As String, ByVal gstcd As String, ByVal strqrc() As Byte, ByVal OurGStNo As String, ByVal OurLegalNm As String, ByVal OurAdd1 As String, ByVal OurAdd2 As String, ByVal OurLoc As String, ByVal OurPinCd As String, ByVal OurStCd As String, ByVal OurPh As String, ByVal OurEmail As String) As vw_prQrCodeEinvDetRow
            Dim rowvw_prQrCodeEinvDetRow As vw_prQrCodeEinvDetRow = CType(Me.NewRow,vw_prQrCodeEinvDetRow)
            Dim columnValuesArray() As Object = New Object() {BCAcknoStr, InvCGSTAmt, InvIGSTAmt, AckDtchar, irnnostr, acknostr, SupEmail, OutMachNm, BuyPinCd, LedgLegalNm, EInvGen, IRNNo, TCSAmtIt, TCSAmt, TcsApp, TCSRt, DrNm, DrMobNo, counterrt, StkYardNm, sgst, cgst, igst, hsncode, SaleTyp, SaleTyp2, RoyAmt, snoinvit, oldunwt, itname, oldwt, snoinv, invno, tokenno, tokendt, tkndt, tknno, loctnno, buyno, transno, vehno, billtyp, desptyp, frmtyp, frtcharges, staxfrt, unldgcharges1, entrydt, entryby, creditlimit, SupFrm, SupCPName, billed, ordby, form38no, wt, unetwt, netwt, loadingamt, tared, emptywt, Rt, damt, amtaftd, taxtyp, taxrt, taxamt, Royrt, amtafttax, invtotamt, invtaxamt, invnetamt, amtinwords, frmcyesno, frmcno, frmcdt, frmjno, frtamt, stfrtamt, unldgamt, vatrt, vatamt, cstrt, cstamt, frtrt, Expr1, stfrt, Expr2, unldgrt, Expr3, frmcrecdt, grnno, grndt, wtcharge, invdt, depotprinted, SaudaTax, RunBal, transtkn, destntn, Add3, BuyGSTCode, statecd, Add1, Add2, StateNm, SupCity, MobNo, SupTinNo, outtime, frt2pay, buysel, justrem, remod2, delqty, snosauda, fy, depotared, unldgcharges, advtaxfrmc, OthDet, printed, snofrtac, gststcd, gstcd, strqrc, OurGStNo, OurLegalNm, OurAdd1, OurAdd2, OurLoc, OurPinCd, OurStCd, OurPh, OurEmail}
            rowvw_prQrCodeEinvDetRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvw_prQrCodeEinvDetRow)
            Return rowvw_prQrCodeEinvDetRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As vw_prQrCodeEinvDetDataTable = CType(MyBase.Clone,vw_prQrCodeEinvDetDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New vw_prQrCodeEinvDetDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnBCAcknoStr = MyBase.Columns("BCAcknoStr")
            Me.columnInvCGSTAmt = MyBase.Columns("InvCGSTAmt")
            Me.columnInvIGSTAmt = MyBase.Columns("InvIGSTAmt")
            Me.columnAckDtchar = MyBase.Columns("AckDtchar")
            Me.columnirnnostr = MyBase.Columns("irnnostr")
            Me.columnacknostr = MyBase.Columns("acknostr")
            Me.columnSupEmail = MyBase.Columns("SupEmail")
            Me.columnOutMachNm = MyBase.Columns("OutMachNm")
            Me.columnBuyPinCd = MyBase.Columns("BuyPinCd")
            Me.columnLedgLegalNm = MyBase.Columns("LedgLegalNm")
            Me.columnEInvGen = MyBase.Columns("EInvGen")
            Me.columnIRNNo = MyBase.Columns("IRNNo")
            Me.columnTCSAmtIt = MyBase.Columns("TCSAmtIt")
            Me.columnTCSAmt = MyBase.Columns("TCSAmt")
            Me.columnTcsApp = MyBase.Columns("TcsApp")
            Me.columnTCSRt = MyBase.Columns("TCSRt")
            Me.columnDrNm = MyBase.Columns("DrNm")
            Me.columnDrMobNo = MyBase.Columns("DrMobNo")
            Me.columncounterrt = MyBase.Columns("counterrt")
            Me.columnStkYardNm = MyBase.Columns("StkYardNm")
            Me.columnsgst = MyBase.Columns("sgst")
            Me.columncgst = MyBase.Columns("cgst")
            Me.columnigst = MyBase.Columns("igst")
            Me.columnhsncode = MyBase.Columns("hsncode")
            Me.columnSaleTyp = MyBase.Columns("SaleTyp")
            Me.columnSaleTyp2 = MyBase.Columns("SaleTyp2")
            Me.columnRoyAmt = MyBase.Columns("RoyAmt")
            Me.columnsnoinvit = MyBase.Columns("snoinvit")
            Me.columnoldunwt = MyBase.Columns("oldunwt")
            Me.columnitname = MyBase.Columns("itname")
            Me.columnoldwt = MyBase.Columns("oldwt")
            Me.columnsnoinv = MyBase.Columns("snoinv")
            Me.columninvno = MyBase.Columns("invno")
            Me.columntokenno = MyBase.Columns("tokenno")
            Me.columntokendt = MyBase.Columns("tokendt")
            Me.columntkndt = MyBase.Columns("tkndt")
            Me.columntknno = MyBase.Columns("tknno")
            Me.columnloctnno = MyBase.Columns("loctnno")
            Me.columnbuyno = MyBase.Columns("buyno")
            Me.columntransno = MyBase.Columns("transno")
            Me.columnvehno = MyBase.Columns("vehno")
            Me.columnbilltyp = MyBase.Columns("billtyp")
            Me.columndesptyp = MyBase.Columns("desptyp")
            Me.columnfrmtyp = MyBase.Columns("frmtyp")
            Me.columnfrtcharges = MyBase.Columns("frtcharges")
            Me.columnstaxfrt = MyBase.Columns("staxfrt")
            Me.columnunldgcharges1 = MyBase.Columns("unldgcharges1")
            Me.columnentrydt = MyBase.Columns("entrydt")
            Me.columnentryby = MyBase.Columns("entryby")
            Me.columncreditlimit = MyBase.Columns("creditlimit")
            Me.columnSupFrm = MyBase.Columns("SupFrm")
            Me.columnSupCPName = MyBase.Columns("SupCPName")
            Me.columnbilled = MyBase.Columns("billed")
            Me.columnordby = MyBase.Columns("ordby")
            Me.columnform38no = MyBase.Columns("form38no")
            Me.columnwt = MyBase.Columns("wt")
            Me.columnunetwt = MyBase.Columns("unetwt")
            Me.columnnetwt = MyBase.Columns("netwt")
            Me.columnloadingamt = MyBase.Columns("loadingamt")
            Me.columntared = MyBase.Columns("tared")
            Me.columnemptywt = MyBase.Columns("emptywt")
            Me.columnRt = MyBase.Columns("Rt")
            Me.columndamt = MyBase.Columns("damt")
            Me.columnamtaftd = MyBase.Columns("amtaftd")
            Me.columntaxtyp = MyBase.Columns("taxtyp")
            Me.columntaxrt = MyBase.Columns("taxrt")
            Me.columntaxamt = MyBase.Columns("taxamt")
            Me.columnRoyrt = MyBase.Columns("Royrt")
            Me.columnamtafttax = MyBase.Columns("amtafttax")
            Me.columninvtotamt = MyBase.Columns("invtotamt")
            Me.columninvtaxamt = MyBase.Columns("invtaxamt")
            Me.columninvnetamt = MyBase.Columns("invnetamt")
            Me.columnamtinwords = MyBase.Columns("amtinwords")
            Me.columnfrmcyesno = MyBase.Columns("frmcyesno")
            Me.columnfrmcno = MyBase.Columns("frmcno")
            Me.columnfrmcdt = MyBase.Columns("frmcdt")
            Me.columnfrmjno = MyBase.Columns("frmjno")
            Me.columnfrtamt = MyBase.Columns("frtamt")
            Me.columnstfrtamt = MyBase.Columns("stfrtamt")
            Me.columnunldgamt = MyBase.Columns("unldgamt")
            Me.columnvatrt = MyBase.Columns("vatrt")
            Me.columnvatamt = MyBase.Columns("vatamt")
            Me.columncstrt = MyBase.Columns("cstrt")
            Me.columncstamt = MyBase.Columns("cstamt")
            Me.columnfrtrt = MyBase.Columns("frtrt")
            Me.columnExpr1 = MyBase.Columns("Expr1")
            Me.columnstfrt = MyBase.Columns("stfrt")
            Me.columnExpr2 = MyBase.Columns("Expr2")
            Me.columnunldgrt = MyBase.Columns("unldgrt")
            Me.columnExpr3 = MyBase.Columns("Expr3")
            Me.columnfrmcrecdt = MyBase.Columns("frmcrecdt")
            Me.columngrnno = MyBase.Columns("grnno")
            Me.columngrndt = MyBase.Columns("grndt")
            Me.columnwtcharge = MyBase.Columns("wtcharge")
            Me.columninvdt = MyBase.Columns("invdt")
            Me.columndepotprinted = MyBase.Columns("depotprinted")
            Me.columnSaudaTax = MyBase.Columns("SaudaTax")
            Me.columnRunBal = MyBase.Columns("RunBal")
            Me.columntranstkn = MyBase.Columns("transtkn")
            Me.columndestntn = MyBase.Columns("destntn")
            Me.columnAdd3 = MyBase.Columns("Add3")
            Me.columnBuyGSTCode = MyBase.Columns("BuyGSTCode")
            Me.columnstatecd = MyBase.Columns("statecd")
            Me.columnAdd1 = MyBase.Columns("Add1")
            Me.columnAdd2 = MyBase.Columns("Add2")
            Me.columnStateNm = MyBase.Columns("StateNm")
            Me.columnSupCity = MyBase.Columns("SupCity")
            Me.columnMobNo = MyBase.Columns("MobNo")
            Me.columnSupTinNo = MyBase.Columns("SupTinNo")
            Me.columnouttime = MyBase.Columns("outtime")
            Me.columnfrt2pay = MyBase.Columns("frt2pay")
            Me.columnbuysel = MyBase.Columns("buysel")
            Me.columnjustrem = MyBase.Columns("justrem")
            Me.columnremod2 = MyBase.Columns("remod2")
            Me.columndelqty = MyBase.Columns("delqty")
            Me.columnsnosauda = MyBase.Columns("snosauda")
            Me.columnfy = MyBase.Columns("fy")
            Me.columndepotared = MyBase.Columns("depotared")
            Me.columnunldgcharges = MyBase.Columns("unldgcharges")
            Me.columnadvtaxfrmc = MyBase.Columns("advtaxfrmc")
            Me.columnOthDet = MyBase.Columns("OthDet")
            Me.columnprinted = MyBase.Columns("printed")
            Me.columnsnofrtac = MyBase.Columns("snofrtac")
            Me.columngststcd = MyBase.Columns("gststcd")
            Me.columngstcd = MyBase.Columns("gstcd")
            Me.columnstrqrc = MyBase.Columns("strqrc")
            Me.columnOurGStNo = MyBase.Columns("OurGStNo")
            Me.columnOurLegalNm = MyBase.Columns("OurLegalNm")
            Me.columnOurAdd1 = MyBase.Columns("OurAdd1")
            Me.columnOurAdd2 = MyBase.Columns("OurAdd2")
            Me.columnOurLoc = MyBase.Columns("OurLoc")
            Me.columnOurPinCd = MyBase.Columns("OurPinCd")
            Me.columnOurStCd = MyBase.Columns("OurStCd")
            Me.columnOurPh = MyBase.Columns("OurPh")
            Me.columnOurEmail = MyBase.Columns("OurEmail")
        End Sub
        
    End Class
    
End Class
