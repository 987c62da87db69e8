' The partial form places 28 buttons in TableLayoutPanel2 at grid cells kept in application
' settings (button1Pos to button28Pos) and writes moved cells back to those settings.
' Load_Button_Positions gives each button a string Tag from "1" to "28" while placing it, and
' Save_Button_Position uses that Tag to pick which setting to write, so the tag must be present
' before any save. Button_Layout writes one of two fixed arrangements through Set_Button_Pos,
' saves, then reloads the panel from the new settings. Restore defaults resets all settings and
' rebuilds the display, button sizes and positions in that order.
Partial Public Class RemoteControl
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
#End Region

#Region "Load/Save Button Positions"

    Private Sub Load_Button_Positions()

        ' Emptying the panel first means every Add below places a button fresh in its saved cell,
        ' rather than leaving controls in their old cells.
        TableLayoutPanel2.Controls.Clear()
        ' Layout is held off during the 28 Adds so the panel lays out once at ResumeLayout instead
        ' of after each insertion.
        TableLayoutPanel2.SuspendLayout()

        TableLayoutPanel2.Controls.Add(Button1, My.Settings.button1Pos.Column, My.Settings.button1Pos.Row)
        ' The Tag string is the key Save_Button_Position compares against to find this button's
        ' setting; changing one side without the other makes saves miss the button.
        Button1.Tag = "1"
        TableLayoutPanel2.Controls.Add(Button2, My.Settings.button2Pos.Column, My.Settings.button2Pos.Row)
        Button2.Tag = "2"
        TableLayoutPanel2.Controls.Add(Button3, My.Settings.button3Pos.Column, My.Settings.button3Pos.Row)
        Button3.Tag = "3"
        TableLayoutPanel2.Controls.Add(Button4, My.Settings.button4Pos.Column, My.Settings.button4Pos.Row)
        Button4.Tag = "4"
        TableLayoutPanel2.Controls.Add(Button5, My.Settings.button5Pos.Column, My.Settings.button5Pos.Row)
        Button5.Tag = "5"
        TableLayoutPanel2.Controls.Add(Button6, My.Settings.button6Pos.Column, My.Settings.button6Pos.Row)
        Button6.Tag = "6"
        TableLayoutPanel2.Controls.Add(Button7, My.Settings.button7Pos.Column, My.Settings.button7Pos.Row)
        Button7.Tag = "7"
        TableLayoutPanel2.Controls.Add(Button8, My.Settings.button8Pos.Column, My.Settings.button8Pos.Row)
        Button8.Tag = "8"
        TableLayoutPanel2.Controls.Add(Button9, My.Settings.button9Pos.Column, My.Settings.button9Pos.Row)
        Button9.Tag = "9"
        TableLayoutPanel2.Controls.Add(Button10, My.Settings.button10Pos.Column, My.Settings.button10Pos.Row)
        Button10.Tag = "10"
        TableLayoutPanel2.Controls.Add(Button11, My.Settings.button11Pos.Column, My.Settings.button11Pos.Row)
        Button11.Tag = "11"
        TableLayoutPanel2.Controls.Add(Button12, My.Settings.button12Pos.Column, My.Settings.button12Pos.Row)
        Button12.Tag = "12"
        TableLayoutPanel2.Controls.Add(Button13, My.Settings.button13Pos.Column, My.Settings.button13Pos.Row)
        Button13.Tag = "13"
        TableLayoutPanel2.Controls.Add(Button14, My.Settings.button14Pos.Column, My.Settings.button14Pos.Row)
        Button14.Tag = "14"
        TableLayoutPanel2.Controls.Add(Button15, My.Settings.button15Pos.Column, My.Settings.button15Pos.Row)
        Button15.Tag = "15"
        TableLayoutPanel2.Controls.Add(Button16, My.Settings.button16Pos.Column, My.Settings.button16Pos.Row)
        Button16.Tag = "16"
        TableLayoutPanel2.Controls.Add(Button17, My.Settings.button17Pos.Column, My.Settings.button17Pos.Row)
        Button17.Tag = "17"
        TableLayoutPanel2.Controls.Add(Button18, My.Settings.button18Pos.Column, My.Settings.button18Pos.Row)
        Button18.Tag = "18"
        TableLayoutPanel2.Controls.Add(Button19, My.Settings.button19Pos.Column, My.Settings.button19Pos.Row)
        Button19.Tag = "19"
        TableLayoutPanel2.Controls.Add(Button20, My.Settings.button20Pos.Column, My.Settings.button20Pos.Row)
        Button20.Tag = "20"
        TableLayoutPanel2.Controls.Add(Button21, My.Settings.button21Pos.Column, My.Settings.button21Pos.Row)
        Button21.Tag = "21"
        TableLayoutPanel2.Controls.Add(Button22, My.Settings.button22Pos.Column, My.Settings.button22Pos.Row)
        Button22.Tag = "22"
        TableLayoutPanel2.Controls.Add(Button23, My.Settings.button23Pos.Column, My.Settings.button23Pos.Row)
        Button23.Tag = "23"
        TableLayoutPanel2.Controls.Add(Button24, My.Settings.button24Pos.Column, My.Settings.button24Pos.Row)
        Button24.Tag = "24"
        TableLayoutPanel2.Controls.Add(Button25, My.Settings.button25Pos.Column, My.Settings.button25Pos.Row)
        Button25.Tag = "25"
        TableLayoutPanel2.Controls.Add(Button26, My.Settings.button26Pos.Column, My.Settings.button26Pos.Row)
        Button26.Tag = "26"
        TableLayoutPanel2.Controls.Add(Button27, My.Settings.button27Pos.Column, My.Settings.button27Pos.Row)
        Button27.Tag = "27"
        TableLayoutPanel2.Controls.Add(Button28, My.Settings.button28Pos.Column, My.Settings.button28Pos.Row)
        Button28.Tag = "28"

        ' Resuming layout applies all the cell assignments made above in a single pass.
        TableLayoutPanel2.ResumeLayout()

    End Sub


    ''' <summary>
    ''' The Tag is matched as a string from "1" to "28". A control with any other Tag changes no
    ''' setting, yet the settings are still saved.
    ''' </summary>
    Private Sub Save_Button_Position(ByVal ctrl As Control, ByVal pos As TableLayoutPanelCellPosition)

        If (ctrl.Tag = "1") Then
            My.Settings.button1Pos = pos
        ElseIf (ctrl.Tag = "2") Then
            My.Settings.button2Pos = pos
        ElseIf (ctrl.Tag = "3") Then
            My.Settings.button3Pos = pos
        ElseIf (ctrl.Tag = "4") Then
            My.Settings.button4Pos = pos
        ElseIf (ctrl.Tag = "5") Then
            My.Settings.button5Pos = pos
        ElseIf (ctrl.Tag = "6") Then
            My.Settings.button6Pos = pos
        ElseIf (ctrl.Tag = "7") Then
            My.Settings.button7Pos = pos
        ElseIf (ctrl.Tag = "8") Then
            My.Settings.button8Pos = pos
        ElseIf (ctrl.Tag = "9") Then
            My.Settings.button9Pos = pos
        ElseIf (ctrl.Tag = "10") Then
            My.Settings.button10Pos = pos
        ElseIf (ctrl.Tag = "11") Then
            My.Settings.button11Pos = pos
        ElseIf (ctrl.Tag = "12") Then
            My.Settings.button12Pos = pos
        ElseIf (ctrl.Tag = "13") Then
            My.Settings.button13Pos = pos
        ElseIf (ctrl.Tag = "14") Then
            My.Settings.button14Pos = pos
        ElseIf (ctrl.Tag = "15") Then
            My.Settings.button15Pos = pos
        ElseIf (ctrl.Tag = "16") Then
            My.Settings.button16Pos = pos
        ElseIf (ctrl.Tag = "17") Then
            My.Settings.button17Pos = pos
        ElseIf (ctrl.Tag = "18") Then
            My.Settings.button18Pos = pos
        ElseIf (ctrl.Tag = "19") Then
            My.Settings.button19Pos = pos
        ElseIf (ctrl.Tag = "20") Then
            My.Settings.button20Pos = pos
        ElseIf (ctrl.Tag = "21") Then
            My.Settings.button21Pos = pos
        ElseIf (ctrl.Tag = "22") Then
            My.Settings.button22Pos = pos
        ElseIf (ctrl.Tag = "23") Then
            My.Settings.button23Pos = pos
        ElseIf (ctrl.Tag = "24") Then
            My.Settings.button24Pos = pos
        ElseIf (ctrl.Tag = "25") Then
            My.Settings.button25Pos = pos
        ElseIf (ctrl.Tag = "26") Then
            My.Settings.button26Pos = pos
        ElseIf (ctrl.Tag = "27") Then
            My.Settings.button27Pos = pos
        ElseIf (ctrl.Tag = "28") Then
            My.Settings.button28Pos = pos
        End If

        ' Settings are saved on every call, so Button_Layout's 28 calls through Set_Button_Pos
        ' each write to storage before its own final Save.
        My.Settings.Save()

    End Sub


    Private Sub RestoreAllDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreAllDefaultsToolStripMenuItem.Click
        ' Reset returns every setting to its default, including the 28 positions, VertLayout and
        ' the button width and height, and Save persists those defaults.
        My.Settings.Reset()
        My.Settings.Save()
        Show_Display()
        ' Sizes are applied before the reload. Load_Button_Positions re-adds the same Button
        ' objects, so the widths and heights set here stay on them.
        Set_Button_Size()
        Load_Button_Positions()
    End Sub

#End Region

#Region "Set Button Size"

    Public Sub Set_Button_Size()

        TableLayoutPanel2.SuspendLayout()

        ' Only controls currently in TableLayoutPanel2 are visited, and non-Button controls are
        ' skipped. A button outside the panel keeps its old size.
        For Each ctrl As Control In TableLayoutPanel2.Controls

            If (TypeOf ctrl Is Button) Then
                CType(ctrl, Button).Height = My.Settings.ButtonHeight
                CType(ctrl, Button).Width = My.Settings.ButtonWidth
            End If

        Next

        TableLayoutPanel2.ResumeLayout()

    End Sub

    Private Sub ButtonSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSizeToolStripMenuItem.Click
        ' The dialog gets a reference to this form and is modal, so the menu handler does not
        ' return until it closes.
        Dim frm As New ButtonSize(Me)
        frm.ShowDialog()
    End Sub
#End Region

#Region "Show Display"
    ''' <summary>
    ''' The graphic elements (pictures, panels and shapes) are hidden and the button panel
    ''' TableLayoutPanel3 is shown. The mode menu item's text is set to offer the switch back to
    ''' graphic mode.
    ''' </summary>
    Private Sub Show_Display()

        TableLayoutPanel1.Visible = False
        ButtonSizeToolStripMenuItem.Visible = True
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        Panel3.Visible = False
        Panel2.Visible = False
        ShapeEx1.Visible = False
        ShapeEx2.Visible = False
        ShapeEx3.Visible = False
        ShapeEx4.Visible = False
        SwitchToWindowModeToolStripMenuItem.Text = "Switch to graphic mode"
        ButtonLayoutToolStripMenuItem.Visible = True
        TableLayoutPanel3.Visible = True

        My.Settings.Save()

    End Sub
#End Region

#Region "Button Layout"

    Private Sub Button_Layout()

        ' Both presets fill a grid of rows 0 to 3 and columns 0 to 6, with each of the 28 cells
        ' used exactly once. They differ only in which button goes where. For example, Button13
        ' sits at row 0, column 5 when horizontal and at row 0, column 3 when vertical.
        If Not My.Settings.VertLayout Then

            Set_Button_Pos(Button1, 0, 0)
            Set_Button_Pos(Button2, 0, 1)
            Set_Button_Pos(Button3, 0, 2)
            Set_Button_Pos(Button4, 0, 3)
            Set_Button_Pos(Button5, 1, 0)
            Set_Button_Pos(Button6, 1, 1)
            Set_Button_Pos(Button7, 1, 2)
            Set_Button_Pos(Button8, 1, 3)
            Set_Button_Pos(Button9, 2, 0)
            Set_Button_Pos(Button10, 2, 1)
            Set_Button_Pos(Button11, 2, 2)
            Set_Button_Pos(Button12, 2, 3)
            Set_Button_Pos(Button13, 0, 5)
            Set_Button_Pos(Button14, 2, 5)
            Set_Button_Pos(Button15, 1, 4)
            Set_Button_Pos(Button16, 1, 6)
            Set_Button_Pos(Button17, 0, 4)
            Set_Button_Pos(Button18, 0, 6)
            Set_Button_Pos(Button19, 1, 5)
            Set_Button_Pos(Button20, 2, 4)
            Set_Button_Pos(Button21, 2, 6)
            Set_Button_Pos(Button22, 3, 0)
            Set_Button_Pos(Button23, 3, 1)
            Set_Button_Pos(Button24, 3, 2)
            Set_Button_Pos(Button25, 3, 3)
            Set_Button_Pos(Button26, 3, 4)
            Set_Button_Pos(Button27, 3, 5)
            Set_Button_Pos(Button28, 3, 6)


        Else

            Set_Button_Pos(Button1, 0, 0)
            Set_Button_Pos(Button2, 0, 1)
            Set_Button_Pos(Button3, 0, 2)
            Set_Button_Pos(Button4, 1, 0)
            Set_Button_Pos(Button5, 1, 1)
            Set_Button_Pos(Button6, 1, 2)
            Set_Button_Pos(Button7, 2, 0)
            Set_Button_Pos(Button8, 2, 1)
            Set_Button_Pos(Button9, 2, 2)
            Set_Button_Pos(Button10, 3, 1)
            Set_Button_Pos(Button11, 3, 0)
            Set_Button_Pos(Button12, 3, 2)
            Set_Button_Pos(Button13, 0, 3)
            Set_Button_Pos(Button14, 1, 3)
            Set_Button_Pos(Button15, 2, 3)
            Set_Button_Pos(Button16, 3, 3)
            Set_Button_Pos(Button17, 0, 4)
            Set_Button_Pos(Button18, 0, 5)
            Set_Button_Pos(Button19, 0, 6)
            Set_Button_Pos(Button20, 1, 4)
            Set_Button_Pos(Button21, 1, 5)
            Set_Button_Pos(Button22, 1, 6)
            Set_Button_Pos(Button23, 2, 4)
            Set_Button_Pos(Button24, 2, 5)
            Set_Button_Pos(Button25, 2, 6)
            Set_Button_Pos(Button26, 3, 4)
            Set_Button_Pos(Button27, 3, 5)
            Set_Button_Pos(Button28, 3, 6)

        End If

        ' The batch of new positions is saved before the reload. Load_Button_Positions then reads
        ' them back and moves each button into its new cell.
        My.Settings.Save()

        Load_Button_Positions()

    End Sub

    ''' <summary>
    ''' The arguments come as row, then column, the reverse of Controls.Add(control, column, row).
    ''' Set_Button_Pos(Button5, 1, 0) stores Row 1 and Column 0, so Button5 lands in the second row,
    ''' first column.
    ''' </summary>
    Private Sub Set_Button_Pos(ByVal ctrl As Control, ByVal row As Integer, ByVal col As Integer)
        Dim cellpos As New TableLayoutPanelCellPosition
        cellpos.Column = col
        cellpos.Row = row
        Save_Button_Position(ctrl, cellpos)
    End Sub

    Private Sub HorizontalLayoutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HorizontalLayoutToolStripMenuItem.Click
        ' VertLayout is set before Button_Layout because that method reads it to choose the
        ' preset. Either menu choice overwrites every custom position the user has saved.
        My.Settings.VertLayout = False
        Button_Layout()
    End Sub

    Private Sub VerticalLayoutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerticalLayoutToolStripMenuItem1.Click
        My.Settings.VertLayout = True
        Button_Layout()
    End Sub

#End Region

#Region "Timer 2 Tick"

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Each Timer2 tick hands off to MyMillCom.Set_Device_Status and does no other work here.
        MyMillCom.Set_Device_Status()
    End Sub

#End Region

#Region "Form Closed"
    Private Sub RemoteControl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub
#End Region

#Region "Delegates"

    Private Delegate Sub Halt_Display_Delegate()
    Private Delegate Sub Set_Display_Delegate()

#End Region

#Region "Quit"
    ''' <summary>
    ''' Close raises the form's closing events, which include the RemoteControl_FormClosed handler
    ''' above, and its body does nothing.
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        Me.Close()
    End Sub
#End Region

End Class
