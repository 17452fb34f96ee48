''' <summary>
''' Edits the RTSP camera connection settings. On load it fills the text boxes from
''' CameraSettingsStore. On Save it checks that the user is active, validates the boxes, builds a
''' CameraSettingsData from them and writes it back through the store. ValidateFields must pass
''' before BuildSettings runs, because BuildSettings converts the numeric boxes with CInt, which
''' throws on text that TryParse rejects. The dialog result is OK only after a successful save and
''' Cancel from the cancel button; a failed save is reported and leaves the dialog open.
''' </summary>
Public Class CpPlusCameraSettingsForm

    Private Sub CpPlusCameraSettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillFields(CameraSettingsStore.LoadSettings())
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Only the exact value "yes" passes; any other value, including empty, blocks the save.
        If isactiveuser = "yes" Then

        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        Try
            ' ValidateFields shows its own message and focuses the bad box, so a failure just
            ' returns with the dialog still open.
            If Not ValidateFields() Then
                Exit Sub
            End If

            ' The save runs before DialogResult is set, so if it throws, the catch below reports
            ' it and the form stays shown with nothing changed for the caller.
            CameraSettingsStore.SaveSettings(BuildSettings())
            MessageBox.Show("Camera settings saved.")
            ' OK tells the caller to restart its streams, which reload through the store.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show("Save camera settings error: " & ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' On a modal dialog, setting the result closes it without writing anything, so the store
        ' keeps its previous values.
        DialogResult = DialogResult.Cancel
    End Sub

    Private Function ValidateFields() As Boolean
        If String.IsNullOrWhiteSpace(txtHost.Text) Then
            MessageBox.Show("Enter Camera Host.")
            txtHost.Focus()
            Return False
        End If

        ' Port and channels must be whole numbers above 0, the subtype 0 (main) or more.
        For Each field In {Tuple.Create(txtPort, "Enter RTSP Port.", 1, 65535),
                           Tuple.Create(txtChannel1, "Enter Channel 1.", 1, 999),
                           Tuple.Create(txtChannel2, "Enter Channel 2.", 1, 999),
                           Tuple.Create(txtSubtype, "Enter Stream Subtype.", 0, 9)}
            Dim number As Integer
            ' Trimmed text is parsed and checked against the inclusive range Item3 to Item4: port
            ' " 8080 " passes, "0" fails the lower bound 1, "70000" fails 65535, and subtype "10"
            ' fails the bound 9; the first failing box ends the check.
            If Not Integer.TryParse(field.Item1.Text.Trim(), number) OrElse number < field.Item3 OrElse number > field.Item4 Then
                MessageBox.Show(field.Item2)
                field.Item1.Focus()
                Return False
            End If
        Next

        Return True
    End Function

    Private Function BuildSettings() As CameraSettingsData
        Return New CameraSettingsData With {
            .CameraHost = txtHost.Text.Trim(),
            .CameraPort = CInt(txtPort.Text.Trim()),
            .CameraUser = txtUser.Text.Trim(),
            .CameraPassword = txtPassword.Text,
            .Channel1 = CInt(txtChannel1.Text.Trim()),
            .Channel2 = CInt(txtChannel2.Text.Trim()),
            .StreamSubtype = CInt(txtSubtype.Text.Trim())
        }
    End Function

    Private Sub FillFields(settings As CameraSettingsData)
        ' With no settings, the fields keep their current text.
        If settings Is Nothing Then
            Exit Sub
        End If

        txtHost.Text = settings.CameraHost
        ' A stored port of 0 shows here as "0" and would then fail the port check on save until it
        ' is changed.
        txtPort.Text = settings.CameraPort.ToString()
        txtUser.Text = settings.CameraUser
        txtPassword.Text = settings.CameraPassword
        txtChannel1.Text = settings.Channel1.ToString()
        txtChannel2.Text = settings.Channel2.ToString()
        txtSubtype.Text = settings.StreamSubtype.ToString()
    End Sub

End Class
