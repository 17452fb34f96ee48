<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BuyerMaster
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtcrlt = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtgstcd = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtgststcd = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbcrdr = New System.Windows.Forms.ComboBox()
        Me.txtopbal = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdmod = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblstatus = New System.Windows.Forms.Label()
        Me.txtPrintNm = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtPincd = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cmbState = New System.Windows.Forms.ComboBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtEmailOff = New System.Windows.Forms.TextBox()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.txtAddLn2 = New System.Windows.Forms.TextBox()
        Me.txtADDLn1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cbshipstate = New System.Windows.Forms.ComboBox()
        Me.txtshipgstcd = New System.Windows.Forms.TextBox()
        Me.txtshippincd = New System.Windows.Forms.TextBox()
        Me.txtshipcity = New System.Windows.Forms.TextBox()
        Me.txtShipadd = New System.Windows.Forms.TextBox()
        Me.txtshiptradenm = New System.Windows.Forms.TextBox()
        Me.txtshiplegalnm = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbloctn = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtshipadd2 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtshipstcd = New System.Windows.Forms.TextBox()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtcrlt
        '
        Me.txtcrlt.Location = New System.Drawing.Point(137, 226)
        Me.txtcrlt.Margin = New System.Windows.Forms.Padding(2)
        Me.txtcrlt.MaxLength = 12
        Me.txtcrlt.Name = "txtcrlt"
        Me.txtcrlt.Size = New System.Drawing.Size(150, 30)
        Me.txtcrlt.TabIndex = 26
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(17, 226)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(109, 25)
        Me.Label26.TabIndex = 60
        Me.Label26.Text = "Credit Limit"
        '
        'txtgstcd
        '
        Me.txtgstcd.Location = New System.Drawing.Point(137, 181)
        Me.txtgstcd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtgstcd.MaxLength = 15
        Me.txtgstcd.Name = "txtgstcd"
        Me.txtgstcd.Size = New System.Drawing.Size(150, 30)
        Me.txtgstcd.TabIndex = 11
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(28, 182)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 25)
        Me.Label25.TabIndex = 58
        Me.Label25.Text = "GST Code:-"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(28, 146)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(105, 25)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Email (Off)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(416, 119)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 25)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Mobile"
        '
        'txtgststcd
        '
        Me.txtgststcd.Location = New System.Drawing.Point(577, 181)
        Me.txtgststcd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtgststcd.MaxLength = 2
        Me.txtgststcd.Name = "txtgststcd"
        Me.txtgststcd.Size = New System.Drawing.Size(74, 30)
        Me.txtgststcd.TabIndex = 12
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(393, 184)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(171, 25)
        Me.Label24.TabIndex = 56
        Me.Label24.Text = "GST State Code:-"
        '
        'cmbcrdr
        '
        Me.cmbcrdr.FormattingEnabled = True
        Me.cmbcrdr.Items.AddRange(New Object() {"Dr", "Cr"})
        Me.cmbcrdr.Location = New System.Drawing.Point(592, 223)
        Me.cmbcrdr.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbcrdr.Name = "cmbcrdr"
        Me.cmbcrdr.Size = New System.Drawing.Size(59, 33)
        Me.cmbcrdr.TabIndex = 29
        '
        'txtopbal
        '
        Me.txtopbal.Location = New System.Drawing.Point(499, 223)
        Me.txtopbal.Margin = New System.Windows.Forms.Padding(2)
        Me.txtopbal.Name = "txtopbal"
        Me.txtopbal.Size = New System.Drawing.Size(90, 30)
        Me.txtopbal.TabIndex = 28
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(416, 227)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 25)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Op Bal:-"
        '
        'cmdmod
        '
        Me.cmdmod.BackColor = System.Drawing.Color.Gray
        Me.cmdmod.Location = New System.Drawing.Point(376, 270)
        Me.cmdmod.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdmod.Name = "cmdmod"
        Me.cmdmod.Size = New System.Drawing.Size(274, 38)
        Me.cmdmod.TabIndex = 31
        Me.cmdmod.Text = "Modify"
        Me.cmdmod.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.lblstatus)
        Me.GroupBox4.Controls.Add(Me.txtPrintNm)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.txtName)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.cmbType)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox4.Size = New System.Drawing.Size(672, 459)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Ledger Master"
        '
        'lblstatus
        '
        Me.lblstatus.AutoSize = True
        Me.lblstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstatus.Location = New System.Drawing.Point(403, 22)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(145, 29)
        Me.lblstatus.TabIndex = 58
        Me.lblstatus.Text = "GST Status"
        '
        'txtPrintNm
        '
        Me.txtPrintNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPrintNm.Location = New System.Drawing.Point(147, 94)
        Me.txtPrintNm.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPrintNm.Name = "txtPrintNm"
        Me.txtPrintNm.Size = New System.Drawing.Size(514, 26)
        Me.txtPrintNm.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(16, 97)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 20)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Contact Name:-"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.Location = New System.Drawing.Point(147, 56)
        Me.txtName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(514, 26)
        Me.txtName.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.cmbcrdr)
        Me.GroupBox1.Controls.Add(Me.txtPincd)
        Me.GroupBox1.Controls.Add(Me.txtopbal)
        Me.GroupBox1.Controls.Add(Me.cmdmod)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.txtcrlt)
        Me.GroupBox1.Controls.Add(Me.cmbState)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtgststcd)
        Me.GroupBox1.Controls.Add(Me.txtgstcd)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.txtEmailOff)
        Me.GroupBox1.Controls.Add(Me.txtMobile)
        Me.GroupBox1.Controls.Add(Me.txtAddLn2)
        Me.GroupBox1.Controls.Add(Me.txtADDLn1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 130)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(656, 329)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        '
        'Button3
        '
        Me.Button3.Image = My.Resources.Resources.find
        Me.Button3.Location = New System.Drawing.Point(292, 182)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(55, 48)
        Me.Button3.TabIndex = 61
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtPincd
        '
        Me.txtPincd.Location = New System.Drawing.Point(545, 76)
        Me.txtPincd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPincd.MaxLength = 6
        Me.txtPincd.Name = "txtPincd"
        Me.txtPincd.Size = New System.Drawing.Size(106, 30)
        Me.txtPincd.TabIndex = 7
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Gray
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(16, 270)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(322, 38)
        Me.btnSave.TabIndex = 30
        Me.btnSave.Text = "Add New Buyer"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbState.FormattingEnabled = True
        Me.cmbState.Location = New System.Drawing.Point(137, 78)
        Me.cmbState.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(314, 33)
        Me.cmbState.TabIndex = 6
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(137, 114)
        Me.txtCity.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(180, 30)
        Me.txtCity.TabIndex = 8
        '
        'txtEmailOff
        '
        Me.txtEmailOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtEmailOff.Location = New System.Drawing.Point(137, 146)
        Me.txtEmailOff.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEmailOff.MaxLength = 100
        Me.txtEmailOff.Name = "txtEmailOff"
        Me.txtEmailOff.Size = New System.Drawing.Size(516, 30)
        Me.txtEmailOff.TabIndex = 10
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMobile.Location = New System.Drawing.Point(504, 114)
        Me.txtMobile.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMobile.MaxLength = 10
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(152, 30)
        Me.txtMobile.TabIndex = 9
        '
        'txtAddLn2
        '
        Me.txtAddLn2.Location = New System.Drawing.Point(137, 43)
        Me.txtAddLn2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAddLn2.MaxLength = 50
        Me.txtAddLn2.Name = "txtAddLn2"
        Me.txtAddLn2.Size = New System.Drawing.Size(520, 30)
        Me.txtAddLn2.TabIndex = 5
        '
        'txtADDLn1
        '
        Me.txtADDLn1.Location = New System.Drawing.Point(137, 2)
        Me.txtADDLn1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtADDLn1.MaxLength = 100
        Me.txtADDLn1.Name = "txtADDLn1"
        Me.txtADDLn1.Size = New System.Drawing.Size(514, 30)
        Me.txtADDLn1.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(462, 80)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 25)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Pincode"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(64, 78)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 25)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "State"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(70, 111)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 25)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "City"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(64, 46)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 25)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Line2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(64, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 25)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Line1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(-4, 56)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Ledger Legal Name"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Items.AddRange(New Object() {"Buyer"})
        Me.cmbType.Location = New System.Drawing.Point(147, 20)
        Me.cmbType.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(210, 28)
        Me.cmbType.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.cmbloctn)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Location = New System.Drawing.Point(10, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1424, 854)
        Me.Panel1.TabIndex = 1
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(1111, 290)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(208, 24)
        Me.CheckBox1.TabIndex = 79
        Me.CheckBox1.Text = "Same As Billing Address"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtshipstcd)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.txtshipadd2)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.cbshipstate)
        Me.Panel3.Controls.Add(Me.txtshipgstcd)
        Me.Panel3.Controls.Add(Me.txtshippincd)
        Me.Panel3.Controls.Add(Me.txtshipcity)
        Me.Panel3.Controls.Add(Me.txtShipadd)
        Me.Panel3.Controls.Add(Me.txtshiptradenm)
        Me.Panel3.Controls.Add(Me.txtshiplegalnm)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Location = New System.Drawing.Point(688, 323)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(708, 302)
        Me.Panel3.TabIndex = 78
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.Location = New System.Drawing.Point(402, 242)
        Me.Button2.Margin = New System.Windows.Forms.Padding(2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(206, 44)
        Me.Button2.TabIndex = 32
        Me.Button2.Text = "Modify"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Gray
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(182, 242)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(216, 44)
        Me.Button1.TabIndex = 31
        Me.Button1.Text = "Save Details"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cbshipstate
        '
        Me.cbshipstate.FormattingEnabled = True
        Me.cbshipstate.Location = New System.Drawing.Point(433, 162)
        Me.cbshipstate.Name = "cbshipstate"
        Me.cbshipstate.Size = New System.Drawing.Size(187, 28)
        Me.cbshipstate.TabIndex = 15
        '
        'txtshipgstcd
        '
        Me.txtshipgstcd.Location = New System.Drawing.Point(404, 202)
        Me.txtshipgstcd.MaxLength = 15
        Me.txtshipgstcd.Name = "txtshipgstcd"
        Me.txtshipgstcd.Size = New System.Drawing.Size(190, 26)
        Me.txtshipgstcd.TabIndex = 14
        '
        'txtshippincd
        '
        Me.txtshippincd.Location = New System.Drawing.Point(187, 202)
        Me.txtshippincd.MaxLength = 6
        Me.txtshippincd.Name = "txtshippincd"
        Me.txtshippincd.Size = New System.Drawing.Size(124, 26)
        Me.txtshippincd.TabIndex = 13
        '
        'txtshipcity
        '
        Me.txtshipcity.Location = New System.Drawing.Point(187, 159)
        Me.txtshipcity.MaxLength = 40
        Me.txtshipcity.Name = "txtshipcity"
        Me.txtshipcity.Size = New System.Drawing.Size(170, 26)
        Me.txtshipcity.TabIndex = 12
        '
        'txtShipadd
        '
        Me.txtShipadd.Location = New System.Drawing.Point(183, 87)
        Me.txtShipadd.MaxLength = 100
        Me.txtShipadd.Name = "txtShipadd"
        Me.txtShipadd.Size = New System.Drawing.Size(436, 26)
        Me.txtShipadd.TabIndex = 11
        '
        'txtshiptradenm
        '
        Me.txtshiptradenm.Location = New System.Drawing.Point(183, 49)
        Me.txtshiptradenm.MaxLength = 100
        Me.txtshiptradenm.Name = "txtshiptradenm"
        Me.txtshiptradenm.Size = New System.Drawing.Size(436, 26)
        Me.txtshiptradenm.TabIndex = 10
        '
        'txtshiplegalnm
        '
        Me.txtshiplegalnm.Location = New System.Drawing.Point(183, 7)
        Me.txtshiplegalnm.MaxLength = 100
        Me.txtshiplegalnm.Name = "txtshiplegalnm"
        Me.txtshiplegalnm.Size = New System.Drawing.Size(436, 26)
        Me.txtshiplegalnm.TabIndex = 9
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(362, 165)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 20)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "State:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(91, 202)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 20)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "Pin Code:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(325, 202)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 20)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "GST No"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(131, 159)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 20)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "City"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(120, 93)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 20)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Add:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(2, 49)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(162, 20)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Shipping Trade Name"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(2, 7)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(160, 20)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Shipping Legal Name"
        '
        'cmbloctn
        '
        Me.cmbloctn.FormattingEnabled = True
        Me.cmbloctn.Location = New System.Drawing.Point(871, 286)
        Me.cmbloctn.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbloctn.Name = "cmbloctn"
        Me.cmbloctn.Size = New System.Drawing.Size(215, 28)
        Me.cmbloctn.TabIndex = 77
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(727, 290)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 20)
        Me.Label9.TabIndex = 76
        Me.Label9.Text = "Select Location:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(683, 9)
        Me.Label33.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(465, 20)
        Me.Label33.TabIndex = 59
        Me.Label33.Text = "Select Buyer Below to View/Modify Details / Add Shipping Details"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Location = New System.Drawing.Point(681, 31)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(650, 250)
        Me.Panel2.TabIndex = 58
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(2)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 62
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(650, 250)
        Me.DataGridView1.TabIndex = 51
        '
        'Button4
        '
        Me.Button4.Image = My.Resources.Resources.find
        Me.Button4.Location = New System.Drawing.Point(617, 191)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(55, 48)
        Me.Button4.TabIndex = 62
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtshipadd2
        '
        Me.txtshipadd2.Location = New System.Drawing.Point(184, 119)
        Me.txtshipadd2.MaxLength = 100
        Me.txtshipadd2.Name = "txtshipadd2"
        Me.txtshipadd2.Size = New System.Drawing.Size(436, 26)
        Me.txtshipadd2.TabIndex = 63
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(108, 122)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(59, 20)
        Me.Label20.TabIndex = 64
        Me.Label20.Text = "Add: 2:"
        '
        'txtshipstcd
        '
        Me.txtshipstcd.Location = New System.Drawing.Point(630, 160)
        Me.txtshipstcd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtshipstcd.MaxLength = 2
        Me.txtshipstcd.Name = "txtshipstcd"
        Me.txtshipstcd.Size = New System.Drawing.Size(74, 26)
        Me.txtshipstcd.TabIndex = 65
        '
        'BuyerMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1443, 840)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "BuyerMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BuyerMaster"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtcrlt As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtgstcd As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtgststcd As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbcrdr As System.Windows.Forms.ComboBox
    Friend WithEvents txtopbal As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdmod As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPrintNm As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtEmailOff As System.Windows.Forms.TextBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPincd As System.Windows.Forms.TextBox
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddLn2 As System.Windows.Forms.TextBox
    Friend WithEvents txtADDLn1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbloctn As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cbshipstate As System.Windows.Forms.ComboBox
    Friend WithEvents txtshipgstcd As System.Windows.Forms.TextBox
    Friend WithEvents txtshippincd As System.Windows.Forms.TextBox
    Friend WithEvents txtshipcity As System.Windows.Forms.TextBox
    Friend WithEvents txtShipadd As System.Windows.Forms.TextBox
    Friend WithEvents txtshiptradenm As System.Windows.Forms.TextBox
    Friend WithEvents txtshiplegalnm As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents lblstatus As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtshipadd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtshipstcd As System.Windows.Forms.TextBox
End Class
