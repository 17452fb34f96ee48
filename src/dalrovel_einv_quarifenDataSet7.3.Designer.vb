Option Strict Off
Option Explicit On

Partial Public Class dalrovel_einv_quarifenDataSet7
    Inherits Global.System.Data.DataSet
    
    Partial Public Class vw_saledatamastDataTable
        Inherits Global.System.Data.TypedTableBase(Of vw_saledatamastRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dalrovel_einv_quarifenDataSet7 = New dalrovel_einv_quarifenDataSet7()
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevw_saledatamast = CType(Me.Table,vw_saledatamastDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property inamt() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.inamtColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'inamt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.inamtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property frmdt() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.frmdtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'frmdt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.frmdtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property todt() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_saledatamast.todtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'todt' in table 'vw_saledatamast' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_saledatamast.todtColumn) = value
            End Set
        End Property
        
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
        
    End Class
    
End Class
