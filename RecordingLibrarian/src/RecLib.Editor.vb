' Edits the list of recordings held on a connected device and keeps the form's controls in step
' with the device's display. Each Timer1 tick reads the display, sends any queued key, and sets
' which buttons are enabled from the 20-character text in Label3. CheckBox1 switches ListView1
' between the device's list and an editable copy, and unsaved edits are kept in EditedListView
' between sessions. While editing, cell clicks open TextBox4, ComboBox1 or ComboBox2, and the
' end-edit handler records pending title, random and erase changes as "Editing" tags on sub-items
' 1 to 3, with the row's original random text in SubItems(0).Tag. Button5 checks that some row has
' a change summary in column 4, then calls Save_Librarian_Changes_to_Device.
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.Drawing.Graphics
Imports MillCom
Imports common.midi
Imports common.Basic
Imports common

Partial Public Class RecLib
    Inherits System.Windows.Forms.Form

    Friend WithEvents ImportMidi0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetLibrarianFromDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PlaySelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Timer1_Tick reads Label3 as a fixed 20-character display line and picks the button state
    ''' from fixed character positions in it.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button

#Region "EDITOR"

    ''' <summary>
    ''' Set at the end of the first tick that sees flStopTimer1, after Timer1 has been disabled;
    ''' cleared at the start of every tick.
    ''' </summary>
    Private flTimer1Done As Boolean
    ''' <summary>
    ''' Asks Timer1 to stop; it is checked only after a tick has done all its other work, so that
    ''' tick finishes first.
    ''' </summary>
    Private flStopTimer1 As Boolean
    ''' <summary>
    ''' Title text when the title editor opened; the end-edit handler compares against it to decide
    ''' whether the title really changed.
    ''' </summary>
    Private TitleText As String
    ''' <summary>
    ''' ComboBox1 position of the row's random category when its editor opened, or 254 or 255 for
    ''' the two "not in the random list" states.
    ''' </summary>
    Private RandomIndex As Integer
    Private EraseIndex As Integer
    ''' <summary>
    ''' Set once a save started by Button5 has completed, so that leaving edit mode reports that
    ''' changes were saved.
    ''' </summary>
    Private flEditEnd As Boolean

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Cleared at the start of each tick, so it is True only after a tick that has just stopped
        ' the timer.
        flTimer1Done = False
        ' Disabling the timer stops later ticks only; the rest of this tick still runs.
        If flExiting Then
            Timer1.Enabled = False
        End If
        If Not flHaltDisplay Then Call Get_Display()

        ' Queued keys come first: one key is sent per tick, then the UI thread sleeps for the
        ' configured key rate before the tick goes on.
        If keybuflength > 0 Then
            Send_Key()
            Thread.Sleep(My.Settings.KeyRate)
        ElseIf Not flWaitKeySend Then

            ' An idle, error-free device in Normal mode gets the idle layout, whatever Label3
            ' shows.
            If MyMillCom.DeviceMode = "Normal" And MyMillCom.DeviceStatus = "Ready" And MyMillCom.ErrorFlag = False Then
                Button1.Text = "Record a Performance"
                Button1.Enabled = True
                Button6.Enabled = False
                Button2.Enabled = False
                Button3.Enabled = False
                Button4.Enabled = False
                Button7.Enabled = True
                Button8.Enabled = True
                CheckBox1.Enabled = True
                Button5.Enabled = True
                TableLayoutPanel7.Enabled = True
                PlaySelectionToolStripMenuItem.Enabled = True
                CancelToolStripMenuItem.Enabled = False
            ElseIf Label3.Text.Length = 20 Then

                Dim tStr As String = Label3.Text
                ' When a save finishes, flSaveBuffer hands over to flSavedBuffer, which the
                ' "Recd"/"Play" branch then uses to reload the titles once.
                If Label3.Text.Substring(0, 5) = "Saved" Then
                    Button6.Text = "Record"
                    If flSaveBuffer Then
                        flSaveBuffer = False
                        flSavedBuffer = True
                    End If
                    Call Disable_Buttons()

                ElseIf Label3.Text.Substring(4, 7) = "Playing" Then
                    Button6.Text = "Record"
                    Button2.Text = "Cancel"
                    Button6.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = True
                    Button3.Enabled = False
                    Button4.Enabled = False
                    CheckBox1.Enabled = False
                    Button5.Enabled = False
                    CheckBox1.Enabled = False
                    Button5.Enabled = False
                    Button7.Enabled = True
                    Button8.Enabled = True
                    CancelToolStripMenuItem.Enabled = True
                    PlaySelectionToolStripMenuItem.Enabled = False

                ElseIf Label3.Text.Substring(0, 4) = "Recd" Or Label3.Text.Substring(5, 4) = "Play" Then
                    Button1.Text = "Go to Standby"
                    Button2.Text = "Play"
                    Button6.Text = "Record"
                    CheckBox1.Enabled = True
                    Button5.Enabled = True
                    Call Enable_Buttons()
                    ' Reached only after a "Saved" display set flSavedBuffer; the flag is cleared
                    ' here, so the titles are fetched once per save.
                    If flSavedBuffer Then
                        flSavedBuffer = False
                        flHaltDisplay = True
                        Call Start_Get_Titles()
                    End If

                ElseIf tStr = "Automation Suspended" Then
                    Button6.Text = "Record"
                    Call Disable_Buttons()
                    If flEditing Then
                        CancelToolStripMenuItem.Enabled = False
                        PlaySelectionToolStripMenuItem.Enabled = True
                        ContextMenuStrip1.Enabled = True
                    End If

                ElseIf Label3.Text = "  Yes/F1 No/CANCEL  " Then
                    Button2.Text = "Cancel"
                    Button6.Text = "Yes"
                    Button1.Enabled = False
                    Button6.Enabled = True
                    Button2.Enabled = True
                    Button3.Enabled = False
                    Button4.Enabled = False
                    Button7.Enabled = False
                    Button8.Enabled = False
                    TableLayoutPanel7.Enabled = False
                    CancelToolStripMenuItem.Enabled = True
                    PlaySelectionToolStripMenuItem.Enabled = False
                    CheckBox1.Enabled = False
                    Button5.Enabled = False

                Else
                    ' If the device is playing while Label5 shows the record prompt, display
                    ' polling is paused, Timer2 takes over and Label3 is blanked to 20 spaces;
                    ' otherwise polling resumes and Timer2 stops.
                    If Label5.Text = " Record Performance " Then
                        If MyMillCom.DeviceMode = "Normal" And MyMillCom.DeviceStatus = "Playing" And MyMillCom.ErrorFlag = False Then
                            flHaltDisplay = True
                            Timer2.Enabled = True
                            Label3.Text = "                    "
                        Else
                            flHaltDisplay = False
                            Timer2.Enabled = False
                        End If
                    End If

                    Button6.Text = "Record"
                    Button2.Text = "Cancel"
                    Button1.Enabled = False
                    Button6.Enabled = False
                    Button2.Enabled = True
                    Button3.Enabled = False
                    Button4.Enabled = False
                    Button7.Enabled = True
                    Button8.Enabled = True
                    TableLayoutPanel7.Enabled = False
                    CancelToolStripMenuItem.Enabled = True
                    PlaySelectionToolStripMenuItem.Enabled = False
                    CheckBox1.Enabled = False
                    Button5.Enabled = False
                End If
            End If
        End If

        ' A stop request takes effect only here, after the tick's own work, so a tick is never cut
        ' off halfway.
        If flStopTimer1 Then
            flStopTimer1 = False
            Timer1.Enabled = False
            flTimer1Done = True
        End If

    End Sub

    ''' <summary>
    ''' The order of items added here fixes the positions that Get_Random_Index returns. "(No
    ''' Change)" is 0, Non-Seasonal through Christmas are 1 to 7, "Bell Ringing" is 8 on firmware
    ''' that passes the "0215" check, and "Remove from Random List" comes last, at 8 or 9. A row
    ''' must be selected, or SelectedItems(0) throws.
    ''' </summary>
    Private Sub Build_ComboBox()
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("(No Change)")
        ComboBox1.Items.Add("Non-Seasonal")
        ComboBox1.Items.Add("Lent")
        ComboBox1.Items.Add("Easter")
        ComboBox1.Items.Add("Patriotic")
        ComboBox1.Items.Add("Thanksgiving")
        ComboBox1.Items.Add("Advent")
        ComboBox1.Items.Add("Christmas")
        If Good_Firmware(MyMillCom.DeviceRevision, "0215") Then
            ComboBox1.Items.Add("Bell Ringing")
        End If
        ' "Remove" is offered only for rows whose saved original text shows they are still in the
        ' random list.
        If (ListView1.SelectedItems(0).SubItems(0).Tag <> "Removed from Random List") And (ListView1.SelectedItems(0).SubItems(0).Tag <> "Not Added to Random List") Then
            ComboBox1.Items.Add("Remove from Random List")
        End If
    End Sub

    Private Sub ListView1_SubItemClicked(ByVal sender As Object, ByVal e As ListViewEx.SubItemEventArgs) Handles ListView1.SubItemClicked

        ' Edits are allowed only in edit mode with CheckBox1 ticked, never on the first row, and
        ' never on a row whose erase column already reads "Yes".
        If Not flEditing Then Exit Sub
        If Not CheckBox1.Checked Then Exit Sub
        If e.Item.Index = 0 Then Exit Sub
        If e.Item.SubItems(3).Text = "Yes" Then Exit Sub

        If e.SubItem = 1 Then   'Title
            ' A row marked for erasing gets no title or random editor.
            If ListView1.SelectedItems(0).SubItems(3).Tag <> "Editing" Then
                ' A title is limited to 20 characters, the width of the display line.
                TextBox4.MaxLength = 20
                TitleText = e.Item.SubItems(e.SubItem).Text
                ListView1.StartEditing(TextBox4, e.Item, e.SubItem)
            End If
            Exit Sub
        End If

        If e.SubItem = 2 Then   'Random Number Index
            If ListView1.SelectedItems(0).SubItems(3).Tag <> "Editing" Then
                ' SubItems(0).Tag holds the row's original random category text, kept while a change
                ' is pending, so an edit that ends with no real change can restore it.
                If ListView1.SelectedItems(0).SubItems(2).Tag <> "Editing" Then ListView1.SelectedItems(0).SubItems(0).Tag = e.Item.SubItems(e.SubItem).Text
                Build_ComboBox()

                ' The original text is converted to its ComboBox1 position. For example, "Easter"
                ' gives 3. A text not found in the list gives 0, because the function then returns
                ' Integer's default value.
                RandomIndex = Get_Random_Index(ListView1.SelectedItems(0).SubItems(0).Tag)
                Select Case RandomIndex
                    Case 254    'Removed from Random List
                        ListView1.SelectedItems(0).SubItems(0).Tag = "Removed from Random List"
                        ComboBox1.SelectedIndex = -1
                        ListView1.StartEditing(ComboBox1, e.Item, e.SubItem)
                    Case 255    'Not Added to Random List
                        ListView1.SelectedItems(0).SubItems(0).Tag = "Not Added to Random List"
                        ComboBox1.SelectedIndex = -1
                        ListView1.StartEditing(ComboBox1, e.Item, e.SubItem)
                    Case Else
                        Dim tStr As String
                        ' An empty tag is replaced by the item name at RandomIndex. With
                        ' RandomIndex 0 that is "(No Change)".
                        If ListView1.SelectedItems(0).SubItems(0).Tag = String.Empty Then
                            tStr = Get_Random_String(RandomIndex)
                        Else
                            tStr = ListView1.SelectedItems(0).SubItems(0).Tag
                        End If
                        ListView1.SelectedItems(0).SubItems(0).Tag = tStr
                        ListView1.StartEditing(ComboBox1, e.Item, e.SubItem)
                End Select
            End If
            Exit Sub
        End If

        If e.SubItem = 3 Then
            Dim EraseStr As String = e.Item.SubItems(3).Text
            If EraseStr = "Yes" Then Exit Sub
            ' ComboBox2 position 0 stands for "No" and 1 for erasing; any text other than "No"
            ' opens the editor at 1.
            If EraseStr = "No" Then
                EraseIndex = 0
            Else
                EraseIndex = 1
            End If
            ComboBox2.SelectedIndex = EraseIndex
            ListView1.StartEditing(ComboBox2, e.Item, e.SubItem)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The three branches all just return, so the ListView starts editing every sub-item unchanged.
    ''' </summary>
    Private Sub ListViewEx1_SubItemBeginEditing(ByVal sender As Object, ByVal e As ListViewEx.SubItemEventArgs) Handles ListView1.SubItemBeginEditing
        If e.SubItem = 1 Then   'Title
            Exit Sub
        End If

        If e.SubItem = 2 Then   'Random
            Exit Sub
        End If

        If e.SubItem = 3 Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Decides whether each finished edit is a real change, marking it with the "Editing" tag, and
    ''' rebuilds the column-4 summary. Any exception, such as having no selected row, is ignored.
    ''' </summary>
    Private Sub ListViewEx1_SubItemEndEditing(ByVal sender As Object, ByVal e As ListViewEx.SubItemEndEditingEventArgs) Handles ListView1.SubItemEndEditing
        Try
            If e.SubItem = 1 Then
                ' Both "Untitled" and an empty entry count as no title. An empty entry is shown as
                ' "Untitled", and neither is marked as a change.
                If e.DisplayText = "Untitled" Then
                    ListView1.SelectedItems(0).SubItems(1).Tag = String.Empty
                ElseIf e.DisplayText = String.Empty Then
                    e.DisplayText = "Untitled"
                    ListView1.SelectedItems(0).SubItems(1).Tag = String.Empty
                ElseIf TitleText <> e.DisplayText Then
                    ListView1.SelectedItems(0).SubItems(1).Tag = "Editing"
                End If
            ElseIf e.SubItem = 2 Then
                ' No choice, "(No Change)", the original category, or "Remove" on a row that was
                ' already removed each put the original text back and clear the pending random
                ' change.
                If e.DisplayText = String.Empty Then
                    e.DisplayText = ListView1.SelectedItems(0).SubItems(0).Tag
                    ListView1.SelectedItems(0).SubItems(2).Tag = String.Empty
                ElseIf ComboBox1.SelectedIndex <= 0 Then
                    e.DisplayText = ListView1.SelectedItems(0).SubItems(0).Tag
                    ListView1.SelectedItems(0).SubItems(2).Tag = String.Empty
                ElseIf RandomIndex = ComboBox1.SelectedIndex Then
                    e.DisplayText = ListView1.SelectedItems(0).SubItems(0).Tag
                    ListView1.SelectedItems(0).SubItems(2).Tag = String.Empty
                ElseIf ListView1.SelectedItems(0).SubItems(0).Tag = "Removed from Random List" AndAlso ComboBox1.SelectedIndex = Get_Random_Index("Remove from Random List") Then
                    e.DisplayText = ListView1.SelectedItems(0).SubItems(0).Tag
                    ListView1.SelectedItems(0).SubItems(2).Tag = String.Empty
                Else
                    ListView1.SelectedItems(0).SubItems(2).Tag = "Editing"
                End If
            ElseIf e.SubItem = 3 Then
                ' Picking position 1 marks the row for erasing and colours it magenta. A cancelled
                ' pick resets the combo and the cell to item 0.
                If ComboBox2.SelectedIndex = 1 Then
                    ListView1.SelectedItems(0).SubItems(3).Tag = "Editing"
                    ListView1.SelectedItems(0).BackColor = Color.Magenta
                ElseIf ComboBox2.SelectedIndex < 0 Then
                    ComboBox2.SelectedIndex = 0
                    e.DisplayText = ComboBox2.Items(0).ToString
                    ListView1.SelectedItems(0).SubItems(3).Tag = String.Empty
                    ListView1.SelectedItems(0).BackColor = Color.White
                Else
                    ListView1.SelectedItems(0).SubItems(3).Tag = String.Empty
                    ListView1.SelectedItems(0).BackColor = Color.White
                End If
            End If

            ' The summary is rebuilt from the tags on every edit, so it shows only the changes
            ' still pending.
            ListView1.SelectedItems(0).SubItems(4).Text = String.Empty
            ' A row marked for erasing drops any pending title or random change. The title is set
            ' to "Untitled" and the random text is restored from SubItems(0).Tag, so only "Erasing
            ' Selection" remains.
            If ListView1.SelectedItems(0).SubItems(3).Tag = "Editing" Then
                ListView1.SelectedItems(0).SubItems(4).Text = "Erasing Selection"
                If ListView1.SelectedItems(0).SubItems(1).Tag = "Editing" Then
                    ListView1.SelectedItems(0).SubItems(1).Text = "Untitled"
                    ListView1.SelectedItems(0).SubItems(1).Tag = String.Empty
                End If
                If ListView1.SelectedItems(0).SubItems(2).Tag = "Editing" Then
                    ListView1.SelectedItems(0).SubItems(2).Text = ListView1.SelectedItems(0).SubItems(0).Tag
                    ListView1.SelectedItems(0).SubItems(2).Tag = String.Empty
                End If
                Exit Sub
            End If
            ListView1.SelectedItems(0).BackColor = Color.White
            If ListView1.SelectedItems(0).SubItems(1).Tag = "Editing" Then
                ListView1.SelectedItems(0).SubItems(4).Text = "Title Changed"
            End If
            ' With both changes pending, the summary reads "Title Changed, Random Changed".
            If ListView1.SelectedItems(0).SubItems(2).Tag = "Editing" Then
                If ListView1.SelectedItems(0).SubItems(1).Tag = "Editing" Then ListView1.SelectedItems(0).SubItems(4).Text += ", "
                ListView1.SelectedItems(0).SubItems(4).Text += "Random Changed"
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enters edit mode the same way CheckBox1 does when it is ticked, but without cancelling the
    ''' device's current selection. If no device is found, the Finally blocks still clear
    ''' flEditStart, show Button5 and Label9, and re-enable CheckBox1.
    ''' </summary>
    Private Sub Enable_Listview_Changes()
        Try

            flEditStart = True
            ContextMenuStrip1.Enabled = False
            GetLibrarianFromDeviceToolStripMenuItem.Enabled = False
            Call Disable_Buttons()

            Try
                If Not Check_for_Device() Then
                    Exit Sub
                End If

                ' The display is read once with polling paused, and read again after the device
                ' status is set and the list is loaded.
                flHaltDisplay = True
                Call Get_Display()

                Call MyMillCom.Set_Device_Status()

                ' A non-empty EditedListView holds edits left from an earlier session, so they
                ' reappear instead of the device's list.
                If EditedListView.Items.Count <> 0 Then
                    Call Load_Listview1(EditedListView)
                End If

                Call Get_Display()
                flEditing = True
                Button5.Enabled = True
                ContextMenuStrip1.Enabled = False
                btnUpdateRecordings.Enabled = False

                ' Column 4, the change summary, is shown only in edit mode and is hidden again by
                ' setting its width to 0.
                ListView1.Columns.Item(4).Width = 200

                CancelToolStripMenuItem.Enabled = False
                PlaySelectionToolStripMenuItem.Enabled = True
                ContextMenuStrip1.Enabled = True

            Catch ex As Exception
            Finally
                flEditStart = False
                Button5.Enabled = True
                Button5.Visible = True
                Label9.Visible = True
            End Try

        Catch ex As Exception

        Finally
            CheckBox1.Enabled = True
        End Try
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Try
            ' The box stays disabled while the mode switch runs, and the outer Finally re-enables
            ' it on every path.
            CheckBox1.Enabled = False

            If CheckBox1.Checked Then

                flEditStart = True
                ContextMenuStrip1.Enabled = False
                GetLibrarianFromDeviceToolStripMenuItem.Enabled = False
                btnUpdateRecordings.Enabled = False
                ImportMidi0ToolStripMenuItem.Enabled = False
                Call Disable_Buttons()

                Try
                    If Not Check_for_Device() Then
                        Exit Sub
                    End If

                    flHaltDisplay = True
                    Call Get_Display()

                    Call MyMillCom.Set_Device_Status()

                    If MyMillCom.DeviceMode <> "Slave" Then
                        ' The selection is cancelled twice in any mode other than Slave before the
                        ' list is loaded.
                        Call MyMillCom.Cancel_Selection()
                        Call MyMillCom.Cancel_Selection()
                    End If

                    If EditedListView.Items.Count <> 0 Then
                        Call Load_Listview1(EditedListView)
                    End If

                    Call Get_Display()
                    flEditing = True
                    Button5.Enabled = True
                    ContextMenuStrip1.Enabled = False
                    GetLibrarianFromDeviceToolStripMenuItem.Enabled = False
                    btnUpdateRecordings.Enabled = False
                    ImportMidi0ToolStripMenuItem.Enabled = False

                    ListView1.Columns.Item(4).Width = 200

                    CancelToolStripMenuItem.Enabled = False
                    PlaySelectionToolStripMenuItem.Enabled = True
                    ContextMenuStrip1.Enabled = True

                Catch ex As Exception
                Finally
                    flEditStart = False
                    Button5.Enabled = True
                    Button5.Visible = True
                    Label9.Visible = True
                End Try
                Exit Sub
            Else    'CheckBox1.Unchecked
                ' Before the device's list comes back, the edited list is copied aside, so unsaved
                ' edits survive until edit mode is next entered.
                Call CopyListView(EditedListView, ListView1)
                Call Load_Listview1(DeviceListView)
                Try

                    If flEditing Then
                        flEditing = False
                        Call Put_Unit_in_Normal_Mode()
                    End If

                    ' flEditEnd is set only by a completed Button5 save.
                    If flEditEnd Then
                        Call UpdateStatus("Ready...changes saved!")
                    End If

                    flHaltDisplay = False
                    Timer1.Enabled = True
                    Button5.Enabled = False

                Catch ex As Exception
                Finally
                    Button5.Enabled = False
                    Button5.Visible = False
                    Label9.Visible = False
                    ContextMenuStrip1.Enabled = True
                    GetLibrarianFromDeviceToolStripMenuItem.Enabled = True
                    btnUpdateRecordings.Enabled = True
                    ImportMidi0ToolStripMenuItem.Enabled = True

                    ListView1.Columns.Item(4).Width = 0
                End Try
            End If

        Catch ex As Exception
        Finally
            CheckBox1.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns 254 or 255 for the two "not in the random list" texts. Otherwise it returns the
    ''' text's position in ComboBox1, or 0 if the text is not found, and 255 if an exception occurs.
    ''' </summary>
    Private Function Get_Random_Index(ByVal tStr As String) As Integer
        Try
            If tStr = "Removed from Random List" Then
                Return 254
            End If
            If tStr = "Not Added to Random List" Then
                Return 255
            End If
            For i As Integer = 0 To ComboBox1.Items.Count - 1
                If ComboBox1.Items.Item(i) = tStr Then
                    Return i
                End If
            Next

        Catch ex As Exception
            Return 255
        End Try
    End Function

    ''' <summary>
    ''' Returns the ComboBox1 item at the given position, or an empty string when the position is
    ''' out of range. For example, 254 gives "".
    ''' </summary>
    Private Function Get_Random_String(ByVal tIdx As Integer) As String
        Try
            Try
                Return ComboBox1.Items.Item(tIdx)
            Catch ex As Exception
            End Try
            Return ""
        Catch ex As Exception
            Return 255
        End Try
    End Function

    ''' <summary>
    ''' Maps a category name to the value used for the device, which differs from the ComboBox1
    ''' position. "Removed from Random List" is not listed, so it gets 255, the same as any unknown
    ''' name.
    ''' </summary>
    Private Function Get_Random_Value(ByVal tStr As String) As Integer
        Try
            Select Case tStr
                Case "Not Added to Random List" : Return &HF0
                Case "Non-Seasonal" : Return &HE0
                Case "Lent" : Return &HD0
                Case "Easter" : Return &HC0
                Case "Patriotic" : Return &HB0
                Case "Thanksgiving" : Return &HA0
                Case "Advent" : Return &H90
                Case "Christmas" : Return &H80
                Case "Bell Ringing" : Return &H10
                Case "Remove from Random List" : Return &H0
                Case Else : Return 255
            End Select
        Catch ex As Exception
            Return 255
        End Try
    End Function

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim Reply As DialogResult
        Dim i As Int32
        Try
            Dim NeedToSave As Boolean = False

            ' A row needs saving when its summary column is not empty. Comparing a string with
            ' Nothing in Visual Basic treats Nothing as "", so an empty summary counts as
            ' unchanged.
            For i = 0 To ListView1.Items.Count - 1
                If ListView1.Items.Item(i).SubItems(4).Text <> Nothing Then
                    NeedToSave = True
                End If
            Next
            If Not NeedToSave Then
                MessageBox.Show("No selections have been changed!", "No selections changed...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch
        End Try

        Reply = MessageBox.Show("Please review your changes before continuing!" & vbCrLf & vbCrLf & "Do you want to continue?", "Confirm changes...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Reply <> DialogResult.Yes Then
            Exit Sub
        End If

        Try
            ' The save runs between Start_BackWorker and Stop_BackWorker. The Finally block stops
            ' the worker and re-enables ListView1 even if the save throws.
            Call Start_BackWorker()
            Call Save_Librarian_Changes_to_Device()
            ' Titles are reloaded, and the save is reported as done, only when flListChanged is
            ' still clear after the save. The flag is reset in Finally either way.
            If Not flListChanged Then
                Call Start_Get_Titles()
                flEditEnd = True
            End If
        Catch ex As Exception
        Finally
            flListChanged = False
            Call Stop_BackWorker()
            ListView1.Enabled = True
        End Try

    End Sub
#End Region

End Class
