Partial Public Class EnterSale
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbBuyer = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbMatrl = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbrt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbTax = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbTaxRt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtwt = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.lblamt = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtvehno = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblclbal = New System.Windows.Forms.Label()
        Me.cmbWt = New System.Windows.Forms.ComboBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblclbal2 = New System.Windows.Forms.Label()
        Me.txtemptwt = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtsnoinv = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmbloctn = New System.Windows.Forms.ComboBox()
        Me.lblgrosswt = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblsaletypLoctn = New System.Windows.Forms.Label()
        Me.lblgstcode = New System.Windows.Forms.Label()
        Me.lblgststcd = New System.Windows.Forms.Label()
        Me.lblgststatus = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lbligst = New System.Windows.Forms.Label()
        Me.lblsgst = New System.Windows.Forms.Label()
        Me.lblcgst = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblroff = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblamt2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.enterSaleCameraBox1 = New System.Windows.Forms.PictureBox()
        Me.enterSaleCameraBox2 = New System.Windows.Forms.PictureBox()
        Me.saleInSavedImageBox1 = New System.Windows.Forms.PictureBox()
        Me.saleInSavedImageBox2 = New System.Windows.Forms.PictureBox()
        Me.btnWeighbridgeApiTest = New System.Windows.Forms.Button()
        Me.btnCpPlusCameraMaster = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnWeighbridgeApiMaster = New System.Windows.Forms.Button()
        Me.btnGetWeight = New System.Windows.Forms.Button()
        Me.btnRestartPort = New System.Windows.Forms.Button()
        Me.txtkwt2 = New System.Windows.Forms.TextBox()
        Me.txtkaantawt = New System.Windows.Forms.TextBox()
        Me.textbox2 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lbllastinv = New System.Windows.Forms.Label()
        Me.LBLSTATUS = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtshipadd2 = New System.Windows.Forms.TextBox()
        Me.txtshipstcd = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cbshipstate = New System.Windows.Forms.ComboBox()
        Me.txtshipgstcd = New System.Windows.Forms.TextBox()
        Me.txtshippincd = New System.Windows.Forms.TextBox()
        Me.txtshipcity = New System.Windows.Forms.TextBox()
        Me.txtShipadd = New System.Windows.Forms.TextBox()
        Me.txtshiptradenm = New System.Windows.Forms.TextBox()
        Me.txtshiplegalnm = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cbfy = New System.Windows.Forms.ComboBox()
        Me.dtp1 = New System.Windows.Forms.DateTimePicker()
        Me.chkunit = New System.Windows.Forms.CheckBox()
        Me.txtbuygstcd = New System.Windows.Forms.TextBox()
        Me.btnMod = New System.Windows.Forms.Button()
        Me.lblcrlt = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrread = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cbtkn = New System.Windows.Forms.ComboBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.enterSaleCameraBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.enterSaleCameraBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.saleInSavedImageBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.saleInSavedImageBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Buyer:"
        '
        'cmbBuyer
        '
        Me.cmbBuyer.FormattingEnabled = True
        Me.cmbBuyer.Location = New System.Drawing.Point(209, 7)
        Me.cmbBuyer.Name = "cmbBuyer"
        Me.cmbBuyer.Size = New System.Drawing.Size(398, 37)
        Me.cmbBuyer.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 29)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select Material:"
        '
        'cmbMatrl
        '
        Me.cmbMatrl.FormattingEnabled = True
        Me.cmbMatrl.Location = New System.Drawing.Point(209, 56)
        Me.cmbMatrl.Name = "cmbMatrl"
        Me.cmbMatrl.Size = New System.Drawing.Size(492, 37)
        Me.cmbMatrl.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 29)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Select Rate:"
        '
        'tbrt
        '
        Me.tbrt.Location = New System.Drawing.Point(209, 102)
        Me.tbrt.MaxLength = 8
        Me.tbrt.Name = "tbrt"
        Me.tbrt.Size = New System.Drawing.Size(98, 35)
        Me.tbrt.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 142)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 29)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Select Tax:"
        '
        'cmbTax
        '
        Me.cmbTax.FormattingEnabled = True
        Me.cmbTax.Location = New System.Drawing.Point(209, 139)
        Me.cmbTax.Name = "cmbTax"
        Me.cmbTax.Size = New System.Drawing.Size(428, 37)
        Me.cmbTax.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 193)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(143, 29)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "Select Rate:"
        '
        'tbTaxRt
        '
        Me.tbTaxRt.Location = New System.Drawing.Point(209, 190)
        Me.tbTaxRt.Name = "tbTaxRt"
        Me.tbTaxRt.Size = New System.Drawing.Size(98, 35)
        Me.tbTaxRt.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 261)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(157, 29)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "Enter Weight:"
        '
        'txtwt
        '
        Me.txtwt.Location = New System.Drawing.Point(209, 258)
        Me.txtwt.MaxLength = 8
        Me.txtwt.Name = "txtwt"
        Me.txtwt.ReadOnly = True
        Me.txtwt.Size = New System.Drawing.Size(139, 35)
        Me.txtwt.TabIndex = 6
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Gray
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(200, 387)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(261, 43)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save Sale"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(879, 447)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(10, 35)
        Me.txtInvNo.TabIndex = 49
        Me.txtInvNo.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Location = New System.Drawing.Point(20, 509)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1681, 308)
        Me.Panel2.TabIndex = 56
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllHeaders
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(1681, 308)
        Me.DataGridView1.TabIndex = 0
        '
        'lblamt
        '
        Me.lblamt.AutoSize = True
        Me.lblamt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblamt.Location = New System.Drawing.Point(385, 305)
        Me.lblamt.Name = "lblamt"
        Me.lblamt.Size = New System.Drawing.Size(43, 20)
        Me.lblamt.TabIndex = 57
        Me.lblamt.Text = "aMT"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 334)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(200, 29)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Enter Vehicle No:"
        '
        'txtvehno
        '
        Me.txtvehno.Location = New System.Drawing.Point(209, 334)
        Me.txtvehno.MaxLength = 20
        Me.txtvehno.Name = "txtvehno"
        Me.txtvehno.Size = New System.Drawing.Size(188, 35)
        Me.txtvehno.TabIndex = 59
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1045, 55)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(195, 41)
        Me.Button1.TabIndex = 60
        Me.Button1.Text = "Reprint Last Invoice"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblclbal
        '
        Me.lblclbal.AutoSize = True
        Me.lblclbal.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblclbal.Location = New System.Drawing.Point(613, 32)
        Me.lblclbal.Name = "lblclbal"
        Me.lblclbal.Size = New System.Drawing.Size(45, 17)
        Me.lblclbal.TabIndex = 61
        Me.lblclbal.Text = "ClBal"
        '
        'cmbWt
        '
        Me.cmbWt.FormattingEnabled = True
        Me.cmbWt.Items.AddRange(New Object() {"Qtl", "Kgs", "Unit"})
        Me.cmbWt.Location = New System.Drawing.Point(354, 256)
        Me.cmbWt.Name = "cmbWt"
        Me.cmbWt.Size = New System.Drawing.Size(64, 37)
        Me.cmbWt.TabIndex = 62
        '
        'Button3
        '
        Me.Button3.Enabled = True
        Me.Button3.Location = New System.Drawing.Point(852, 388)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(47, 40)
        Me.Button3.TabIndex = 68
        Me.Button3.Text = "Cancel Sale"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'lblclbal2
        '
        Me.lblclbal2.AutoSize = True
        Me.lblclbal2.Location = New System.Drawing.Point(792, 15)
        Me.lblclbal2.Name = "lblclbal2"
        Me.lblclbal2.Size = New System.Drawing.Size(0, 29)
        Me.lblclbal2.TabIndex = 69
        Me.lblclbal2.Visible = False
        '
        'txtemptwt
        '
        Me.txtemptwt.ForeColor = System.Drawing.Color.Black
        Me.txtemptwt.Location = New System.Drawing.Point(600, 252)
        Me.txtemptwt.MaxLength = 8
        Me.txtemptwt.Name = "txtemptwt"
        Me.txtemptwt.ReadOnly = True
        Me.txtemptwt.Size = New System.Drawing.Size(100, 35)
        Me.txtemptwt.TabIndex = 70
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(474, 258)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 29)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "Empty Wt:"
        '
        'txtsnoinv
        '
        Me.txtsnoinv.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsnoinv.Location = New System.Drawing.Point(931, 12)
        Me.txtsnoinv.Name = "txtsnoinv"
        Me.txtsnoinv.Size = New System.Drawing.Size(100, 35)
        Me.txtsnoinv.TabIndex = 73
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Location = New System.Drawing.Point(895, 55)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(136, 41)
        Me.Button2.TabIndex = 74
        Me.Button2.Text = "Show Details"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'cmbloctn
        '
        Me.cmbloctn.FormattingEnabled = True
        Me.cmbloctn.Location = New System.Drawing.Point(854, 147)
        Me.cmbloctn.Name = "cmbloctn"
        Me.cmbloctn.Size = New System.Drawing.Size(291, 37)
        Me.cmbloctn.TabIndex = 75
        '
        'lblgrosswt
        '
        Me.lblgrosswt.AutoSize = True
        Me.lblgrosswt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgrosswt.ForeColor = System.Drawing.Color.Red
        Me.lblgrosswt.Location = New System.Drawing.Point(475, 337)
        Me.lblgrosswt.Name = "lblgrosswt"
        Me.lblgrosswt.Size = New System.Drawing.Size(62, 20)
        Me.lblgrosswt.TabIndex = 76
        Me.lblgrosswt.Text = "GRWT"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(403, 337)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 20)
        Me.Label10.TabIndex = 77
        Me.Label10.Text = "GrWt:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(327, 305)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 20)
        Me.Label12.TabIndex = 78
        Me.Label12.Text = "Amt:-"
        '
        'lblsaletypLoctn
        '
        Me.lblsaletypLoctn.AutoSize = True
        Me.lblsaletypLoctn.Location = New System.Drawing.Point(644, 146)
        Me.lblsaletypLoctn.Name = "lblsaletypLoctn"
        Me.lblsaletypLoctn.Size = New System.Drawing.Size(0, 29)
        Me.lblsaletypLoctn.TabIndex = 79
        '
        'lblgstcode
        '
        Me.lblgstcode.AutoSize = True
        Me.lblgstcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgstcode.Location = New System.Drawing.Point(501, 190)
        Me.lblgstcode.Name = "lblgstcode"
        Me.lblgstcode.Size = New System.Drawing.Size(143, 20)
        Me.lblgstcode.TabIndex = 80
        Me.lblgstcode.Text = "Buyer GST Code"
        '
        'lblgststcd
        '
        Me.lblgststcd.AutoSize = True
        Me.lblgststcd.Location = New System.Drawing.Point(1040, 388)
        Me.lblgststcd.Name = "lblgststcd"
        Me.lblgststcd.Size = New System.Drawing.Size(129, 29)
        Me.lblgststcd.TabIndex = 81
        Me.lblgststcd.Text = "GSTSTCD"
        '
        'lblgststatus
        '
        Me.lblgststatus.AutoSize = True
        Me.lblgststatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgststatus.Location = New System.Drawing.Point(350, 193)
        Me.lblgststatus.Name = "lblgststatus"
        Me.lblgststatus.Size = New System.Drawing.Size(87, 20)
        Me.lblgststatus.TabIndex = 82
        Me.lblgststatus.Text = "Buyer GST"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(308, 102)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(210, 29)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "Buyer GST Code:-"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lbligst)
        Me.Panel4.Controls.Add(Me.lblsgst)
        Me.Panel4.Controls.Add(Me.lblcgst)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Location = New System.Drawing.Point(146, 435)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(715, 48)
        Me.Panel4.TabIndex = 84
        '
        'lbligst
        '
        Me.lbligst.AutoSize = True
        Me.lbligst.ForeColor = System.Drawing.Color.Red
        Me.lbligst.Location = New System.Drawing.Point(594, 8)
        Me.lbligst.Name = "lbligst"
        Me.lbligst.Size = New System.Drawing.Size(83, 29)
        Me.lbligst.TabIndex = 5
        Me.lbligst.Text = "lblcgst"
        '
        'lblsgst
        '
        Me.lblsgst.AutoSize = True
        Me.lblsgst.ForeColor = System.Drawing.Color.Red
        Me.lblsgst.Location = New System.Drawing.Point(389, 8)
        Me.lblsgst.Name = "lblsgst"
        Me.lblsgst.Size = New System.Drawing.Size(83, 29)
        Me.lblsgst.TabIndex = 4
        Me.lblsgst.Text = "lblsgst"
        '
        'lblcgst
        '
        Me.lblcgst.AutoSize = True
        Me.lblcgst.ForeColor = System.Drawing.Color.Red
        Me.lblcgst.Location = New System.Drawing.Point(78, 8)
        Me.lblcgst.Name = "lblcgst"
        Me.lblcgst.Size = New System.Drawing.Size(83, 29)
        Me.lblcgst.TabIndex = 3
        Me.lblcgst.Text = "lblcgst"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(529, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 29)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "IGST"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(304, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 29)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "SGST"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 29)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "CGST"
        '
        'lblroff
        '
        Me.lblroff.AutoSize = True
        Me.lblroff.Location = New System.Drawing.Point(166, 305)
        Me.lblroff.Name = "lblroff"
        Me.lblroff.Size = New System.Drawing.Size(0, 29)
        Me.lblroff.TabIndex = 85
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(529, 301)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 20)
        Me.Label18.TabIndex = 86
        Me.Label18.Text = "R Off Amt:-"
        '
        'lblamt2
        '
        Me.lblamt2.AutoSize = True
        Me.lblamt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblamt2.ForeColor = System.Drawing.Color.Black
        Me.lblamt2.Location = New System.Drawing.Point(635, 300)
        Me.lblamt2.Name = "lblamt2"
        Me.lblamt2.Size = New System.Drawing.Size(55, 20)
        Me.lblamt2.TabIndex = 87
        Me.lblamt2.Text = "AMT2"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.enterSaleCameraBox1)
        Me.Panel1.Controls.Add(Me.enterSaleCameraBox2)
        Me.Panel1.Controls.Add(Me.btnGetWeight)
        Me.Panel1.Controls.Add(Me.btnRestartPort)
        Me.Panel1.Controls.Add(Me.saleInSavedImageBox1)
        Me.Panel1.Controls.Add(Me.saleInSavedImageBox2)
        Me.Panel1.Controls.Add(Me.btnWeighbridgeApiTest)
        Me.Panel1.Controls.Add(Me.btnCpPlusCameraMaster)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.btnWeighbridgeApiMaster)
        Me.Panel1.Controls.Add(Me.txtkwt2)
        Me.Panel1.Controls.Add(Me.txtkaantawt)
        Me.Panel1.Controls.Add(Me.textbox2)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.lbllastinv)
        Me.Panel1.Controls.Add(Me.LBLSTATUS)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.cmbloctn)
        Me.Panel1.Controls.Add(Me.cbfy)
        Me.Panel1.Controls.Add(Me.dtp1)
        Me.Panel1.Controls.Add(Me.chkunit)
        Me.Panel1.Controls.Add(Me.txtbuygstcd)
        Me.Panel1.Controls.Add(Me.btnMod)
        Me.Panel1.Controls.Add(Me.lblcrlt)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.lblamt2)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.lblroff)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.lblgststatus)
        Me.Panel1.Controls.Add(Me.lblgststcd)
        Me.Panel1.Controls.Add(Me.lblgstcode)
        Me.Panel1.Controls.Add(Me.lblsaletypLoctn)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.lblgrosswt)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.txtsnoinv)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtemptwt)
        Me.Panel1.Controls.Add(Me.lblclbal2)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.cmbWt)
        Me.Panel1.Controls.Add(Me.lblclbal)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.txtvehno)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblamt)
        Me.Panel1.Controls.Add(Me.txtInvNo)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtwt)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.tbTaxRt)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cmbTax)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.tbrt)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cmbMatrl)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmbBuyer)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(20, 39)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1693, 499)
        Me.Panel1.TabIndex = 0
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(557, 331)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(165, 34)
        Me.Button7.TabIndex = 118
        Me.Button7.Text = "Get Weight"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'enterSaleCameraBox1
        '
        Me.enterSaleCameraBox1.BackColor = System.Drawing.Color.Black
        Me.enterSaleCameraBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.enterSaleCameraBox1.Location = New System.Drawing.Point(1272, 99)
        Me.enterSaleCameraBox1.Name = "enterSaleCameraBox1"
        Me.enterSaleCameraBox1.Size = New System.Drawing.Size(170, 120)
        Me.enterSaleCameraBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.enterSaleCameraBox1.TabIndex = 108
        Me.enterSaleCameraBox1.TabStop = False
        '
        'enterSaleCameraBox2
        '
        Me.enterSaleCameraBox2.BackColor = System.Drawing.Color.Black
        Me.enterSaleCameraBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.enterSaleCameraBox2.Location = New System.Drawing.Point(1450, 99)
        Me.enterSaleCameraBox2.Name = "enterSaleCameraBox2"
        Me.enterSaleCameraBox2.Size = New System.Drawing.Size(170, 120)
        Me.enterSaleCameraBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.enterSaleCameraBox2.TabIndex = 109
        Me.enterSaleCameraBox2.TabStop = False
        '
        'saleInSavedImageBox1
        '
        Me.saleInSavedImageBox1.BackColor = System.Drawing.Color.Black
        Me.saleInSavedImageBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.saleInSavedImageBox1.Location = New System.Drawing.Point(1272, 309)
        Me.saleInSavedImageBox1.Name = "saleInSavedImageBox1"
        Me.saleInSavedImageBox1.Size = New System.Drawing.Size(170, 120)
        Me.saleInSavedImageBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.saleInSavedImageBox1.TabIndex = 113
        Me.saleInSavedImageBox1.TabStop = False
        '
        'saleInSavedImageBox2
        '
        Me.saleInSavedImageBox2.BackColor = System.Drawing.Color.Black
        Me.saleInSavedImageBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.saleInSavedImageBox2.Location = New System.Drawing.Point(1450, 307)
        Me.saleInSavedImageBox2.Name = "saleInSavedImageBox2"
        Me.saleInSavedImageBox2.Size = New System.Drawing.Size(170, 120)
        Me.saleInSavedImageBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.saleInSavedImageBox2.TabIndex = 114
        Me.saleInSavedImageBox2.TabStop = False
        '
        'btnWeighbridgeApiTest
        '
        Me.btnWeighbridgeApiTest.Location = New System.Drawing.Point(1272, 227)
        Me.btnWeighbridgeApiTest.Name = "btnWeighbridgeApiTest"
        Me.btnWeighbridgeApiTest.Size = New System.Drawing.Size(348, 34)
        Me.btnWeighbridgeApiTest.TabIndex = 110
        Me.btnWeighbridgeApiTest.Text = "API Test"
        Me.btnWeighbridgeApiTest.UseVisualStyleBackColor = True
        '
        'btnCpPlusCameraMaster
        '
        Me.btnCpPlusCameraMaster.Location = New System.Drawing.Point(1272, 267)
        Me.btnCpPlusCameraMaster.Name = "btnCpPlusCameraMaster"
        Me.btnCpPlusCameraMaster.Size = New System.Drawing.Size(170, 34)
        Me.btnCpPlusCameraMaster.TabIndex = 111
        Me.btnCpPlusCameraMaster.Text = "CPPlus Camera Master"
        Me.btnCpPlusCameraMaster.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(662, 149)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(186, 29)
        Me.Label17.TabIndex = 100
        Me.Label17.Text = "Place of Supply:"
        '
        'btnWeighbridgeApiMaster
        '
        Me.btnWeighbridgeApiMaster.Location = New System.Drawing.Point(1450, 267)
        Me.btnWeighbridgeApiMaster.Name = "btnWeighbridgeApiMaster"
        Me.btnWeighbridgeApiMaster.Size = New System.Drawing.Size(170, 34)
        Me.btnWeighbridgeApiMaster.TabIndex = 112
        Me.btnWeighbridgeApiMaster.Text = "WB API Master"
        Me.btnWeighbridgeApiMaster.UseVisualStyleBackColor = True
        '
        'btnGetWeight
        '
        Me.btnGetWeight.Location = New System.Drawing.Point(1272, 307)
        Me.btnGetWeight.Name = "btnGetWeight"
        Me.btnGetWeight.Size = New System.Drawing.Size(170, 34)
        Me.btnGetWeight.TabIndex = 113
        Me.btnGetWeight.Text = "Get Weight"
        Me.btnGetWeight.UseVisualStyleBackColor = True
        '
        'btnRestartPort
        '
        Me.btnRestartPort.Location = New System.Drawing.Point(1450, 307)
        Me.btnRestartPort.Name = "btnRestartPort"
        Me.btnRestartPort.Size = New System.Drawing.Size(170, 34)
        Me.btnRestartPort.TabIndex = 114
        Me.btnRestartPort.Text = "Restart Port"
        Me.btnRestartPort.UseVisualStyleBackColor = True
        '
        'txtkwt2
        '
        Me.txtkwt2.Location = New System.Drawing.Point(1263, 359)
        Me.txtkwt2.Name = "txtkwt2"
        Me.txtkwt2.Size = New System.Drawing.Size(100, 35)
        Me.txtkwt2.TabIndex = 115
        '
        'txtkaantawt
        '
        Me.txtkaantawt.Location = New System.Drawing.Point(1371, 359)
        Me.txtkaantawt.Name = "txtkaantawt"
        Me.txtkaantawt.Size = New System.Drawing.Size(100, 35)
        Me.txtkaantawt.TabIndex = 116
        '
        'textbox2
        '
        Me.textbox2.Location = New System.Drawing.Point(473, 385)
        Me.textbox2.Name = "textbox2"
        Me.textbox2.ReadOnly = True
        Me.textbox2.Size = New System.Drawing.Size(331, 35)
        Me.textbox2.TabIndex = 117
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Aqua
        Me.Button5.Location = New System.Drawing.Point(797, 11)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 36)
        Me.Button5.TabIndex = 106
        Me.Button5.Text = "Reload"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'lbllastinv
        '
        Me.lbllastinv.AutoSize = True
        Me.lbllastinv.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllastinv.ForeColor = System.Drawing.Color.Blue
        Me.lbllastinv.Location = New System.Drawing.Point(10, 33)
        Me.lbllastinv.Name = "lbllastinv"
        Me.lbllastinv.Size = New System.Drawing.Size(115, 29)
        Me.lbllastinv.TabIndex = 105
        Me.lbllastinv.Text = "STATUS"
        '
        'LBLSTATUS
        '
        Me.LBLSTATUS.AutoSize = True
        Me.LBLSTATUS.ForeColor = System.Drawing.Color.Red
        Me.LBLSTATUS.Location = New System.Drawing.Point(921, 394)
        Me.LBLSTATUS.Name = "LBLSTATUS"
        Me.LBLSTATUS.Size = New System.Drawing.Size(109, 29)
        Me.LBLSTATUS.TabIndex = 104
        Me.LBLSTATUS.Text = "STATUS"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.txtshipadd2)
        Me.Panel3.Controls.Add(Me.txtshipstcd)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.cbshipstate)
        Me.Panel3.Controls.Add(Me.txtshipgstcd)
        Me.Panel3.Controls.Add(Me.txtshippincd)
        Me.Panel3.Controls.Add(Me.txtshipcity)
        Me.Panel3.Controls.Add(Me.txtShipadd)
        Me.Panel3.Controls.Add(Me.txtshiptradenm)
        Me.Panel3.Controls.Add(Me.txtshiplegalnm)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(748, 258)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(449, 46)
        Me.Panel3.TabIndex = 103
        Me.Panel3.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(75, 161)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 20)
        Me.Label7.TabIndex = 104
        Me.Label7.Text = "Add2:"
        '
        'txtshipadd2
        '
        Me.txtshipadd2.Location = New System.Drawing.Point(130, 153)
        Me.txtshipadd2.MaxLength = 100
        Me.txtshipadd2.Name = "txtshipadd2"
        Me.txtshipadd2.Size = New System.Drawing.Size(289, 26)
        Me.txtshipadd2.TabIndex = 103
        '
        'txtshipstcd
        '
        Me.txtshipstcd.Location = New System.Drawing.Point(441, 192)
        Me.txtshipstcd.MaxLength = 6
        Me.txtshipstcd.Name = "txtshipstcd"
        Me.txtshipstcd.Size = New System.Drawing.Size(27, 26)
        Me.txtshipstcd.TabIndex = 102
        '
        'Button4
        '
        Me.Button4.Image = My.Resources.Resources.find
        Me.Button4.Location = New System.Drawing.Point(479, 222)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(33, 31)
        Me.Button4.TabIndex = 101
        Me.Button4.UseVisualStyleBackColor = True
        '
        'cbshipstate
        '
        Me.cbshipstate.FormattingEnabled = True
        Me.cbshipstate.Location = New System.Drawing.Point(297, 191)
        Me.cbshipstate.Name = "cbshipstate"
        Me.cbshipstate.Size = New System.Drawing.Size(138, 28)
        Me.cbshipstate.TabIndex = 15
        '
        'txtshipgstcd
        '
        Me.txtshipgstcd.Location = New System.Drawing.Point(308, 227)
        Me.txtshipgstcd.MaxLength = 15
        Me.txtshipgstcd.Name = "txtshipgstcd"
        Me.txtshipgstcd.Size = New System.Drawing.Size(160, 26)
        Me.txtshipgstcd.TabIndex = 14
        '
        'txtshippincd
        '
        Me.txtshippincd.Location = New System.Drawing.Point(128, 227)
        Me.txtshippincd.MaxLength = 6
        Me.txtshippincd.Name = "txtshippincd"
        Me.txtshippincd.Size = New System.Drawing.Size(124, 26)
        Me.txtshippincd.TabIndex = 13
        '
        'txtshipcity
        '
        Me.txtshipcity.Location = New System.Drawing.Point(130, 190)
        Me.txtshipcity.MaxLength = 40
        Me.txtshipcity.Name = "txtshipcity"
        Me.txtshipcity.Size = New System.Drawing.Size(122, 26)
        Me.txtshipcity.TabIndex = 12
        '
        'txtShipadd
        '
        Me.txtShipadd.Location = New System.Drawing.Point(130, 118)
        Me.txtShipadd.MaxLength = 100
        Me.txtShipadd.Name = "txtShipadd"
        Me.txtShipadd.Size = New System.Drawing.Size(289, 26)
        Me.txtShipadd.TabIndex = 11
        '
        'txtshiptradenm
        '
        Me.txtshiptradenm.Location = New System.Drawing.Point(130, 81)
        Me.txtshiptradenm.MaxLength = 100
        Me.txtshiptradenm.Name = "txtshiptradenm"
        Me.txtshiptradenm.Size = New System.Drawing.Size(291, 26)
        Me.txtshiptradenm.TabIndex = 10
        '
        'txtshiplegalnm
        '
        Me.txtshiplegalnm.Location = New System.Drawing.Point(130, 41)
        Me.txtshiplegalnm.MaxLength = 100
        Me.txtshiplegalnm.Name = "txtshiplegalnm"
        Me.txtshiplegalnm.Size = New System.Drawing.Size(291, 26)
        Me.txtshiplegalnm.TabIndex = 9
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(257, 194)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 20)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "State:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(57, 231)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(77, 20)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Pin Code:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(257, 231)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(66, 20)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "GST No"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(81, 194)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 20)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "City"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(81, 125)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(42, 20)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "Add:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(2, 88)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(162, 20)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Shipping Trade Name"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(2, 46)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(160, 20)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Shipping Legal Name"
        '
        'cbfy
        '
        Me.cbfy.FormattingEnabled = True
        Me.cbfy.Items.AddRange(New Object() {"2024/2025"})
        Me.cbfy.Location = New System.Drawing.Point(1045, 12)
        Me.cbfy.Name = "cbfy"
        Me.cbfy.Size = New System.Drawing.Size(121, 37)
        Me.cbfy.TabIndex = 99
        '
        'dtp1
        '
        Me.dtp1.CustomFormat = "dd/MMM/yy"
        Me.dtp1.Enabled = False
        Me.dtp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp1.Location = New System.Drawing.Point(721, 61)
        Me.dtp1.Name = "dtp1"
        Me.dtp1.Size = New System.Drawing.Size(140, 28)
        Me.dtp1.TabIndex = 98
        '
        'chkunit
        '
        Me.chkunit.AutoSize = True
        Me.chkunit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkunit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkunit.Location = New System.Drawing.Point(20, 390)
        Me.chkunit.Name = "chkunit"
        Me.chkunit.Size = New System.Drawing.Size(119, 24)
        Me.chkunit.TabIndex = 91
        Me.chkunit.Text = "WO Unit Bill"
        Me.chkunit.UseVisualStyleBackColor = False
        '
        'txtbuygstcd
        '
        Me.txtbuygstcd.Enabled = False
        Me.txtbuygstcd.Location = New System.Drawing.Point(533, 102)
        Me.txtbuygstcd.MaxLength = 20
        Me.txtbuygstcd.Name = "txtbuygstcd"
        Me.txtbuygstcd.Size = New System.Drawing.Size(165, 35)
        Me.txtbuygstcd.TabIndex = 90
        '
        'btnMod
        '
        Me.btnMod.BackColor = System.Drawing.Color.Gray
        Me.btnMod.Enabled = False
        Me.btnMod.Location = New System.Drawing.Point(919, 442)
        Me.btnMod.Name = "btnMod"
        Me.btnMod.Size = New System.Drawing.Size(224, 45)
        Me.btnMod.TabIndex = 89
        Me.btnMod.Text = "Modify Sale"
        Me.btnMod.UseVisualStyleBackColor = False
        Me.btnMod.Visible = False
        '
        'lblcrlt
        '
        Me.lblcrlt.AutoSize = True
        Me.lblcrlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcrlt.ForeColor = System.Drawing.Color.Red
        Me.lblcrlt.Location = New System.Drawing.Point(662, 11)
        Me.lblcrlt.Name = "lblcrlt"
        Me.lblcrlt.Size = New System.Drawing.Size(100, 20)
        Me.lblcrlt.TabIndex = 88
        Me.lblcrlt.Text = "Credit Limit"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(613, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 17)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "CrLt:"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'tmrread
        '
        Me.tmrread.Interval = 250
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(21, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(194, 29)
        Me.Label26.TabIndex = 57
        Me.Label26.Text = "Select TokenNo:"
        '
        'cbtkn
        '
        Me.cbtkn.FormattingEnabled = True
        Me.cbtkn.Location = New System.Drawing.Point(229, 0)
        Me.cbtkn.Name = "cbtkn"
        Me.cbtkn.Size = New System.Drawing.Size(708, 37)
        Me.cbtkn.TabIndex = 58
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(946, 4)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(328, 37)
        Me.Button6.TabIndex = 59
        Me.Button6.Text = "Show Sale In Details"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'EnterSale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(14.0!, 29.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1671, 1050)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.cbtkn)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "EnterSale"
        Me.Text = "EnterSale"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.enterSaleCameraBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enterSaleCameraBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.saleInSavedImageBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.saleInSavedImageBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
