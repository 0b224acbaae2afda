<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportScreen
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ChoiceLabel = New System.Windows.Forms.Label()
        Me.ChoiceList = New System.Windows.Forms.ComboBox()
        Me.FromLabel = New System.Windows.Forms.Label()
        Me.FromDate = New System.Windows.Forms.DateTimePicker()
        Me.ToLabel = New System.Windows.Forms.Label()
        Me.ToDate = New System.Windows.Forms.DateTimePicker()
        Me.PercentLabel = New System.Windows.Forms.Label()
        Me.Percent = New System.Windows.Forms.NumericUpDown()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.ChoiceLabel.Location = New System.Drawing.Point(12, 15)
        Me.ChoiceLabel.AutoSize = True
        Me.ChoiceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChoiceList.Location = New System.Drawing.Point(100, 12)
        Me.ChoiceList.Size = New System.Drawing.Size(220, 21)
        Me.FromLabel.Location = New System.Drawing.Point(12, 42)
        Me.FromLabel.AutoSize = True
        Me.FromLabel.Text = "From"
        Me.FromDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FromDate.Location = New System.Drawing.Point(100, 39)
        Me.FromDate.Size = New System.Drawing.Size(120, 20)
        Me.ToLabel.Location = New System.Drawing.Point(12, 69)
        Me.ToLabel.AutoSize = True
        Me.ToLabel.Text = "To"
        Me.ToDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ToDate.Location = New System.Drawing.Point(100, 66)
        Me.ToDate.Size = New System.Drawing.Size(120, 20)
        Me.PercentLabel.Location = New System.Drawing.Point(12, 96)
        Me.PercentLabel.AutoSize = True
        Me.PercentLabel.Text = "Percent"
        Me.Percent.DecimalPlaces = 2
        Me.Percent.Location = New System.Drawing.Point(100, 93)
        Me.Percent.Minimum = -100
        Me.Percent.Maximum = 1000
        Me.Percent.Size = New System.Drawing.Size(120, 20)
        Me.PrintButton.Location = New System.Drawing.Point(240, 122)
        Me.PrintButton.Size = New System.Drawing.Size(80, 25)
        Me.PrintButton.Text = "Print"
        Me.ClientSize = New System.Drawing.Size(340, 160)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ChoiceLabel, Me.ChoiceList, Me.FromLabel, Me.FromDate, Me.ToLabel, Me.ToDate, Me.PercentLabel, Me.Percent, Me.PrintButton})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents ChoiceLabel As System.Windows.Forms.Label
    Friend WithEvents ChoiceList As System.Windows.Forms.ComboBox
    Friend WithEvents FromLabel As System.Windows.Forms.Label
    Friend WithEvents FromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToLabel As System.Windows.Forms.Label
    Friend WithEvents ToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents PercentLabel As System.Windows.Forms.Label
    Friend WithEvents Percent As System.Windows.Forms.NumericUpDown
    Friend WithEvents PrintButton As System.Windows.Forms.Button
End Class
