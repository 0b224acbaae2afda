''' <summary>
''' The production descriptions of a customer's active styles.
''' </summary>
Public Class ProductionStyleDescriptionByCustomerPrintScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Production Style Description Report - By Customer"
        ChoiceQuery = CustomerList
    End Sub

    Protected Overrides Sub PrintReport()
        ProductionStyleDescriptionReportPrint(0, ChoiceList.SelectedValue, ChoiceList.Text)
    End Sub
End Class
