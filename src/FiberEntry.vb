''' <summary>
''' Fibers and their cost per pound, with their vendor as a list.
''' </summary>
Public Class FiberEntry
    Inherits GridEditor

    Public Sub New()
        Text = "Fiber Entry/Edit"
        MasterTable = "Fiber"
        EditPermission = "Fiber Entry"
        Lists.Add("VendorID", VendorList)
    End Sub
End Class
