' Talks to the weighbridge HTTP API: it exchanges the stored refresh token for an API token and
' posts weighment records, with their camera images, as JSON. SubmitWeighmentData reads the API
' token from WeighbridgeApiSettingsStore, calls RefreshToken when that token is blank or a "YOUR_"
' placeholder, normalizes each image into a Base64 data URI, and sends the payload through
' PostJson with an x-api-key header. RefreshToken writes the tokens it receives back into the
' settings store and then calls UpdateRuntimeTokens. The store's WB number, base URL and refresh
' token must be set before either public call, or an InvalidOperationException is thrown.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization

Public Module WeighbridgeApiService

    ''' <summary>
    ''' One serializer is shared by every request, response and log; the length limit is raised to
    ''' Integer.MaxValue because a weighment payload carries several Base64 images that can exceed
    ''' the default limit.
    ''' </summary>
    Private ReadOnly JsonSerializer As New JavaScriptSerializer() With {
        .MaxJsonLength = Integer.MaxValue
    }

    ''' <summary>
    ''' Sends WBNo and refresh_token without an API key, reads the token fields from the response's
    ''' "data" object, stores them, and returns them together with the raw response text.
    ''' </summary>
    Public Function RefreshToken() As WeighbridgeTokenResult

        If String.IsNullOrWhiteSpace(WeighbridgeApiSettingsStore.WeighbridgeNo) Then
            Throw New InvalidOperationException("Weighbridge API settings are not loaded. Save WB Id in Settings > Weighbridge API.")
        End If

        ' GetCurrentRefreshToken returns empty for a placeholder value, so a placeholder refresh
        ' token also stops here.
        If String.IsNullOrWhiteSpace(GetCurrentRefreshToken()) Then
            Throw New InvalidOperationException("Refresh token is empty. Save Refresh Token in Settings > Weighbridge API.")
        End If

        Dim tokenRequest As New Dictionary(Of String, Object) From {
            {"WBNo", WeighbridgeApiSettingsStore.WeighbridgeNo},
            {"refresh_token", GetCurrentRefreshToken()}
        }

        ' Nothing as the token means PostJson adds no x-api-key header to this call.
        Dim responseText As String = PostJson(BuildApiUrl("api/weighbridge/refresh-token"), tokenRequest, Nothing)
        Dim result As New WeighbridgeTokenResult With {.RawResponse = responseText}
        ' JSON objects come back as Dictionary(Of String, Object); if the top level is not an
        ' object or has no "data" object, the result fields stay unset and the api_token check
        ' below throws.
        Dim parsed As Object = JsonSerializer.DeserializeObject(responseText)
        Dim parsedDictionary As Dictionary(Of String, Object) = TryCast(parsed, Dictionary(Of String, Object))

        If parsedDictionary IsNot Nothing AndAlso parsedDictionary.ContainsKey("data") Then
            Dim data As Dictionary(Of String, Object) = TryCast(parsedDictionary("data"), Dictionary(Of String, Object))

            If data IsNot Nothing Then
                result.ApiToken = GetJsonValue(data, "api_token")
                result.RefreshToken = GetJsonValue(data, "refresh_token")
                result.TokenExpiry = GetJsonValue(data, "token_expiry")
                result.WBNo = GetJsonValue(data, "WBNo")
            End If

        End If

        If String.IsNullOrWhiteSpace(result.ApiToken) Then
            Throw New InvalidOperationException("Refresh token response did not return api_token. Response: " & responseText)
        End If

        WeighbridgeApiSettingsStore.WeighbridgeApiToken = result.ApiToken

        ' A response without a new refresh_token leaves the stored refresh token in place, so the
        ' next refresh can still use it.
        If Not String.IsNullOrWhiteSpace(result.RefreshToken) Then
            WeighbridgeApiSettingsStore.WeighbridgeCurrentRefreshToken = result.RefreshToken
        End If

        ' Called only after both store fields are assigned, so it sees the new API token and, if
        ' one came back, the new refresh token.
        WeighbridgeApiSettingsStore.UpdateRuntimeTokens()
        Return result

    End Function

    ''' <summary>
    ''' Returns the server's raw response body unparsed; errors from validation, token refresh or
    ''' HTTP surface as exceptions.
    ''' </summary>
    Public Function SubmitWeighmentData(data As WeighmentData) As String

        If data Is Nothing Then Throw New ArgumentNullException(NameOf(data))

        Dim apiToken As String = WeighbridgeApiSettingsStore.WeighbridgeApiToken

        ' A placeholder token is treated as missing, which forces a refresh instead of sending it
        ' to the server.
        If IsPlaceholderToken(apiToken) Then
            apiToken = String.Empty
        End If

        If String.IsNullOrWhiteSpace(apiToken) Then
            ' Any exception from RefreshToken propagates to the caller unchanged.
            RefreshToken()
            apiToken = WeighbridgeApiSettingsStore.WeighbridgeApiToken
        End If

        If String.IsNullOrWhiteSpace(apiToken) Then
            Throw New InvalidOperationException("API token is empty and refresh token did not return a new token.")
        End If

        ' Both pre-weighment images are required; the post images fall back to the pre images and
        ' the ANPR image to the pre front image, so a record with a blank PostWeighmentImageBack
        ' sends the normalized PreWeighmentImageBack in both post back keys.
        Dim preImageFront As String = NormalizeBase64Image(data.PreWeighmentImageFront, "front camera image")
        Dim preImageBack As String = NormalizeBase64Image(data.PreWeighmentImageBack, "back camera image")
        Dim postImageFront As String = NormalizeBase64Image(If(String.IsNullOrWhiteSpace(data.PostWeighmentImageFront), data.PreWeighmentImageFront, data.PostWeighmentImageFront), "post weighment image")
        Dim postImageBack As String = NormalizeBase64Image(If(String.IsNullOrWhiteSpace(data.PostWeighmentImageBack), data.PreWeighmentImageBack, data.PostWeighmentImageBack), "post back camera image")
        Dim anprCameraImage As String = NormalizeBase64Image(If(String.IsNullOrWhiteSpace(data.AnprCamera), data.PreWeighmentImageFront, data.AnprCamera), "ANPR camera image")

        ' Each image is sent under two key names with the same value (for example
        ' pre_weighment_front and pre_weighment_image_front); text fields pass through as given
        ' and Nothing serializes as null.
        Dim payload As New Dictionary(Of String, Object) From {
            {"lessee_id", data.LesseeId},
            {"weighment_data_unique_id", data.WeighmentDataUniqueId},
            {"weighment_slip_no", data.WeighmentSlipNo},
            {"weighbridge_number", data.WeighbridgeNumber},
            {"mineral_id", data.MineralId},
            {"vehicle_number", data.VehicleNumber},
            {"gross_weight_datetime", data.GrossWeightDateTime},
            {"gross_weight_in_ton", data.GrossWeightInTon},
            {"tare_weight_datetime", data.TareWeightDateTime},
            {"tare_weight_in_ton", data.TareWeightInTon},
            {"net_weight_in_ton", data.NetWeightInTon},
            {"pre_weighment_front", preImageFront},
            {"pre_weighment_back", preImageBack},
            {"post_weighment_front", postImageFront},
            {"post_weighment_back", postImageBack},
            {"pre_weighment_image_front", preImageFront},
            {"pre_weighment_image_back", preImageBack},
            {"post_weighment_image_front", postImageFront},
            {"post_weighment_image_back", postImageBack},
            {"remark", data.Remark},
            {"timestamp", data.Timestamp},
            {"rf_id_tag_id", data.RfIdTagId},
            {"anpr_vehicle", data.AnprVehicle},
            {"anpr_camera", anprCameraImage}
        }

        Return PostJson(BuildApiUrl("api/weighment/store"), payload, apiToken)

    End Function

    Private Function GetCurrentRefreshToken() As String

        If Not String.IsNullOrWhiteSpace(WeighbridgeApiSettingsStore.WeighbridgeCurrentRefreshToken) Then
            If Not IsPlaceholderToken(WeighbridgeApiSettingsStore.WeighbridgeCurrentRefreshToken) Then Return WeighbridgeApiSettingsStore.WeighbridgeCurrentRefreshToken
        End If

        Return String.Empty

    End Function

    ''' <summary>
    ''' Trims the value and matches a "YOUR_" prefix case-insensitively, so " your_token " is True;
    ''' blank input returns False, so callers must check for blank separately.
    ''' </summary>
    Private Function IsPlaceholderToken(value As String) As Boolean

        If String.IsNullOrWhiteSpace(value) Then Return False
        Return value.Trim().StartsWith("YOUR_", StringComparison.OrdinalIgnoreCase)

    End Function

    ''' <summary>
    ''' Trailing slashes on the base URL and leading slashes on the path are trimmed before joining,
    ''' so exactly one slash separates them whatever either side carries.
    ''' </summary>
    Private Function BuildApiUrl(relativePath As String) As String

        If String.IsNullOrWhiteSpace(WeighbridgeApiSettingsStore.WeighbridgeBaseUrl) Then
            Throw New InvalidOperationException("Weighbridge Base URL is empty. Save Base URL in Settings > Weighbridge API.")
        End If

        Return WeighbridgeApiSettingsStore.WeighbridgeBaseUrl.TrimEnd("/"c) & "/" & relativePath.TrimStart("/"c)

    End Function

    ''' <summary>
    ''' Returns a data URI: an existing "data:image/" prefix is kept up to and including its first
    ''' comma, otherwise "data:image/png;base64," is added, whatever the actual image format.
    ''' </summary>
    Private Function NormalizeBase64Image(value As String, fieldName As String) As String

        If String.IsNullOrWhiteSpace(value) Then Throw New InvalidOperationException($"{fieldName} is required.")

        Dim imageBase64 As String = value.Trim()
        Dim imagePrefix As String = ""
        Dim commaIndex As Integer = imageBase64.IndexOf(","c)

        If imageBase64.StartsWith("data:image/", StringComparison.OrdinalIgnoreCase) AndAlso commaIndex >= 0 Then

            imagePrefix = imageBase64.Substring(0, commaIndex + 1)
            imageBase64 = imageBase64.Substring(commaIndex + 1)

        End If

        ' Removes CR, LF and spaces so wrapped or pasted Base64 text becomes one unbroken string
        ' before validation.
        imageBase64 = imageBase64.Replace(vbCr, "").Replace(vbLf, "").Replace(" ", "")

        Try
            ' The decoded bytes are discarded; decoding only proves the text is valid Base64, and
            ' a FormatException is rethrown naming the field.
            Convert.FromBase64String(imageBase64)
        Catch ex As FormatException
            Throw New InvalidOperationException($"{fieldName} is not valid Base64.", ex)
        End Try

        If String.IsNullOrWhiteSpace(imagePrefix) Then imagePrefix = "data:image/png;base64,"
        Return imagePrefix & imageBase64

    End Function

    ''' <summary>
    ''' Posts the payload as UTF-8 JSON and returns the response body; the x-api-key header is added
    ''' only when a non-blank token is passed.
    ''' </summary>
    Private Function PostJson(url As String, payload As Dictionary(Of String, Object), apiToken As String) As String

        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/json"
        request.Accept = "application/json"

        If Not String.IsNullOrWhiteSpace(apiToken) Then request.Headers.Add("x-api-key", apiToken)

        Dim requestBytes As Byte() = Encoding.UTF8.GetBytes(JsonSerializer.Serialize(payload))
        ' ContentLength must be set before GetRequestStream is called.
        request.ContentLength = requestBytes.Length

        ' The request stream is closed before GetResponse, which sends the completed body.
        Using requestStream As Stream = request.GetRequestStream()
            requestStream.Write(requestBytes, 0, requestBytes.Length)
        End Using

        Try
            Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                Using responseStream As Stream = response.GetResponseStream()
                    Using reader As New StreamReader(responseStream)
                        Return reader.ReadToEnd()
                    End Using
                End Using
            End Using

        Catch ex As WebException
            Dim errorText As String = ReadErrorResponse(ex)
            If Not String.IsNullOrWhiteSpace(errorText) Then Throw New InvalidOperationException(errorText, ex)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing when the exception has no response or no stream; disposing ex.Response here
    ''' closes the connection.
    ''' </summary>
    Private Function ReadErrorResponse(ex As WebException) As String

        If ex Is Nothing OrElse ex.Response Is Nothing Then Return Nothing

        Using response As WebResponse = ex.Response
            Using responseStream As Stream = response.GetResponseStream()
                If responseStream Is Nothing Then Return Nothing
                Using reader As New StreamReader(responseStream)
                    Return reader.ReadToEnd()
                End Using
            End Using
        End Using

    End Function

    ''' <summary>
    ''' For text starting with "&lt;", script and style blocks are removed first so their contents
    ''' are not left behind when the remaining tags are stripped; whitespace is then collapsed, and
    ''' anything over 500 characters is cut to 500 plus "...", so 600 characters become 503.
    ''' </summary>
    Private Function SummarizeResponseText(responseText As String) As String

        If String.IsNullOrWhiteSpace(responseText) Then Return String.Empty

        Dim summary As String = responseText.Trim()

        If summary.StartsWith("<", StringComparison.Ordinal) Then
            summary = Regex.Replace(summary, "<script[\s\S]*?</script>", " ", RegexOptions.IgnoreCase)
            summary = Regex.Replace(summary, "<style[\s\S]*?</style>", " ", RegexOptions.IgnoreCase)
            summary = Regex.Replace(summary, "<[^>]+>", " ")
            summary = Regex.Replace(summary, "\s+", " ").Trim()
        End If

        If summary.Length > 500 Then summary = summary.Substring(0, 500) & "..."
        Return summary

    End Function

    ''' <summary>
    ''' Overwrites one file beside the executable on every call and returns its path, or an empty
    ''' string if any step fails, so logging never raises an exception.
    ''' </summary>
    Private Function SaveApiErrorLog(url As String, payload As Dictionary(Of String, Object), statusText As String, responseText As String) As String

        Try

            Dim logPath As String = Path.Combine(Application.StartupPath, "weighbridge_api_last_error.txt")
            Dim logText As New StringBuilder()

            logText.AppendLine("Timestamp: " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
            logText.AppendLine("URL: " & url)
            logText.AppendLine("Status: " & statusText)
            logText.AppendLine()
            logText.AppendLine("Request payload:")
            logText.AppendLine(JsonSerializer.Serialize(SanitizePayloadForLog(payload)))
            logText.AppendLine()
            logText.AppendLine("Response:")
            logText.AppendLine(If(responseText, String.Empty))

            File.WriteAllText(logPath, logText.ToString(), Encoding.UTF8)
            Return logPath
        Catch
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Builds a copy in which each image string is replaced by "[base64 length N]", keeping the log
    ''' readable; a Nothing payload yields an empty dictionary.
    ''' </summary>
    Private Function SanitizePayloadForLog(payload As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim sanitized As New Dictionary(Of String, Object)

        If payload Is Nothing Then Return sanitized

        For Each item In payload
            Dim textValue As String = TryCast(item.Value, String)

            If IsImageField(item.Key) AndAlso textValue IsNot Nothing Then
                sanitized(item.Key) = "[base64 length " & textValue.Length.ToString() & "]"
            Else
                sanitized(item.Key) = item.Value
            End If
        Next

        Return sanitized
    End Function

    ''' <summary>
    ''' Matches all nine image keys of the weighment payload (the four "_image_" keys, the four
    ''' pre/post front/back keys and anpr_camera) and none of its other keys.
    ''' </summary>
    Private Function IsImageField(key As String) As Boolean

        If String.IsNullOrWhiteSpace(key) Then Return False
        Return key.IndexOf("image", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
               key.IndexOf("weighment_front", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
               key.IndexOf("weighment_back", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
               key.Equals("anpr_camera", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Missing and null keys both yield an empty string; any other value goes through
    ''' Convert.ToString, so a numeric token_expiry of 3600 becomes "3600".
    ''' </summary>
    Private Function GetJsonValue(source As Dictionary(Of String, Object), key As String) As String

        If source Is Nothing OrElse Not source.ContainsKey(key) OrElse source(key) Is Nothing Then
            Return String.Empty
        End If

        Return Convert.ToString(source(key))
    End Function

End Module
