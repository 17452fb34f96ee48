<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaxMaster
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
        Me.cmbcrdr = New System.Windows.Forms.ComboBox()
        Me.txtopbal = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.cmdmod = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.tbrt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRtNm = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmbcrdr)
        Me.Panel1.Controls.Add(Me.txtopbal)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdmod)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.tbrt)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtRtNm)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(40, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(892, 521)
        Me.Panel1.TabIndex = 1
        '
        'cmbcrdr
        '
        Me.cmbcrdr.FormattingEnabled = True
        Me.cmbcrdr.Items.AddRange(New Object() {"Dr", "Cr"})
        Me.cmbcrdr.Location = New System.Drawing.Point(541, 62)
        Me.cmbcrdr.Name = "cmbcrdr"
        Me.cmbcrdr.Size = New System.Drawing.Size(58, 33)
        Me.cmbcrdr.TabIndex = 58
        Me.cmbcrdr.Visible = False
        '
        'txtopbal
        '
        Me.txtopbal.Location = New System.Drawing.Point(416, 62)
        Me.txtopbal.Name = "txtopbal"
        Me.txtopbal.Size = New System.Drawing.Size(119, 30)
        Me.txtopbal.TabIndex = 57
        Me.txtopbal.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(338, 66)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 25)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "Op Bal:-"
        Me.Label7.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Location = New System.Drawing.Point(137, 159)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(612, 323)
        Me.Panel2.TabIndex = 55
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
        Me.DataGridView1.Size = New System.Drawing.Size(612, 323)
        Me.DataGridView1.TabIndex = 0
        '
        'cmdmod
        '
        Me.cmdmod.BackColor = System.Drawing.Color.Gray
        Me.cmdmod.Location = New System.Drawing.Point(422, 108)
        Me.cmdmod.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdmod.Name = "cmdmod"
        Me.cmdmod.Size = New System.Drawing.Size(177, 39)
        Me.cmdmod.TabIndex = 54
        Me.cmdmod.Text = "Modify"
        Me.cmdmod.UseVisualStyleBackColor = False
        Me.cmdmod.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Gray
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(135, 108)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(218, 39)
        Me.btnSave.TabIndex = 43
        Me.btnSave.Text = "Add New Tax"
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'tbrt
        '
        Me.tbrt.Location = New System.Drawing.Point(135, 63)
        Me.tbrt.Name = "tbrt"
        Me.tbrt.Size = New System.Drawing.Size(100, 30)
        Me.tbrt.TabIndex = 42
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tax Rate:-"
        '
        'txtRtNm
        '
        Me.txtRtNm.Location = New System.Drawing.Point(135, 11)
        Me.txtRtNm.MaxLength = 60
        Me.txtRtNm.Name = "txtRtNm"
        Me.txtRtNm.Size = New System.Drawing.Size(464, 30)
        Me.txtRtNm.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tax Name:-"
        '
        'TaxMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1924, 1050)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "TaxMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TaxMaster"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmbcrdr As ComboBox
    Friend WithEvents txtopbal As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents cmdmod As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents tbrt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtRtNm As TextBox
    Friend WithEvents Label1 As Label
End Class
