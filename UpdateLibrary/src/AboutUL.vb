''' <summary>
''' Passes "Update Library" to the shared AboutBox constructor and adds nothing else.
''' </summary>
Public Class AboutUL
    Inherits common.AboutBox

    Public Sub New()
        MyBase.New("Update Library")
    End Sub

End Class
