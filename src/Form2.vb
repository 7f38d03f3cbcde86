''' <summary>
''' About dialog: the program's title and version.
''' </summary>
Public Class Form2

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbTitle.Text = My.Application.Info.Title
        lbVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

End Class
