' Stands in for the GST e-invoice gateway: sign-in (eivital/v1.04/auth), generate IRN
' (eicore/v1.03/Invoice) and get invoice by IRN (eicore/v1.04/Invoice/irn/{irn}).
Imports System.Collections.Specialized
Imports System.Text.RegularExpressions

Module Gateway

    Class Session
        Public User, Gstin As String
        Public Sek As Byte()
        Public Expiry As DateTime
    End Class

    Class Issued
        Public SellerGstin As String
        Public AckNo As Long
        Public AckDt, Irn, SignedInvoice, SignedQRCode As String
    End Class

    ReadOnly Sessions As New Dictionary(Of String, Session)
    ''' <summary>
    ''' Issued IRNs live only in this in-memory dictionary. A restart forgets them, so a document
    ''' sent again then gets a fresh IRN rather than the duplicate error (2150) that the real
    ''' gateway keeps giving.
    ''' </summary>
    ReadOnly IssuedIrns As New Dictionary(Of String, Issued)
    ReadOnly Accounts As New List(Of String())
    ReadOnly Gate As New Object
    Dim Key As RSA
    Dim Kid, X5t As String
    Dim LastAck As Long

    ReadOnly GstinRx As New Regex("^[0-9]{2}[0-9A-Z]{13}$")
    ReadOnly DocNoRx As New Regex("^[a-zA-Z1-9][a-zA-Z0-9/-]{0,15}$")
    ReadOnly GstRates As Double() = {0, 0.1, 0.25, 1, 1.5, 3, 5, 6, 7.5, 12, 18, 28}

    Sub Load(pemPath As String, accountsPath As String)
        Dim pem As String = File.ReadAllText(pemPath)
        Dim cert As X509Certificate2 = X509Certificate2.CreateFromPem(pem, pem)
        Key = cert.GetRSAPrivateKey()
        Kid = cert.Thumbprint
        X5t = B64Url(cert.GetCertHash())
        For Each line In File.ReadAllLines(accountsPath)
            If line.Trim() <> "" AndAlso Not line.StartsWith("#") Then Accounts.Add(line.Split(","c).Select(Function(x) x.Trim()).ToArray())
        Next
        LastAck = 112400000000000L + (DateTime.UtcNow.Ticks \ TimeSpan.TicksPerSecond) Mod 1000000000L
    End Sub

    Function Ok(data As JsonNode) As String
        Return New JsonObject From {{"Status", 1}, {"ErrorDetails", Nothing}, {"Data", data}, {"InfoDtls", Nothing}}.ToJsonString()
    End Function

    Function Fail(errors As List(Of String()), Optional infoDtls As JsonNode = Nothing) As String
        Dim arr As New JsonArray()
        For Each e In errors
            arr.Add(New JsonObject From {{"ErrorCode", e(0)}, {"ErrorMessage", e(1)}})
        Next
        Return New JsonObject From {{"Status", 0}, {"ErrorDetails", arr}, {"Data", Nothing}, {"InfoDtls", infoDtls}}.ToJsonString()
    End Function

    Function Fail(code As String, message As String) As String
        Return Fail(New List(Of String()) From {New String() {code, message}})
    End Function

    ''' <summary>
    ''' Body {"Data": Base64 RSA(UTF-8 of the Base64 of the sign-in JSON)}; answers an auth token and
    ''' the new session key encrypted with the client's AppKey.
    ''' </summary>
    Function Auth(headers As NameValueCollection, body As String) As String
        Dim login As JsonNode
        Try
            Dim plain As Byte() = Key.Decrypt(Convert.FromBase64String(JsonNode.Parse(body)("Data").GetValue(Of String)()), RSAEncryptionPadding.Pkcs1)
            login = JsonNode.Parse(Encoding.UTF8.GetString(Convert.FromBase64String(Encoding.UTF8.GetString(plain))))
        Catch ex As Exception
            Return Fail("1006", "Invalid data format, unable to decrypt the request with the public key")
        End Try
        Dim user As String = Str(login("UserName")), pwd As String = Str(login("Password"))
        Dim acc = Accounts.FirstOrDefault(Function(a) a(0).Equals(user, StringComparison.OrdinalIgnoreCase) AndAlso a(1) = pwd)
        If acc Is Nothing Then Return Fail("1004", "Invalid UserName or Password")
        Dim gstin As String = (headers("Gstin") & "").ToUpper()
        ' Only the GSTIN's pattern is checked, here and for the buyer in CheckInvoice. The real
        ' gateway also checks the check digit and that the GSTIN is registered and active.
        If Not GstinRx.IsMatch(gstin) Then Return Fail("1010", "Invalid GSTIN '" & gstin & "' in the header")
        Dim appKey As Byte()
        Try
            appKey = Convert.FromBase64String(Str(login("AppKey")))
        Catch ex As FormatException
            appKey = Nothing
        End Try
        If appKey Is Nothing OrElse appKey.Length <> 32 Then Return Fail("1009", "Invalid AppKey, a 256-bit key in Base64 is needed")

        Dim s As New Session With {.User = acc(0), .Gstin = gstin, .Sek = RandomNumberGenerator.GetBytes(32), .Expiry = Now.AddHours(6)}
        Dim token As String = B64Url(RandomNumberGenerator.GetBytes(18))
        SyncLock Gate
            Sessions(token) = s
        End SyncLock
        ' Every sign-in gets the same fixed ClientId, whoever the client is. The real gateway
        ' answers with the client's own id.
        Return Ok(New JsonObject From {
            {"ClientId", "EINVGATEWAYSTANDIN"},
            {"UserName", s.User},
            {"AuthToken", token},
            {"Sek", Convert.ToBase64String(AesEcb(appKey, s.Sek, True))},
            {"TokenExpiry", s.Expiry.ToString("yyyy-MM-dd HH:mm:ss")}})
    End Function

    Function FindSession(headers As NameValueCollection) As Session
        Dim s As Session = Nothing
        SyncLock Gate
            Sessions.TryGetValue(headers("AuthToken") & "", s)
        End SyncLock
        If s Is Nothing OrElse s.Expiry < Now Then Return Nothing
        If Not s.User.Equals(headers("user_name") & "", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        If Not s.Gstin.Equals(headers("GSTIN") & "", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Return s
    End Function

    ''' <summary>
    ''' Body {"Data": Base64 AES(session key, invoice JSON)}. Checks the document and answers the
    ''' acknowledgement with the signed invoice and QR code, encrypted with the session key.
    ''' </summary>
    Function GenerateIrn(headers As NameValueCollection, body As String) As String
        Dim s As Session = FindSession(headers)
        If s Is Nothing Then Return Fail("1005", "Invalid Token")
        Dim inv As JsonObject
        Try
            Dim data As Byte() = Convert.FromBase64String(JsonNode.Parse(body)("Data").GetValue(Of String)())
            inv = JsonNode.Parse(Encoding.UTF8.GetString(AesEcb(s.Sek, data, False))).AsObject()
        Catch ex As Exception
            Return Fail("2143", "Unable to decrypt the request data with the session key, or it is not JSON")
        End Try

        Dim errors As New List(Of String())
        Dim docDate As Date
        CheckInvoice(inv, s, errors, docDate)
        If errors.Count > 0 Then Return Fail(errors)

        Dim doc = inv("DocDtls"), seller As String = Str(inv("SellerDtls")("Gstin")).ToUpper()
        Dim fy As String = If(docDate.Month >= 4, docDate.Year & "-" & ((docDate.Year + 1) Mod 100).ToString("00"), (docDate.Year - 1) & "-" & (docDate.Year Mod 100).ToString("00"))
        Dim irn As String = Convert.ToHexString(SHA256.HashData(Encoding.UTF8.GetBytes(seller & fy & Str(doc("Typ")).ToUpper() & Str(doc("No")).ToUpper()))).ToLower()

        Dim rec As Issued = Nothing
        SyncLock Gate
            If IssuedIrns.TryGetValue(irn, rec) Then
                Dim info As New JsonArray(New JsonObject From {{"InfCd", "DUPIRN"}, {"Desc", New JsonObject From {{"AckNo", rec.AckNo}, {"AckDt", rec.AckDt}, {"Irn", rec.Irn}}}})
                Return Fail(New List(Of String()) From {New String() {"2150", "Duplicate IRN"}}, info)
            End If
            LastAck += 1
            rec = New Issued With {.SellerGstin = seller, .AckNo = LastAck, .AckDt = Now.ToString("yyyy-MM-dd HH:mm:ss"), .Irn = irn}
            IssuedIrns(irn) = rec
        End SyncLock

        Dim signedInv As JsonObject = inv.DeepClone().AsObject()
        signedInv("AckNo") = rec.AckNo
        signedInv("AckDt") = rec.AckDt
        signedInv("Irn") = irn
        Dim items = inv("ItemList").AsArray()
        Dim mainItem = items.OrderByDescending(Function(i) Num(i("AssAmt"))).First()
        Dim qr As New JsonObject From {
            {"SellerGstin", seller},
            {"BuyerGstin", Str(inv("BuyerDtls")("Gstin"))},
            {"DocNo", Str(doc("No"))},
            {"DocTyp", Str(doc("Typ"))},
            {"DocDt", Str(doc("Dt"))},
            {"TotInvVal", Num(inv("ValDtls")("TotInvVal"))},
            {"ItemCnt", items.Count},
            {"MainHsnCode", Str(mainItem("HsnCd"))},
            {"Irn", irn},
            {"IrnDt", rec.AckDt}}
        rec.SignedInvoice = SignJwt(signedInv.ToJsonString())
        rec.SignedQRCode = SignJwt(qr.ToJsonString())
        Return Ok(EncryptedRecord(rec, s))
    End Function

    Function GetByIrn(headers As NameValueCollection, irn As String) As String
        Dim s As Session = FindSession(headers)
        If s Is Nothing Then Return Fail("1005", "Invalid Token")
        Dim rec As Issued = Nothing
        SyncLock Gate
            IssuedIrns.TryGetValue(irn.ToLower(), rec)
        End SyncLock
        If rec Is Nothing OrElse rec.SellerGstin <> s.Gstin.ToUpper() Then Return Fail("2283", "IRN details are not found")
        Return Ok(EncryptedRecord(rec, s))
    End Function

    Function EncryptedRecord(rec As Issued, s As Session) As JsonNode
        ' The e-way bill fields are always null here, even when the request carries EwbDtls. The
        ' real gateway generates an e-way bill and fills them in that case.
        Dim answer As New JsonObject From {
            {"AckNo", rec.AckNo}, {"AckDt", rec.AckDt}, {"Irn", rec.Irn},
            {"SignedInvoice", rec.SignedInvoice}, {"SignedQRCode", rec.SignedQRCode}, {"Status", "ACT"},
            {"EwbNo", Nothing}, {"EwbDt", Nothing}, {"EwbValidTill", Nothing}, {"Remarks", Nothing}}
        Return JsonValue.Create(Convert.ToBase64String(AesEcb(s.Sek, Encoding.UTF8.GetBytes(answer.ToJsonString()), True)))
    End Function

    ''' <summary>RS256 JWT whose payload is {"data": text, "iss": "NIC"}.</summary>
    Function SignJwt(data As String) As String
        Dim header As New JsonObject From {{"alg", "RS256"}, {"kid", Kid}, {"typ", "JWT"}, {"x5t", X5t}}
        Dim payload As New JsonObject From {{"data", data}, {"iss", "NIC"}}
        Dim signingInput As String = B64Url(Encoding.UTF8.GetBytes(header.ToJsonString())) & "." & B64Url(Encoding.UTF8.GetBytes(payload.ToJsonString()))
        Return signingInput & "." & B64Url(Key.SignData(Encoding.ASCII.GetBytes(signingInput), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1))
    End Function

    ''' <summary>The document checks: parts present, codes and formats, and the sums.</summary>
    Sub CheckInvoice(inv As JsonObject, s As Session, errors As List(Of String()), ByRef docDate As Date)
        Dim e = Sub(code As String, msg As String) errors.Add(New String() {code, msg})
        For Each part In {"TranDtls", "DocDtls", "SellerDtls", "BuyerDtls", "ItemList", "ValDtls"}
            If inv(part) Is Nothing Then e("5002", part & " is required")
        Next
        If errors.Count > 0 Then Return
        If Str(inv("Version")) = "" Then e("5002", "Version is required")
        Dim tran = inv("TranDtls")
        If Str(tran("TaxSch")) <> "GST" Then e("2227", "TaxSch should be GST")
        If Not {"B2B", "SEZWP", "SEZWOP", "EXPWP", "EXPWOP", "DEXP"}.Contains(Str(tran("SupTyp"))) Then e("2228", "Invalid SupTyp")

        Dim doc = inv("DocDtls")
        If Not {"INV", "CRN", "DBN"}.Contains(Str(doc("Typ"))) Then e("2229", "Document type should be INV, CRN or DBN")
        If Not DocNoRx.IsMatch(Str(doc("No"))) Then e("2230", "Invalid document number '" & Str(doc("No")) & "': 1 to 16 characters, letters, digits, / and -, not starting with 0, / or -")
        If Not Date.TryParseExact(Str(doc("Dt")), "dd/MM/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, docDate) Then
            e("2231", "Invalid document date '" & Str(doc("Dt")) & "', format dd/mm/yyyy")
        ElseIf docDate > Today Then
            e("2232", "Document date cannot be a future date")
        End If

        Dim seller = inv("SellerDtls"), buyer = inv("BuyerDtls")
        If Not Str(seller("Gstin")).Equals(s.Gstin, StringComparison.OrdinalIgnoreCase) Then e("2163", "Seller GSTIN does not match the GSTIN of the token")
        If Not GstinRx.IsMatch(Str(buyer("Gstin")).ToUpper()) Then e("2158", "Invalid buyer GSTIN '" & Str(buyer("Gstin")) & "'")
        If Str(buyer("Gstin")).Equals(Str(seller("Gstin")), StringComparison.OrdinalIgnoreCase) Then e("2211", "Seller and buyer GSTIN cannot be the same")
        For Each p In {New With {.Nm = "Seller", .N = seller}, New With {.Nm = "Buyer", .N = buyer}}
            If Str(p.N("LglNm")) = "" Then e("5002", p.Nm & " LglNm is required")
            If Str(p.N("Addr1")) = "" Then e("5002", p.Nm & " Addr1 is required")
            If Str(p.N("Loc")) = "" Then e("5002", p.Nm & " Loc is required")
            If Num(p.N("Pin")) < 100000 OrElse Num(p.N("Pin")) > 999999 Then e("2265", p.Nm & " Pin '" & Str(p.N("Pin")) & "' should be 6 digits")
            If Str(p.N("Stcd")) = "" Then e("5002", p.Nm & " Stcd is required")
        Next
        If Str(buyer("Pos")) = "" Then e("5002", "Buyer Pos is required")
        Dim intra As Boolean = Val(Str(seller("Stcd"))) = Val(Str(buyer("Pos"))) AndAlso Str(tran("IgstOnIntra")) <> "Y"

        Dim items = inv("ItemList").AsArray()
        If items.Count = 0 Then e("5002", "ItemList needs at least one item")
        Dim sumAss, sumCgst, sumSgst, sumIgst, sumCes, sumOth As Double
        For Each it In items
            Dim nm As String = "Item " & Str(it("SlNo"))
            Dim hsn As String = Str(it("HsnCd"))
            If Not Regex.IsMatch(hsn, "^[0-9]{4}([0-9]{2}){0,2}$") Then e("2235", nm & ": invalid HSN code '" & hsn & "'")
            Dim rt As Double = Num(it("GstRt")), ass As Double = Num(it("AssAmt"))
            If Not GstRates.Any(Function(r) Math.Abs(r - rt) < 0.001) Then e("2236", nm & ": invalid GST rate " & rt)
            If Math.Abs(Num(it("TotAmt")) - Num(it("Discount")) - ass) > 1 Then e("2237", nm & ": AssAmt should be TotAmt less Discount")
            Dim cgst As Double = Num(it("CgstAmt")), sgst As Double = Num(it("SgstAmt")), igst As Double = Num(it("IgstAmt"))
            If intra Then
                If igst <> 0 Then e("2172", nm & ": IGST cannot be charged on an intra-state supply")
                If Math.Abs(cgst - ass * rt / 200) > 1 OrElse Math.Abs(sgst - ass * rt / 200) > 1 Then e("2238", nm & ": CGST and SGST should each be AssAmt x GstRt / 200")
            Else
                If cgst <> 0 OrElse sgst <> 0 Then e("2173", nm & ": CGST/SGST cannot be charged on an inter-state supply")
                If Math.Abs(igst - ass * rt / 100) > 1 Then e("2239", nm & ": IGST should be AssAmt x GstRt / 100")
            End If
            Dim ces As Double = Num(it("CesAmt")) + Num(it("CesNonAdvlAmt")) + Num(it("StateCesAmt")) + Num(it("StateCesNonAdvlAmt"))
            If Math.Abs(ass + cgst + sgst + igst + ces + Num(it("OthChrg")) - Num(it("TotItemVal"))) > 1 Then e("2240", nm & ": TotItemVal should be AssAmt plus the taxes and charges")
            sumAss += ass : sumCgst += cgst : sumSgst += sgst : sumIgst += igst : sumCes += ces : sumOth += Num(it("OthChrg"))
        Next
        Dim v = inv("ValDtls")
        If Math.Abs(Num(v("AssVal")) - sumAss) > 1 Then e("2182", "AssVal should be the sum of the items' AssAmt")
        If Math.Abs(Num(v("CgstVal")) - sumCgst) > 1 Then e("2183", "CgstVal should be the sum of the items' CgstAmt")
        If Math.Abs(Num(v("SgstVal")) - sumSgst) > 1 Then e("2184", "SgstVal should be the sum of the items' SgstAmt")
        If Math.Abs(Num(v("IgstVal")) - sumIgst) > 1 Then e("2185", "IgstVal should be the sum of the items' IgstAmt")
        Dim total As Double = Num(v("AssVal")) + Num(v("CgstVal")) + Num(v("SgstVal")) + Num(v("IgstVal")) + Num(v("CesVal")) + Num(v("StCesVal")) + Num(v("OthChrg")) - Num(v("Discount")) + Num(v("RndOffAmt"))
        If Math.Abs(Num(v("TotInvVal")) - total) > 1 Then e("2189", "TotInvVal " & Num(v("TotInvVal")) & " should be the value total " & Math.Round(total, 2))
        If Math.Abs(Num(v("RndOffAmt"))) > 99.99 Then e("2190", "RndOffAmt should be within -99.99 and 99.99")
    End Sub

    Function Str(n As JsonNode) As String
        If n Is Nothing Then Return ""
        If n.GetValueKind() = Text.Json.JsonValueKind.String Then Return n.GetValue(Of String)()
        Return n.ToJsonString()
    End Function

    Function Num(n As JsonNode) As Double
        If n Is Nothing Then Return 0
        If n.GetValueKind() = Text.Json.JsonValueKind.Number Then Return n.GetValue(Of Double)()
        Dim d As Double
        Return If(Double.TryParse(Str(n), NumberStyles.Float, CultureInfo.InvariantCulture, d), d, 0)
    End Function
End Module
