''' <summary>
''' An about box that passes "One Time Events" to the common about box's constructor.
''' </summary>
Public Class AboutOTE
    Inherits common.AboutBox

    Public Sub New()
        MyBase.New("One Time Events")
    End Sub

End Class
