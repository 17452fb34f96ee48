Option Strict Off
Option Explicit On

Partial Public Class dalrovel_einv_quarifenDataSet4
    Inherits Global.System.Data.DataSet
    
    Partial Public Class vw_saledatamastRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SaleWt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.SaleWtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SaleWt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.SaleWtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SaleWtAmt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.SaleWtAmtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SaleWtAmt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.SaleWtAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntryBy() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.EntryByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntryBy' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.EntryByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TaxNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.TaxNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxNm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.TaxNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property matnm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.matnmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'matnm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.matnmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property supfrm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.supfrmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'supfrm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.supfrmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Amt() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.AmtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.AmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvAmt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.InvAmtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvAmt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.InvAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vehno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.vehnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'vehno' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.vehnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvIdNew() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.InvIdNewColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvIdNew' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.InvIdNewColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvDt() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.InvDtColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvDt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.InvDtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property tinnop() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.tinnopColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tinnop' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.tinnopColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property loctn() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.loctnColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'loctn' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.loctnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HSNCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.HSNCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HSNCd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.HSNCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GSTCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.GSTCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GSTCd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.GSTCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property sgstrt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.sgstrtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'sgstrt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.sgstrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cgstrt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.cgstrtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cgstrt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.cgstrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property igstrt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.igstrtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'igstrt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.igstrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property sgstamt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.sgstamtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'sgstamt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.sgstamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cgstamt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.cgstamtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cgstamt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.cgstamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property igstamt() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.igstamtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'igstamt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.igstamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property roff() As Double
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.roffColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'roff' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.roffColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property gstdestncd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.gstdestncdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gstdestncd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.gstdestncdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PartyGstCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.PartyGstCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PartyGstCd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.PartyGstCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GSTStCdC() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.GSTStCdCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GSTStCdC' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.GSTStCdCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GSTStCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.GSTStCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GSTStCd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.GSTStCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property finyr() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.finyrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'finyr' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.finyrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property deladd1() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.deladd1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'deladd1' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.deladd1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property deladd2() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.deladd2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'deladd2' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.deladd2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AddLn1() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.AddLn1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AddLn1' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.AddLn1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AddLn2() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.AddLn2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AddLn2' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.AddLn2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property city() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.cityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'city' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.cityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property bstate() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.bstateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bstate' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.bstateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property pincd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.pincdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pincd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.pincdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShipStCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.ShipStCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShipStCd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.ShipStCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShipPinCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.ShipPinCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShipPinCd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.ShipPinCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property destntn() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.destntnColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'destntn' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.destntnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShipCity() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.ShipCityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShipCity' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.ShipCityColumn) = value
            End Set
        End Property
        
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Class vw_saledatamastRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As vw_saledatamastRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New(ByVal row As vw_saledatamastRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Row() As vw_saledatamastRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
End Class
