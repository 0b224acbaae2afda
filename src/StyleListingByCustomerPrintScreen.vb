''' <summary>
''' A customer's styles.
''' </summary>
Public Class StyleListingByCustomerPrintScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Style Listing By Customer"
        ChoiceQuery = CustomerList
    End Sub

    Protected Overrides Sub PrintReport()
        ' Passes both the chosen customer's key and its displayed name, taken from the same choice
        ' list.
        StyleListingByCustomerReportPrint(ChoiceList.SelectedValue, ChoiceList.Text)
    End Sub
End Class
