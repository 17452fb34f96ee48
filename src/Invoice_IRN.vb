''' <summary>
''' Defines nested data shapes for an invoice registration exchange and holds no logic, so any
''' validation, serialization or calls live in code that uses these types. AuthToken and InfoDtls
''' hold response-side results: a status, a list of ErrorDetail entries and a payload.
''' irn_generate_prop gathers one instance of each request section, such as seller, buyer, items,
''' values and payment. QR_Data and Root_QR hold QR-related values separately from the request
''' sections. Each nested class starts with its members at their defaults, so a caller must fill
''' every section it needs before the graph is used.
''' </summary>
Public Class Invoice_IRN
    ''' <summary>
    ''' Holds token and session values as strings only, so TokenExpiry stays unparsed text and
    ''' callers must convert it themselves before comparing times.
    ''' </summary>
    Public Class Data
        Public Property ClientId As String
        Public Property UserName As String
        Public Property AuthToken As String
        Public Property Sek As String
        Public Property TokenExpiry As String
    End Class
    Public Class ErrorDetail
        Public Property ErrorCode As String
        Public Property ErrorMessage As String
    End Class
    Public Class Desc
        ''' <summary>
        ''' AckNo is Int64, so acknowledgement numbers above Int32.MaxValue (2147483647) fit without
        ''' overflow.
        ''' </summary>
        Public Property AckNo As Int64
        Public Property AckDt As String
        Public Property Irn As String
    End Class
    Public Class InfoDtl
        Public Property InfCd As String
        ''' <summary>
        ''' The property shares its name with the Desc type; VB resolves which one is meant from
        ''' context.
        ''' </summary>
        Public Property Desc As Desc
    End Class
    Public Class InfoDtls
        Public Property Status As Int32
        Public Property ErrorDetails As List(Of ErrorDetail)
        ''' <summary>
        ''' Data is typed as Object, so a consumer must inspect or cast it, because its shape is not
        ''' fixed here.
        ''' </summary>
        Public Property Data As Object
    End Class
    ''' <summary>
    ''' Status, ErrorDetails and Data sit side by side, so a caller reads Status and ErrorDetails to
    ''' tell whether Data was filled.
    ''' </summary>
    Public Class AuthToken
        Public Property Status As Int32
        Public Property ErrorDetails As List(Of ErrorDetail)
        Public Property Data As Data
        ''' <summary>
        ''' InfoDtls is Object, not the InfoDtls class above, so nothing here ties the two together.
        ''' </summary>
        Public Property InfoDtls As Object
    End Class

    ''' <summary>
    ''' Uses public fields rather than properties, unlike every other class here, so code that
    ''' reflects only over properties will not see these members.
    ''' </summary>
    Public Class irn_generate_prop
        Public sellerdtls As SellerDtls
        Public buyerdtls As BuyerDtls
        Public dispdtls As DispDtls
        Public itemdtls As ItemDtls

        ''' <summary>
        ''' Holds a single Itemlist instance, not a collection, so one irn_generate_prop carries
        ''' exactly one item line.
        ''' </summary>
        Public itemlist As Itemlist
        Public trandtls As TranDtls
        Public docdtls As DocDtls
        Public shipdtls As ShipDtls
        Public valdtls As ValDtls
        Public paydtls As PayDtls
        Public addldocdtls As AddlDocDtls
        Public expdtls As ExpDtls
        Public contrdtls As ContrDtls
        Public precdocdtls As PrecDocDtls
        Public ewbdtls As EwbDtls
    End Class
    Public Class BuyerDtls
        Public Property Gstin As String
        Public Property LglNm As String
        Public Property TrdNm As String
        Public Property Pos As String
        Public Property Addr1 As String
        Public Property Addr2 As String
        Public Property Loc As String
        Public Property Pin As String
        Public Property Stcd As String
        Public Property Ph As String
        Public Property Em As String
    End Class

    Public Class SellerDtls
        Public Property Gstin As String
        Public Property LglNm As String
        Public Property TrdNm As String
        Public Property Addr1 As String
        Public Property Addr2 As String
        Public Property Loc As String
        Public Property Pin As String
        Public Property Stcd As String
        Public Property Ph As String
        Public Property Em As String
    End Class
    Public Class DispDtls
        Public Property Nm As String
        Public Property Addr1 As String
        Public Property Addr2 As String
        Public Property Loc As String
        Public Property Pin As String
        Public Property Stcd As String
    End Class
    ''' <summary>
    ''' Has the same six members as DispDtls, but the two are separate types and are not
    ''' interchangeable.
    ''' </summary>
    Public Class ItemDtls
        Public Property Nm As String
        Public Property Addr1 As String
        Public Property Addr2 As String
        Public Property Loc As String
        Public Property Pin As String
        Public Property Stcd As String

    End Class
    Public Class Itemlist
        Public Property SlNo As String
        Public Property PrdDesc As String
        Public Property IsServc As String

        Public Property HsnCd As String
        Public Property Barcde As String

        ''' <summary>
        ''' Amount fields here are Single, which keeps about seven significant digits; for example,
        ''' 16777217 stored in a Single becomes 16777216.
        ''' </summary>
        Public Property Qty As Single
        Public Property FreeQty As Int32
        Public Property Unit As String
        Public Property UnitPrice As Single
        Public Property TotAmt As Single
        ''' <summary>
        ''' Discount, PreTaxVal, the non-ad-valorem cess fields, the cess rates and OthChrg are
        ''' Int32, so a fractional value converted into them is rounded to a whole number; VB rounds
        ''' halves to even, so 12.5 becomes 12 and 13.5 becomes 14.
        ''' </summary>
        Public Property Discount As Int32
        Public Property PreTaxVal As Int32
        Public Property AssAmt As Single
        Public Property GstRt As Single
        Public Property IgstAmt As Single
        Public Property CgstAmt As Single
        Public Property SgstAmt As Single
        Public Property CesRt As Int32
        Public Property CesAmt As Single
        Public Property CesNonAdvlAmt As Int32
        Public Property StateCesRt As Int32
        Public Property StateCesAmt As Single
        Public Property StateCesNonAdvlAmt As Int32
        Public Property OthChrg As Int32
        Public Property TotItemVal As Single
        Public Property OrdLineRef As String
        Public Property OrgCntry As String

        Public Property PrdSlNo As String
        ''' <summary>
        ''' BchDtls and AttribDtls each hold one object rather than a list, and both stay Nothing
        ''' until assigned.
        ''' </summary>
        Public Property BchDtls As Bchdtls
        Public Property AttribDtls As Attribdtl
    End Class
    Public Class Bchdtls
        Public Property Nm As String
        Public Property ExpDt As String
        Public Property WrDt As String
    End Class
    Public Class Attribdtl
        Public Property Nm As String
        ''' <summary>
        ''' Val is Int32, so an attribute value must be a whole number.
        ''' </summary>
        Public Property Val As Int32
    End Class
    Public Class TranDtls
        Public Property TaxSch As String
        Public Property SupTyp As String
        Public Property RegRev As String
        Public Property EcmGstin As String
        Public Property IgstOnIntra As String
    End Class
    Public Class DocDtls
        Public Property Typ As String
        Public Property No As String
        Public Property Dt As String
    End Class
    Public Class ShipDtls
        Public Property Gstin As String
        Public Property LglNm As String
        Public Property TrdNm As String
        Public Property Addr1 As String
        Public Property Addr2 As String
        Public Property Loc As String
        Public Property Pin As String
        Public Property Stcd As String
    End Class
    ''' <summary>
    ''' The component values are Single while TotInvVal and Discount are Int32, so the total holds
    ''' only whole units even when the parts have fractions.
    ''' </summary>
    Public Class ValDtls
        Public Property AssVal As Single
        Public Property CgstVal As Single
        Public Property SgstVal As Single
        Public Property IgstVal As Single
        Public Property CesVal As Single
        Public Property StCesVal As Single
        Public Property Discount As Int32
        Public Property OthChrg As Single
        Public Property RndOffAmt As Single
        Public Property TotInvVal As Int32
        Public Property TotInvValFc As Single
    End Class
    Public Class PayDtls
        Public Property Nm As String
        ''' <summary>
        ''' AccDet, PayTerm, CrDay, PaidAmt and PaymtDue are Int32, so fractional amounts or
        ''' non-numeric account text cannot be stored in them.
        ''' </summary>
        Public Property AccDet As Int32
        Public Property Mode As String
        Public Property FinInsBr As String
        Public Property PayTerm As Int32
        Public Property PayInstr As String
        Public Property CrTrn As String
        Public Property DirDr As String
        Public Property CrDay As Int32
        Public Property PaidAmt As Int32
        Public Property PaymtDue As Int32
    End Class
    Public Class AddlDocDtls
        Public Property Url As String
        Public Property Docs As String
        Public Property Info As String
    End Class
    Public Class ExpDtls
        Public Property ShipBNo As String
        Public Property ShipBDt As String
        Public Property Port As String
        Public Property RefClm As String
        Public Property ForCur As String
        Public Property CntCode As String
        Public Property ExpDuty As String
    End Class
    Public Class ContrDtls
        Public Property RecAdvRefr As String
        Public Property RecAdvDt As String
        Public Property TendRefr As String
        Public Property ContrRefr As String
        Public Property ExtRefr As String
        Public Property ProjRefr As String
        Public Property PORefr As String
        Public Property PORefDt As String
    End Class
    Public Class PrecDocDtls
        Public Property InvNo As String
        Public Property InvDt As String
        Public Property OthRefNo As String
    End Class
    Public Class EwbDtls
        Public Property TransId As String
        Public Property TransName As String
        ''' <summary>
        ''' Distance is stored as a String, so it is not checked as a number here.
        ''' </summary>
        Public Property Distance As String
        Public Property TransDocNo As String
        Public Property TransDocDt As String
        Public Property VehNo As String
        Public Property VehType As String
        Public Property TransMode As String
    End Class
    ''' <summary>
    ''' DocDt and IrnDt are Date values, while DocDtls.Dt and Desc.AckDt are strings, so moving
    ''' values between these types needs explicit parsing or formatting.
    ''' </summary>
    Public Class QR_Data
        Public Property SellerGstin As String
        Public Property BuyerGstin As String
        Public Property DocNo As String
        Public Property DocTyp As String
        Public Property DocDt As Date
        Public Property TotInvVal As Int32
        Public Property ItemCnt As Int32
        Public Property MainHsnCode As String
        Public Property Irn As String
        Public Property IrnDt As Date
    End Class
    ''' <summary>
    ''' Holds two plain strings with lowercase names; nothing here parses or checks the content of
    ''' data.
    ''' </summary>
    Public Class Root_QR
        Public Property data As String
        Public Property iss As String
    End Class
End Class
