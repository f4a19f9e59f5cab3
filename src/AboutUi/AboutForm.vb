Namespace AboutUi
Class AboutForm

    Private Sub AboutForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The title on one line, and below it "Version " and the assembly version.
        Label1.Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString()
    End Sub
End Class
End Namespace
