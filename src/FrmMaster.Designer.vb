<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMaster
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
        Me.dtp1 = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dtp2 = New System.Windows.Forms.DateTimePicker()
        Me.cbparty = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbirn = New System.Windows.Forms.ComboBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'dtp1
        '
        Me.dtp1.CustomFormat = "dd/MMM/yy"
        Me.dtp1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp1.Location = New System.Drawing.Point(265, 33)
        Me.dtp1.Name = "dtp1"
        Me.dtp1.Size = New System.Drawing.Size(177, 32)
        Me.dtp1.TabIndex = 46
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(102, 40)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(131, 26)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "Select Date:"
        '
        'dtp2
        '
        Me.dtp2.CustomFormat = "dd/MMM/yy"
        Me.dtp2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp2.Location = New System.Drawing.Point(489, 33)
        Me.dtp2.Name = "dtp2"
        Me.dtp2.Size = New System.Drawing.Size(177, 32)
        Me.dtp2.TabIndex = 47
        '
        'cbparty
        '
        Me.cbparty.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbparty.DropDownHeight = 80
        Me.cbparty.IntegralHeight = False
        Me.cbparty.Location = New System.Drawing.Point(265, 96)
        Me.cbparty.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbparty.MaxDropDownItems = 30
        Me.cbparty.Name = "cbparty"
        Me.cbparty.Size = New System.Drawing.Size(367, 34)
        Me.cbparty.TabIndex = 48
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(102, 99)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 26)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Party Name:"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(683, 33)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(155, 32)
        Me.Button7.TabIndex = 50
        Me.Button7.Text = "Load  Party"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(683, 93)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(155, 32)
        Me.Button1.TabIndex = 51
        Me.Button1.Text = "Load  Invoice"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(86, 170)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(171, 26)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "IRN Generated:-"
        '
        'cbirn
        '
        Me.cbirn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbirn.DropDownHeight = 80
        Me.cbirn.IntegralHeight = False
        Me.cbirn.Location = New System.Drawing.Point(265, 167)
        Me.cbirn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbirn.MaxDropDownItems = 30
        Me.cbirn.Name = "cbirn"
        Me.cbirn.Size = New System.Drawing.Size(367, 34)
        Me.cbirn.TabIndex = 52
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(665, 167)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(367, 34)
        Me.Button8.TabIndex = 54
        Me.Button8.Text = "Save to PDF "
        Me.Button8.UseVisualStyleBackColor = True
        '
        'FrmMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(13.0!, 26.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1702, 880)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cbirn)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbparty)
        Me.Controls.Add(Me.dtp2)
        Me.Controls.Add(Me.dtp1)
        Me.Controls.Add(Me.Label15)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "FrmMaster"
        Me.Text = "FrmMaster"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dtp1 As DateTimePicker
    Friend WithEvents Label15 As Label
    Friend WithEvents dtp2 As DateTimePicker
    Friend WithEvents cbparty As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents cbirn As ComboBox
    Friend WithEvents Button8 As Button
End Class
