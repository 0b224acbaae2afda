''' <summary>
''' Users, with the permissions each holds below.
''' </summary>
Public Class UserEntry
    Inherits GridEditor

    Public Sub New()
        Text = "User Entry/Edit"
        MasterTable = "Users"
        EditPermission = "User Entry"
        DetailTable = "UserPermissions"
        LinkColumn = "UserID"
        Lists.Add("PermissionID", "SELECT PermissionID, PermissionName FROM Permissions ORDER BY PermissionName")
    End Sub
End Class
