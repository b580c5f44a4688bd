Public Class About
    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Title and version come from the assembly, as in the main window's title bar.
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = String.Format("v{0}", My.Application.Info.Version.ToString)
    End Sub
End Class
