' Stands in for the GSTIN search API (commonapi/v1.1/search?gstin=..&action=TP): answers the
' taxpayer's record from taxpayers.json as Base64 JSON text in "data"; an unknown or malformed
' GSTIN gets status_cd 0.
Module GstSearch

    ReadOnly Taxpayers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Sub Load(path As String)
        For Each tp In JsonNode.Parse(File.ReadAllText(path)).AsArray()
            Taxpayers(tp("gstin").GetValue(Of String)()) = tp.ToJsonString()
        Next
    End Sub

    Function Search(gstin As String, action As String) As String
        Dim record As String = Nothing
        If action <> "TP" Then Return Failed("SWEB_9001", "Invalid action, only TP is served")
        If gstin Is Nothing OrElse Not Taxpayers.TryGetValue(gstin.Trim(), record) Then Return Failed("SWEB_9035", "Invalid GSTIN / UID")
        Return New JsonObject From {{"status_cd", "1"}, {"data", Convert.ToBase64String(Encoding.UTF8.GetBytes(record))}}.ToJsonString()
    End Function

    Function Failed(code As String, message As String) As String
        Return New JsonObject From {{"status_cd", "0"}, {"error", New JsonObject From {{"error_cd", code}, {"message", message}}}}.ToJsonString()
    End Function
End Module
