<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UsernameLabel = New System.Windows.Forms.Label()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.UsernameLabel.Location = New System.Drawing.Point(12, 15)
        Me.UsernameLabel.Size = New System.Drawing.Size(80, 20)
        Me.UsernameLabel.Text = "User Name"
        Me.UsernameTextBox.Location = New System.Drawing.Point(95, 12)
        Me.UsernameTextBox.Size = New System.Drawing.Size(170, 20)
        Me.PasswordLabel.Location = New System.Drawing.Point(12, 41)
        Me.PasswordLabel.Size = New System.Drawing.Size(80, 20)
        Me.PasswordLabel.Text = "Password"
        Me.PasswordTextBox.Location = New System.Drawing.Point(95, 38)
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(170, 20)
        Me.OK.Location = New System.Drawing.Point(95, 68)
        Me.OK.Size = New System.Drawing.Size(80, 25)
        Me.OK.Text = "OK"
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(185, 68)
        Me.Cancel.Size = New System.Drawing.Size(80, 25)
        Me.Cancel.Text = "Cancel"
        Me.AcceptButton = Me.OK
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(280, 110)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.UsernameLabel, Me.UsernameTextBox, Me.PasswordLabel, Me.PasswordTextBox, Me.OK, Me.Cancel})
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents UsernameLabel As System.Windows.Forms.Label
    Friend WithEvents UsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
End Class
