''' <summary>
''' Help > About: the program's title, version, product and copyright from its assembly.
''' </summary>
Public Class AboutBox

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("About {0}", My.Application.Info.Title)
        Me.Icon = My.Resources.appicon
        Me.picLogo.Image = My.Resources.LogoFull
        Me.lblProductName.Text = My.Application.Info.ProductName
        Me.lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
    End Sub

End Class
