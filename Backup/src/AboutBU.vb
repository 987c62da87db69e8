''' <summary>
''' Shows the shared common.AboutBox dialog, passing "Backup" to its constructor.
''' </summary>
Public Class AboutBU
    Inherits common.AboutBox

    Public Sub New()
        MyBase.New("Backup")
    End Sub

End Class
