''' <summary>
''' Payments against invoices: each lowers its invoice's balance.
''' </summary>
Public Class ReceivePaymentEntry
    Inherits GridEditor

    Public Sub New()
        Text = "Receive Payment"
        MasterTable = "Payments"
        EditPermission = "Receive Payments"
        Lists.Add("OrderID", "SELECT OrderID, OrderID AS Invoice FROM Orders ORDER BY OrderID")
    End Sub
End Class
