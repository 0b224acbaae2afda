''' <summary>
''' Vendors.
''' </summary>
Public Class VendorEntry
    Inherits GridEditor

    ''' <summary>
    ''' Edits need the Vendor Entry permission; no detail table or lists are set.
    ''' </summary>
    Public Sub New()
        Text = "Vendor Entry/Edit"
        MasterTable = "Vendors"
        EditPermission = "Vendor Entry"
    End Sub
End Class
