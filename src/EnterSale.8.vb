' Pulls ship-to details for the selected buyer, binds the token and state combos, and loads a
' pending inward record (vehicle, inward weight and saved photos) into the form. It also builds a
' weighment payload for the weighbridge API from the form's weights, selected material, and camera
' pictures, and holds helpers that resize and JPEG-encode those images. Most steps share the
' form-level connections conn and conn2, the saleCameraPanel, and the picture boxes. The API
' payload expects Button6 to have loaded the inward record and photos, Button7 to have set gross
' and net, and LoadWeighbridgeSettings to have filled the settings store first.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Drawing.Imaging
Imports System.Globalization

Partial Public Class EnterSale
    Inherits Form

    ''' <summary>
    ''' Clears every ship-to field, then fills them from the first tblshipsupdet row that matches
    ''' the buyer id and destination text. Val turns a non-numeric SelectedValue into 0. Each column
    ''' has its own Try, so a DBNull blanks only that field. Any query failure is swallowed and the
    ''' fields stay blank.
    ''' </summary>
    Sub shosipdet()

        ' Closes the shared connection first, so the conn.Open below does not throw when another
        ' routine left it open.
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        txtshippincd.Text = ""
        txtshipgstcd.Text = ""
        txtshiptradenm.Text = ""
        txtShipadd.Text = ""

        txtshiplegalnm.Text = ""
        txtshipcity.Text = ""
        Try
            ' With no grid rows, the method stops here and the ship-to fields stay cleared.
            If DataGridView1.Rows.Count = 0 Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            Dim cmd As New SqlCommand("select * from  tblshipsupdet where [buyid]=@buyid and destntn=@destntn")
            cmd.Connection = conn
            conn.Open()

            cmd.Parameters.AddWithValue("@buyid", Val(cmbBuyer.SelectedValue))
            cmd.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader
            ' Only the first matching row is used, even when several rows share this buyer and
            ' destination.
            If dr.Read Then
                Try
                    ' Assigning a DBNull to Text throws a cast exception, which the Catch turns
                    ' into an empty field.
                    txtshippincd.Text = dr("ShipPinCd")
                Catch ex As Exception
                    txtshippincd.Text = ""
                End Try
                Try
                    txtshiplegalnm.Text = dr("ShipLegalNm")
                Catch ex As Exception
                    txtshiplegalnm.Text = ""
                End Try
                Try
                    txtShipadd.Text = dr("ShippAdd1")
                Catch ex As Exception
                    txtShipadd.Text = ""
                End Try
                Try
                    txtshipcity.Text = dr("ShipCity")
                Catch ex As Exception
                    txtshipcity.Text = ""
                End Try
                Try
                    txtshiptradenm.Text = dr("ShipTradeNm")
                Catch ex As Exception
                    txtshiptradenm.Text = ""
                End Try
                Try
                    ' FindStringExact gives -1 when no state name matches, which clears the
                    ' selection. This relies on bindComboSHIPStates having filled cbshipstate by
                    ' name.
                    cbshipstate.SelectedIndex = cbshipstate.FindStringExact(dr("ShipStNm"))
                Catch ex As Exception
                    cbshipstate.SelectedIndex = -1
                End Try
                Try
                    txtshipgstcd.Text = dr("shipgstno")
                Catch ex As Exception
                    txtshipgstcd.Text = ""
                End Try
            End If
        Catch ex As Exception

        End Try

        ' Runs even after a swallowed query error, so the shared connection is closed on both
        ' paths.
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If


    End Sub

    Private Sub btnMod_Click(sender As Object, e As EventArgs) Handles btnMod.Click

    End Sub


    ''' <summary>
    ''' Reruns shotaxdet on every change to the buyer GST code, including each keystroke.
    ''' </summary>
    Private Sub txtbuygstcd_TextChanged(sender As Object, e As EventArgs) Handles txtbuygstcd.TextChanged
        shotaxdet()
    End Sub

    ''' <summary>
    ''' Finds the first occurrence of tosearch anywhere in res, so a key that also appears inside an
    ''' earlier key or value matches there. Example: res is "a":"1","stCd":"29" and tosearch is
    ''' stCd. The cut gives stCd":"29". There is no comma, so the whole tail is kept, and removing
    ''' the key, colons and quotes leaves 29. Colons and quotes inside a value are removed as well.
    ''' </summary>
    Public Function getResultStr(ByVal res As String, ByVal tosearch As String)

        Dim resStr As String
        Try
            ' If tosearch is absent, IndexOf gives -1 and Substring throws, so resStr stays
            ' Nothing. The last key has no comma after it: its value runs to the end.
            resStr = res.Substring(res.IndexOf(tosearch))
            Dim commaIndex As Integer = resStr.IndexOf(",")
            If commaIndex < 0 Then commaIndex = resStr.Length
            Dim startIndex As Integer = resStr.IndexOf(tosearch)
            resStr = resStr.Substring(startIndex, commaIndex)

            resStr = resStr.Replace(Trim(tosearch), "")
            resStr = resStr.Replace(":", "")
            resStr = resStr.Replace("""", "")


        Catch ex As Exception

        End Try
        Return resStr

    End Function
    ''' <summary>
    ''' Strips braces and brackets so nested JSON text becomes one flat comma-separated run for key
    ''' lookup, and renames stjCd to esatacd. After this, a search for stjCd no longer matches.
    ''' </summary>
    Public Function getPlainString(ByVal str As String)
        Dim cleanStr As String
        cleanStr = str.Replace("{", "")
        cleanStr = cleanStr.Replace("}", "")
        cleanStr = cleanStr.Replace("[", "")
        cleanStr = cleanStr.Replace("]", "")
        cleanStr = cleanStr.Replace("stjCd", "esatacd")
        Return cleanStr
    End Function

    ''' <summary>
    ''' Lists the current user's inward records that have neither justdt nor tared set. Each item
    ''' shows supfrm, VehNo and DailyTokenNo separated by spaces, with sno as the value. Under SQL
    ''' Server's default concatenation, a NULL in any of those three columns makes the whole display
    ''' text NULL.
    ''' </summary>
    Sub bindPenTokens()

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        Dim select1 As String
        select1 = "select [supfrm]+'   '+[VehNo]+'    '+DailyTokenNo as tokendet , sno as Id  from [tbl_saleDataMastIn]  where justdt is null and tared is null and  username=@username"

        Dim command1 As New SqlCommand(select1, conn)
        ' A Nothing username is sent as an empty string, so the query matches only rows whose
        ' username is empty.
        command1.Parameters.AddWithValue("@username", If(username, ""))
        Dim adapter1 As New SqlDataAdapter(command1)
        Dim table1 As New DataTable("Publishers3")

        ' Fill opens the closed connection itself and closes it again afterwards.
        adapter1.Fill(table1)

        Dim recordCount1 As Integer
        recordCount1 = table1.Rows.Count

        ' When no rows come back, the combo keeps whatever list it had before.
        If recordCount1 > 0 Then
            cbtkn.DataSource = table1
            cbtkn.DisplayMember = "tokendet"
            cbtkn.ValueMember = "id"
        End If

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If


    End Sub

    ''' <summary>
    ''' Binds state names for display with state codes as values, sorted by name. shosipdet selects
    ''' the state by its exact name, so this binding must happen before that lookup.
    ''' </summary>
    Sub bindComboSHIPStates()

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        Dim select1 As String
        select1 = "SELECT [statenm],statecd FROM [tblstates] ORDER BY [statenm]"
        Dim command1 As New SqlCommand(select1, conn)
        Dim adapter1 As New SqlDataAdapter(command1)
        Dim table1 As New DataTable("Publishers3")

        adapter1.Fill(table1)

        Dim recordCount1 As Integer
        recordCount1 = table1.Rows.Count

        If recordCount1 > 0 Then
            cbshipstate.DataSource = table1
            cbshipstate.DisplayMember = "statenm"
            cbshipstate.ValueMember = "statecd"
        End If

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If


    End Sub

    ''' <summary>
    ''' Creates the panel only once and wires it to the two live preview boxes; later calls reuse
    ''' it. Streams are restarted on every call.
    ''' </summary>
    Private Sub AttachSaleCameraPanel()
        If saleCameraPanel Is Nothing Then
            saleCameraPanel = New CpPlusCameraPanel()
            saleCameraPanel.SetPreviewBoxes(enterSaleCameraBox1, enterSaleCameraBox2)
        End If
        saleCameraPanel.StartStreams()
    End Sub

    Private Sub StopSaleCameraPanel()
        If saleCameraPanel IsNot Nothing Then
            saleCameraPanel.StopStreams()
        End If
    End Sub

    ''' <summary>
    ''' Streams start only when the settings dialog closes with OK.
    ''' </summary>
    Private Sub btnCpPlusCameraMaster_Click(sender As Object, e As EventArgs) Handles btnCpPlusCameraMaster.Click
        Using cameraSettingsForm As New CpPlusCameraSettingsForm()
            If cameraSettingsForm.ShowDialog(Me) = DialogResult.OK Then
                AttachSaleCameraPanel()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Settings are reloaded whatever the dialog returns, so a cancelled dialog still re-applies
    ''' the stored values.
    ''' </summary>
    Private Sub btnWeighbridgeApiMaster_Click(sender As Object, e As EventArgs) Handles btnWeighbridgeApiMaster.Click
        Using apiSettingsForm As New WeighbridgeApiSettingsForm()
            apiSettingsForm.ShowDialog(Me)
        End Using
        LoadWeighbridgeSettings()
    End Sub

    ''' <summary>
    ''' Validation errors thrown by BuildCurrentWeighmentPayload, such as a missing vehicle or
    ''' images, show up here as an API Error message; nothing is sent in that case.
    ''' </summary>
    Private Sub btnWeighbridgeApiTest_Click(sender As Object, e As EventArgs) Handles btnWeighbridgeApiTest.Click
        Try
            LoadWeighbridgeSettings()
            Dim responseText As String = WeighbridgeApiService.SubmitWeighmentData(BuildCurrentWeighmentPayload())
            MessageBox.Show("API Response: " & responseText)
        Catch ex As Exception
            MessageBox.Show("API Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the stored settings into the shared store. BuildCurrentWeighmentPayload reads the
    ''' lessee id, weighbridge number and default mineral id from that store.
    ''' </summary>
    Private Sub LoadWeighbridgeSettings()
        Dim settings As WeighbridgeApiSettingsData = WeighbridgeApiSettingsStore.LoadSettings()
        WeighbridgeApiSettingsStore.ApplySettings(settings)
    End Sub

    ''' <summary>
    ''' Builds the API record from the form. All three weights are scaled by 0.1 through
    ''' NormalizeApiWeightText. A missing gross is derived as tare + net, and a missing net as gross
    ''' - tare. It throws InvalidOperationException when the vehicle, gross weight, either live
    ''' image or the mineral id is missing.
    ''' </summary>
    Private Function BuildCurrentWeighmentPayload() As WeighmentData
        Dim nowValue As DateTime = DateTime.Now
        ' Uses the invoice number as the slip source, or else a 15-digit timestamp when the
        ' invoice box is blank.
        Dim sourceId As String = If(String.IsNullOrWhiteSpace(txtInvNo.Text), nowValue.ToString("yyMMddHHmmssfff"), txtInvNo.Text.Trim())
        Dim vehicleNumber As String = txtvehno.Text.Trim().ToUpperInvariant()

        If String.IsNullOrWhiteSpace(vehicleNumber) Then
            Throw New InvalidOperationException("Vehicle number is required.")
        End If

        ' Example: tare "12500" becomes 1250, net "30000" becomes 3000, and an empty gross label
        ' gives "". The gross fallback below then gives 1250 + 3000 = 4250.
        Dim tareWeight As String = NormalizeApiWeightText(txtemptwt.Text)
        Dim netWeight As String = NormalizeApiWeightText(txtwt.Text)
        Dim grossWeight As String = NormalizeApiWeightText(lblgrosswt.Text)

        If String.IsNullOrWhiteSpace(grossWeight) OrElse ParseApiWeightValue(grossWeight) <= 0D Then
            grossWeight = FormatApiWeightText(ParseApiWeightValue(tareWeight) + ParseApiWeightValue(netWeight))
        End If

        ' Example: gross 4250, tare 1250 and a blank net give 4250 - 1250 = 3000.
        If String.IsNullOrWhiteSpace(netWeight) OrElse ParseApiWeightValue(netWeight) <= 0D Then
            netWeight = FormatApiWeightText(ParseApiWeightValue(grossWeight) - ParseApiWeightValue(tareWeight))
        End If

        If String.IsNullOrWhiteSpace(tareWeight) Then tareWeight = "0"
        ' A negative derived net, which happens when tare exceeds gross, is sent as "0".
        If String.IsNullOrWhiteSpace(netWeight) OrElse ParseApiWeightValue(netWeight) < 0D Then netWeight = "0"
        If ParseApiWeightValue(grossWeight) <= 0D Then
            Throw New InvalidOperationException("Gross weight is required.")
        End If

        ' Pre-weighment images come from the photos saved at inward weighing and loaded by
        ' Button6. Post-weighment images come from the live preview boxes. All four are JPEG data
        ' URIs.
        Dim preImageFront As String = GetPictureBoxImageBase64(saleInSavedImageBox1)
        Dim preImageBack As String = GetPictureBoxImageBase64(saleInSavedImageBox2)
        Dim postImageFront As String = GetPictureBoxImageBase64(enterSaleCameraBox1)
        Dim postImageBack As String = GetPictureBoxImageBase64(enterSaleCameraBox2)

        ' When no inward photo is loaded, the live image doubles as the pre-weighment image, so
        ' only the two live images are required.
        If String.IsNullOrWhiteSpace(preImageFront) Then preImageFront = postImageFront
        If String.IsNullOrWhiteSpace(preImageBack) Then preImageBack = postImageBack

        If String.IsNullOrWhiteSpace(postImageFront) OrElse String.IsNullOrWhiteSpace(postImageBack) Then
            Throw New InvalidOperationException("Both live camera images are required before submit.")
        End If

        Dim mineralId As String = GetSelectedMineralId()
        If String.IsNullOrWhiteSpace(mineralId) Then
            Throw New InvalidOperationException("Mineral id is required.")
        End If

        ' Example: "INV-00123" gives unique id INV00123 (alphanumerics only, last 20 kept) and
        ' slip number INV-00123 (first 20 kept).
        Dim weighmentDataUniqueId As String = SafeApiUniqueId(sourceId, nowValue)
        Dim weighmentSlipNo As String = SafeApiText(sourceId, 20)

        ' Gross and tare timestamps are the same moment, and AnprCamera reuses the front live
        ' image.
        Return New WeighmentData() With {
            .LesseeId = WeighbridgeApiSettingsStore.WeighbridgeLesseeId,
            .WeighmentDataUniqueId = weighmentDataUniqueId,
            .WeighmentSlipNo = weighmentSlipNo,
            .WeighbridgeNumber = WeighbridgeApiSettingsStore.WeighbridgeNo,
            .MineralId = mineralId,
            .VehicleNumber = vehicleNumber,
            .GrossWeightDateTime = nowValue.ToString("yyyy-MM-ddTHH:mm:ss"),
            .GrossWeightInTon = grossWeight,
            .TareWeightDateTime = nowValue.ToString("yyyy-MM-ddTHH:mm:ss"),
            .TareWeightInTon = tareWeight,
            .NetWeightInTon = netWeight,
            .PreWeighmentImageFront = preImageFront,
            .PreWeighmentImageBack = preImageBack,
            .PostWeighmentImageFront = postImageFront,
            .PostWeighmentImageBack = postImageBack,
            .Remark = "enter sale weighment data",
            .Timestamp = nowValue.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture),
            .RfIdTagId = "",
            .AnprVehicle = vehicleNumber,
            .AnprCamera = postImageFront
        }
    End Function

    ''' <summary>
    ''' Prefers the panel's own frame and falls back to the preview box. Both paths return raw
    ''' base64 at most 320x180, with no data URI prefix, unlike GetPictureBoxImageBase64.
    ''' </summary>
    Private Function GetCameraImageBase64(cameraIndex As Integer) As String
        If saleCameraPanel IsNot Nothing Then
            Dim imageBase64 As String = saleCameraPanel.GetCameraImageBase64(cameraIndex)
            If Not String.IsNullOrWhiteSpace(imageBase64) Then
                Return CompressApiImageBase64(imageBase64)
            End If
        End If

        Dim preview As PictureBox = If(cameraIndex = 2, enterSaleCameraBox2, enterSaleCameraBox1)
        If preview Is Nothing OrElse preview.Image Is Nothing Then Return String.Empty

        ' Encodes a copy of the preview image, so the box's current image is not saved directly.
        Using img = New Bitmap(preview.Image)
            Return CompressApiImageBase64(ImageToBase64(img))
        End Using
    End Function

    ''' <summary>
    ''' Returns an empty string for a missing box or image. BuildCurrentWeighmentPayload treats that
    ''' as "no image".
    ''' </summary>
    Private Function GetPictureBoxImageBase64(picture As PictureBox) As String
        If picture Is Nothing OrElse picture.Image Is Nothing Then Return String.Empty

        Using img = New Bitmap(picture.Image)
            Return ImageToCompressedJpegBase64DataUri(img)
        End Using
    End Function

    ''' <summary>
    ''' Scales the image to fit within ApiImageMaxWidth x ApiImageMaxHeight, keeping the aspect
    ''' ratio. It paints onto a white background so transparent areas come out white in the JPEG,
    ''' then adds the data:image/jpeg prefix.
    ''' </summary>
    Private Function ImageToCompressedJpegBase64DataUri(source As Image) As String
        If source Is Nothing Then Return String.Empty

        Dim size As Size = GetCompressedImageSize(source.Size, ApiImageMaxWidth, ApiImageMaxHeight)
        Using resized = New Bitmap(size.Width, size.Height)
            resized.SetResolution(96, 96)
            Using graphics As Graphics = Graphics.FromImage(resized)
                graphics.Clear(Color.White)
                graphics.CompositingQuality = Drawing2D.CompositingQuality.HighSpeed
                graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                graphics.DrawImage(source, New Rectangle(0, 0, size.Width, size.Height))
            End Using

            Using ms = New MemoryStream()
                SaveJpeg(resized, ms, ApiImageJpegQuality)
                Return "data:image/jpeg;base64," & Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Uses the encoder's default JPEG quality, with no quality setting.
    ''' </summary>
    Private Function ImageToBase64(image As Image) As String
        Using ms = New MemoryStream()
            image.Save(ms, ImageFormat.Jpeg)
            Return Convert.ToBase64String(ms.ToArray())
        End Using
    End Function

    ''' <summary>
    ''' Accepts raw base64 or a data URI; everything up to the first comma is dropped. Invalid
    ''' base64 or bytes that are not an image make the Convert or Bitmap call throw. The result is
    ''' re-encoded at most 320x180.
    ''' </summary>
    Private Function CompressApiImageBase64(base64Image As String) As String
        If String.IsNullOrWhiteSpace(base64Image) Then Return String.Empty

        Dim source As String = base64Image.Trim()
        Dim commaIndex As Integer = source.IndexOf(","c)
        If commaIndex >= 0 Then
            source = source.Substring(commaIndex + 1)
        End If

        Dim originalBytes() As Byte = Convert.FromBase64String(source)

        Using originalStream = New MemoryStream(originalBytes)
            Using originalBitmap = New Bitmap(originalStream)
                Using resizedBitmap As Bitmap = ResizeBitmapForApi(originalBitmap)
                    Using outputStream = New MemoryStream()
                        SaveJpegForApi(resizedBitmap, outputStream, ApiImageJpegQuality)
                        Return Convert.ToBase64String(outputStream.ToArray())
                    End Using
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The scale is the smaller of the two fit ratios, capped at 1 so images are never enlarged.
    ''' Example: 1920x1080 into a 640x480 box gives min(0.333, 0.444) = 0.333 and a size of 640x360.
    ''' A zero or negative size returns the whole box.
    ''' </summary>
    Private Function GetCompressedImageSize(originalSize As Size, maxWidth As Integer, maxHeight As Integer) As Size
        If originalSize.Width <= 0 OrElse originalSize.Height <= 0 Then
            Return New Size(maxWidth, maxHeight)
        End If

        Dim ratio As Decimal = Math.Min(CDec(maxWidth) / originalSize.Width, CDec(maxHeight) / originalSize.Height)
        If ratio > 1D Then ratio = 1D

        Dim width As Integer = Math.Max(1, CInt(Math.Round(originalSize.Width * ratio)))
        Dim height As Integer = Math.Max(1, CInt(Math.Round(originalSize.Height * ratio)))
        Return New Size(width, height)
    End Function

    ''' <summary>
    ''' Fits the image into a fixed 320x180 box without enlarging it. Example: 1280x720 gives 0.25
    ''' and 320x180; 1000x1000 gives 0.18 and 180x180. The caller owns and disposes the returned
    ''' bitmap.
    ''' </summary>
    Private Function ResizeBitmapForApi(source As Bitmap) As Bitmap
        Dim ratio As Double = Math.Min(320.0R / source.Width, 180.0R / source.Height)
        If ratio > 1.0R Then ratio = 1.0R

        Dim width As Integer = Math.Max(1, CInt(source.Width * ratio))
        Dim height As Integer = Math.Max(1, CInt(source.Height * ratio))
        Dim result As New Bitmap(width, height)

        Using graphics As Graphics = Graphics.FromImage(result)
            graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            graphics.DrawImage(source, 0, 0, width, height)
        End Using

        Return result
    End Function

    ''' <summary>
    ''' Looks up the JPEG codec so the quality parameter can be applied. If no codec is found, it
    ''' saves at the default quality instead.
    ''' </summary>
    Private Sub SaveJpegForApi(image As Bitmap, stream As Stream, quality As Long)
        Dim jpegEncoder As ImageCodecInfo = Nothing
        Dim encoders As ImageCodecInfo() = ImageCodecInfo.GetImageEncoders()

        For Each encoder As ImageCodecInfo In encoders
            If encoder.FormatID = ImageFormat.Jpeg.Guid Then
                jpegEncoder = encoder
                Exit For
            End If
        Next

        If jpegEncoder Is Nothing Then
            image.Save(stream, ImageFormat.Jpeg)
            Return
        End If

        Using parameters As New EncoderParameters(1)
            parameters.Param(0) = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, quality)
            image.Save(stream, jpegEncoder, parameters)
        End Using
    End Sub

    ''' <summary>
    ''' Same as SaveJpegForApi but takes any Image, so the Bitmap drawn in
    ''' ImageToCompressedJpegBase64DataUri can be passed directly.
    ''' </summary>
    Private Sub SaveJpeg(image As Image, stream As Stream, quality As Long)
        Dim jpegEncoder As ImageCodecInfo = Nothing
        Dim encoders As ImageCodecInfo() = ImageCodecInfo.GetImageEncoders()

        For Each encoder As ImageCodecInfo In encoders
            If encoder.FormatID = ImageFormat.Jpeg.Guid Then
                jpegEncoder = encoder
                Exit For
            End If
        Next

        If jpegEncoder Is Nothing Then
            image.Save(stream, ImageFormat.Jpeg)
            Return
        End If

        Using parameters As New EncoderParameters(1)
            parameters.Param(0) = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, quality)
            image.Save(stream, jpegEncoder, parameters)
        End Using
    End Sub

    ''' <summary>
    ''' Saves both live preview images as JPEG files in a fixed folder, creating the folder if it
    ''' does not exist. The returned pair holds the file paths, with "" for a box that had no image.
    ''' </summary>
    Private Function SaveEnterSaleOutImagesToPositron() As String()
        Dim outputImages(1) As String

        Const positronPath As String = "D:\finbook"
        If Not Directory.Exists(positronPath) Then
            Directory.CreateDirectory(positronPath)
        End If

        ' Both files share one millisecond timestamp, which pairs them by name. Two calls in the
        ' same millisecond write to the same names.
        Dim imageTimestamp As String = DateTime.Now.ToString("yyyyMMddHHmmssfff")
        outputImages(0) = Path.Combine(positronPath, imageTimestamp & "_out1.jpeg")
        outputImages(1) = Path.Combine(positronPath, imageTimestamp & "_out2.jpeg")

        If Not SavePositronPictureBoxImage(enterSaleCameraBox1, outputImages(0)) Then
            outputImages(0) = ""
        End If

        If Not SavePositronPictureBoxImage(enterSaleCameraBox2, outputImages(1)) Then
            outputImages(1) = ""
        End If

        Return outputImages
    End Function

    ''' <summary>
    ''' Returns False without touching the disk when the box is empty. FileMode.Create replaces any
    ''' existing file at that path.
    ''' </summary>
    Private Function SavePositronPictureBoxImage(source As PictureBox, filePath As String) As Boolean
        If source Is Nothing OrElse source.Image Is Nothing Then
            Return False
        End If

        Using original As New Bitmap(source.Image)
            Using resizedImage As Bitmap = ResizeBitmapForPositron(original)
                Using stream As New FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.None)
                    SaveJpegForApi(resizedImage, stream, PositronImageJpegQuality)
                End Using
            End Using
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Images within the max-width and max-height constants are copied at their own size. Larger
    ''' ones are fit into 1024x768; for example, 2048x1536 gives 0.5 and 1024x768.
    ''' </summary>
    Private Function ResizeBitmapForPositron(source As Bitmap) As Bitmap
        If source.Width <= PositronImageMaxWidth AndAlso source.Height <= PositronImageMaxHeight Then
            Return New Bitmap(CType(source, Image))
        End If

        Dim widthRatio As Double = 1024.0R / source.Width
        Dim heightRatio As Double = 768.0R / source.Height
        Dim ratio As Double = Math.Min(widthRatio, heightRatio)
        Dim width As Integer = Math.Max(1, CInt(source.Width * ratio))
        Dim height As Integer = Math.Max(1, CInt(source.Height * ratio))
        Dim result As New Bitmap(width, height)

        Using graphics As Graphics = Graphics.FromImage(result)
            graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            graphics.DrawImage(source, 0, 0, width, height)
        End Using

        Return result
    End Function

    ''' <summary>
    ''' A DataRowView as SelectedValue means the combo has no value column bound yet, so it is
    ''' ignored. An empty or unreadable value falls back to the store's default mineral id.
    ''' </summary>
    Private Function GetSelectedMineralId() As String
        Dim mineralId As String = ""

        Try
            If cmbMatrl IsNot Nothing AndAlso cmbMatrl.SelectedValue IsNot Nothing Then
                Dim selectedValue As Object = cmbMatrl.SelectedValue
                If Not TypeOf selectedValue Is DataRowView Then
                    mineralId = selectedValue.ToString().Trim()
                End If
            End If
        Catch
            mineralId = ""
        End Try

        If String.IsNullOrWhiteSpace(mineralId) Then
            mineralId = WeighbridgeApiSettingsStore.WeighbridgeMineralId
        End If

        Return mineralId
    End Function

    ''' <summary>
    ''' Keeps only letters and digits; for example, "A/B-12" becomes AB12. If nothing is left, it
    ''' uses the timestamp. Values over 20 characters keep their last 20, so trailing serial digits
    ''' survive.
    ''' </summary>
    Private Function SafeApiUniqueId(value As String, nowValue As DateTime) As String
        Dim cleanValue As String = Regex.Replace(If(value, String.Empty), "[^A-Za-z0-9]", "")
        If String.IsNullOrWhiteSpace(cleanValue) Then cleanValue = nowValue.ToString("yyMMddHHmmssfff")
        If cleanValue.Length > 20 Then cleanValue = cleanValue.Substring(cleanValue.Length - 20)
        Return cleanValue
    End Function

    ''' <summary>
    ''' Line breaks become spaces so the slip number stays on one line, and a maxLength of 0 or less
    ''' means no limit.
    ''' </summary>
    Private Function SafeApiText(value As String, maxLength As Integer) As String
        Dim cleanValue As String = If(value, String.Empty).Trim().Replace(vbCr, " ").Replace(vbLf, " ")
        If maxLength > 0 AndAlso cleanValue.Length > maxLength Then
            cleanValue = cleanValue.Substring(0, maxLength)
        End If
        Return cleanValue
    End Function

    ''' <summary>
    ''' Tries the current culture first, then invariant, and scales the result by 0.1, so "12500"
    ''' becomes "1250". NumberStyles.Any also accepts thousands separators and currency signs.
    ''' Unparseable or empty text gives "".
    ''' </summary>
    Private Function NormalizeApiWeightText(value As String) As String
        Dim parsedValue As Decimal
        If Not Decimal.TryParse((If(value, String.Empty)).Trim(), NumberStyles.Any, CultureInfo.CurrentCulture, parsedValue) AndAlso
           Not Decimal.TryParse((If(value, String.Empty)).Trim(), NumberStyles.Any, CultureInfo.InvariantCulture, parsedValue) Then
            Return ""
        End If

        Return FormatApiWeightText(parsedValue * 0.1D)
    End Function

    ''' <summary>
    ''' Tries invariant first, because FormatApiWeightText writes invariant text. Anything
    ''' unparseable counts as 0, which drives the fallbacks and checks in
    ''' BuildCurrentWeighmentPayload.
    ''' </summary>
    Private Function ParseApiWeightValue(value As String) As Decimal
        Dim parsedValue As Decimal
        If Decimal.TryParse((If(value, String.Empty)).Trim(), NumberStyles.Any, CultureInfo.InvariantCulture, parsedValue) Then
            Return parsedValue
        End If

        If Decimal.TryParse((If(value, String.Empty)).Trim(), NumberStyles.Any, CultureInfo.CurrentCulture, parsedValue) Then
            Return parsedValue
        End If

        Return 0D
    End Function

    ''' <summary>
    ''' Loads the token selected in cbtkn, but only while it is still open and belongs to this user.
    ''' It fills the vehicle number, puts the inward weight in the tare box, loads the saved inward
    ''' photos, and selects the buyer. Errors on individual fields or on the query are ignored. It
    ''' uses the shared conn2, cmd2 and dr.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        Try
            cmd2 = New SqlCommand("SELECT   * from tbl_saleDataMastIn where sno=@sno and justdt is null and tared is null and  username=@username ", conn2)
            cmd2.Parameters.AddWithValue("@sno", Val(cbtkn.SelectedValue))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()

            dr = cmd2.ExecuteReader
            If dr.Read Then
                Try
                    txtvehno.Text = dr("VehNo")
                Catch ex As Exception

                End Try
                Try
                    txtemptwt.Text = dr("InWt")
                Catch ex As Exception

                End Try

                ' A NULL, blank or unloadable path clears the box, so a previous token's photo is
                ' not sent as this record's pre-weighment image.
                If IsDBNull(dr("InImgPath1")) = False Then
                    Dim imagePath01 As String = dr("InImgPath1").ToString().Trim()

                    If Not imagePath01 = "" Then
                        Try
                            ' These boxes supply the pre-weighment images for the payload.
                            saleInSavedImageBox1.Load(imagePath01)
                        Catch ex As Exception
                            saleInSavedImageBox1.Image = Nothing
                        End Try
                    Else
                        saleInSavedImageBox1.Image = Nothing
                    End If
                Else
                    saleInSavedImageBox1.Image = Nothing
                End If

                If IsDBNull(dr("InImgPath2")) = False Then
                    Dim imagePath02 As String = dr("InImgPath2").ToString().Trim()

                    If Not imagePath02 = "" Then
                        Try
                            saleInSavedImageBox2.Load(imagePath02)
                        Catch ex As Exception
                            saleInSavedImageBox2.Image = Nothing
                        End Try
                    Else
                        saleInSavedImageBox2.Image = Nothing
                    End If
                Else
                    saleInSavedImageBox2.Image = Nothing
                End If

                Try
                    ' Selects the buyer whose name exactly equals supfrm. A DBNull throws and is
                    ' ignored, leaving the earlier selection.
                    cmbBuyer.SelectedIndex = cmbBuyer.FindStringExact(dr("supfrm"))
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try

        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If

    End Sub

    ''' <summary>
    ''' Takes the live weight, first requesting a port reading when the box is empty. It copies the
    ''' weight into the display box and the gross label, then sets net = gross - tare. Example:
    ''' 42000 - 12500 = 29500. Val stops at the first non-numeric character, so "42,000" reads as
    ''' 42.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        If String.IsNullOrWhiteSpace(txtkwt2.Text) Then
            UpdateCurrentPortWeight()
        End If

        txtkaantawt.Text = txtkwt2.Text
        lblgrosswt.Text = txtkwt2.Text
        txtwt.Text = Val(lblgrosswt.Text) - Val(txtemptwt.Text)
    End Sub

    ''' <summary>
    ''' Writes up to three decimals with an invariant dot and no trailing zeros. For example, 4250.0
    ''' becomes "4250" and 1250.50 becomes "1250.5".
    ''' </summary>
    Private Function FormatApiWeightText(weight As Decimal) As String
        Return weight.ToString("0.###", CultureInfo.InvariantCulture)
    End Function
End Class
