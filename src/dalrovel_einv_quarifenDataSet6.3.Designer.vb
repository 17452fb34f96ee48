Partial Public Class dalrovel_einv_quarifenDataSet6
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class vw_saledatamastRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevw_saledatamast = CType(Me.Table,vw_saledatamastDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CrDrRem() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.CrDrRemColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CrDrRem' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.CrDrRemColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvTyp() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.InvTypColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvTyp' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.InvTypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property invtaxrt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.invtaxrtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'invtaxrt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.invtaxrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property itname() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.itnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'itname' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.itnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property invno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.invnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'invno' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.invnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvgatDate() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.InvgatDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvgatDate' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.InvgatDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property hsncode() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.hsncodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hsncode' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.hsncodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property rt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.rtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'rt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.rtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property totwt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.totwtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'totwt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.totwtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BefTcsAmt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.BefTcsAmtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BefTcsAmt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.BefTcsAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property amtafttax() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.amtafttaxColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'amtafttax' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.amtafttaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property amtaftd() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.amtaftdColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'amtaftd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.amtaftdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property unetwt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.unetwtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'unetwt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.unetwtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property tcsamtit() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.tcsamtitColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tcsamtit' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.tcsamtitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property snoinv() As Integer
            Get
                Return CType(Me(Me.tablevw_saledatamast.snoinvColumn),Integer)
            End Get
            Set
                Me(Me.tablevw_saledatamast.snoinvColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property tokenno() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.tokennoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tokenno' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.tokennoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property shipstatenm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.shipstatenmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'shipstatenm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.shipstatenmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.PrNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrNm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.PrNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShipTradeNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.ShipTradeNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShipTradeNm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.ShipTradeNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property trdtid() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.trdtidColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'trdtid' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.trdtidColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvIdNew2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.InvIdNew2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvIdNew2' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.InvIdNew2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.InvCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvCd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.InvCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvAmtaftroff() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.InvAmtaftroffColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvAmtaftroff' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.InvAmtaftroffColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property salestatus() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.salestatusColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'salestatus' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.salestatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property emptywt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.emptywtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'emptywt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.emptywtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property grosswt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.grosswtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'grosswt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.grosswtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RoytNo() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.RoytNoColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RoytNo' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.RoytNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property saletyp() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.saletypColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'saletyp' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.saletypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SaleUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.SaleUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SaleUnit' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.SaleUnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TaxAmt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.TaxAmtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxAmt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.TaxAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SnoSale() As Integer
            Get
                Return CType(Me(Me.tablevw_saledatamast.SnoSaleColumn),Integer)
            End Get
            Set
                Me(Me.tablevw_saledatamast.SnoSaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvoiceNo() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.InvoiceNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvoiceNo' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.InvoiceNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ENTRYDt() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.ENTRYDtColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ENTRYDt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.ENTRYDtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BuyNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.BuyNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BuyNo' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.BuyNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TaxNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.TaxNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxNo' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.TaxNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Taxrt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.TaxrtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Taxrt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.TaxrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MatNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.MatNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatNo' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.MatNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MatRt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.MatRtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatRt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.MatRtColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
