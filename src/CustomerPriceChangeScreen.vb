''' <summary>
''' Changes the price of a customer's active styles, and of their items, by the percent.
''' </summary>
Public Class CustomerPriceChangeScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Style Price Change"
        ChoiceQuery = CustomerList
        UsesPercent = True
        PrintButton.Text = "Change"
    End Sub

    Protected Overrides Sub PrintReport()
        ' The items go first, with the same percent, customer and Active filter as their styles,
        ' so a style and its items move together; e.g. 10 percent turns 12.34 into ROUND(13.574,
        ' 2) = 13.57.
        ExecuteSql("UPDATE StyleItems SET Price = ROUND(Price * (1 + @Percent / 100), 2) WHERE StyleID IN (SELECT StyleID FROM Styles WHERE CustomerID = @CustomerID AND Active = 1)", "@Percent", Percent.Value, "@CustomerID", ChoiceList.SelectedValue)
        ' Only this count is shown, so the message counts styles, not items.
        Dim changed As Integer = ExecuteSql("UPDATE Styles SET Price = ROUND(Price * (1 + @Percent / 100), 2) WHERE CustomerID = @CustomerID AND Active = 1", "@Percent", Percent.Value, "@CustomerID", ChoiceList.SelectedValue)
        MessageBox.Show(changed & " style price(s) changed.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
