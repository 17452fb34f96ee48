<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmGStMasters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtphno = New System.Windows.Forms.TextBox()
        Me.txtemailId = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtloctn = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtGstStCd = New System.Windows.Forms.TextBox()
        Me.txtPinCd = New System.Windows.Forms.TextBox()
        Me.txtadd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtLegNm = New System.Windows.Forms.TextBox()
        Me.txtGstNo = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtphno
        '
        Me.txtphno.Location = New System.Drawing.Point(349, 317)
        Me.txtphno.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtphno.MaxLength = 100
        Me.txtphno.Name = "txtphno"
        Me.txtphno.Size = New System.Drawing.Size(450, 26)
        Me.txtphno.TabIndex = 88
        '
        'txtemailId
        '
        Me.txtemailId.Location = New System.Drawing.Point(349, 357)
        Me.txtemailId.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtemailId.MaxLength = 90
        Me.txtemailId.Name = "txtemailId"
        Me.txtemailId.Size = New System.Drawing.Size(450, 26)
        Me.txtemailId.TabIndex = 87
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(206, 354)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 20)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "Email Id:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(215, 317)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 20)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "Ph No"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(163, 279)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(177, 20)
        Me.Label8.TabIndex = 84
        Me.Label8.Text = "Our GST Code (eg 05):-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(163, 236)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 20)
        Me.Label7.TabIndex = 83
        Me.Label7.Text = "Our Pin Code:-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(185, 191)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 20)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Our Add 2:-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(197, 147)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.TabIndex = 81
        Me.Label5.Text = "Our Add 1:-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(165, 103)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 20)
        Me.Label4.TabIndex = 80
        Me.Label4.Text = "Our Legal Name:-"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(194, 62)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 20)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "Our GST No:-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(345, 37)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 20)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = "E InVoice GST details:"
        '
        'txtloctn
        '
        Me.txtloctn.Location = New System.Drawing.Point(349, 390)
        Me.txtloctn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtloctn.MaxLength = 30
        Me.txtloctn.Name = "txtloctn"
        Me.txtloctn.Size = New System.Drawing.Size(450, 26)
        Me.txtloctn.TabIndex = 97
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(62, 390)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(259, 20)
        Me.Label11.TabIndex = 96
        Me.Label11.Text = "Location eg (Haldwani/Ajitpur/etc.):-"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(349, 426)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(260, 54)
        Me.Button4.TabIndex = 95
        Me.Button4.Text = "Save Company Details"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtGstStCd
        '
        Me.txtGstStCd.Location = New System.Drawing.Point(349, 274)
        Me.txtGstStCd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtGstStCd.MaxLength = 2
        Me.txtGstStCd.Name = "txtGstStCd"
        Me.txtGstStCd.Size = New System.Drawing.Size(195, 26)
        Me.txtGstStCd.TabIndex = 94
        '
        'txtPinCd
        '
        Me.txtPinCd.Location = New System.Drawing.Point(349, 230)
        Me.txtPinCd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPinCd.MaxLength = 6
        Me.txtPinCd.Name = "txtPinCd"
        Me.txtPinCd.Size = New System.Drawing.Size(148, 26)
        Me.txtPinCd.TabIndex = 93
        '
        'txtadd2
        '
        Me.txtadd2.Location = New System.Drawing.Point(349, 191)
        Me.txtadd2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtadd2.MaxLength = 100
        Me.txtadd2.Name = "txtadd2"
        Me.txtadd2.Size = New System.Drawing.Size(434, 26)
        Me.txtadd2.TabIndex = 92
        '
        'txtAdd1
        '
        Me.txtAdd1.Location = New System.Drawing.Point(349, 147)
        Me.txtAdd1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtAdd1.MaxLength = 100
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(434, 26)
        Me.txtAdd1.TabIndex = 91
        '
        'txtLegNm
        '
        Me.txtLegNm.Location = New System.Drawing.Point(349, 103)
        Me.txtLegNm.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLegNm.MaxLength = 90
        Me.txtLegNm.Name = "txtLegNm"
        Me.txtLegNm.Size = New System.Drawing.Size(434, 26)
        Me.txtLegNm.TabIndex = 90
        '
        'txtGstNo
        '
        Me.txtGstNo.Location = New System.Drawing.Point(349, 62)
        Me.txtGstNo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtGstNo.MaxLength = 15
        Me.txtGstNo.Name = "txtGstNo"
        Me.txtGstNo.Size = New System.Drawing.Size(182, 26)
        Me.txtGstNo.TabIndex = 89
        '
        'FrmGStMasters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(919, 621)
        Me.Controls.Add(Me.txtphno)
        Me.Controls.Add(Me.txtemailId)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtloctn)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.txtGstStCd)
        Me.Controls.Add(Me.txtPinCd)
        Me.Controls.Add(Me.txtadd2)
        Me.Controls.Add(Me.txtAdd1)
        Me.Controls.Add(Me.txtLegNm)
        Me.Controls.Add(Me.txtGstNo)
        Me.Name = "FrmGStMasters"
        Me.Text = "FrmGStMasters"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtphno As TextBox
    Friend WithEvents txtemailId As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtloctn As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents txtGstStCd As TextBox
    Friend WithEvents txtPinCd As TextBox
    Friend WithEvents txtadd2 As TextBox
    Friend WithEvents txtAdd1 As TextBox
    Friend WithEvents txtLegNm As TextBox
    Friend WithEvents txtGstNo As TextBox
End Class
