' Stands in for the third-party ListViewEx control, which cannot be had. Only what
' RecordingLibrarian and SDTitleLoader use: a ListView whose cells are edited in place.
' A click on a cell raises SubItemClicked; StartEditing raises SubItemBeginEditing and lays the
' given editor control, on the list's parent, over the cell with the cell's text; Enter or
' leaving the editor raises SubItemEndEditing and writes its DisplayText into the cell, Escape
' drops the edit; after Enter or Escape the list has the focus again.
Namespace Global.ListViewEx

    Public Class SubItemEventArgs
        Inherits EventArgs

        Public ReadOnly Item As ListViewItem
        Public ReadOnly SubItem As Integer

        Public Sub New(ByVal item As ListViewItem, ByVal subItem As Integer)
            Me.Item = item
            Me.SubItem = subItem
        End Sub
    End Class

    Public Class SubItemEndEditingEventArgs
        Inherits SubItemEventArgs

        Public DisplayText As String

        Public Sub New(ByVal item As ListViewItem, ByVal subItem As Integer, ByVal displayText As String)
            MyBase.New(item, subItem)
            Me.DisplayText = displayText
        End Sub
    End Class

    Public Class ListViewEx
        Inherits ListView

        Public Event SubItemClicked(ByVal sender As Object, ByVal e As SubItemEventArgs)
        Public Event SubItemBeginEditing(ByVal sender As Object, ByVal e As SubItemEventArgs)
        Public Event SubItemEndEditing(ByVal sender As Object, ByVal e As SubItemEndEditingEventArgs)

        Private editor As Control
        Private editItem As ListViewItem
        Private editSubItem As Integer

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim hit As ListViewHitTestInfo = HitTest(e.Location)
            If hit.Item IsNot Nothing AndAlso hit.SubItem IsNot Nothing Then
                RaiseEvent SubItemClicked(Me, New SubItemEventArgs(hit.Item, hit.Item.SubItems.IndexOf(hit.SubItem)))
            End If
        End Sub

        Public Sub StartEditing(ByVal c As Control, ByVal item As ListViewItem, ByVal subItem As Integer)
            RaiseEvent SubItemBeginEditing(Me, New SubItemEventArgs(item, subItem))
            Dim cell As Rectangle = item.SubItems(subItem).Bounds
            If subItem = 0 Then cell.Width = Columns(0).Width
            editor = c
            editItem = item
            editSubItem = subItem
            c.Parent = Parent
            c.Bounds = Parent.RectangleToClient(RectangleToScreen(cell))
            c.Text = item.SubItems(subItem).Text
            c.Visible = True
            c.BringToFront()
            c.Focus()
            AddHandler c.Leave, AddressOf Editor_Leave
            AddHandler c.KeyPress, AddressOf Editor_KeyPress
        End Sub

        Private Sub Editor_Leave(ByVal sender As Object, ByVal e As EventArgs)
            EndEditing(True)
        End Sub

        Private Sub Editor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            If e.KeyChar = ChrW(Keys.Return) Then
                e.Handled = True
                EndEditing(True)
                Focus()
            ElseIf e.KeyChar = ChrW(Keys.Escape) Then
                e.Handled = True
                EndEditing(False)
                Focus()
            End If
        End Sub

        Private Sub EndEditing(ByVal accept As Boolean)
            If editor Is Nothing Then Exit Sub
            Dim c As Control = editor
            editor = Nothing
            RemoveHandler c.Leave, AddressOf Editor_Leave
            RemoveHandler c.KeyPress, AddressOf Editor_KeyPress
            If accept Then
                Dim e As New SubItemEndEditingEventArgs(editItem, editSubItem, c.Text)
                RaiseEvent SubItemEndEditing(Me, e)
                editItem.SubItems(editSubItem).Text = e.DisplayText
            End If
            c.Visible = False
        End Sub

    End Class

End Namespace
