''' <summary>
''' The company's details; MDI's fields follow them after Save.
''' </summary>
Public Class CompanySetup
    Inherits GridEditor

    Public Sub New()
        Text = "Company Setup"
        MasterTable = "CompanySetup"
        EditPermission = "Company Setup"
    End Sub

    Protected Overrides Sub AfterSave()
        LoadCompanySetup()
    End Sub
End Class
