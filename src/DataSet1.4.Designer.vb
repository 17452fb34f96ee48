Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class vw_prQrCodeEinvDetRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property snoinv() As Integer
            Get
                Return CType(Me(Me.tablevw_prQrCodeEinvDet.snoinvColumn),Integer)
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.snoinvColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property invno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.invnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'invno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.invnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property tokenno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.tokennoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tokenno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.tokennoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property tokendt() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.tokendtColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tokendt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.tokendtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property tkndt() As String
            Get
                Return CType(Me(Me.tablevw_prQrCodeEinvDet.tkndtColumn),String)
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.tkndtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property tknno() As Decimal
            Get
                Return CType(Me(Me.tablevw_prQrCodeEinvDet.tknnoColumn),Decimal)
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.tknnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property loctnno() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.loctnnoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'loctnno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.loctnnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property buyno() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.buynoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'buyno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.buynoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property transno() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.transnoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'transno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.transnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property vehno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.vehnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'vehno' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.vehnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property billtyp() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.billtypColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'billtyp' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.billtypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property desptyp() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.desptypColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'desptyp' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.desptypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frmtyp() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.frmtypColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frmtyp' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.frmtypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frtcharges() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.frtchargesColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frtcharges' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.frtchargesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property staxfrt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.staxfrtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'staxfrt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.staxfrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property unldgcharges1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.unldgcharges1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'unldgcharges1' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.unldgcharges1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property entrydt() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.entrydtColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'entrydt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.entrydtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property entryby() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.entrybyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'entryby' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.entrybyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property creditlimit() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.creditlimitColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'creditlimit' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.creditlimitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SupFrm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.SupFrmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SupFrm' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.SupFrmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SupCPName() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.SupCPNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SupCPName' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.SupCPNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property billed() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.billedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'billed' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.billedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ordby() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.ordbyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ordby' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.ordbyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property form38no() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.form38noColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'form38no' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.form38noColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property wt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.wtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'wt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.wtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property unetwt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.unetwtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'unetwt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.unetwtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property netwt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.netwtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'netwt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.netwtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property loadingamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.loadingamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'loadingamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.loadingamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property tared() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.taredColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tared' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.taredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property emptywt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.emptywtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'emptywt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.emptywtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Rt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.RtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Rt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.RtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property damt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.damtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'damt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.damtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property amtaftd() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.amtaftdColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'amtaftd' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.amtaftdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property taxtyp() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.taxtypColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxtyp' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.taxtypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property taxrt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.taxrtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxrt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.taxrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property taxamt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.taxamtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxamt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.taxamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Royrt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.RoyrtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Royrt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.RoyrtColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
