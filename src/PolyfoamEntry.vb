''' <summary>
''' Polyfoams and their cost per board foot, with their vendor as a list.
''' </summary>
Public Class PolyfoamEntry
    Inherits GridEditor

    Public Sub New()
        Text = "Polyfoam Entry/Edit"
        MasterTable = "Polyfoam"
        EditPermission = "Polyfoam Entry"
        Lists.Add("VendorID", VendorList)
    End Sub
End Class
