''' <summary>
''' The report selection screens' base: a customer or style list, From and To dates, a percent box
''' and Print. A subclass names its list's query, shows what it needs and does its one thing.
''' </summary>
Public Class ReportScreen
    Protected ChoiceQuery As String = ""
    Protected UsesDates As Boolean = False
    Protected UsesPercent As Boolean = False

    Private Sub ReportScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChoiceLabel.Text = If(ChoiceQuery = CustomerList, "Customer", "Style")
        ChoiceLabel.Visible = ChoiceQuery <> ""
        ChoiceList.Visible = ChoiceQuery <> ""
        If ChoiceQuery <> "" Then
            Dim items As DataTable = GetTable(ChoiceQuery)
            ChoiceList.DisplayMember = items.Columns(1).ColumnName
            ChoiceList.ValueMember = items.Columns(0).ColumnName
            ChoiceList.DataSource = items
            ChoiceList.SelectedIndex = -1
        End If
        FromLabel.Visible = UsesDates
        FromDate.Visible = UsesDates
        ToLabel.Visible = UsesDates
        ToDate.Visible = UsesDates
        PercentLabel.Visible = UsesPercent
        Percent.Visible = UsesPercent
    End Sub

    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        If ChoiceQuery <> "" And ChoiceList.SelectedIndex < 0 Then
            MessageBox.Show("Please choose a " & LCase(ChoiceLabel.Text) & ".", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf UsesDates And FromDate.Value.Date > ToDate.Value.Date Then
            MessageBox.Show("The From date is after the To date.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            PrintReport()
        End If
    End Sub

    Protected Overridable Sub PrintReport()
    End Sub
End Class
