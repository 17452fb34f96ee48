<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MaterialMaster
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
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbMatrl = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbBuyer = New System.Windows.Forms.ComboBox()
        Me.dgmatrt = New System.Windows.Forms.DataGridView()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgloctn = New System.Windows.Forms.DataGridView()
        Me.cmdloctn = New System.Windows.Forms.Button()
        Me.txtloctn = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbInter = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rbIntra = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.txtgstcd = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdmod = New System.Windows.Forms.Button()
        Me.tbrt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtminid = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.dgmatrt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.dgloctn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(263, 97)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 31)
        Me.Button2.TabIndex = 44
        Me.Button2.Text = "Save Rates"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(157, 99)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 30)
        Me.TextBox1.TabIndex = 43
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(68, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 25)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "Rate:-"
        '
        'cmbMatrl
        '
        Me.cmbMatrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMatrl.FormattingEnabled = True
        Me.cmbMatrl.Location = New System.Drawing.Point(159, 50)
        Me.cmbMatrl.Name = "cmbMatrl"
        Me.cmbMatrl.Size = New System.Drawing.Size(261, 28)
        Me.cmbMatrl.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 54)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(147, 25)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Select Material:"
        '
        'cmbBuyer
        '
        Me.cmbBuyer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBuyer.FormattingEnabled = True
        Me.cmbBuyer.Location = New System.Drawing.Point(160, 3)
        Me.cmbBuyer.Name = "cmbBuyer"
        Me.cmbBuyer.Size = New System.Drawing.Size(260, 28)
        Me.cmbBuyer.TabIndex = 2
        '
        'dgmatrt
        '
        Me.dgmatrt.AllowUserToAddRows = False
        Me.dgmatrt.AllowUserToDeleteRows = False
        Me.dgmatrt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgmatrt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgmatrt.Location = New System.Drawing.Point(0, 0)
        Me.dgmatrt.Name = "dgmatrt"
        Me.dgmatrt.ReadOnly = True
        Me.dgmatrt.RowHeadersWidth = 62
        Me.dgmatrt.Size = New System.Drawing.Size(556, 329)
        Me.dgmatrt.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(345, 97)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 28)
        Me.Button3.TabIndex = 45
        Me.Button3.Text = "Remove"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.dgmatrt)
        Me.Panel6.Location = New System.Drawing.Point(447, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(556, 329)
        Me.Panel6.TabIndex = 3
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Button3)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.TextBox1)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.cmbMatrl)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.cmbBuyer)
        Me.Panel5.Location = New System.Drawing.Point(12, 394)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1006, 335)
        Me.Panel5.TabIndex = 5
        Me.Panel5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(123, 25)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Select Buyer"
        '
        'dgloctn
        '
        Me.dgloctn.AllowUserToAddRows = False
        Me.dgloctn.AllowUserToDeleteRows = False
        Me.dgloctn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgloctn.Location = New System.Drawing.Point(144, 126)
        Me.dgloctn.Name = "dgloctn"
        Me.dgloctn.ReadOnly = True
        Me.dgloctn.RowHeadersWidth = 62
        Me.dgloctn.Size = New System.Drawing.Size(363, 235)
        Me.dgloctn.TabIndex = 3
        '
        'cmdloctn
        '
        Me.cmdloctn.Location = New System.Drawing.Point(144, 72)
        Me.cmdloctn.Name = "cmdloctn"
        Me.cmdloctn.Size = New System.Drawing.Size(148, 37)
        Me.cmdloctn.TabIndex = 2
        Me.cmdloctn.Text = "Save Location"
        Me.cmdloctn.UseVisualStyleBackColor = True
        '
        'txtloctn
        '
        Me.txtloctn.Location = New System.Drawing.Point(145, 4)
        Me.txtloctn.MaxLength = 70
        Me.txtloctn.Name = "txtloctn"
        Me.txtloctn.Size = New System.Drawing.Size(314, 30)
        Me.txtloctn.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 25)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Enter Location:-"
        '
        'rbInter
        '
        Me.rbInter.AutoSize = True
        Me.rbInter.Checked = True
        Me.rbInter.Location = New System.Drawing.Point(195, 1)
        Me.rbInter.Name = "rbInter"
        Me.rbInter.Size = New System.Drawing.Size(120, 29)
        Me.rbInter.TabIndex = 1
        Me.rbInter.TabStop = True
        Me.rbInter.Text = "Out State"
        Me.rbInter.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 25)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Select State"
        '
        'rbIntra
        '
        Me.rbIntra.AutoSize = True
        Me.rbIntra.Location = New System.Drawing.Point(3, 1)
        Me.rbIntra.Name = "rbIntra"
        Me.rbIntra.Size = New System.Drawing.Size(148, 29)
        Me.rbIntra.TabIndex = 0
        Me.rbIntra.TabStop = True
        Me.rbIntra.Text = "Within State "
        Me.rbIntra.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(339, 73)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(122, 38)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Modify"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.rbInter)
        Me.Panel4.Controls.Add(Me.rbIntra)
        Me.Panel4.Location = New System.Drawing.Point(144, 37)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(442, 27)
        Me.Panel4.TabIndex = 5
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.dgloctn)
        Me.Panel3.Controls.Add(Me.cmdloctn)
        Me.Panel3.Controls.Add(Me.txtloctn)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(810, 12)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(755, 460)
        Me.Panel3.TabIndex = 4
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Gray
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(160, 114)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(218, 48)
        Me.btnSave.TabIndex = 38
        Me.btnSave.Text = "Add New Material"
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(160, 4)
        Me.txtName.MaxLength = 60
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(399, 30)
        Me.txtName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Material Name:-"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 62
        Me.DataGridView1.Size = New System.Drawing.Size(612, 194)
        Me.DataGridView1.TabIndex = 0
        '
        'txtgstcd
        '
        Me.txtgstcd.Location = New System.Drawing.Point(381, 37)
        Me.txtgstcd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtgstcd.MaxLength = 17
        Me.txtgstcd.Name = "txtgstcd"
        Me.txtgstcd.Size = New System.Drawing.Size(178, 30)
        Me.txtgstcd.TabIndex = 60
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(282, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 25)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "HSN Code:-"
        '
        'cmdmod
        '
        Me.cmdmod.BackColor = System.Drawing.Color.Gray
        Me.cmdmod.Location = New System.Drawing.Point(382, 114)
        Me.cmdmod.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdmod.Name = "cmdmod"
        Me.cmdmod.Size = New System.Drawing.Size(177, 48)
        Me.cmdmod.TabIndex = 53
        Me.cmdmod.Text = "Modify"
        Me.cmdmod.UseVisualStyleBackColor = False
        Me.cmdmod.Visible = False
        '
        'tbrt
        '
        Me.tbrt.Location = New System.Drawing.Point(160, 38)
        Me.tbrt.Name = "tbrt"
        Me.tbrt.Size = New System.Drawing.Size(100, 30)
        Me.tbrt.TabIndex = 41
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(71, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 25)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Rate:-"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Location = New System.Drawing.Point(160, 167)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(612, 194)
        Me.Panel2.TabIndex = 39
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtminid)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtgstcd)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cmdmod)
        Me.Panel1.Controls.Add(Me.tbrt)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(775, 364)
        Me.Panel1.TabIndex = 3
        '
        'txtminid
        '
        Me.txtminid.Location = New System.Drawing.Point(160, 78)
        Me.txtminid.Name = "txtminid"
        Me.txtminid.Size = New System.Drawing.Size(100, 30)
        Me.txtminid.TabIndex = 62
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(47, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 25)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Mineral ID"
        '
        'MaterialMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1924, 1050)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MaterialMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MaterialMaster"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dgmatrt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.dgloctn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button2 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cmbMatrl As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbBuyer As ComboBox
    Friend WithEvents dgmatrt As DataGridView
    Friend WithEvents Button3 As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents dgloctn As DataGridView
    Friend WithEvents cmdloctn As Button
    Friend WithEvents txtloctn As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents rbInter As RadioButton
    Friend WithEvents Label5 As Label
    Friend WithEvents rbIntra As RadioButton
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents btnSave As Button
    Friend WithEvents txtName As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents txtgstcd As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cmdmod As Button
    Friend WithEvents tbrt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtminid As TextBox
    Friend WithEvents Label9 As Label
End Class
