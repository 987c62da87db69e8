''' <summary>
''' A tool's About box: the product name it is given and the version of the tool's assembly.
''' Each tool's own About form inherits it with its product name.
''' </summary>
Public Class AboutBox

    Public Sub New()
        Me.New("")
    End Sub

    Public Sub New(ByVal product As String)
        InitializeComponent()
        Name = Me.GetType().Name
        Text = "About " & product
        LabelProductName.Text = product
        LabelVersion.Text = "Version " & Me.GetType().Assembly.GetName().Version.ToString()
    End Sub

End Class
