<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.EnterBuyerMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterTaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterSaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaleInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaleOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewSalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewSalesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LedgerStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinvoiceReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CPPlusCameraSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeighbridgeAPISettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GSTMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelSaleTokenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateUserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterReceivingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymengtsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewCancelledToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RePrintReGenerateInvToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BulkRePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebitCreditNoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnterBuyerMasterToolStripMenuItem, Me.MaterialMasterToolStripMenuItem, Me.EnterTaxToolStripMenuItem, Me.EnterSaleToolStripMenuItem, Me.ViewSalesToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.ExitToolStripMenuItem, Me.CreateUserToolStripMenuItem, Me.EnterReceivingToolStripMenuItem, Me.ViewCancelledToolStripMenuItem, Me.Form1ToolStripMenuItem, Me.DebitCreditNoteToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1924, 33)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'EnterBuyerMasterToolStripMenuItem
        '
        Me.EnterBuyerMasterToolStripMenuItem.Name = "EnterBuyerMasterToolStripMenuItem"
        Me.EnterBuyerMasterToolStripMenuItem.Size = New System.Drawing.Size(176, 29)
        Me.EnterBuyerMasterToolStripMenuItem.Text = "Enter Buyer Master"
        '
        'MaterialMasterToolStripMenuItem
        '
        Me.MaterialMasterToolStripMenuItem.Name = "MaterialMasterToolStripMenuItem"
        Me.MaterialMasterToolStripMenuItem.Size = New System.Drawing.Size(150, 29)
        Me.MaterialMasterToolStripMenuItem.Text = "Material Master"
        '
        'EnterTaxToolStripMenuItem
        '
        Me.EnterTaxToolStripMenuItem.Name = "EnterTaxToolStripMenuItem"
        Me.EnterTaxToolStripMenuItem.Size = New System.Drawing.Size(92, 29)
        Me.EnterTaxToolStripMenuItem.Text = "EnterTax"
        '
        'EnterSaleToolStripMenuItem
        '
        Me.EnterSaleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaleInToolStripMenuItem, Me.SaleOutToolStripMenuItem})
        Me.EnterSaleToolStripMenuItem.Name = "EnterSaleToolStripMenuItem"
        Me.EnterSaleToolStripMenuItem.Size = New System.Drawing.Size(105, 29)
        Me.EnterSaleToolStripMenuItem.Text = "Enter Sale"
        '
        'SaleInToolStripMenuItem
        '
        Me.SaleInToolStripMenuItem.Name = "SaleInToolStripMenuItem"
        Me.SaleInToolStripMenuItem.Size = New System.Drawing.Size(176, 34)
        Me.SaleInToolStripMenuItem.Text = "SaleIn"
        '
        'SaleOutToolStripMenuItem
        '
        Me.SaleOutToolStripMenuItem.Name = "SaleOutToolStripMenuItem"
        Me.SaleOutToolStripMenuItem.Size = New System.Drawing.Size(176, 34)
        Me.SaleOutToolStripMenuItem.Text = "SaleOut"
        '
        'ViewSalesToolStripMenuItem
        '
        Me.ViewSalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewSalesToolStripMenuItem1, Me.LedgerStatementToolStripMenuItem, Me.EinvoiceReportToolStripMenuItem})
        Me.ViewSalesToolStripMenuItem.Name = "ViewSalesToolStripMenuItem"
        Me.ViewSalesToolStripMenuItem.Size = New System.Drawing.Size(110, 29)
        Me.ViewSalesToolStripMenuItem.Text = "View Sales"
        '
        'ViewSalesToolStripMenuItem1
        '
        Me.ViewSalesToolStripMenuItem1.Name = "ViewSalesToolStripMenuItem1"
        Me.ViewSalesToolStripMenuItem1.Size = New System.Drawing.Size(248, 34)
        Me.ViewSalesToolStripMenuItem1.Text = "ViewSales"
        '
        'LedgerStatementToolStripMenuItem
        '
        Me.LedgerStatementToolStripMenuItem.Enabled = False
        Me.LedgerStatementToolStripMenuItem.Name = "LedgerStatementToolStripMenuItem"
        Me.LedgerStatementToolStripMenuItem.Size = New System.Drawing.Size(270, 34)
        Me.LedgerStatementToolStripMenuItem.Text = "LedgerStatement"
        '
        'EinvoiceReportToolStripMenuItem
        '
        Me.EinvoiceReportToolStripMenuItem.Enabled = False
        Me.EinvoiceReportToolStripMenuItem.Name = "EinvoiceReportToolStripMenuItem"
        Me.EinvoiceReportToolStripMenuItem.Size = New System.Drawing.Size(270, 34)
        Me.EinvoiceReportToolStripMenuItem.Text = "EinvoiceReport"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CPPlusCameraSettingToolStripMenuItem, Me.WeighbridgeAPISettingsToolStripMenuItem, Me.PortTestToolStripMenuItem, Me.GSTMasterToolStripMenuItem, Me.CancelSaleTokenToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(92, 29)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'CPPlusCameraSettingToolStripMenuItem
        '
        Me.CPPlusCameraSettingToolStripMenuItem.Name = "CPPlusCameraSettingToolStripMenuItem"
        Me.CPPlusCameraSettingToolStripMenuItem.Size = New System.Drawing.Size(307, 34)
        Me.CPPlusCameraSettingToolStripMenuItem.Text = "CP Plus Camera Setting"
        '
        'WeighbridgeAPISettingsToolStripMenuItem
        '
        Me.WeighbridgeAPISettingsToolStripMenuItem.Name = "WeighbridgeAPISettingsToolStripMenuItem"
        Me.WeighbridgeAPISettingsToolStripMenuItem.Size = New System.Drawing.Size(307, 34)
        Me.WeighbridgeAPISettingsToolStripMenuItem.Text = "Weighbridge API Master"
        '
        'PortTestToolStripMenuItem
        '
        Me.PortTestToolStripMenuItem.Name = "PortTestToolStripMenuItem"
        Me.PortTestToolStripMenuItem.Size = New System.Drawing.Size(307, 34)
        Me.PortTestToolStripMenuItem.Text = "PortTest"
        '
        'GSTMasterToolStripMenuItem
        '
        Me.GSTMasterToolStripMenuItem.Name = "GSTMasterToolStripMenuItem"
        Me.GSTMasterToolStripMenuItem.Size = New System.Drawing.Size(307, 34)
        Me.GSTMasterToolStripMenuItem.Text = "GST Master"
        '
        'CancelSaleTokenToolStripMenuItem
        '
        Me.CancelSaleTokenToolStripMenuItem.Name = "CancelSaleTokenToolStripMenuItem"
        Me.CancelSaleTokenToolStripMenuItem.Size = New System.Drawing.Size(307, 34)
        Me.CancelSaleTokenToolStripMenuItem.Text = "Cancel Sale Token"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(55, 29)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'CreateUserToolStripMenuItem
        '
        Me.CreateUserToolStripMenuItem.Name = "CreateUserToolStripMenuItem"
        Me.CreateUserToolStripMenuItem.Size = New System.Drawing.Size(168, 29)
        Me.CreateUserToolStripMenuItem.Text = "Change Password"
        '
        'EnterReceivingToolStripMenuItem
        '
        Me.EnterReceivingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PaymengtsToolStripMenuItem, Me.ReportToolStripMenuItem})
        Me.EnterReceivingToolStripMenuItem.Enabled = False
        Me.EnterReceivingToolStripMenuItem.Name = "EnterReceivingToolStripMenuItem"
        Me.EnterReceivingToolStripMenuItem.Size = New System.Drawing.Size(162, 29)
        Me.EnterReceivingToolStripMenuItem.Text = "CashTransactions"
        '
        'PaymengtsToolStripMenuItem
        '
        Me.PaymengtsToolStripMenuItem.Name = "PaymengtsToolStripMenuItem"
        Me.PaymengtsToolStripMenuItem.Size = New System.Drawing.Size(190, 34)
        Me.PaymengtsToolStripMenuItem.Text = "Payments"
        '
        'ReportToolStripMenuItem
        '
        Me.ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        Me.ReportToolStripMenuItem.Size = New System.Drawing.Size(190, 34)
        Me.ReportToolStripMenuItem.Text = "Report"
        '
        'ViewCancelledToolStripMenuItem
        '
        Me.ViewCancelledToolStripMenuItem.Enabled = False
        Me.ViewCancelledToolStripMenuItem.Name = "ViewCancelledToolStripMenuItem"
        Me.ViewCancelledToolStripMenuItem.Size = New System.Drawing.Size(140, 29)
        Me.ViewCancelledToolStripMenuItem.Text = "ViewCancelled"
        '
        'Form1ToolStripMenuItem
        '
        Me.Form1ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RePrintReGenerateInvToolStripMenuItem, Me.BulkRePrintToolStripMenuItem})
        Me.Form1ToolStripMenuItem.Enabled = False
        Me.Form1ToolStripMenuItem.Name = "Form1ToolStripMenuItem"
        Me.Form1ToolStripMenuItem.Size = New System.Drawing.Size(208, 29)
        Me.Form1ToolStripMenuItem.Text = "RePrint / Generate EInv"
        '
        'RePrintReGenerateInvToolStripMenuItem
        '
        Me.RePrintReGenerateInvToolStripMenuItem.Name = "RePrintReGenerateInvToolStripMenuItem"
        Me.RePrintReGenerateInvToolStripMenuItem.Size = New System.Drawing.Size(289, 34)
        Me.RePrintReGenerateInvToolStripMenuItem.Text = "RePrint/ReGenerateInv"
        '
        'BulkRePrintToolStripMenuItem
        '
        Me.BulkRePrintToolStripMenuItem.Name = "BulkRePrintToolStripMenuItem"
        Me.BulkRePrintToolStripMenuItem.Size = New System.Drawing.Size(289, 34)
        Me.BulkRePrintToolStripMenuItem.Text = "Bulk RePrint"
        '
        'DebitCreditNoteToolStripMenuItem
        '
        Me.DebitCreditNoteToolStripMenuItem.Enabled = False
        Me.DebitCreditNoteToolStripMenuItem.Name = "DebitCreditNoteToolStripMenuItem"
        Me.DebitCreditNoteToolStripMenuItem.Size = New System.Drawing.Size(164, 29)
        Me.DebitCreditNoteToolStripMenuItem.Text = "Debit/CreditNote"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 1028)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(2, 0, 21, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1924, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1924, 1050)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.IsMdiContainer = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmMain"
        Me.Text = "Welcome To Sale-Billing Module "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents EnterBuyerMasterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MaterialMasterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnterTaxToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnterSaleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewSalesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewSalesToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents LedgerStatementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnterReceivingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PaymengtsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewCancelledToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CreateUserToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents Form1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EinvoiceReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DebitCreditNoteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RePrintReGenerateInvToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BulkRePrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CPPlusCameraSettingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WeighbridgeAPISettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaleInToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaleOutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PortTestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GSTMasterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CancelSaleTokenToolStripMenuItem As ToolStripMenuItem
End Class
