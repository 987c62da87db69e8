Imports System.Reflection
Imports System.Threading
Imports MillCom

''' <summary>
''' The remote control as the suite opens it (New RemoteControl(unit, suite)) on the device
''' stand-in: the live display, the keypad, mute, halt, the button layouts and their dialogs, exit.
''' </summary>
Public Class RemoteControlTests
    Implements IDisposable

    ''' <summary>
    ''' Colour the outside lamp is expected to take when the test turns outside mute off; lit means
    ''' Color.Yellow.
    ''' </summary>
    Private Shared ReadOnly Dim_ As Color = Color.FromArgb(64, 64, 0)

    ''' <summary>The part's My.Settings (a Friend class), late-bound.</summary>
    Private Shared ReadOnly Settings As Object =
        GetType(RemoteControl.RemoteControl).Assembly.GetType("RemoteControl.My.MySettings").GetProperty("Default").GetValue(Nothing)

    ''' <summary>
    ''' Polls the condition every 10 ms and pumps the message loop between polls, so form events and
    ''' updates from the polling thread can arrive. On timeout it returns silently, which is why
    ''' callers assert afterwards.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 5000)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until done() OrElse sw.ElapsedMilliseconds > ms
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Reads the Text of the form's Label with that field name; it throws if the field is not a
    ''' Label.
    ''' </summary>
    Private Shared Function Text(ByVal rc As Object, ByVal label As String) As String
        Return CType(Member(rc, label), Label).Text
    End Function

    ''' <summary>
    ''' Set by Open or directly by a test, then released in Dispose, so each test gets its own unit.
    ''' </summary>
    Private unit As MILLENNIUMCOM
    Private rc As RemoteControl.RemoteControl

    ''' <summary>Default settings, a fresh unit, the form shown and its display read from the unit.</summary>
    Private Sub Open()
        ' Reset restores default settings, so button positions, sizes and layouts saved by an
        ' earlier test do not carry into this one.
        Settings.Reset()
        unit = OpenUnit()
        rc = New RemoteControl.RemoteControl(unit, NewSuite(unit))
        rc.Show()
        ' Label2 reads "Connecting..." until the first poll of the unit's display has landed; the
        ' tests below assume that poll has finished.
        WaitFor(Function() Text(rc, "Label2") <> "Connecting...")
    End Sub

    ''' <summary>Exit, then wait for the polling thread to end.</summary>
    Private Function Quit() As Boolean
        ' Exit is clicked through the menu, so the form's own shutdown runs. Quit returns False if
        ' the polling thread is still alive after 5 s.
        CType(Member(rc, "ExitToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Dim poll As Thread = Member(rc, "MyThread")
        WaitFor(Function() Not poll.IsAlive)
        Return Not poll.IsAlive
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose runs after every test. The exit is clicked only if a form exists and is not yet
        ' disposed, and the unit is closed in every case where one was opened.
        If rc IsNot Nothing AndAlso Not rc.IsDisposed Then Quit()
        If unit IsNot Nothing Then unit.Close_Device()
    End Sub

    ''' <summary>
    ''' Clicks the named buttons in the order given. Each click goes through PerformClick, so the
    ''' button's Click handler runs just as for a mouse click.
    ''' </summary>
    Private Shared Sub Press(ByVal rc As Object, ParamArray buttons() As String)
        For Each b As String In buttons
            CType(Member(rc, b), Button).PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub Open_polls_the_units_display_into_both_lines()
        Open()
        Assert.StartsWith("Ready", Text(rc, "Label1"))
        ' Both display lines are padded to 20 characters; "Enter selection:    " below is one
        ' example.
        Assert.Equal(20, Text(rc, "Label1").Length)
        Assert.StartsWith("Vol", Text(rc, "Label2"))
        Assert.Equal(Text(rc, "Label1"), Text(rc, "Label5"))
        Assert.True(Quit())
    End Sub

    <Fact>
    Public Sub Keypad_buttons_and_keyboard_keys_reach_the_unit()
        Open()
        ' Esc comes first so that any entry left on the unit does not run into the digits typed
        ' next.
        Press(rc, "Button11", "Button1")                          ' Esc clears any entry, then 1
        Run(rc, "RemoteControl_KeyUp", rc, New KeyEventArgs(Keys.D2))
        WaitFor(Function() Text(rc, "Label2").StartsWith("12 "))
        Assert.Equal("Enter selection:    ", Text(rc, "Label1"))
        Assert.Equal("12                  ", Text(rc, "Label2"))
        ' Esc again returns the unit to Ready for the next test.
        Press(rc, "Button11")
        WaitFor(Function() Text(rc, "Label1").StartsWith("Ready"))
        Assert.StartsWith("Ready", Text(rc, "Label1"))
        Assert.True(Quit())
    End Sub

    <Fact>
    Public Sub Key_buffer_keeps_the_first_six_keys()
        unit = OpenUnit()
        ' The form is never shown, so no polling starts and Ready_Key calls go straight into the
        ' buffer.
        Using form As New RemoteControl.RemoteControl(unit, NewSuite(unit))    ' not shown: no polling
            ' Eight keys are sent; the asserts show that keys 7 and 8 are dropped and the count
            ' stays at 6.
            For Each k As String In "12345678"
                Run(form, "Ready_Key", k.ToString())
            Next
            Assert.Equal(6, Member(form, "keybuflength"))
            Assert.Equal({"1", "2", "3", "4", "5", "6"}, CType(Member(form, "Key_Buf"), String()))
        End Using
    End Sub

    <Fact>
    Public Sub Clicking_the_outside_lamp_toggles_the_units_outside_mute()
        Open()
        Dim lamp As WindowsExtendedControls.ShapeEx = Member(rc, "OutsideLight")
        ' The lamp's state at the start decides which way the toggle is expected to go.
        Dim wasLit As Boolean = (lamp.FillColor = Color.Yellow)
        Run(lamp, "OnClick", EventArgs.Empty)
        WaitFor(Function() (lamp.FillColor = Color.Yellow) <> wasLit)
        Assert.Equal(If(wasLit, Dim_, Color.Yellow), lamp.FillColor)
        Assert.True(Quit())
        ' After the form has closed, the unit's display is read directly, so the mute state is
        ' checked on the unit and not only on the lamp.
        unit.Get_Device_Display()
        Assert.Equal(Not wasLit, unit.DisplayOutsideLight)
        ' Puts the unit's outside mute back to how it was at the start of the test.
        If wasLit Then unit.unMute_Outside() Else unit.Mute_Outside()
    End Sub

    <Fact>
    Public Sub Halt_stops_display_polling_but_not_keys()
        Open()
        ' The F key halts the connection: the HaltCom box becomes checked and the panel turns
        ' light grey.
        Run(rc, "RemoteControl_KeyUp", rc, New KeyEventArgs(Keys.F))
        Assert.True(CType(Member(rc, "HaltCom"), CheckBox).Checked)
        Assert.Equal(Color.LightGray, CType(Member(rc, "Panel1"), Panel).BackColor)
        ' Keys are pressed while halted. The 1.2 s fixed pause that follows shows the display is
        ' not refreshed, because Label2 still reads Vol.
        Press(rc, "Button11", "Button7")
        WaitFor(Function() False, 1200)
        Assert.StartsWith("Vol", Text(rc, "Label2"))
        Run(rc, "RemoteControl_Click", Nothing, Nothing)          ' a click on the display resumes
        WaitFor(Function() Text(rc, "Label2").StartsWith("7 "))
        Assert.StartsWith("7 ", Text(rc, "Label2"))
        Press(rc, "Button11")
        WaitFor(Function() Text(rc, "Label1").StartsWith("Ready"))
        Assert.True(Quit())
    End Sub

    <Fact>
    Public Sub A_dragged_button_swaps_cells_with_the_one_it_is_dropped_on_and_both_are_saved()
        Open()
        Dim panel As TableLayoutPanel = Member(rc, "TableLayoutPanel2")
        Dim one As Button = Member(rc, "Button1"), two As Button = Member(rc, "Button2")
        ' The cursor is placed over Button1 before the press and over Button2 before the release.
        ' Both mouse events carry (5, 5) relative to Button1, so the swap asserted below follows
        ' the cursor position.
        Cursor.Position = one.PointToScreen(New Point(5, 5))
        Run(rc, "Buttons_MouseDown", one, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        ' Timer1_Tick is run directly in place of waiting for the hold timer.
        Run(rc, "Timer1_Tick", Nothing, EventArgs.Empty)         ' the 2 s hold lifts the button
        Cursor.Position = two.PointToScreen(New Point(5, 5))
        Run(rc, "Buttons_MouseUp", one, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal(New TableLayoutPanelCellPosition(1, 0), panel.GetCellPosition(one))
        Assert.Equal(New TableLayoutPanelCellPosition(0, 0), panel.GetCellPosition(two))
        ' Reload reads the stored values back, proving the swapped cells were saved and not only
        ' applied.
        Settings.Reload()
        Assert.Equal(New TableLayoutPanelCellPosition(1, 0), Settings.button1Pos)
        Assert.Equal(New TableLayoutPanelCellPosition(0, 0), Settings.button2Pos)
        Assert.True(Quit())
    End Sub

    <Fact>
    Public Sub A_press_that_slides_off_the_button_before_the_hold_time_shows_no_spare_buttons()
        Open()
        Dim one As Button = Member(rc, "Button1")
        Run(rc, "Buttons_MouseDown", one, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Cursor.Position = CType(Member(rc, "Button2"), Button).PointToScreen(New Point(5, 5))
        ' When the hold time ends, the cursor is already over Button2, so the press does not lift
        ' the button, and spare Button17 stays hidden.
        Run(rc, "Timer1_Tick", Nothing, EventArgs.Empty)         ' the hold time ends off the button
        Run(rc, "Buttons_MouseUp", one, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.False(CType(Member(rc, "Button17"), Button).Visible)
        Assert.True(Quit())
    End Sub

    <Fact>
    Public Sub Vertical_layout_is_saved_and_restore_all_defaults_brings_back_the_horizontal_one()
        Open()
        Dim panel As TableLayoutPanel = Member(rc, "TableLayoutPanel2")
        Dim four As Button = Member(rc, "Button4")
        CType(Member(rc, "VerticalLayoutToolStripMenuItem1"), ToolStripMenuItem).PerformClick()
        ' In the vertical layout, Button4 moves from cell (3, 0) to (0, 1); the restore below
        ' returns it to (3, 0).
        Assert.Equal(New TableLayoutPanelCellPosition(0, 1), panel.GetCellPosition(four))
        Settings.Reload()
        Assert.True(Settings.VertLayout)
        Assert.Equal(New TableLayoutPanelCellPosition(0, 1), Settings.button4Pos)
        CType(Member(rc, "RestoreAllDefaultsToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Assert.Equal(New TableLayoutPanelCellPosition(3, 0), panel.GetCellPosition(four))
        Settings.Reload()
        Assert.False(Settings.VertLayout)
        Assert.True(Quit())
    End Sub

    <Fact>
    Public Sub Button_size_OK_resizes_the_keypad_and_saves_the_size()
        Open()
        Dim dlg As New RemoteControl.ButtonSize(rc)
        dlg.Show()
        ' NumericUpDown1 is the height and NumericUpDown2 the width, so a height of 60 and a width
        ' of 70 give Size(70, 60).
        CType(Member(dlg, "NumericUpDown1"), NumericUpDown).Value = 60
        CType(Member(dlg, "NumericUpDown2"), NumericUpDown).Value = 70
        Press(dlg, "Button1")
        Assert.Equal(New Size(70, 60), CType(Member(rc, "Button5"), Button).Size)
        Settings.Reload()
        Assert.Equal(60, Settings.ButtonHeight)
        Assert.Equal(70, Settings.ButtonWidth)
        Assert.True(Quit())
    End Sub

    <Fact>
    Public Sub Button_size_applied_then_closed_without_OK_is_undone()
        Open()
        Dim dlg As New RemoteControl.ButtonSize(rc)
        dlg.Show()
        CType(Member(dlg, "NumericUpDown1"), NumericUpDown).Value = 60
        ' Apply resizes the keypad at once, without closing the dialog or saving.
        Press(dlg, "Button3")                                     ' Apply
        Assert.Equal(60, CType(Member(rc, "Button5"), Button).Height)
        ' Closing without OK undoes the change: the height returns to 100, the value after Reset,
        ' and 100 is also what remains saved.
        dlg.Close()                                               ' the title-bar close box
        Assert.Equal(100, CType(Member(rc, "Button5"), Button).Height)
        Assert.True(Quit())
        Settings.Reload()
        Assert.Equal(100, Settings.ButtonHeight)
    End Sub

    <Fact>
    Public Sub Advanced_options_defaults_reach_the_bound_rates_and_are_saved_on_close()
        Settings.Reset()
        ' Both rates start at 900, so the defaults of 200 and 250 are clearly distinct from the
        ' starting values.
        Settings.KeyRate = 900
        Settings.DisplayRate = 900
        Dim dlg As New RemoteControl.AdvOptions()
        dlg.Show()
        Press(dlg, "Button1", "Button2")                          ' Defaults, then OK
        Settings.Reload()
        Assert.Equal(200, Settings.KeyRate)
        Assert.Equal(250, Settings.DisplayRate)
    End Sub

End Class
