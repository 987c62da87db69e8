''' <summary>
''' Picks where a schedule goes to or comes from: the active device schedule (bank 255) or one of
''' the ten weekly macros (0 to 9), or, with flRemove, the macro to remove. The choice is left in
''' the scheduler's ScheduleBank; a closed or cancelled dialog leaves 256 there, which the callers
''' take as cancel.
''' </summary>
Public Class WeeklySched

    Public flGet As Boolean = False
    Public flRemove As Boolean = False
    Public MacroLabel() As Label
    Dim MacroRadio() As RadioButton
    Dim MyScheduler As Scheduler

    Sub New(ByVal mSched As Scheduler)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyScheduler = mSched
        MacroLabel = New Label() {MacroLabel0, MacroLabel1, MacroLabel2, MacroLabel3, MacroLabel4, MacroLabel5, MacroLabel6, MacroLabel7, MacroLabel8, MacroLabel9}
        MacroRadio = New RadioButton() {Rad0, Rad1, Rad2, Rad3, Rad4, Rad5, Rad6, Rad7, Rad8, Rad9}
        MyScheduler.ScheduleBank = 256
        MyScheduler.flRemoveMacros = False
        For i As Integer = 0 To 9
            MyScheduler.flBankstoRemove(i) = False
        Next
    End Sub

    Private Sub WeeklySched_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only a macro can be removed, not the active device schedule.
        If flRemove Then
            RadDevice.Checked = False
            RadDevice.Visible = False
            Me.Text = "Remove Schedule from Macro"
        ElseIf flGet Then
            Me.Text = "Get Schedule"
        Else
            Me.Text = "Put Schedule"
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If RadDevice.Checked Then MyScheduler.ScheduleBank = 255
        For i As Integer = 0 To 9
            If MacroRadio(i).Checked Then
                MyScheduler.ScheduleBank = i
                If flRemove Then
                    MyScheduler.flBankstoRemove(i) = True
                    MyScheduler.flRemoveMacros = True
                End If
            End If
        Next
        Me.Close()
    End Sub

End Class
