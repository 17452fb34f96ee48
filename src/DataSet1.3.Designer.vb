Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class vw_prQrCodeEinvDetDataTable
        Inherits Global.System.Data.TypedTableBase(Of vw_prQrCodeEinvDetRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub Removevw_prQrCodeEinvDetRow(ByVal row As vw_prQrCodeEinvDetRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSet1 = New DataSet1()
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
            attribute2.FixedValue = "vw_prQrCodeEinvDetDataTable"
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
    Partial Public Class vw_prQrCodeEinvDetRow
        Inherits Global.System.Data.DataRow
        
        Private tablevw_prQrCodeEinvDet As vw_prQrCodeEinvDetDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevw_prQrCodeEinvDet = CType(Me.Table,vw_prQrCodeEinvDetDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BCAcknoStr() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.BCAcknoStrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BCAcknoStr' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.BCAcknoStrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvCGSTAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.InvCGSTAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvCGSTAmt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.InvCGSTAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvIGSTAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.InvIGSTAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvIGSTAmt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.InvIGSTAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AckDtchar() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.AckDtcharColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AckDtchar' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.AckDtcharColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property irnnostr() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.irnnostrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'irnnostr' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.irnnostrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property acknostr() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.acknostrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'acknostr' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.acknostrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SupEmail() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.SupEmailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SupEmail' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.SupEmailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OutMachNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.OutMachNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OutMachNm' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.OutMachNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BuyPinCd() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.BuyPinCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BuyPinCd' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.BuyPinCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LedgLegalNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.LedgLegalNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LedgLegalNm' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.LedgLegalNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EInvGen() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.EInvGenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EInvGen' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.EInvGenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IRNNo() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.IRNNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IRNNo' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.IRNNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TCSAmtIt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.TCSAmtItColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TCSAmtIt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.TCSAmtItColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TCSAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.TCSAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TCSAmt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.TCSAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TcsApp() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.TcsAppColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TcsApp' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.TcsAppColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TCSRt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.TCSRtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TCSRt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.TCSRtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DrNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.DrNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DrNm' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.DrNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DrMobNo() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.DrMobNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DrMobNo' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.DrMobNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property counterrt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.counterrtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'counterrt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.counterrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StkYardNm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.StkYardNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StkYardNm' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.StkYardNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property sgst() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.sgstColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'sgst' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.sgstColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property cgst() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.cgstColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cgst' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.cgstColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property igst() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.igstColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'igst' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.igstColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property hsncode() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.hsncodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hsncode' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.hsncodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SaleTyp() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.SaleTypColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SaleTyp' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.SaleTypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SaleTyp2() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.SaleTyp2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SaleTyp2' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.SaleTyp2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RoyAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.RoyAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RoyAmt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.RoyAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property snoinvit() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.snoinvitColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'snoinvit' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.snoinvitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property oldunwt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.oldunwtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'oldunwt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.oldunwtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property itname() As String
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.itnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'itname' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.itnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property oldwt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablevw_prQrCodeEinvDet.oldwtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'oldwt' in table 'vw_prQrCodeEinvDet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevw_prQrCodeEinvDet.oldwtColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
