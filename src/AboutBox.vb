''' <summary>
''' The program's title, version, copyright and description, from My.Application.Info.
''' </summary>
Public Class AboutBox
    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim info = My.Application.Info
        Me.Text = "About " & info.Title
        ' Each item goes on its own line, and the doubled vbCrLf leaves an empty line before the
        ' description; the title also heads the window, set just above.
        InfoLabel.Text = info.Title & vbCrLf & "Version " & info.Version.ToString() & vbCrLf & info.Copyright & vbCrLf & vbCrLf & info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
