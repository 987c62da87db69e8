Public Class AboutSC

    Private Sub AboutSC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = My.Application.Info.AssemblyName & " " & My.Application.Info.Version.ToString
    End Sub

End Class
