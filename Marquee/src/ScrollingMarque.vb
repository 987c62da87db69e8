' A user control that bounces its text around the control, both left to right and top to bottom,
' and can draw a shadow behind it. A timer moves the text sideways one pixel per tick and then
' invalidates the control. Each paint measures the text into marqueetextW, which the timer handler
' reads to find the right edge. Each paint also moves the text one pixel up or down, so the
' vertical motion follows the number of repaints rather than the timer alone.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class ScrollingMarque
  Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'Required by the Windows Form Designer
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        tmrMain.Interval = m_ScrollSpeed * 10
        ' The handler is attached here by hand rather than through Handles.
        AddHandler Me.Paint, AddressOf OnPaint
    End Sub

    ''' <summary>
    ''' This is the left edge of the text in pixels. The timer moves it, and the paint handler keeps
    ''' it between 0 and Width minus the text width.
    ''' </summary>
    Private startPosition As Integer = 0
  Private marqueetextW As Integer = 0
  Private m_MarqueeText As String
  Private m_ScrollSpeed As Integer = 5
  Private m_TextShadow As Boolean = True
  Private m_ShadowColor As System.Drawing.Color = System.Drawing.Color.White


  <System.ComponentModel.Description("Gets/Sets the text that scrolls accross the marquee.")> _
  Public Property MarqueeText() As String
    Get
      Return m_MarqueeText
    End Get
    Set(ByVal Value As String)
      m_MarqueeText = Value
      Invalidate()
    End Set
  End Property

  <System.ComponentModel.Description("Gets/Sets the scroll speed of the control. Values can be from 1 to 10.")> _
  Public Property ScrollSpeed() As Integer
    Get
      Return (m_ScrollSpeed)
    End Get
    Set(ByVal Value As Integer)
      ' The value is clamped to 1 through 10, so the interval is 10 to 100 ms. A higher value
      ' gives a longer interval and therefore slower movement.
      If Value < 1 Then
        m_ScrollSpeed = 1
      ElseIf Value > 10 Then
        m_ScrollSpeed = 10
      Else
        m_ScrollSpeed = Value
      End If
      'Set the timer's interval.
      tmrMain.Interval = m_ScrollSpeed * 10
      Invalidate()
    End Set
  End Property

  <System.ComponentModel.Description("Boolean property that determines if the text will have a shadow.")> _
  Public Property TextShadow() As Boolean
    Get
      Return m_TextShadow
    End Get
    Set(ByVal Value As Boolean)
      m_TextShadow = Value
      Invalidate()
    End Set
  End Property

  <System.ComponentModel.Description("Gets/Sets the color of the shadow text.")> _
  Public Property ShadowColor() As System.Drawing.Color
    Get
      Return m_ShadowColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      m_ShadowColor = Value
      Invalidate()
    End Set
  End Property

  Private Sub ScrollingMarque_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Double buffering and painting only in WM_PAINT stop the text from flickering at each
    ' timer-driven repaint.
    SetStyle(ControlStyles.AllPaintingInWmPaint Or _
        ControlStyles.DoubleBuffer Or _
        ControlStyles.ResizeRedraw Or _
        ControlStyles.UserPaint, True)
  End Sub

  Private Sub OnPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
    Dim localString As String = m_MarqueeText
    Dim newGraphic As Graphics
    Dim topPos As Integer = 0
    ' These Static values keep the vertical position and direction between paints. They are
    ' separate from the Reversed in tmrMain_Tick.
    Static heightPos As Integer
    Static Reversed As Boolean

    newGraphic = e.Graphics

    newGraphic.SmoothingMode = SmoothingMode.HighQuality

    'Get the actual width/length of the string as displayed to the form (mostly for centering text)
    Dim markeetextSize As System.Drawing.SizeF
    markeetextSize = newGraphic.MeasureString(m_MarqueeText, Me.Font)
    marqueetextW = CInt(markeetextSize.Width)

    If heightPos > Me.Height Then
        heightPos = 0
    End If
    If heightPos < 0 Then
        heightPos = 0
    End If

    ' When the text is wider than the control, the limit is negative, so the position is reset to
    ' 0 on every paint.
    If startPosition > (me.Width - marqueetextW) Then
      startPosition = 0
    End If
    If startPosition < 0 Then
      startPosition = 0
    End If

    ' The text is drawn at the position from before this paint's step.
    topPos = 0 + heightPos

    ' For example, with Height 40 and a text height of 15, heightPos rises 0 to 25. At 25 the
    ' direction flips, and it falls back to 0, where it rises again.
    If heightPos = 0 Then
        Reversed = False
        heightPos = heightPos + 1
    Else
        If Reversed = False And heightPos < Me.Height - markeetextSize.Height Then
            heightPos = heightPos + 1
        Else
            If Reversed = True And heightPos < 0 Then
                heightPos = heightPos - 1
            Else
                Reversed = True
                heightPos = heightPos - 1
            End If
        End If
    End If

    'Render the shadow text (if enabled)
    If m_TextShadow = True Then
        Using shadowBrush As New System.Drawing.SolidBrush(m_ShadowColor)
            ' The shadow is drawn first, 3 pixels up and left, so the main text covers most of it.
            newGraphic.DrawString(m_MarqueeText, Me.Font, shadowBrush, startPosition - 3, topPos - 3)
        End Using
    End If

    'Render the primary text
    Using textBrush As New System.Drawing.SolidBrush(Me.ForeColor)
        newGraphic.DrawString(m_MarqueeText, Me.Font, textBrush, startPosition, topPos)
    End Using
  End Sub

    Private Sub tmrMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMain.Tick
        Static Reversed As Boolean

        ' For example, with Width 200 and a text width of 50, the limit is 150. The position
        ' climbs 0 to 150, flips and steps back to 0, then moves forward again.
        If Reversed = False And startPosition = (Me.Width - marqueetextW) Then
            Reversed = True
            startPosition = startPosition - 1
            ElseIf Reversed = False And startPosition < (Me.Width - marqueetextW) Then
            startPosition = startPosition + 1
        Else
            If Reversed = True And startPosition > 0 Then
                startPosition = startPosition - 1
            Else
                Reversed = False
                startPosition = startPosition + 1
            End If
        End If

        ' Each tick repaints the control, which also steps the vertical bounce.
        Invalidate()
    End Sub

    Private Sub ScrollingMarque_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Invalidate()
    End Sub

    Private Sub ScrollingMarque_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Invalidate()
    End Sub

End Class
