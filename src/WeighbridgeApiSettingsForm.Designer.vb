<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WeighbridgeApiSettingsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpApi = New System.Windows.Forms.GroupBox()
        Me.lblBaseUrl = New System.Windows.Forms.Label()
        Me.txtBaseUrl = New System.Windows.Forms.TextBox()
        Me.lblWBId = New System.Windows.Forms.Label()
        Me.txtWBId = New System.Windows.Forms.TextBox()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.lblLesseeId = New System.Windows.Forms.Label()
        Me.txtLesseeId = New System.Windows.Forms.TextBox()
        Me.lblRefreshToken = New System.Windows.Forms.Label()
        Me.txtRefreshToken = New System.Windows.Forms.TextBox()
        Me.lblApiToken = New System.Windows.Forms.Label()
        Me.txtApiToken = New System.Windows.Forms.TextBox()
        Me.btnRefreshApiKey = New System.Windows.Forms.Button()
        Me.btnSaveApi = New System.Windows.Forms.Button()
        Me.btnModifyApi = New System.Windows.Forms.Button()
        Me.grpApi.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpApi
        '
        Me.grpApi.Controls.Add(Me.lblBaseUrl)
        Me.grpApi.Controls.Add(Me.txtBaseUrl)
        Me.grpApi.Controls.Add(Me.lblWBId)
        Me.grpApi.Controls.Add(Me.txtWBId)
        Me.grpApi.Controls.Add(Me.btnLoad)
        Me.grpApi.Controls.Add(Me.lblLesseeId)
        Me.grpApi.Controls.Add(Me.txtLesseeId)
        Me.grpApi.Controls.Add(Me.lblRefreshToken)
        Me.grpApi.Controls.Add(Me.txtRefreshToken)
        Me.grpApi.Controls.Add(Me.lblApiToken)
        Me.grpApi.Controls.Add(Me.txtApiToken)
        Me.grpApi.Controls.Add(Me.btnRefreshApiKey)
        Me.grpApi.Controls.Add(Me.btnSaveApi)
        Me.grpApi.Controls.Add(Me.btnModifyApi)
        Me.grpApi.Location = New System.Drawing.Point(12, 12)
        Me.grpApi.Name = "grpApi"
        Me.grpApi.Size = New System.Drawing.Size(520, 400)
        Me.grpApi.TabIndex = 0
        Me.grpApi.TabStop = False
        Me.grpApi.Text = "Weighbridge API Settings"
        '
        'lblBaseUrl
        '
        Me.lblBaseUrl.AutoSize = True
        Me.lblBaseUrl.Location = New System.Drawing.Point(28, 32)
        Me.lblBaseUrl.Name = "lblBaseUrl"
        Me.lblBaseUrl.Size = New System.Drawing.Size(75, 20)
        Me.lblBaseUrl.TabIndex = 0
        Me.lblBaseUrl.Text = "Base URL"
        '
        'txtBaseUrl
        '
        Me.txtBaseUrl.Location = New System.Drawing.Point(170, 29)
        Me.txtBaseUrl.Name = "txtBaseUrl"
        Me.txtBaseUrl.ReadOnly = True
        Me.txtBaseUrl.Size = New System.Drawing.Size(325, 26)
        Me.txtBaseUrl.TabIndex = 1
        '
        'lblWBId
        '
        Me.lblWBId.AutoSize = True
        Me.lblWBId.Location = New System.Drawing.Point(28, 74)
        Me.lblWBId.Name = "lblWBId"
        Me.lblWBId.Size = New System.Drawing.Size(52, 20)
        Me.lblWBId.TabIndex = 2
        Me.lblWBId.Text = "WB Id"
        '
        'txtWBId
        '
        Me.txtWBId.Location = New System.Drawing.Point(170, 71)
        Me.txtWBId.Name = "txtWBId"
        Me.txtWBId.Size = New System.Drawing.Size(220, 26)
        Me.txtWBId.TabIndex = 3
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(405, 67)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(90, 34)
        Me.btnLoad.TabIndex = 4
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'lblLesseeId
        '
        Me.lblLesseeId.AutoSize = True
        Me.lblLesseeId.Location = New System.Drawing.Point(28, 116)
        Me.lblLesseeId.Name = "lblLesseeId"
        Me.lblLesseeId.Size = New System.Drawing.Size(78, 20)
        Me.lblLesseeId.TabIndex = 5
        Me.lblLesseeId.Text = "Lessee Id"
        '
        'txtLesseeId
        '
        Me.txtLesseeId.Location = New System.Drawing.Point(170, 113)
        Me.txtLesseeId.Name = "txtLesseeId"
        Me.txtLesseeId.Size = New System.Drawing.Size(325, 26)
        Me.txtLesseeId.TabIndex = 6
        '
        'lblRefreshToken
        '
        Me.lblRefreshToken.AutoSize = True
        Me.lblRefreshToken.Location = New System.Drawing.Point(28, 158)
        Me.lblRefreshToken.Name = "lblRefreshToken"
        Me.lblRefreshToken.Size = New System.Drawing.Size(119, 20)
        Me.lblRefreshToken.TabIndex = 7
        Me.lblRefreshToken.Text = "Refresh Token"
        '
        'txtRefreshToken
        '
        Me.txtRefreshToken.Location = New System.Drawing.Point(170, 155)
        Me.txtRefreshToken.Multiline = True
        Me.txtRefreshToken.Name = "txtRefreshToken"
        Me.txtRefreshToken.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRefreshToken.Size = New System.Drawing.Size(325, 58)
        Me.txtRefreshToken.TabIndex = 8
        '
        'lblApiToken
        '
        Me.lblApiToken.AutoSize = True
        Me.lblApiToken.Location = New System.Drawing.Point(28, 234)
        Me.lblApiToken.Name = "lblApiToken"
        Me.lblApiToken.Size = New System.Drawing.Size(83, 20)
        Me.lblApiToken.TabIndex = 9
        Me.lblApiToken.Text = "API Token"
        '
        'txtApiToken
        '
        Me.txtApiToken.Location = New System.Drawing.Point(170, 231)
        Me.txtApiToken.Multiline = True
        Me.txtApiToken.Name = "txtApiToken"
        Me.txtApiToken.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtApiToken.Size = New System.Drawing.Size(325, 58)
        Me.txtApiToken.TabIndex = 10
        '
        'btnRefreshApiKey
        '
        Me.btnRefreshApiKey.Location = New System.Drawing.Point(170, 304)
        Me.btnRefreshApiKey.Name = "btnRefreshApiKey"
        Me.btnRefreshApiKey.Size = New System.Drawing.Size(325, 34)
        Me.btnRefreshApiKey.TabIndex = 11
        Me.btnRefreshApiKey.Text = "Refresh API Key"
        Me.btnRefreshApiKey.UseVisualStyleBackColor = True
        '
        'btnSaveApi
        '
        Me.btnSaveApi.Location = New System.Drawing.Point(170, 354)
        Me.btnSaveApi.Name = "btnSaveApi"
        Me.btnSaveApi.Size = New System.Drawing.Size(150, 34)
        Me.btnSaveApi.TabIndex = 12
        Me.btnSaveApi.Text = "Save API"
        Me.btnSaveApi.UseVisualStyleBackColor = True
        '
        'btnModifyApi
        '
        Me.btnModifyApi.Location = New System.Drawing.Point(345, 354)
        Me.btnModifyApi.Name = "btnModifyApi"
        Me.btnModifyApi.Size = New System.Drawing.Size(150, 34)
        Me.btnModifyApi.TabIndex = 13
        Me.btnModifyApi.Text = "Modify API"
        Me.btnModifyApi.UseVisualStyleBackColor = True
        '
        'WeighbridgeApiSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 424)
        Me.Controls.Add(Me.grpApi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "WeighbridgeApiSettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Weighbridge API Settings"
        Me.grpApi.ResumeLayout(False)
        Me.grpApi.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpApi As GroupBox
    Friend WithEvents lblBaseUrl As Label
    Friend WithEvents txtBaseUrl As TextBox
    Friend WithEvents lblWBId As Label
    Friend WithEvents txtWBId As TextBox
    Friend WithEvents btnLoad As Button
    Friend WithEvents lblLesseeId As Label
    Friend WithEvents txtLesseeId As TextBox
    Friend WithEvents lblRefreshToken As Label
    Friend WithEvents txtRefreshToken As TextBox
    Friend WithEvents lblApiToken As Label
    Friend WithEvents txtApiToken As TextBox
    Friend WithEvents btnRefreshApiKey As Button
    Friend WithEvents btnSaveApi As Button
    Friend WithEvents btnModifyApi As Button
End Class
