Option Strict Off
Option Explicit On

Partial Public Class dalrovel_einv_quarifenDataSet7
    Inherits Global.System.Data.DataSet
    
    Partial Public Class vw_saledatamastRow
        Inherits Global.System.Data.DataRow
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShippAdd1() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.ShippAdd1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShippAdd1' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.ShippAdd1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShipLegalNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.ShipLegalNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShipLegalNm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.ShipLegalNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property shipgstno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.shipgstnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'shipgstno' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.shipgstnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EInvStateNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.EInvStateNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EInvStateNm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.EInvStateNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AckDtchar() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.AckDtcharColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AckDtchar' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.AckDtcharColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property irnnostr() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.irnnostrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'irnnostr' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.irnnostrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property acknostr() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.acknostrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'acknostr' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.acknostrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property einvgen() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.einvgenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'einvgen' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.einvgenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property mobno() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.mobnoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'mobno' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.mobnoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property emailoff() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.emailoffColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'emailoff' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.emailoffColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property REMOD2() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.REMOD2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REMOD2' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.REMOD2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property depotared() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.depotaredColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'depotared' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.depotaredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OthDet() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.OthDetColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OthDet' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.OthDetColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property printed() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.printedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'printed' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.printedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property oURstnM() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.oURstnMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'oURstnM' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.oURstnMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JUSTDT() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.JUSTDTColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JUSTDT' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.JUSTDTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property justrem() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.justremColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'justrem' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.justremColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Add1() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.Add1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Add1' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.Add1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Add2() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.Add2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Add2' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.Add2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property add3() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.add3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'add3' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.add3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LedgLegalNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.LedgLegalNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LedgLegalNm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.LedgLegalNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BuyPinCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.BuyPinCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BuyPinCd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.BuyPinCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GStMobNo() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.GStMobNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GStMobNo' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.GStMobNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property supemail() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.supemailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'supemail' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.supemailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OurGStNo() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.OurGStNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OurGStNo' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.OurGStNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OurLegalNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.OurLegalNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OurLegalNm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.OurLegalNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OurAdd1() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.OurAdd1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OurAdd1' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.OurAdd1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OurAdd2() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.OurAdd2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OurAdd2' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.OurAdd2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OurPinCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.OurPinCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OurPinCd' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.OurPinCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OurPh() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.OurPhColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OurPh' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.OurPhColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ourstatenm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.ourstatenmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ourstatenm' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.ourstatenmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsinamtNull() As Boolean
            Return Me.IsNull(Me.tablevw_saledatamast.inamtColumn)
        End Function
        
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
