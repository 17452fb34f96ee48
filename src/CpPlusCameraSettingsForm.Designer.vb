<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CpPlusCameraSettingsForm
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
        Me.grpCamera = New System.Windows.Forms.GroupBox()
        Me.lblHost = New System.Windows.Forms.Label()
        Me.txtHost = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblChannel1 = New System.Windows.Forms.Label()
        Me.txtChannel1 = New System.Windows.Forms.TextBox()
        Me.lblChannel2 = New System.Windows.Forms.Label()
        Me.txtChannel2 = New System.Windows.Forms.TextBox()
        Me.lblSubtype = New System.Windows.Forms.Label()
        Me.txtSubtype = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpCamera.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCamera
        '
        Me.grpCamera.Controls.Add(Me.lblHost)
        Me.grpCamera.Controls.Add(Me.txtHost)
        Me.grpCamera.Controls.Add(Me.lblPort)
        Me.grpCamera.Controls.Add(Me.txtPort)
        Me.grpCamera.Controls.Add(Me.lblUser)
        Me.grpCamera.Controls.Add(Me.txtUser)
        Me.grpCamera.Controls.Add(Me.lblPassword)
        Me.grpCamera.Controls.Add(Me.txtPassword)
        Me.grpCamera.Controls.Add(Me.lblChannel1)
        Me.grpCamera.Controls.Add(Me.txtChannel1)
        Me.grpCamera.Controls.Add(Me.lblChannel2)
        Me.grpCamera.Controls.Add(Me.txtChannel2)
        Me.grpCamera.Controls.Add(Me.lblSubtype)
        Me.grpCamera.Controls.Add(Me.txtSubtype)
        Me.grpCamera.Controls.Add(Me.btnSave)
        Me.grpCamera.Controls.Add(Me.btnCancel)
        Me.grpCamera.Location = New System.Drawing.Point(12, 12)
        Me.grpCamera.Name = "grpCamera"
        Me.grpCamera.Size = New System.Drawing.Size(440, 372)
        Me.grpCamera.TabIndex = 0
        Me.grpCamera.TabStop = False
        Me.grpCamera.Text = "CP Plus Camera Settings"
        '
        'lblHost
        '
        Me.lblHost.AutoSize = True
        Me.lblHost.Location = New System.Drawing.Point(28, 35)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(110, 20)
        Me.lblHost.TabIndex = 0
        Me.lblHost.Text = "Camera Host"
        '
        'txtHost
        '
        Me.txtHost.Location = New System.Drawing.Point(170, 32)
        Me.txtHost.Name = "txtHost"
        Me.txtHost.Size = New System.Drawing.Size(245, 26)
        Me.txtHost.TabIndex = 1
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(28, 77)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(110, 20)
        Me.lblPort.TabIndex = 2
        Me.lblPort.Text = "RTSP Port"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(170, 74)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(120, 26)
        Me.txtPort.TabIndex = 3
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(28, 119)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(110, 20)
        Me.lblUser.TabIndex = 4
        Me.lblUser.Text = "User"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(170, 116)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(245, 26)
        Me.txtUser.TabIndex = 5
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(28, 161)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(110, 20)
        Me.lblPassword.TabIndex = 6
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(170, 158)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(245, 26)
        Me.txtPassword.TabIndex = 7
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblChannel1
        '
        Me.lblChannel1.AutoSize = True
        Me.lblChannel1.Location = New System.Drawing.Point(28, 203)
        Me.lblChannel1.Name = "lblChannel1"
        Me.lblChannel1.Size = New System.Drawing.Size(110, 20)
        Me.lblChannel1.TabIndex = 8
        Me.lblChannel1.Text = "Channel 1"
        '
        'txtChannel1
        '
        Me.txtChannel1.Location = New System.Drawing.Point(170, 200)
        Me.txtChannel1.Name = "txtChannel1"
        Me.txtChannel1.Size = New System.Drawing.Size(120, 26)
        Me.txtChannel1.TabIndex = 9
        '
        'lblChannel2
        '
        Me.lblChannel2.AutoSize = True
        Me.lblChannel2.Location = New System.Drawing.Point(28, 245)
        Me.lblChannel2.Name = "lblChannel2"
        Me.lblChannel2.Size = New System.Drawing.Size(110, 20)
        Me.lblChannel2.TabIndex = 10
        Me.lblChannel2.Text = "Channel 2"
        '
        'txtChannel2
        '
        Me.txtChannel2.Location = New System.Drawing.Point(170, 242)
        Me.txtChannel2.Name = "txtChannel2"
        Me.txtChannel2.Size = New System.Drawing.Size(120, 26)
        Me.txtChannel2.TabIndex = 11
        '
        'lblSubtype
        '
        Me.lblSubtype.AutoSize = True
        Me.lblSubtype.Location = New System.Drawing.Point(28, 287)
        Me.lblSubtype.Name = "lblSubtype"
        Me.lblSubtype.Size = New System.Drawing.Size(110, 20)
        Me.lblSubtype.TabIndex = 12
        Me.lblSubtype.Text = "Stream Subtype"
        '
        'txtSubtype
        '
        Me.txtSubtype.Location = New System.Drawing.Point(170, 284)
        Me.txtSubtype.Name = "txtSubtype"
        Me.txtSubtype.Size = New System.Drawing.Size(120, 26)
        Me.txtSubtype.TabIndex = 13
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(170, 322)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 34)
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(295, 322)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 34)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'CpPlusCameraSettingsForm
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(464, 396)
        Me.Controls.Add(Me.grpCamera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "CpPlusCameraSettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CP Plus Camera Settings"
        Me.grpCamera.ResumeLayout(False)
        Me.grpCamera.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpCamera As GroupBox
    Friend WithEvents lblHost As Label
    Friend WithEvents txtHost As TextBox
    Friend WithEvents lblPort As Label
    Friend WithEvents txtPort As TextBox
    Friend WithEvents lblUser As Label
    Friend WithEvents txtUser As TextBox
    Friend WithEvents lblPassword As Label
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents lblChannel1 As Label
    Friend WithEvents txtChannel1 As TextBox
    Friend WithEvents lblChannel2 As Label
    Friend WithEvents txtChannel2 As TextBox
    Friend WithEvents lblSubtype As Label
    Friend WithEvents txtSubtype As TextBox
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
End Class
