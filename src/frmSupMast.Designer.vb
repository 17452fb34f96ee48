<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupMast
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtTradeNm = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbState = New System.Windows.Forms.ComboBox()
        Me.dgitems = New System.Windows.Forms.DataGridView()
        Me.txtloctn = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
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
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.txtTradeNm)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cbState)
        Me.Panel1.Controls.Add(Me.dgitems)
        Me.Panel1.Controls.Add(Me.txtloctn)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Button4)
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
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(2, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1029, 828)
        Me.Panel1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(538, 387)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(358, 28)
        Me.Button1.TabIndex = 53
        Me.Button1.Text = "Modify Company Details"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtTradeNm
        '
        Me.txtTradeNm.Location = New System.Drawing.Point(153, 95)
        Me.txtTradeNm.MaxLength = 45
        Me.txtTradeNm.Name = "txtTradeNm"
        Me.txtTradeNm.Size = New System.Drawing.Size(653, 26)
        Me.txtTradeNm.TabIndex = 52
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 20)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Our Legal Name:-"
        '
        'cbState
        '
        Me.cbState.FormattingEnabled = True
        Me.cbState.Location = New System.Drawing.Point(154, 250)
        Me.cbState.Name = "cbState"
        Me.cbState.Size = New System.Drawing.Size(320, 28)
        Me.cbState.TabIndex = 50
        '
        'dgitems
        '
        Me.dgitems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgitems.Location = New System.Drawing.Point(154, 437)
        Me.dgitems.MultiSelect = False
        Me.dgitems.Name = "dgitems"
        Me.dgitems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgitems.Size = New System.Drawing.Size(669, 153)
        Me.dgitems.TabIndex = 49
        '
        'txtloctn
        '
        Me.txtloctn.Location = New System.Drawing.Point(707, 208)
        Me.txtloctn.MaxLength = 30
        Me.txtloctn.Name = "txtloctn"
        Me.txtloctn.Size = New System.Drawing.Size(100, 26)
        Me.txtloctn.TabIndex = 48
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(421, 210)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(259, 20)
        Me.Label11.TabIndex = 47
        Me.Label11.Text = "Location eg (Haldwani/Ajitpur/etc.):-"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(154, 387)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(358, 28)
        Me.Button4.TabIndex = 46
        Me.Button4.Text = "Save Company Details"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtPinCd
        '
        Me.txtPinCd.Location = New System.Drawing.Point(637, 295)
        Me.txtPinCd.MaxLength = 6
        Me.txtPinCd.Name = "txtPinCd"
        Me.txtPinCd.Size = New System.Drawing.Size(186, 26)
        Me.txtPinCd.TabIndex = 44
        '
        'txtadd2
        '
        Me.txtadd2.Location = New System.Drawing.Point(154, 171)
        Me.txtadd2.MaxLength = 100
        Me.txtadd2.Name = "txtadd2"
        Me.txtadd2.Size = New System.Drawing.Size(653, 26)
        Me.txtadd2.TabIndex = 43
        '
        'txtAdd1
        '
        Me.txtAdd1.Location = New System.Drawing.Point(153, 133)
        Me.txtAdd1.MaxLength = 100
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(653, 26)
        Me.txtAdd1.TabIndex = 42
        '
        'txtLegNm
        '
        Me.txtLegNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLegNm.Location = New System.Drawing.Point(153, 43)
        Me.txtLegNm.MaxLength = 45
        Me.txtLegNm.Name = "txtLegNm"
        Me.txtLegNm.Size = New System.Drawing.Size(653, 26)
        Me.txtLegNm.TabIndex = 41
        '
        'txtGstNo
        '
        Me.txtGstNo.Location = New System.Drawing.Point(154, 209)
        Me.txtGstNo.MaxLength = 15
        Me.txtGstNo.Name = "txtGstNo"
        Me.txtGstNo.Size = New System.Drawing.Size(261, 26)
        Me.txtGstNo.TabIndex = 40
        '
        'txtphno
        '
        Me.txtphno.Location = New System.Drawing.Point(154, 292)
        Me.txtphno.MaxLength = 12
        Me.txtphno.Name = "txtphno"
        Me.txtphno.Size = New System.Drawing.Size(198, 26)
        Me.txtphno.TabIndex = 39
        '
        'txtemailId
        '
        Me.txtemailId.Location = New System.Drawing.Point(153, 338)
        Me.txtemailId.MaxLength = 100
        Me.txtemailId.Name = "txtemailId"
        Me.txtemailId.Size = New System.Drawing.Size(670, 26)
        Me.txtemailId.TabIndex = 38
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(64, 341)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 20)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "Email Id:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(82, 292)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 20)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Ph No"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(82, 250)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 20)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Stae:-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(519, 298)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 20)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Our Pin Code:-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(44, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 20)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Our Add 2:-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(44, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Our Add 1:-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 20)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Our Trade Name:-"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 212)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 20)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Our GST No:-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(448, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(245, 20)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "E InVoice GST details  (Supplier):"
        '
        'frmSupMast
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1370, 749)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmSupMast"
        Me.Text = "Supplier Master"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents dgitems As DataGridView
    Friend WithEvents txtloctn As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents txtPinCd As TextBox
    Friend WithEvents txtadd2 As TextBox
    Friend WithEvents txtAdd1 As TextBox
    Friend WithEvents txtLegNm As TextBox
    Friend WithEvents txtGstNo As TextBox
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
    Friend WithEvents txtTradeNm As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cbState As ComboBox
    Friend WithEvents Button1 As Button
End Class
