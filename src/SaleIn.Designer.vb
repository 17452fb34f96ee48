<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaleIn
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
      Me.components = New System.ComponentModel.Container()
      Me.saleInCameraPanel = New System.Windows.Forms.Panel()
      Me.lblSaleInCamera1 = New System.Windows.Forms.Label()
      Me.lblSaleInCamera2 = New System.Windows.Forms.Label()
      Me.picSaleInCamera1 = New System.Windows.Forms.PictureBox()
      Me.picSaleInCamera2 = New System.Windows.Forms.PictureBox()
      Me.btnGetWeight = New System.Windows.Forms.Button()
      Me.btnRestartPort = New System.Windows.Forms.Button()
      Me.btnCameraSettings = New System.Windows.Forms.Button()
      Me.btnWeighbridgeSettings = New System.Windows.Forms.Button()
      Me.txtkwt2 = New System.Windows.Forms.TextBox()
      Me.txtkaantawt = New System.Windows.Forms.TextBox()
      Me.textbox2 = New System.Windows.Forms.TextBox()
      Me.tmrread = New System.Windows.Forms.Timer(Me.components)
      Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
      Me.Panel1 = New System.Windows.Forms.Panel()
      Me.Button1 = New System.Windows.Forms.Button()
      Me.txtvehno = New System.Windows.Forms.TextBox()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.cmbBuyer = New System.Windows.Forms.ComboBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.saleInCameraPanel.SuspendLayout()
      CType(Me.picSaleInCamera1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.picSaleInCamera2, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.Panel1.SuspendLayout()
      Me.SuspendLayout()
      '
      'saleInCameraPanel
      '
      Me.saleInCameraPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.saleInCameraPanel.Controls.Add(Me.lblSaleInCamera1)
      Me.saleInCameraPanel.Controls.Add(Me.lblSaleInCamera2)
      Me.saleInCameraPanel.Controls.Add(Me.picSaleInCamera1)
      Me.saleInCameraPanel.Controls.Add(Me.picSaleInCamera2)
      Me.saleInCameraPanel.Location = New System.Drawing.Point(497, 12)
      Me.saleInCameraPanel.Name = "saleInCameraPanel"
      Me.saleInCameraPanel.Size = New System.Drawing.Size(720, 300)
      Me.saleInCameraPanel.TabIndex = 0
      '
      'lblSaleInCamera1
      '
      Me.lblSaleInCamera1.AutoSize = True
      Me.lblSaleInCamera1.Location = New System.Drawing.Point(8, 8)
      Me.lblSaleInCamera1.Name = "lblSaleInCamera1"
      Me.lblSaleInCamera1.Size = New System.Drawing.Size(128, 20)
      Me.lblSaleInCamera1.TabIndex = 0
      Me.lblSaleInCamera1.Text = "Camera 1 / Front"
      '
      'lblSaleInCamera2
      '
      Me.lblSaleInCamera2.AutoSize = True
      Me.lblSaleInCamera2.Location = New System.Drawing.Point(364, 8)
      Me.lblSaleInCamera2.Name = "lblSaleInCamera2"
      Me.lblSaleInCamera2.Size = New System.Drawing.Size(126, 20)
      Me.lblSaleInCamera2.TabIndex = 1
      Me.lblSaleInCamera2.Text = "Camera 2 / Back"
      '
      'picSaleInCamera1
      '
      Me.picSaleInCamera1.BackColor = System.Drawing.Color.Black
      Me.picSaleInCamera1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.picSaleInCamera1.Location = New System.Drawing.Point(8, 34)
      Me.picSaleInCamera1.Name = "picSaleInCamera1"
      Me.picSaleInCamera1.Size = New System.Drawing.Size(344, 252)
      Me.picSaleInCamera1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
      Me.picSaleInCamera1.TabIndex = 2
      Me.picSaleInCamera1.TabStop = False
      '
      'picSaleInCamera2
      '
      Me.picSaleInCamera2.BackColor = System.Drawing.Color.Black
      Me.picSaleInCamera2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.picSaleInCamera2.Location = New System.Drawing.Point(364, 34)
      Me.picSaleInCamera2.Name = "picSaleInCamera2"
      Me.picSaleInCamera2.Size = New System.Drawing.Size(344, 252)
      Me.picSaleInCamera2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
      Me.picSaleInCamera2.TabIndex = 3
      Me.picSaleInCamera2.TabStop = False
      '
      'btnGetWeight
      '
      Me.btnGetWeight.Location = New System.Drawing.Point(333, 105)
      Me.btnGetWeight.Name = "btnGetWeight"
      Me.btnGetWeight.Size = New System.Drawing.Size(133, 34)
      Me.btnGetWeight.TabIndex = 1
      Me.btnGetWeight.Text = "Get Weight"
      Me.btnGetWeight.UseVisualStyleBackColor = True
      '
      'btnRestartPort
      '
      Me.btnRestartPort.Location = New System.Drawing.Point(578, 361)
      Me.btnRestartPort.Name = "btnRestartPort"
      Me.btnRestartPort.Size = New System.Drawing.Size(120, 34)
      Me.btnRestartPort.TabIndex = 2
      Me.btnRestartPort.Text = "Restart Port"
      Me.btnRestartPort.UseVisualStyleBackColor = True
      '
      'btnCameraSettings
      '
      Me.btnCameraSettings.Location = New System.Drawing.Point(450, 403)
      Me.btnCameraSettings.Name = "btnCameraSettings"
      Me.btnCameraSettings.Size = New System.Drawing.Size(180, 34)
      Me.btnCameraSettings.TabIndex = 6
      Me.btnCameraSettings.Text = "Camera Settings"
      Me.btnCameraSettings.UseVisualStyleBackColor = True
      '
      'btnWeighbridgeSettings
      '
      Me.btnWeighbridgeSettings.Location = New System.Drawing.Point(638, 403)
      Me.btnWeighbridgeSettings.Name = "btnWeighbridgeSettings"
      Me.btnWeighbridgeSettings.Size = New System.Drawing.Size(210, 34)
      Me.btnWeighbridgeSettings.TabIndex = 7
      Me.btnWeighbridgeSettings.Text = "Weighbridge Settings"
      Me.btnWeighbridgeSettings.UseVisualStyleBackColor = True
      '
      'txtkwt2
      '
      Me.txtkwt2.Enabled = False
      Me.txtkwt2.Location = New System.Drawing.Point(79, 102)
      Me.txtkwt2.Name = "txtkwt2"
      Me.txtkwt2.ReadOnly = True
      Me.txtkwt2.Size = New System.Drawing.Size(110, 26)
      Me.txtkwt2.TabIndex = 3
      '
      'txtkaantawt
      '
      Me.txtkaantawt.Location = New System.Drawing.Point(217, 105)
      Me.txtkaantawt.Name = "txtkaantawt"
      Me.txtkaantawt.ReadOnly = True
      Me.txtkaantawt.Size = New System.Drawing.Size(110, 26)
      Me.txtkaantawt.TabIndex = 4
      '
      'textbox2
      '
      Me.textbox2.Location = New System.Drawing.Point(36, 231)
      Me.textbox2.Name = "textbox2"
      Me.textbox2.ReadOnly = True
      Me.textbox2.Size = New System.Drawing.Size(369, 26)
      Me.textbox2.TabIndex = 5
      '
      'tmrread
      '
      Me.tmrread.Interval = 250
      '
      'Panel1
      '
      Me.Panel1.Controls.Add(Me.Button1)
      Me.Panel1.Controls.Add(Me.txtvehno)
      Me.Panel1.Controls.Add(Me.Label2)
      Me.Panel1.Controls.Add(Me.txtkaantawt)
      Me.Panel1.Controls.Add(Me.btnGetWeight)
      Me.Panel1.Controls.Add(Me.textbox2)
      Me.Panel1.Controls.Add(Me.cmbBuyer)
      Me.Panel1.Controls.Add(Me.Label1)
      Me.Panel1.Controls.Add(Me.txtkwt2)
      Me.Panel1.Location = New System.Drawing.Point(22, 21)
      Me.Panel1.Name = "Panel1"
      Me.Panel1.Size = New System.Drawing.Size(469, 334)
      Me.Panel1.TabIndex = 8
      '
      'Button1
      '
      Me.Button1.Location = New System.Drawing.Point(217, 150)
      Me.Button1.Name = "Button1"
      Me.Button1.Size = New System.Drawing.Size(188, 60)
      Me.Button1.TabIndex = 61
      Me.Button1.Text = "Save Vehicle In"
      Me.Button1.UseVisualStyleBackColor = True
      '
      'txtvehno
      '
      Me.txtvehno.Location = New System.Drawing.Point(217, 73)
      Me.txtvehno.MaxLength = 20
      Me.txtvehno.Name = "txtvehno"
      Me.txtvehno.Size = New System.Drawing.Size(188, 26)
      Me.txtvehno.TabIndex = 60
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Location = New System.Drawing.Point(3, 79)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(132, 20)
      Me.Label2.TabIndex = 4
      Me.Label2.Text = "Enter Vehicle No:"
      '
      'cmbBuyer
      '
      Me.cmbBuyer.FormattingEnabled = True
      Me.cmbBuyer.Location = New System.Drawing.Point(7, 26)
      Me.cmbBuyer.Name = "cmbBuyer"
      Me.cmbBuyer.Size = New System.Drawing.Size(398, 28)
      Me.cmbBuyer.TabIndex = 3
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(3, 0)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(103, 20)
      Me.Label1.TabIndex = 2
      Me.Label1.Text = "Select Buyer:"
      '
      'SaleIn
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(1443, 644)
      Me.Controls.Add(Me.Panel1)
      Me.Controls.Add(Me.btnWeighbridgeSettings)
      Me.Controls.Add(Me.btnCameraSettings)
      Me.Controls.Add(Me.btnRestartPort)
      Me.Controls.Add(Me.saleInCameraPanel)
      Me.Name = "SaleIn"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Sale In - CP Plus Camera"
      Me.saleInCameraPanel.ResumeLayout(False)
      Me.saleInCameraPanel.PerformLayout()
      CType(Me.picSaleInCamera1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.picSaleInCamera2, System.ComponentModel.ISupportInitialize).EndInit()
      Me.Panel1.ResumeLayout(False)
      Me.Panel1.PerformLayout()
      Me.ResumeLayout(False)

   End Sub

   Friend WithEvents saleInCameraPanel As Panel
   Friend WithEvents lblSaleInCamera1 As Label
   Friend WithEvents lblSaleInCamera2 As Label
   Friend WithEvents picSaleInCamera1 As PictureBox
   Friend WithEvents picSaleInCamera2 As PictureBox
   Friend WithEvents btnGetWeight As Button
   Friend WithEvents btnRestartPort As Button
   Friend WithEvents btnCameraSettings As Button
   Friend WithEvents btnWeighbridgeSettings As Button
   Friend WithEvents txtkwt2 As TextBox
   Friend WithEvents txtkaantawt As TextBox
   Friend WithEvents textbox2 As TextBox
   Friend WithEvents tmrread As Timer
   Friend WithEvents SerialPort1 As IO.Ports.SerialPort
   Friend WithEvents Panel1 As Panel
   Friend WithEvents Label2 As Label
   Friend WithEvents cmbBuyer As ComboBox
   Friend WithEvents Label1 As Label
   Friend WithEvents txtvehno As TextBox
   Friend WithEvents Button1 As Button
End Class
