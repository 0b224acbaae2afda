' Acts as the application's main MDI container. On load it points two shared SQL connections at
' the same configured connection string, runs the company setup and PDF directory steps, then
' shows the login form as a child window. Most menu handlers follow one pattern: they pass a
' permission name to ValidatePermission, and on True they either open a child form inside this
' window or call a Reports print routine. Otherwise they show the same permission-denied message.
' Public fields expose connections, company details and fixed defaults to other code, and a
' separate menu path checks for and installs ClickOnce updates.
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.IO
Imports System
Imports System.Drawing.Printing
Imports System.Configuration
Imports System.Deployment.Application

''' <summary>
''' Main window and menu hub; child forms are shown through their VB default instances, so each menu
''' opens the same single instance of a form rather than creating a new one per click.
''' </summary>
Public Class MDI
    ''' <summary>
    ''' Both connections are only given a connection string in MDI_Load; nothing here opens them, so
    ''' any code that uses them must open them itself and expect the string to be set only after
    ''' this form has loaded.
    ''' </summary>
    Public DBConn As New SqlConnection
    ''' <summary>
    ''' Receives exactly the same connection string as DBConn, so it is a second connection to the
    ''' same database, usable while the first is busy.
    ''' </summary>
    Public DBConn2 As New SqlConnection
    ''' <summary>
    ''' Nothing in this class assigns it, so it stays Nothing until code outside the shown handlers
    ''' sets it, presumably after login.
    ''' </summary>
    Public CURRENTUSER As String
    ''' <summary>
    ''' None of the company fields from here down to QBTAXCODE get a value in this class's own
    ''' handlers; they remain Nothing unless LoadCompanySetup or other code assigns them.
    ''' </summary>
    Public COMPANYNAME1 As String
    Public COMPANYADDRESS1 As String
    Public COMPANYADDRESS2 As String
    Public COMPANYCITY As String
    Public COMPANYSTATE As String
    Public COMPANYZIP As String
    Public COMPANYPHONE As String
    Public COMPANYFAX As String
    Public COMPANYEMAIL As String
    Public COMPANYWEBSITE As String
    Public COMPANYFID As String
    Public COMPANYRECEIPTMESSAGE As String
    Public QBITEMNAME As String
    Public QBTAXCODE As String
    ''' <summary>
    ''' Status text for orders. Keep these values matching the status strings already stored in the
    ''' database, because comparisons elsewhere would stop matching if they changed.
    ''' </summary>
    Public ORDERSTATUSDEFAULT As String = "Open"
    Public ORDERSTATUSCOMPLETE As String = "Complete"
    ''' <summary>
    ''' Ends in a backslash, so a file name can be appended directly to build a full path;
    ''' CreatePDFDirectory is called at load with this value already in place.
    ''' </summary>
    Public PDFLOCATION As String = "C:\FORMS_PDF_NorthCarolina\"
    ''' <summary>
    ''' Fixed text set at construction and not changed anywhere in this class.
    ''' </summary>
    Public COPYDB As String = "North Carolina"

    ''' <summary>
    ''' The End statement stops the process at once, without raising FormClosing events on this or
    ''' any child form.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    ''' <summary>
    ''' Customer Entry screen: opened only when ValidatePermission returns True for "Customer
    ''' Entry".
    ''' </summary>
    Private Sub CustomerEntryEditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomerEntryEditToolStripMenuItem.Click
        If ValidatePermission("Customer Entry") = True Then
            ' MdiParent is set before Show so the form appears inside this container rather than
            ' as a separate top-level window.
            CustomerEntry.MdiParent = Me
            CustomerEntry.Show()
            ' Setting Normal after Show brings back a child that was left minimized or maximized
            ' from an earlier opening.
            CustomerEntry.WindowState = FormWindowState.Normal
        Else
            ' This exact message and caption are repeated in every denied branch below, so a
            ' change of wording has to be made in each handler.
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub MDI_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
    End Sub

    ''' <summary>
    ''' Startup order matters here. The connection strings are set first, then company setup and the
    ''' PDF directory step run, and only then does the login appear, so the login opens with the
    ''' connections already configured.
    ''' </summary>
    Private Sub MDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If no connection string with this name exists in the config file, the lookup returns
        ' Nothing and reading ConnectionString throws, so the rest of the load, login included,
        ' does not run.
        DBConn.ConnectionString = ConfigurationManager.ConnectionStrings("EVRADEX.My.MySettings.LJConnectionString").ConnectionString
        DBConn2.ConnectionString = ConfigurationManager.ConnectionStrings("EVRADEX.My.MySettings.LJConnectionString").ConnectionString

        'Load the Company Information
        LoadCompanySetup()

        'Validate or create PDF directory
        CreatePDFDirectory()

        ' Login is shown as an MDI child without being modal, so this handler returns at once
        ' while the login stays open inside the main window.
        Login.MdiParent = Me
        Login.Show()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Vendor Entry follows the same permission-then-show pattern, gated by the "Vendor Entry"
    ''' permission.
    ''' </summary>
    Private Sub VendorEntryEditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VendorEntryEditToolStripMenuItem.Click
        If ValidatePermission("Vendor Entry") = True Then
            VendorEntry.MdiParent = Me
            VendorEntry.Show()
            VendorEntry.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' User Entry screen, gated by the "User Entry" permission.
    ''' </summary>
    Private Sub UserEntryEditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserEntryEditToolStripMenuItem.Click
        If ValidatePermission("User Entry") = True Then
            UserEntry.MdiParent = Me
            UserEntry.Show()
            UserEntry.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Plant Entry screen, gated by the "Plant Entry" permission.
    ''' </summary>
    Private Sub PlantEntryEditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlantEntryEditToolStripMenuItem.Click
        If ValidatePermission("Plant Entry") = True Then
            PlantEntry.MdiParent = Me
            PlantEntry.Show()
            PlantEntry.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Fiber Entry screen, gated by the "Fiber Entry" permission.
    ''' </summary>
    Private Sub FiberEntryEditToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FiberEntryEditToolStripMenuItem.Click
        If ValidatePermission("Fiber Entry") = True Then
            FiberEntry.MdiParent = Me
            FiberEntry.Show()
            FiberEntry.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Polyfoam Entry screen, gated by the "Polyfoam Entry" permission.
    ''' </summary>
    Private Sub PolyfoamEntryeditToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PolyfoamEntryeditToolStripMenuItem.Click
        If ValidatePermission("Polyfoam Entry") = True Then
            PolyfoamEntry.MdiParent = Me
            PolyfoamEntry.Show()
            PolyfoamEntry.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleEntryEditToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StyleEntryEditToolStripMenuItem.Click
        ' Either of two permissions opens the same form. VB's Or does not short-circuit, so
        ' ValidatePermission runs for both names even when the first already returns True.
        If ValidatePermission("Style Entry") = True Or ValidatePermission("Style View") Then
            StyleEntry.MdiParent = Me
            StyleEntry.Show()
            StyleEntry.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Terms Entry screen, gated by the "Terms Entry" permission.
    ''' </summary>
    Private Sub TermsEntryEditToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TermsEntryEditToolStripMenuItem.Click
        If ValidatePermission("Terms Entry") = True Then
            TermsEntry.MdiParent = Me
            TermsEntry.Show()
            TermsEntry.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Company Setup screen, gated by the "Company Setup" permission.
    ''' </summary>
    Private Sub CompanySetupToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompanySetupToolStripMenuItem.Click
        If ValidatePermission("Company Setup") = True Then
            CompanySetup.MdiParent = Me
            CompanySetup.Show()
            CompanySetup.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub OrderEntryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrderEntryToolStripMenuItem.Click
        ' Either "Order Entry/Edit" or "Order View" opens the screen, and both checks run because
        ' Or is not short-circuited.
        If ValidatePermission("Order Entry/Edit") = True Or ValidatePermission("Order View") Then
            OrderEntry.MdiParent = Me
            OrderEntry.Show()
            ' NewOrder is called after Show on every click, even when the form was already open,
            ' so whatever order it held is replaced by that call.
            OrderEntry.NewOrder()
            OrderEntry.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Order Navigator screen, gated by the "Order Navigator" permission.
    ''' </summary>
    Private Sub OrderNavigatorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrderNavigatorToolStripMenuItem.Click
        If ValidatePermission("Order Navigator") = True Then
            OrderNavigator.MdiParent = Me
            OrderNavigator.Show()
            OrderNavigator.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Printer Setup screen, gated by the "Printer Setup" permission.
    ''' </summary>
    Private Sub PrinterSetupToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrinterSetupToolStripMenuItem.Click
        If ValidatePermission("Printer Setup") = True Then
            PrinterSetup.MdiParent = Me
            PrinterSetup.Show()
            PrinterSetup.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleListingSummaryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StyleListingSummaryToolStripMenuItem.Click
        If ValidatePermission("Style Listing Report") = True Then
            ' Four menu items share this routine. The first argument is True for the detail menus
            ' and False for the summary menus. The second is True for these menus and False for
            ' the AllInActive ones. The third is always 0 from this form.
            Reports.StyleListingReportPrint(False, True, 0)
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleListingDetailToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StyleListingDetailToolStripMenuItem.Click
        If ValidatePermission("Style Listing Report") = True Then
            ' Detail variant: the first argument is True, the second is still True.
            Reports.StyleListingReportPrint(True, True, 0)
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub TermsListingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TermsListingToolStripMenuItem.Click
        If ValidatePermission("Terms Listing Report") = True Then
            ' Report menus that call Reports directly open no child form here; any output comes
            ' from the Reports routine itself.
            Reports.TermsListingReportPrint()
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub CustomerListingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomerListingToolStripMenuItem.Click
        If ValidatePermission("Customer Listing Report") = True Then
            ' Printed directly, gated by "Customer Listing Report".
            Reports.CustomerListingReportPrint()
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub FiberListingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FiberListingToolStripMenuItem.Click
        If ValidatePermission("Fiber Listing Report") = True Then
            ' Printed directly, gated by "Fiber Listing Report".
            Reports.FiberListingReportPrint()
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub PolyfoamListingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PolyfoamListingToolStripMenuItem.Click
        If ValidatePermission("Polyfoam Listing Report") = True Then
            ' Printed directly, gated by "Polyfoam Listing Report".
            Reports.PolyfoamListingReportPrint()
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub OpenInvoicesReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenInvoicesReportToolStripMenuItem.Click
        If ValidatePermission("Open Invoices Report") = True Then
            ' Printed directly, gated by "Open Invoices Report".
            Reports.OpenInvoicesReportPrint()
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SalesByCustomerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesByCustomerToolStripMenuItem.Click
        ' Sales by customer goes through a print screen form rather than a direct Reports call.
        ' The same permission name also gates the style count menu further down.
        If ValidatePermission("Sales By Customer Report") = True Then
            SalesByCustomerPrintScreen.MdiParent = Me
            SalesByCustomerPrintScreen.Show()
            SalesByCustomerPrintScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub UpdateStyleCostsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateStyleCostsToolStripMenuItem.Click
        ' Recalculating costs is gated by "Update Style Cost"; the same permission also gates both
        ' price change screens below.
        If ValidatePermission("Update Style Cost") = True Then
            Dim confirm As Windows.Forms.DialogResult
            ' The prompt returns Yes or No. Only Yes leads on to UpdateStyleCosts, and No just
            ' closes the prompt without changing any data.
            confirm = MessageBox.Show("Are you sure you want to update style cost and price? This will recalculate and save cost and price for each Style and Style Item based on the current Fiber and Polyfoam Costs.", "Style Cost and Price Update Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If confirm = Windows.Forms.DialogResult.Yes Then
                UpdateStyleCosts()
            End If
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub ReceivePaymentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReceivePaymentToolStripMenuItem.Click
        ' Receive Payment screen, gated by the "Receive Payments" permission.
        If ValidatePermission("Receive Payments") = True Then
            ReceivePaymentEntry.MdiParent = Me
            ReceivePaymentEntry.Show()
            ReceivePaymentEntry.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub TransferInvoicesToQBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferInvoicesToQBToolStripMenuItem.Click
        ' Opens the navigator form for transferring invoices, gated by "Transfer Invoices To
        ' Quickbooks".
        If ValidatePermission("Transfer Invoices To Quickbooks") = True Then
            TransferInvoicesToQBNavigator.MdiParent = Me
            TransferInvoicesToQBNavigator.Show()
            TransferInvoicesToQBNavigator.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleListingShortToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleListingShortToolStripMenuItem.Click
        ' This short listing and the following style report menus all share the single "Style
        ' Listing Report" permission, so granting it enables every one of them.
        If ValidatePermission("Style Listing Report") = True Then
            Reports.StyleListingShortReportPrint()
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleQuoteReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleQuoteReportToolStripMenuItem.Click
        If ValidatePermission("Style Listing Report") = True Then
            ' Style quote report is shown through a print screen form rather than printed
            ' directly.
            StyleQuotePrintScreen.MdiParent = Me
            StyleQuotePrintScreen.Show()
            StyleQuotePrintScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleListingByCustomerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleListingByCustomerToolStripMenuItem.Click
        If ValidatePermission("Style Listing Report") = True Then
            ' By-customer style listing goes through its own print screen form.
            StyleListingByCustomerPrintScreen.MdiParent = Me
            StyleListingByCustomerPrintScreen.Show()
            StyleListingByCustomerPrintScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleListingDetailSingleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleListingDetailSingleToolStripMenuItem.Click
        If ValidatePermission("Style Listing Report") = True Then
            ' Single-style detail listing goes through its own print screen form.
            StyleDetailPrintScreen.MdiParent = Me
            StyleDetailPrintScreen.Show()
            StyleDetailPrintScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StylePriceChangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StylePriceChangeToolStripMenuItem.Click
        ' Gated by "Update Style Cost", not by a report permission, because this screen changes
        ' prices.
        If ValidatePermission("Update Style Cost") = True Then
            CustomerPriceChangeScreen.MdiParent = Me
            CustomerPriceChangeScreen.Show()
            CustomerPriceChangeScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleListingDetailAllInActiveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleListingDetailAllInActiveToolStripMenuItem.Click
        If ValidatePermission("Style Listing Report") = True Then
            ' AllInActive detail variant: the first argument is True for detail, the second is
            ' False.
            Reports.StyleListingReportPrint(True, False, 0)
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleListingSummaryAllInActiveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleListingSummaryAllInActiveToolStripMenuItem.Click
        If ValidatePermission("Style Listing Report") = True Then
            ' AllInActive summary variant: both arguments are False.
            Reports.StyleListingReportPrint(False, False, 0)
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleItemPriceChangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleItemPriceChangeToolStripMenuItem.Click
        ' Style item price change also requires "Update Style Cost".
        If ValidatePermission("Update Style Cost") = True Then
            StyleItemPriceChange.MdiParent = Me
            StyleItemPriceChange.Show()
            StyleItemPriceChange.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub CoilCushionSalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoilCushionSalesToolStripMenuItem.Click
        If ValidatePermission("Coil Cushion Sales Report") = True Then
            ' Coil cushion sales report is shown through a print screen, gated by "Coil Cushion
            ' Sales Report".
            CoilCushionSalesPrintScreen.MdiParent = Me
            CoilCushionSalesPrintScreen.Show()
            CoilCushionSalesPrintScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub AdjustCoilInventoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdjustCoilInventoryToolStripMenuItem.Click
        If ValidatePermission("Coil Inventory Adjust") = True Then
            ' Coil inventory adjustment screen, gated by "Coil Inventory Adjust".
            CoilInventoryAdjust.MdiParent = Me
            CoilInventoryAdjust.Show()
            CoilInventoryAdjust.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub CoilInventoryReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoilInventoryReportToolStripMenuItem.Click
        If ValidatePermission("Coil Inventory Report") = True Then
            ' Printed directly, gated by "Coil Inventory Report".
            Reports.CoilInventoryRpt()
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' About is the one menu screen opened without a permission check.
        AboutBox.MdiParent = Me
        AboutBox.Show()
    End Sub

    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripMenuItem.Click
        ' Update checking has no permission check; any user can start it.
        InstallUpdateSyncWithInfo()
    End Sub

    ''' <summary>
    ''' Runs a ClickOnce update check and install synchronously, so the window blocks during
    ''' download. It returns early on the caught errors and restarts the application after a
    ''' successful install.
    ''' </summary>
    Private Sub InstallUpdateSyncWithInfo()
        Dim info As UpdateCheckInfo = Nothing

        ' When the app was not installed through ClickOnce, nothing happens and no message is
        ' shown.
        If (ApplicationDeployment.IsNetworkDeployed) Then
            Dim ad As ApplicationDeployment = ApplicationDeployment.CurrentDeployment

            Try
                ' A network round trip to the deployment location. Only the two exception types
                ' below are caught here; any other exception leaves this method uncaught.
                info = ad.CheckForDetailedUpdate()

            Catch dde As DeploymentDownloadException
                ' A download failure during the check ends the method before info is read, so info
                ' is never used while still Nothing.
                MessageBox.Show("The new version of the application cannot be downloaded at this time. " & ControlChars.Lf & ControlChars.Lf & "Please check your network connection, or try again later. Error: " & dde.Message)
                Return

            Catch ioe As InvalidOperationException
                ' InvalidOperationException comes from the deployment API when updating is not
                ' possible for this install; the method returns without trying again.
                MessageBox.Show("This application cannot be updated. It is likely not a ClickOnce application. Error: " & ioe.Message)
                Return
            End Try

            ' info is always set at this point, since both catch branches return.
            If info.UpdateAvailable Then
                Dim doUpdate As Boolean = True

                ' An optional update asks the user first, while a required update only informs the
                ' user and then goes ahead.
                If Not info.IsUpdateRequired Then
                    Dim dr As DialogResult = MessageBox.Show("An update is available. Would you like to update the application now?", "Update Available", MessageBoxButtons.OKCancel)
                    ' Any answer other than OK, including closing the dialog, cancels the optional
                    ' update.
                    If Not (DialogResult.OK = dr) Then
                        doUpdate = False
                    End If
                Else
                    ' Display a message that the app must restart. Display the minimum required version.
                    MessageBox.Show("This application has detected a mandatory update from your current " _
                        & "version to version " & info.MinimumRequiredVersion.ToString() & _
                        ". The application will now install the update and restart.", _
                        "Update Available", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
                End If

                ' doUpdate stays True for required updates and for optional ones the user
                ' accepted.
                If doUpdate Then
                    Try
                        ' Downloads and installs the new version synchronously; the restart below
                        ' only runs once it returns without throwing.
                        ad.Update()
                        MessageBox.Show("The application has been upgraded, and will now restart.")
                        ' Restarts the process so the newly installed version is the one that
                        ' runs.
                        Application.Restart()
                    Catch dde As DeploymentDownloadException
                        ' Only download failures are caught during install; the user stays on the
                        ' current version and can try again from the menu.
                        MessageBox.Show("Cannot install the latest version of the application. " & ControlChars.Lf & ControlChars.Lf & "Please check your network connection, or try again later.")
                        Return
                    End Try
                End If
            Else
                ' Also reached when the check succeeded but found nothing newer.
                MessageBox.Show("No update avaliable.")
            End If
        End If
    End Sub

    Private Sub ProductionStyleDescriptionReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductionStyleDescriptionReportToolStripMenuItem.Click
        ' Production style description report with selection through its print screen, gated by
        ' "Style Listing Report".
        If ValidatePermission("Style Listing Report") = True Then
            ProductionStyleDescriptionPrintScreen.MdiParent = Me
            ProductionStyleDescriptionPrintScreen.Show()
            ProductionStyleDescriptionPrintScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub ProductionStyleDescriptionReportAllActiveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductionStyleDescriptionReportAllActiveToolStripMenuItem.Click
        If ValidatePermission("Style Listing Report") = True Then
            ' Prints straight away with fixed arguments 0, 0 and an empty string rather than
            ' opening a selection screen.
            Reports.ProductionStyleDescriptionReportPrint(0, 0, "")
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub ProductionStyleDescriptionReportByCustomerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductionStyleDescriptionReportByCustomerToolStripMenuItem.Click
        ' By-customer production description report goes through its own print screen form.
        If ValidatePermission("Style Listing Report") = True Then
            ProductionStyleDescriptionByCustomerPrintScreen.MdiParent = Me
            ProductionStyleDescriptionByCustomerPrintScreen.Show()
            ProductionStyleDescriptionByCustomerPrintScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleQuoteTrialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleQuoteTrialToolStripMenuItem.Click
        ' Despite the menu name, this opens the customer price change trial screen, and gates it
        ' with the report permission rather than "Update Style Cost".
        If ValidatePermission("Style Listing Report") = True Then
            CustomerPriceChangeTrialScreen.MdiParent = Me
            CustomerPriceChangeTrialScreen.Show()
            CustomerPriceChangeTrialScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub StyleCountByCustomerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleCountByCustomerToolStripMenuItem.Click
        ' Style count by customer reuses the "Sales By Customer Report" permission and opens the
        ' summary report screen.
        If ValidatePermission("Sales By Customer Report") = True Then
            SalesByCustomerSummaryReportScreen.MdiParent = Me
            SalesByCustomerSummaryReportScreen.Show()
            SalesByCustomerSummaryReportScreen.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("You do not have permission to view this screen or report.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
End Class
