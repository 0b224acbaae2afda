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
        Lists.Add("CustomerID", "SELECT CustomerID, CustomerName FROM Customers ORDER BY CustomerName")
        Lists.Add("FiberID", "SELECT FiberID, FiberDescription FROM Fiber ORDER BY FiberDescription")
        Lists.Add("PolyfoamID", "SELECT PolyfoamID, PolyfoamDescription FROM Polyfoam ORDER BY PolyfoamDescription")
    End Sub
End Class
