<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OrderNavigator
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StatusFilter = New System.Windows.Forms.ComboBox()
        Me.OpenButton = New System.Windows.Forms.Button()
        Me.OrderGrid = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.StatusFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusFilter.Location = New System.Drawing.Point(12, 10)
        Me.StatusFilter.Size = New System.Drawing.Size(150, 21)
        Me.OpenButton.Location = New System.Drawing.Point(172, 8)
        Me.OpenButton.Size = New System.Drawing.Size(80, 25)
        Me.OpenButton.Text = "Open"
        Me.OrderGrid.AllowUserToAddRows = False
        Me.OrderGrid.AllowUserToDeleteRows = False
        Me.OrderGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.OrderGrid.Location = New System.Drawing.Point(12, 40)
        Me.OrderGrid.ReadOnly = True
        Me.OrderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OrderGrid.Size = New System.Drawing.Size(736, 428)
        Me.ClientSize = New System.Drawing.Size(760, 480)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.StatusFilter, Me.OpenButton, Me.OrderGrid})
        Me.Text = "Order Navigator"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents StatusFilter As System.Windows.Forms.ComboBox
    Friend WithEvents OpenButton As System.Windows.Forms.Button
    Friend WithEvents OrderGrid As System.Windows.Forms.DataGridView
End Class
