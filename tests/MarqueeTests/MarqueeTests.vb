Imports System.Reflection
Imports System.Threading
Imports Marquee

''' <summary>The scrolling marquee on a form: its text moves on the timer, its speed stays within 1-10.</summary>
Public Class MarqueeTests

    ''' <summary>
    ''' Reads a private instance field, so the test can watch the scroll position and the timer.
    ''' </summary>
    Private Shared Function Field(ByVal m As ScrollingMarque, ByVal name As String) As Object
        Return GetType(ScrollingMarque).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(m)
    End Function

    <Fact>
    Public Sub Text_moves_across_the_control_as_the_timer_ticks()
        Using f As New Form()
            Dim m As New ScrollingMarque With {.MarqueeText = "Carillon", .ScrollSpeed = 1, .Width = 300}
            f.Controls.Add(m)
            f.Show()
            Dim seen As New HashSet(Of Integer)
            Dim sw As Stopwatch = Stopwatch.StartNew()
            ' Pumps messages for one second so the Forms timer can tick. More than five distinct
            ' start positions show that the text moved.
            Do While sw.ElapsedMilliseconds < 1000
                Application.DoEvents()
                seen.Add(CInt(Field(m, "startPosition")))
                Thread.Sleep(5)
            Loop
            Assert.True(seen.Count > 5, "positions seen: " & seen.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Speed_is_clamped_to_1_to_10_and_sets_the_tick_interval()
        Using m As New ScrollingMarque()
            Dim timer As Windows.Forms.Timer = Field(m, "_tmrMain")
            ' Out-of-range speeds are clamped: 0 becomes 1 and 11 becomes 10. The interval is the
            ' speed times 10 ms, so 1 gives 10, 10 gives 100 and 4 gives 40.
            m.ScrollSpeed = 0
            Assert.Equal(1, m.ScrollSpeed)
            Assert.Equal(10, timer.Interval)
            m.ScrollSpeed = 11
            Assert.Equal(10, m.ScrollSpeed)
            Assert.Equal(100, timer.Interval)
            m.ScrollSpeed = 4
            Assert.Equal(40, timer.Interval)
        End Using
    End Sub

End Class
