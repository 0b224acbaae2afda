''' <summary>
''' Styles, with their fiber and polyfoam items below. "Style View" alone opens it read-only.
''' </summary>
Public Class StyleEntry
    Inherits GridEditor

    Public Sub New()
        Text = "Style Entry/Edit"
        MasterTable = "Styles"
        EditPermission = "Style Entry"
        DetailTable = "StyleItems"
        LinkColumn = "StyleID"
        Lists.Add("CustomerID", CustomerList)
        Lists.Add("FiberID", FiberList)
        Lists.Add("PolyfoamID", PolyfoamList)
    End Sub
End Class
