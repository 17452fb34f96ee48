Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class vw_prQrCodeEinvDetRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property amtafttax() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.amtafttaxColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'amtafttax' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.amtafttaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property invtotamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.invtotamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'invtotamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.invtotamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property invtaxamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.invtaxamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'invtaxamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.invtaxamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property invnetamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.invnetamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'invnetamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.invnetamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property amtinwords() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.amtinwordsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'amtinwords' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.amtinwordsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frmcyesno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.frmcyesnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frmcyesno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.frmcyesnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frmcno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.frmcnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frmcno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.frmcnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frmcdt() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.frmcdtColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frmcdt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.frmcdtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frmjno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.frmjnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frmjno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.frmjnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frtamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.frtamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frtamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.frtamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property stfrtamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.stfrtamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'stfrtamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.stfrtamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property unldgamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.unldgamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'unldgamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.unldgamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vatrt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.vatrtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'vatrt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.vatrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vatamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.vatamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'vatamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.vatamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cstrt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.cstrtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cstrt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.cstrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cstamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.cstamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cstamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.cstamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frtrt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.frtrtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frtrt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.frtrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Expr1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.Expr1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr1' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.Expr1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property stfrt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.stfrtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'stfrt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.stfrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Expr2() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.Expr2Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr2' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.Expr2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property unldgrt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.unldgrtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'unldgrt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.unldgrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Expr3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.Expr3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Expr3' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.Expr3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frmcrecdt() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.frmcrecdtColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frmcrecdt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.frmcrecdtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property grnno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.grnnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'grnno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.grnnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property grndt() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.grndtColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'grndt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.grndtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property wtcharge() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.wtchargeColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'wtcharge' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.wtchargeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property invdt() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.invdtColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'invdt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.invdtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property depotprinted() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.depotprintedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'depotprinted' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.depotprintedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SaudaTax() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.SaudaTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SaudaTax' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.SaudaTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RunBal() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.RunBalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RunBal' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.RunBalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property transtkn() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.transtknColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'transtkn' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.transtknColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property destntn() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.destntnColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'destntn' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.destntnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Add3() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.Add3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Add3' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.Add3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BuyGSTCode() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.BuyGSTCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BuyGSTCode' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.BuyGSTCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property statecd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.statecdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'statecd' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.statecdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Add1() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.Add1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Add1' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.Add1Column) = value
            End Set
        End Property
        
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Class vw_prQrCodeEinvDetRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As vw_prQrCodeEinvDetRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New(ByVal row As vw_prQrCodeEinvDetRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Row() As vw_prQrCodeEinvDetRow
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
