<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.InfoLabel.Location = New System.Drawing.Point(12, 12)
        Me.InfoLabel.Size = New System.Drawing.Size(336, 110)
        Me.OKButton.Location = New System.Drawing.Point(268, 128)
        Me.OKButton.Size = New System.Drawing.Size(80, 25)
        Me.OKButton.Text = "OK"
        Me.AcceptButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(360, 164)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.InfoLabel, Me.OKButton})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
