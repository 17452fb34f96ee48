<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDispatchMaster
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbState = New System.Windows.Forms.ComboBox()
        Me.txtPinCd = New System.Windows.Forms.TextBox()
        Me.txtadd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtLegNm = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLoctn = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.dgitems = New System.Windows.Forms.DataGridView()
        Me.Button4 = New System.Windows.Forms.Button()
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(50, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 17)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Legal Name:-"
        '
        'cbState
        '
        Me.cbState.FormattingEnabled = True
        Me.cbState.Location = New System.Drawing.Point(159, 222)
        Me.cbState.Name = "cbState"
        Me.cbState.Size = New System.Drawing.Size(274, 24)
        Me.cbState.TabIndex = 5
        '
        'txtPinCd
        '
        Me.txtPinCd.Location = New System.Drawing.Point(800, 222)
        Me.txtPinCd.MaxLength = 6
        Me.txtPinCd.Name = "txtPinCd"
        Me.txtPinCd.Size = New System.Drawing.Size(121, 23)
        Me.txtPinCd.TabIndex = 6
        '
        'txtadd2
        '
        Me.txtadd2.Location = New System.Drawing.Point(159, 144)
        Me.txtadd2.MaxLength = 100
        Me.txtadd2.Name = "txtadd2"
        Me.txtadd2.Size = New System.Drawing.Size(762, 23)
        Me.txtadd2.TabIndex = 3
        '
        'txtAdd1
        '
        Me.txtAdd1.Location = New System.Drawing.Point(158, 100)
        Me.txtAdd1.MaxLength = 100
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(763, 23)
        Me.txtAdd1.TabIndex = 2
        '
        'txtLegNm
        '
        Me.txtLegNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLegNm.Location = New System.Drawing.Point(158, 48)
        Me.txtLegNm.MaxLength = 45
        Me.txtLegNm.Name = "txtLegNm"
        Me.txtLegNm.Size = New System.Drawing.Size(763, 23)
        Me.txtLegNm.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(82, 225)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 17)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "State:-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(720, 225)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 17)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Pin Code:-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(78, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 17)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Add 2:-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(78, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 17)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Add 1:-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(522, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(211, 31)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Dispatch Master"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(61, 185)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 17)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Location:-"
        '
        'txtLoctn
        '
        Me.txtLoctn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLoctn.Location = New System.Drawing.Point(159, 182)
        Me.txtLoctn.MaxLength = 30
        Me.txtLoctn.Name = "txtLoctn"
        Me.txtLoctn.Size = New System.Drawing.Size(762, 23)
        Me.txtLoctn.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(531, 270)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(358, 28)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Modify Dispatch Details"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'dgitems
        '
        Me.dgitems.AllowUserToAddRows = False
        Me.dgitems.AllowUserToDeleteRows = False
        Me.dgitems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgitems.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgitems.Location = New System.Drawing.Point(159, 304)
        Me.dgitems.MultiSelect = False
        Me.dgitems.Name = "dgitems"
        Me.dgitems.ReadOnly = True
        Me.dgitems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgitems.Size = New System.Drawing.Size(1180, 366)
        Me.dgitems.TabIndex = 52
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(158, 270)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(358, 28)
        Me.Button4.TabIndex = 7
        Me.Button4.Text = "Save Dispatch Location"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'FrmDispatchMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1370, 749)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.dgitems)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.txtLoctn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbState)
        Me.Controls.Add(Me.txtPinCd)
        Me.Controls.Add(Me.txtadd2)
        Me.Controls.Add(Me.txtAdd1)
        Me.Controls.Add(Me.txtLegNm)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmDispatchMaster"
        Me.Text = "DispatchMaster"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dgitems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cbState As ComboBox
    Friend WithEvents txtPinCd As TextBox
    Friend WithEvents txtadd2 As TextBox
    Friend WithEvents txtAdd1 As TextBox
    Friend WithEvents txtLegNm As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtLoctn As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents dgitems As DataGridView
    Friend WithEvents Button4 As Button
End Class
