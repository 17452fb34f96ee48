' Plain property classes that mirror JSON payloads for Newtonsoft.Json. Root_IRN nests TranDtls,
' DocDtls, SellerDtls, BuyerDtls, RefDtls and types from Invoice_IRN into one outgoing document.
' Root and Root_signed hold response shapes: a status, error or info lists, and signed output. No
' attributes are applied, so the property names themselves are the JSON keys, and deserialization
' matches them without regard to case.
Imports Newtonsoft.Json
''' <summary>
''' One entry of Root.ErrorDetails, with the code and message both kept as text.
''' </summary>
Public Class ErrorDetail
    Public Property ErrorCode As String
    Public Property ErrorMessage As String
End Class

Public Class Desc
    ''' <summary>
    ''' Long rather than Integer, so numbers above the Int32 range still deserialize.
    ''' </summary>
    Public Property AckNo As Long
    ''' <summary>
    ''' Kept as text, so turning it into a date is up to the caller.
    ''' </summary>
    Public Property AckDt As String
    Public Property Irn As String
End Class

Public Class InfoDtl
    Public Property InfCd As String
    Public Property Desc As Desc
End Class

Public Class Root
    Public Property Status As Integer
    Public Property ErrorDetails As List(Of ErrorDetail)
    ''' <summary>
    ''' Declared as Object, so a JSON object arrives as a JObject and must be converted before its
    ''' fields can be read.
    ''' </summary>
    Public Property Data As Object
    Public Property InfoDtls As List(Of InfoDtl)
End Class
''' <summary>
''' Status here is a String, while Root.Status is an Integer, so the two shapes cannot share
''' status-handling code.
''' </summary>
Public Class Root_signed
    Public Property AckNo As Long
    Public Property AckDt As String
    Public Property Irn As String
    Public Property SignedInvoice As String
    Public Property SignedQRCode As String
    Public Property Status As String
    ''' <summary>
    ''' These fields are Object, so null or any JSON type is accepted without a conversion error.
    ''' </summary>
    Public Property EwbNo As Object
    Public Property EwbDt As Object
    Public Property EwbValidTill As Object
    Public Property Remarks As Object
End Class

Public Class TranDtls
    ''' <summary>
    ''' Tax Scheme GST or Others.
    ''' </summary>
    Public Property TaxSch As String

    ''' <summary>
    ''' Supply Type B2B, SEZWP, SEZWOP, EXPWP and EXPWOP
    ''' </summary>
    Public Property SupTyp As String

    ''' <summary>
    ''' Pass "Y" in the case of Reverse Charge while Generating IRN.
    ''' </summary>
    Public Property RegRev As String
    ''' <summary>
    ''' ECOMMERCE GSTIN (If Applicable)
    ''' </summary>
    Public Property EcmGstin As Object
    ''' <summary>
    ''' Pass "Y" when indicating Intra State Transaction with IGST Tax.
    ''' </summary>
    Public Property IgstOnIntra As String
End Class

Public Class DocDtls
    Public Property Typ As String
    Public Property No As String
    Public Property Dt As String
End Class

Public Class SellerDtls
    Public Property Gstin As String
    Public Property LglNm As String
    Public Property TrdNm As String
    Public Property Addr1 As String
    Public Property Addr2 As String
    Public Property Loc As String
    ''' <summary>
    ''' Non-nullable, so an absent pin deserializes as 0 and is written back as 0.
    ''' </summary>
    Public Property Pin As Integer
    Public Property Stcd As String
    Public Property Ph As String
    Public Property Em As String
End Class

Public Class BuyerDtls
    Public Property Gstin As String
    Public Property LglNm As String
    Public Property TrdNm As String
    Public Property Pos As String
    Public Property Addr1 As String
    Public Property Addr2 As String
    Public Property Loc As String
    Public Property Pin As Integer
    Public Property Stcd As String
    Public Property Ph As String
    Public Property Em As String
End Class

Public Class Root_IRN
    Public Property Version As String
    Public Property TranDtls As TranDtls
    Public Property DocDtls As DocDtls
    Public Property SellerDtls As SellerDtls
    Public Property BuyerDtls As BuyerDtls
    Public Property DispDtls As Invoice_IRN.DispDtls
    Public Property ShipDtls As Invoice_IRN.ShipDtls
    ''' <summary>
    ''' Each element becomes one entry of a JSON array, in list order.
    ''' </summary>
    Public Property ItemList As List(Of Invoice_IRN.Itemlist)
    Public Property ValDtls As Invoice_IRN.ValDtls
    Public Property RefDtls As RefDtls
End Class

Public Class RefDtls
    Public Property InvRm As String
    Public Property PrecDocDtls As List(Of Invoice_IRN.PrecDocDtls)
End Class
