''' <summary>
''' What MDI and the screens share: permissions, company details, the PDF folder, style costs,
''' and two helpers that run parameterized SQL through MDI.DBConn.
''' </summary>
Module Common
    ''' <summary>
    ''' The (key, name) lists that the screens show for a foreign key or a choice.
    ''' </summary>
    Public Const CustomerList As String = "SELECT CustomerID, CustomerName FROM Customers ORDER BY CustomerName"
    Public Const StyleList As String = "SELECT StyleID, StyleNumber FROM Styles ORDER BY StyleNumber"
    Public Const VendorList As String = "SELECT VendorID, VendorName FROM Vendors ORDER BY VendorName"
    Public Const FiberList As String = "SELECT FiberID, FiberDescription FROM Fiber ORDER BY FiberDescription"
    Public Const PolyfoamList As String = "SELECT PolyfoamID, PolyfoamDescription FROM Polyfoam ORDER BY PolyfoamDescription"

    ''' <summary>
    ''' True when MDI.CURRENTUSER holds the permission of that name.
    ''' </summary>
    Public Function ValidatePermission(ByVal PermissionName As String) As Boolean
        Return GetTable("SELECT up.UserPermissionID FROM UserPermissions up INNER JOIN Users u ON u.UserID = up.UserID INNER JOIN Permissions p ON p.PermissionID = up.PermissionID WHERE u.UserName = @UserName AND p.PermissionName = @PermissionName", _
                        "@UserName", MDI.CURRENTUSER & "", "@PermissionName", PermissionName).Rows.Count > 0
    End Function

    Public Sub LoadCompanySetup()
        Dim company As DataTable = GetTable("SELECT * FROM CompanySetup ORDER BY CompanySetupID")
        If company.Rows.Count = 0 Then Exit Sub
        Dim row As DataRow = company.Rows(0)
        MDI.COMPANYNAME1 = row("CompanyName1") & ""
        MDI.COMPANYADDRESS1 = row("CompanyAddress1") & ""
        MDI.COMPANYADDRESS2 = row("CompanyAddress2") & ""
        MDI.COMPANYCITY = row("CompanyCity") & ""
        MDI.COMPANYSTATE = row("CompanyState") & ""
        MDI.COMPANYZIP = row("CompanyZip") & ""
        MDI.COMPANYPHONE = row("CompanyPhone") & ""
        MDI.COMPANYFAX = row("CompanyFax") & ""
        MDI.COMPANYEMAIL = row("CompanyEmail") & ""
        MDI.COMPANYWEBSITE = row("CompanyWebsite") & ""
        MDI.COMPANYFID = row("CompanyFID") & ""
        MDI.COMPANYRECEIPTMESSAGE = row("CompanyReceiptMessage") & ""
        MDI.QBITEMNAME = row("QBItemName") & ""
        MDI.QBTAXCODE = row("QBTaxCode") & ""
    End Sub

    Public Sub CreatePDFDirectory()
        If Not Directory.Exists(MDI.PDFLOCATION) Then Directory.CreateDirectory(MDI.PDFLOCATION)
    End Sub

    ''' <summary>
    ''' Recomputes every style item's cost from its fiber or polyfoam cost and its price from its
    ''' style's markup, then each style's cost and price as the sums of its items'. DBConn reads
    ''' while DBConn2 writes.
    ''' </summary>
    Public Sub UpdateStyleCosts()
        Dim items As New SqlCommand("SELECT si.StyleItemID, si.Quantity * COALESCE(f.CostPerPound, p.CostPerBoardFoot, 0) AS Cost, s.Markup FROM StyleItems si INNER JOIN Styles s ON s.StyleID = si.StyleID LEFT JOIN Fiber f ON f.FiberID = si.FiberID LEFT JOIN Polyfoam p ON p.PolyfoamID = si.PolyfoamID", MDI.DBConn)
        MDI.DBConn.Open()
        MDI.DBConn2.Open()
        Try
            Using reader As SqlDataReader = items.ExecuteReader()
                While reader.Read()
                    Dim cost As Decimal = Math.Round(CDec(reader("Cost")), 2)
                    NewCommand("UPDATE StyleItems SET Cost = @Cost, Price = @Price WHERE StyleItemID = @StyleItemID", MDI.DBConn2, _
                               {"@Cost", cost, "@Price", Math.Round(cost * (1 + reader("Markup") / 100), 2), "@StyleItemID", reader("StyleItemID")}).ExecuteNonQuery()
                End While
            End Using
            NewCommand("UPDATE Styles SET Cost = COALESCE((SELECT SUM(si.Cost) FROM StyleItems si WHERE si.StyleID = Styles.StyleID), 0), Price = COALESCE((SELECT SUM(si.Price) FROM StyleItems si WHERE si.StyleID = Styles.StyleID), 0)", MDI.DBConn2, {}).ExecuteNonQuery()
        Finally
            MDI.DBConn.Close()
            MDI.DBConn2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs a query whose parameters come as name, value pairs and returns its rows.
    ''' </summary>
    Public Function GetTable(ByVal sql As String, ByVal ParamArray parameters() As Object) As DataTable
        Dim table As New DataTable
        Using adapter As New SqlDataAdapter(NewCommand(sql, MDI.DBConn, parameters))
            adapter.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>
    ''' Runs a statement whose parameters come as name, value pairs; returns the rows affected.
    ''' </summary>
    Public Function ExecuteSql(ByVal sql As String, ByVal ParamArray parameters() As Object) As Integer
        Dim cmd As SqlCommand = NewCommand(sql, MDI.DBConn, parameters)
        MDI.DBConn.Open()
        Try
            Return cmd.ExecuteNonQuery()
        Finally
            MDI.DBConn.Close()
        End Try
    End Function

    Public Function NewCommand(ByVal sql As String, ByVal conn As SqlConnection, ByVal parameters() As Object) As SqlCommand
        Dim cmd As New SqlCommand(sql, conn)
        For i As Integer = 0 To parameters.Length - 1 Step 2
            cmd.Parameters.AddWithValue(parameters(i), If(parameters(i + 1), DBNull.Value))
        Next
        Return cmd
    End Function
End Module
