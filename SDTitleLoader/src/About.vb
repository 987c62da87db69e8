''' <summary>
''' Fills an about box on load from the loading form's product name and version plus the
''' application's assembly info, and closes it on OK.
''' </summary>
Public NotInheritable Class About

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim productName As String
        productName = ""
        ' Late-bound read: sender is this form, because the handler handles MyBase.Load.
        productName = sender.productname
        ' Create an informative title for the form.
        Me.Text = String.Format("About {0}", productName)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = productName
        ' Comparing a string to Nothing is also true for an empty version.
        If sender.ProductVersion = Nothing Then
            Me.LabelVersion.Text = "Unknown"
        Else
            Me.LabelVersion.Text = String.Format("Version {0}", sender.ProductVersion)
        End If
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.LabelTradeMark.Text = My.Application.Info.Trademark
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
