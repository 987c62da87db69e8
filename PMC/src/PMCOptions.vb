Public Class PMCOptions

    Public Sub New(ByVal form As PerMemCal)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
