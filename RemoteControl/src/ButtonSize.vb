''' <summary>
''' Dialog that edits the remote's button height and width, kept in My.Settings. Load fills both
''' boxes from the settings and snapshots them. Apply writes the boxes to the settings and resizes
''' the remote. OK also saves and advances the snapshot. Every other close restores the snapshot.
''' </summary>
Public Class ButtonSize
    Private MyRemote As RemoteControl
    Private LastHeight As Integer
    Private LastWidth As Integer
    Public Sub New(ByVal remote As RemoteControl)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyRemote = remote
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Reset puts 100 in both boxes but leaves the settings alone until OK or Apply.
        NumericUpDown1.Value = 100
        NumericUpDown2.Value = 100
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        My.Settings.ButtonHeight = NumericUpDown1.Value
        My.Settings.ButtonWidth = NumericUpDown2.Value
        My.Settings.Save()
        ' Advancing the snapshot before Close stops FormClosing from reverting the values just
        ' saved.
        LastHeight = My.Settings.ButtonHeight
        LastWidth = My.Settings.ButtonWidth
        MyRemote.Set_Button_Size()
        Me.Close()
    End Sub

    Private Sub Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        My.Settings.ButtonHeight = NumericUpDown1.Value
        My.Settings.ButtonWidth = NumericUpDown2.Value
        ' Settings are not saved here, so closing without OK undoes this change.
        MyRemote.Set_Button_Size()
    End Sub

    Private Sub ButtonSize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NumericUpDown1.Value = My.Settings.ButtonHeight
        NumericUpDown2.Value = My.Settings.ButtonWidth
        ' Snapshot taken once per load; Cancel or closing without OK restores it, undoing any Apply made since.
        LastHeight = My.Settings.ButtonHeight
        LastWidth = My.Settings.ButtonWidth
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' FormClosing restores the snapshot.
        Me.Close()
    End Sub

    Private Sub ButtonSize_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Nothing is resized after OK or when nothing changed, because the settings then match the
        ' snapshot.
        If My.Settings.ButtonHeight <> LastHeight Or My.Settings.ButtonWidth <> LastWidth Then
            My.Settings.ButtonHeight = LastHeight
            My.Settings.ButtonWidth = LastWidth
            MyRemote.Set_Button_Size()
        End If
    End Sub
End Class
