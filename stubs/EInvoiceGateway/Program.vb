' Stands in for the two outside web services the program calls: the GST e-invoice gateway
' (eInvoiceGateway: sign-in, generate IRN, get invoice by IRN) and the GSTIN search API
' (commonapi search). HttpListener on 127.0.0.1:8081 (or the port given as first argument).
'
' Start:    dotnet run --project stubs/EInvoiceGateway [port]
' Key pair (one time, already done; the files are committed):
'           dotnet run --project stubs/EInvoiceGateway -- --make-key stubs/EInvoiceGateway/gateway_key.pem src/PublicKey/certificate_publickey_27102018.cer
' Data files beside the exe: gateway_key.pem (certificate + private key), accounts.txt
' (user,password per line), taxpayers.json (records the GSTIN search answers from).
Module Program

    Function Main(args As String()) As Integer
        If args.Length = 3 AndAlso args(0) = "--make-key" Then
            MakeKey(args(1), args(2))
            Return 0
        End If
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8081)
        Dim dir As String = AppContext.BaseDirectory
        Gateway.Load(Path.Combine(dir, "gateway_key.pem"), Path.Combine(dir, "accounts.txt"))
        GstSearch.Load(Path.Combine(dir, "taxpayers.json"))

        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("EInvoiceGateway listening on http://127.0.0.1:" & port & "/")
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub(state) Handle(ctx))
        Loop
    End Function

    Sub Handle(ctx As HttpListenerContext)
        Dim req = ctx.Request
        Dim route As String = req.Url.AbsolutePath.TrimEnd("/"c)
        Dim body As String = ""
        If req.HasEntityBody Then
            Using rd As New StreamReader(req.InputStream, Encoding.UTF8)
                body = rd.ReadToEnd()
            End Using
        End If
        Dim status As Integer = 200
        Dim answer As String
        Try
            If req.HttpMethod = "POST" AndAlso route.Equals("/eInvoiceGateway/eivital/v1.04/auth", StringComparison.OrdinalIgnoreCase) Then
                answer = Gateway.Auth(req.Headers, body)
            ElseIf req.HttpMethod = "POST" AndAlso route.Equals("/eInvoiceGateway/eicore/v1.03/Invoice", StringComparison.OrdinalIgnoreCase) Then
                answer = Gateway.GenerateIrn(req.Headers, body)
            ElseIf req.HttpMethod = "GET" AndAlso route.StartsWith("/eInvoiceGateway/eicore/v1.04/Invoice/irn/", StringComparison.OrdinalIgnoreCase) Then
                answer = Gateway.GetByIrn(req.Headers, route.Substring(route.LastIndexOf("/"c) + 1))
            ElseIf req.HttpMethod = "GET" AndAlso route.Equals("/commonapi/v1.1/search", StringComparison.OrdinalIgnoreCase) Then
                answer = GstSearch.Search(req.QueryString("gstin"), req.QueryString("action"))
            Else
                status = 404
                answer = "{""message"":""Resource not found""}"
            End If
        Catch ex As Exception
            status = 500
            answer = "{""message"":" & JsonValue.Create(ex.Message).ToJsonString() & "}"
        End Try
        Console.WriteLine(Now.ToString("HH:mm:ss") & " " & req.HttpMethod & " " & req.Url.PathAndQuery & " -> " & status)
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(answer)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "application/json; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.OutputStream.Close()
    End Sub

    ''' <summary>
    ''' Makes the gateway's RSA key pair once: a self-signed certificate (DER, for the program's
    ''' PublicKey folder) and a PEM file with the certificate and its private key for the stand-in.
    ''' </summary>
    Sub MakeKey(pemPath As String, cerPath As String)
        Using rsa As RSA = RSA.Create(2048)
            Dim creq As New CertificateRequest("CN=E-Invoice Gateway stand-in", rsa, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
            Using cert As X509Certificate2 = creq.CreateSelfSigned(New DateTimeOffset(2018, 10, 27, 0, 0, 0, TimeSpan.Zero), New DateTimeOffset(2048, 10, 27, 0, 0, 0, TimeSpan.Zero))
                File.WriteAllBytes(cerPath, cert.Export(X509ContentType.Cert))
                File.WriteAllText(pemPath, cert.ExportCertificatePem() & vbLf & rsa.ExportPkcs8PrivateKeyPem() & vbLf)
            End Using
        End Using
        Console.WriteLine("wrote " & pemPath & " and " & cerPath)
    End Sub

    ' AES-256, ECB, PKCS7: the cipher of the session key and the payloads.
    Function AesEcb(key As Byte(), data As Byte(), encrypt As Boolean) As Byte()
        Using aes As Aes = Aes.Create()
            aes.Key = key
            Return If(encrypt, aes.EncryptEcb(data, PaddingMode.PKCS7), aes.DecryptEcb(data, PaddingMode.PKCS7))
        End Using
    End Function

    Function B64Url(data As Byte()) As String
        Return Convert.ToBase64String(data).TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
    End Function
End Module
