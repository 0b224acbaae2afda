''' <summary>
''' Customers, with their terms as a list.
''' </summary>
Public Class CustomerEntry
    Inherits GridEditor

    Public Sub New()
        Text = "Customer Entry/Edit"
        MasterTable = "Customers"
        EditPermission = "Customer Entry"
        Lists.Add("TermsID", "SELECT TermsID, TermsDescription FROM Terms ORDER BY TermsDescription")
    End Sub
End Class
