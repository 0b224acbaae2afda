''' <summary>
''' Plants.
''' </summary>
Public Class PlantEntry
    Inherits GridEditor

    ''' <summary>
    ''' GridEditor loads Plants and allows edits only with this permission.
    ''' </summary>
    Public Sub New()
        Text = "Plant Entry/Edit"
        MasterTable = "Plants"
        EditPermission = "Plant Entry"
    End Sub
End Class
