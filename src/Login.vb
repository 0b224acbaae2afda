''' <summary>
''' Opens inside MDI at start. The right user name and password set MDI.CURRENTUSER and enable the menu.
''' </summary>
Public Class Login
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' Or, not OrElse: both boxes are read, and either one empty stops here before the database
        ' is asked.
        If UsernameTextBox.Text = "" Or PasswordTextBox.Text = "" Then
            MessageBox.Show("Please enter a user name and a password.", "Login", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Name and password go as parameters, and any matching row lets the user in.
        If GetTable("SELECT UserID FROM Users WHERE UserName = @UserName AND Password = @Password", "@UserName", UsernameTextBox.Text, "@Password", PasswordTextBox.Text).Rows.Count = 0 Then
            MessageBox.Show("The user name or password is not correct.", "Login", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' ValidatePermission looks permissions up by this name, so it is set before any screen
        ' opens.
        MDI.CURRENTUSER = UsernameTextBox.Text
        MDI.MenuStrip.Enabled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' End stops the whole program rather than leaving MDI open with no user.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        End
    End Sub
End Class
