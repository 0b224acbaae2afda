''' <summary>
''' Checks the report screens that take a date range or a chosen customer or style. Open clicks a
''' menu item on the UI thread and returns the screen it opened, and PrintedFrom sets the choice,
''' prints and closes the screen while Printed catches the resulting PDF, whose text the tests
''' match. Data and form values are set inside Run, but printing happens outside it because Printed
''' waits for the PDF on the test thread.
''' </summary>
Public Class ReportScreenTests
    Private Shared Function Open(ByVal menuItem As String, ByVal screen As String) As ReportScreen
        Dim form As ReportScreen = Nothing
        Run(Sub()
                Member(Forms.MDI, menuItem).PerformClick()
                ' The form is read back by property name from My.Forms as the screen that the menu
                ' item opened.
                form = Member(Forms, screen)
            End Sub)
        Return form
    End Function

    Private Shared Function PrintedFrom(ByVal form As ReportScreen, ByVal choice As Object) As String
        Return Printed(Sub()
                           ' Passing Nothing leaves the choice list as it is, for screens that
                           ' print by dates only.
                           If choice IsNot Nothing Then form.ChoiceList.SelectedValue = choice
                           form.PrintButton.PerformClick()
                           form.Close()
                       End Sub)
    End Function

    <Fact>
    Public Sub DatedSalesCountOnlyCompleteOrdersInTheRange()
        ' Ticks modulo 100000000 keeps the tag short but still different between runs; it names
        ' both the customer and the style.
        Dim customer = "DS" & Now.Ticks Mod 100000000
        Run(Sub()
                Dim styleId = EntryTests.NewStyle(customer, 0)
                ExecuteSql("UPDATE Styles SET CoilCushion = 1 WHERE StyleID = @StyleID; INSERT INTO Customers (CustomerName) VALUES (@Name)", "@StyleID", styleId, "@Name", customer)
                ' Only the first order lies inside the range: the second falls one day after it
                ' and the third is Open, so the reports should count 2 and total 2 x 10 = 20.00.
                For Each order In {New Object() {"Complete", New Date(2026, 5, 31), 2}, New Object() {"Complete", New Date(2026, 6, 1), 5}, New Object() {"Open", New Date(2026, 5, 15), 7}}
                    ExecuteSql("INSERT INTO Orders (CustomerID, OrderDate, OrderStatus) SELECT CustomerID, @Date, @Status FROM Customers WHERE CustomerName = @Name; INSERT INTO OrderLines (OrderID, StyleID, Quantity, Price) VALUES (SCOPE_IDENTITY(), @StyleID, @Quantity, 10)", _
                               "@Date", order(1), "@Status", order(0), "@Name", customer, "@StyleID", styleId, "@Quantity", order(2))
                Next
            End Sub)
        For Each screen In {New String() {"SalesByCustomerToolStripMenuItem", "SalesByCustomerPrintScreen", "20.00"}, New String() {"StyleCountByCustomerToolStripMenuItem", "SalesByCustomerSummaryReportScreen", "2.00"}, New String() {"CoilCushionSalesToolStripMenuItem", "CoilCushionSalesPrintScreen", "2.00\s+20.00"}}
            Dim form = Open(screen(0), screen(1))
            Run(Sub()
                    form.FromDate.Value = New Date(2026, 5, 1)
                    form.ToDate.Value = New Date(2026, 5, 31)
                End Sub)
            ' Each report must print exactly one line for the customer, and that line must end
            ' with the expected figures.
            Assert.Matches(customer & ".*\s" & screen(2) & "\s*$", PrintedFrom(form, Nothing).Split(vbLf).Single(Function(l) l.Contains(customer)))
        Next
    End Sub

    <Fact>
    Public Sub CustomerAndStyleScreensPrintTheirChoice()
        Dim customer = "CS" & Now.Ticks Mod 100000000
        Dim customerId As Integer, styleId As Integer
        Run(Sub()
                customerId = Scalar("INSERT INTO Customers (CustomerName) VALUES (@Name); SELECT SCOPE_IDENTITY()", "@Name", customer)
                styleId = EntryTests.NewStyle(customer & "-S", 0)
                ExecuteSql("UPDATE Styles SET CustomerID = @CustomerID, Price = 20, ProductionDescription = 'glue edges' WHERE StyleID = @StyleID", "@CustomerID", customerId, "@StyleID", styleId)
                ExecuteSql("INSERT INTO StyleItems (StyleID, Quantity, Price) VALUES (@StyleID, 1, 20)", "@StyleID", styleId)
            End Sub)
        ' The quote shows the style at its price of 20.00.
        Assert.Matches(customer & "-S.*20\.00", PrintedFrom(Open("StyleQuoteReportToolStripMenuItem", "StyleQuotePrintScreen"), customerId))
        Assert.Contains(customer & "-S", PrintedFrom(Open("StyleListingByCustomerToolStripMenuItem", "StyleListingByCustomerPrintScreen"), customerId))
        Assert.Contains("glue edges", PrintedFrom(Open("ProductionStyleDescriptionReportByCustomerToolStripMenuItem", "ProductionStyleDescriptionByCustomerPrintScreen"), customerId))
        Assert.Contains("glue edges", PrintedFrom(Open("ProductionStyleDescriptionReportToolStripMenuItem", "ProductionStyleDescriptionPrintScreen"), styleId))
        Assert.Contains(customer & "-S", PrintedFrom(Open("StyleListingDetailSingleToolStripMenuItem", "StyleDetailPrintScreen"), styleId))
        Dim trial = Open("StyleQuoteTrialToolStripMenuItem", "CustomerPriceChangeTrialScreen")
        Run(Sub() trial.Percent.Value = 10)
        ' A 10 percent trial shows 20 x 1.1 = 22.00 but leaves the stored price at 20, as the next
        ' line checks.
        Assert.Matches(customer & "-S.*22\.00", PrintedFrom(trial, customerId))
        Run(Sub() Assert.Equal(20D, CDec(Scalar("SELECT Price FROM Styles WHERE StyleID = @StyleID", "@StyleID", styleId))))
        Dim change = Open("StylePriceChangeToolStripMenuItem", "CustomerPriceChangeScreen")
        Run(Sub()
                change.Percent.Value = 10
                change.ChoiceList.SelectedValue = customerId
                ' On the change screen the Print button applies the change, raising both the style
                ' and its item from 20 to 22.
                change.PrintButton.PerformClick()
                Assert.Equal("1 style price(s) changed.", Messages.Last())
                Assert.Equal(22D, CDec(Scalar("SELECT Price FROM Styles WHERE StyleID = @StyleID", "@StyleID", styleId)))
                Assert.Equal(22D, CDec(Scalar("SELECT Price FROM StyleItems WHERE StyleID = @StyleID", "@StyleID", styleId)))
                change.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AMissingChoiceOrReversedDatesPrintNothing()
        Run(Sub()
                Forms.MDI.StyleQuoteReportToolStripMenuItem.PerformClick()
                ' Printing with no customer chosen stops at a message instead of producing a
                ' report.
                Forms.StyleQuotePrintScreen.PrintButton.PerformClick()
                Assert.Equal("Please choose a customer.", Messages.Last())
                Forms.StyleQuotePrintScreen.Close()
                Forms.MDI.SalesByCustomerToolStripMenuItem.PerformClick()
                ' Moving From to tomorrow, with To left as the screen set it, must be rejected as
                ' a reversed range.
                Forms.SalesByCustomerPrintScreen.FromDate.Value = Today.AddDays(1)
                Forms.SalesByCustomerPrintScreen.PrintButton.PerformClick()
                Assert.Equal("The From date is after the To date.", Messages.Last())
                Forms.SalesByCustomerPrintScreen.Close()
            End Sub)
    End Sub
End Class
