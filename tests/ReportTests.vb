Partial Public Class ReportTests
    <Theory>
    <InlineData("TermsListingToolStripMenuItem", "INSERT INTO Terms (TermsDescription, DueDays) VALUES (@Text, 30)")>
    <InlineData("CustomerListingToolStripMenuItem", "INSERT INTO Customers (CustomerName) VALUES (@Text)")>
    <InlineData("FiberListingToolStripMenuItem", "INSERT INTO Fiber (FiberDescription, CostPerPound) VALUES (@Text, 1.25)")>
    <InlineData("PolyfoamListingToolStripMenuItem", "INSERT INTO Polyfoam (PolyfoamDescription, CostPerBoardFoot) VALUES (@Text, 2.5)")>
    <InlineData("CoilInventoryReportToolStripMenuItem", "INSERT INTO CoilInventory (CoilDescription, Quantity) VALUES (@Text, 7)")>
    <InlineData("StyleListingShortToolStripMenuItem", "INSERT INTO Styles (StyleNumber, StyleDescription) VALUES (@Text, @Text)")>
    Public Sub EachListingPrintsTheRowsTyped(ByVal menuItem As String, ByVal insert As String)
        ' Ticks modulo 100000000 gives a short tag unique to the run, and the printed text is
        ' searched for it.
        Dim text = "R" & Now.Ticks Mod 100000000
        Run(Sub() ExecuteSql(insert, "@Text", text))
        ' Printed runs the click through Run itself and then waits for the PDF on the test thread,
        ' so it is not called inside Run.
        Assert.Contains(text, Printed(Sub() Member(Forms.MDI, menuItem).PerformClick()))
    End Sub
End Class

Partial Public Class ReportTests
    <Fact>
    Public Sub StyleListingsFollowDetailAndActive()
        Dim active = "SA" & Now.Ticks Mod 100000000, inactive = "SI" & Now.Ticks Mod 100000000, fiber = "FB" & Now.Ticks Mod 100000000
        Run(Sub()
                Dim styleId = EntryTests.NewStyle(active, 0)
                ' The inactive style is inserted with Active set to 0; the active one keeps
                ' whatever Active value NewStyle leaves.
                ExecuteSql("INSERT INTO Styles (StyleNumber, Active) VALUES (@Number, 0)", "@Number", inactive)
                ' The fiber item belongs to the active style, so only a listing that prints items
                ' should show the fiber's name.
                ExecuteSql("INSERT INTO Fiber (FiberDescription) VALUES (@Fiber); INSERT INTO StyleItems (StyleID, FiberID, Quantity) SELECT @StyleID, FiberID, 3 FROM Fiber WHERE FiberDescription = @Fiber", "@Fiber", fiber, "@StyleID", styleId)
            End Sub)
        Dim summary = Printed(Sub() Forms.MDI.StyleListingSummaryToolStripMenuItem.PerformClick())
        Assert.Contains(active, summary)
        Assert.DoesNotContain(inactive, summary)
        ' The summary lists active styles without their items.
        Assert.DoesNotContain(fiber, summary)
        Assert.Contains(fiber, Printed(Sub() Forms.MDI.StyleListingDetailToolStripMenuItem.PerformClick()))
        Dim inactiveDetail = Printed(Sub() Forms.MDI.StyleListingDetailAllInActiveToolStripMenuItem.PerformClick())
        Assert.Contains(inactive, inactiveDetail)
        ' The all-inactive detail listing shows the inactive style and leaves out the active one.
        Assert.DoesNotContain(active, inactiveDetail)
    End Sub

    <Fact>
    Public Sub OpenInvoicesLeaveOutPaidAndOpenOrders()
        Dim customer = "OI" & Now.Ticks Mod 100000000
        Run(Sub()
                Dim customerId = Scalar("INSERT INTO Customers (CustomerName) VALUES (@Name); SELECT SCOPE_IDENTITY()", "@Name", customer)
                ' Each order has one line of 4 x 25 = 100 and a payment: the first Complete order
                ' is paid 40, the second is paid in full, and the Open one is paid 0.
                For Each order In {New Object() {"Complete", 40}, New Object() {"Complete", 100}, New Object() {"Open", 0}}
                    Dim orderId = Scalar("INSERT INTO Orders (CustomerID, OrderDate, OrderStatus) VALUES (@CustomerID, @Date, @Status); SELECT SCOPE_IDENTITY()", "@CustomerID", customerId, "@Date", Today, "@Status", order(0))
                    ExecuteSql("INSERT INTO OrderLines (OrderID, Quantity, Price) VALUES (@OrderID, 4, 25); INSERT INTO Payments (OrderID, Amount) VALUES (@OrderID, @Paid)", "@OrderID", orderId, "@Paid", order(1))
                Next
            End Sub)
        Dim lines = Printed(Sub() Forms.MDI.OpenInvoicesReportToolStripMenuItem.PerformClick()).Split(vbLf).Where(Function(l) l.Contains(customer)).ToList()
        Assert.Single(lines)
        ' Only the part-paid invoice remains, printing a total of 100.00, paid 40.00 and a balance
        ' of 60.00 on one line.
        Assert.Matches("100\.00\s+40\.00\s+60\.00", lines(0))
    End Sub

    <Fact>
    Public Sub ProductionDescriptionsOfActiveStyles()
        Dim active = "PA" & Now.Ticks Mod 100000000, inactive = "PI" & Now.Ticks Mod 100000000
        ' One batch inserts an active style with a production description and another style with
        ' Active set to 0.
        Run(Sub() ExecuteSql("INSERT INTO Styles (StyleNumber, ProductionDescription) VALUES (@Active, 'sew twice'); INSERT INTO Styles (StyleNumber, Active) VALUES (@Inactive, 0)", "@Active", active, "@Inactive", inactive))
        Dim text = Printed(Sub() Forms.MDI.ProductionStyleDescriptionReportAllActiveToolStripMenuItem.PerformClick())
        Assert.Contains(active, text)
        Assert.Contains("sew twice", text)
        Assert.DoesNotContain(inactive, text)
    End Sub

    <Fact>
    Public Sub PrinterSetupsChoiceIsWhereReportsGo()
        Run(Sub()
                Forms.MDI.PrinterSetupToolStripMenuItem.PerformClick()
                Assert.Contains("PDF", Forms.PrinterSetup.PrinterList.Items.Cast(Of String)())
                Forms.PrinterSetup.PrinterList.SelectedItem = "PDF"
                Forms.PrinterSetup.SaveButton.PerformClick()
                ' Saving Printer Setup stores the chosen printer in the ReportPrinter setting.
                Assert.Equal("PDF", EVRADEX.My.Settings.ReportPrinter)
            End Sub)
        ' The report is then caught as a PDF, which shows that reports go to the printer just
        ' chosen.
        Assert.Contains("Coil Inventory", Printed(Sub() Forms.MDI.CoilInventoryReportToolStripMenuItem.PerformClick()))
    End Sub
End Class
