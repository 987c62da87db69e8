' Keypad and display logic for the remote-control form. Keyboard keys and on-screen buttons become
' one-character key codes that Ready_Key queues in Key_Buf; Send_Key passes the oldest code to
' MyMillCom and shifts the rest down. Set_Display copies the device's 40-character display string
' and light states into two sets of labels and shapes. The keypad buttons can also be dragged to
' another cell of TableLayoutPanel2. MouseDown stores the button in buttonDown and starts Timer1,
' a tick lifts it onto the form, MouseMove makes it follow the cursor, and MouseUp calls
' Move_Buttons to swap cells.
Imports MillCom
Imports System
Imports System.Windows.Forms
Imports System.Threading
Imports Globals.MyGlobals

Partial Public Class RemoteControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set_Display fills this from My.Settings.DisplayRate.
    ''' </summary>
    Dim SleepDelay As Integer = 0
    Dim KeyDebounce As Integer = 0
    Private flExiting = False
    Dim flSendKey As Boolean = False
    ''' <summary>
    ''' Six slots, indices 0 to 5, used as a first-in first-out queue; keybuflength counts the
    ''' filled slots starting at index 0.
    ''' </summary>
    Dim Key_Buf(5) As String
    Dim keybuflength As Integer = 0
    Dim fl_out As Boolean = False
    Dim fl_in As Boolean = False
    ''' <summary>
    ''' True while a button is lifted out of TableLayoutPanel2 and being dragged; Timer1_Tick sets
    ''' it and Move_Buttons clears it.
    ''' </summary>
    Dim flMDown As Boolean = False
    ''' <summary>
    ''' scol and srow hold the dragged button's original cell; tcol and trow hold the cell of the
    ''' button under the cursor during a move.
    ''' </summary>
    Dim scol As Integer = 0
    Dim srow As Integer = 0
    Dim tcol As Integer = 0
    Dim trow As Integer = 0
    ''' <summary>
    ''' Set by Buttons_MouseMove so that later Timer1 ticks only reposition the dragged button.
    ''' </summary>
    Dim flButtonMove As Boolean = False

    ''' <summary>
    ''' If called off the UI thread, it re-invokes itself through Invoke and blocks until the UI
    ''' thread has run it. DisplayString must hold at least 40 characters: characters 0–19 go to
    ''' Label1 and Label5, and 20–39 go to Label2 and Label6.
    ''' </summary>
    Private Sub Set_Display()
        If Me.InvokeRequired Then
            Dim d As New Set_Display_Delegate(AddressOf Set_Display)
            Me.Invoke(d)
        Else
            Try
                Dim Compare_String As String = MyMillCom.DisplayString.Substring(0, 20)
                Label1.Text = MyMillCom.DisplayString.Substring(0, 20)
                Label2.Text = MyMillCom.DisplayString.Substring(20, 20)
                Label5.Text = MyMillCom.DisplayString.Substring(0, 20)
                Label6.Text = MyMillCom.DisplayString.Substring(20, 20)


                ' Each light is drawn on two shapes, yellow when on and a dim olive ARGB(64,64,0)
                ' when off.
                If MyMillCom.DisplayOutsideLight = True Then
                    OutsideLight.FillColor = Color.Yellow
                    ShapeEx7.FillColor = Color.Yellow
                Else
                    OutsideLight.FillColor = Color.FromArgb(64, 64, 0)
                    ShapeEx7.FillColor = Color.FromArgb(64, 64, 0)
                End If


                If MyMillCom.DisplayInsideLight = True Then
                    InsideLight.FillColor = Color.Yellow
                    ShapeEx8.FillColor = Color.Yellow
                Else
                    InsideLight.FillColor = Color.FromArgb(64, 64, 0)
                    ShapeEx8.FillColor = Color.FromArgb(64, 64, 0)
                End If
                ' Refreshes MyMillCom.DeviceStatus before it is tested below.
                MyMillCom.Set_Device_Status()
                ' Label1 was just given exactly 20 characters, so taking the first 16 stays in
                ' range; "System Resetting" is 16 characters long.
                If Label1.Text.Substring(0, 16) = "System Resetting" Then
                    SleepDelay = My.Settings.DisplayRate
                ElseIf MyMillCom.DeviceStatus = "Playing" Then
                    SleepDelay = My.Settings.DisplayRate
                Else
                    SleepDelay = My.Settings.DisplayRate
                End If

                ' Pauses for 100 ms on the thread running this branch, which is the UI thread.
                System.Threading.Thread.Sleep(100)



            Catch ex As Exception
                ' Writes the same substrings to the labels again, then rethrows the exception to
                ' the caller.
                Label1.Text = MyMillCom.DisplayString.Substring(0, 20)
                Label2.Text = MyMillCom.DisplayString.Substring(20, 20)
                Label5.Text = MyMillCom.DisplayString.Substring(0, 20)
                Label6.Text = MyMillCom.DisplayString.Substring(20, 20)
                Throw ex
            End Try


        End If
    End Sub


    Private Sub RemoteControl_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            If e.KeyValue = Keys.Enter Then
                CMD_Enter_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.End Then
                Me.Close()
                Exit Sub
            ElseIf e.KeyValue = Keys.Escape Then
                CMD_ESC_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.Up Then
                CMD_Up_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.Down Then
                CMD_Down_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.Left Then
                CMD_Left_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.Right Then
                CMD_Right_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.F1 Then
                CMD_1_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.F2 Then
                CMD_2_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.F3 Then
                CMD_3_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.F4 Then
                CMD_4_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.F5 Then
                CMD_5_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.F6 Then
                CMD_6_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.F7 Then
                CMD_7_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.F8 Then
                CMD_8_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D0 Or e.KeyValue = CInt(Keys.NumPad0) Then
                CMD_0_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D1 Or e.KeyValue = CInt(Keys.NumPad1) Then
                CMD_1_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D2 Or e.KeyValue = CInt(Keys.NumPad2) Then
                CMD_2_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D3 Or e.KeyValue = CInt(Keys.NumPad3) Then
                CMD_3_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D4 Or e.KeyValue = CInt(Keys.NumPad4) Then
                CMD_4_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D5 Or e.KeyValue = CInt(Keys.NumPad5) Then
                CMD_5_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D6 Or e.KeyValue = CInt(Keys.NumPad6) Then
                CMD_6_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D7 Or e.KeyValue = CInt(Keys.NumPad7) Then
                CMD_7_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D8 Or e.KeyValue = CInt(Keys.NumPad8) Then
                CMD_8_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.D9 Or e.KeyValue = CInt(Keys.NumPad9) Then
                CMD_9_Click(sender, e)
                Exit Sub
            ElseIf e.KeyValue = Keys.O Then
                fl_out = True
                Exit Sub
            ElseIf e.KeyValue = Keys.I Then
                fl_in = True
                Exit Sub
            ElseIf e.KeyValue = Keys.F Then

                ' RemoteControl_Click gets Nothing for both sender and event args.
                Dim sender1 As System.Object = Nothing
                Dim e1 As System.EventArgs = Nothing
                RemoteControl_Click(sender1, e1)
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a code only when a device handle is open and the queue is below Key_Buf_MAX_Length;
    ''' otherwise the key is silently dropped. Finally always moves focus to Button29 and then
    ''' CMD_Hidden, so no keypad button keeps focus.
    ''' </summary>
    Private Sub Ready_Key(ByVal key As String)
        Try

            If MyMillCom.DeviceHandle <> 0 Then
                ' Key_Buf_MAX_Length must be at most 6, the array's slot count, for the write to
                ' stay in range.
                If keybuflength < Key_Buf_MAX_Length Then
                    Key_Buf(keybuflength) = key
                    keybuflength += 1 ' Increment key buffer length
                End If
            End If
        Catch ex As Exception
        Finally
            Me.Button29.Focus()
            Me.CMD_Hidden.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Sends Key_Buf(0) to the device and then shifts the queue. For example, with "1","E" and
    ''' length 2, it sends "1" and leaves "E" with length 1. If Send_KeyPressed throws, the
    ''' exception is swallowed before the shift, so the same key stays at the head.
    ''' </summary>
    Private Sub Send_Key()
        Dim i As Integer

        Try
            If MyMillCom.DeviceHandle <> 0 Then
                MyMillCom.Send_KeyPressed(Key_Buf(0)) 'send first key from buffer
                ' Copies slot i+1 into slot i for i from 0 to 4; the highest index read is 5, the
                ' last slot.
                For i = 0 To 4
                    Key_Buf(i) = Key_Buf(i + 1)  'move buffer down 1
                Next
                ' Slot 5 has no successor, so it is cleared rather than left as a duplicate of
                ' slot 4.
                Key_Buf(5) = Nothing
                keybuflength -= 1
            End If
        Catch EX As Exception
        Finally

        End Try


    End Sub

    ''' <summary>
    ''' Each digit handler serves a CMD_n control and its Buttonn twin, and queues that digit's
    ''' character.
    ''' </summary>
    Private Sub CMD_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_1.Click, Button1.Click
        Ready_Key("1")
    End Sub

    Private Sub CMD_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_2.Click, Button2.Click
        Ready_Key("2")
    End Sub

    Private Sub CMD_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_3.Click, Button3.Click
        Ready_Key("3")
    End Sub

    Private Sub CMD_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_4.Click, Button4.Click
        Ready_Key("4")
    End Sub

    Private Sub CMD_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_5.Click, Button5.Click
        Ready_Key("5")
    End Sub

    Private Sub CMD_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_6.Click, Button6.Click
        Ready_Key("6")
    End Sub

    Private Sub CMD_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_7.Click, Button7.Click
        Ready_Key("7")
    End Sub

    Private Sub CMD_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_8.Click, Button8.Click
        Ready_Key("8")
    End Sub

    Private Sub CMD_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_9.Click, Button9.Click
        Ready_Key("9")
    End Sub

    Private Sub CMD_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_0.Click, Button10.Click
        Ready_Key("0")
    End Sub

    ''' <summary>
    ''' ESC queues "C", Enter queues "E", and the arrows queue "U", "D", "L" and "R"; these letters
    ''' are what Send_Key hands to the device.
    ''' </summary>
    Private Sub CMD_ESC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_ESC.Click, Button11.Click
        Ready_Key("C")
    End Sub

    Private Sub CMD_Enter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_Enter.Click, Button12.Click
        Ready_Key("E")
    End Sub

    Private Sub CMD_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_Up.Click, Button13.Click
        Ready_Key("U")

    End Sub


    Private Sub CMD_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_Down.Click, Button14.Click
        Ready_Key("D")

    End Sub

    Private Sub CMD_Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_Left.Click, Button15.Click

        Ready_Key("L")

    End Sub

    Private Sub CMD_Right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_Right.Click, Button16.Click
        Ready_Key("R")

    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutRC.ShowDialog()
    End Sub

    Private Sub HelpTopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTopicsToolStripMenuItem.Click
        Try

            ' Opens the help file at the path relative to the startup folder on topic "860"; any
            ' failure is shown in a message box instead of propagating.
            Help.ShowHelp(Me, Application.StartupPath & HelpFilePath, HelpNavigator.TopicId, "860")
        Catch EX As Exception
            Windows.Forms.MessageBox.Show(EX.Message, "Management Suite", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the designer setup first, then stores the communication object and the suite object
    ''' that the rest of the form reads through MyMillCom and MyMillSuite.
    ''' </summary>
    Public Sub New(ByVal millcom As MILLENNIUMCOM, ByVal msuite As Object)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyMillCom = millcom
        MyMillSuite = msuite

    End Sub

    Private Sub RemoteControl_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LostFocus

    End Sub

    ''' <summary>
    ''' After the modal options dialog closes, focus goes back to this form and PictureBox1.
    ''' </summary>
    Private Sub AdToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdToolStripMenuItem.Click
        Dim optionsDialog As New AdvOptions
        optionsDialog.ShowDialog()
        Me.Focus()
        PictureBox1.Focus()

    End Sub

    Private Sub RemoteControl_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

    End Sub

    Private Sub RemoteControl_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

    End Sub

    Private Sub RemoteControl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    ''' <summary>
    ''' Any keypad button that gains focus passes it straight to CMD_Hidden, the same target
    ''' Ready_Key ends on.
    ''' </summary>
    Private Sub CMD_Buttons_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_1.GotFocus, CMD_2.GotFocus, CMD_3.GotFocus, CMD_4.GotFocus, CMD_5.GotFocus, CMD_6.GotFocus, CMD_7.GotFocus, CMD_8.GotFocus, CMD_9.GotFocus, CMD_0.GotFocus, CMD_ESC.GotFocus, CMD_Enter.GotFocus, CMD_Up.GotFocus, CMD_Down.GotFocus, CMD_Right.GotFocus, CMD_Left.GotFocus
        Me.CMD_Hidden.Focus()
    End Sub

    Private Sub OutsideLight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutsideLight.Click, ShapeEx7.Click
        fl_out = True
    End Sub

    Private Sub InsideLight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsideLight.Click, ShapeEx8.Click
        fl_in = True
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click, Label8.Click
        fl_in = True
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click, Label3.Click
        fl_out = True
    End Sub

    ''' <summary>
    ''' Flips the saved ShowWinPanel setting, then Show_Display lays the form out again for the new
    ''' value.
    ''' </summary>
    Private Sub SwitchToWindowModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwitchToWindowModeToolStripMenuItem.Click
        My.Settings.ShowWinPanel = Not My.Settings.ShowWinPanel
        Show_Display()

    End Sub

    ''' <summary>
    ''' Only records the pressed button and starts Timer1; the tick decides whether a drag begins.
    ''' The spare buttons 17–28 share this handler so they behave like the rest once shown.
    ''' </summary>
    Private Sub Buttons_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button28.MouseDown, Button26.MouseDown, Button24.MouseDown, Button22.MouseDown, Button2.MouseDown, Button3.MouseDown, Button4.MouseDown, Button5.MouseDown, Button6.MouseDown, Button7.MouseDown, Button8.MouseDown, Button9.MouseDown, Button10.MouseDown, Button1.MouseDown, Button11.MouseDown, Button12.MouseDown, Button13.MouseDown, Button14.MouseDown, Button15.MouseDown, Button16.MouseDown, Button17.MouseDown, Button18.MouseDown, Button19.MouseDown, Button20.MouseDown, Button21.MouseDown, Button23.MouseDown, Button25.MouseDown, Button27.MouseDown
        buttonDown = sender
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Acts only during a drag. It centres the button on the cursor in form coordinates. For a
    ''' 60×40 button with the cursor at (200,150), the location becomes (170,130), with the halves
    ''' rounded back to Integer. It then converts the cursor to TableLayoutPanel2 coordinates,
    ''' raises the button under it to Standard style, and records that button's cell.
    ''' </summary>
    Private Sub Buttons_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button28.MouseMove, Button26.MouseMove, Button24.MouseMove, Button22.MouseMove, Button2.MouseMove, Button3.MouseMove, Button4.MouseMove, Button5.MouseMove, Button6.MouseMove, Button7.MouseMove, Button8.MouseMove, Button9.MouseMove, Button10.MouseMove, Button1.MouseMove, Button11.MouseMove, Button12.MouseMove, Button13.MouseMove, Button14.MouseMove, Button15.MouseMove, Button16.MouseMove, Button17.MouseMove, Button18.MouseMove, Button19.MouseMove, Button20.MouseMove, Button21.MouseMove, Button23.MouseMove, Button25.MouseMove, Button27.MouseMove
        Dim p As Point
        Dim lb As Control
        Dim l As Point

        If flMDown = True Then
            p = Me.PointToClient(Cursor.Position)
            l = New Point(p.X - CType(sender, Button).Width / 2, p.Y - CType(sender, Button).Height / 2)
            CType(sender, Button).Location = l
            Me.Refresh()

            p = Me.TableLayoutPanel2.PointToClient(Cursor.Position)
            For Each lb In Me.TableLayoutPanel2.Controls
                If TypeOf lb Is Button Then
                    ' The dragged button is kept flat so it never shows as its own drop target.
                    If Not lb Is sender Then
                        If lb.Bounds.Contains(p) = True Then
                            CType(lb, Button).FlatStyle = FlatStyle.Standard
                            tcol = Me.TableLayoutPanel2.GetColumn(lb)
                            trow = Me.TableLayoutPanel2.GetRow(lb)
                        Else
                            CType(lb, Button).FlatStyle = FlatStyle.Flat
                        End If
                    Else
                        CType(lb, Button).FlatStyle = FlatStyle.Flat
                    End If
                End If
            Next
            ' Marks that the cursor moved during the drag; Timer1_Tick then only keeps the button
            ' under the cursor.
            flButtonMove = True

        End If
    End Sub
    ''' <summary>
    ''' Stops the timer and clears the move flag on every release; only a release during an active
    ''' drag drops the button through Move_Buttons.
    ''' </summary>
    Private Sub Buttons_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button28.MouseUp, Button26.MouseUp, Button24.MouseUp, Button22.MouseUp, Button2.MouseUp, Button3.MouseUp, Button4.MouseUp, Button5.MouseUp, Button6.MouseUp, Button7.MouseUp, Button8.MouseUp, Button9.MouseUp, Button10.MouseUp, Button1.MouseUp, Button11.MouseUp, Button12.MouseUp, Button13.MouseUp, Button14.MouseUp, Button15.MouseUp, Button16.MouseUp, Button17.MouseUp, Button18.MouseUp, Button19.MouseUp, Button20.MouseUp, Button21.MouseUp, Button23.MouseUp, Button25.MouseUp, Button27.MouseUp
        Timer1.Enabled = False
        flButtonMove = False

        If flMDown = True Then
            Move_Buttons(sender)
        End If
    End Sub

    ''' <summary>
    ''' Outside a drag, leaving a button sets its font to bold 8 pt. During a drag, the button is
    ''' pulled back under the cursor so a fast move cannot leave it behind.
    ''' </summary>
    Private Sub Buttons_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button28.MouseLeave, Button26.MouseLeave, Button24.MouseLeave, Button22.MouseLeave, Button2.MouseLeave, Button3.MouseLeave, Button4.MouseLeave, Button5.MouseLeave, Button6.MouseLeave, Button7.MouseLeave, Button8.MouseLeave, Button9.MouseLeave, Button10.MouseLeave, Button1.MouseLeave, Button11.MouseLeave, Button12.MouseLeave, Button13.MouseLeave, Button14.MouseLeave, Button15.MouseLeave, Button16.MouseLeave, Button17.MouseLeave, Button18.MouseLeave, Button19.MouseLeave, Button20.MouseLeave, Button21.MouseLeave, Button23.MouseLeave, Button25.MouseLeave, Button27.MouseLeave
        Dim p As Point
        Dim lb As Button
        Dim h As Point

        If flMDown = False Then
            lb = CType(sender, Button)
            lb.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Else
            p = Me.PointToClient(Cursor.Position)
            lb = CType(sender, Button)
            h = New Point(p.X - CType(sender, Button).Width / 2, p.Y - CType(sender, Button).Height / 2)
            lb.Location = h
        End If


    End Sub

    ''' <summary>
    ''' Acts only for the button that started the drag. If a panel control lies under the cursor,
    ''' that control moves into the dragged button's original cell and the dragged button takes the
    ''' control's cell. Both new cells are saved. With nothing under the cursor, the button returns
    ''' to its own cell.
    ''' </summary>
    Private Sub Move_Buttons(ByVal sender As Object)
        If sender Is buttonDown Then
            flMDown = False
            Timer1.Enabled = False
            flButtonMove = False
            Dim origc As Integer = scol
            Dim origr As Integer = srow
            Dim p As Point = Me.TableLayoutPanel2.PointToClient(Cursor.Position)
            ' The dragged button now belongs to the form, not the panel, so it cannot be the
            ' control found here.
            Dim lb As Control = Me.TableLayoutPanel2.GetChildAtPoint(p)
            Dim flVis As Boolean = False
            Dim F As New TableLayoutPanelCellPosition
            Dim R As New TableLayoutPanelCellPosition
            ' Parses as (lb Is Nothing) = False, which is True when a control was hit.
            If lb Is Nothing = False Then
                CType(lb, Button).FlatStyle = FlatStyle.Standard
                R.Column = scol
                R.Row = srow

                F = Me.TableLayoutPanel2.GetCellPosition(lb)
                flVis = lb.Visible
                ' The target is made visible while its cell changes, then given back its earlier
                ' visibility.
                lb.Visible = True
                Me.TableLayoutPanel2.SetCellPosition(lb, R)
                lb.Visible = flVis
                ' Adding the control with a column and row puts it back into the panel at the
                ' target's former cell.
                Me.TableLayoutPanel2.Controls.Add(CType(sender, Control), F.Column, F.Row)

                ' The displaced control is saved at the source cell R, and the dragged one at the
                ' target cell F.
                Save_Button_Position(lb, R)
                Save_Button_Position(sender, F)
            Else
                Me.TableLayoutPanel2.Controls.Add(CType(sender, Control), scol, srow)
            End If

            Dim lbc As Control
            For Each lbc In Me.TableLayoutPanel2.Controls
                If TypeOf lbc Is Button Then
                    CType(lbc, Button).FlatStyle = FlatStyle.Flat
                End If
            Next

            ' Spare cells 17–28 are shown only during a drag as drop targets, so they are hidden
            ' and flattened again after the drop.
            Button17.Visible = False
            Button18.Visible = False
            Button19.Visible = False
            Button20.Visible = False
            Button21.Visible = False
            Button22.Visible = False
            Button23.Visible = False
            Button24.Visible = False
            Button25.Visible = False
            Button26.Visible = False
            Button27.Visible = False
            Button28.Visible = False

            Button17.FlatStyle = FlatStyle.Flat
            Button18.FlatStyle = FlatStyle.Flat
            Button19.FlatStyle = FlatStyle.Flat
            Button20.FlatStyle = FlatStyle.Flat
            Button21.FlatStyle = FlatStyle.Flat
            Button22.FlatStyle = FlatStyle.Flat
            Button23.FlatStyle = FlatStyle.Flat
            Button24.FlatStyle = FlatStyle.Flat
            Button25.FlatStyle = FlatStyle.Flat
            Button26.FlatStyle = FlatStyle.Flat
            Button27.FlatStyle = FlatStyle.Flat
            Button28.FlatStyle = FlatStyle.Flat
        End If

    End Sub

    ''' <summary>
    ''' The first tick after MouseDown starts the drag only if the cursor is still inside the
    ''' pressed button. It then records the source cell, moves the button from the panel onto the
    ''' form, brings it to front and shows the spare buttons. Ticks after a move keep the button on
    ''' top and centred on the cursor.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim p As Point
        If buttonDown Is Nothing Then Exit Sub

        If flButtonMove = False Then
            p = Me.TableLayoutPanel2.PointToClient(Cursor.Position)
            Me.TableLayoutPanel2.SuspendLayout()
            ' The button is still inside the panel here, so its Bounds are in panel coordinates,
            ' which is why p is converted to the panel's client space.
            If CType(buttonDown, Button).Bounds.Contains(p) Then
                flMDown = True
                scol = Me.TableLayoutPanel2.GetColumn(buttonDown)
                srow = Me.TableLayoutPanel2.GetRow(buttonDown)
                ' Adding the button to the form's Controls takes it out of TableLayoutPanel2, so
                ' it can move freely over the form.
                Me.Controls.Add(buttonDown)
                CType(buttonDown, Button).BringToFront()

            Button17.Visible = True
            Button18.Visible = True
            Button19.Visible = True
            Button20.Visible = True
            Button21.Visible = True
            Button22.Visible = True
            Button23.Visible = True
            Button24.Visible = True
            Button25.Visible = True
            Button26.Visible = True
            Button27.Visible = True
            Button28.Visible = True
            End If
            ' Ends the suspended layout without forcing an immediate layout pass.
            Me.TableLayoutPanel2.ResumeLayout(False)
        End If

        ' Keeps the dragged button on top and centred under the cursor on each tick once MouseMove
        ' has run.
        If flButtonMove = True Then
            Me.Controls.Add(buttonDown)
            CType(buttonDown, Button).BringToFront()
            p = Me.PointToClient(Cursor.Position)
            buttonDown.Location = New System.Drawing.Point(p.X - buttonDown.Width / 2,
                                                       p.Y - buttonDown.Height / 2)

        End If

    End Sub


End Class
