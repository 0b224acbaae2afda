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

    Public ReadOnly Property Forms As EVRADEX.My.MyProject.MyForms
        Get
            Return EVRADEX.My.MyProject.Forms
        End Get
    End Property

    Public Sub Run(ByVal action As Action)
        If Invoker Is Nothing Then Start()
        Dim failure As Exception = Nothing
        Invoker.Invoke(New MethodInvoker(Sub()
                                              Try
                                                  action()
                                              Catch ex As Exception
                                                  failure = ex
                                              End Try
                                          End Sub))
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Sub Start()
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 Invoker = New Control()
                                 Dim handle = Invoker.Handle
                                 Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                                 AddHandler timer.Tick, AddressOf AnswerMessageBoxes
                                 timer.Start()
                                 Forms.MDI.Show()
                                 LogIn("admin", "admin")
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        ready.WaitOne()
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
