''' <summary>
''' The detail listing of one style.
''' </summary>
Public Class StyleDetailPrintScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Style Listing Detail - Single"
        ChoiceQuery = StyleList
    End Sub

    Protected Overrides Sub PrintReport()
        StyleListingReportPrint(True, True, ChoiceList.SelectedValue)
    End Sub
End Class
