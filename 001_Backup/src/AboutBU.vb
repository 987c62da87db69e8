Public NotInheritable Class AboutBU

    Private Sub AboutBU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("About {0}", Me.ProductName)
        Me.LabelProductName.Text = Me.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", Me.ProductVersion)
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
