' Binds the Click events of seven rectangle shapes on this form to handlers with empty bodies, so
' clicking any of them runs no code here.
Partial Class ChmStrk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles requires RectangleShape603 to be a WithEvents field of this class, so renaming or
    ''' removing that field breaks compilation here.
    ''' </summary>
    Private Sub RectangleShape603_Click(sender As Object, e As EventArgs) Handles RectangleShape603.Click

    End Sub
    Private Sub RectangleShape123_Click(sender As Object, e As EventArgs) Handles RectangleShape123.Click

    End Sub
    Private Sub RectangleShape219_Click(sender As Object, e As EventArgs) Handles RectangleShape219.Click

    End Sub
    Private Sub RectangleShape358_Click(sender As Object, e As EventArgs) Handles RectangleShape358.Click

    End Sub
    Private Sub RectangleShape454_Click(sender As Object, e As EventArgs) Handles RectangleShape454.Click

    End Sub
    Private Sub RectangleShape507_Click(sender As Object, e As EventArgs) Handles RectangleShape507.Click

    End Sub
    Private Sub RectangleShape70_Click(sender As Object, e As EventArgs) Handles RectangleShape70.Click

    End Sub
End Class
