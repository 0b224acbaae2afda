Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' The program as a user meets it: MDI lives on one UI thread, shown once and logged in as admin.
''' Message boxes that come up are answered with Answer and their texts kept in Messages.
''' </summary>
Friend Module UI
    Public ReadOnly Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Private Invoker As Control
    Private failure As Exception
    Private ReadOnly Ready As New ManualResetEvent(False)

    Public ReadOnly Property Forms As EVRADEX.My.MyProject.MyForms
        Get
            Return EVRADEX.My.MyProject.Forms
        End Get
    End Property

    Public Sub Run(ByVal action As Action)
        If Invoker Is Nothing Then
            Dim ui As New Thread(AddressOf Start)
            ui.SetApartmentState(ApartmentState.STA)
            ui.IsBackground = True
            ui.Start()
            Ready.WaitOne()
        End If
        failure = Nothing
        Invoker.Invoke(New Action(Of Action)(AddressOf Attempt), action)
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Sub Attempt(ByVal action As Action)
        Try
            action()
        Catch ex As Exception
            failure = ex
        End Try
    End Sub

    Private Sub Start()
        Invoker = New Control()
        Dim handle = Invoker.Handle
        AddHandler Application.ThreadException, Sub(s, e) failure = e.Exception
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf AnswerMessageBoxes
        timer.Start()
        Forms.MDI.Show()
        LogIn("admin", "admin")
        Ready.Set()
        Application.Run()
    End Sub

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
            box.DialogResult = Answer
        Next
    End Sub

    ''' <summary>
    ''' Types into the Login screen inside MDI (showing it again when it has closed) and presses OK.
    ''' </summary>
    Public Sub LogIn(ByVal user As String, ByVal password As String)
        If Not Forms.Login.Visible Then
            Forms.Login.MdiParent = Forms.MDI
            Forms.Login.Show()
        End If
        Forms.Login.UsernameTextBox.Text = user
        Forms.Login.PasswordTextBox.Text = password
        Forms.Login.OK.PerformClick()
    End Sub

    ''' <summary>
    ''' Logs in as a new user who holds only the permission given.
    ''' </summary>
    Public Sub LogInWith(ByVal permission As String)
        Dim user = "user" & Now.Ticks
        ExecuteSql("INSERT INTO Users (UserName, Password) VALUES (@User, 'x'); INSERT INTO UserPermissions (UserID, PermissionID) SELECT SCOPE_IDENTITY(), PermissionID FROM Permissions WHERE PermissionName = @Permission", "@User", user, "@Permission", permission)
        LogIn(user, "x")
    End Sub

    ''' <summary>
    ''' Runs a print job on the UI thread and returns the text of the PDF that the PDF printer made of it.
    ''' </summary>
    Public Function Printed(ByVal job As Action) As String
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Directory.CreateDirectory(folder)
        Dim before = Directory.GetFiles(folder, "*.pdf")
        Run(job)
        For i As Integer = 1 To 120
            Thread.Sleep(250)
            Dim made = Directory.GetFiles(folder, "*.pdf").Except(before).FirstOrDefault()
            If made IsNot Nothing AndAlso New FileInfo(made).Length > 0 Then
                Thread.Sleep(500)
                Dim pdftotext = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & made & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim text As String = pdftotext.StandardOutput.ReadToEnd()
                pdftotext.WaitForExit()
                Return text
            End If
        Next
        Throw New TimeoutException("no PDF was printed")
    End Function
End Module

Friend Module Screens
    ''' <summary>
    ''' Adds a row to the table behind a grid, as typing into its new row does; values come as
    ''' column, value pairs.
    ''' </summary>
    Public Function AddRow(ByVal grid As DataGridView, ByVal ParamArray values() As Object) As DataRow
        Dim binding = CType(grid.DataSource, BindingSource)
        Dim table = CType(binding.DataSource, DataTable)
        Dim row = table.NewRow()
        For i As Integer = 0 To values.Length - 1 Step 2
            row(values(i)) = values(i + 1)
        Next
        table.Rows.Add(row)
        binding.Position = binding.Find(table.Columns(0).ColumnName, row(0))
        Return row
    End Function

    Public Function Rows(ByVal grid As DataGridView) As List(Of DataRowView)
        Return CType(grid.DataSource, BindingSource).Cast(Of DataRowView)().ToList()
    End Function

    Public Function Member(ByVal owner As Object, ByVal name As String) As Object
        Return owner.GetType().GetProperty(name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(owner)
    End Function

    Public Function Scalar(ByVal sql As String, ByVal ParamArray parameters() As Object) As Object
        Return GetTable(sql, parameters).Rows(0)(0)
    End Function
End Module
