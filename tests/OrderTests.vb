''' <summary>
''' Walks orders from entry through payment and transfer. Tests seed customers, styles and orders
''' with SQL, then drive Order Entry, the order navigator, payment entry and the invoice transfer
''' from MDI's menu. NewInvoice makes a Complete order worth 35.50, which the navigator, payment and
''' transfer tests all rely on.
''' </summary>
Public Class OrderTests
    <Fact>
    Public Sub OrderEntryOpensOnANewOrderWhoseLinesTakeTheStylePrice()
        Run(Sub()
                Dim styleId = EntryTests.NewStyle("ORDER-1", 0)
                ExecuteSql("UPDATE Styles SET Price = 12.5 WHERE StyleID = @StyleID", "@StyleID", styleId)
                Forms.MDI.OrderEntryToolStripMenuItem.PerformClick()
                ' Opening Order Entry adds a new order as the last master row and makes it
                ' current.
                Dim order = Rows(Forms.OrderEntry.MasterGrid).Last()
                Assert.Same(order.Row, CType(Forms.OrderEntry.MasterGrid.DataSource, BindingSource).Current.Row)
                Assert.Equal(Today, order("OrderDate"))
                Assert.Equal("Open", order("OrderStatus"))
                order("PONumber") = "PO-" & styleId
                ' Giving the line a StyleID is enough for it to take the style's price of 12.5.
                Dim line = AddRow(Forms.OrderEntry.DetailGrid, "StyleID", styleId, "Quantity", 2D)
                Assert.Equal(12.5D, CDec(line("Price")))
                Forms.OrderEntry.SaveButton.PerformClick()
                ' The PO number carries the StyleID, so this query finds only the order made by
                ' this run.
                Assert.Equal(12.5D, CDec(Scalar("SELECT l.Price FROM OrderLines l INNER JOIN Orders o ON o.OrderID = l.OrderID WHERE o.PONumber = @PO AND o.OrderStatus = 'Open'", "@PO", "PO-" & styleId)))
                Forms.OrderEntry.CloseButton.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub OrderViewAloneOpensOrderEntryReadOnlyWithoutANewOrder()
        Run(Sub()
                LogInWith("Order View")
                Try
                    Forms.MDI.OrderEntryToolStripMenuItem.PerformClick()
                    Assert.True(Forms.OrderEntry.MasterGrid.ReadOnly)
                    Assert.False(Forms.OrderEntry.SaveButton.Enabled)
                    ' A negative OrderID would be an unsaved new order; with only Order View, none
                    ' may exist.
                    Assert.DoesNotContain(Rows(Forms.OrderEntry.MasterGrid), Function(r) r("OrderID") < 0)
                    Forms.OrderEntry.CloseButton.PerformClick()
                Finally
                    LogIn("admin", "admin")
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' A Complete order of two lines, 3 x 10.00 and 1 x 5.50, for a new customer.
    ''' </summary>
    Private Shared Function NewInvoice(ByVal customer As String) As Integer
        ' One batch inserts the customer, uses SCOPE_IDENTITY as the order's CustomerID, and
        ' returns the new OrderID through the last SELECT SCOPE_IDENTITY; the two lines total 3 x
        ' 10 + 1 x 5.5 = 35.50.
        Dim orderId As Integer = Scalar("INSERT INTO Customers (CustomerName) VALUES (@Name); INSERT INTO Orders (CustomerID, OrderDate, OrderStatus) VALUES (SCOPE_IDENTITY(), @Date, 'Complete'); SELECT SCOPE_IDENTITY()", "@Name", customer, "@Date", New Date(2026, 3, 2))
        ExecuteSql("INSERT INTO OrderLines (OrderID, Quantity, Price) VALUES (@OrderID, 3, 10); INSERT INTO OrderLines (OrderID, Quantity, Price) VALUES (@OrderID, 1, 5.5)", "@OrderID", orderId)
        Return orderId
    End Function

    <Fact>
    Public Sub NavigatorFiltersByStatusShowsTotalsAndOpensTheOrder()
        Run(Sub()
                Dim orderId = NewInvoice("Navigator Customer")
                Forms.MDI.OrderNavigatorToolStripMenuItem.PerformClick()
                Dim grid = Forms.OrderNavigator.OrderGrid
                Forms.OrderNavigator.StatusFilter.SelectedItem = "Open"
                ' With the filter on Open, the Complete order must be absent from the DataTable
                ' behind the grid.
                Assert.DoesNotContain(CType(grid.DataSource, DataTable).Rows.Cast(Of DataRow)(), Function(r) r("Order") = orderId)
                Forms.OrderNavigator.StatusFilter.SelectedItem = "Complete"
                Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("Order").Value = orderId)
                Assert.Equal(35.5D, CDec(row.Cells("Total").Value))
                ' Making a cell of the row current selects the order that Open acts on.
                grid.CurrentCell = row.Cells(0)
                Forms.OrderNavigator.OpenButton.PerformClick()
                Assert.Equal(orderId, CType(Forms.OrderEntry.MasterGrid.DataSource, BindingSource).Current("OrderID"))
                Forms.OrderEntry.CloseButton.PerformClick()
                Forms.OrderNavigator.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ReceivePaymentSavesAPaymentAgainstAnInvoice()
        Run(Sub()
                Dim orderId = NewInvoice("Paying Customer")
                Forms.MDI.ReceivePaymentToolStripMenuItem.PerformClick()
                AddRow(Forms.ReceivePaymentEntry.MasterGrid, "OrderID", orderId, "PaymentDate", Today, "Amount", 35.5D, "CheckNumber", "1001")
                Forms.ReceivePaymentEntry.SaveButton.PerformClick()
                Assert.Equal(35.5D, CDec(Scalar("SELECT Amount FROM Payments WHERE OrderID = @OrderID", "@OrderID", orderId)))
                Forms.ReceivePaymentEntry.CloseButton.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub TransferWritesEachInvoiceOnceToTheIIFFile()
        Run(Sub()
                ' Marking every existing order as transferred leaves the new invoice as the only
                ' one to send.
                ExecuteSql("UPDATE Orders SET TransferredToQB = 1")
                Dim orderId = NewInvoice("QB Customer")
                ' GetTempPath ends in a separator, so appending the file name gives a full path.
                Forms.MDI.PDFLOCATION = Path.GetTempPath()
                Dim file = Forms.MDI.PDFLOCATION & "QBInvoices.iif"
                Forms.MDI.TransferInvoicesToQBToolStripMenuItem.PerformClick()
                Forms.TransferInvoicesToQBNavigator.TransferButton.PerformClick()
                Assert.Equal("1 invoice(s) transferred to " & file & ".", Messages.Last())
                Dim lines = IO.File.ReadAllLines(file)
                Assert.Equal(7, lines.Length)
                ' The TRNS line books the full 35.50 to Accounts Receivable for the customer, with
                ' the order date written month first and the OrderID as the number.
                Assert.Equal(Join({"TRNS", "INVOICE", "03/02/2026", "Accounts Receivable", "QB Customer", "35.50", orderId}, vbTab), lines(3))
                ' Each SPL line carries the negated line amount and quantity, here -30.00 for 3 x
                ' 10.00, together with MDI's item name and tax code.
                Assert.Equal(Join({"SPL", "INVOICE", "03/02/2026", "", "", "-30.00", orderId, Forms.MDI.QBITEMNAME, "-3", "10.00", Forms.MDI.QBTAXCODE}, vbTab), lines(4))
                Assert.StartsWith("SPL", lines(5))
                Assert.Equal("ENDTRNS", lines(6))
                IO.File.Delete(file)
                ' A second transfer finds nothing pending, so it reports that and writes no file.
                Forms.TransferInvoicesToQBNavigator.TransferButton.PerformClick()
                Assert.Equal("There are no invoices to transfer.", Messages.Last())
                Assert.False(IO.File.Exists(file))
                Forms.TransferInvoicesToQBNavigator.Close()
            End Sub)
    End Sub
End Class
