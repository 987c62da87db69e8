''' <summary>
''' Builds on the common AboutBox base class, passing the text "Scheduler" to its constructor.
''' </summary>
Public Class AboutSC
    Inherits common.AboutBox

    Public Sub New()
        MyBase.New("Scheduler")
    End Sub

End Class
