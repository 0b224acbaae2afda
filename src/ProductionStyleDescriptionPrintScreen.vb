''' <summary>
''' The production description of one style.
''' </summary>
Public Class ProductionStyleDescriptionPrintScreen
    Inherits ReportScreen

    Public Sub New()
        Text = "Production Style Description Report - Single"
        ChoiceQuery = StyleList
    End Sub

    Protected Overrides Sub PrintReport()
        ProductionStyleDescriptionReportPrint(ChoiceList.SelectedValue, 0, "")
    End Sub
End Class
