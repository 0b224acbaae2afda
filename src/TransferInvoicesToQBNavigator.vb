''' <summary>
''' The Complete orders not yet transferred; Transfer writes them as one QuickBooks IIF import file,
''' an invoice per order with its lines as the item MDI.QBITEMNAME, and marks them TransferredToQB.
''' </summary>
Public Class TransferInvoicesToQBNavigator
    ''' <summary>
    ''' Only Complete orders not yet flagged TransferredToQB are listed, with Total taken from the
    ''' InvoiceTotal expression. The grid's DataSource table set here is exactly what Transfer later
    ''' writes out and flags.
    ''' </summary>
    Private Sub LoadInvoices() Handles MyBase.Load
        InvoiceGrid.DataSource = GetTable("SELECT o.OrderID AS Invoice, c.CustomerName AS Customer, o.OrderDate AS [Date], " & InvoiceTotal & " AS Total FROM Orders o LEFT JOIN Customers c ON c.CustomerID = o.CustomerID WHERE o.OrderStatus = @Status AND o.TransferredToQB = 0 ORDER BY o.OrderID", _
                                          "@Status", MDI.ORDERSTATUSCOMPLETE)
    End Sub

    Private Sub TransferButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferButton.Click
        Dim invoices As DataTable = InvoiceGrid.DataSource
        If invoices.Rows.Count = 0 Then
            MessageBox.Show("There are no invoices to transfer.", "Transfer Invoices To QB", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim iif As New Text.StringBuilder
        ' The header rows fix the field order of the TRNS, SPL and ENDTRNS rows below, so each
        ' data row must put its values in these same tab positions.
        iif.AppendLine("!TRNS" & vbTab & "TRNSTYPE" & vbTab & "DATE" & vbTab & "ACCNT" & vbTab & "NAME" & vbTab & "AMOUNT" & vbTab & "DOCNUM")
        iif.AppendLine("!SPL" & vbTab & "TRNSTYPE" & vbTab & "DATE" & vbTab & "ACCNT" & vbTab & "NAME" & vbTab & "AMOUNT" & vbTab & "DOCNUM" & vbTab & "INVITEM" & vbTab & "QNTY" & vbTab & "PRICE" & vbTab & "TAXCODE")
        iif.AppendLine("!ENDTRNS")
        For Each invoice As DataRow In invoices.Rows
            ' Holds the TRNSTYPE and DATE fields shared by the invoice's TRNS line and all its SPL
            ' lines.
            Dim head As String = "INVOICE" & vbTab & Format(invoice("Date"), "MM/dd/yyyy") & vbTab
            iif.AppendLine("TRNS" & vbTab & head & "Accounts Receivable" & vbTab & invoice("Customer") & vbTab & Format(invoice("Total"), "0.00") & vbTab & invoice("Invoice"))
            For Each line As DataRow In GetTable("SELECT Quantity, Price FROM OrderLines WHERE OrderID = @OrderID", "@OrderID", invoice("Invoice")).Rows
                ' SPL quantities and amounts are negated against the positive TRNS total, and the
                ' two empty tabs leave ACCNT and NAME blank. For example, quantity 3 at price 2.50
                ' gives AMOUNT -7.50, QNTY -3 and PRICE 2.50.
                iif.AppendLine("SPL" & vbTab & head & vbTab & vbTab & Format(-line("Quantity") * line("Price"), "0.00") & vbTab & invoice("Invoice") & vbTab & MDI.QBITEMNAME & vbTab & Format(-line("Quantity"), "0.##") & vbTab & Format(line("Price"), "0.00") & vbTab & MDI.QBTAXCODE)
            Next
            iif.AppendLine("ENDTRNS")
        Next
        ' The file is overwritten on each transfer and is written before any order is flagged, so
        ' a failed write leaves every order untransferred.
        File.WriteAllText(MDI.PDFLOCATION & "QBInvoices.iif", iif.ToString())
        For Each invoice As DataRow In invoices.Rows
            ExecuteSql("UPDATE Orders SET TransferredToQB = 1 WHERE OrderID = @OrderID", "@OrderID", invoice("Invoice"))
        Next
        ' Reloading gives the grid a new table, but invoices still holds the old one, so the count
        ' shown is the number of transferred rows.
        LoadInvoices()
        MessageBox.Show(invoices.Rows.Count & " invoice(s) transferred to " & MDI.PDFLOCATION & "QBInvoices.iif.", "Transfer Invoices To QB", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
