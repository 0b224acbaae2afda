''' <summary>
''' Styles read-only, their items and prices below; after Save each changed style's Price is the sum of its items' prices.
''' </summary>
Public Class StyleItemPriceChange
    Inherits GridEditor

    Public Sub New()
        Text = "Style Item Price Change"
        MasterTable = "Styles"
        EditPermission = "Update Style Cost"
        DetailTable = "StyleItems"
        LinkColumn = "StyleID"
        ReadOnlyMaster = True
        Lists.Add("FiberID", FiberList)
        Lists.Add("PolyfoamID", PolyfoamList)
    End Sub

    Private ChangedStyles As New List(Of Object)

    Protected Overrides Sub LoadData()
        MyBase.LoadData()
        ChangedStyles.Clear()
        AddHandler Detail.ColumnChanged, Sub(s As Object, e As DataColumnChangeEventArgs) ChangedStyles.Add(e.Row("StyleID"))
    End Sub

    Protected Overrides Sub AfterSave()
        For Each styleId In ChangedStyles.Distinct()
            ExecuteSql("UPDATE Styles SET Price = COALESCE((SELECT SUM(Price) FROM StyleItems WHERE StyleID = @StyleID), 0) WHERE StyleID = @StyleID", "@StyleID", styleId)
        Next
    End Sub
End Class
