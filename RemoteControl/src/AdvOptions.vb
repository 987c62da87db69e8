Option Strict On
''' <summary>
''' The rate boxes are bound to My.Settings and write to it on every change, so the Defaults values
''' reach settings at once.
''' </summary>
Public Class AdvOptions
    'The form setting that happen in the designer
    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Handles the clicking of the default button
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Set the default display rate.
        NumericDispRate.Value = CDec(250)
        'Set the default send key rate
        NumericKeyRate.Value = CDec(200)
    End Sub

    'Handles the clicking of the OK button
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'Close the form because all the necessary data should be saved by now in the FormClosing event
        Me.Close()
    End Sub

    ''' <summary>
    ''' This runs on every close, including the title-bar box, so bound edits are always saved and
    ''' no close discards them.
    ''' </summary>
    Private Sub AdvOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Save the new settings
        My.Settings.Save()
    End Sub
End Class
