Imports System.Windows.Forms

''' <summary>
''' Answers the modal dialogs a job opens, in order, as the user would: a DialogResult for a
''' message box or form, a file name for a file dialog. A dialog with no answer left is cancelled.
''' The captions of the dialogs met are kept in Seen.
''' </summary>
Public Class DialogAnswers
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly answers As Queue(Of Object)
    Private WithEvents Timer1 As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray answers() As Object)
        Me.answers = New Queue(Of Object)(answers)
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If dialog Is Nothing Then Return
        Seen.Add(dialog.Text)
        Dim answer As Object = If(answers.Count > 0, answers.Dequeue(), DialogResult.Cancel)
        If TypeOf answer Is String Then
            ' A file dialog: type the name and press its Open/Save button.
            Dim all As List(Of Control) = AllControls(dialog)
            all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = CStr(answer)
            all.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
        Else
            dialog.DialogResult = CType(answer, DialogResult)
        End If
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each c As Control In parent.Controls
            list.Add(c)
            list.AddRange(AllControls(c))
        Next
        Return list
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Timer1.Stop()
        Timer1.Dispose()
    End Sub

End Class
