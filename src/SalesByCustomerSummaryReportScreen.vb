''' <summary>
''' Quantity of each style sold per customer between two dates.
''' </summary>
Public Class SalesByCustomerSummaryReportScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Syle Count By Customer"
        UsesDates = True
    End Sub

    Protected Overrides Sub PrintReport()
        SalesByCustomerSummaryReportPrint(FromDate.Value, ToDate.Value)
    End Sub
End Class
