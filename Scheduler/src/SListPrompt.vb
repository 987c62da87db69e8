''' <summary>
''' Asks whether to save the unsaved schedules (tabs whose title ends in "*") before they are
''' closed. ShowDialog returns Yes, No or Cancel.
''' </summary>
Public Class SListPrompt

    ''' <summary>
    ''' With all False the active tab is left out, as Close Other Schedules keeps it open.
    ''' </summary>
    Sub New(ByVal mSched As Scheduler, ByVal all As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        For Each child As Form In mSched.MdiChildren
            If child.Text.EndsWith("*") AndAlso (all OrElse child IsNot mSched.ActiveMdiChild) Then
                ListBox1.Items.Add(child.Text)
            End If
        Next
    End Sub

End Class
