''' <summary>
''' Passes "Tower Bells Setup" to the shared AboutBox constructor and adds nothing else.
''' </summary>
Public Class AboutTS
    Inherits common.AboutBox

    Public Sub New()
        MyBase.New("Tower Bells Setup")
    End Sub

End Class
