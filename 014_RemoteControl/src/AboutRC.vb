Public NotInheritable Class AboutRC

    Private Sub AboutRC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelVersion.Text = String.Format("Version {0}", GetType(AboutRC).Assembly.GetName().Version)
    End Sub

End Class
