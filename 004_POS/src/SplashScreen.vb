''' <summary>
''' Shown by My.Application while the program loads; LoadApplication writes each step into
''' lblStatus.
''' </summary>
Public Class SplashScreen

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        picLogo.Image = My.Resources.LogoFull
    End Sub

End Class
