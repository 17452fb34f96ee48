<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateUser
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkadmin = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtpwd2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtpwd1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtuname = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgitems = New System.Windows.Forms.DataGridView()
        Me.txtloctn = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtGstStCd = New System.Windows.Forms.TextBox()
        Me.txtPinCd = New System.Windows.Forms.TextBox()
        Me.txtadd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtLegNm = New System.Windows.Forms.TextBox()
        Me.txtGstNo = New System.Windows.Forms.TextBox()
        Me.txtphno = New System.Windows.Forms.TextBox()
        Me.txtemailId = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkadmin)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.txtpwd2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtpwd1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtuname)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1005, 263)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Change Password"
        '
        'chkadmin
        '
        Me.chkadmin.AutoSize = True
        Me.chkadmin.Checked = True
        Me.chkadmin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkadmin.Enabled = False
        Me.chkadmin.Location = New System.Drawing.Point(197, 169)
        Me.chkadmin.Name = "chkadmin"
        Me.chkadmin.Size = New System.Drawing.Size(251, 29)
        Me.chkadmin.TabIndex = 7
        Me.chkadmin.Text = "Is Admin ? Check If Yes."
        Me.chkadmin.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Gray
        Me.Button1.Location = New System.Drawing.Point(197, 199)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(305, 49)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Change Password"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'txtpwd2
        '
        Me.txtpwd2.Location = New System.Drawing.Point(197, 136)
        Me.txtpwd2.MaxLength = 35
        Me.txtpwd2.Name = "txtpwd2"
        Me.txtpwd2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpwd2.Size = New System.Drawing.Size(305, 30)
        Me.txtpwd2.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 141)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(180, 25)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Re-Enter Password"
        '
        'txtpwd1
        '
        Me.txtpwd1.Location = New System.Drawing.Point(197, 89)
        Me.txtpwd1.MaxLength = 35
        Me.txtpwd1.Name = "txtpwd1"
        Me.txtpwd1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpwd1.Size = New System.Drawing.Size(305, 30)
        Me.txtpwd1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(34, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Password"
        '
        'txtuname
        '
        Me.txtuname.Enabled = False
        Me.txtuname.Location = New System.Drawing.Point(197, 35)
        Me.txtuname.MaxLength = 35
        Me.txtuname.Name = "txtuname"
        Me.txtuname.Size = New System.Drawing.Size(802, 30)
        Me.txtuname.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User Name:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgitems)
        Me.Panel1.Controls.Add(Me.txtloctn)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.txtGstStCd)
        Me.Panel1.Controls.Add(Me.txtPinCd)
        Me.Panel1.Controls.Add(Me.txtadd2)
        Me.Panel1.Controls.Add(Me.txtAdd1)
        Me.Panel1.Controls.Add(Me.txtLegNm)
        Me.Panel1.Controls.Add(Me.txtGstNo)
        Me.Panel1.Controls.Add(Me.txtphno)
        Me.Panel1.Controls.Add(Me.txtemailId)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(12, 282)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1515, 705)
        Me.Panel1.TabIndex = 4
        '
        'dgitems
        '
        Me.dgitems.AllowUserToAddRows = False
        Me.dgitems.AllowUserToDeleteRows = False
        Me.dgitems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgitems.Location = New System.Drawing.Point(11, 392)
        Me.dgitems.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgitems.Name = "dgitems"
        Me.dgitems.ReadOnly = True
        Me.dgitems.RowHeadersWidth = 62
        Me.dgitems.Size = New System.Drawing.Size(1477, 114)
        Me.dgitems.TabIndex = 36
        '
        'txtloctn
        '
        Me.txtloctn.Location = New System.Drawing.Point(510, 232)
        Me.txtloctn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtloctn.MaxLength = 30
        Me.txtloctn.Name = "txtloctn"
        Me.txtloctn.Size = New System.Drawing.Size(148, 26)
        Me.txtloctn.TabIndex = 35
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(343, 235)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(159, 20)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "Location eg (Kasipur)"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(398, 283)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(260, 54)
        Me.Button4.TabIndex = 33
        Me.Button4.Text = "Save Company Details"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtGstStCd
        '
        Me.txtGstStCd.Location = New System.Drawing.Point(187, 267)
        Me.txtGstStCd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtGstStCd.MaxLength = 2
        Me.txtGstStCd.Name = "txtGstStCd"
        Me.txtGstStCd.Size = New System.Drawing.Size(80, 26)
        Me.txtGstStCd.TabIndex = 32
        '
        'txtPinCd
        '
        Me.txtPinCd.Location = New System.Drawing.Point(185, 229)
        Me.txtPinCd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPinCd.MaxLength = 6
        Me.txtPinCd.Name = "txtPinCd"
        Me.txtPinCd.Size = New System.Drawing.Size(148, 26)
        Me.txtPinCd.TabIndex = 31
        '
        'txtadd2
        '
        Me.txtadd2.Location = New System.Drawing.Point(185, 185)
        Me.txtadd2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtadd2.MaxLength = 100
        Me.txtadd2.Name = "txtadd2"
        Me.txtadd2.Size = New System.Drawing.Size(422, 26)
        Me.txtadd2.TabIndex = 30
        '
        'txtAdd1
        '
        Me.txtAdd1.Location = New System.Drawing.Point(185, 138)
        Me.txtAdd1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtAdd1.MaxLength = 100
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(422, 26)
        Me.txtAdd1.TabIndex = 29
        '
        'txtLegNm
        '
        Me.txtLegNm.Location = New System.Drawing.Point(185, 97)
        Me.txtLegNm.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLegNm.MaxLength = 90
        Me.txtLegNm.Name = "txtLegNm"
        Me.txtLegNm.Size = New System.Drawing.Size(422, 26)
        Me.txtLegNm.TabIndex = 28
        '
        'txtGstNo
        '
        Me.txtGstNo.Location = New System.Drawing.Point(185, 56)
        Me.txtGstNo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtGstNo.MaxLength = 15
        Me.txtGstNo.Name = "txtGstNo"
        Me.txtGstNo.Size = New System.Drawing.Size(182, 26)
        Me.txtGstNo.TabIndex = 27
        '
        'txtphno
        '
        Me.txtphno.Location = New System.Drawing.Point(185, 311)
        Me.txtphno.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtphno.MaxLength = 100
        Me.txtphno.Name = "txtphno"
        Me.txtphno.Size = New System.Drawing.Size(127, 26)
        Me.txtphno.TabIndex = 26
        '
        'txtemailId
        '
        Me.txtemailId.Location = New System.Drawing.Point(185, 356)
        Me.txtemailId.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtemailId.MaxLength = 90
        Me.txtemailId.Name = "txtemailId"
        Me.txtemailId.Size = New System.Drawing.Size(473, 26)
        Me.txtemailId.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(45, 348)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 20)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Email Id:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(54, 311)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 20)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Ph No"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(2, 273)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(177, 20)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Our GST Code (eg 05):-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(2, 230)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 20)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Our Pin Code:-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 185)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 20)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Our Add 2:-"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(36, 141)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 20)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Our Add 1:-"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 97)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(133, 20)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Our Legal Name:-"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(33, 56)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(105, 20)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Our GST No:-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 10)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(169, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "E InVoice GST details:"
        '
        'frmCreateUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1539, 1050)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmCreateUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmCreateUser"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkadmin As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents txtpwd2 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtpwd1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtuname As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtGstStCd As TextBox
    Friend WithEvents txtPinCd As TextBox
    Friend WithEvents txtadd2 As TextBox
    Friend WithEvents txtAdd1 As TextBox
    Friend WithEvents txtLegNm As TextBox
    Friend WithEvents txtGstNo As TextBox
    Friend WithEvents txtphno As TextBox
    Friend WithEvents txtemailId As TextBox
    Friend WithEvents txtloctn As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents dgitems As DataGridView
End Class
