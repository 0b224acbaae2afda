''' <summary>
''' Polyfoams and their cost per board foot, with their vendor as a list.
''' </summary>
Public Class PolyfoamEntry
    Inherits GridEditor

    Public Sub New()
        Text = "Polyfoam Entry/Edit"
        MasterTable = "Polyfoam"
        EditPermission = "Polyfoam Entry"
        Lists.Add("VendorID", "SELECT VendorID, VendorName FROM Vendors ORDER BY VendorName")
    End Sub
End Class
