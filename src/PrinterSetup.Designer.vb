<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrinterSetup
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PrinterList = New System.Windows.Forms.ListBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.PrinterList.Location = New System.Drawing.Point(12, 12)
        Me.PrinterList.Size = New System.Drawing.Size(260, 160)
        Me.SaveButton.Location = New System.Drawing.Point(192, 180)
        Me.SaveButton.Size = New System.Drawing.Size(80, 25)
        Me.SaveButton.Text = "Save"
        Me.ClientSize = New System.Drawing.Size(284, 216)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PrinterList, Me.SaveButton})
        Me.Text = "Printer Setup"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents PrinterList As System.Windows.Forms.ListBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
End Class
