Public NotInheritable Class AboutOTE

    Private Sub AboutOTE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelVersion.Text = String.Format("Version {0}", GetType(AboutOTE).Assembly.GetName().Version)
    End Sub

End Class
