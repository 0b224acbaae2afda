<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDI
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDI))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompanySetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrinterSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrdersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderNavigatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountsReceivableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReceivePaymentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferInvoicesToQBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoilInventoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdjustCoilInventoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoilInventoryReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdministrativeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerEntryEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiberEntryEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlantEntryEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PolyfoamEntryeditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleEntryEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermsEntryEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserEntryEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VendorEntryEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StylePriceChangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleItemPriceChangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateStyleCostsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountsReceivableToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenInvoicesReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdministrativeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermsListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiberListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PolyfoamListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesByCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoilCushionSalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleCountByCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleListingSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleListingSummaryAllInActiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleListingDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleListingDetailAllInActiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleListingDetailSingleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleListingShortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleQuoteReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleQuoteTrialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleListingByCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductionStyleDescriptionReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductionStyleDescriptionReportByCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductionStyleDescriptionReportAllActiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Enabled = False
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OrdersToolStripMenuItem, Me.AccountsReceivableToolStripMenuItem, Me.CoilInventoryToolStripMenuItem, Me.AdministrativeToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(838, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CompanySetupToolStripMenuItem, Me.PrinterSetupToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'CompanySetupToolStripMenuItem
        '
        Me.CompanySetupToolStripMenuItem.Name = "CompanySetupToolStripMenuItem"
        Me.CompanySetupToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.CompanySetupToolStripMenuItem.Text = "Company Setup"
        '
        'PrinterSetupToolStripMenuItem
        '
        Me.PrinterSetupToolStripMenuItem.Name = "PrinterSetupToolStripMenuItem"
        Me.PrinterSetupToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.PrinterSetupToolStripMenuItem.Text = "Printer Setup"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'OrdersToolStripMenuItem
        '
        Me.OrdersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrderNavigatorToolStripMenuItem, Me.OrderEntryToolStripMenuItem})
        Me.OrdersToolStripMenuItem.Name = "OrdersToolStripMenuItem"
        Me.OrdersToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.OrdersToolStripMenuItem.Text = "Orders"
        '
        'OrderNavigatorToolStripMenuItem
        '
        Me.OrderNavigatorToolStripMenuItem.Name = "OrderNavigatorToolStripMenuItem"
        Me.OrderNavigatorToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.OrderNavigatorToolStripMenuItem.Text = "Order Navigator"
        '
        'OrderEntryToolStripMenuItem
        '
        Me.OrderEntryToolStripMenuItem.Name = "OrderEntryToolStripMenuItem"
        Me.OrderEntryToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.OrderEntryToolStripMenuItem.Text = "Order Entry"
        '
        'AccountsReceivableToolStripMenuItem
        '
        Me.AccountsReceivableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReceivePaymentToolStripMenuItem, Me.TransferInvoicesToQBToolStripMenuItem})
        Me.AccountsReceivableToolStripMenuItem.Name = "AccountsReceivableToolStripMenuItem"
        Me.AccountsReceivableToolStripMenuItem.Size = New System.Drawing.Size(128, 20)
        Me.AccountsReceivableToolStripMenuItem.Text = "Accounts Receivable"
        '
        'ReceivePaymentToolStripMenuItem
        '
        Me.ReceivePaymentToolStripMenuItem.Name = "ReceivePaymentToolStripMenuItem"
        Me.ReceivePaymentToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ReceivePaymentToolStripMenuItem.Text = "Receive Payment"
        '
        'TransferInvoicesToQBToolStripMenuItem
        '
        Me.TransferInvoicesToQBToolStripMenuItem.Name = "TransferInvoicesToQBToolStripMenuItem"
        Me.TransferInvoicesToQBToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.TransferInvoicesToQBToolStripMenuItem.Text = "Transfer Invoices To QB"
        '
        'CoilInventoryToolStripMenuItem
        '
        Me.CoilInventoryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AdjustCoilInventoryToolStripMenuItem, Me.CoilInventoryReportToolStripMenuItem})
        Me.CoilInventoryToolStripMenuItem.Name = "CoilInventoryToolStripMenuItem"
        Me.CoilInventoryToolStripMenuItem.Size = New System.Drawing.Size(93, 20)
        Me.CoilInventoryToolStripMenuItem.Text = "Coil Inventory"
        '
        'AdjustCoilInventoryToolStripMenuItem
        '
        Me.AdjustCoilInventoryToolStripMenuItem.Name = "AdjustCoilInventoryToolStripMenuItem"
        Me.AdjustCoilInventoryToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AdjustCoilInventoryToolStripMenuItem.Text = "Adjust Coil Inventory"
        '
        'CoilInventoryReportToolStripMenuItem
        '
        Me.CoilInventoryReportToolStripMenuItem.Name = "CoilInventoryReportToolStripMenuItem"
        Me.CoilInventoryReportToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CoilInventoryReportToolStripMenuItem.Text = "Coil Inventory Report"
        '
        'AdministrativeToolStripMenuItem
        '
        Me.AdministrativeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomerEntryEditToolStripMenuItem, Me.FiberEntryEditToolStripMenuItem, Me.PlantEntryEditToolStripMenuItem, Me.PolyfoamEntryeditToolStripMenuItem, Me.StyleEntryEditToolStripMenuItem, Me.TermsEntryEditToolStripMenuItem, Me.UserEntryEditToolStripMenuItem, Me.VendorEntryEditToolStripMenuItem, Me.StylePriceChangeToolStripMenuItem, Me.StyleItemPriceChangeToolStripMenuItem, Me.UpdateStyleCostsToolStripMenuItem})
        Me.AdministrativeToolStripMenuItem.Name = "AdministrativeToolStripMenuItem"
        Me.AdministrativeToolStripMenuItem.Size = New System.Drawing.Size(96, 20)
        Me.AdministrativeToolStripMenuItem.Text = "Administrative"
        '
        'CustomerEntryEditToolStripMenuItem
        '
        Me.CustomerEntryEditToolStripMenuItem.Name = "CustomerEntryEditToolStripMenuItem"
        Me.CustomerEntryEditToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.CustomerEntryEditToolStripMenuItem.Text = "Customer Entry/Edit"
        '
        'FiberEntryEditToolStripMenuItem
        '
        Me.FiberEntryEditToolStripMenuItem.Name = "FiberEntryEditToolStripMenuItem"
        Me.FiberEntryEditToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.FiberEntryEditToolStripMenuItem.Text = "Fiber Entry/Edit"
        '
        'PlantEntryEditToolStripMenuItem
        '
        Me.PlantEntryEditToolStripMenuItem.Name = "PlantEntryEditToolStripMenuItem"
        Me.PlantEntryEditToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.PlantEntryEditToolStripMenuItem.Text = "Plant Entry/Edit"
        '
        'PolyfoamEntryeditToolStripMenuItem
        '
        Me.PolyfoamEntryeditToolStripMenuItem.Name = "PolyfoamEntryeditToolStripMenuItem"
        Me.PolyfoamEntryeditToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.PolyfoamEntryeditToolStripMenuItem.Text = "Polyfoam Entry/edit"
        '
        'StyleEntryEditToolStripMenuItem
        '
        Me.StyleEntryEditToolStripMenuItem.Name = "StyleEntryEditToolStripMenuItem"
        Me.StyleEntryEditToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.StyleEntryEditToolStripMenuItem.Text = "Style Entry/Edit"
        '
        'TermsEntryEditToolStripMenuItem
        '
        Me.TermsEntryEditToolStripMenuItem.Name = "TermsEntryEditToolStripMenuItem"
        Me.TermsEntryEditToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.TermsEntryEditToolStripMenuItem.Text = "Terms Entry/Edit"
        '
        'UserEntryEditToolStripMenuItem
        '
        Me.UserEntryEditToolStripMenuItem.Name = "UserEntryEditToolStripMenuItem"
        Me.UserEntryEditToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.UserEntryEditToolStripMenuItem.Text = "User Entry/Edit"
        '
        'VendorEntryEditToolStripMenuItem
        '
        Me.VendorEntryEditToolStripMenuItem.Name = "VendorEntryEditToolStripMenuItem"
        Me.VendorEntryEditToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.VendorEntryEditToolStripMenuItem.Text = "Vendor Entry/Edit"
        '
        'StylePriceChangeToolStripMenuItem
        '
        Me.StylePriceChangeToolStripMenuItem.Name = "StylePriceChangeToolStripMenuItem"
        Me.StylePriceChangeToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.StylePriceChangeToolStripMenuItem.Text = "Style Price Change"
        '
        'StyleItemPriceChangeToolStripMenuItem
        '
        Me.StyleItemPriceChangeToolStripMenuItem.Name = "StyleItemPriceChangeToolStripMenuItem"
        Me.StyleItemPriceChangeToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.StyleItemPriceChangeToolStripMenuItem.Text = "Style Item Price Change"
        '
        'UpdateStyleCostsToolStripMenuItem
        '
        Me.UpdateStyleCostsToolStripMenuItem.Name = "UpdateStyleCostsToolStripMenuItem"
        Me.UpdateStyleCostsToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.UpdateStyleCostsToolStripMenuItem.Text = "Update Style Cost && Price"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AccountsReceivableToolStripMenuItem1, Me.AdministrativeToolStripMenuItem1, Me.SalesToolStripMenuItem, Me.StyleToolStripMenuItem})
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'AccountsReceivableToolStripMenuItem1
        '
        Me.AccountsReceivableToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenInvoicesReportToolStripMenuItem})
        Me.AccountsReceivableToolStripMenuItem1.Name = "AccountsReceivableToolStripMenuItem1"
        Me.AccountsReceivableToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.AccountsReceivableToolStripMenuItem1.Text = "Accounts Receivable"
        '
        'OpenInvoicesReportToolStripMenuItem
        '
        Me.OpenInvoicesReportToolStripMenuItem.Name = "OpenInvoicesReportToolStripMenuItem"
        Me.OpenInvoicesReportToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.OpenInvoicesReportToolStripMenuItem.Text = "Open Invoices Report"
        '
        'AdministrativeToolStripMenuItem1
        '
        Me.AdministrativeToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomerListingToolStripMenuItem, Me.TermsListingToolStripMenuItem, Me.FiberListingToolStripMenuItem, Me.PolyfoamListingToolStripMenuItem})
        Me.AdministrativeToolStripMenuItem1.Name = "AdministrativeToolStripMenuItem1"
        Me.AdministrativeToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.AdministrativeToolStripMenuItem1.Text = "Administrative"
        '
        'CustomerListingToolStripMenuItem
        '
        Me.CustomerListingToolStripMenuItem.Name = "CustomerListingToolStripMenuItem"
        Me.CustomerListingToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.CustomerListingToolStripMenuItem.Text = "Customer Listing"
        '
        'TermsListingToolStripMenuItem
        '
        Me.TermsListingToolStripMenuItem.Name = "TermsListingToolStripMenuItem"
        Me.TermsListingToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.TermsListingToolStripMenuItem.Text = "Customer Terms Listing"
        '
        'FiberListingToolStripMenuItem
        '
        Me.FiberListingToolStripMenuItem.Name = "FiberListingToolStripMenuItem"
        Me.FiberListingToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.FiberListingToolStripMenuItem.Text = "Fiber Listing"
        '
        'PolyfoamListingToolStripMenuItem
        '
        Me.PolyfoamListingToolStripMenuItem.Name = "PolyfoamListingToolStripMenuItem"
        Me.PolyfoamListingToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.PolyfoamListingToolStripMenuItem.Text = "Polyfoam Listing"
        '
        'SalesToolStripMenuItem
        '
        Me.SalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesByCustomerToolStripMenuItem, Me.CoilCushionSalesToolStripMenuItem, Me.StyleCountByCustomerToolStripMenuItem})
        Me.SalesToolStripMenuItem.Name = "SalesToolStripMenuItem"
        Me.SalesToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.SalesToolStripMenuItem.Text = "Sales"
        '
        'SalesByCustomerToolStripMenuItem
        '
        Me.SalesByCustomerToolStripMenuItem.Name = "SalesByCustomerToolStripMenuItem"
        Me.SalesByCustomerToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.SalesByCustomerToolStripMenuItem.Text = "Sales By Customer"
        '
        'CoilCushionSalesToolStripMenuItem
        '
        Me.CoilCushionSalesToolStripMenuItem.Name = "CoilCushionSalesToolStripMenuItem"
        Me.CoilCushionSalesToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CoilCushionSalesToolStripMenuItem.Text = "Coil Cushion Sales"
        '
        'StyleCountByCustomerToolStripMenuItem
        '
        Me.StyleCountByCustomerToolStripMenuItem.Name = "StyleCountByCustomerToolStripMenuItem"
        Me.StyleCountByCustomerToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.StyleCountByCustomerToolStripMenuItem.Text = "Syle Count By Customer"
        '
        'StyleToolStripMenuItem
        '
        Me.StyleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StyleListingSummaryToolStripMenuItem, Me.StyleListingSummaryAllInActiveToolStripMenuItem, Me.StyleListingDetailToolStripMenuItem, Me.StyleListingDetailAllInActiveToolStripMenuItem, Me.StyleListingDetailSingleToolStripMenuItem, Me.StyleListingShortToolStripMenuItem, Me.StyleQuoteReportToolStripMenuItem, Me.StyleQuoteTrialToolStripMenuItem, Me.StyleListingByCustomerToolStripMenuItem, Me.ProductionStyleDescriptionReportToolStripMenuItem, Me.ProductionStyleDescriptionReportByCustomerToolStripMenuItem, Me.ProductionStyleDescriptionReportAllActiveToolStripMenuItem})
        Me.StyleToolStripMenuItem.Name = "StyleToolStripMenuItem"
        Me.StyleToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.StyleToolStripMenuItem.Text = "Style"
        '
        'StyleListingSummaryToolStripMenuItem
        '
        Me.StyleListingSummaryToolStripMenuItem.Name = "StyleListingSummaryToolStripMenuItem"
        Me.StyleListingSummaryToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.StyleListingSummaryToolStripMenuItem.Text = "Style Listing Summary - All Active"
        '
        'StyleListingSummaryAllInActiveToolStripMenuItem
        '
        Me.StyleListingSummaryAllInActiveToolStripMenuItem.Name = "StyleListingSummaryAllInActiveToolStripMenuItem"
        Me.StyleListingSummaryAllInActiveToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.StyleListingSummaryAllInActiveToolStripMenuItem.Text = "Style Listing Summary - All InActive"
        '
        'StyleListingDetailToolStripMenuItem
        '
        Me.StyleListingDetailToolStripMenuItem.Name = "StyleListingDetailToolStripMenuItem"
        Me.StyleListingDetailToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.StyleListingDetailToolStripMenuItem.Text = "Style Listing Detail - All Active"
        '
        'StyleListingDetailAllInActiveToolStripMenuItem
        '
        Me.StyleListingDetailAllInActiveToolStripMenuItem.Name = "StyleListingDetailAllInActiveToolStripMenuItem"
        Me.StyleListingDetailAllInActiveToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.StyleListingDetailAllInActiveToolStripMenuItem.Text = "Style Listing Detail - All InActive"
        '
        'StyleListingDetailSingleToolStripMenuItem
        '
        Me.StyleListingDetailSingleToolStripMenuItem.Name = "StyleListingDetailSingleToolStripMenuItem"
        Me.StyleListingDetailSingleToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.StyleListingDetailSingleToolStripMenuItem.Text = "Style Listing Detail - Single"
        '
        'StyleListingShortToolStripMenuItem
        '
        Me.StyleListingShortToolStripMenuItem.Name = "StyleListingShortToolStripMenuItem"
        Me.StyleListingShortToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.StyleListingShortToolStripMenuItem.Text = "Style Listing Short "
        '
        'StyleQuoteReportToolStripMenuItem
        '
        Me.StyleQuoteReportToolStripMenuItem.Name = "StyleQuoteReportToolStripMenuItem"
        Me.StyleQuoteReportToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.StyleQuoteReportToolStripMenuItem.Text = "Style Quote"
        '
        'StyleQuoteTrialToolStripMenuItem
        '
        Me.StyleQuoteTrialToolStripMenuItem.Name = "StyleQuoteTrialToolStripMenuItem"
        Me.StyleQuoteTrialToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.StyleQuoteTrialToolStripMenuItem.Text = "Style Quote - Trial"
        '
        'StyleListingByCustomerToolStripMenuItem
        '
        Me.StyleListingByCustomerToolStripMenuItem.Name = "StyleListingByCustomerToolStripMenuItem"
        Me.StyleListingByCustomerToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.StyleListingByCustomerToolStripMenuItem.Text = "Style Listing By Customer"
        '
        'ProductionStyleDescriptionReportToolStripMenuItem
        '
        Me.ProductionStyleDescriptionReportToolStripMenuItem.Name = "ProductionStyleDescriptionReportToolStripMenuItem"
        Me.ProductionStyleDescriptionReportToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.ProductionStyleDescriptionReportToolStripMenuItem.Text = "Production Style Description Report - Single"
        '
        'ProductionStyleDescriptionReportByCustomerToolStripMenuItem
        '
        Me.ProductionStyleDescriptionReportByCustomerToolStripMenuItem.Name = "ProductionStyleDescriptionReportByCustomerToolStripMenuItem"
        Me.ProductionStyleDescriptionReportByCustomerToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.ProductionStyleDescriptionReportByCustomerToolStripMenuItem.Text = "Production Style Description Report - By Customer"
        '
        'ProductionStyleDescriptionReportAllActiveToolStripMenuItem
        '
        Me.ProductionStyleDescriptionReportAllActiveToolStripMenuItem.Name = "ProductionStyleDescriptionReportAllActiveToolStripMenuItem"
        Me.ProductionStyleDescriptionReportAllActiveToolStripMenuItem.Size = New System.Drawing.Size(341, 22)
        Me.ProductionStyleDescriptionReportAllActiveToolStripMenuItem.Text = "Production Style Description Report - All Active"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.UpdateToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.UpdateToolStripMenuItem.Text = "Update"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 498)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(838, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'MDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 520)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MDI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FORMS - NC"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdministrativeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerEntryEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VendorEntryEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserEntryEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlantEntryEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FiberEntryEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PolyfoamEntryeditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleEntryEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermsEntryEditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanySetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrdersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrderNavigatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrderEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrinterSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleListingSummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleListingDetailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdministrativeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermsListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountsReceivableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReceivePaymentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountsReceivableToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInvoicesReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesByCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FiberListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PolyfoamListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateStyleCostsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransferInvoicesToQBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleListingShortToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleQuoteReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleListingByCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleListingDetailSingleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StylePriceChangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleListingDetailAllInActiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleListingSummaryAllInActiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleItemPriceChangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoilCushionSalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoilInventoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdjustCoilInventoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoilInventoryReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductionStyleDescriptionReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductionStyleDescriptionReportAllActiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductionStyleDescriptionReportByCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleQuoteTrialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StyleCountByCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
