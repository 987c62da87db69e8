Public NotInheritable Class AboutUL

    Private Sub AboutUL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelVersion.Text = String.Format("Version {0}", GetType(AboutUL).Assembly.GetName().Version)
    End Sub

End Class
