''' <summary>
''' About box for Remote Control, passing that name to the common.AboutBox constructor.
''' </summary>
Public Class AboutRC
    Inherits common.AboutBox

    Public Sub New()
        MyBase.New("Remote Control")
    End Sub

End Class
