<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPartyDetails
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtTradeNm = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbState = New System.Windows.Forms.ComboBox
        Me.dgitems = New System.Windows.Forms.DataGridView
        Me.Button4 = New System.Windows.Forms.Button
        Me.txtPinCd = New System.Windows.Forms.TextBox
        Me.txtadd2 = New System.Windows.Forms.TextBox
        Me.txtAdd1 = New System.Windows.Forms.TextBox
        Me.txtLegNm = New System.Windows.Forms.TextBox
        Me.txtGstNo = New System.Windows.Forms.TextBox
        Me.txtphno = New System.Windows.Forms.TextBox
        Me.txtemailId = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1378, 831)
        Me.Panel1.TabIndex = 0
        '
        'txtTradeNm
        '
        Me.txtTradeNm.Location = New System.Drawing.Point(153, 95)
        Me.txtTradeNm.MaxLength = 45
        Me.txtTradeNm.Name = "txtTradeNm"
        Me.txtTradeNm.Size = New System.Drawing.Size(763, 24)
        Me.txtTradeNm.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(45, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 18)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Legal Name:-"
        '
        'cbState
        '
        Me.cbState.FormattingEnabled = True
        Me.cbState.Location = New System.Drawing.Point(642, 207)
        Me.cbState.Name = "cbState"
        Me.cbState.Size = New System.Drawing.Size(274, 26)
        Me.cbState.TabIndex = 6
        '
        'dgitems
        '
        Me.dgitems.AllowUserToAddRows = False
        Me.dgitems.AllowUserToDeleteRows = False
        Me.dgitems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgitems.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgitems.Location = New System.Drawing.Point(154, 355)
        Me.dgitems.MultiSelect = False
        Me.dgitems.Name = "dgitems"
        Me.dgitems.ReadOnly = True
        Me.dgitems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgitems.Size = New System.Drawing.Size(1180, 366)
        Me.dgitems.TabIndex = 49
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(153, 321)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(358, 28)
        Me.Button4.TabIndex = 10
        Me.Button4.Text = "Save Buyer Details"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtPinCd
        '
        Me.txtPinCd.Location = New System.Drawing.Point(153, 246)
        Me.txtPinCd.MaxLength = 6
        Me.txtPinCd.Name = "txtPinCd"
        Me.txtPinCd.Size = New System.Drawing.Size(390, 24)
        Me.txtPinCd.TabIndex = 7
        '
        'txtadd2
        '
        Me.txtadd2.Location = New System.Drawing.Point(154, 171)
        Me.txtadd2.MaxLength = 100
        Me.txtadd2.Name = "txtadd2"
        Me.txtadd2.Size = New System.Drawing.Size(762, 24)
        Me.txtadd2.TabIndex = 4
        '
        'txtAdd1
        '
        Me.txtAdd1.Location = New System.Drawing.Point(153, 133)
        Me.txtAdd1.MaxLength = 100
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(763, 24)
        Me.txtAdd1.TabIndex = 3
        '
        'txtLegNm
        '
        Me.txtLegNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLegNm.Location = New System.Drawing.Point(153, 57)
        Me.txtLegNm.MaxLength = 45
        Me.txtLegNm.Name = "txtLegNm"
        Me.txtLegNm.Size = New System.Drawing.Size(763, 24)
        Me.txtLegNm.TabIndex = 1
        '
        'txtGstNo
        '
        Me.txtGstNo.Location = New System.Drawing.Point(153, 209)
        Me.txtGstNo.MaxLength = 15
        Me.txtGstNo.Name = "txtGstNo"
        Me.txtGstNo.Size = New System.Drawing.Size(390, 24)
        Me.txtGstNo.TabIndex = 5
        '
        'txtphno
        '
        Me.txtphno.Location = New System.Drawing.Point(718, 246)
        Me.txtphno.MaxLength = 12
        Me.txtphno.Name = "txtphno"
        Me.txtphno.Size = New System.Drawing.Size(198, 24)
        Me.txtphno.TabIndex = 8
        '
        'txtemailId
        '
        Me.txtemailId.Location = New System.Drawing.Point(153, 283)
        Me.txtemailId.MaxLength = 100
        Me.txtemailId.Name = "txtemailId"
        Me.txtemailId.Size = New System.Drawing.Size(763, 24)
        Me.txtemailId.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(63, 289)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 18)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Email Id:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(659, 252)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 18)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Ph No"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(577, 212)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 18)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "State:-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(49, 249)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 18)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Pin Code:-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(73, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 18)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Add 2:-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(73, 133)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 18)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Add 1:-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(45, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 18)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Trade Name:-"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 211)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 18)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "GST No:-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(417, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(383, 31)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "E InVoice GST details (Buyer):"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Honeydew
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.txtTradeNm)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.cbState)
        Me.Panel2.Controls.Add(Me.dgitems)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.txtPinCd)
        Me.Panel2.Controls.Add(Me.txtadd2)
        Me.Panel2.Controls.Add(Me.txtAdd1)
        Me.Panel2.Controls.Add(Me.txtLegNm)
        Me.Panel2.Controls.Add(Me.txtGstNo)
        Me.Panel2.Controls.Add(Me.txtphno)
        Me.Panel2.Controls.Add(Me.txtemailId)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(7, 1)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1337, 828)
        Me.Panel2.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(526, 321)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(358, 28)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Modify Buyer Details"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmPartyDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1370, 749)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmPartyDetails"
        Me.Text = "Buyer/PartyDetails"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtTradeNm As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbState As System.Windows.Forms.ComboBox
    Friend WithEvents dgitems As System.Windows.Forms.DataGridView
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtPinCd As System.Windows.Forms.TextBox
    Friend WithEvents txtadd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLegNm As System.Windows.Forms.TextBox
    Friend WithEvents txtGstNo As System.Windows.Forms.TextBox
    Friend WithEvents txtphno As System.Windows.Forms.TextBox
    Friend WithEvents txtemailId As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
