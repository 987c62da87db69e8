''' <summary>
''' The tempo dialog of Change Tempo &amp; Transposition: picks the tempo change in percent and, on
''' OK, shows it in the tool's Label1, from which each added entry takes its tempo.
''' </summary>
Public Class ChngTempo

    Private MyTempoTrans As TempoTrans

    Public Sub New(ByVal tt As TempoTrans)
        InitializeComponent()
        MyTempoTrans = tt
        TrackBar1.Value = Val(tt.Label1.Text.Substring(0, tt.Label1.Text.Length - 1))
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        Label1.Text = TrackBar1.Value.ToString & "%"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MyTempoTrans.Label1.Text = Label1.Text
        Me.Close()
    End Sub

End Class
