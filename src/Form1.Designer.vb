Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.rbRaj = New System.Windows.Forms.RadioButton()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.lblloctn = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtshipgstcd = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtshipcity = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtshippincd = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cbshipstate = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtshipadd2 = New System.Windows.Forms.TextBox()
        Me.txtShipadd = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtshiptradenm = New System.Windows.Forms.TextBox()
        Me.txtshiplegalnm = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.txtEmailOff = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.cmdmod = New System.Windows.Forms.Button()
        Me.lblstatus = New System.Windows.Forms.Label()
        Me.txtgstcd = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtsupCity = New System.Windows.Forms.TextBox()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtbuyPincd = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbadd3 = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtbuyadd2 = New System.Windows.Forms.TextBox()
        Me.txtbuyadd1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtPrintNm = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.rbUk = New System.Windows.Forms.RadioButton()
        Me.rbup = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtphno = New System.Windows.Forms.TextBox()
        Me.txtemailId = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbtkn = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtirnno = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtackno = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbirn = New System.Windows.Forms.ComboBox()
        Me.dgitems = New System.Windows.Forms.DataGridView()
        Me.txtloctn = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtGstStCd = New System.Windows.Forms.TextBox()
        Me.txtPinCd = New System.Windows.Forms.TextBox()
        Me.txtadd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtLegNm = New System.Windows.Forms.TextBox()
        Me.txtGstNo = New System.Windows.Forms.TextBox()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rbRaj
        '
        Me.rbRaj.AutoSize = True
        Me.rbRaj.Location = New System.Drawing.Point(492, 5)
        Me.rbRaj.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rbRaj.Name = "rbRaj"
        Me.rbRaj.Size = New System.Drawing.Size(107, 24)
        Me.rbRaj.TabIndex = 2
        Me.rbRaj.Text = "Rajasthan"
        Me.rbRaj.UseVisualStyleBackColor = True
        Me.rbRaj.Visible = False
        '
        'Button11
        '
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button11.Location = New System.Drawing.Point(285, 336)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(82, 41)
        Me.Button11.TabIndex = 87
        Me.Button11.Text = "Show"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.Gray
        Me.Button10.ForeColor = System.Drawing.Color.White
        Me.Button10.Location = New System.Drawing.Point(372, 335)
        Me.Button10.Margin = New System.Windows.Forms.Padding(2)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(180, 44)
        Me.Button10.TabIndex = 86
        Me.Button10.Text = "Save Details"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'lblloctn
        '
        Me.lblloctn.AutoSize = True
        Me.lblloctn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblloctn.Location = New System.Drawing.Point(279, 6)
        Me.lblloctn.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblloctn.Name = "lblloctn"
        Me.lblloctn.Size = New System.Drawing.Size(74, 20)
        Me.lblloctn.TabIndex = 85
        Me.lblloctn.Text = "Location:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label34.Location = New System.Drawing.Point(174, 8)
        Me.Label34.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(74, 20)
        Me.Label34.TabIndex = 84
        Me.Label34.Text = "Location:"
        '
        'txtshipgstcd
        '
        Me.txtshipgstcd.Location = New System.Drawing.Point(100, 343)
        Me.txtshipgstcd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtshipgstcd.MaxLength = 15
        Me.txtshipgstcd.Name = "txtshipgstcd"
        Me.txtshipgstcd.Size = New System.Drawing.Size(180, 26)
        Me.txtshipgstcd.TabIndex = 81
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel6.Controls.Add(Me.Button11)
        Me.Panel6.Controls.Add(Me.Button10)
        Me.Panel6.Controls.Add(Me.lblloctn)
        Me.Panel6.Controls.Add(Me.Label34)
        Me.Panel6.Controls.Add(Me.txtshipgstcd)
        Me.Panel6.Controls.Add(Me.Label24)
        Me.Panel6.Controls.Add(Me.txtshipcity)
        Me.Panel6.Controls.Add(Me.Label26)
        Me.Panel6.Controls.Add(Me.Label28)
        Me.Panel6.Controls.Add(Me.txtshippincd)
        Me.Panel6.Controls.Add(Me.Label29)
        Me.Panel6.Controls.Add(Me.cbshipstate)
        Me.Panel6.Controls.Add(Me.Label30)
        Me.Panel6.Controls.Add(Me.txtshipadd2)
        Me.Panel6.Controls.Add(Me.txtShipadd)
        Me.Panel6.Controls.Add(Me.Label31)
        Me.Panel6.Controls.Add(Me.Label32)
        Me.Panel6.Controls.Add(Me.txtshiptradenm)
        Me.Panel6.Controls.Add(Me.txtshiplegalnm)
        Me.Panel6.Controls.Add(Me.Label33)
        Me.Panel6.Location = New System.Drawing.Point(3, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(568, 395)
        Me.Panel6.TabIndex = 48
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(17, 343)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 20)
        Me.Label24.TabIndex = 82
        Me.Label24.Text = "GST Code:-"
        '
        'txtshipcity
        '
        Me.txtshipcity.Location = New System.Drawing.Point(100, 296)
        Me.txtshipcity.Margin = New System.Windows.Forms.Padding(2)
        Me.txtshipcity.MaxLength = 50
        Me.txtshipcity.Name = "txtshipcity"
        Me.txtshipcity.Size = New System.Drawing.Size(180, 26)
        Me.txtshipcity.TabIndex = 79
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(28, 296)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(35, 20)
        Me.Label26.TabIndex = 77
        Me.Label26.Text = "City"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(350, 254)
        Me.Label28.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(69, 20)
        Me.Label28.TabIndex = 76
        Me.Label28.Text = "PinCode"
        '
        'txtshippincd
        '
        Me.txtshippincd.Location = New System.Drawing.Point(423, 251)
        Me.txtshippincd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtshippincd.MaxLength = 6
        Me.txtshippincd.Name = "txtshippincd"
        Me.txtshippincd.Size = New System.Drawing.Size(106, 26)
        Me.txtshippincd.TabIndex = 75
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(17, 254)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 20)
        Me.Label29.TabIndex = 74
        Me.Label29.Text = "State"
        '
        'cbshipstate
        '
        Me.cbshipstate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbshipstate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cbshipstate.FormattingEnabled = True
        Me.cbshipstate.Location = New System.Drawing.Point(69, 251)
        Me.cbshipstate.Margin = New System.Windows.Forms.Padding(2)
        Me.cbshipstate.Name = "cbshipstate"
        Me.cbshipstate.Size = New System.Drawing.Size(268, 28)
        Me.cbshipstate.TabIndex = 73
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(17, 185)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(48, 20)
        Me.Label30.TabIndex = 72
        Me.Label30.Text = "Line2"
        '
        'txtshipadd2
        '
        Me.txtshipadd2.Location = New System.Drawing.Point(12, 207)
        Me.txtshipadd2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtshipadd2.MaxLength = 50
        Me.txtshipadd2.Name = "txtshipadd2"
        Me.txtshipadd2.Size = New System.Drawing.Size(520, 26)
        Me.txtshipadd2.TabIndex = 71
        '
        'txtShipadd
        '
        Me.txtShipadd.Location = New System.Drawing.Point(13, 155)
        Me.txtShipadd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtShipadd.MaxLength = 100
        Me.txtShipadd.Name = "txtShipadd"
        Me.txtShipadd.Size = New System.Drawing.Size(514, 26)
        Me.txtShipadd.TabIndex = 70
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(17, 124)
        Me.Label31.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(48, 20)
        Me.Label31.TabIndex = 69
        Me.Label31.Text = "Line1"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label32.Location = New System.Drawing.Point(17, 74)
        Me.Label32.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(120, 20)
        Me.Label32.TabIndex = 68
        Me.Label32.Text = "Contact Name:-"
        '
        'txtshiptradenm
        '
        Me.txtshiptradenm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtshiptradenm.Location = New System.Drawing.Point(13, 96)
        Me.txtshiptradenm.Margin = New System.Windows.Forms.Padding(2)
        Me.txtshiptradenm.Name = "txtshiptradenm"
        Me.txtshiptradenm.Size = New System.Drawing.Size(514, 26)
        Me.txtshiptradenm.TabIndex = 67
        '
        'txtshiplegalnm
        '
        Me.txtshiplegalnm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtshiplegalnm.Location = New System.Drawing.Point(12, 37)
        Me.txtshiplegalnm.Margin = New System.Windows.Forms.Padding(2)
        Me.txtshiplegalnm.Name = "txtshiplegalnm"
        Me.txtshiplegalnm.Size = New System.Drawing.Size(514, 26)
        Me.txtshiplegalnm.TabIndex = 66
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(17, 8)
        Me.Label33.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(128, 20)
        Me.Label33.TabIndex = 65
        Me.Label33.Text = "Shipping Details:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 387)
        Me.Label27.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(52, 20)
        Me.Label27.TabIndex = 69
        Me.Label27.Text = "Email:"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(175, 218)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(367, 29)
        Me.Button8.TabIndex = 93
        Me.Button8.Text = "Save to PDF "
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'txtEmailOff
        '
        Me.txtEmailOff.BackColor = System.Drawing.Color.White
        Me.txtEmailOff.Location = New System.Drawing.Point(74, 384)
        Me.txtEmailOff.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEmailOff.MaxLength = 100
        Me.txtEmailOff.Name = "txtEmailOff"
        Me.txtEmailOff.Size = New System.Drawing.Size(448, 26)
        Me.txtEmailOff.TabIndex = 68
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.txtEmailOff)
        Me.Panel5.Controls.Add(Me.Button9)
        Me.Panel5.Controls.Add(Me.cmdmod)
        Me.Panel5.Controls.Add(Me.lblstatus)
        Me.Panel5.Controls.Add(Me.txtgstcd)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.txtsupCity)
        Me.Panel5.Controls.Add(Me.txtMobile)
        Me.Panel5.Controls.Add(Me.Label22)
        Me.Panel5.Controls.Add(Me.Label23)
        Me.Panel5.Controls.Add(Me.Label21)
        Me.Panel5.Controls.Add(Me.txtbuyPincd)
        Me.Panel5.Controls.Add(Me.Label20)
        Me.Panel5.Controls.Add(Me.cmbadd3)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.txtbuyadd2)
        Me.Panel5.Controls.Add(Me.txtbuyadd1)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.txtPrintNm)
        Me.Panel5.Controls.Add(Me.txtName)
        Me.Panel5.Controls.Add(Me.Label16)
        Me.Panel5.Location = New System.Drawing.Point(594, 6)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(572, 418)
        Me.Panel5.TabIndex = 49
        '
        'Button9
        '
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button9.Location = New System.Drawing.Point(275, 331)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(82, 41)
        Me.Button9.TabIndex = 67
        Me.Button9.Text = "Show"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'cmdmod
        '
        Me.cmdmod.BackColor = System.Drawing.Color.Gray
        Me.cmdmod.Location = New System.Drawing.Point(370, 336)
        Me.cmdmod.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdmod.Name = "cmdmod"
        Me.cmdmod.Size = New System.Drawing.Size(168, 38)
        Me.cmdmod.TabIndex = 66
        Me.cmdmod.Text = "Modify"
        Me.cmdmod.UseVisualStyleBackColor = False
        '
        'lblstatus
        '
        Me.lblstatus.AutoSize = True
        Me.lblstatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblstatus.Location = New System.Drawing.Point(248, 6)
        Me.lblstatus.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(56, 20)
        Me.lblstatus.TabIndex = 65
        Me.lblstatus.Text = "Status"
        '
        'txtgstcd
        '
        Me.txtgstcd.Location = New System.Drawing.Point(90, 343)
        Me.txtgstcd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtgstcd.MaxLength = 15
        Me.txtgstcd.Name = "txtgstcd"
        Me.txtgstcd.Size = New System.Drawing.Size(180, 26)
        Me.txtgstcd.TabIndex = 62
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(7, 343)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(93, 20)
        Me.Label25.TabIndex = 63
        Me.Label25.Text = "GST Code:-"
        '
        'txtsupCity
        '
        Me.txtsupCity.Location = New System.Drawing.Point(90, 296)
        Me.txtsupCity.Margin = New System.Windows.Forms.Padding(2)
        Me.txtsupCity.MaxLength = 50
        Me.txtsupCity.Name = "txtsupCity"
        Me.txtsupCity.Size = New System.Drawing.Size(180, 26)
        Me.txtsupCity.TabIndex = 20
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMobile.Location = New System.Drawing.Point(367, 296)
        Me.txtMobile.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMobile.MaxLength = 10
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(152, 26)
        Me.txtMobile.TabIndex = 21
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(18, 296)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 20)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "City"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(288, 299)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 20)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "Mobile"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(340, 254)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(69, 20)
        Me.Label21.TabIndex = 17
        Me.Label21.Text = "PinCode"
        '
        'txtbuyPincd
        '
        Me.txtbuyPincd.Location = New System.Drawing.Point(413, 251)
        Me.txtbuyPincd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtbuyPincd.MaxLength = 6
        Me.txtbuyPincd.Name = "txtbuyPincd"
        Me.txtbuyPincd.Size = New System.Drawing.Size(106, 26)
        Me.txtbuyPincd.TabIndex = 16
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 254)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 20)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "State"
        '
        'cmbadd3
        '
        Me.cmbadd3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbadd3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbadd3.FormattingEnabled = True
        Me.cmbadd3.Location = New System.Drawing.Point(59, 251)
        Me.cmbadd3.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbadd3.Name = "cmbadd3"
        Me.cmbadd3.Size = New System.Drawing.Size(268, 28)
        Me.cmbadd3.TabIndex = 14
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 185)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 20)
        Me.Label19.TabIndex = 13
        Me.Label19.Text = "Line2"
        '
        'txtbuyadd2
        '
        Me.txtbuyadd2.Location = New System.Drawing.Point(2, 207)
        Me.txtbuyadd2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtbuyadd2.MaxLength = 50
        Me.txtbuyadd2.Name = "txtbuyadd2"
        Me.txtbuyadd2.Size = New System.Drawing.Size(520, 26)
        Me.txtbuyadd2.TabIndex = 12
        '
        'txtbuyadd1
        '
        Me.txtbuyadd1.Location = New System.Drawing.Point(3, 155)
        Me.txtbuyadd1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtbuyadd1.MaxLength = 100
        Me.txtbuyadd1.Name = "txtbuyadd1"
        Me.txtbuyadd1.Size = New System.Drawing.Size(514, 26)
        Me.txtbuyadd1.TabIndex = 11
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 124)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 20)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Line1"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(7, 74)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 20)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Contact Name:-"
        '
        'txtPrintNm
        '
        Me.txtPrintNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPrintNm.Location = New System.Drawing.Point(3, 96)
        Me.txtPrintNm.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPrintNm.Name = "txtPrintNm"
        Me.txtPrintNm.Size = New System.Drawing.Size(514, 26)
        Me.txtPrintNm.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.Location = New System.Drawing.Point(2, 37)
        Me.txtName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(514, 26)
        Me.txtName.TabIndex = 4
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(7, 8)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(148, 20)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Ledger Legal Name"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.CrystalReportViewer1)
        Me.Panel3.Location = New System.Drawing.Point(710, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1189, 1000)
        Me.Panel3.TabIndex = 89
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CrystalReportViewer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CrystalReportViewer1.Location = New System.Drawing.Point(0, 430)
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.Size = New System.Drawing.Size(1177, 570)
        Me.CrystalReportViewer1.TabIndex = 0
        Me.CrystalReportViewer1.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(45, 396)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(656, 483)
        Me.Panel2.TabIndex = 88
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(656, 483)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'rbUk
        '
        Me.rbUk.AutoSize = True
        Me.rbUk.Checked = True
        Me.rbUk.Location = New System.Drawing.Point(298, 6)
        Me.rbUk.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rbUk.Name = "rbUk"
        Me.rbUk.Size = New System.Drawing.Size(123, 24)
        Me.rbUk.TabIndex = 1
        Me.rbUk.TabStop = True
        Me.rbUk.Text = "Uttarakhand"
        Me.rbUk.UseVisualStyleBackColor = True
        '
        'rbup
        '
        Me.rbup.AutoSize = True
        Me.rbup.Location = New System.Drawing.Point(14, 6)
        Me.rbup.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rbup.Name = "rbup"
        Me.rbup.Size = New System.Drawing.Size(133, 24)
        Me.rbup.TabIndex = 0
        Me.rbup.Text = "Uttar Pradesh"
        Me.rbup.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.rbRaj)
        Me.Panel1.Controls.Add(Me.rbUk)
        Me.Panel1.Controls.Add(Me.rbup)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(2, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(685, 40)
        Me.Panel1.TabIndex = 87
        Me.Panel1.Visible = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button12.Location = New System.Drawing.Point(399, 104)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(157, 33)
        Me.Button12.TabIndex = 94
        Me.Button12.Text = "Load Details"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(387, 143)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(155, 32)
        Me.Button7.TabIndex = 92
        Me.Button7.Text = "Load  Invoice"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(175, 144)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(200, 26)
        Me.DateTimePicker1.TabIndex = 91
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 151)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 20)
        Me.Label15.TabIndex = 90
        Me.Label15.Text = "Select Date:"
        '
        'txtphno
        '
        Me.txtphno.Location = New System.Drawing.Point(175, 727)
        Me.txtphno.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtphno.MaxLength = 100
        Me.txtphno.Name = "txtphno"
        Me.txtphno.Size = New System.Drawing.Size(127, 26)
        Me.txtphno.TabIndex = 68
        Me.txtphno.Visible = False
        '
        'txtemailId
        '
        Me.txtemailId.Location = New System.Drawing.Point(175, 767)
        Me.txtemailId.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtemailId.MaxLength = 90
        Me.txtemailId.Name = "txtemailId"
        Me.txtemailId.Size = New System.Drawing.Size(291, 26)
        Me.txtemailId.TabIndex = 67
        Me.txtemailId.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(32, 764)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 20)
        Me.Label10.TabIndex = 66
        Me.Label10.Text = "Email Id:"
        Me.Label10.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(41, 727)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 20)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Ph No"
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(-11, 689)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(177, 20)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "Our GST Code (eg 05):-"
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(-11, 646)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 20)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Our Pin Code:-"
        Me.Label7.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 601)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 20)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Our Add 2:-"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 557)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "Our Add 1:-"
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-9, 513)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 20)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "Our Legal Name:-"
        Me.Label4.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(561, 103)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(126, 63)
        Me.Button1.TabIndex = 50
        Me.Button1.Text = "Generate IRN"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(62, 998)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(148, 26)
        Me.TextBox2.TabIndex = 54
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(256, 998)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(148, 26)
        Me.TextBox1.TabIndex = 53
        Me.TextBox1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 107)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 20)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Select TokenNo:"
        '
        'cbtkn
        '
        Me.cbtkn.DropDownHeight = 80
        Me.cbtkn.IntegralHeight = False
        Me.cbtkn.Location = New System.Drawing.Point(175, 104)
        Me.cbtkn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbtkn.MaxDropDownItems = 10
        Me.cbtkn.Name = "cbtkn"
        Me.cbtkn.Size = New System.Drawing.Size(217, 28)
        Me.cbtkn.TabIndex = 51
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 472)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 20)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Our GST No:-"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(171, 447)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 20)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "E InVoice GST details:"
        Me.Label2.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(13, 46)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(674, 49)
        Me.Button3.TabIndex = 57
        Me.Button3.Text = "Load / Refresh Tokens"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(98, 1018)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(112, 35)
        Me.Button2.TabIndex = 56
        Me.Button2.Text = "Show Data"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(453, 998)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(148, 26)
        Me.TextBox3.TabIndex = 55
        Me.TextBox3.Visible = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(553, 241)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(112, 40)
        Me.Button6.TabIndex = 86
        Me.Button6.Text = "Print"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(553, 184)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(148, 35)
        Me.Button5.TabIndex = 85
        Me.Button5.Text = "Show"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'txtirnno
        '
        Me.txtirnno.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtirnno.Location = New System.Drawing.Point(175, 289)
        Me.txtirnno.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtirnno.MaxLength = 90
        Me.txtirnno.Multiline = True
        Me.txtirnno.Name = "txtirnno"
        Me.txtirnno.Size = New System.Drawing.Size(367, 99)
        Me.txtirnno.TabIndex = 84
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(41, 321)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 20)
        Me.Label14.TabIndex = 83
        Me.Label14.Text = "IRN No:-"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(53, 255)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 20)
        Me.Label13.TabIndex = 82
        Me.Label13.Text = "Ack No:"
        '
        'txtackno
        '
        Me.txtackno.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtackno.Location = New System.Drawing.Point(175, 255)
        Me.txtackno.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtackno.MaxLength = 90
        Me.txtackno.Name = "txtackno"
        Me.txtackno.Size = New System.Drawing.Size(367, 26)
        Me.txtackno.TabIndex = 81
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 191)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(127, 20)
        Me.Label12.TabIndex = 80
        Me.Label12.Text = "IRN Generated:-"
        '
        'cbirn
        '
        Me.cbirn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbirn.DropDownHeight = 80
        Me.cbirn.IntegralHeight = False
        Me.cbirn.Location = New System.Drawing.Point(175, 187)
        Me.cbirn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbirn.MaxDropDownItems = 30
        Me.cbirn.Name = "cbirn"
        Me.cbirn.Size = New System.Drawing.Size(367, 28)
        Me.cbirn.TabIndex = 79
        '
        'dgitems
        '
        Me.dgitems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgitems.Location = New System.Drawing.Point(-5, 889)
        Me.dgitems.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgitems.Name = "dgitems"
        Me.dgitems.RowHeadersWidth = 62
        Me.dgitems.Size = New System.Drawing.Size(706, 114)
        Me.dgitems.TabIndex = 78
        '
        'txtloctn
        '
        Me.txtloctn.Location = New System.Drawing.Point(256, 797)
        Me.txtloctn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtloctn.MaxLength = 30
        Me.txtloctn.Name = "txtloctn"
        Me.txtloctn.Size = New System.Drawing.Size(148, 26)
        Me.txtloctn.TabIndex = 77
        Me.txtloctn.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(-11, 800)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(259, 20)
        Me.Label11.TabIndex = 76
        Me.Label11.Text = "Location eg (Haldwani/Ajitpur/etc.):-"
        Me.Label11.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(175, 825)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(260, 54)
        Me.Button4.TabIndex = 75
        Me.Button4.Text = "Save Company Details"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'txtGstStCd
        '
        Me.txtGstStCd.Location = New System.Drawing.Point(175, 684)
        Me.txtGstStCd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtGstStCd.MaxLength = 2
        Me.txtGstStCd.Name = "txtGstStCd"
        Me.txtGstStCd.Size = New System.Drawing.Size(80, 26)
        Me.txtGstStCd.TabIndex = 74
        Me.txtGstStCd.Visible = False
        '
        'txtPinCd
        '
        Me.txtPinCd.Location = New System.Drawing.Point(175, 640)
        Me.txtPinCd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPinCd.MaxLength = 6
        Me.txtPinCd.Name = "txtPinCd"
        Me.txtPinCd.Size = New System.Drawing.Size(148, 26)
        Me.txtPinCd.TabIndex = 73
        Me.txtPinCd.Visible = False
        '
        'txtadd2
        '
        Me.txtadd2.Location = New System.Drawing.Point(175, 601)
        Me.txtadd2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtadd2.MaxLength = 100
        Me.txtadd2.Name = "txtadd2"
        Me.txtadd2.Size = New System.Drawing.Size(182, 26)
        Me.txtadd2.TabIndex = 72
        Me.txtadd2.Visible = False
        '
        'txtAdd1
        '
        Me.txtAdd1.Location = New System.Drawing.Point(175, 557)
        Me.txtAdd1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtAdd1.MaxLength = 100
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(182, 26)
        Me.txtAdd1.TabIndex = 71
        Me.txtAdd1.Visible = False
        '
        'txtLegNm
        '
        Me.txtLegNm.Location = New System.Drawing.Point(175, 513)
        Me.txtLegNm.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLegNm.MaxLength = 90
        Me.txtLegNm.Name = "txtLegNm"
        Me.txtLegNm.Size = New System.Drawing.Size(182, 26)
        Me.txtLegNm.TabIndex = 70
        Me.txtLegNm.Visible = False
        '
        'txtGstNo
        '
        Me.txtGstNo.Location = New System.Drawing.Point(175, 472)
        Me.txtGstNo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtGstNo.MaxLength = 15
        Me.txtGstNo.Name = "txtGstNo"
        Me.txtGstNo.Size = New System.Drawing.Size(182, 26)
        Me.txtGstNo.TabIndex = 69
        Me.txtGstNo.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1924, 1050)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtphno)
        Me.Controls.Add(Me.txtemailId)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbtkn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.txtirnno)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtackno)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cbirn)
        Me.Controls.Add(Me.dgitems)
        Me.Controls.Add(Me.txtloctn)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.txtGstStCd)
        Me.Controls.Add(Me.txtPinCd)
        Me.Controls.Add(Me.txtadd2)
        Me.Controls.Add(Me.txtAdd1)
        Me.Controls.Add(Me.txtLegNm)
        Me.Controls.Add(Me.txtGstNo)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
