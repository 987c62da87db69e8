Public NotInheritable Class AboutUF

    Private Sub AboutUF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelVersion.Text = String.Format("Version {0}", GetType(AboutUF).Assembly.GetName().Version)
    End Sub

End Class
