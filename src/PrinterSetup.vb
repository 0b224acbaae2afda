''' <summary>
''' The installed printers; Save keeps the choice in My.Settings.ReportPrinter, where the reports look.
''' </summary>
Public Class PrinterSetup
    Private Sub PrinterSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrinterList.Items.Clear()
        For Each printer As String In Printing.PrinterSettings.InstalledPrinters
            PrinterList.Items.Add(printer)
        Next
        PrinterList.SelectedItem = My.Settings.ReportPrinter
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        My.Settings.ReportPrinter = PrinterList.SelectedItem & ""
        My.Settings.Save()
        Me.Close()
    End Sub
End Class
