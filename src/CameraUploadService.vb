' Sends a local camera image to an HTTP upload handler as a POST and returns the name the image
' was stored under. The entry number, camera name, image name, file name and media base address
' all travel in the query string. The handler and media addresses come from app settings and fall
' back to built-in constants. TLS 1.2 is switched on before the request. A server error that
' carries a response body, or an HTML page returned in place of a normal reply, is raised as an
' InvalidOperationException.
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text

Public Module CameraUploadService
    Private Const DefaultCameraMediaBaseUrl As String = "http://203.0.113.10/CameraServer/media"
    Private Const DefaultCameraUploadApiUrl As String = "http://203.0.113.10/CameraServer/CameraUpload.ashx"

    ''' <summary>
    ''' Passing Nothing as the saved name makes the full overload use the local file's base name.
    ''' </summary>
    Public Function UploadImage(localFilePath As String, entryNo As String, cameraName As String) As String
        Return UploadImage(localFilePath, entryNo, cameraName, Nothing)
    End Function

    Public Function UploadImage(localFilePath As String, entryNo As String, cameraName As String, savedImageName As String) As String
        If String.IsNullOrWhiteSpace(localFilePath) OrElse Not File.Exists(localFilePath) Then
            Throw New FileNotFoundException("Camera image file not found.", localFilePath)
        End If

        ' Example: a local file cap01.jpg with savedImageName " A7 " gives imageName "A7" and
        ' fileName "A7.jpg", because the extension always comes from the local file.
        Dim imageName = If(String.IsNullOrWhiteSpace(savedImageName), Path.GetFileNameWithoutExtension(localFilePath), savedImageName.Trim())
        Dim fileName = imageName & Path.GetExtension(localFilePath)
        Dim uploadUrl = GetAppSetting("CameraUploadApiUrl", DefaultCameraUploadApiUrl)
        Dim mediaBaseUrl = GetAppSetting("CameraMediaBaseUrl", DefaultCameraMediaBaseUrl)
        ' Each value is escaped for the URL, and a null entry number or camera name is sent as an
        ' empty value instead of failing.
        Dim query = "?entryNo=" & Uri.EscapeDataString(If(entryNo, String.Empty)) &
                    "&cameraName=" & Uri.EscapeDataString(If(cameraName, String.Empty)) &
                    "&imageName=" & Uri.EscapeDataString(imageName) &
                    "&fileName=" & Uri.EscapeDataString(fileName) &
                    "&mediaPath=" & Uri.EscapeDataString(mediaBaseUrl)

        EnableTls12()

        Using client = New WebClient()
            Dim responseBytes As Byte()
            Try
                responseBytes = client.UploadFile(uploadUrl & query, "POST", localFilePath)
            Catch ex As WebException
                Dim responseMessage = ReadWebExceptionResponse(ex)
                If Not String.IsNullOrWhiteSpace(responseMessage) Then
                    Throw New InvalidOperationException(responseMessage, ex)
                End If
                ' When the error response has no readable body, the original WebException is
                ' rethrown unchanged.
                Throw
            End Try

            Dim response = Encoding.UTF8.GetString(responseBytes).Trim()
            ' A reply with a successful status but an HTML body is treated as a failure, since it
            ' means the configured address served a page instead of reaching the handler.
            If response.StartsWith("<!DOCTYPE", StringComparison.OrdinalIgnoreCase) OrElse response.StartsWith("<html", StringComparison.OrdinalIgnoreCase) Then
                Throw New InvalidOperationException("Server returned an HTML page instead of upload success. Check CameraUploadApiUrl: " & uploadUrl)
            End If
        End Using

        Return imageName
    End Function

    ''' <summary>
    ''' ORs Tls12 into the process-wide protocol set, so protocols already enabled stay enabled, and
    ''' any error from the assignment is ignored.
    ''' </summary>
    Private Sub EnableTls12()
        Try
            ServicePointManager.SecurityProtocol = ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls12
        Catch
        End Try
    End Sub

    Private Function GetAppSetting(key As String, defaultValue As String) As String
        Dim value = ConfigurationManager.AppSettings(key)
        Return If(String.IsNullOrWhiteSpace(value), defaultValue, value.Trim())
    End Function

    ''' <summary>
    ''' Returns the trimmed body of the error response, or an empty string when there is no
    ''' response, no stream or reading fails, so the caller can decide whether to wrap the exception
    ''' or rethrow it.
    ''' </summary>
    Private Function ReadWebExceptionResponse(ex As WebException) As String
        If ex.Response Is Nothing Then
            Return String.Empty
        End If

        Try
            Using stream = ex.Response.GetResponseStream()
                If stream Is Nothing Then
                    Return String.Empty
                End If
                Using reader = New StreamReader(stream)
                    Return reader.ReadToEnd().Trim()
                End Using
            End Using
        Catch
            Return String.Empty
        End Try
    End Function
End Module
