''' <summary>
''' Edits the weighbridge API connection settings (base URL, WB Id, lessee id, refresh token and API
''' token) through text boxes, reading and writing them via WeighbridgeApiSettingsStore. On load,
''' the stored settings fill the boxes and are applied to the store. The Load button replaces the
''' boxes with the settings saved for a typed WB Id. Save and modify share one validate-then-save
''' path and differ only in the confirmation text. Refresh applies the edited fields, calls the
''' token service, writes the returned tokens into the boxes, then rebuilds and saves the settings
''' from those boxes. Save, modify and refresh stop unless isactiveuser equals "yes".
''' </summary>
Public Class WeighbridgeApiSettingsForm

    Private Sub WeighbridgeApiSettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadCurrentSettings()
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Try
            If String.IsNullOrWhiteSpace(txtWBId.Text) Then
                MessageBox.Show("Enter WB Id.")
                txtWBId.Focus()
                Exit Sub
            End If

            ' The typed id is trimmed before lookup. A Nothing result means nothing is saved for
            ' that id, and the boxes are left untouched.
            Dim settings = WeighbridgeApiSettingsStore.LoadByWBId(txtWBId.Text.Trim())
            If settings Is Nothing Then
                MessageBox.Show("No saved API settings found for this WB Id.")
                Exit Sub
            End If

            FillFields(settings)
        Catch ex As Exception
            MessageBox.Show("Load API settings error: " & ex.Message)
        End Try
    End Sub

    Private Sub btnSaveApi_Click(sender As Object, e As EventArgs) Handles btnSaveApi.Click
        ' The empty Then branch means only the exact value "yes" lets the action go on. Any other
        ' value shows the inactive message and exits.
        If isactiveuser = "yes" Then

        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        SaveApiSettings("Weighbridge API settings saved.")
    End Sub

    Private Sub btnModifyApi_Click(sender As Object, e As EventArgs) Handles btnModifyApi.Click
        If isactiveuser = "yes" Then

        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        SaveApiSettings("Weighbridge API settings modified.")
    End Sub

    Private Sub btnRefreshApiKey_Click(sender As Object, e As EventArgs) Handles btnRefreshApiKey.Click
        If isactiveuser = "yes" Then

        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        Try
            If Not ValidateRefreshFields() Then
                Exit Sub
            End If

            Dim settings = BuildSettings()
            ' The current field values are handed to the store before the token service is called,
            ' and the service call takes no arguments.
            WeighbridgeApiSettingsStore.ApplySettings(settings)

            Dim tokenResult = WeighbridgeApiService.RefreshToken()
            txtApiToken.Text = tokenResult.ApiToken
            If Not String.IsNullOrWhiteSpace(tokenResult.RefreshToken) Then
                txtRefreshToken.Text = tokenResult.RefreshToken
            End If

            ' Save settings after refresh. When API returns a new refresh token, it is updated in DB;
            ' otherwise the existing fallback refresh token remains stored with the new API token.
            Dim refreshedSettings = BuildSettings()
            ' BuildSettings reads the text boxes again, so the saved row carries the tokens just
            ' written into them rather than the values applied before the call.
            WeighbridgeApiSettingsStore.SaveSettings(refreshedSettings)

            ' The expiry line is appended only when the service returned a non-blank expiry.
            MessageBox.Show("API key refreshed and updated in database." & If(String.IsNullOrWhiteSpace(tokenResult.TokenExpiry), "", Environment.NewLine & "Token Expiry: " & tokenResult.TokenExpiry))
        Catch ex As Exception
            MessageBox.Show("Refresh API key error: " & ex.Message)
        End Try
    End Sub

    Private Sub LoadCurrentSettings()
        Dim settings = WeighbridgeApiSettingsStore.LoadSettings()
        FillFields(settings)
        ' FillFields ignores Nothing, while ApplySettings still receives whatever LoadSettings
        ' returned.
        WeighbridgeApiSettingsStore.ApplySettings(settings)
    End Sub

    Private Sub SaveApiSettings(messageText As String)
        Try
            ' ValidateFields shows its own message and focuses the missing field, so a False
            ' result needs nothing more here.
            If Not ValidateFields() Then
                Exit Sub
            End If

            Dim settings = BuildSettings()
            WeighbridgeApiSettingsStore.SaveSettings(settings)
            MessageBox.Show(messageText)
        Catch ex As Exception
            MessageBox.Show("Save API settings error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in the order base URL, WB Id, lessee id, refresh token. The first blank one
    ''' ends the check, so each attempt shows one message. The API token is not required.
    ''' </summary>
    Private Function ValidateFields() As Boolean
        If String.IsNullOrWhiteSpace(txtBaseUrl.Text) Then
            MessageBox.Show("Enter Base URL.")
            txtBaseUrl.Focus()
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtWBId.Text) Then
            MessageBox.Show("Enter WB Id.")
            txtWBId.Focus()
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtLesseeId.Text) Then
            MessageBox.Show("Enter Lessee Id.")
            txtLesseeId.Focus()
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtRefreshToken.Text) Then
            MessageBox.Show("Enter Refresh Token.")
            txtRefreshToken.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Unlike ValidateFields, this does not require the lessee id, and a blank base URL does not
    ''' move focus.
    ''' </summary>
    Private Function ValidateRefreshFields() As Boolean
        If String.IsNullOrWhiteSpace(txtBaseUrl.Text) Then
            MessageBox.Show("Base URL is empty.")
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtWBId.Text) Then
            MessageBox.Show("Enter WB Id.")
            txtWBId.Focus()
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtRefreshToken.Text) Then
            MessageBox.Show("Enter Refresh Token.")
            txtRefreshToken.Focus()
            Return False
        End If

        Return True
    End Function

    Private Function BuildSettings() As WeighbridgeApiSettingsData
        ' Every value is trimmed, so surrounding spaces never reach the store. MineralId is always
        ' stored empty because the form has no box for it.
        Return New WeighbridgeApiSettingsData With {
            .BaseUrl = txtBaseUrl.Text.Trim(),
            .WBId = txtWBId.Text.Trim(),
            .LesseeId = txtLesseeId.Text.Trim(),
            .MineralId = "",
            .RefreshToken = txtRefreshToken.Text.Trim(),
            .ApiToken = txtApiToken.Text.Trim()
        }
    End Function

    ''' <summary>
    ''' A Nothing argument leaves every box as it was. MineralId is not shown.
    ''' </summary>
    Private Sub FillFields(settings As WeighbridgeApiSettingsData)
        If settings Is Nothing Then
            Exit Sub
        End If

        txtBaseUrl.Text = settings.BaseUrl
        txtWBId.Text = settings.WBId
        txtLesseeId.Text = settings.LesseeId
        txtRefreshToken.Text = settings.RefreshToken
        txtApiToken.Text = settings.ApiToken
    End Sub

End Class
