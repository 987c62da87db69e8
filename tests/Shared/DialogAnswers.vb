Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the modal dialogs a job opens, in order, as the user would: a DialogResult for a
''' message box or form, a file name for a file dialog (typed in, then Save/Open pressed). Once the
''' answers are used up, each further dialog gets Otherwise. The dialogs met are kept: their
''' captions in Seen, caption and text in Shown.
''' </summary>
Public Class DialogAnswers
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Public ReadOnly Shown As New List(Of String)
    Public Otherwise As DialogResult = DialogResult.Cancel
    Private ReadOnly answers As Queue(Of Object)
    Private WithEvents Timer1 As New Timer With {.Interval = 30}

    Public Sub New(ByVal ParamArray answers() As Object)
        Me.answers = New Queue(Of Object)(answers)
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible AndAlso f.Tag Is Nothing).ToList()
            Dim text As Object = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(dialog)
            Seen.Add(dialog.Text)
            Shown.Add(dialog.Text & ": " & If(text, dialog.Controls.Cast(Of Control).FirstOrDefault()?.Text))
            Dim answer As Object = If(answers.Count > 0, answers.Dequeue(), Otherwise)
            dialog.Tag = answer
            ' A file dialog is reused by the next ShowDialog: it is answered again once shown again.
            AddHandler dialog.VisibleChanged, Sub() If Not dialog.Visible Then dialog.Tag = Nothing
            If TypeOf answer Is String Then
                Dim all As List(Of Control) = AllControls(dialog)
                all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = CStr(answer)
                all.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
            Else
                dialog.BeginInvoke(New MethodInvoker(Sub() dialog.DialogResult = CType(answer, DialogResult)))
            End If
        Next
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As List(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c))).ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Timer1.Dispose()
    End Sub

End Class
