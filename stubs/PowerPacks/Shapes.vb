' Stands in for the Visual Basic Power Packs shapes (Microsoft.VisualBasic.PowerPacks), which
' cannot be had here: a ShapeContainer control that draws the RectangleShapes it holds and
' raises Click on the shape under the mouse. Only the members the Scheduler's ChmStrk uses.
Imports System.ComponentModel

Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public Enum BackStyle
        Transparent
        Opaque
    End Enum

    Public MustInherit Class Shape
        Inherits Component

        Friend Parent As ShapeContainer
        Public Property Name As String
        Public Property Tag As Object
        Public Event Click As EventHandler

        ''' <summary>Draws this shape behind all the others in its container.</summary>
        Public Sub SendToBack()
            If Parent IsNot Nothing Then Parent.Shapes.MoveToBack(Me)
        End Sub

        Friend Sub OnClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend MustOverride Function Contains(ByVal pt As Point) As Boolean
        Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    Public Class RectangleShape
        Inherits Shape

        Private _bounds As New Rectangle(0, 0, 75, 23)
        Private _backColor As Color = SystemColors.Control
        Private _backStyle As BackStyle = BackStyle.Transparent
        Private _borderColor As Color = SystemColors.WindowText
        Private _backgroundImage As Image

        Public Property Location As Point
            Get
                Return _bounds.Location
            End Get
            Set(ByVal value As Point)
                Changed()
                _bounds.Location = value
                Changed()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _bounds.Size
            End Get
            Set(ByVal value As Size)
                Changed()
                _bounds.Size = value
                Changed()
            End Set
        End Property

        ''' <summary>
        ''' Width and Height are read-only in this stub and can change only through Size. A Power
        ''' Packs RectangleShape lets both be set directly.
        ''' </summary>
        Public ReadOnly Property Width As Integer
            Get
                Return _bounds.Width
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Return _bounds.Height
            End Get
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        Public Property BackStyle As BackStyle
            Get
                Return _backStyle
            End Get
            Set(ByVal value As BackStyle)
                _backStyle = value
                Changed()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                _borderColor = value
                Changed()
            End Set
        End Property

        Public Property BackgroundImage As Image
            Get
                Return _backgroundImage
            End Get
            Set(ByVal value As Image)
                _backgroundImage = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If Parent IsNot Nothing Then Parent.Invalidate(_bounds)
        End Sub

        Friend Overrides Function Contains(ByVal pt As Point) As Boolean
            Return _bounds.Contains(pt)
        End Function

        Friend Overrides Sub Draw(ByVal g As Graphics)
            If _backStyle = BackStyle.Opaque Then
                Using b As New SolidBrush(_backColor)
                    g.FillRectangle(b, _bounds)
                End Using
            End If
            If _backgroundImage IsNot Nothing Then g.DrawImage(_backgroundImage, _bounds)
            ' The border is always one pixel wide here, whatever the shape. In Power Packs it is
            ' drawn BorderWidth pixels wide, which defaults to 1.
            Using p As New Pen(_borderColor)
                g.DrawRectangle(p, _bounds.X, _bounds.Y, _bounds.Width - 1, _bounds.Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>The shapes of a container; index 0 is drawn on top.</summary>
    Public Class ShapeCollection
        Implements IEnumerable

        Private ReadOnly _owner As ShapeContainer
        Private ReadOnly _list As New List(Of Shape)

        Friend Sub New(ByVal owner As ShapeContainer)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes() As Shape)
            For Each s As Shape In shapes
                s.Parent = _owner
                _list.Add(s)
            Next
            _owner.Invalidate()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Shape
            Get
                Return _list(index)
            End Get
        End Property

        Friend Sub MoveToBack(ByVal s As Shape)
            _list.Remove(s)
            _list.Add(s)
            _owner.Invalidate()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class ShapeContainer
        Inherits UserControl

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            DoubleBuffered = True
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i As Integer = Shapes.Count - 1 To 0 Step -1
                Shapes(i).Draw(e.Graphics)
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For Each s As Shape In Shapes
                If s.Contains(e.Location) Then
                    s.OnClick()
                    Exit For
                End If
            Next
        End Sub
    End Class

End Namespace
