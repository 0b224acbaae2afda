<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridEditor
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MasterGrid = New System.Windows.Forms.DataGridView()
        Me.DetailGrid = New System.Windows.Forms.DataGridView()
        Me.ButtonPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.MasterGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MasterGrid.AllowUserToAddRows = False
        Me.MasterGrid.Name = "MasterGrid"
        Me.DetailGrid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DetailGrid.Height = 200
        Me.DetailGrid.AllowUserToAddRows = False
        Me.DetailGrid.Name = "DetailGrid"
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonPanel.Height = 34
        Me.ButtonPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.CloseButton, Me.SaveButton, Me.NewButton})
        Me.CloseButton.Size = New System.Drawing.Size(80, 25)
        Me.CloseButton.Text = "Close"
        Me.SaveButton.Size = New System.Drawing.Size(80, 25)
        Me.SaveButton.Text = "Save"
        Me.NewButton.Size = New System.Drawing.Size(80, 25)
        Me.NewButton.Text = "New"
        Me.ClientSize = New System.Drawing.Size(760, 480)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.MasterGrid, Me.DetailGrid, Me.ButtonPanel})
        Me.Name = "GridEditor"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents MasterGrid As System.Windows.Forms.DataGridView
    Friend WithEvents DetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
End Class
