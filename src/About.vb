''' <summary>
''' Shows the product name and assembly version in the About window's labels on load.
''' </summary>
Public Class About

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NameLabel.Text = My.Application.Info.ProductName
        VersionLabel.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

End Class
