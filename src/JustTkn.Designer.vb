<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JustTkn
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
        Me.cbtkn = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtp1 = New System.Windows.Forms.DateTimePicker()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cbjustified = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cbtkn
        '
        Me.cbtkn.FormattingEnabled = True
        Me.cbtkn.Location = New System.Drawing.Point(46, 73)
        Me.cbtkn.Name = "cbtkn"
        Me.cbtkn.Size = New System.Drawing.Size(708, 28)
        Me.cbtkn.TabIndex = 59
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(42, 34)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(126, 20)
        Me.Label26.TabIndex = 60
        Me.Label26.Text = "Select TokenNo:"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(46, 126)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(328, 37)
        Me.Button6.TabIndex = 61
        Me.Button6.Text = "Justify Token"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 206)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 20)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Select Date to View Justified:"
        '
        'dtp1
        '
        Me.dtp1.CustomFormat = "dd/MMM/yy"
        Me.dtp1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp1.Location = New System.Drawing.Point(326, 199)
        Me.dtp1.Name = "dtp1"
        Me.dtp1.Size = New System.Drawing.Size(200, 26)
        Me.dtp1.TabIndex = 63
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(560, 198)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(131, 32)
        Me.Button1.TabIndex = 64
        Me.Button1.Text = "Show Justified"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cbjustified
        '
        Me.cbjustified.FormattingEnabled = True
        Me.cbjustified.Location = New System.Drawing.Point(50, 260)
        Me.cbjustified.Name = "cbjustified"
        Me.cbjustified.Size = New System.Drawing.Size(708, 28)
        Me.cbjustified.TabIndex = 65
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(777, 256)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(188, 34)
        Me.Button2.TabIndex = 66
        Me.Button2.Text = "Reverse Token"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'JustTkn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1478, 721)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cbjustified)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.dtp1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.cbtkn)
        Me.Name = "JustTkn"
        Me.Text = "JustTkn"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbtkn As ComboBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Button6 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents dtp1 As DateTimePicker
    Friend WithEvents Button1 As Button
    Friend WithEvents cbjustified As ComboBox
    Friend WithEvents Button2 As Button
End Class
