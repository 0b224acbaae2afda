''' <summary>
''' Logs in through the Login screen inside MDI and checks the messages, the menu state and the
''' permission checks that follow. A test that logs in as someone else logs back in as admin in
''' Finally, because every test shares the one MDI.
''' </summary>
Public Class LoginTests
    <Fact>
    Public Sub SeedUserEnablesTheMenuAndAWrongPasswordDoesNot()
        Run(Sub()
                ' The menu is turned off first so that only a successful login can turn it back
                ' on.
                Forms.MDI.MenuStrip.Enabled = False
                LogIn("admin", "wrong")
                Assert.Equal("The user name or password is not correct.", Messages.Last())
                Assert.False(Forms.MDI.MenuStrip.Enabled)
                LogIn("admin", "")
                Assert.Equal("Please enter a user name and a password.", Messages.Last())
                LogIn("admin", "admin")
                Assert.True(Forms.MDI.MenuStrip.Enabled)
                Assert.Equal("admin", Forms.MDI.CURRENTUSER)
                Assert.False(Forms.Login.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub PermissionsFollowTheUserPermissionsTable()
        Run(Sub()
                LogInWith("Vendor Entry")
                Try
                    Assert.True(ValidatePermission("Vendor Entry"))
                    Assert.False(ValidatePermission("Customer Entry"))
                    Forms.MDI.CustomerEntryEditToolStripMenuItem.PerformClick()
                    Assert.Equal("You do not have permission to view this screen or report.", Messages.Last())
                Finally
                    ' Logging back in as admin restores full rights for the tests that follow,
                    ' even when an assertion has failed.
                    LogIn("admin", "admin")
                End Try
                Assert.True(ValidatePermission("Customer Entry"))
            End Sub)
    End Sub

    <Fact>
    Public Sub LoadCompanySetupFillsTheCompanyFields()
        Run(Sub()
                ExecuteSql("UPDATE CompanySetup SET CompanyName1 = @Name, QBTaxCode = @TaxCode", "@Name", "Evradex Test Co", "@TaxCode", "Tax")
                LoadCompanySetup()
                Assert.Equal("Evradex Test Co", Forms.MDI.COMPANYNAME1)
                Assert.Equal("Tax", Forms.MDI.QBTAXCODE)
                ' This test does not set the state, so NC must already be in the CompanySetup row.
                Assert.Equal("NC", Forms.MDI.COMPANYSTATE)
            End Sub)
    End Sub
End Class
