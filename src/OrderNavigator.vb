''' <summary>
''' A read-only list of orders with their customer and total, filtered by status; Open shows the
''' selected order in OrderEntry.
''' </summary>
Public Class OrderNavigator
    Private Sub OrderNavigator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Moving SelectedIndex from -1 to 0 raises SelectedIndexChanged, which does the first load
        ' with "All".
        StatusFilter.Items.AddRange({"All", MDI.ORDERSTATUSDEFAULT, MDI.ORDERSTATUSCOMPLETE})
        StatusFilter.SelectedIndex = 0
    End Sub

    Private Sub StatusFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusFilter.SelectedIndexChanged
        ' With @Status = 'All' the WHERE holds for every order, otherwise only for that status;
        ' InvoiceTotal refers to the alias o used here.
        OrderGrid.DataSource = GetTable("SELECT o.OrderID AS [Order], c.CustomerName AS Customer, o.OrderDate AS [Date], o.PONumber AS PO, o.OrderStatus AS Status, " & InvoiceTotal & " AS Total FROM Orders o LEFT JOIN Customers c ON c.CustomerID = o.CustomerID WHERE @Status = 'All' OR o.OrderStatus = @Status ORDER BY o.OrderID", _
                                        "@Status", StatusFilter.Text)
    End Sub

    ''' <summary>
    ''' A double-click on a cell opens the order too.
    ''' </summary>
    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click, OrderGrid.CellDoubleClick
        If OrderGrid.CurrentRow Is Nothing Then Exit Sub
        ' OrderEntry is the form's default instance, so one window is reused; ShowOrder reloads it
        ' and selects the key taken from the Order column.
        OrderEntry.MdiParent = MDI
        OrderEntry.Show()
        OrderEntry.ShowOrder(OrderGrid.CurrentRow.Cells("Order").Value)
        OrderEntry.WindowState = FormWindowState.Normal
    End Sub
End Class
