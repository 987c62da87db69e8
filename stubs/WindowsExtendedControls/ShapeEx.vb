' Stands in for the third-party WindowsExtendedControls library (its ShapeEx control), which
' cannot be had. Only what the lamps of RemoteControl and RecordingLibrarian use: a control that paints its circle filled
' with FillColor (at AlphaBlend opacity) and outlined with the BorderOptions pen, and is clicked
' through Control.Click. The gradient, hatch, shadow, texture and text options are accepted as
' the designer sets them (all empty there) and not drawn.
Imports System.Drawing.Drawing2D

Namespace Global.WindowsExtendedControls

    Public Enum Shapes
        Circle
    End Enum

    Public Enum Shadowpositions
        Lower_Center
    End Enum

    Public Class ShapeEx
        Inherits Control

        Private m_FillColor As Color = Color.White

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Property FillColor() As Color
            Get
                Return m_FillColor
            End Get
            Set(ByVal value As Color)
                m_FillColor = value
                Invalidate()
            End Set
        End Property

        Public Property AlphaBlend As Byte = 255
        Public Property BorderOptions As BorderProperties
        Public Property Shape As Shapes
        Public Property SmoothMode As SmoothingMode
        Public Property BackgroundTexture As Image
        Public Property GradiantOptions As GradiantProperties
        Public Property HatchOptions As HatchProperties
        Public Property ShadowOptions As ShadowProperties
        Public Property TextOptions As TextProperties

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = SmoothMode
            Dim pen As Integer = If(BorderOptions Is Nothing, 0, BorderOptions.Width)
            Dim r As New Rectangle(pen \ 2, pen \ 2, Width - pen - 1, Height - pen - 1)
            Using b As New SolidBrush(Color.FromArgb(AlphaBlend, m_FillColor))
                e.Graphics.FillEllipse(b, r)
            End Using
            If pen > 0 Then
                Using p As New Pen(BorderOptions.Color, pen)
                    e.Graphics.DrawEllipse(p, r)
                End Using
            End If
        End Sub
    End Class

    Public Class BorderProperties
        Public ReadOnly Width As Short
        Public ReadOnly Color As Color

        Public Sub New(ByVal width As Short, ByVal color As Color, ByVal flat As Boolean, ByVal dash As DashStyle, ByVal style3D As Border3DStyle, ByVal color1 As Color, ByVal color2 As Color, ByVal mode As LinearGradientMode)
            Me.Width = width
            Me.Color = color
        End Sub
    End Class

    Public Class GradiantProperties
        Public Sub New(ByVal color1 As Color, ByVal color2 As Color, ByVal mode As LinearGradientMode)
        End Sub
    End Class

    Public Class HatchProperties
        Public Sub New(ByVal foreColor As Color, ByVal backColor As Color, ByVal style As HatchStyle)
        End Sub
    End Class

    Public Class ShadowProperties
        Public Sub New(ByVal color As Color, ByVal position As Shadowpositions, ByVal depth As Short)
        End Sub
    End Class

    Public Class TextProperties
        Public Sub New(ByVal text As String, ByVal font As Font, ByVal color As Color, ByVal align As ContentAlignment)
        End Sub
    End Class

End Namespace
