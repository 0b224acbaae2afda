''' <summary>
''' A customer's active styles and prices.
''' </summary>
Public Class StyleQuotePrintScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Style Quote"
        ChoiceQuery = CustomerList
    End Sub

    Protected Overrides Sub PrintReport()
        StyleQuoteReportPrint(ChoiceList.SelectedValue, ChoiceList.Text, 0)
    End Sub
End Class
