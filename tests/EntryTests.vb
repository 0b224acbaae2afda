''' <summary>
''' Drives the entry screens as a user would: each test clicks an MDI menu item, edits the grid that
''' the opened screen binds to, presses Save and then checks the database through Scalar or
''' GetTable. All work runs inside Run, on the one UI thread that owns MDI and its forms, and a
''' failure inside the lambda is rethrown on the test thread. NewStyle is shared with the order and
''' report tests to seed a style and return its StyleID.
''' </summary>
Public Class EntryTests
    ''' <summary>
    ''' Each case gives the MDI menu item, the My.Forms property that holds the screen it opens, and
    ''' the table that screen saves to; Member looks up the first two by name through reflection, so
    ''' a renamed item or form fails only at run time.
    ''' </summary>
    <Theory>
    <InlineData("CustomerEntryEditToolStripMenuItem", "CustomerEntry", "Customers")>
    <InlineData("VendorEntryEditToolStripMenuItem", "VendorEntry", "Vendors")>
    <InlineData("PlantEntryEditToolStripMenuItem", "PlantEntry", "Plants")>
    <InlineData("FiberEntryEditToolStripMenuItem", "FiberEntry", "Fiber")>
    <InlineData("PolyfoamEntryeditToolStripMenuItem", "PolyfoamEntry", "Polyfoam")>
    <InlineData("TermsEntryEditToolStripMenuItem", "TermsEntry", "Terms")>
    <InlineData("AdjustCoilInventoryToolStripMenuItem", "CoilInventoryAdjust", "CoilInventory")>
    <InlineData("UserEntryEditToolStripMenuItem", "UserEntry", "Users")>
    <InlineData("StyleEntryEditToolStripMenuItem", "StyleEntry", "Styles")>
    Public Sub EachScreenSavesWhatIsTypedIntoItsTable(ByVal menuItem As String, ByVal screen As String, ByVal table As String)
        Run(Sub()
                Member(Forms.MDI, menuItem).PerformClick()
                Dim editor = CType(Member(Forms, screen), GridEditor)
                Assert.Same(Forms.MDI, editor.MdiParent)
                Dim typed = AddRow(editor.MasterGrid)
                ' Now.Ticks makes the text unique per run, which lets the count below expect
                ' exactly 1 even when older test rows remain in the table.
                Dim text = screen & " " & Now.Ticks
                For Each column As DataColumn In typed.Table.Columns
                    ' Every String column gets the same text, whatever the screen's schema.
                    If column.DataType Is GetType(String) Then typed(column.ColumnName) = text
                Next
                editor.SaveButton.PerformClick()
                ' Only the first String column is checked; the table and column names are pasted
                ' into the SQL because identifiers cannot be parameters, while the text goes in as
                ' @Text.
                Dim textColumn = typed.Table.Columns.Cast(Of DataColumn)().First(Function(c) c.DataType Is GetType(String)).ColumnName
                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM " & table & " WHERE " & textColumn & " = @Text", "@Text", text)))
                ' After saving, the grid must still show the row, and its first column must be
                ' positive: the key the table gave it.
                Assert.Contains(Rows(editor.MasterGrid), Function(r) r(textColumn) & "" = text AndAlso r(0) > 0)
                editor.CloseButton.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangedAndDeletedRowsReachTheTable()
        Run(Sub()
                Dim name = "Vendor " & Now.Ticks
                ' Seeding the table before the screen opens makes both vendors existing rows in
                ' the grid.
                ExecuteSql("INSERT INTO Vendors (VendorName) VALUES (@Name); INSERT INTO Vendors (VendorName) VALUES (@Gone)", "@Name", name, "@Gone", name & " gone")
                Forms.MDI.VendorEntryEditToolStripMenuItem.PerformClick()
                Dim grid = Forms.VendorEntry.MasterGrid
                Rows(grid).First(Function(r) r("VendorName") = name)("VendorName") = name & " changed"
                ' Removing through the BindingSource marks the row deleted, so Save has to send a
                ' delete.
                CType(grid.DataSource, BindingSource).Remove(Rows(grid).First(Function(r) r("VendorName") = name & " gone"))
                Forms.VendorEntry.SaveButton.PerformClick()
                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Vendors WHERE VendorName = @Changed", "@Changed", name & " changed")))
                Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Vendors WHERE VendorName IN (@Name, @Gone)", "@Name", name, "@Gone", name & " gone")))
                Forms.VendorEntry.CloseButton.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub ANewDetailRowGetsItsNewMastersKey()
        Run(Sub()
                Forms.MDI.UserEntryEditToolStripMenuItem.PerformClick()
                Dim name = "detailkey" & Now.Ticks
                ' The master row is added first because AddRow moves the BindingSource to it, so
                ' the detail row added next belongs to the new user.
                AddRow(Forms.UserEntry.MasterGrid, "UserName", name, "Password", "x")
                AddRow(Forms.UserEntry.DetailGrid, "PermissionID", Scalar("SELECT PermissionID FROM Permissions WHERE PermissionName = 'Fiber Entry'"))
                Forms.UserEntry.SaveButton.PerformClick()
                ' One joined row shows that Save wrote the user first and then gave the permission
                ' row the user's new UserID.
                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM UserPermissions up INNER JOIN Users u ON u.UserID = up.UserID WHERE u.UserName = @Name", "@Name", name)))
                Assert.Equal(1, Rows(Forms.UserEntry.DetailGrid).Count)
                Forms.UserEntry.CloseButton.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub CompanySetupSaveReachesMDIsFields()
        Run(Sub()
                Forms.MDI.CompanySetupToolStripMenuItem.PerformClick()
                ' Saving must also refresh the copy of the city that MDI keeps in COMPANYCITY.
                Rows(Forms.CompanySetup.MasterGrid)(0)("CompanyCity") = "Greensboro"
                Forms.CompanySetup.SaveButton.PerformClick()
                Assert.Equal("Greensboro", Forms.MDI.COMPANYCITY)
                Forms.CompanySetup.CloseButton.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateStyleCostsPricesItemsFromFiberAndPolyfoamAndTheMarkup()
        Run(Sub()
                Dim styleId = NewStyle("COST-1", 50)
                Dim fiber = Scalar("INSERT INTO Fiber (FiberDescription, CostPerPound) VALUES ('Cost Fiber', 2); SELECT SCOPE_IDENTITY()")
                Dim foam = Scalar("INSERT INTO Polyfoam (PolyfoamDescription, CostPerBoardFoot) VALUES ('Cost Foam', 3); SELECT SCOPE_IDENTITY()")
                ExecuteSql("INSERT INTO StyleItems (StyleID, FiberID, Quantity) VALUES (@StyleID, @FiberID, 2); INSERT INTO StyleItems (StyleID, PolyfoamID, Quantity) VALUES (@StyleID, @PolyfoamID, 1.5)", "@StyleID", styleId, "@FiberID", fiber, "@PolyfoamID", foam)
                ' Any message box that the update shows is answered Yes.
                Answer = DialogResult.Yes
                Forms.MDI.UpdateStyleCostsToolStripMenuItem.PerformClick()
                ' The foam item costs 3 x 1.5 = 4.5, and the markup of 50 raises it by half to
                ' 6.75; the fiber item costs 2 x 2 = 4.
                Assert.Equal(6.75D, CDec(Scalar("SELECT Price FROM StyleItems WHERE StyleID = @StyleID AND PolyfoamID IS NOT NULL", "@StyleID", styleId)))
                Dim style = GetTable("SELECT Cost, Price FROM Styles WHERE StyleID = @StyleID", "@StyleID", styleId).Rows(0)
                ' The style cost is the sum of the items, 4 + 4.5 = 8.5, and the price adds 50
                ' percent, giving 12.75.
                Assert.Equal(8.5D, CDec(style("Cost")))
                Assert.Equal(12.75D, CDec(style("Price")))
            End Sub)
    End Sub

    <Fact>
    Public Sub StyleItemPriceChangeSetsTheStylePriceToItsItemsSum()
        Run(Sub()
                Dim styleId = NewStyle("ITEMPRICE-1", 0)
                ExecuteSql("INSERT INTO StyleItems (StyleID, Quantity, Price) VALUES (@StyleID, 1, 4); INSERT INTO StyleItems (StyleID, Quantity, Price) VALUES (@StyleID, 1, 5)", "@StyleID", styleId)
                Forms.MDI.StyleItemPriceChangeToolStripMenuItem.PerformClick()
                Dim binding = CType(Forms.StyleItemPriceChange.MasterGrid.DataSource, BindingSource)
                binding.Position = binding.Find("StyleID", styleId)
                Rows(Forms.StyleItemPriceChange.DetailGrid)(0)("Price") = 7D
                Forms.StyleItemPriceChange.SaveButton.PerformClick()
                ' The expected 12 is 7 + 5, so the first detail row must be the item inserted at
                ' 4; the style price is the sum of its items' prices.
                Assert.Equal(12D, CDec(Scalar("SELECT Price FROM Styles WHERE StyleID = @StyleID", "@StyleID", styleId)))
                Forms.StyleItemPriceChange.CloseButton.PerformClick()
            End Sub)
    End Sub

    Friend Shared Function NewStyle(ByVal number As String, ByVal markup As Decimal) As Integer
        Return Scalar("INSERT INTO Styles (StyleNumber, StyleDescription, Markup) VALUES (@Number, @Number, @Markup); SELECT SCOPE_IDENTITY()", "@Number", number, "@Markup", markup)
    End Function
End Class
