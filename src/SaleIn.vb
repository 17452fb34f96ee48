' Records a vehicle's incoming weight at a weighbridge, together with two camera snapshots and the
' chosen supplier. A timer polls the serial port, carries cut-off readings over to the next tick,
' and turns the last number in the raw text box into the weight shown in txtkwt2. Get Weight
' copies that value to txtkaantawt. Save runs its checks, writes both camera previews to disk as
' resized JPEGs, then inserts one row holding the weight and file paths inside a transaction.
' Loading the form starts the cameras, fills the supplier list and opens the port without error
' pop-ups; closing the form shuts all three down.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO.Ports
Imports System.Text.RegularExpressions

Public Class SaleIn
   Inherits System.Windows.Forms.Form
   ''' <summary>
   ''' Last weight parsed from the scale, already divided by 100 and rounded, kept as text.
   ''' </summary>
   Dim currentPortWeightText As String = String.Empty
   Private runtimeCameraPanel As CpPlusCameraPanel
   Private m_currentPageIndex As Integer
   Private m_streams As IList(Of Stream)
   Private saleCameraPanel As CpPlusCameraPanel
   Private Const ApiImageMaxWidth As Integer = 320
   Private Const ApiImageMaxHeight As Integer = 180
   Private Const ApiImageJpegQuality As Long = 30
   ''' <summary>
   ''' Snapshots larger than 1024x768 are scaled down to fit inside it before they are saved.
   ''' </summary>
   Private Const LanvalinImageMaxWidth As Integer = 1024
   Private Const LanvalinImageMaxHeight As Integer = 768
   Private Const LanvalinImageJpegQuality As Long = 70
   Dim dr As SqlDataReader
   Dim cmd1, cmd2, cmd, cmd3, cmd6, cmdsql, cmdsql2, cmdsqlveh As SqlCommand
   Dim bindingSource1 As New BindingSource()
   Dim dataAdapter As New SqlDataAdapter()
   Dim trdtId As String
   Dim vatrate As Double
   Dim fy As String
   Dim nowyr, nowyr1
   Public conn2 As New SqlClient.SqlConnection(connstr)
   Public conn As New SqlClient.SqlConnection(connstr)
   Dim errint As Double = 0
   Dim vchtyp As String = ""
   Dim msg, title As String
   Dim timelt, wtlimit As Object
   Dim style As MsgBoxStyle
   Dim response As MsgBoxResult
   Dim dostr As Integer = 0
   Dim DataReader, DataReader2, DataReaderveh As SqlClient.SqlDataReader
   Dim dttime As DateTime
   Dim value2
   Dim valdt As Double = 0
   Dim unikvchno As Double = 0
   Dim intCommPort, intBaud, intData As Integer
   Dim SQL As String
   ''' <summary>
   ''' Fills the supplier combo with the current user's suppliers, sorted by name. Save later reads
   ''' the name from Text and the sno key from SelectedValue. When no rows come back, DataSource is
   ''' left as it was.
   ''' </summary>
   Public Sub bindComboStates()
      If conn.State = ConnectionState.Open Then conn.Close()
      Dim str As String = "SELECT [supfrm],sno FROM [tblsupdet2] where username=@username ORDER BY supfrm"
      Dim comm As New SqlCommand(str, conn)
      comm.Parameters.AddWithValue("@username", username)
      Dim da As New SqlDataAdapter(comm)
      Dim dt3 As New DataTable("Publishers3")
      da.Fill(dt3)
      Dim rowsCount As Integer = dt3.Rows.Count
      If rowsCount > 0 Then
         cmbBuyer.DataSource = dt3
         cmbBuyer.DisplayMember = "supfrm"
         cmbBuyer.ValueMember = "sno"
      End If
      If conn.State = ConnectionState.Open Then conn.Close()
   End Sub
   Private Sub SaleIn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      StartSaleInCameraStreams()

      bindComboStates()
      RestartWeightPort(False)
   End Sub
   Private Sub SaleIn_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
      ' The timer is stopped before the port closes, so no tick reads from a port that is closing.
      tmrread.Enabled = False

      Try
         If SerialPort1.IsOpen Then SerialPort1.Close()
      Catch ex As Exception
      End Try

      If runtimeCameraPanel IsNot Nothing Then
         runtimeCameraPanel.StopStreams()
      End If
      ' Turns the main form's Sale In menu entry back on when this form closes.
      frmMain.SaleInToolStripMenuItem.Enabled = True
   End Sub
   Private Sub StartSaleInCameraStreams()
      ' A new panel is created only when there is none or the old one was disposed, and it is
      ' bound to the two preview boxes. Existing streams are simply started again, which is how
      ' new camera settings take effect.
      If runtimeCameraPanel Is Nothing OrElse runtimeCameraPanel.IsDisposed Then
         runtimeCameraPanel = New CpPlusCameraPanel()
         runtimeCameraPanel.SetPreviewBoxes(picSaleInCamera1, picSaleInCamera2)
      End If

      runtimeCameraPanel.StartStreams()
   End Sub
   Private Function ReceiveSerialData() As String
      Try
         ' A closed port or any read error gives an empty string, which the timer treats as "no
         ' data this tick".
         If SerialPort1 Is Nothing OrElse Not SerialPort1.IsOpen Then Return ""

         Dim text = SerialPort1.ReadExisting()
         If text Is Nothing Then Return ""

         Return text
      Catch ex As TimeoutException
         Return ""
      Catch ex As Exception
         Return ""
      End Try
   End Function
   ''' <summary>
   ''' Digits, with an optional sign, that ended the previous chunk and may be the start of a longer
   ''' number.
   ''' </summary>
   Private scalePendingText As String = ""
   Private Sub tmrread_Tick(sender As Object, e As EventArgs) Handles tmrread.Tick
      Dim Mydata = ReceiveSerialData()
      If String.IsNullOrEmpty(Mydata) Then Return

      ' A reading cut short at the end of the data waits for the rest in the next tick.
      Mydata = scalePendingText & Mydata
      ' Example: with nothing pending and a chunk of "+00123k+004", the trailing "+004" is kept
      ' back and "+00123k" is processed. The next chunk is added after "+004".
      scalePendingText = Regex.Match(Mydata, "[+-]?\d*\z").Value
      Mydata = Mydata.Substring(0, Mydata.Length - scalePendingText.Length)
      If Mydata = "" Then Return

      textbox2.Text += Mydata & " "

      Dim M1 As String
      M1 = Regex.Replace(Mydata, "k", "")
      ' Assigning Text raises TextChanged, which also parses the weight. After this only the
      ' latest complete readings, minus "k" characters, stay in the box.
      textbox2.Text = M1
      textbox2.SelectionStart = textbox2.Text.Length
      UpdateCurrentPortWeight()
   End Sub
   Private Sub textbox2_TextChanged(sender As Object, e As EventArgs) Handles textbox2.TextChanged
      UpdateCurrentPortWeight()
   End Sub
   Private Sub UpdateCurrentPortWeight()
      Dim b As String() = textbox2.Text.Split(" "c)
      If b.Length = 0 Then Return

      ' Uses the last run of digits in the box. For "+00123" that is "00123", and 123 × 0.01 =
      ' 1.23 rounds to 1. Math.Round rounds halves to even by default, so 250 gives 2.
      Dim mc As MatchCollection = Regex.Matches(textbox2.Text, "\d+")
      If mc.Count = 0 Then Return

      Dim str As String = mc(mc.Count - 1).Value

      Try
         ' A number too large for CDbl to convert is ignored, and the previous weight stays on
         ' screen.
         If str <> "" Then
            currentPortWeightText = Math.Round(CDbl(str) * 0.01, 0)
            txtkwt2.Text = currentPortWeightText
         End If
      Catch ex As Exception
      End Try
   End Sub
   Private Sub btnGetWeight_Click(sender As Object, e As EventArgs) Handles btnGetWeight.Click
      If String.IsNullOrWhiteSpace(txtkwt2.Text) Then
         UpdateCurrentPortWeight()
      End If

      ' Save requires this copied value to equal the live weight, so a reading that changes after
      ' Get Weight is pressed blocks the save.
      txtkaantawt.Text = txtkwt2.Text
   End Sub
   Private Sub btnRestartPort_Click(sender As Object, e As EventArgs) Handles btnRestartPort.Click
      RestartWeightPort(True)
   End Sub
   ''' <summary>
   ''' Any open port is closed first, so the saved port settings are applied to a closed port. The
   ''' read timer is switched on only after Open succeeds. The form's Load event passes False, so a
   ''' missing scale gives no message at startup.
   ''' </summary>
   Private Sub RestartWeightPort(Optional showError As Boolean = True)
      Try
         If SerialPort1.IsOpen Then SerialPort1.Close()
      Catch ex As Exception
      End Try

      Try
         PortSettingsStore.ApplyToSerialPort(SerialPort1)

         If Not SerialPort1.IsOpen Then SerialPort1.Open()
         tmrread.Enabled = True
      Catch ex As Exception
         If showError Then MessageBox.Show("Unable to open weighbridge port: " & ex.Message)
      End Try
   End Sub
   Private Sub btnCameraSettings_Click(sender As Object, e As EventArgs) Handles btnCameraSettings.Click
      Using settingsForm As New CpPlusCameraSettingsForm()
         If settingsForm.ShowDialog(Me) = DialogResult.OK Then
            StartSaleInCameraStreams()

         End If
      End Using
   End Sub
   Private Sub btnWeighbridgeSettings_Click(sender As Object, e As EventArgs) Handles btnWeighbridgeSettings.Click
      Using settingsForm As New WeighbridgeApiSettingsForm()
         settingsForm.ShowDialog(Me)
      End Using
   End Sub
   Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
      If isactiveuser = "yes" Then

      Else
         MsgBox("User Not Active")
         Exit Sub
      End If
      ' Val reads an empty box as 0, so two empty boxes pass this check, but the zero-weight check
      ' below then stops the save.
      If Val(txtkwt2.Text) = Val(txtkaantawt.Text) Then
      Else
         MsgBox("Check Weight Not Equal")
         Exit Sub
      End If
      If (conn.State = ConnectionState.Open) Then
         conn.Close()
      End If
      If Trim(txtvehno.Text).Length = 0 Then
         MsgBox("Enter Vehicle No")
         Exit Sub
      End If

      If Val(txtkwt2.Text) = 0 Then
         MsgBox("Check Weight")
         Exit Sub
      End If
      ' The snapshots are written before the database is touched. If the folder or a file cannot
      ' be written, nothing is inserted. If the insert fails, the files already written stay on
      ' disk.
      Dim imagePaths() As String
      Try
         imagePaths = SaveSaleInImagesToLanvalin()
      Catch ex As Exception
         MessageBox.Show(ex.Message)
         Exit Sub
      End Try
      ' A camera with no frame gives an empty string, and that empty string is stored as its image
      ' path.
      Dim lanvalinImage1Url As String = If(imagePaths.Length > 0, imagePaths(0), "")
      Dim lanvalinImage2Url As String = If(imagePaths.Length > 1, imagePaths(1), "")

      Dim transaction As SqlClient.SqlTransaction = Nothing

      Try
         conn.Open()
         transaction = conn.BeginTransaction ' Begin transaction for the insert

         ' Insert record into tbl_saleDataMastIn
         Dim sqlTransport As String = ""

         sqlTransport = "INSERT INTO tbl_saleDataMastIn (username,supfrm, PartyNo, VehNo, InWt, InImgPath1, InImgPath2, entryby) VALUES (@username,@supfrm, @PartyNo, @VehNo, @InWt, @InImgPath1, @InImgPath2, @entryby)"

         Using cmdTransport As New SqlClient.SqlCommand(sqlTransport, conn, transaction)
            cmdTransport.Parameters.AddWithValue("@username", username)
            cmdTransport.Parameters.AddWithValue("@entryby", username)
            cmdTransport.Parameters.AddWithValue("@supfrm", cmbBuyer.Text)
            cmdTransport.Parameters.AddWithValue("@PartyNo", cmbBuyer.SelectedValue)
            cmdTransport.Parameters.AddWithValue("@VehNo", txtvehno.Text.Trim())
            cmdTransport.Parameters.AddWithValue("@InWt", Val(txtkwt2.Text))
            cmdTransport.Parameters.AddWithValue("@InImgPath1", lanvalinImage1Url)
            cmdTransport.Parameters.AddWithValue("@InImgPath2", lanvalinImage2Url)
            cmdTransport.ExecuteNonQuery()
         End Using

         transaction.Commit() ' commit the transaction if the insert succeeds

         MessageBox.Show("Sale In Record saved successfully.")


      Catch ex As Exception
         ' Rollback runs only if BeginTransaction succeeded. If conn.Open fails, transaction is
         ' still Nothing and only the message is shown.
         If transaction IsNot Nothing Then transaction.Rollback() ' rollback the transaction in case of an error
         MessageBox.Show(ex.Message)
      Finally
         If conn.State = ConnectionState.Open Then conn.Close()
      End Try

   End Sub
   Private Function SaveSaleInImagesToLanvalin() As String()
      Dim lanvalinFolder As String = "D:\lanvalin"
      Dim urls(1) As String

      If Not Directory.Exists(lanvalinFolder) Then Directory.CreateDirectory(lanvalinFolder)

      ' Both files share one timestamp to the millisecond, with the suffixes _1 and _2, so the
      ' pair can be matched later. Two saves within the same millisecond would produce the same
      ' names.
      Dim savedAtText As String = DateTime.Now.ToString("yyyyMMddHHmmssfff")
      urls(0) = Path.Combine(lanvalinFolder, savedAtText & "_1.jpeg")
      urls(1) = Path.Combine(lanvalinFolder, savedAtText & "_2.jpeg")

      If Not SaveLanvalinPictureBoxImage(picSaleInCamera1, urls(0)) Then urls(0) = ""
      If Not SaveLanvalinPictureBoxImage(picSaleInCamera2, urls(1)) Then urls(1) = ""

      Return urls
   End Function
   Private Function SaveLanvalinPictureBoxImage(source As PictureBox, filePath As String) As Boolean
      If source Is Nothing OrElse source.Image Is Nothing Then Return False

      ' Works from a copy of the preview image, so the live preview can keep changing while the
      ' copy is resized and encoded. Both bitmaps are disposed here.
      Using sourceImage As New Bitmap(source.Image)
         Using lanvalinImage As Bitmap = ResizeLanvalinImage(sourceImage)
            SaveLanvalinJpeg(lanvalinImage, filePath, LanvalinImageJpegQuality)
         End Using
      End Using

      Return True
   End Function
   Private Function ResizeLanvalinImage(source As Bitmap) As Bitmap
      ' An image already within the limits is copied without scaling. Every path returns a new
      ' bitmap, which the caller must dispose.
      If source.Width <= LanvalinImageMaxWidth AndAlso source.Height <= LanvalinImageMaxHeight Then
         Return New Bitmap(source)
      End If

      Dim scaleWidth As Double = LanvalinImageMaxWidth / CType(source.Width, Double)
      Dim scaleHeight As Double = LanvalinImageMaxHeight / CType(source.Height, Double)
      ' The smaller of the two ratios keeps the aspect ratio. For 1920x1080, 1024/1920 ≈ 0.533 and
      ' 768/1080 ≈ 0.711, so 0.533 gives 1024x576.
      Dim scale As Double = Math.Min(scaleWidth, scaleHeight)
      ' Math.Max keeps a side from becoming 0. For example, a 10000x1 image scales to 1024x0.1 and
      ' becomes 1024x1.
      Dim targetWidth As Integer = Math.Max(1, CInt(source.Width * scale))
      Dim targetHeight As Integer = Math.Max(1, CInt(source.Height * scale))

      Dim resized As New Bitmap(targetWidth, targetHeight)
      Using g As Graphics = Graphics.FromImage(resized)
         g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
         g.DrawImage(source, 0, 0, targetWidth, targetHeight)
      End Using

      Return resized
   End Function
   Private Sub SaveLanvalinJpeg(image As Bitmap, filePath As String, quality As Long)
      Dim jpegCodec As ImageCodecInfo = Nothing
      ' Looks up the installed JPEG encoder by its MIME type, because the quality setting can only
      ' be passed to a specific codec. If no encoder is found, the image is saved at the default
      ' quality instead.
      For Each codec As ImageCodecInfo In ImageCodecInfo.GetImageEncoders()
         If codec.MimeType = "image/jpeg" Then
            jpegCodec = codec
            Exit For
         End If
      Next

      If jpegCodec Is Nothing Then
         image.Save(filePath, ImageFormat.Jpeg)
         Exit Sub
      End If

      Using encoderParameters As New EncoderParameters(1)
         encoderParameters.Param(0) = New EncoderParameter(Encoder.Quality, quality)
         image.Save(filePath, jpegCodec, encoderParameters)
      End Using
   End Sub
End Class
