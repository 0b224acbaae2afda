<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferInvoicesToQBNavigator
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TransferButton = New System.Windows.Forms.Button()
        Me.InvoiceGrid = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.TransferButton.Location = New System.Drawing.Point(12, 8)
        Me.TransferButton.Size = New System.Drawing.Size(80, 25)
        Me.TransferButton.Text = "Transfer"
        Me.InvoiceGrid.AllowUserToAddRows = False
        Me.InvoiceGrid.AllowUserToDeleteRows = False
        Me.InvoiceGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.InvoiceGrid.Location = New System.Drawing.Point(12, 40)
        Me.InvoiceGrid.ReadOnly = True
        Me.InvoiceGrid.Size = New System.Drawing.Size(616, 308)
        Me.ClientSize = New System.Drawing.Size(640, 360)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TransferButton, Me.InvoiceGrid})
        Me.Text = "Transfer Invoices To QB"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents TransferButton As System.Windows.Forms.Button
    Friend WithEvents InvoiceGrid As System.Windows.Forms.DataGridView
End Class
