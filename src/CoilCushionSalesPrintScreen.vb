''' <summary>
''' Quantity and amount of each coil cushion style sold between two dates.
''' </summary>
Public Class CoilCushionSalesPrintScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Coil Cushion Sales"
        UsesDates = True
    End Sub

    Protected Overrides Sub PrintReport()
        CoilCushionSalesReportPrint(FromDate.Value, ToDate.Value)
    End Sub
End Class
