Public Class AboutTS

End Class
