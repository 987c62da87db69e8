' Shows 672 slot rectangles, each tagged with its row index in the active SchedList's ListView,
' and keeps them in step with that list. Subitem 2 of a row holds a level from 0 to 8, drawn as
' stacked blue bands. Subitem 3 holds "CHM", "STK" or something else, shown as a back color plus a
' small black glyph in the top-left 7x10 pixels. Selection lives only in the back color:
' Aquamarine, Yellow and White become DarkOliveGreen, Teal and Red when selected. Button2 writes
' the chosen level or CHM/STK value into the rows of the selected slots, redraws them and stars
' both window titles. The shared MyScheduler.ZOrder array is kept for Ctrl+Tab cycling and trimmed
' on close.
Option Strict Off
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ChmStrk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every ZOrder entry except this form into an array one element shorter, then focuses
    ''' the new first entry. It expects this form to appear exactly once. If it was the only entry,
    ''' the new array is empty and focusing index 0 throws, which the empty Catch absorbs.
    ''' </summary>
    Private Sub _FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim c As Integer
            Dim newArr(MyScheduler.ZOrder.Length - 2) As Form
            c = 0
            For i As Integer = 0 To MyScheduler.ZOrder.Length - 1
                If MyScheduler.ZOrder(i) IsNot Me Then
                    newArr(c) = MyScheduler.ZOrder(i)
                    c = c + 1
                End If
            Next i
            MyScheduler.ZOrder = newArr
            MyScheduler.ZOrder(0).Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub _KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        'The following code moves the activated winodw to the
        'end of the ZOrder stack on ctrl+tab, taking into
        'account the windows toggeling flag (flActive) - flActive
        'makes sure that the ctrl+tab loop doesn't loose track
        'of the intended end-point and thus results in an endless
        'toggle-loop.
        Try
            If MyScheduler.flActive = True Then
            Else
                ' Rotates left by one. For example, [A, B, C] becomes [B, C, A] and B gets focus.
                If e.Control AndAlso e.KeyCode = Keys.Tab Then
                    Dim tmp As Form
                    tmp = MyScheduler.ZOrder(0)
                    If MyScheduler.ZOrder.Length > 1 Then
                        For i As Integer = 0 To MyScheduler.ZOrder.Length - 2
                            MyScheduler.ZOrder(i) = MyScheduler.ZOrder(i + 1)
                        Next i
                        MyScheduler.ZOrder(MyScheduler.ZOrder.Length - 1) = tmp
                    End If
                    MyScheduler.ZOrder(0).Focus()
                End If
            End If
            MyScheduler.flActive = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each legend marker must go through Draw_CHM_STK_OFF before Draw_CHM or Draw_STK. That call
    ''' creates the bitmap when the shape has none, and the glyph routines cast the existing
    ''' BackgroundImage.
    ''' </summary>
    Private Sub ChmStrk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CBoxChmStk.SelectedIndex = 0
        CboxLevel.SelectedIndex = 5
        RadChmStk.Checked = True
        'the legend markers
        Draw_CHM_STK_OFF(rectCHM)
        Draw_CHM(rectCHM)
        Draw_CHM_STK_OFF(rectSTK)
        Draw_STK(rectSTK)
        Refresh_Timeslots()
    End Sub

    ''' <summary>
    ''' CtrlPressed is read by SlotChanger_MouseDown to decide whether a new drag keeps the current
    ''' selection.
    ''' </summary>
    Private Sub ChmStrk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyValue = Keys.ControlKey Then
            CtrlPressed = True
        End If
    End Sub

    Private Sub ChmStrk_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyValue = Keys.ControlKey Then
            CtrlPressed = False
        End If
    End Sub

    ''' <summary>
    ''' Makes one pass per slot index 0 to 671, and each pass scans every shape for the matching
    ''' tag. Levels are redrawn only when flLevels and flUpdateLevels are both true. A non-numeric
    ''' level text makes Convert.ToByte throw, and the Catch then stops the remaining slots.
    ''' </summary>
    Private Sub Set_Slots_to_Cur_Sched()
        'Var to hold the Items of the slots:
        Dim itm As ListViewItem
        Dim sr As RectangleShape

        Try
            For slotIndex As Integer = 0 To 671
                itm = CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.Items(slotIndex) 'Pointer to the item corrosponding to the current slot index
                sr = New RectangleShape 'Pointer to the rectangle
                For Each sr In ShapeContainer1.Shapes 'Scans the given container for the rectangle in question
                    If sr.Tag IsNot Nothing AndAlso sr.Tag.ToString.Trim = slotIndex.ToString.Trim Then 'Only change shape if it's tag matches the slot index
                        If flLevels = True And flUpdateLevels = True Then
                            ' Fill_Bar2 replaces the whole background bitmap, which wipes the
                            ' glyph. That is why the color and glyph step below must run after it.
                            Fill_Bar2(sr, Convert.ToByte(itm.SubItems(2).Text)) 'Set level to equal the given level from the sub item
                        End If
                        ' A selected slot stays selected but takes the selected color of its
                        ' current type. Other slots get the plain color.
                        If sr.BackColor <> Color.Red And sr.BackColor <> Color.DarkOliveGreen And sr.BackColor <> Color.Teal Then
                            Set_BackColor(sr)
                        Else
                            Set_Selected_BackColor(sr)
                        End If
                    End If
                Next
            Next
        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Without Ctrl, every selected slot is reset to its plain color before the drag starts. With
    ''' Ctrl held, the existing selection is kept and the new drag adds to it.
    ''' </summary>
    Private Sub SlotChanger_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ShapeContainer1.MouseDown
        Dim ptCur As New Point(e.X, e.Y)
        'begin selection? (diagramview)
        If ShapeContainer1.Bounds.Contains(ptCur) And blnSelMouseDown = False Then
            'init
            ptSelMouseDown = ptCur
            ptSelMouseLast = ptSelMouseDown
            'unselect
            Dim srRect As New RectangleShape
            If CtrlPressed = False Then
                For Each srRect In ShapeContainer1.Shapes
                    UnSelect_Slot(srRect)
                Next
                Me.Refresh()
            End If
            blnSelMouseDown = True
        End If
    End Sub

    ''' <summary>
    ''' Select_Slot toggles, so any slot the drag touches that was already selected (for example
    ''' under a Ctrl drag) becomes unselected.
    ''' </summary>
    Private Sub SlotChanger_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ShapeContainer1.MouseUp
        If blnSelMouseDown Then
            'end selection: (un)select every slot the dragged rectangle touches
            ptSelMouseUp = New Point(e.X, e.Y)
            rtSel = CanvasSelRectangle(ptSelMouseDown, ptSelMouseUp)
            Dim srRect As RectangleShape
            For Each srRect In ShapeContainer1.Shapes
                If rtSel.IntersectsWith(New Rectangle(srRect.Location, srRect.Size)) Then
                    Select_Slot(srRect)
                End If
            Next
            blnSelMouseDown = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles one slot. Aquamarine becomes DarkOliveGreen, Yellow becomes Teal, and any other
    ''' color becomes Red. A slot already showing a selected color is restored from its ListView
    ''' row.
    ''' </summary>
    Private Sub Select_Slot(ByVal srRect As RectangleShape)
        'select?
        If srRect.BackColor <> Color.Red And srRect.BackColor <> Color.DarkOliveGreen And srRect.BackColor <> Color.Teal Then
            If srRect.BackColor = Color.Aquamarine Then
                srRect.BackColor = Color.DarkOliveGreen
            ElseIf srRect.BackColor = Color.Yellow Then
                srRect.BackColor = Color.Teal
            Else
                srRect.BackColor = Color.Red
            End If
        Else
            Set_BackColor(srRect)
        End If
    End Sub

    ''' <summary>
    ''' Only slots showing a selected color are changed. Unselected slots keep their color and glyph
    ''' as they are.
    ''' </summary>
    Private Sub UnSelect_Slot(ByVal srRect As RectangleShape)
        If srRect.BackColor = Color.Red Or srRect.BackColor = Color.Teal Or srRect.BackColor = Color.DarkOliveGreen Then
            Set_BackColor(srRect)
        End If
    End Sub

    ''' <summary>
    ''' Parses the tag as the ListView row index, so every slot tag must be a valid integer row.
    ''' Clearing the glyph area first also guarantees a bitmap exists for the glyph routines.
    ''' </summary>
    Private Sub Set_BackColor(ByVal srRect As RectangleShape) 'Changes the backcolor of the slot based on the listview item for it
        Dim tag As Integer = CInt(srRect.Tag.ToString.Trim)
        Dim itm As ListViewItem = CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.Items(tag)
        If itm.SubItems(3).Text = "CHM" Then
            srRect.BackColor = Color.Aquamarine
            Draw_CHM_STK_OFF(srRect)
            Draw_CHM(srRect)
        ElseIf itm.SubItems(3).Text = "STK" Then
            srRect.BackColor = Color.Yellow
            Draw_CHM_STK_OFF(srRect)
            Draw_STK(srRect)
        Else
            srRect.BackColor = Color.White
            Draw_CHM_STK_OFF(srRect)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless the slot already shows a selected color. The color is recomputed from
    ''' subitem 3, so after Button2 changes CHM to STK the slot turns from DarkOliveGreen to Teal.
    ''' </summary>
    Private Sub Set_Selected_BackColor(ByVal srRect As RectangleShape)
        'This function handles BackColor settings when the shape is selected
        Dim tag As Integer = CInt(srRect.Tag.ToString.Trim)
        Dim itm As ListViewItem = CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.Items(tag)
        If srRect.BackColor = Color.Red Or srRect.BackColor = Color.DarkOliveGreen Or srRect.BackColor = Color.Teal Then
            If itm.SubItems(3).Text = "CHM" Then
                srRect.BackColor = Color.DarkOliveGreen
                Draw_CHM_STK_OFF(srRect)
                Draw_CHM(srRect)
            ElseIf itm.SubItems(3).Text = "STK" Then
                srRect.BackColor = Color.Teal
                Draw_CHM_STK_OFF(srRect)
                Draw_STK(srRect)
            Else
                srRect.BackColor = Color.Red
                Draw_CHM_STK_OFF(srRect)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Orders the two corners and widens a zero-width or zero-height span to 1. For example, (10,5)
    ''' and (10,2) give left 10, right 11, top 2, bottom 5, which is a rectangle 1 wide and 3 high.
    ''' inflateBy grows it on every side.
    ''' </summary>
    Private Function CanvasSelRectangle(ByVal Point1 As Point, ByVal Point2 As Point, _
    Optional ByVal inflateBy As Integer = 0) As Rectangle
        'calculate selection rectangle from given points

        Dim Y1, X2, Y2, X1 As Integer
        Dim rcSelection As Rectangle

        If Point1.X < Point2.X Then
            X1 = Point1.X
            X2 = Point2.X
        Else
            X1 = Point2.X
            X2 = Point1.X
        End If

        If Point1.Y < Point2.Y Then
            Y1 = Point1.Y
            Y2 = Point2.Y
        Else
            Y1 = Point2.Y
            Y2 = Point1.Y
        End If

        If X1 = X2 Then
            X2 = X2 + 1
        End If
        If Y1 = Y2 Then
            Y2 = Y2 + 1
        End If

        rcSelection = Rectangle.FromLTRB(X1, Y1, X2, Y2)
        'Inflate?
        rcSelection.Inflate(inflateBy, inflateBy)


        'return
        Return rcSelection
    End Function

    ''' <summary>
    ''' Reuses the existing bitmap in place when there is one. The shape must be at least 7 pixels
    ''' wide and 10 high, or SetPixel throws.
    ''' </summary>
    Private Sub Draw_CHM_STK_OFF(ByVal bar1 As RectangleShape)
        'Makes the old "CHM"/"STK" part of the backimage clear:
        Dim BarImage As Bitmap = Nothing
        If bar1.BackgroundImage Is Nothing Then
            BarImage = New Bitmap(bar1.Width, bar1.Height)
        Else
            BarImage = CType(bar1.BackgroundImage, Bitmap)
        End If
        For i As Integer = 0 To 6
            For j As Integer = 0 To 9
                BarImage.SetPixel(i, j, Color.Transparent)
            Next
        Next
        bar1.BackgroundImage = BarImage
    End Sub
    ''' <summary>
    ''' Needs BackgroundImage to already be a Bitmap, which Draw_CHM_STK_OFF ensures. All pixels set
    ''' fall inside the area that routine clears (x 1 to 5, y 1 to 8).
    ''' </summary>
    Private Sub Draw_CHM(ByVal bar1 As RectangleShape)
        Dim BarImage As Bitmap = CType(bar1.BackgroundImage, Bitmap)
        Dim MarkColor As Color = Color.Black

        BarImage.SetPixel(3, 1, MarkColor)
        BarImage.SetPixel(4, 1, MarkColor)
        BarImage.SetPixel(3, 2, MarkColor)
        BarImage.SetPixel(4, 2, MarkColor)
        BarImage.SetPixel(5, 2, MarkColor)
        BarImage.SetPixel(3, 3, MarkColor)
        BarImage.SetPixel(5, 3, MarkColor)
        BarImage.SetPixel(3, 4, MarkColor)
        BarImage.SetPixel(5, 4, MarkColor)
        BarImage.SetPixel(3, 5, MarkColor)
        BarImage.SetPixel(2, 6, MarkColor)
        BarImage.SetPixel(3, 6, MarkColor)
        BarImage.SetPixel(4, 6, MarkColor)
        BarImage.SetPixel(1, 7, MarkColor)
        BarImage.SetPixel(2, 7, MarkColor)
        BarImage.SetPixel(3, 7, MarkColor)
        BarImage.SetPixel(4, 7, MarkColor)
        BarImage.SetPixel(2, 8, MarkColor)
        BarImage.SetPixel(3, 8, MarkColor)
        bar1.BackgroundImage = BarImage
    End Sub

    ''' <summary>
    ''' Same precondition as Draw_CHM. Its pixels span x 2 to 5 and y 2 to 8, also within the
    ''' cleared area.
    ''' </summary>
    Private Sub Draw_STK(ByVal bar1 As RectangleShape)
        Dim BarImage As Bitmap = CType(bar1.BackgroundImage, Bitmap)
        Dim MarkColor As Color = Color.Black

        BarImage.SetPixel(2, 2, MarkColor)
        BarImage.SetPixel(3, 2, MarkColor)
        BarImage.SetPixel(4, 2, MarkColor)
        BarImage.SetPixel(5, 2, MarkColor)
        BarImage.SetPixel(2, 3, MarkColor)
        BarImage.SetPixel(3, 3, MarkColor)
        BarImage.SetPixel(4, 3, MarkColor)
        BarImage.SetPixel(5, 3, MarkColor)
        BarImage.SetPixel(2, 4, MarkColor)
        BarImage.SetPixel(3, 4, MarkColor)
        BarImage.SetPixel(4, 4, MarkColor)
        BarImage.SetPixel(5, 4, MarkColor)
        BarImage.SetPixel(3, 5, MarkColor)
        BarImage.SetPixel(4, 5, MarkColor)
        BarImage.SetPixel(3, 6, MarkColor)
        BarImage.SetPixel(4, 6, MarkColor)
        BarImage.SetPixel(3, 7, MarkColor)
        BarImage.SetPixel(4, 7, MarkColor)
        BarImage.SetPixel(3, 8, MarkColor)
        BarImage.SetPixel(4, 8, MarkColor)
        bar1.BackgroundImage = BarImage
    End Sub

    ''' <summary>
    ''' Builds a fresh bitmap, so any glyph is lost and callers must redraw it afterwards. A notch
    ''' above 8 returns with the shape unchanged, and a notch of 0 leaves the bitmap blank. spt and
    ''' ept are form fields reused here as scratch points.
    ''' </summary>
    Private Sub Fill_Bar2(ByVal bar1 As RectangleShape, ByVal notch As Byte) 'Draws the body of the slot according to the input 'notch' var
        'Down here we draw the body of the bar yeh. 8 options, 0 thru 8 * rectangle drawing / filling
        If notch > 8 Then Exit Sub

        Dim BarImage As New Bitmap(bar1.Width, bar1.Height)
        Dim gr = Graphics.FromImage(BarImage)
        Dim selR As Rectangle

        ' Band i runs from y = 50 - 5*i to y = 53 - 5*i, from x 2 to Width-2. For example, notch 3
        ' draws bands at 45-48, 40-43 and 35-38, so the level grows upward from the bottom.
        For i As Byte = 1 To notch
            Select Case i
                Case 8 '100%
                    'NOTCH-9 bar2 (fill)
                    spt.X = 2
                    spt.Y = 10
                    ept.X = bar1.Width - 2
                    ept.Y = 13
                    selR = CanvasSelRectangle(spt, ept, 0)
                    gr.DrawRectangle(Pens.Blue, selR)
                    gr.FillRectangle(Brushes.Blue, selR)
                    'NOTCH-8 bar2 (fill)
                Case 7
                    spt.X = 2
                    spt.Y = 15
                    ept.X = bar1.Width - 2
                    ept.Y = 18
                    selR = CanvasSelRectangle(spt, ept, 0)
                    gr.DrawRectangle(Pens.Blue, selR)
                    gr.FillRectangle(Brushes.Blue, selR)
                    'NOTCH-7 bar2 (fill)
                Case 6
                    spt.X = 2
                    spt.Y = 20
                    ept.X = bar1.Width - 2
                    ept.Y = 23
                    selR = CanvasSelRectangle(spt, ept, 0)
                    gr.DrawRectangle(Pens.Blue, selR)
                    gr.FillRectangle(Brushes.Blue, selR)
                    'NOTCH-6 bar2 (fill)
                Case 5
                    spt.X = 2
                    spt.Y = 25
                    ept.X = bar1.Width - 2
                    ept.Y = 28
                    selR = CanvasSelRectangle(spt, ept, 0)
                    gr.DrawRectangle(Pens.Blue, selR)
                    gr.FillRectangle(Brushes.Blue, selR)
                    'NOTCH-5 bar2 (fill)
                Case 4
                    spt.X = 2
                    spt.Y = 30
                    ept.X = bar1.Width - 2
                    ept.Y = 33
                    selR = CanvasSelRectangle(spt, ept, 0)
                    gr.DrawRectangle(Pens.Blue, selR)
                    gr.FillRectangle(Brushes.Blue, selR)
                Case 3
                    'NOTCH-4 bar2 (fill)
                    spt.X = 2
                    spt.Y = 35
                    ept.X = bar1.Width - 2
                    ept.Y = 38
                    selR = CanvasSelRectangle(spt, ept, 0)
                    gr.DrawRectangle(Pens.Blue, selR)
                    gr.FillRectangle(Brushes.Blue, selR)
                Case 2
                    'NOTCH-3 bar2 (fill)
                    spt.X = 2
                    spt.Y = 40
                    ept.X = bar1.Width - 2
                    ept.Y = 43
                    selR = CanvasSelRectangle(spt, ept, 0)
                    gr.DrawRectangle(Pens.Blue, selR)
                    gr.FillRectangle(Brushes.Blue, selR)
                Case 1
                    'NOTCH-2 bar2 (fill)
                    spt.X = 2
                    spt.Y = 45
                    ept.X = bar1.Width - 2
                    ept.Y = 48
                    selR = CanvasSelRectangle(spt, ept, 0)
                    gr.DrawRectangle(Pens.Blue, selR)
                    gr.FillRectangle(Brushes.Blue, selR)
                Case 0
                    spt.X = 0
                    spt.Y = 0
                    ept.X = bar1.Width
                    ept.Y = bar1.Height
                    selR = CanvasSelRectangle(spt, ept, 0)
                    gr.DrawRectangle(Pens.White, selR)
                    gr.FillRectangle(Brushes.White, selR)
            End Select
        Next
        gr.Dispose()
        Dim oldImage As Image = bar1.BackgroundImage
        bar1.BackgroundImage = BarImage
        ' The old image is disposed only after the new one is assigned, so the shape never holds a
        ' disposed image.
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    ''' <summary>
    ''' Selects the row and scrolls it into view. In level mode it writes the level text and redraws
    ''' the bar. Otherwise it writes the CHM/STK text, and the caller's Set_Selected_BackColor shows
    ''' the new type.
    ''' </summary>
    Private Sub Change_Bar(ByVal rect As RectangleShape, ByVal idx As Integer)
        Dim itm As ListViewItem = CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.Items(idx)
        itm.Selected = True
        itm.EnsureVisible()
        If RadLevel.Checked = True Then 'Change the level instead
            itm.SubItems(2).Text = CboxLevel.SelectedItem.ToString
            Dim level As Integer = Convert.ToByte(CboxLevel.SelectedItem.ToString)
            Fill_Bar2(rect, CByte(level))
        Else
            itm.SubItems(3).Text = CBoxChmStk.SelectedItem.ToString
        End If
        Set_Current_Tab_as_Changed()
    End Sub

    ''' <summary>
    ''' Only selected slots are touched. Each checkbox picks one position within a group of four
    ''' consecutive indices: Top is index mod 4 = 0, Left is 1, Bot is 2 and Right is 3. For
    ''' example, slot 6 gives 6 mod 4 = 2, so it changes only when DBot is checked. Slot 5 gives
    ''' (5+1) mod 4 = 2, so it belongs to DLeft.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim slot As New RectangleShape
        For Each slot In ShapeContainer1.Shapes
            If slot.BackColor = Color.Red Or slot.BackColor = Color.Teal Or slot.BackColor = Color.DarkOliveGreen Then
                Dim slotnum As Integer = CInt(slot.Tag.ToString.Trim)
                If DTop.Checked = True Then If slotnum Mod 4 = 0 Then Change_Bar(slot, slotnum)
                If DBot.Checked = True Then If slotnum Mod 4 <> 0 And slotnum Mod 2 = 0 Then Change_Bar(slot, slotnum)
                If DLeft.Checked = True Then If (slotnum + 1) Mod 4 <> 0 And (slotnum + 1) Mod 2 = 0 Then Change_Bar(slot, slotnum)
                If DRight.Checked = True Then If (slotnum + 1) Mod 4 = 0 Then Change_Bar(slot, slotnum)

                ' Runs even when no checkbox matched, so the slot stays selected with its type
                ' color refreshed.
                Set_Selected_BackColor(slot)
            End If
        Next

        ' Called once after all slots are processed, not once per slot.
        CType(MyScheduler.ActiveMdiChild, SchedList).View_Checked() 'Updates the view when done
    End Sub

    ''' <summary>
    ''' The check uses only the SchedList title, so the star is appended once to both titles.
    ''' Refresh_Timeslots later rebuilds this form's title from the SchedList title.
    ''' </summary>
    Private Sub Set_Current_Tab_as_Changed()
        If Not CType(MyScheduler.ActiveMdiChild, SchedList).Text.EndsWith("*") Then
            CType(MyScheduler.ActiveMdiChild, SchedList).Text &= "*"
            Me.Text &= "*"
        End If
    End Sub

    ''' <summary>
    ''' Clicking any of the seven labels clears the whole selection without touching levels.
    ''' </summary>
    Private Sub DayLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click, Label2.Click, Label3.Click, Label4.Click, Label5.Click, Label6.Click, Label7.Click
        Dim slot As RectangleShape
        For Each slot In ShapeContainer1.Shapes
            UnSelect_Slot(slot)
        Next
    End Sub

    ''' <summary>
    ''' Clearing flUpdateLevels makes the next refresh recolor slots without redrawing every level
    ''' bar. The enabled combo matches the mode that Change_Bar reads through RadLevel.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadChmStk.CheckedChanged, RadLevel.CheckedChanged

        flUpdateLevels = False

        If RadLevel.Checked = True Then
            CboxLevel.Enabled = True
            CBoxChmStk.Enabled = False
        Else
            CboxLevel.Enabled = False
            CBoxChmStk.Enabled = True
        End If

        ' Lets pending UI messages be handled before the 672-slot pass.
        My.Application.DoEvents()

        Refresh_Timeslots()
    End Sub

    ''' <summary>
    ''' Public entry point for resyncing with whichever SchedList is active. If no SchedList is
    ''' active the cast throws and the Catch absorbs it, and Finally re-arms flUpdateLevels either
    ''' way.
    ''' </summary>
    Public Sub Refresh_Timeslots()
        Try
            Me.Text = "Timestrikes and Levels - " & CType(MyScheduler.ActiveMdiChild, SchedList).Text
            Set_Slots_to_Cur_Sched()
        Catch ex As Exception

        Finally
            flUpdateLevels = True
        End Try
    End Sub

    ''' <summary>
    ''' A click on the form background clears the selection, the same as the day labels.
    ''' </summary>
    Private Sub ChmStrk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Dim slot As RectangleShape
        For Each slot In ShapeContainer1.Shapes
            UnSelect_Slot(slot)
        Next
    End Sub

End Class
