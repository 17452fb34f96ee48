' Obtains an IRN for one sale invoice from an e-invoicing REST gateway and records the result in
' SQL Server. auth_token sends credentials encrypted under a public key, decrypts the returned
' session key with its own random app key, and hands the token and key to generate_irn.
' generate_irn builds the invoice JSON from a DataSet and process-wide totals, posts it encrypted
' and decodes the signed reply. A duplicate reply goes to get_Invoice_by_irn, which fetches the
' existing record by IRN. Every path returns four '%'-separated fields: QR payload, invoice
' payload, IRN and error text.
Imports System.Web.Script.Serialization
Imports RestSharp
Imports System.IO
Imports Newtonsoft.Json
Imports System.Text
Imports System.Net
Imports System.Data.SqlClient
Imports EInvoicing.Invoice_IRN
Imports QRCoder
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Web
Imports System.Net.Mail
Imports Microsoft.IdentityModel.Tokens
Imports Microsoft.IdentityModel.JsonWebTokens
Imports System.Security.Cryptography.X509Certificates

Public Class invoice_api_test

    Dim dr As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand

    Dim bindingSource1 As New BindingSource
    Dim dataAdapter As New SqlDataAdapter
    ''' <summary>
    ''' Shared by every database write below. Each block closes it if it is open before opening it,
    ''' so a connection left open by an earlier failure does not make Open throw.
    ''' </summary>
    Dim conn2 As New SqlClient.SqlConnection(connstr)

    ''' <summary>
    ''' Holds the last decrypted gateway JSON. generate_irn and get_Invoice_by_irn both overwrite
    ''' it.
    ''' </summary>
    Dim decodedString As String = ""
    ''' <summary>
    ''' Raw session key bytes set by auth_token. generate_irn and get_Invoice_by_irn decrypt
    ''' response data with them, so both depend on auth_token having run on this instance first.
    ''' </summary>
    Dim str() As Byte
    Dim app_test() As Byte
    Dim auth_error As String = ""
    Dim generate_irn_error As String = ""
    Dim QR_Code_error As String = ""
    ''' <summary>
    ''' Each message is appended with ", " after it. The shown methods only append to this field, so
    ''' text from earlier calls on the same instance carries into later results.
    ''' </summary>
    Dim error_details As String = ""
    ''' <summary>
    ''' Sent as a header on the invoice post only.
    ''' </summary>
    Dim postman_token As String = "e9127e7e-9c8e-64af-4cf0-68f2b0192353"
    ''' <summary>
    ''' Sent as a header on every gateway request, including the auth call.
    ''' </summary>
    Dim Ocp_Apim_Subscription_Key As String = "YOUR_SUBSCRIPTION_KEY"
    ''' <summary>
    ''' Field initializers copy OurGStNo and usernmlsc when the instance is created, so this
    ''' instance does not see later changes to those globals.
    ''' </summary>
    Dim GSTIN As String = OurGStNo
    Dim User_name As String = usernmlsc

    ''' <summary>
    ''' Returns either generate_irn's four-field string or "%%%" followed by error text. The DataSet
    ''' is passed through to generate_irn unchanged.
    ''' </summary>
    Public Function auth_token(password As String, ds_objBilling_Invoice As DataSet) As String
        Dim invoice_end As String = ""
        Dim irn_generete As String = ""
        Dim client = New RestClient(System.Configuration.ConfigurationManager.AppSettings("EInvoiceGatewayUrl") & "eivital/v1.04/auth")
        Dim request = New RestRequest(Method.POST)
        request.AddHeader("Ocp-Apim-Subscription-Key", Ocp_Apim_Subscription_Key)
        request.AddHeader("Gstin", GSTIN)
        ' A new app key is made on each call and kept in vKey, because the gateway returns the
        ' session key encrypted under it.
        Dim vKey() As Byte = EncryptDecrypt.generateSecureKey()
        Dim appkey As String = Convert.ToBase64String(vKey)
        Dim decrypt_text_password As String = password
        Dim data As New RequestPayloadN()
        Dim auth As New Auth()
        auth.UserName = User_name
        auth.Password = password
        auth.AppKey = appkey
        auth.ForceRefreshAccessToken = True
        ' The payload goes through three steps before encryption: JSON, then Base64 text, then the
        ' UTF-8 bytes of that text. Only those bytes are encrypted with the public key, and the
        ' result becomes the Data property.
        Dim jsonPayload As String = JsonConvert.SerializeObject(auth)
        Dim plainBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(jsonPayload)
        Dim base64Payload As String = Convert.ToBase64String(plainBytes)
        Dim finalPayload As Byte() = Encoding.UTF8.GetBytes(base64Payload)
        Dim value147 As String = EncryptDecrypt.EncryptTextWithPublicKey(finalPayload)
        data.Data = value147
        Dim requestPayload As String = JsonConvert.SerializeObject(data)
        request.AddJsonBody(requestPayload)
        Dim response As IRestResponse = client.Execute(request)
        Try
            ' This compares the enum name, so only status 200 passes. Every other code, including
            ' other 2xx codes, goes to the failure branch.
            If response.StatusCode.ToString = "OK" Then
                Dim INF_Root As AuthToken = JsonConvert.DeserializeObject(Of AuthToken)(response.Content)
                ' Any ErrorDetails list counts as failure, even an empty one. With an empty list
                ' the result is "%%%" plus whatever error text was already collected.
                If Not INF_Root.ErrorDetails Is Nothing Then
                    If INF_Root.ErrorDetails.Count > 0 Then
                        For w = 0 To INF_Root.ErrorDetails.Count - 1
                            error_details += "(" + INF_Root.ErrorDetails.Item(w).ErrorCode + ")" + INF_Root.ErrorDetails.Item(w).ErrorMessage + ", "
                        Next
                    End If
                    ' The three leading '%' leave the first three fields empty and put the error
                    ' text in the fourth, matching the success format.
                    invoice_end = "%%%" + error_details
                Else
                    Dim clientId As String = INF_Root.Data.ClientId
                    Dim usernm As String = INF_Root.Data.UserName
                    Dim autct As String = INF_Root.Data.AuthToken
                    Dim sek As String = INF_Root.Data.Sek
                    Dim tkent As String = INF_Root.Data.TokenExpiry
                    ' Sek is decrypted with vKey and the raw bytes are kept in str for later
                    ' decryption. The Base64 form is what generate_irn sends as the sek header and
                    ' uses to encrypt the body.
                    str = EncryptDecrypt.DecryptBySymmetricKey(sek, vKey)
                    Dim pkr_sek As String = Convert.ToBase64String(str)
                    Dim dataSet As DataSet = ds_objBilling_Invoice
                    invoice_end = generate_irn(autct, pkr_sek, dataSet)
                End If
            Else
                error_details += "Authorization Failed In IRN generation, "
                invoice_end = "%%%" + error_details
            End If
        Catch ex As Exception
            error_details += "Authorization Failed In IRN generation, "
            invoice_end = "%%%" + error_details
        End Try
        Return invoice_end
    End Function

    ''' <summary>
    ''' Envelope with one Data property, serialized by JsonConvert as a JSON object with a single
    ''' Data member holding the encrypted text.
    ''' </summary>
    Public Class RequestPayloadN
        Public Property Data As String
    End Class

    ''' <summary>
    ''' Serialized by JsonConvert with these property names as the JSON keys. auth_token always sets
    ''' ForceRefreshAccessToken to True.
    ''' </summary>
    Public Class Auth

        Public Property Password() As String
        Public Property AppKey() As String
        Public Property UserName() As String
        Public Property ForceRefreshAccessToken As Boolean
    End Class

    ''' <summary>
    ''' sek is the Base64 session key, used both as a header and to encrypt the body. Responses are
    ''' decrypted with the str field instead, so auth_token must run first. Returns the same
    ''' four-field string as auth_token.
    ''' </summary>
    Public Function generate_irn(autho_token As String, sek As String, dataSet As DataSet) As String
        Dim invoice_end As String = ""
        Dim client = New RestClient(System.Configuration.ConfigurationManager.AppSettings("EInvoiceGatewayUrl") & "eicore/v1.03/Invoice")
        Dim request = New RestRequest(Method.POST)
        request.AddHeader("postman-token", postman_token)
        request.AddHeader("cache-control", "no-cache")
        request.AddHeader("Ocp-Apim-Subscription-Key", Ocp_Apim_Subscription_Key)
        request.AddHeader("User_name", User_name)
        request.AddHeader("AuthToken", autho_token)
        request.AddHeader("GSTIN", GSTIN)
        request.AddHeader("sek", sek)
        Dim rootobject As New Root_IRN
        Dim sellerDetails As New SellerDtls
        Dim buyerDetails As New BuyerDtls
        Dim dispDtls As New DispDtls
        Dim shipDtls As New ShipDtls
        Dim docdtls As New DocDtls
        Dim valDtls As New ValDtls
        ' Version is the only member set outside the loop, so it is present even when the table
        ' has no rows.
        rootobject.Version = "1.1"
        Dim tranDtls As New TranDtls
        ' Invoice-level totals come from process-wide values, not from the rows. TruncateDecimal
        ' cuts them to two decimals rather than rounding them.
        Dim assval As Double = CDbl(TruncateDecimal(totInvAssVal, 2))
        Dim ortotval As Double = CDbl(TruncateDecimal(totInvAssVal, 2))
        Dim cgstv As Double = CDbl(TruncateDecimal(InvCGSTAmt, 2))
        Dim sgstv As Double = CDbl(TruncateDecimal(InvSGSTAmt, 2))
        Dim igstv As Double = CDbl(TruncateDecimal(InvIGSTAmt, 2))
        Dim itemlistsc As New List(Of ItemList)
        Try
            ' Each pass overwrites the same transaction, document, seller, buyer, dispatch, ship,
            ' value and reference objects, so the last row's values are the ones sent. Only
            ' itemlistsc grows, by one entry per row.
            For Each row As DataRow In dataSet.Tables(0).Rows
                tranDtls.TaxSch = "GST"
                tranDtls.SupTyp = "B2B"
                tranDtls.EcmGstin = Nothing
                If row("gstcd").ToString = "INTERSTATEGSTSALESAC" Then
                    tranDtls.IgstOnIntra = "N"
                Else
                    tranDtls.IgstOnIntra = "N"
                End If
                tranDtls.RegRev = "N"
                rootobject.TranDtls = tranDtls
                docdtls.Typ = invtyp
                docdtls.No = row("invno").ToString
                docdtls.Dt = row("InvgatDate").ToString
                rootobject.docdtls = docdtls
                sellerDetails.Gstin = OurGStNo
                sellerDetails.LglNm = OurLegalNm
                sellerDetails.TrdNm = OurLegalNm
                sellerDetails.Addr1 = OurAdd1
                sellerDetails.Addr2 = OurAdd2
                sellerDetails.Loc = OurLoc
                sellerDetails.Pin = OurPinCd
                sellerDetails.Stcd = OurStCd
                sellerDetails.Ph = OurPh
                sellerDetails.Em = OurEmail
                rootobject.Sellerdtls = sellerDetails
                ' The buyer's GSTIN, name and address come from the row. Place of supply and state
                ' code both take GStStCdC.
                buyerDetails.Gstin = row("gstcd").ToString
                buyerDetails.LglNm = row("LedgLegalNm").ToString
                buyerDetails.TrdNm = row("LedgLegalNm").ToString
                buyerDetails.Pos = row("GStStCdC").ToString
                buyerDetails.Addr1 = row("Add1").ToString
                buyerDetails.Addr2 = row("Add2").ToString
                buyerDetails.Loc = row("Add3").ToString
                buyerDetails.Pin = row("BuyPinCd").ToString
                buyerDetails.Stcd = row("GStStCdC").ToString
                buyerDetails.Ph = row("GStMobNo").ToString
                buyerDetails.Em = "123@gmail.com"
                rootobject.BuyerDtls = buyerDetails

                dispDtls.Nm = OurLegalNm
                dispDtls.Addr1 = OurAdd1
                dispDtls.Addr2 = OurAdd2
                dispDtls.Loc = OurLoc
                dispDtls.Pin = OurPinCd
                dispDtls.Stcd = OurStCd
                rootobject.DispDtls = dispDtls
                shipDtls.Gstin = row("shipgstno").ToString
                shipDtls.LglNm = row("ShipLegalNm").ToString
                shipDtls.TrdNm = row("ShipTradeNm").ToString
                shipDtls.Addr1 = row("ShippAdd1").ToString
                shipDtls.Addr2 = row("ShipCity").ToString
                shipDtls.Loc = row("destntn").ToString
                shipDtls.Pin = row("ShipPinCd").ToString
                shipDtls.Stcd = row("ShipStCd").ToString
                rootobject.ShipDtls = shipDtls
                Dim t_Qty1 As Double = totsalewt
                Dim t_AssVal1 As Double = CDbl(TruncateDecimal(totInvAssVal, 2))
                Dim t_cgS_Amt1 As Double = 0
                Dim TotInvOrgVal As Double = CDbl(TruncateDecimal(t_AssVal1 - t_cgS_Amt1, 2))
                Dim t_igst_Amt1 As Double = CDbl(TruncateDecimal(InvIGSTAmt, 2))
                Dim t_cgst_Amt1 As Double = CDbl(TruncateDecimal(InvCGSTAmt, 2))
                Dim t_sgst_Amt1 As Double = CDbl(TruncateDecimal(InvSGSTAmt, 2))
                Dim t_cess_Amt1 As Double = 0
                Dim t_cessnadval_Amt1 As Double = 0
                Dim t_stecs_amt1 As Double = 0
                Dim t_stcsnadvl_amt1 As Double = 0
                Dim t_oth_chr1 As Double = CDbl(TruncateDecimal(InvTcsTAmt, 2))
                ' Each line amount is truncated separately, so TotItemVal is a sum of truncated
                ' values: amtaftd 500.567 and CGST 45.059 give 500.56 + 45.05 = 545.61. A DBNull
                ' in any converted column throws InvalidCastException, which the catch below
                ' handles.
                itemlistsc.Add(New ItemList With
                {
                    .SlNo = row("RowSno"),
                    .PrdDesc = row(("itname")).ToString,
                    .IsServc = "N",
                    .HsnCd = row("hsncode").ToString,
                    .Barcde = "N.A",
                    .Qty = CDbl(TruncateDecimal(row("unetwt"), 2)),
                    .FreeQty = CDbl("0"),
                    .Unit = row("SaleUnit").ToString,
                    .UnitPrice = CDbl(TruncateDecimal(row("rt"), 2)),
                    .TotAmt = CDbl(TruncateDecimal(row("amtaftd"), 2)),
                    .Discount = CDbl("0"),
                    .PreTaxVal = 0,
                    .AssAmt = CDbl(TruncateDecimal(row("amtaftd"), 2)),
                    .GstRt = row("InvTaxRt"),
                    .IgstAmt = CDbl(TruncateDecimal(row("IGSTAMT"), 2)),
                    .CgstAmt = CDbl(TruncateDecimal(row("CGSTAMT"), 2)),
                    .SgstAmt = CDbl(TruncateDecimal(row("SGSTAMT"), 2)),
                    .CesRt = 0,
                    .CesAmt = CDbl("0"),
                    .CesNonAdvlAmt = CDbl("0"),
                    .StateCesRt = 0,
                    .StateCesAmt = CDbl("0"),
                    .StateCesNonAdvlAmt = CDbl("0"),
                    .OthChrg = 0,
                    .TotItemVal = CDbl(TruncateDecimal(row("amtaftd"), 2) + TruncateDecimal(row("IGSTAMT"), 2) + TruncateDecimal(row("CGSTAMT"), 2) + TruncateDecimal(row("SGSTAMT"), 2)),
                    .OrdLineRef = "0",
                    .OrgCntry = "IN",
                    .PrdSlNo = row("RowSno")
                })
                Dim bchDtls As New BchDtls
                bchDtls.Nm = "123456"
                bchDtls.ExpDt = "01/08/2022"
                bchDtls.WrDt = "01/09/2022"
                rootobject.ItemList = itemlistsc
                ' Adds the truncated assessable value, the three GST amounts and InvTcsTAmt, then
                ' truncates again. For example, 1000.00 + 90.00 + 90.00 + 0 + 1.18 gives 1181.18.
                Dim TotInvVal As Double = CDbl(TruncateDecimal(ortotval + t_igst_Amt1 + t_cgst_Amt1 + t_sgst_Amt1 + InvTcsTAmt, 2))
                Dim TotInvValint As Integer = CInt(TruncateDecimal(ortotval + t_igst_Amt1 + t_cgst_Amt1 + t_sgst_Amt1 + InvTcsTAmt, 2))
                Dim valDtls1 As New ValDtls
                valDtls1.AssVal = CDbl(TruncateDecimal(assval, 2))
                valDtls1.CgstVal = CDbl(TruncateDecimal(cgstv, 2))
                valDtls1.SgstVal = CDbl(TruncateDecimal(sgstv, 2))
                valDtls1.IgstVal = CDbl(TruncateDecimal(igstv, 2))
                valDtls1.CesVal = 0
                valDtls1.StCesVal = 0
                valDtls1.Discount = 0
                ' TCS is sent as other charges at invoice level, while every item's OthChrg stays
                ' 0.
                valDtls1.OthChrg = CDbl(TruncateDecimal(InvTcsTAmt, 2))
                Dim TotInvVal1 As Double = CDbl(TruncateDecimal(InvTcsTAmt, 2))
                Dim TotInvVal2 As Double = 0
                ' Convert.ToInt32 rounds half to even, so a total of 1234.50 is sent as 1234 and
                ' 1235.50 as 1236. RndOffAmt carries the difference.
                valDtls1.TotInvVal = Convert.ToInt32(TotInvVal)
                ' The round-off is the sent whole value minus the computed total. For 1181.18 that
                ' is 1181 - 1181.18 = -0.18, and a total of 1181.60 gives 1182 and +0.40.
                valDtls1.RndOffAmt = Math.Round(valDtls1.TotInvVal - TotInvVal, 2)
                valDtls1.TotInvValFc = 0
                rootobject.ValDtls = valDtls1
                Dim refDtls As New RefDtls
                refDtls.InvRm = "TEST"
                Dim precDocDtls As New List(Of PrecDocDtls)
                ' The preceding-document entry reuses the row's own invoice number and date.
                precDocDtls.Add(New PrecDocDtls With
            {
                .InvNo = row("invno").ToString,
                .InvDt = row("InvgatDate").ToString,
                .OthRefNo = row("invno").ToString
            })
                refDtls.PrecDocDtls = precDocDtls
                rootobject.RefDtls = refDtls
            Next
        Catch ex As Exception
            ' Any failure while building the rows shows a message box and returns "%%%" with the
            ' exception text, before anything is posted.
            MsgBox(ex.Message.ToString)
            Return "%%%" + ex.Message
        End Try
        Dim postdata As String = New JavaScriptSerializer().Serialize(rootobject)
        Dim path As String = AppDomain.CurrentDomain.BaseDirectory & "//Resources//"
        ' Every file in Resources is deleted before output.json is written, so the folder holds
        ' only the latest payload.
        Array.ForEach(Directory.GetFiles(path), Sub(pathFile11) File.Delete(pathFile11))
        File.WriteAllText(path & "output.json", postdata)

        Dim encryptedData As String = EncryptDecrypt.EncryptBySymmetricKey(postdata, sek)
        request.AddParameter("application/json", "{" & vbCrLf & "  ""Data"": " & vbCrLf & "    """ & encryptedData & """" & vbCrLf & "}", ParameterType.RequestBody)
        Dim response As IRestResponse = client.Execute(request)
        If response.StatusCode.ToString = "OK" Then
            Dim InvStatus As Root = JsonConvert.DeserializeObject(Of Root)(response.Content)
            Dim iGStatus As Integer = InvStatus.Status
            Dim InvRem As String = ""
            Dim AckDt As String = ""
            Dim AckNo As Long = 0
            Dim irn As String = ""
            If InvStatus.ErrorDetails Is Nothing Then
            Else
                ' Only the first error code is checked. For 2150, the IRN in InfoDtls(0) is
                ' fetched and that four-field result becomes invoice_end. An ErrorDetails list
                ' with zero entries throws here, outside any handler, and the exception reaches
                ' auth_token's catch.
                If InvStatus.ErrorDetails(0).ErrorCode = "2150" Then
                    InvRem = InvStatus.InfoDtls(0).InfCd
                    AckDt = InvStatus.InfoDtls(0).Desc.AckDt
                    AckNo = InvStatus.InfoDtls(0).Desc.AckNo
                    irn = InvStatus.InfoDtls(0).Desc.Irn
                    invoice_end = get_Invoice_by_irn(autho_token, sek, irn, str)
                End If
            End If
            ' Status 1 with no ErrorDetails is the success path. Status 1 with other errors only
            ' collects their messages and leaves invoice_end as set above: empty unless the 2150
            ' fetch ran.
            If iGStatus = 1 Then
                Try
                    If InvStatus.ErrorDetails Is Nothing Then
                        irn = InvStatus.Data.ToString
                        Dim decry_sek As String = irn
                        ' Data is decrypted with the raw session key bytes. The Base64 encode and
                        ' decode that follow return the same bytes, which are then read as UTF-8
                        ' JSON.
                        Dim sek_byte As Byte() = EncryptDecrypt.DecryptBySymmetricKey(InvStatus.Data.ToString(), str)
                        Dim pkr_sek As String = Convert.ToBase64String(sek_byte)
                        Dim Base64EncodedBytes As Byte() = Convert.FromBase64String(pkr_sek)
                        decodedString = Encoding.UTF8.GetString(Base64EncodedBytes)
                        Dim generate_einv_root As Root_signed = JsonConvert.DeserializeObject(Of Root_signed)(decodedString)
                        irn = generate_einv_root.Irn
                        Dim unsigend_Invoice As String = generate_einv_root.SignedInvoice
                        Dim signed_QRCode As String = generate_einv_root.SignedQRCode
                        ' Verifies the signed QR code against the certificate and returns its
                        ' payload as JSON. A failed check throws, and the outer catch then returns
                        ' "%%%" with the error.
                        Dim validate_QRCode As String = ValidateToken(signed_QRCode)
                        Dim AckNo_1 As Long = generate_einv_root.AckNo
                        Dim AckDt_1 As String = generate_einv_root.AckDt
                        If conn2.State = ConnectionState.Open Then
                            conn2.Close()
                        End If
                        Try
                            Dim original_QR As String = validate_QRCode
                            Dim qrGenerator As New QRCodeGenerator()
                            ' The image encodes the verified payload JSON text, not the signed
                            ' token, at error-correction level Q with 5 pixels per module. It is
                            ' then saved as PNG bytes.
                            Dim qrCode As New QRCode(qrGenerator.CreateQrCode(original_QR, QRCodeGenerator.ECCLevel.Q))
                            Dim qrCodeImage As Bitmap = qrCode.GetGraphic(5)
                            Dim mm() As Byte
                            Using ms As New IO.MemoryStream()
                                qrCodeImage.Save(ms, ImageFormat.Png)
                                mm = ms.ToArray()
                            End Using
                            If conn2.State = ConnectionState.Open Then
                                conn2.Close()
                            End If
                            Dim transaction1 As SqlClient.SqlTransaction = Nothing
                            conn2.Open()
                            transaction1 = conn2.BeginTransaction
                            Try
                                ' Stores the PNG bytes in the tbl_einvDet row keyed by the global
                                ' snoinv.
                                Dim cmdSql4 As New SqlClient.SqlCommand("update tbl_einvDet set strqrc=@strqrc where snoinv=@snoinv", conn2)
                                cmdSql4.Parameters.AddWithValue("@strqrc", mm)
                                cmdSql4.Parameters.AddWithValue("@SnoInv", snoinv)
                                cmdSql4.Transaction = transaction1
                                cmdSql4.ExecuteNonQuery()
                                ' The QR image and the sale record are written in two separate
                                ' transactions, so either can be saved while the other fails. Each
                                ' failure is shown.
                                transaction1.Commit()
                                If conn2.State = ConnectionState.Open Then
                                    conn2.Close()
                                End If
                            Catch ex2 As Exception
                                ' Rolls back, closes and shows the message. Processing still goes
                                ' on to the sale-record update.
                                transaction1.Rollback()
                                If conn2.State = ConnectionState.Open Then
                                    conn2.Close()
                                End If
                                MsgBox(ex2.Message)
                            End Try
                        Catch ex2 As Exception
                            MsgBox(ex2.Message)
                        End Try
                        If conn2.State = ConnectionState.Open Then
                            conn2.Close()
                        End If
                        Try
                            Dim tranSaction As SqlClient.SqlTransaction = Nothing
                            conn2.Open()
                            tranSaction = conn2.BeginTransaction
                            Try
                                ' Marks the sale as e-invoiced, keyed on snosale. It stores the
                                ' ack number, the IRN, the ack date and ourstnm.
                                Dim cmdSql1 As New SqlClient.SqlCommand("update tbl_saledatamast set einvgen='yes',acknostr=@acknostr,irnnostr=@irnnostr,AckDtchar=@AckDtchar,EInvStateNm=@EInvStateNm  where snosale=@snosale ", conn2)
                                cmdSql1.Parameters.AddWithValue("@acknostr", AckNo_1)
                                cmdSql1.Parameters.AddWithValue("@irnnostr", irn)
                                cmdSql1.Parameters.AddWithValue("@AckDtchar", AckDt_1)
                                cmdSql1.Parameters.AddWithValue("@EInvStateNm", CStr(ourstnm))
                                cmdSql1.Parameters.AddWithValue("@snosale", CStr(snoinv))
                                cmdSql1.Transaction = tranSaction
                                cmdSql1.ExecuteNonQuery()
                                tranSaction.Commit()
                                If conn2.State = ConnectionState.Open Then
                                    conn2.Close()
                                End If
                            Catch ex3 As Exception
                                tranSaction.Rollback()
                                If conn2.State = ConnectionState.Open Then
                                    conn2.Close()
                                End If
                                MsgBox(ex3.Message)
                            End Try
                        Catch ex4 As Exception
                            MsgBox(ex4.Message)
                        End Try
                        Dim status As String = generate_einv_root.Status
                        Dim SignedQRCode As Object
                        ' Decoding is tried with padding first and without it as fallback;
                        ' get_Invoice_by_irn tries them in the opposite order. If both throw, the
                        ' outer handler returns "%%%" with the error text.
                        Try
                            SignedQRCode = Decode2(unsigend_Invoice)
                        Catch ex As Exception
                            SignedQRCode = Decode(unsigend_Invoice)
                        End Try
                        Try
                            ' Joins the QR payload, the decoded invoice payload, the IRN and the
                            ' error text with '%', the four-field format the other methods also
                            ' return.
                            invoice_end = validate_QRCode & "%" & SignedQRCode & "%" & irn & "%" & error_details
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    Else
                        If InvStatus.ErrorDetails(0).ErrorCode = "2150" Then
                        Else
                            Try
                                If InvStatus.ErrorDetails.Count > 0 Then
                                    For w = 0 To InvStatus.ErrorDetails.Count - 1
                                        error_details += "(" + InvStatus.ErrorDetails.Item(w).ErrorCode + ")" + InvStatus.ErrorDetails.Item(w).ErrorMessage + ", "
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Catch ex As Exception
                    ' Any exception on this path gives "%%%" plus the collected errors and the
                    ' exception text, for example a bad signature or a JSON parse error. Database
                    ' failures do not get here, because they are caught and shown above.
                    invoice_end = "%%%" + error_details + ex.Message
                End Try
            Else
                Try
                    ' If ErrorDetails is Nothing, the Count call throws and the empty catch
                    ' swallows it, leaving only earlier error text.
                    If InvStatus.ErrorDetails.Count > 0 Then
                        For w = 0 To InvStatus.ErrorDetails.Count - 1
                            error_details += "(" + InvStatus.ErrorDetails.Item(w).ErrorCode + ")" + InvStatus.ErrorDetails.Item(w).ErrorMessage + ", "
                        Next
                    End If
                Catch ex As Exception
                End Try
                ' A duplicate (2150) already holds the result fetched by its IRN above.
                If invoice_end = "" Then invoice_end = "%%%" + error_details
            End If
        Else
            ' A non-200 reply is not parsed; only this fixed message is added.
            error_details += "IRN No is not generated, "
            invoice_end = "%%%" + error_details
        End If
        Return invoice_end
    End Function

    ''' <summary>
    ''' Validates only the signature, against the certificate in the PublicKey folder. Issuer,
    ''' audience and lifetime are not checked, so an expired token still passes. The certificate is
    ''' loaded from disk on every call, and a missing file throws.
    ''' </summary>
    Private Shared Function ValidateToken(token As String) As String
        Dim handler As JsonWebTokenHandler = New JsonWebTokenHandler()
        Dim PublicKeyPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "//PublicKey//certificate_publickey_27102018.cer"
        Dim cert As X509Certificate2 = New X509Certificate2(PublicKeyPath)
        Dim key As SecurityKey = New X509SecurityKey(cert)
        Dim parameters As New TokenValidationParameters With {
            .IssuerSigningKey = key,
            .ValidateIssuer = False,
            .ValidateAudience = False,
            .ValidateLifetime = False,
            .RequireExpirationTime = False
        }
        Dim result As TokenValidationResult = handler.ValidateToken(token, parameters)
        If Not result.IsValid Then
            ' Throws the handler's own exception when there is one, otherwise a generic
            ' invalid-signature exception.
            Throw If(result.Exception, New SecurityTokenInvalidSignatureException())
        End If
        ' Of everything read from the token, only the payload goes into the result.
        Dim jwt As SecurityToken = handler.ReadToken(token)
        Dim alg As String = DirectCast(jwt, JsonWebToken).Alg
        Dim actorValue As String = CType(jwt, JsonWebToken).Actor
        Dim ctyvalue As String = CType(jwt, JsonWebToken).Cty
        Dim encodedvalue As String = CType(jwt, JsonWebToken).EncodedToken
        Dim headersss As String = Base64UrlEncoder.Decode(CType(jwt, JsonWebToken).EncodedHeader)
        Dim idvale As String = CType(jwt, JsonWebToken).Id
        Dim issudedvale As DateTime = CType(jwt, JsonWebToken).IssuedAt
        Dim issuervale As String = CType(jwt, JsonWebToken).Issuer
        Dim kidvale As String = CType(jwt, JsonWebToken).Kid
        ' The payload is Base64url text decoded to UTF-8 JSON and then re-parsed, so the result is
        ' reformatted JSON, not the original text.
        Dim payloadvale As String = Base64UrlEncoder.Decode(CType(jwt, JsonWebToken).EncodedPayload)
        Dim JsonObject = Newtonsoft.Json.Linq.JObject.Parse(payloadvale)
        Return JsonObject.ToString
    End Function

    ''' <summary>
    ''' Returns the payload of a dot-separated three-part token as indented JSON. The signature part
    ''' is split off but not verified here. Header and payload are Base64url text decoded as UTF-8.
    ''' Fewer than three parts throws IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function Decode(token As String) As String
        Dim parts As String() = token.Split("."c)
        Dim header As String = parts(0)
        Dim payload As String = parts(1)
        Dim signature As String = parts(2)
        Dim headerJson As String = Base64UrlEncoder.Decode(header)
        ' The header is parsed even though only the payload is returned, so a header that is not
        ' JSON makes this throw.
        Dim headerData As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(headerJson)
        Dim payloadJson As String = Base64UrlEncoder.Decode(payload)
        Dim payloadData As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(payloadJson)
        Return payloadData.ToString
    End Function

    ''' <summary>
    ''' Like Decode, but standard Base64 with "==" appended to the payload before decoding.
    ''' Convert.FromBase64String needs a length that is a multiple of 4. This variant fits a payload
    ''' whose length leaves remainder 2 (22 characters plus "==" gives 24). A remainder of 0 or 3,
    ''' or any '-' or '_' character, makes it throw FormatException, so callers fall back to Decode.
    ''' </summary>
    Public Shared Function Decode2(token As String) As String
        Dim parts As String() = token.Split("."c)
        Dim header As String = parts(0)
        Dim payload As String = parts(1) + "=="
        Dim signature As String = parts(2)
        ' The header also gets "==" appended, so its length must leave remainder 2 as well. ASCII
        ' decoding turns any non-ASCII byte into '?', where Decode reads UTF-8.
        Dim headerJson As String = Encoding.ASCII.GetString(Convert.FromBase64String(header + "=="))
        Dim headerData As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(headerJson)
        Dim payloadJson As String = Encoding.ASCII.GetString(Convert.FromBase64String(payload))
        Dim payloadData As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(payloadJson)
        Return payloadData.ToString
    End Function

    ''' <summary>
    ''' Fetches an invoice that already has an IRN and decodes it like the success path of
    ''' generate_irn. decry_sek must be the raw session key bytes. When all three value fields stay
    ''' empty, the result is "%%%" followed by error text, the same as other failures.
    ''' </summary>
    Public Function get_Invoice_by_irn(autho_token As String, sek As String, irn As String, decry_sek As Byte()) As String
        get_Invoice_by_irn = ""
        Dim irn_no As String = ""
        Dim generate_qrcode As String = ""
        Dim AckNo As Long
        Dim unsigend_Invoice As String = ""
        Dim validate_QRCode As String = ""
        Dim uRL = System.Configuration.ConfigurationManager.AppSettings("EInvoiceGatewayUrl") & "eicore/v1.04/Invoice/irn/" & irn & ""
        If uRL Is Nothing Then
            uRL = ""
        End If
        ' GetResponse throws WebException on error status codes and network failures. Nothing here
        ' catches it, so it propagates through generate_irn to auth_token's handler.
        Dim Request As Net.HttpWebRequest = Net.WebRequest.Create(uRL)
        Request.Method = "GET"
        Request.ContentType = "application/json"
        Request.Headers.Add("Ocp-Apim-Subscription-Key", Ocp_Apim_Subscription_Key)
        Request.Headers.Add("AuthToken", autho_token)
        Request.Headers.Add("user_name", User_name)
        Request.Headers.Add("GSTIN", GSTIN)
        Request.Headers.Add("sek", sek)
        Dim json As String = String.Empty
        Using response As Net.HttpWebResponse = Request.GetResponse()
            Dim ResponseStream As IO.Stream = response.GetResponseStream
            Dim reader As New IO.StreamReader(ResponseStream)
            json = reader.ReadToEnd()
            ' An empty body adds a fixed message. Status is compared as text, so any value other
            ' than "1" or "0" adds that message too.
            If Not String.IsNullOrEmpty(json) Then
                Dim jsents As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(json)
                If Equals(CStr(jsents("Status")), "1") Then
                    Dim decry_sek_1 As String = CStr(jsents("Data"))

                    ' Decrypted with the raw key bytes passed in. The Base64 round trip returns
                    ' them unchanged before UTF-8 decoding.
                    Dim sek_byte As Byte() = EncryptDecrypt.DecryptBySymmetricKey(decry_sek_1, decry_sek)
                    Dim datastring11 As String = Convert.ToBase64String(sek_byte)
                    Dim Base64EncodedBytes As Byte() = Convert.FromBase64String(datastring11)
                    decodedString = Encoding.UTF8.GetString(Base64EncodedBytes)
                    Dim obj = JsonConvert.DeserializeObject(decodedString)
                    Dim RootObject As Root_signed = JsonConvert.DeserializeObject(Of Root_signed)(decodedString)
                    irn_no = RootObject.Irn
                    unsigend_Invoice = RootObject.SignedInvoice
                    Dim signed_QRCode As String = RootObject.SignedQRCode
                    AckNo = RootObject.AckNo
                    Dim AckDt_1 As String = RootObject.AckDt
                    Dim Status As String = RootObject.Status
                    Try
                        ' If both decoders throw, the exception leaves this method and the sale
                        ' record below is not updated.
                        generate_qrcode = Decode(unsigend_Invoice)
                    Catch ex As Exception
                        generate_qrcode = Decode2(unsigend_Invoice)
                    End Try
                    If conn2.State = ConnectionState.Open Then
                        conn2.Close()
                    End If
                    Try
                        Dim tranSaction As SqlClient.SqlTransaction = Nothing
                        conn2.Open()
                        tranSaction = conn2.BeginTransaction
                        Try
                            ' Updates the sale record keyed on snoinv with the ack number and the
                            ' irn argument. A failure is rolled back and swallowed without a
                            ' message.
                            Dim cmdSql1 As New SqlClient.SqlCommand("update tbl_saledatamast set einvgen='yes',acknostr=@acknostr,irnnostr=@irnnostr  where snoinv=@snoinv ", conn2)
                            cmdSql1.Parameters.AddWithValue("@acknostr", AckNo)
                            cmdSql1.Parameters.AddWithValue("@irnnostr", irn)
                            cmdSql1.Parameters.AddWithValue("@snoinv", CStr(snoinv))
                            cmdSql1.Transaction = tranSaction
                            cmdSql1.ExecuteNonQuery()
                            tranSaction.Commit()
                            If conn2.State = ConnectionState.Open Then
                                conn2.Close()
                            End If
                        Catch ex3 As Exception
                            tranSaction.Rollback()
                            If conn2.State = ConnectionState.Open Then
                                conn2.Close()
                            End If
                        End Try
                    Catch ex4 As Exception
                    End Try
                    ' The signature check runs after the database update, so a bad QR signature
                    ' throws only after the sale is already marked.
                    validate_QRCode = ValidateToken(signed_QRCode)
                ElseIf Equals(CStr(jsents("Status")), "0") Then
                    Dim root_Obj As Root = JsonConvert.DeserializeObject(Of Root)(json)
                    ' A Status 0 reply is deserialized as Root. If its ErrorDetails list is
                    ' missing, Count throws and nothing here catches it.
                    If root_Obj.ErrorDetails.Count > 0 Then
                        For w = 0 To root_Obj.ErrorDetails.Count - 1
                            error_details += "(" + root_Obj.ErrorDetails.Item(w).ErrorCode + ")" + root_Obj.ErrorDetails.Item(w).ErrorMessage + ", "
                        Next
                    End If
                Else
                    error_details += "QR Code is not generated, "
                End If
            Else
                error_details += "QR Code is not generated, "
            End If
        End Using
        get_Invoice_by_irn = "" & validate_QRCode & "%" & generate_qrcode & "%" & irn_no & "%" & error_details
    End Function

    ''' <summary>
    ''' Cuts toward zero instead of rounding. With precision 2, 1234.5678 becomes 123456.78, is
    ''' truncated to 123456 and gives 1234.56; -1.239 gives -1.23. A scaled product beyond Decimal's
    ''' range throws OverflowException.
    ''' </summary>
    Public Function TruncateDecimal(ByVal value As Decimal, ByVal precision As Integer) As Decimal
        Dim stepper As Decimal = CDec(Math.Pow(10, precision))
        Dim tmp As Decimal = Math.Truncate(stepper * value)
        Return tmp / stepper
    End Function
End Class
