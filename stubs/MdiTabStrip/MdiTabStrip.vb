' Stands in for the third-party MdiTabStrip control: a strip with one tab per MDI child of the
' form it sits on (the active child's tab checked; a click activates its child) and a "+" tab
' that raises MdiNewTabClicked. Only the members the Scheduler uses.
Imports System.ComponentModel

Namespace Global.MdiTabStrip

    Public Class MdiTab
        Public ReadOnly Property Form As Form

        Public Sub New(ByVal form As Form)
            Me.Form = form
        End Sub
    End Class

    Public Class MdiTabStrip
        Inherits ToolStrip
        Implements ISupportInitialize

        Public Event MdiNewTabClicked As EventHandler
        Public Property ActiveTabFont As Font
        Public Property InactiveTabFont As Font
        Public Property MouseOverTabFont As Font
        Public Property MdiNewTabImage As Image
        Public Property MdiNewTabVisible As Boolean = True
        Public Property NewTabToolTipText As String

        Private _form As Form

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>The tab of the active MDI child; Nothing when no child is open.</summary>
        Public ReadOnly Property ActiveTab As MdiTab
            Get
                If _form Is Nothing OrElse _form.ActiveMdiChild Is Nothing Then Return Nothing
                Return New MdiTab(_form.ActiveMdiChild)
            End Get
        End Property

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If _form IsNot Nothing Then RemoveHandler _form.MdiChildActivate, AddressOf Tabs_Changed
            _form = FindForm()
            If _form IsNot Nothing Then AddHandler _form.MdiChildActivate, AddressOf Tabs_Changed
            Show_Tabs(Nothing)
        End Sub

        Private Sub Tabs_Changed(ByVal sender As Object, ByVal e As EventArgs)
            Show_Tabs(Nothing)
        End Sub

        Private Sub Child_Closed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
            Show_Tabs(CType(sender, Form))
        End Sub

        Private Sub Show_Tabs(ByVal closed As Form)
            Items.Clear()
            If _form Is Nothing OrElse Not _form.IsMdiContainer Then Return
            For Each child As Form In _form.MdiChildren
                If child Is closed Then Continue For
                Dim active As Boolean = child Is _form.ActiveMdiChild
                Dim tab As New ToolStripButton(child.Text) With {.Checked = active, .Font = If(active, ActiveTabFont, InactiveTabFont), .Tag = child}
                AddHandler tab.Click, AddressOf Tab_Click
                RemoveHandler child.TextChanged, AddressOf Tabs_Changed
                AddHandler child.TextChanged, AddressOf Tabs_Changed
                RemoveHandler child.FormClosed, AddressOf Child_Closed
                AddHandler child.FormClosed, AddressOf Child_Closed
                Items.Add(tab)
            Next
            If MdiNewTabVisible Then
                Dim newTab As New ToolStripButton("+", MdiNewTabImage) With {.ToolTipText = NewTabToolTipText}
                AddHandler newTab.Click, AddressOf NewTab_Click
                Items.Add(newTab)
            End If
        End Sub

        Private Sub Tab_Click(ByVal sender As Object, ByVal e As EventArgs)
            CType(CType(sender, ToolStripButton).Tag, Form).Activate()
        End Sub

        Private Sub NewTab_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent MdiNewTabClicked(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
