Public Class PackagerApplicationAboutBox
    'Show the tool's title and version, read from the assembly
    Private Sub PackagerApplicationAboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " + My.Application.Info.Title
        Title_Label.Text = My.Application.Info.Title
        Version_Label.Text = "Version " + My.Application.Info.Version.ToString
    End Sub
End Class
