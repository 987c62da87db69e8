''' <summary>
''' Passes "Update Firmware" to the shared AboutBox constructor and adds nothing else.
''' </summary>
Public Class AboutUF
    Inherits common.AboutBox

    Public Sub New()
        MyBase.New("Update Firmware")
    End Sub

End Class
