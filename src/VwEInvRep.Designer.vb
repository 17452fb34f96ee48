<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VwEInvRep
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
        ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Panel1 = New Panel()
        Label4 = New Label()
        cmbTax = New ComboBox()
        Label3 = New Label()
        Label2 = New Label()
        Button1 = New Button()
        dtp2 = New DateTimePicker()
        dtp1 = New DateTimePicker()
        Panel1.SuspendLayout()
        SuspendLayout()
        ' ReportViewer1
        ReportViewer1.AutoScroll = True
        ReportViewer1.Dock = DockStyle.Fill
        ReportViewer1.Location = New Point(0, 0)
        ReportViewer1.Margin = New Padding(3, 4, 3, 4)
        ReportViewer1.Name = "ReportViewer1"
        ReportViewer1.ServerReport.BearerToken = Nothing
        ReportViewer1.Size = New Size(1402, 539)
        ReportViewer1.TabIndex = 0
        ' Panel1
        Panel1.Controls.Add(ReportViewer1)
        Panel1.Location = New Point(12, 48)
        Panel1.Margin = New Padding(3, 4, 3, 4)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(1402, 539)
        Panel1.TabIndex = 27
        ' Label4
        Label4.AutoSize = True
        Label4.Location = New Point(463, 12)
        Label4.Name = "Label4"
        Label4.Size = New Size(88, 20)
        Label4.TabIndex = 39
        Label4.Text = "Sale Type:-"
        ' cmbTax
        cmbTax.FormattingEnabled = True
        cmbTax.Items.AddRange(New Object() {"EInvoice Generated", "WO EInvoice", "EINV Not Generated", "EINV Gen But Cancelled", "WO EInvoice- Cancelled", "All Sales Report"})
        cmbTax.Location = New Point(557, 9)
        cmbTax.Margin = New Padding(3, 4, 3, 4)
        cmbTax.Name = "cmbTax"
        cmbTax.Size = New Size(289, 28)
        cmbTax.TabIndex = 38
        ' Label3
        Label3.AutoSize = True
        Label3.Location = New Point(235, 9)
        Label3.Name = "Label3"
        Label3.Size = New Size(70, 20)
        Label3.TabIndex = 34
        Label3.Text = "To Date:"
        ' Label2
        Label2.AutoSize = True
        Label2.Location = New Point(8, 12)
        Label2.Name = "Label2"
        Label2.Size = New Size(89, 20)
        Label2.TabIndex = 33
        Label2.Text = "From Date:"
        ' Button1
        Button1.Location = New Point(862, 4)
        Button1.Margin = New Padding(3, 4, 3, 4)
        Button1.Name = "Button1"
        Button1.Size = New Size(204, 37)
        Button1.TabIndex = 32
        Button1.Text = "Show Sales"
        Button1.UseVisualStyleBackColor = True
        ' dtp2
        dtp2.CustomFormat = "dd/MMM/yy"
        dtp2.Format = DateTimePickerFormat.Custom
        dtp2.Location = New Point(321, 7)
        dtp2.Margin = New Padding(3, 4, 3, 4)
        dtp2.Name = "dtp2"
        dtp2.Size = New Size(136, 26)
        dtp2.TabIndex = 31
        ' dtp1
        dtp1.CustomFormat = "dd/MMM/yy"
        dtp1.Format = DateTimePickerFormat.Custom
        dtp1.Location = New Point(115, 9)
        dtp1.Margin = New Padding(3, 4, 3, 4)
        dtp1.Name = "dtp1"
        dtp1.Size = New Size(114, 26)
        dtp1.TabIndex = 30
        ' VwEInvRep
        AutoScaleDimensions = New SizeF(9.0F, 20.0F)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New Size(1688, 857)
        Controls.Add(Panel1)
        Controls.Add(Label4)
        Controls.Add(cmbTax)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Button1)
        Controls.Add(dtp2)
        Controls.Add(dtp1)
        Name = "VwEInvRep"
        StartPosition = FormStartPosition.CenterScreen
        Text = "VwEInvRep"
        WindowState = FormWindowState.Maximized
        Panel1.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents cmbTax As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents dtp2 As DateTimePicker
    Friend WithEvents dtp1 As DateTimePicker
End Class
