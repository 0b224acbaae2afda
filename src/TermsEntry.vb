''' <summary>
''' Customer terms and their due days.
''' </summary>
Public Class TermsEntry
    Inherits GridEditor

    Public Sub New()
        Text = "Terms Entry/Edit"
        MasterTable = "Terms"
        EditPermission = "Terms Entry"
    End Sub
End Class
