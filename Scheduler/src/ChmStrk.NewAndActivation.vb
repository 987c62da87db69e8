' Snapshots the shape area from the screen into a bitmap on the first activation, then paints that
' bitmap on every repaint. It also keeps the scheduler's shared ZOrder array with the most
' recently activated form at index 0. The constructor inserts the form at the front, and each
' activation moves it back to the front.
Option Strict On

Partial Public Class ChmStrk
    Inherits System.Windows.Forms.Form

    Dim pSelPen As New Pen(Color.Black)
    Dim BarPen As New Pen(Color.Black)
    Dim mdown As Boolean = False
    Dim CtrlPressed As Boolean = False
    Private spt As New Point()
    Private ept As New Point()
    Private flLevels As Boolean = True
    Private flUpdateLevels As Boolean = True
    Public Sub New(ByVal tSched As Scheduler)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyScheduler = tSched
        ' Grows the array by one and moves the former front form into the new last slot, so this
        ' form can take slot 0; for example, [A,B] becomes [this,B,A].
        ReDim Preserve MyScheduler.ZOrder(MyScheduler.ZOrder.Length)
        MyScheduler.ZOrder(MyScheduler.ZOrder.Length - 1) = MyScheduler.ZOrder(0)
        MyScheduler.ZOrder(0) = Me

    End Sub
    Private Sub Form_to_Bitmap()
        b1 = New Bitmap(ShapeContainer1.Width, ShapeContainer1.Height, ShapeContainer1.CreateGraphics)
        g1 = Graphics.FromImage(b1)
        Dim skrn As Size
        skrn.Width = ShapeContainer1.Width
        skrn.Height = ShapeContainer1.Height
        Dim srcPoint As Point = New Point(ShapeContainer1.Bounds.X, ShapeContainer1.Bounds.Y)
        Dim dstPoint As Point = ShapeContainer1.PointToScreen(srcPoint)

        ' Copies the pixels currently shown on screen at the container's screen position into b1.
        g1.CopyFromScreen(dstPoint, Point.Empty, skrn)

        Dim i As Integer
        For i = 0 To ShapeContainer1.Shapes.Count - 1
            Dim sh = CType(ShapeContainer1.Shapes(0), PowerPacks.RectangleShape)
            sh.SendToBack()
        Next

        ShapeContainer1.BackgroundImage = b1

        ShapeContainer1.BackgroundImageLayout = ImageLayout.Stretch

    End Sub
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' A Static local keeps its value across calls, so the snapshot is taken only on the first
        ' activation.
        Static b As Boolean = False
        If b = False Then
            Form_to_Bitmap()
            b = True
        End If
    End Sub

    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ShapeContainer1.Paint
        ' b1 is assigned only in Form_to_Bitmap, on the first activation; paints before it have
        ' nothing to draw.
        If b1 IsNot Nothing Then e.Graphics.DrawImage(b1, 0, 0)
    End Sub
    ''' <summary>
    ''' Rebuilds ZOrder with this form first and the others in their previous relative order; for
    ''' example, [A,this,B] becomes [this,A,B].
    ''' </summary>
    Private Sub _Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim i As Integer
        Dim j As Integer
        Dim newOrder() As Form
        Try
            If MyScheduler.ZOrder.Length > 1 Then


                ReDim newOrder(MyScheduler.ZOrder.Length - 1)

                newOrder(0) = Me
                j = 1
                ' If this form is absent, j runs past newOrder's end, and the swallowed exception
                ' leaves ZOrder unassigned and unchanged.
                For i = 0 To MyScheduler.ZOrder.Length - 1
                    If MyScheduler.ZOrder(i) Is Me Then
                    Else
                        newOrder(j) = MyScheduler.ZOrder(i)
                        j += 1
                    End If
                Next
                MyScheduler.ZOrder = newOrder
                MyScheduler.ZOrder(0).Focus()

            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
