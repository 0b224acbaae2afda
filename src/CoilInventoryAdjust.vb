''' <summary>
''' The quantity on hand of each coil.
''' </summary>
Public Class CoilInventoryAdjust
    Inherits GridEditor

    Public Sub New()
        Text = "Adjust Coil Inventory"
        MasterTable = "CoilInventory"
        EditPermission = "Coil Inventory Adjust"
    End Sub
End Class
