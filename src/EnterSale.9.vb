' Reads weighbridge readings from a serial port on a timer and shows them on the sale form, and
' loads the saved images for an invoice number. Each tmrread tick pulls the port's buffered text
' and holds back a cut-off reading for the next tick. The rest goes into textbox2, and
' UpdateCurrentPortWeight turns the last digit run there into the weight in txtkwt2.
' RestartWeightPort reopens SerialPort1 and only then enables the timer. Leaving txtsnoinv clears
' both image boxes and fills them from the paths stored for that invoice.
Imports System.IO
Imports System.IO.Ports
Imports System.Text.RegularExpressions

Partial Public Class EnterSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives "" when the port is missing, closed or throws, so callers can treat "" as "no data
    ''' this tick".
    ''' </summary>
    Private Function ReceiveSerialData() As String
        Try
            If SerialPort1 Is Nothing OrElse Not SerialPort1.IsOpen Then
                Return ""
            End If

            Dim tempBuffer = SerialPort1.ReadExisting()

            If tempBuffer Is Nothing Then
                Return ""
            Else
                Return tempBuffer
            End If
        Catch timeout As TimeoutException
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ' A reading cut short at the end of a tick's data (a sign and digits with nothing after them
    ' yet); it is put in front of the next tick's data.
    Private scalePendingText As String = ""

    Private Sub tmrread_Tick(sender As Object, e As EventArgs) Handles tmrread.Tick
        Dim dataIn As String = ReceiveSerialData()
        If String.IsNullOrEmpty(dataIn) Then Return

        ' Example: pending "+0012" and new data "34k+00" give "+001234k+00"; the match keeps "+00"
        ' pending and "+001234k" goes on.
        dataIn = scalePendingText & dataIn
        scalePendingText = Regex.Match(dataIn, "[+-]?\d*\z").Value
        dataIn = dataIn.Substring(0, dataIn.Length - scalePendingText.Length)
        If dataIn = "" Then Return

        ' Setting textbox2.Text also raises textbox2_TextChanged, which runs
        ' UpdateCurrentPortWeight again before the explicit call below.
        textbox2.Text &= dataIn & " "
        'd// remove the "k" unit characters
        Dim cleanText As String = Regex.Replace(dataIn, "k", "")

        '// Update textbox in the same variable
        textbox2.Text = cleanText
        'd// set cursor to the end of line
        textbox2.SelectionStart = textbox2.Text.Length

        UpdateCurrentPortWeight()
    End Sub

    Private Sub textbox2_TextChanged(sender As Object, e As EventArgs) Handles textbox2.TextChanged
        UpdateCurrentPortWeight()
    End Sub

    ''' <summary>
    ''' Reads only the last run of digits in textbox2 and scales it by 0.01. Example: "+00123456"
    ''' gives 123456 × 0.01 = 1234.56, which rounds to 1235. Math.Round uses banker's rounding, so
    ''' 12.5 gives 12. Parse errors are swallowed and the previous weight stays.
    ''' </summary>
    Private Sub UpdateCurrentPortWeight()
        Dim dataOut = textbox2.Text.Split(" "c)

        If dataOut.Length = 0 Then Return

        Dim reading As MatchCollection = Regex.Matches(textbox2.Text, "\d+")

        If reading.Count = 0 Then Return

        Dim cleanText As String = reading.Item(reading.Count - 1).Value

        Try
            If cleanText <> "" Then
                currentPortWeightText = CStr(Math.Round(CDbl(cleanText) * 0.01, 0))
                Me.txtkwt2.Text = currentPortWeightText
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnGetWeight_Click(sender As Object, e As EventArgs) Handles btnGetWeight.Click
        ' A blank txtkwt2 gets one fresh parse before it is copied. It may still be blank if
        ' textbox2 holds no digits.
        If String.IsNullOrWhiteSpace(txtkwt2.Text) Then
            UpdateCurrentPortWeight()
        End If

        txtkaantawt.Text = txtkwt2.Text
    End Sub

    Private Sub txtsnoinv_Leave(sender As Object, e As EventArgs) Handles txtsnoinv.Leave
        LoadSaleInSavedImagesBySno(Trim(txtsnoinv.Text))
    End Sub

    Private Sub LoadSaleInSavedImagesBySno(snoText As String)
        ' The boxes are cleared first, so a blank number, no matching row or a failed query leaves
        ' them empty.
        ClearSaleInSavedImageBoxes()

        If String.IsNullOrWhiteSpace(snoText) OrElse Val(snoText) = 0 Then Return

        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            ' Takes the newest InSno of the user's INV rows for this invoice number, then that
            ' in-record's two image paths.
            Using cmd As New SqlClient.SqlCommand("SELECT TOP 1 InImgPath1, InImgPath2 FROM tbl_saleDataMastIn WHERE sno=(SELECT max(InSno) FROM tbl_saleDataMast WHERE invidnew=@sno and invtyp='INV' and username=@username) and  username=@username", conn2)
                cmd.Parameters.AddWithValue("@sno", Val(snoText))
                cmd.Parameters.AddWithValue("@username", If(CObj(General.username), DBNull.Value))
                conn2.Open()
                Using sdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    If sdr.Read Then
                        LoadSaleInSavedImage(saleInSavedImageBox1, If(IsDBNull(sdr("InImgPath1")), "", Convert.ToString(sdr("InImgPath1"))))
                        LoadSaleInSavedImage(saleInSavedImageBox2, If(IsDBNull(sdr("InImgPath2")), "", Convert.ToString(sdr("InImgPath2"))))
                    End If
                End Using
            End Using
        Catch ex As Exception
        Finally
            ' conn2 is closed both before opening and here, so each lookup starts and ends with it
            ' closed.
            If conn2.State = ConnectionState.Open Then conn2.Close()
        End Try
    End Sub

    Private Sub ClearSaleInSavedImageBoxes()
        ClearSaleInSavedImage(saleInSavedImageBox1)
        ClearSaleInSavedImage(saleInSavedImageBox2)
    End Sub

    Private Sub ClearSaleInSavedImage(pictureBox As PictureBox)
        Dim oldImage As Image

        If pictureBox Is Nothing Then Return

        If pictureBox.Image IsNot Nothing Then
            oldImage = pictureBox.Image
            ' The image is detached before Dispose so the box never paints a disposed image.
            pictureBox.Image = Nothing
            oldImage.Dispose()
        End If
    End Sub

    Private Sub LoadSaleInSavedImage(pictureBox As PictureBox, imagePath As String)
        If pictureBox Is Nothing OrElse String.IsNullOrWhiteSpace(imagePath) OrElse Not File.Exists(imagePath) Then Return

        ClearSaleInSavedImage(pictureBox)

        ' FileShare.ReadWrite lets the file open while another process still has it open for
        ' writing.
        Using stream As New FileStream(imagePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using sourceImage As Image = Image.FromStream(stream)
                ' The image is copied into a new Bitmap because Image.FromStream needs its stream
                ' kept open; the copy lets the file be closed. Load errors propagate to the
                ' caller's Catch.
                pictureBox.Image = New Bitmap(sourceImage)
            End Using
        End Using
    End Sub

    Private Sub btnRestartPort_Click(sender As Object, e As EventArgs) Handles btnRestartPort.Click
        RestartWeightPort(True)
    End Sub

    Private Sub RestartWeightPort(Optional showError As Boolean = True)
        Try
            ' Errors while closing are ignored so that the reopen below is still tried.
            If SerialPort1.IsOpen Then
                SerialPort1.Close()
            End If
        Catch ex As Exception
        End Try

        Try
            PortSettingsStore.ApplyToSerialPort(SerialPort1)
            If Not SerialPort1.IsOpen Then
                SerialPort1.Open()
            End If
            ' The timer starts only after the port opens. On failure it keeps its previous state.
            tmrread.Enabled = True
        Catch ex As Exception
            If showError Then
                MessageBox.Show("Unable to open weighbridge port: " & ex.Message)
            End If
        End Try
    End Sub
End Class
