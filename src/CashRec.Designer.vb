<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CashRec : Inherits System.Windows.Forms.Form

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
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblclbal = New System.Windows.Forms.Label()
        Me.cbTyp = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtrem = New System.Windows.Forms.TextBox()
        Me.txtamt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtp1 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dg1 = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rbpay = New System.Windows.Forms.RadioButton()
        Me.rbReceive = New System.Windows.Forms.RadioButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.chkLedg = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmbledg2 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmbBuyer = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Gray
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(657, 245)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(218, 44)
        Me.btnSave.TabIndex = 54
        Me.btnSave.Text = "Save Receiving"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'lblclbal
        '
        Me.lblclbal.AutoSize = True
        Me.lblclbal.Location = New System.Drawing.Point(654, 11)
        Me.lblclbal.Name = "lblclbal"
        Me.lblclbal.Size = New System.Drawing.Size(0, 25)
        Me.lblclbal.TabIndex = 53
        '
        'cbTyp
        '
        Me.cbTyp.FormattingEnabled = True
        Me.cbTyp.Items.AddRange(New Object() {"PDC", "Cash", "Others"})
        Me.cbTyp.Location = New System.Drawing.Point(291, 110)
        Me.cbTyp.Name = "cbTyp"
        Me.cbTyp.Size = New System.Drawing.Size(121, 33)
        Me.cbTyp.TabIndex = 52
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(58, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 25)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Narration:-"
        '
        'txtrem
        '
        Me.txtrem.Location = New System.Drawing.Point(169, 161)
        Me.txtrem.MaxLength = 500
        Me.txtrem.Multiline = True
        Me.txtrem.Name = "txtrem"
        Me.txtrem.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtrem.Size = New System.Drawing.Size(478, 128)
        Me.txtrem.TabIndex = 50
        '
        'txtamt
        '
        Me.txtamt.Location = New System.Drawing.Point(169, 110)
        Me.txtamt.Name = "txtamt"
        Me.txtamt.Size = New System.Drawing.Size(100, 30)
        Me.txtamt.TabIndex = 48
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(179, 25)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Amount Received:-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 25)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Select Date:"
        '
        'dtp1
        '
        Me.dtp1.Location = New System.Drawing.Point(169, 59)
        Me.dtp1.Name = "dtp1"
        Me.dtp1.Size = New System.Drawing.Size(280, 30)
        Me.dtp1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select Buyer:"
        '
        'dg1
        '
        Me.dg1.AllowUserToAddRows = False
        Me.dg1.AllowUserToDeleteRows = False
        Me.dg1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dg1.Location = New System.Drawing.Point(0, 0)
        Me.dg1.Name = "dg1"
        Me.dg1.ReadOnly = True
        Me.dg1.RowHeadersWidth = 62
        Me.dg1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg1.Size = New System.Drawing.Size(1330, 348)
        Me.dg1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dg1)
        Me.Panel2.Location = New System.Drawing.Point(0, 363)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1330, 348)
        Me.Panel2.TabIndex = 55
        '
        'rbpay
        '
        Me.rbpay.AutoSize = True
        Me.rbpay.Location = New System.Drawing.Point(91, 4)
        Me.rbpay.Name = "rbpay"
        Me.rbpay.Size = New System.Drawing.Size(114, 29)
        Me.rbpay.TabIndex = 1
        Me.rbpay.TabStop = True
        Me.rbpay.Text = "Payment" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rbpay.UseVisualStyleBackColor = True
        '
        'rbReceive
        '
        Me.rbReceive.AutoSize = True
        Me.rbReceive.Checked = True
        Me.rbReceive.Location = New System.Drawing.Point(4, 4)
        Me.rbReceive.Name = "rbReceive"
        Me.rbReceive.Size = New System.Drawing.Size(122, 29)
        Me.rbReceive.TabIndex = 0
        Me.rbReceive.TabStop = True
        Me.rbReceive.Text = "Receiving"
        Me.rbReceive.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gray
        Me.Button2.Location = New System.Drawing.Point(934, 314)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(227, 43)
        Me.Button2.TabIndex = 61
        Me.Button2.Text = "Remove Entry"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'chkLedg
        '
        Me.chkLedg.AutoSize = True
        Me.chkLedg.Location = New System.Drawing.Point(520, 317)
        Me.chkLedg.Name = "chkLedg"
        Me.chkLedg.Size = New System.Drawing.Size(174, 29)
        Me.chkLedg.TabIndex = 60
        Me.chkLedg.Text = "Change Ledger"
        Me.chkLedg.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Gray
        Me.Button1.Location = New System.Drawing.Point(701, 314)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(227, 43)
        Me.Button1.TabIndex = 59
        Me.Button1.Text = "Modify"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmbledg2
        '
        Me.cmbledg2.FormattingEnabled = True
        Me.cmbledg2.Location = New System.Drawing.Point(169, 315)
        Me.cmbledg2.Name = "cmbledg2"
        Me.cmbledg2.Size = New System.Drawing.Size(345, 33)
        Me.cmbledg2.TabIndex = 58
        Me.cmbledg2.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 321)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 25)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "New Ledger:-"
        Me.Label4.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.rbpay)
        Me.Panel3.Controls.Add(Me.rbReceive)
        Me.Panel3.Location = New System.Drawing.Point(468, 59)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(179, 35)
        Me.Panel3.TabIndex = 56
        '
        'cmbBuyer
        '
        Me.cmbBuyer.FormattingEnabled = True
        Me.cmbBuyer.Location = New System.Drawing.Point(169, 8)
        Me.cmbBuyer.Name = "cmbBuyer"
        Me.cmbBuyer.Size = New System.Drawing.Size(478, 33)
        Me.cmbBuyer.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.chkLedg)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.cmbledg2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.lblclbal)
        Me.Panel1.Controls.Add(Me.cbTyp)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtrem)
        Me.Panel1.Controls.Add(Me.txtamt)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.dtp1)
        Me.Panel1.Controls.Add(Me.cmbBuyer)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(4, 3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1333, 721)
        Me.Panel1.TabIndex = 1
        '
        'CashRec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1924, 1050)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "CashRec"
        Me.Text = "CashRec"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnSave As Button
    Friend WithEvents lblclbal As Label
    Friend WithEvents cbTyp As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtrem As TextBox
    Friend WithEvents txtamt As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents dtp1 As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents dg1 As DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents rbpay As RadioButton
    Friend WithEvents rbReceive As RadioButton
    Friend WithEvents Button2 As Button
    Friend WithEvents chkLedg As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents cmbledg2 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents cmbBuyer As ComboBox
    Friend WithEvents Panel1 As Panel
End Class
