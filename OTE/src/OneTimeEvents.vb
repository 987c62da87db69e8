' Edits a list of one-time scheduled events (year, month, day, time, selection, title) and
' coordinates it with a connected device through the MillCom object passed to the constructor. The
' BackgroundWorker does no device work itself: it loops every 50 ms refreshing the status strip
' until it is cancelled, and its completion handler picks the final Ready message and re-enables
' the form. fluserCancel, fluserStartCancel and MyMillCom.ErrorFlag are read and written by the UI
' thread, the worker loop and StopProgress, so Disable_All must clear them before each run.
' Helpers called from other threads marshal themselves back with Invoke-to-self delegates.
Imports System.IO
Partial Public Class OneTimeEvents
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A single balloon tooltip is shared by the form; it is destroyed on each keypress, focus loss
    ''' and move so a stale balloon never lingers over the selection box.
    ''' </summary>
    Private WithEvents TT1 As New CBalloonToolTip                       'tooltip control

    Dim MyMillCom As MillCom.MILLENNIUMCOM
    Dim MyMillSuite As Object
    Public Sub New(ByVal millcom As MillCom.MILLENNIUMCOM, ByVal msuite As Object)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            MyMillCom = millcom
            ' Both objects are kept for the form's lifetime; every status, error and device check
            ' below reads MyMillCom, so it must not be Nothing.
            MyMillSuite = msuite
    End Sub
    ''' <summary>
    ''' MainStatus is the prefix of the status text and MyStatus the suffix; UpdateProgress joins
    ''' them on each worker tick, so both must be set through UpdateMainStatus and UpdateStatus to
    ''' survive the next refresh.
    ''' </summary>
    Dim MainStatus As String = Nothing
    ''' <summary>
    ''' Set on the UI thread when the user confirms a cancel while closing, and polled by the worker
    ''' loop; StopProgress clears it after showing the cancel message.
    ''' </summary>
    Dim fluserCancel As Boolean = False
    Dim fluserCancel2 As Boolean = False
    ''' <summary>
    ''' Set when the user declines Confirm_User_Task, so StopProgress shows a plain "Ready" instead
    ''' of a completed or canceled message.
    ''' </summary>
    Dim fluserStartCancel As Boolean = False
    Dim strTask As String = Nothing
    Dim CurFile As String = "Untitled.ote"
    Dim CurFilePath As String = ""
    Dim SelItems As New ArrayList

    Dim MyStatus As String = ""
    Dim flEdit As Boolean = False
    Dim listview1Save As New ListView
    Dim listview2Save As New ListView
    Dim flSort1Started As Boolean = False, flSort3Started As Boolean = False, list1 As Boolean = True
    Dim flRemove As Boolean = False
    Dim fl_CatEndFound As Boolean = False
    Dim fl_TitleFileCreated As Boolean = False
    Public PrintSettings As New Printing.PrinterSettings
    Dim cmbTitleText As String
    ''' <summary>
    ''' Four characters: a two-digit version followed by a two-digit revision, split the same way as
    ''' the file revision in Good_Firmware.
    ''' </summary>
    Private Const GOODFIRMREV As String = "0405"


#Region "Background Worker"

    Public Sub Start_BackWorker()

        Try
            Disable_All()
            ' If the worker is already running, RunWorkerAsync throws InvalidOperationException
            ' and the empty catch drops it, so a second start while busy has no effect.
            BackgroundWorker1.RunWorkerAsync()

        Catch exp As Exception
        End Try
    End Sub
    Public Sub Stop_BackWorker()
        ' CancelAsync only sets CancellationPending; the DoWork loop notices it on its next 50 ms
        ' pass and then returns.
        BackgroundWorker1.CancelAsync()

    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' The loop ends on either a programmatic cancel or the user's cancel from FormClosing,
        ' whichever is seen first.
        While BackgroundWorker1.CancellationPending = False And fluserCancel = False
            ' Do some fairly quick work.
            System.Threading.Thread.Sleep(50)
            UpdateProgress(0)

        End While
        If fluserCancel = True Then
            ' A user cancel is also flagged as a device error; StopProgress checks fluserCancel
            ' first, so the cancel message wins and ErrorFlag stays set until Disable_All clears
            ' it on the next start.
            MyMillCom.ErrorFlag = True
        End If

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object,
ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Runs on the UI thread, but StopProgress still checks InvokeRequired so it can be called
        ' from anywhere.
        StopProgress()
    End Sub

#End Region
#Region "Thread Safe Update Progress"
    Private Delegate Sub UpdateProgressDelegate(ByVal progress As Integer)

    Private Sub UpdateProgress(ByVal [progress] As Integer)

        ' This is an example of a thread safe call back method. It will make the call
        ' back to the form based on the option that it can be called from.
        If Me.InvokeRequired Then
            Dim d As New UpdateProgressDelegate(AddressOf UpdateProgress)
            ' Invoke blocks the worker until the UI thread has run the update, so the worker's 50
            ' ms pacing includes the redraw time.
            Me.Invoke(d, New Object() {[progress]})
        Else
            ' With MainStatus "Reading", MyStatus "" and CurrentStatus "Busy" the strip reads
            ' "Reading...Busy"; an empty CurrentStatus omits the "..." part.
            StatusAll.Text = MainStatus & MyStatus
            If MyMillCom.CurrentStatus <> "" Then
                StatusAll.Text &= "..." & MyMillCom.CurrentStatus
            End If
            StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
        End If
    End Sub
    Private Delegate Sub StopProgressDelegate()

    Private Sub StopProgress()
        ' This is an example of a thread safe call back method. It will make the call
        ' back to the form based on the option that it can be called from.
        If Me.InvokeRequired Then
            Dim d As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(d)
        Else
            MainStatus = ""
            ' Messages are chosen in priority order: user cancel, then device error, then a
            ' declined confirmation, then success; each flag is cleared as it is reported so it
            ' does not leak into the next task.
            If fluserCancel Then
                fluserCancel = False 'must clear it
                StatusAll.Text = "Ready..." & strTask & " canceled!"
            ElseIf MyMillCom.ErrorFlag Then
                MyMillCom.ErrorFlag = False 'clearing flag now...
                StatusAll.Text = "Ready...Error: " & MyMillCom.ErrorString
            ElseIf fluserStartCancel Then
                fluserStartCancel = False
                StatusAll.Text = "Ready"
            Else
                StatusAll.Text = "Ready..." & strTask & " completed!"
            End If
            strTask = ""
            ' Enable_All hides the progress bar and mode label and restores the arrow cursor set
            ' by Confirm_User_Task.
            Enable_All()
        End If
    End Sub
#End Region
#Region "Thread Safe Enable and Disable All"
    Private Delegate Sub Disable_ALL_Delegate()
    Private Sub Disable_All()
        ' This is an example of a thread safe call back method. It will make the call
        ' back to the form based on the option that it can be called from.
        If Me.InvokeRequired Then
            Dim d As New Disable_ALL_Delegate(AddressOf Disable_All)
            Me.Invoke(d)
        Else
            ' Clearing the device error, error text and status here is what lets StopProgress tell
            ' a fresh failure from an old one, so Disable_All must run before each task starts.
            MyMillCom.ErrorFlag = False
            MyMillCom.ErrorString = ""
            MyMillCom.CurrentStatus = ""
            fluserCancel = False
            StatusMode.Visible = True
        End If
    End Sub
    Private Delegate Sub Enable_ALL_Delegate()

    Private Sub Enable_All()
        ' This is an example of a thread safe call back method. It will make the call
        ' back to the form based on the option that it can be called from.
        If Me.InvokeRequired Then
            Dim d As New Enable_ALL_Delegate(AddressOf Enable_All)
            Me.Invoke(d)
        Else

            ' Passing 0 with enable False both hides the bar and resets its value for the next
            ' task.
            UpdateProgress1(0, False)
            StatusMode.Visible = False
            Me.Cursor = Cursors.Arrow
        End If
    End Sub
#End Region
#Region "Check User Confirmation"
    Private Function Confirm_User_Task(ByVal task As String, ByVal putting As Boolean) As Boolean
        Dim x As Integer = 0
        fluserStartCancel = False
        If putting Then
            ' MsgBox returns a MsgBoxResult, compared below with vbOK; only the add-to-device path
            ' shows the extra note about list order.
            x = MsgBox("Confirm: " & task & vbCrLf & vbCrLf & "Please beaware that the events will be added in the order they appear in the list, even if they are sorted, and are searched for in that order.  If two selections are set to play at the same time then the selection found first will play first.", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Management Suite")
        Else
            x = MsgBox("Confirm: " & task, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Management Suite")
        End If
        If x = vbOK Then
            ' The wait cursor stays until Enable_All puts the arrow back, so a confirmed task must
            ' end through StopProgress.
            Me.Cursor = Cursors.WaitCursor
            Return True
        Else
            fluserStartCancel = True
            Return False
        End If

    End Function
#End Region
#Region "Functions"

    Private Function Good_Firmware(ByVal RevofFile As String) As Boolean
        ' Val reads each two-character part as a number, e.g. "0410" gives version 4 and revision
        ' 10.
        Dim iVersionFile As Integer = Val(RevofFile.Substring(0, 2).Trim)
        Dim iRevFile As Integer = Val(RevofFile.Substring(2, 2).Trim)
        Dim iVersionNeeded As Integer = Val(GOODFIRMREV.Substring(0, 2).Trim)
        Dim iRevNeeded As Integer = Val(GOODFIRMREV.Substring(2, 2).Trim)
        ' With GOODFIRMREV "0405": "0410" passes (4 >= 4 and 10 >= 5), "0503" passes because 5 >
        ' 4, and "0404" fails because revision 4 < 5.
        If (iVersionFile >= iVersionNeeded And iRevFile >= iRevNeeded) Or iVersionFile > iVersionNeeded Then
            Return True
        Else
            Return False

        End If
    End Function

    Private Function Check_for_Device() As Boolean

        ' The checks run in order and stop at the first failure; the first two show their own
        ' message box, while a false Check_Device_Ready returns with no message from this method.
        If MyMillCom.DeviceHandle = 0 Then
            MessageBox.Show("No device found...please connect a device and restart the Management Suite")
            Return False
        End If
        If MyMillCom.DeviceASchBank = 0 Then
            MessageBox.Show("Sorry, your device is not compatible with this program.  Please contact Contoso Bell Works for an upgrade.", "Device not compatible...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If MyMillCom.Check_Device_Ready = False Then
            Return False
        End If
        Return True
    End Function
    Private Delegate Sub UpdateStatusDelegate(ByVal maintxt As String)

    Private Sub UpdateMainStatus(ByVal maintxt As String)

        ' This is an example of a thread safe call back method. It will make the call
        ' back to the form based on the option that it can be called from.
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateMainStatus)
            Me.Invoke(d, New Object() {maintxt})
        Else
            ' Setting a new prefix also clears the suffix, because UpdateStatus("") overwrites
            ' MyStatus.
            MainStatus = maintxt
            UpdateStatus("")

        End If
    End Sub

    Private Sub UpdateStatus(ByVal statustxt As String)
        ' This is an example of a thread safe call back method. It will make the call
        ' back to the form based on the option that it can be called from.
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Me.Invoke(d, New Object() {statustxt})
        Else
            MyStatus = statustxt
            ' Unlike UpdateProgress, this always appends "..." even when CurrentStatus is empty;
            ' Refresh repaints the strip at once so the text shows while the UI thread is busy.
            StatusAll.Text = MainStatus & statustxt & "..." & MyMillCom.CurrentStatus
            StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
            StatusStrip1.Refresh()
        End If
    End Sub
    Private Sub ClearStatus()
        ' This is an example of a thread safe call back method. It will make the call
        ' back to the form based on the option that it can be called from.
        If Me.InvokeRequired Then
            ' Reuses StopProgressDelegate because it has the same parameterless signature.
            Dim d As New StopProgressDelegate(AddressOf ClearStatus)
            Me.Invoke(d)
        Else
            StatusMode.Text = ""
        End If

    End Sub
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)

    Private Sub UpdateProgress1(ByVal [progress] As Integer, ByVal enable As Boolean)

        ' This is an example of a thread safe call back method. It will make the call
        ' back to the form based on the option that it can be called from.
        If Me.InvokeRequired Then
            Dim d As New UpdateProgress1Delegate(AddressOf UpdateProgress1)
            Me.Invoke(d, New Object() {[progress], enable})
        Else
            If enable = True Then
                ProgressBar1.Visible = True
            Else
                ProgressBar1.Visible = False
            End If
            ' ProgressBar.Value throws ArgumentOutOfRangeException outside Minimum..Maximum, so
            ' callers must pass a value within the bar's range.
            ProgressBar1.Value = progress
        End If
    End Sub

#End Region
#Region "User Preferences"

    Sub Load_User_Preferences()
        ' Column indexes match the order Button1_Click fills: 0 year, 1 month, 2 day, 3 time, 4
        ' selection, 5 title; Save_User_Preferences writes back through the same mapping.
        Me.WindowState = My.Settings.MainWindowState
        Me.Height = My.Settings.Height
        Me.Width = My.Settings.Width
        'Load Sch sizing and locations
        ListView1.Columns(0).Width = My.Settings.L1Year
        ListView1.Columns(1).Width = My.Settings.L1Month
        ListView1.Columns(2).Width = My.Settings.L1Day
        ListView1.Columns(3).Width = My.Settings.L1Time
        ListView1.Columns(4).Width = My.Settings.L1Sel
        ListView1.Columns(5).Width = My.Settings.L1Title

        ListView2.Columns(0).Width = My.Settings.L2Sel
        ListView2.Columns(1).Width = My.Settings.L2Title
        ListView2.Columns(2).Width = My.Settings.L2Series
        SplitContainer1.SplitterDistance = My.Settings.S1Dis

    End Sub

    Public Sub Save_User_Preferences()
        ' A minimized state is turned into Normal first, so the form never reopens minimized.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        My.Settings.MainWindowState = Me.WindowState
        ' Size is stored only when not maximized, so the last restored size is kept for when the
        ' user un-maximizes.
        If Me.WindowState <> FormWindowState.Maximized Then
            My.Settings.Height = Me.Height
            My.Settings.Width = Me.Width
        End If
        My.Settings.L1Year = ListView1.Columns(0).Width
        My.Settings.L1Month = ListView1.Columns(1).Width
        My.Settings.L1Day = ListView1.Columns(2).Width
        My.Settings.L1Time = ListView1.Columns(3).Width
        My.Settings.L1Title = ListView1.Columns(5).Width
        My.Settings.L1Sel = ListView1.Columns(4).Width

        My.Settings.L2Sel = ListView2.Columns(0).Width
        My.Settings.L2Title = ListView2.Columns(1).Width
        My.Settings.L2Series = ListView2.Columns(2).Width
        My.Settings.S1Dis = SplitContainer1.SplitterDistance
        ' Save is called only here, so the upgrade flag cleared in Load persists only once the
        ' form closes through FormClosing.
        My.Settings.Save()

    End Sub

#End Region
#Region "Scheduler open close"

    Private Sub OneTimeEvents_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Call Upgrade
        ' Then set flag in Settings so it's not called again

        If My.Settings.CallSettingsUpgrade Then
            ' Upgrade copies settings from the previous application version; clearing the flag
            ' stops later runs from repeating it.
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If


        Try
            ' Any failure moving files is ignored so the form still opens.
            Call Globals.MyGlobals.Move_Files("OTE")
        Catch EX As Exception
        End Try

        ' The per-field edit checkboxes stay hidden until ListView1 has a selection.
        CheckBox1.Visible = False
        CheckBox2.Visible = False
        CheckBox3.Visible = False
        Load_User_Preferences()
        Dim arrData As New ArrayList

        Dim xyear = New Long
        Dim thisyear = DateTime.Now
        xyear = thisyear.Year
        Dim tmpyear As String = Trim$(Str(xyear))
        ' Takes the last two digits of the year, e.g. 2024 gives "24", so the list runs from the
        ' current year through 2079.
        Dim tmpyearx As String = tmpyear.Substring(2, 2)
        xyear = Val(tmpyearx)
        For i As Integer = xyear To 79
            Dim istr As String = Trim$(Str(i))
            If istr.Length = 1 Then
                istr = "0" & istr
            End If
            tmpyear = "20" & istr

            ' Display text is the four-digit year, but the value is the unpadded number, e.g.
            ' "2005" with value "5".
            arrData.Add(New CBItem(tmpyear, Trim$(Str(i))))
        Next

        ComboBox6.DataSource = arrData
        ComboBox6.DisplayMember = "CBName"
        ComboBox6.ValueMember = "CBValue"


        arrData = New ArrayList

        arrData.Add(New CBItem("Jan", "1"))
        arrData.Add(New CBItem("Feb", "2"))
        arrData.Add(New CBItem("Mar", "3"))
        arrData.Add(New CBItem("Apr", "4"))
        arrData.Add(New CBItem("May", "5"))
        arrData.Add(New CBItem("Jun", "6"))
        arrData.Add(New CBItem("Jul", "7"))
        arrData.Add(New CBItem("Aug", "8"))
        arrData.Add(New CBItem("Sep", "9"))
        arrData.Add(New CBItem("Oct", "10"))
        arrData.Add(New CBItem("Nov", "11"))
        arrData.Add(New CBItem("Dec", "12"))

        ComboBox1.DataSource = arrData
        ComboBox1.DisplayMember = "CBName"
        ComboBox1.ValueMember = "CBValue"

        arrData = New ArrayList
        ' Each value is kept as the exact string given; the display text is what goes into the
        ' event list.
        arrData.Add(New CBItem("1", "&H1"))
        arrData.Add(New CBItem("2", "&H2"))
        arrData.Add(New CBItem("3", "&H3"))
        arrData.Add(New CBItem("4", "&H4"))
        arrData.Add(New CBItem("5", "&H5"))
        arrData.Add(New CBItem("6", "&H6"))
        arrData.Add(New CBItem("7", "&H7"))
        arrData.Add(New CBItem("8", "&H8"))
        arrData.Add(New CBItem("9", "&H9"))
        arrData.Add(New CBItem("10", "&H10"))
        arrData.Add(New CBItem("11", "&H11"))
        arrData.Add(New CBItem("12", "&H12"))
        ComboBox3.DataSource = arrData
        ComboBox3.DisplayMember = "CBName"
        ComboBox3.ValueMember = "CBValue"

        arrData = New ArrayList
        arrData.Add(New CBItem("00", Chr(0).ToString))
        arrData.Add(New CBItem("15", Chr(21).ToString))
        arrData.Add(New CBItem("30", Chr(48).ToString))
        arrData.Add(New CBItem("45", Chr(69).ToString))

        ComboBox4.DataSource = arrData
        ComboBox4.DisplayMember = "CBName"
        ComboBox4.ValueMember = "CBValue"
        arrData = New ArrayList
        arrData.Add(New CBItem("AM", Chr(128).ToString))
        arrData.Add(New CBItem("PM", Chr(160).ToString))

        ComboBox5.DataSource = arrData
        ComboBox5.DisplayMember = "CBName"
        ComboBox5.ValueMember = "CBValue"

        ' Defaults give January and a time of 12:00 PM (index 11 is "12", index 0 is "00", index 1
        ' is "PM").
        ComboBox1.SelectedIndex = 0
        ComboBox3.SelectedIndex = 11
        ComboBox4.SelectedIndex = 0
        ComboBox5.SelectedIndex = 1


        Try
            ' Reopens the last file if it still exists; a missing file or any error while opening
            ' falls back to File_New.
            If System.IO.File.Exists(My.Settings.FilePath) Then
                Dim fstr As String = My.Settings.FilePath
                CurFilePath = common.Basic.ExtractPath(fstr)
                CurFile = common.Basic.ExtractFilename(fstr)
                Me.Text = "Non-recurring - " & CurFile
                File_Open(My.Settings.FilePath)
            Else
                File_New()
            End If


        Catch ex As Exception
            File_New()
        End Try
        ' The title lookups are set up only after the file has been loaded or created.
        Set_Title_Lookup()
        cmbTitleTextSet()
        Load_Title_File()
    End Sub

    Private Sub OneTimeEvents_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim response As DialogResult

        If (BackgroundWorker1.IsBusy) Then
            ' Both Yes and No keep the form open while the worker runs; Yes, if confirmed, only
            ' sets fluserCancel so the worker stops, and the user must close again.
            response = CType(MsgBox("The Program is busy..." & Chr(13) & "Exiting like this could lead to lost or corrupt data and is not recommended!" & vbCrLf & vbCrLf & "Press Yes to cancel current operation" & vbCrLf & vbCrLf & "Press No to continue" & vbCrLf & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, Nothing), System.Windows.Forms.DialogResult)
            If (response = DialogResult.No) Then
                e.Cancel = True
                Exit Sub
            ElseIf response = DialogResult.Yes Then
                response = CType(MsgBox("Are you sure you want to cancel..." & strTask, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Management Suite"), System.Windows.Forms.DialogResult)
                If (response = DialogResult.No) Then
                    fluserCancel = False
                    e.Cancel = True
                    Exit Sub
                Else
                    fluserCancel = True
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        ' Choosing Yes closes only if the save succeeds; a failed or abandoned Save_or_SaveAs
        ' keeps the form open, as does Cancel.
        If File_Has_Changed() = True Then
            response = MessageBox.Show("File has changed..." & vbCrLf & vbCrLf & CurFilePath & CurFile & vbCrLf & vbCrLf & "Do you want to save the file?", "File has changed...", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            If response = System.Windows.Forms.DialogResult.Yes Then
                If Save_or_SaveAs() = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf response = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        Save_User_Preferences()

        StatusAll.Text = "Canceling All"

        If BackgroundWorker1.IsBusy Then        ' Cancel the asynchronous operation.
            Stop_BackWorker()
            ' Wait for the BackgroundWorker to finish the cancel operation.
            ' This is a tight loop but there is no cleaner way to wait for a cancel.
            ' You should be dealing with the DoEvents call or your UI will not respond.
            While (BackgroundWorker1.IsBusy <> False)

                My.Application.DoEvents()
            End While

        End If
        ' Clears the error the worker sets on a user cancel, so it does not carry into the shared
        ' MillCom object after the form closes.
        MyMillCom.ErrorFlag = False

    End Sub

#End Region

    ''' <summary>
    ''' This has no timeout. It leaves the first loop only when the mode reads "Normal" or ErrorFlag
    ''' is set. After a 1 s settle, a "Slave" reading with no error starts over, and DoEvents keeps
    ''' the UI responsive meanwhile.
    ''' </summary>
    Private Sub Normal_Mode()
10:
        StatusAll.Text = "Waiting for normal mode..."
        While ((MyMillCom.DeviceMode <> "Normal") And (MyMillCom.ErrorFlag = False))
            My.Application.DoEvents()
            ' Each pass asks for normal mode again, then Set_Device_Status refreshes DeviceMode
            ' for the loop test.
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
        End While
        ' This sleep runs on the UI thread, so the form does not respond for that second.
        System.Threading.Thread.Sleep(1000)
        MyMillCom.Set_Device_Status()
        If MyMillCom.DeviceMode = "Slave" And MyMillCom.ErrorFlag = False Then GoTo 10
    End Sub

#Region "Menu Items"

#Region "File Menu"

    Private Sub OneTimeEvents_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub



    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Close raises FormClosing, so the busy and unsaved-file prompts still apply.
        Me.Close()
    End Sub


#End Region


#End Region

#Region "Schedule / Title"

    'Only numbers 0 to 9 are allowed in textbox
    Private Sub CboxSel1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CboxSel1.KeyPress
        Dim KeyCancel As Boolean = False
        TT1.Destroy()


        ' Digits, Backspace (8) and Enter (13) pass through; any other key is rejected.
        If Not Char.IsNumber(e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            Select Case Asc(e.KeyChar)
                Case 13

                Case Else

                    KeyCancel = True

            End Select
        End If
        If KeyCancel = True Then
            ' Setting KeyChar to Chr(0) stops the rejected character from reaching the text box.
            e.KeyChar = Chr(0)

            ' No balloon is shown once the box is full, since no further character could be typed
            ' anyway.
            If sender.Text.Length = sender.MaxLength Then
                Exit Sub
            End If
            TT1.Style = CBalloonToolTip.ttStyleEnum.TTBalloon
            TT1.Icon = CBalloonToolTip.ttIconType.TTIconError
            TT1.Title = IIf(KeyCancel = True, "Unacceptable Character", "Blank Password")
            TT1.TipText = "You can only type a number here."
            TT1.PopupOnDemand = True
            TT1.CreateToolTip(sender.Handle.ToInt32)
            ' The balloon is placed roughly under the caret, about 6 pixels per character of
            ' SelectionStart, just above the box's bottom edge.
            TT1.Show(sender.SelectionStart * 6, sender.Height - 5, sender.Handle.ToInt32)
        End If
    End Sub

    Private Sub CboxSel1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboxSel1.LostFocus
        TT1.Destroy()
    End Sub

    Private Sub CboxSel1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboxSel1.Move
        TT1.Destroy()
    End Sub

    Private Sub OneTimeEvents_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Move
        TT1.Destroy()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            Dim eventlist(0 To 5) As String

            ' The 500 limit applies only to an Add, since an Edit does not add an event.
            If ListView1.Items.Count >= 500 AndAlso Button1.Text <> "Edit" Then
                MessageBox.Show("Max of 500 events reached." & vbCrLf & vbCrLf & "Event will not be added to list.", "Max of 500 events reached...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            If Button1.Text = "Edit" Then
                flEdit = True
            Else
                flEdit = False
            End If
            ' The six entries follow ListView1's column order; the time joins hour, minute and
            ' AM/PM, e.g. "12:00 PM".
            eventlist(0) = ComboBox6.Text.ToString
            eventlist(1) = ComboBox1.Text.ToString
            eventlist(2) = ComboBox2.Text.ToString
            eventlist(3) = ComboBox3.Text.ToString & ":" & ComboBox4.Text.ToString & " " & ComboBox5.Text.ToString
            eventlist(4) = CboxSel1.Text.ToString
            eventlist(5) = TextBox1.Text

            ' flEdit, set just above, tells Add_Item_to_List whether to add a new event or update
            ' the selected ones.
            Add_Item_to_List(eventlist)

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Selecting events turns Add into Edit: the checked parts of the entry boxes (year, month and
    ''' day, time) then go to every selected event.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim edit As Boolean = ListView1.SelectedItems.Count > 0
        Button1.Text = IIf(edit, "Edit", "Add")
        CheckBox1.Visible = edit
        CheckBox2.Visible = edit
        CheckBox3.Visible = edit
    End Sub

    Private Sub HelpTopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTopicsToolStripMenuItem.Click
        Try
            ' The help path is the startup folder joined directly to the configured relative path;
            ' a failure is shown as a warning instead of being thrown.
            Help.ShowHelp(Me, Application.StartupPath & Globals.MyGlobals.HelpFilePath)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Management Suite", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        My.Forms.AboutOTE.ShowDialog()
    End Sub

#End Region

End Class
