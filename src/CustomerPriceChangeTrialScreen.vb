''' <summary>
''' The style quote at prices changed by the percent; nothing is saved.
''' </summary>
Public Class CustomerPriceChangeTrialScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Style Quote - Trial"
        ChoiceQuery = CustomerList
        UsesPercent = True
    End Sub

    Protected Overrides Sub PrintReport()
        StyleQuoteReportPrint(ChoiceList.SelectedValue, ChoiceList.Text, Percent.Value)
    End Sub
End Class
