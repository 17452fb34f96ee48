' Stand-in for the state mining portal's weighbridge API (WeighbridgeApiService.vb calls it).
' HttpListener on 127.0.0.1: POST /api/weighbridge/refresh-token issues an api token to a known
' WB number and refresh token (accounts.txt); POST /api/weighment/store checks x-api-key and the
' weighment fields, keeps the weighment (one JSON line each in weighments.jsonl) and answers
' SUCCESS, or ER011 for a unique id it already holds.
' Start: dotnet run --project stubs/WeighbridgePortal -- [port] [data folder]
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.Json

Module Program
    ReadOnly Tokens As New Dictionary(Of String, String)   ' api token -> WB number
    Dim accounts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Dim storeFile As String

    ReadOnly RequiredFields As String() = {"lessee_id", "weighment_data_unique_id", "weighment_slip_no", "weighbridge_number",
        "mineral_id", "vehicle_number", "gross_weight_datetime", "gross_weight_in_ton", "tare_weight_datetime", "tare_weight_in_ton",
        "net_weight_in_ton", "pre_weighment_front", "pre_weighment_back", "post_weighment_front", "post_weighment_back",
        "pre_weighment_image_front", "pre_weighment_image_back", "post_weighment_image_front", "post_weighment_image_back",
        "remark", "timestamp", "rf_id_tag_id", "anpr_vehicle", "anpr_camera"}

    Sub Main(args As String())
        Dim port = If(args.Length > 0, args(0), "8082")
        Dim dataDir = If(args.Length > 1, args(1), AppContext.BaseDirectory)
        Directory.CreateDirectory(dataDir)
        storeFile = Path.Combine(dataDir, "weighments.jsonl")
        For Each line In File.ReadAllLines(Path.Combine(AppContext.BaseDirectory, "accounts.txt"))
            Dim parts = line.Split(","c)
            If parts.Length = 2 AndAlso Not line.StartsWith("#") Then accounts(parts(0).Trim()) = parts(1).Trim()
        Next
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("weighbridge portal listening on 127.0.0.1:" & port)
        While True
            Dim context = listener.GetContext()
            Try
                Handle(context)
            Catch ex As Exception
                Reply(context, 500, New With {.status = "ERROR", .message = ex.Message})
            End Try
        End While
    End Sub

    Sub Handle(context As HttpListenerContext)
        Dim body As String
        Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
            body = reader.ReadToEnd()
        End Using
        Dim path = context.Request.Url.AbsolutePath.TrimEnd("/"c).ToLowerInvariant()
        If context.Request.HttpMethod <> "POST" Then
            Reply(context, 405, New With {.status = "ERROR", .message = "Method not allowed"})
        ElseIf path = "/api/weighbridge/refresh-token" Then
            RefreshToken(context, body)
        ElseIf path = "/api/weighment/store" Then
            StoreWeighment(context, body)
        Else
            Reply(context, 404, New With {.status = "ERROR", .message = "Not found"})
        End If
    End Sub

    Sub RefreshToken(context As HttpListenerContext, body As String)
        Dim request = JsonDocument.Parse(body).RootElement
        Dim wbNo = Text(request, "WBNo")
        Dim refresh = Text(request, "refresh_token")
        Dim known As String = Nothing
        If Not accounts.TryGetValue(wbNo, known) OrElse known <> refresh Then
            Reply(context, 401, New With {.status = "ERROR", .message = "Invalid WB number or refresh token"})
            Return
        End If
        Dim token = "AT-" & Guid.NewGuid().ToString("N")
        SyncLock Tokens
            Tokens(token) = wbNo
        End SyncLock
        Reply(context, 200, New With {.status = "SUCCESS", .data = New With {.api_token = token, .refresh_token = refresh,
            .token_expiry = DateTime.Now.AddDays(1).ToString("yyyy-MM-dd HH:mm:ss"), .WBNo = wbNo}})
    End Sub

    Sub StoreWeighment(context As HttpListenerContext, body As String)
        Dim key = context.Request.Headers("x-api-key")
        Dim wbNo As String = Nothing
        SyncLock Tokens
            If key Is Nothing OrElse Not Tokens.TryGetValue(key, wbNo) Then
                Reply(context, 401, New With {.status = "ERROR", .message = "Unauthorized: invalid key"})
                Return
            End If
        End SyncLock
        Dim data = JsonDocument.Parse(body).RootElement
        For Each field In RequiredFields
            Dim value As JsonElement
            If Not data.TryGetProperty(field, value) OrElse value.ValueKind <> JsonValueKind.String Then
                Reply(context, 400, New With {.status = "ERROR", .message = field & " is required"})
                Return
            End If
        Next
        Dim problem = CheckWeighment(data, wbNo)
        If problem IsNot Nothing Then
            Reply(context, 400, New With {.status = "ERROR", .message = problem})
            Return
        End If
        Dim uniqueId = Text(data, "weighment_data_unique_id")
        SyncLock Tokens
            If File.Exists(storeFile) AndAlso File.ReadLines(storeFile).Any(Function(l) Text(JsonDocument.Parse(l).RootElement, "weighment_data_unique_id") = uniqueId) Then
                Reply(context, 200, New With {.status = "ER011", .message = "Weighment data already exists for " & uniqueId})
                Return
            End If
            File.AppendAllText(storeFile, data.GetRawText().Replace(vbCr, "").Replace(vbLf, "") & vbLf)
        End SyncLock
        Reply(context, 200, New With {.status = "SUCCESS", .message = "Weighment data stored", .data = New With {.weighment_data_unique_id = uniqueId}})
    End Sub

    ' The weighment's own rules: required text present, weights numeric with net = gross - tare,
    ' the WB number the key was issued to, images as Base64 data URIs.
    Function CheckWeighment(data As JsonElement, wbNo As String) As String
        For Each field In {"lessee_id", "weighment_data_unique_id", "weighbridge_number", "mineral_id", "vehicle_number"}
            If String.IsNullOrWhiteSpace(Text(data, field)) Then Return field & " is required"
        Next
        If Not String.Equals(Text(data, "weighbridge_number"), wbNo, StringComparison.OrdinalIgnoreCase) Then Return "weighbridge_number does not match the api key"
        Dim weights(2) As Decimal
        Dim names = {"gross_weight_in_ton", "tare_weight_in_ton", "net_weight_in_ton"}
        For i = 0 To 2
            If Not Decimal.TryParse(Text(data, names(i)), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, weights(i)) Then Return names(i) & " must be a number"
        Next
        If Math.Abs(weights(0) - weights(1) - weights(2)) > 0.01D Then Return "net_weight_in_ton must equal gross less tare"
        For Each field In {"pre_weighment_front", "pre_weighment_back", "post_weighment_front", "post_weighment_back", "anpr_camera"}
            Dim value = Text(data, field)
            Dim comma = value.IndexOf(","c)
            Try
                If Not value.StartsWith("data:image/") OrElse comma < 0 Then Return field & " must be a data URI"
                Convert.FromBase64String(value.Substring(comma + 1))
            Catch ex As FormatException
                Return field & " is not valid Base64"
            End Try
        Next
        Return Nothing
    End Function

    Function Text(element As JsonElement, name As String) As String
        Dim value As JsonElement
        If element.TryGetProperty(name, value) AndAlso value.ValueKind = JsonValueKind.String Then Return value.GetString()
        Return ""
    End Function

    Sub Reply(context As HttpListenerContext, status As Integer, value As Object)
        Dim bytes = Encoding.UTF8.GetBytes(JsonSerializer.Serialize(value))
        context.Response.StatusCode = status
        context.Response.ContentType = "application/json"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub
End Module
