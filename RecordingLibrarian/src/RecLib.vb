' A window for working with recordings on a device that is reached through the myMillCom
' connection object. On load it restores the saved window layout and checks the connection and
' firmware before starting Timer1. It also copies ListView1's columns into three hidden lists.
' Button clicks queue keys in a small fixed buffer that Send_Key drains one key at a time.
' Get_Display reads the device's two-line display into the labels and light shapes, and applies
' any light toggles that the click handlers flagged. Closing the form can be refused while
' BackgroundWorker1 is busy or while rows carry unsent changes. Otherwise it stops both timers,
' may lock the keypad, saves preferences and then waits for the worker to end.
Imports System.Threading
Imports Microsoft.VisualBasic
Imports Globals
Imports common

Partial Public Class RecLib
    Inherits System.Windows.Forms.Form

    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowErasedSelectionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnUpdateRecordings As System.Windows.Forms.Button
    ''' <summary>
    ''' Balloon tooltip that RecLib_Move destroys whenever the form or TextBox4 moves.
    ''' </summary>
    Private WithEvents TT1 As New CBalloonToolTip

    ''' <summary>
    ''' Built when the form instance is created, so it uses whatever MyGlobals.RootFileDir holds at
    ''' that moment.
    ''' </summary>
    Public FullPath As String = MyGlobals.RootFileDir & "\librarian.xml"

    Dim fl_sel As Boolean = False
    Dim txtboxstr As String = ""


    Dim MainStatus As String = ""


    Dim fluserCancel As Boolean = False
    Dim fluserCancel2 As Boolean = False
    Dim fluserStartCancel As Boolean = False
    Dim strTask As String = ""

    Dim MidiStr As String = Nothing
    Dim RecLenStr As String = Nothing

    ''' <summary>
    ''' Set by the light click handlers and cleared by Get_Display once handled, so several clicks
    ''' between two polls give a single toggle.
    ''' </summary>
    Dim fl_out As Boolean = False
    Dim fl_in As Boolean = False
    Dim flContDisplay As Boolean = True

    Dim LibrarianStr As String = String.Empty

    Dim flStarting As Boolean = True

    Dim flGotUserTitles As Boolean = False
    Public DeviceListView As New ListView
    Dim tDeviceListView As New ListView
    Dim EditedListView As New ListView

    Dim flListChanged As Boolean = False
    Dim flSavingChanges As Boolean = False

    Dim SpeakerManual As String = String.Empty
    Dim SpeakerAuto As String = String.Empty
    Dim flSetManual As Boolean = False

    Dim flGetSpeaker As Boolean = True


    Const Key_Buf_MAX_Length As Integer = 6
    Const RevCode As String = "0611"
    Const GOODFIRMREV As String = "0509"

    ''' <summary>
    ''' Holds up to Key_Buf_MAX_Length queued keys in slots 0 to 5, with the oldest key in slot 0;
    ''' keybuflength counts the filled slots.
    ''' </summary>
    Dim Key_Buf(0 To Key_Buf_MAX_Length - 1) As String
    Dim keybuflength As Integer = 0

    Dim SleepDelay As Integer = 0
    Dim KeyDebounce As Integer = 0

    Dim flExiting As Boolean = False
    Dim flSendKey As Boolean = False
    Dim flHaltDisplay As Boolean = False
    Dim flHaltKeys As Boolean = False
    Dim flSavedBuffer As Boolean = False
    Dim flSaveBuffer As Boolean = False
    Dim flWaitKeySend As Boolean = False
    Dim keypadLockByte As Integer = 0

    Dim fl_TitleFileCreated As Boolean = False

    ''' <summary>
    ''' VB identifiers ignore case, so MyMillCom here is the same member as the myMillCom that every
    ''' other method uses to reach the device.
    ''' </summary>
    Public Sub New(ByVal deviceCom As MillCom.MILLENNIUMCOM, ByVal msuite As Object)
        InitializeComponent()
        MyMillCom = deviceCom
        MyMillSuite = msuite
    End Sub

    ''' <summary>
    ''' ListView1 needs at least four columns here; column 4 is not saved because RecLib_Load always
    ''' sets it to zero width.
    ''' </summary>
    Public Sub Load_User_Preferences()
        Me.WindowState = My.Settings.MainWindowState
        Me.Height = My.Settings.Height
        Me.Width = My.Settings.Width
        Me.ListView1.Columns(0).Width = My.Settings.L1Sel
        Me.ListView1.Columns(1).Width = My.Settings.L1Title
        Me.ListView1.Columns(2).Width = My.Settings.L1Random
        Me.ListView1.Columns(3).Width = My.Settings.L1Erased
        Me.ShowErasedSelectionsToolStripMenuItem.Checked = My.Settings.flShowErased
    End Sub

    Public Sub Save_User_Preferences()
        ' A minimized window is saved as Normal, so the next Load_User_Preferences never opens the
        ' form minimized.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        My.Settings.MainWindowState = Me.WindowState
        ' The size is stored only for a non-maximized window, so a maximized session keeps the
        ' last restored size for the next start.
        If Me.WindowState <> FormWindowState.Maximized Then
            My.Settings.Height = Me.Height
            My.Settings.Width = Me.Width
        End If
        My.Settings.L1Sel = Me.ListView1.Columns(0).Width
        My.Settings.L1Title = Me.ListView1.Columns(1).Width
        My.Settings.L1Random = Me.ListView1.Columns(2).Width
        My.Settings.L1Erased = Me.ListView1.Columns(3).Width
        My.Settings.flShowErased = Me.ShowErasedSelectionsToolStripMenuItem.Checked
        My.Settings.Save()
    End Sub

    Private Sub RecLib_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    Private Sub RecLib_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Both answers cancel this close. Yes only sets fluserCancel to ask the worker to stop, so
        ' the user must close the form again once it is idle.
        If BackgroundWorker1.IsBusy Then
            Dim results As DialogResult = MsgBox("The Program is busy..." & vbCr & _
                                   "Exiting like this could lead to lost or corrupt data and is not recommended!" & _
                                   vbCrLf & vbCrLf & "Press Yes to cancel current operation" & vbCrLf & vbCrLf & _
                                   "Press No to continue" & vbCrLf & vbCrLf, _
                                   MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo)

            If results = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            ElseIf results = Windows.Forms.DialogResult.Yes Then
                fluserCancel = True
                e.Cancel = True
                Exit Sub
            End If

        End If

        ' Button1_Click_1 with no sender either opens the record screen or sends Cancel_Selection
        ' twice, depending on Button1's current text.
        If myMillCom.DeviceStatus = "Menu" Then Button1_Click_1(Nothing, Nothing)

        Try
            Dim fl_not_sent As Boolean = False
            For Q As Integer = 0 To ListView1.Items.Count - 1
                ' Column 4 is the zero-width marker column. In VB a string compared with Nothing
                ' equals the empty string, so any non-empty text marks a row as not yet put into
                ' the device.
                If ListView1.Items.Item(Q).SubItems.Item(4).Text <> Nothing Then fl_not_sent = True

            Next
            ' Choosing No skips both branches and lets the close go ahead with the changes unsent.
            If fl_not_sent Then
                Dim msg As DialogResult = Ask_User_to_Put_Changes_into_Device()
                ' Yes keeps the form open so the changes can be sent; Cancel keeps it open as it is.
                If msg = Windows.Forms.DialogResult.Yes Then
                    e.Cancel = True
                    Button5_Click(Nothing, Nothing)
                    Exit Sub
                ElseIf msg = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

        Catch ex As Exception
        End Try


        ' Timers are stopped before the keypad lock and the settings save, so no tick talks to the
        ' device during shutdown.
        Timer1.Stop()
        Timer1.Enabled = False
        Timer2.Stop()
        Timer2.Enabled = False

        ' A non-zero keypadLockByte leads to lockKeypad before the form closes.
        If keypadLockByte > 0 Then
            lockKeypad()
        End If

        flExiting = True
        Save_User_Preferences()


        ' Stop_BackWorker asks the worker to stop. The DoEvents loop then keeps the message queue
        ' running until IsBusy turns False, so the worker's completion can be handled on this
        ' thread.
        If BackgroundWorker1.IsBusy Then
            Stop_BackWorker()
            Do While BackgroundWorker1.IsBusy
                My.Application.DoEvents()
            Loop
        End If

        myMillCom.ErrorFlag = False

    End Sub

    ''' <summary>
    ''' The answers map one to one. Anything that is neither Yes nor No, such as closing the box
    ''' with Esc, comes back as Cancel.
    ''' </summary>
    Private Function Ask_User_to_Put_Changes_into_Device() As DialogResult
        Dim msg1 As DialogResult = MessageBox.Show("You made changes that have not been put into the device." & vbCrLf & vbCrLf & "Do you want to put the changes into the device?", "Changes not put into device!!!", MessageBoxButtons.YesNoCancel)
        If msg1 = Windows.Forms.DialogResult.Yes Then Return Windows.Forms.DialogResult.Yes _
        Else If msg1 = Windows.Forms.DialogResult.No Then Return Windows.Forms.DialogResult.No _
        Else Return Windows.Forms.DialogResult.Cancel


    End Function

    ''' <summary>
    ''' The inner loop keeps asking for normal mode and re-reading the status until DeviceMode is
    ''' "Normal" or ErrorFlag is set. After a one-second wait the status is read again, and the
    ''' whole wait repeats while the mode reads "Slave".
    ''' </summary>
    Private Sub Normal_Mode()
        Do
            StatusAll.Text = "Waiting for normal mode..."
            Do While Not (myMillCom.DeviceMode = "Normal") And Not myMillCom.ErrorFlag
                My.Application.DoEvents()

                myMillCom.Put_Device_Normal()
                myMillCom.Set_Device_Status()
            Loop

            Thread.Sleep(1000)

            myMillCom.Set_Device_Status()

        Loop While myMillCom.DeviceMode = "Slave"
    End Sub

    Private Sub RecLib_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        Timer1.Enabled = False
        Timer2.Enabled = False

        ' Upgrade runs only while CallSettingsUpgrade is True, and clearing the flag makes this a
        ' one-time step.
        If My.Settings.CallSettingsUpgrade Then
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If

        Try
            ' Any failure moving files is ignored so that loading continues.
            MyGlobals.Move_Files("Librarian")
        Catch ex As Exception
        End Try

        Load_User_Preferences()

        ' The first two characters of DeviceModel decide this. A model starting with "21" never
        ' shows Button7 and Button8.
        If myMillCom.DeviceModel.Substring(0, 2) = "21" Then
            Button7.Visible = False
            Button8.Visible = False
        End If

        ' Every action button and TableLayoutPanel7 starts disabled. Nothing in this method
        ' enables them again.
        Button6.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button5.Visible = True
        Label9.Visible = True
        Button7.Enabled = False
        Button8.Enabled = False
        TableLayoutPanel7.Enabled = False


        ' A handle of 0 means no device: only the labels change and Timer1 stays off.
        If myMillCom.DeviceHandle <> 0 Then
            Try

                ' Both outcomes of the firmware check enable Timer1, and an old revision only adds
                ' the message. An exception thrown before either assignment leaves Timer1
                ' disabled.
                If Not Basic.Good_Firmware(myMillCom.DeviceRevision, RevCode) Then
                    Dim msg As DialogResult = MessageBox.Show("This program works best with firmware 0611 or higher." & _
                                    "The firmware can be updated by clicking on the 'Update Carillon' button located on " & _
                                    "the Management Suite's main page.  If you do not have the latest firmware, please " & _
                                    "contact Northgate Bell Company for assistance.", "Revision should be updated...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Timer1.Enabled = True
                    GoTo cont
                End If

                Timer1.Enabled = True

            Catch ex As Exception
            End Try

        Else
            Label5.Text = "Communication Failed"
            Label3.Text = "No device connected!"
        End If
cont:
        ' Each hidden list gets a clone of every header, so their items keep the same column
        ' positions as ListView1.
        For Each h As ColumnHeader In ListView1.Columns
            DeviceListView.Columns.Add(h.Clone)
            tDeviceListView.Columns.Add(h.Clone)
            EditedListView.Columns.Add(h.Clone)
        Next

        flStarting = False

        ' Hides the marker column that RecLib_FormClosing reads to find rows with changes not yet
        ' sent.
        ListView1.Columns(4).Width = 0

        Enable_Listview_Changes()

    End Sub

    ''' <summary>
    ''' Hiding removes rows whose column 3 reads "Yes". Showing re-inserts the erased rows from
    ''' DeviceListView at their own index while x rises. For example, device rows A, B (erased), C
    ''' shown as A, C get B inserted at 1, giving A, B, C, as long as the visible rows keep the
    ''' device order.
    ''' </summary>
    Private Sub Show_Erased_Selections()
        Try
            If Not My.Settings.flShowErased Then
                For Each I As ListViewItem In ListView1.Items
                    If I.SubItems(3).Text = "Yes" Then I.Remove()


                Next
            Else
                For x As Integer = 0 To DeviceListView.Items.Count - 1
                    ' The new row is built from the cloned item's subitems with image index -1.
                    ' That way ListView1 never holds the same object as DeviceListView.
                    If DeviceListView.Items(x).SubItems(3).Text = "Yes" Then ListView1.Items.Insert(x, New ListViewItem(CType(DeviceListView.Items(x).Clone, ListViewItem).SubItems.Cast(Of ListViewItem.ListViewSubItem).ToArray(), -1))
                Next
            End If

            LVCount.Text = ListView1.Items.Count.ToString

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The click only sets a flag; the mute or unmute call to the device happens on the next
    ''' Get_Display.
    ''' </summary>
    Private Sub OutsideLight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OutsideLight.Click, Label4.Click
        fl_out = True

    End Sub

    Private Sub InsideLight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsideLight.Click, Label8.Click
        fl_in = True

    End Sub

    ''' <summary>
    ''' A display read with ErrorFlag set skips Set_Display and clears the flag, so the next poll
    ''' tries again. SleepDelay then pauses between the read and any light command.
    ''' </summary>
    Private Sub Get_Display()

        Dim count As Integer = 0

        Try
            myMillCom.Get_Device_Display()

            If Not myMillCom.ErrorFlag Then
                Set_Display()
            Else
                myMillCom.ErrorFlag = False
            End If

            Thread.Sleep(SleepDelay)

            If fl_out Then
                fl_out = False


                ' Below GOODFIRMREV the flag is still cleared, so the click is dropped without any
                ' command being sent.
                If Basic.Good_Firmware(myMillCom.DeviceRevision, GOODFIRMREV) Then
                    ' The current state is taken from the shape's colour: yellow means on, so it
                    ' mutes and dims. The next Set_Display repaints it from what the device
                    ' reports.
                    If OutsideLight.FillColor = Color.Yellow Then
                        myMillCom.Mute_Outside()
                        OutsideLight.FillColor = Color.FromArgb(64, 64, 0)
                        OutsideLight.FillColor = Color.FromArgb(64, 64, 0)
                    Else
                        myMillCom.unMute_Outside()
                        OutsideLight.FillColor = Color.Yellow
                        OutsideLight.FillColor = Color.Yellow
                    End If
                End If

            End If

            If fl_in Then
                fl_in = False

                If Basic.Good_Firmware(myMillCom.DeviceRevision, GOODFIRMREV) Then

                    If InsideLight.FillColor = Color.Yellow Then

                        myMillCom.Mute_Inside()
                        InsideLight.FillColor = Color.FromArgb(64, 64, 0)
                        InsideLight.FillColor = Color.FromArgb(64, 64, 0)
                    Else
                        myMillCom.unMute_Inside()
                        InsideLight.FillColor = Color.Yellow
                        InsideLight.FillColor = Color.Yellow
                    End If
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Set_Display()
        ' When called off the UI thread it re-runs itself through Invoke, so the controls are only
        ' touched on the thread that owns them.
        If Me.InvokeRequired Then
            Dim d As New Set_Display_Delegate(AddressOf Set_Display)
            Me.Invoke(d)
        Else
            ' Label5 shows the first display line and Label3 the second, 20 characters each.
            Label5.Text = myMillCom.DisplayString.Substring(0, 20)
            ' DisplayString needs at least 40 characters, or Substring throws to the caller.
            Label3.Text = myMillCom.DisplayString.Substring(20, 20)

            ' The light shapes always follow the device's own flags, which overrides any colour
            ' set optimistically in Get_Display.
            If myMillCom.DisplayOutsideLight = True Then
                OutsideLight.FillColor = Color.Yellow
            Else
                OutsideLight.FillColor = Color.FromArgb(64, 64, 0)
            End If

            If myMillCom.DisplayInsideLight = True Then
                InsideLight.FillColor = Color.Yellow
            Else
                InsideLight.FillColor = Color.FromArgb(64, 64, 0)
            End If
            ' Refreshes DeviceMode and DeviceStatus, which Timer1_Tick reads next.
            myMillCom.Set_Device_Status()
        End If
    End Sub

    ''' <summary>
    ''' Queues one key for Send_Key, which Timer1_Tick sends. Keys are dropped while DeviceHandle is
    ''' 0, and once Key_Buf_MAX_Length are waiting.
    ''' </summary>
    Private Sub Ready_Key(ByVal key As String)
        Try
            If myMillCom.DeviceHandle <> 0 Then
                If keybuflength < Key_Buf_MAX_Length Then
                    Key_Buf(keybuflength) = key
                    keybuflength += 1 ' Increment key buffer length
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sends the oldest queued key and shifts the rest down one slot. Call only when keybuflength
    ''' is above 0.
    ''' </summary>
    Private Sub Send_Key()
        Dim i As Integer

        Try
            If myMillCom.DeviceHandle <> 0 Then
                myMillCom.Send_KeyPressed(Key_Buf(0)) 'send first key from buffer
                ' Example: queued keys a, b and c with a length of 3 send a and leave b, c and
                ' then empty slots, with a length of 2.
                For i = 0 To Key_Buf_MAX_Length - 2
                    Key_Buf(i) = Key_Buf(i + 1)  'move buffer down 1
                Next
                Key_Buf(Key_Buf_MAX_Length - 1) = Nothing
                keybuflength -= 1
            End If
        Catch EX As Exception
        End Try

    End Sub

    ''' <summary>
    ''' From standby, sends the key taken to open the unit's Record Performance screen (Enter).
    ''' Anywhere else it sends nothing, so the repeated calls after a title read send one key.
    ''' </summary>
    Private Sub Enter_Record_Performance()
        myMillCom.Set_Device_Status()
        If myMillCom.DeviceMode = "Normal" And myMillCom.DeviceStatus = "Ready" Then
            Send_Vol_Key("E")
        End If
    End Sub

    ''' <summary>
    ''' Button5, Button7 and Button8 are not touched here or in Enable_Buttons.
    ''' </summary>
    Private Sub Disable_Buttons()
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button6.Enabled = False
    End Sub

    Private Sub Enable_Buttons()
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True
        Button6.Enabled = True
    End Sub

    ''' <summary>
    ''' "Record a Performance" opens the record screen; "Go to Standby" cancels out of it, as the
    ''' rest of the form leaves a screen.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Button1.Text = "Record a Performance" Then
            Enter_Record_Performance()
        Else
            myMillCom.Cancel_Selection()
            myMillCom.Cancel_Selection()
        End If
    End Sub

    ''' <summary>
    ''' The soft keys are the unit's F1-F4 keys ("1"-"4"); where Button2 reads "Cancel" the unit
    ''' expects its CANCEL key. Answering Yes to the save question arms the title reload that
    ''' Timer1_Tick runs after "Saved".
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Only a Button6 labelled "Yes" sets flSaveBuffer; every label sends the same key "1".
        If Button6.Text = "Yes" Then flSaveBuffer = True
        Ready_Key("1")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The key depends on the button's current label, which follows the screen the device is
        ' on.
        If Button2.Text = "Play" Then Ready_Key("2") Else Ready_Key("C")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Ready_Key("3")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Ready_Key("4")
    End Sub

    Private Sub PlaySelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaySelectionToolStripMenuItem.Click
        ' With no selection nothing is played; otherwise the first selected row's first-column
        ' text is passed to Play_Selection.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        myMillCom.Play_Selection(ListView1.SelectedItems(0).Text)
    End Sub

    Private Sub CancelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelToolStripMenuItem.Click
        myMillCom.Cancel_Selection()
    End Sub

    Private Sub RecLib_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move, TextBox4.Move
        ' The balloon is removed on every move of the form or of TextBox4.
        TT1.Destroy()
    End Sub

End Class
