''' <summary>
''' Sales total per customer between two dates.
''' </summary>
Public Class SalesByCustomerPrintScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Sales By Customer"
        UsesDates = True
    End Sub

    Protected Overrides Sub PrintReport()
        SalesByCustomerReportPrint(FromDate.Value, ToDate.Value)
    End Sub
End Class
