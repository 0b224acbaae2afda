''' <summary>
''' Checks that About shows the assembly's version and that clicking Update raises no message box,
''' since the deployment stub reports that the program is not network deployed.
''' </summary>
Public Class HelpTests
    <Fact>
    Public Sub AboutShowsTheBuiltVersionAndUpdateReturnsQuietly()
        Run(Sub()
                Forms.MDI.AboutToolStripMenuItem.PerformClick()
                Assert.Contains("Version " & GetType(MDI).Assembly.GetName().Version.ToString(), Forms.AboutBox.InfoLabel.Text)
                Forms.AboutBox.OKButton.PerformClick()
                Dim before = Messages.Count
                Forms.MDI.UpdateToolStripMenuItem.PerformClick()
                Assert.Equal(before, Messages.Count)
            End Sub)
    End Sub
End Class
