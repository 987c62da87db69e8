' Runs the form's device jobs and its file menu. BackgroundWorker1 does no device work itself: its
' DoWork only polls for a cancel request, while the device commands run in the calling handler.
' Each device task first passes Check_for_Device and then sends every MyMillCom flash command only
' after Wait_Device_Ready, with fluserCancel2 stopping the polling loops. Disable_All resets the
' error and cancel flags and locks the menus when a task starts. StopProgress reports the outcome
' from ErrorFlag and the cancel flags, clears strTask and unlocks everything again through
' Enable_All. The remaining handlers load and save window preferences, open schedule files into
' SchedList tabs, launch the two edit windows and run the get or remove device schedule flow.
Imports MillCom
Imports Globals.MyGlobals
Imports common.Basic
Imports ScdMod.MyGlobalsScd
Imports System.Threading
Imports System.IO
Partial Public Class Scheduler
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each delegate matches the signature of one invoke-guarded helper below, so that helper can
    ''' re-enter itself on the UI thread; ClearStatus reuses StopProgressDelegate because it also
    ''' takes no arguments.
    ''' </summary>
    Private Delegate Sub UpdateProgressDelegate(ByVal progress As Integer)
    Private Delegate Sub StopProgressDelegate()
    Private Delegate Sub Disable_ALL_Delegate()
    Private Delegate Sub Enable_ALL_Delegate()
    Private Delegate Sub UpdateStatusDelegate(ByVal statustxt As String)
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)

    ''' <summary>
    ''' Sleeps in 50 ms steps until the worker is cancelled or fluserCancel is raised. On a user
    ''' cancel it asks for confirmation. No clears fluserCancel and jumps back to keep waiting. Yes
    ''' sets fluserCancel2, which Wait_Device_Ready, Put_Unit_in_Normal_Mode and Normal_Mode check
    ''' so they abandon their polling.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
10:     Do While BackgroundWorker1.CancellationPending = False And fluserCancel = False
            System.Threading.Thread.Sleep(50)
        Loop
        If fluserCancel = True Then
            Dim buttontype As Integer = 0
            buttontype = MsgBox("Are you sure you want to cancel..." & strTask, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Management Suite")
            If buttontype = MsgBoxResult.No Then
                fluserCancel = False
                GoTo 10
            End If
            fluserCancel2 = True
        End If
    End Sub

    ''' <summary>
    ''' Fires once DoWork returns, after either a cancellation request or a confirmed user cancel,
    ''' and hands the final status and unlocking to StopProgress.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        StopProgress()
    End Sub
    ''' <summary>
    ''' Called from another thread, it re-enters itself on the UI thread through Invoke with the
    ''' same argument. The progress value is not used: only the mode and status label is refreshed
    ''' from MyMillCom.
    ''' </summary>
    Private Sub UpdateProgress(ByVal progress As Integer)
        If Me.InvokeRequired() Then
            Dim upd As New UpdateProgressDelegate(AddressOf UpdateProgress)
            Dim args As Object() = New Object() {progress}
            Me.Invoke(upd, args)
            Return
        End If
        StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
    End Sub
    ''' <summary>
    ''' Picks one outcome message in priority order: a device error, then a cancel at the confirm
    ''' prompt, then a cancel during the task, otherwise completed. Each flag it reports is cleared
    ''' for the next task. Example: ErrorFlag False, fluserStartCancel False, fluserCancel True and
    ''' strTask "Get Device Schedule" give "Ready...Get Device Schedule canceled!".
    ''' </summary>
    Private Sub StopProgress()
        If Me.InvokeRequired() Then
            Dim upd As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(upd)
            Return
        End If
        MainStatus = ""
        If MyMillCom.ErrorFlag = True Then
            MyMillCom.ErrorFlag = False
            StatusAll.Text = "Ready...Error: " & MyMillCom.ErrorString
        ElseIf fluserStartCancel = True Then
            fluserStartCancel = False
            StatusAll.Text = "Ready"
        ElseIf fluserCancel = True Then
            fluserCancel = False
            StatusAll.Text = "Ready..." & strTask & " canceled!"
        Else
            StatusAll.Text = "Ready..." & strTask & " completed!"
        End If
        ' The device's schedule status is appended unless it is exactly a single NUL character.
        If MyMillCom.DeviceScheduleStatus <> Chr(0) Then
            StatusAll.Text = StatusAll.Text & " - " & MyMillCom.DeviceScheduleStatus
        End If

        ' strTask is cleared only after every message that embeds it has been built.
        strTask = ""
        Enable_All()
    End Sub
    ''' <summary>
    ''' Called when a task starts. It clears ErrorFlag and both cancel flags so stale values from an
    ''' earlier run cannot end the new one. It then locks every menu and tool strip so no second
    ''' command can start, and shows the mode label with a Busy prefix.
    ''' </summary>
    Private Sub Disable_All()
        If Me.InvokeRequired() Then
            Dim upd As New Disable_ALL_Delegate(AddressOf Disable_All)
            Me.Invoke(upd)
            Return
        End If
        MyMillCom.ErrorFlag = False
        fluserCancel = False
        fluserCancel2 = False
        EditStrip.Enabled = False
        FileStrip.Enabled = False
        MenuStrip1.Enabled = False
        DeviceStrip.Enabled = False
        ExitStrip.Enabled = False
        ContextMenuStrip1.Enabled = False
        StatusMode.Visible = True
        UpdateMainStatus("Busy...")
    End Sub
    ''' <summary>
    ''' Reverse of Disable_All, reached through StopProgress. It hides and zeroes the progress bar,
    ''' unlocks the strips, hides the mode label and replaces the wait cursor that the confirm
    ''' dialogs set.
    ''' </summary>
    Private Sub Enable_All()
        If Me.InvokeRequired() Then
            Dim upd As New Enable_ALL_Delegate(AddressOf Enable_All)
            Me.Invoke(upd)
            Return
        End If
        UpdateProgress1(0, False)
        EditStrip.Enabled = True
        FileStrip.Enabled = True
        MenuStrip1.Enabled = True
        DeviceStrip.Enabled = True
        ExitStrip.Enabled = True
        ContextMenuStrip1.Enabled = True
        StatusMode.Visible = False
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Returns True on OK and switches to the wait cursor for the work that follows. On Cancel it
    ''' sets fluserStartCancel, which StopProgress reports as a plain "Ready" instead of a canceled
    ''' task. The flag is cleared first so an earlier cancel does not linger.
    ''' </summary>
    Private Function Confirm_User_Task(ByVal task As String) As Boolean
        Dim buttontype As Integer = 0
        fluserStartCancel = False
        buttontype = MsgBox("Confirm: " & task, MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Management Suite")
        If buttontype = MsgBoxResult.Ok Then
            Me.Cursor = Cursors.WaitCursor
            Return True
        End If
        fluserStartCancel = True
        Return False
    End Function
    ''' <summary>
    ''' Same contract as Confirm_User_Task, with a longer warning shown before macro schedules are
    ''' removed.
    ''' </summary>
    Private Function Confirm_User_Task_Remove(ByVal task As String) As Boolean
        Dim buttontype As Integer = 0
        fluserStartCancel = False
        buttontype = MsgBox("WARNING: This will permanently erase the schedule from this macro! If you haven't saved this macro to a file then it is recommended that you cancel this operation, get the schedule from the macro, and save it to a file before removing it from the device!" & vbCrLf & vbCrLf & "Confirm: " & task, MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Management Suite")
        If buttontype = MsgBoxResult.Ok Then
            Me.Cursor = Cursors.WaitCursor
            Return True
        End If
        fluserStartCancel = True
        Return False
    End Function
    ''' <summary>
    ''' Splits each four-character revision into a two-digit major part and a two-digit minor part
    ''' with Val, then compares the file revision against GOODFIRMREV. It passes when the major part
    ''' is higher, or when both parts are at least as high. Example against a floor of "0302":
    ''' "0305" passes on both parts, "0401" passes because 04 &gt; 03, and "0301" fails because the
    ''' majors are equal and 01 &lt; 02. The input needs at least four characters or Substring
    ''' throws.
    ''' </summary>
    Private Function Good_Firmware(ByVal RevofFile As String) As Boolean
        Dim unitRevision_wk As Integer, unitRev_wk As Integer
        Dim fileRevision_wk As Integer, fileRev_wk As Integer
        fileRevision_wk = Val(RevofFile.Substring(0, 2).Trim)
        fileRev_wk = Val(RevofFile.Substring(2, 2).Trim)
        unitRevision_wk = Val(GOODFIRMREV.Substring(0, 2).Trim)
        unitRev_wk = Val(GOODFIRMREV.Substring(2, 2).Trim)
        If (fileRevision_wk >= unitRevision_wk And fileRev_wk >= unitRev_wk) Or (fileRevision_wk > unitRevision_wk) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Runs before any device command. A zero DeviceHandle means no device. The revision must be
    ''' exactly four numeric characters so Good_Firmware's Substring calls stay in range, and it
    ''' must then meet the minimum. Only after that is MyMillCom.Check_Device_Ready consulted. The
    ''' first three failures each show a message; a False from Check_Device_Ready returns here
    ''' without one.
    ''' </summary>
    Private Function Check_for_Device() As Boolean
        If MyMillCom.DeviceHandle = 0 Then
            MessageBox.Show("No device found...please connect a device and restart the Management Suite")
            Return False
        End If
        If MyMillCom.DeviceRevision.Length = 4 And IsNumeric(MyMillCom.DeviceRevision) Then
            If Good_Firmware(MyMillCom.DeviceRevision) = False Then
                MessageBox.Show("The revision " & MyMillCom.DeviceRevision & " of your device is older than the required revision 0405 to use the Scheduler! Please contact Bellwood Carillon Co. for assistance.", "Scheduler", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Else
            MessageBox.Show("The device revision is invalid!" & vbCrLf & vbCrLf & MyMillCom.DeviceRevision, "Scheduler", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not MyMillCom.Check_Device_Ready() Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Sets the MainStatus prefix that every later UpdateStatus call shows before its own text.
    ''' Passing an empty detail redraws the label at once with just the prefix.
    ''' </summary>
    Private Sub UpdateMainStatus(ByVal maintxt As String)
        If Me.InvokeRequired() Then
            Dim upd As New UpdateStatusDelegate(AddressOf UpdateMainStatus)
            Dim args As Object() = New Object() {maintxt}
            Me.Invoke(upd, args)
            Return
        End If
        MainStatus = maintxt
        UpdateStatus("")
    End Sub
    ''' <summary>
    ''' Shows MainStatus followed by the detail, so "Busy..." plus "erasing bank 3" reads
    ''' "Busy...erasing bank 3". It also refreshes the mode label and repaints the strip immediately
    ''' instead of waiting for the next paint message.
    ''' </summary>
    Private Sub UpdateStatus(ByVal statustxt As String)
        If Me.InvokeRequired() Then
            Dim upd As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Dim args As Object() = New Object() {statustxt}
            Me.Invoke(upd, args)
            Return
        End If
        StatusAll.Text = MainStatus & statustxt
        StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
        StatusStrip1.Refresh()
    End Sub
    ''' <summary>
    ''' Blanks only the mode and status label; StatusAll is left as it is.
    ''' </summary>
    Private Sub ClearStatus()
        If Me.InvokeRequired() Then
            Dim upd As New StopProgressDelegate(AddressOf ClearStatus)
            Me.Invoke(upd)
            Return
        End If
        StatusMode.Text = ""
    End Sub
    ''' <summary>
    ''' Keeps commanding normal mode until the device reports Normal, waits one second, then
    ''' re-reads the status. A Slave reading restarts the outer loop, either right after the pause
    ''' or, through normal2, while waiting for Normal plus Ready. On success it reloads the device
    ''' info into MyMillCom and MyMillSuite and returns True. It returns False on a confirmed cancel
    ''' through fluserCancel2, which it clears, or when ErrorFlag is set; the error flag itself is
    ''' left for StopProgress to report.
    ''' </summary>
    Private Function Put_Unit_in_Normal_Mode() As Boolean
        Do
            UpdateStatus("Waiting for normal mode...")
            Do Until MyMillCom.DeviceMode = "Normal" Or MyMillCom.ErrorFlag = True
                ' DoEvents lets the form process messages during the poll. fluserCancel2 is
                ' checked right after, so a confirmed cancel stops before another command is sent.
                My.Application.DoEvents()
                If fluserCancel2 = True Then
                    fluserCancel2 = False
                    GoTo cancel2
                End If
                MyMillCom.Put_Device_Normal()
                MyMillCom.Set_Device_Status()                       'get the mode and the status
                UpdateStatus("Waiting for Normal Mode...")          'set the status
            Loop
            Thread.Sleep(1000)                                      'wait a bit for the unit to actually get into normal mode
            MyMillCom.Set_Device_Status()                           'make it loop for slave mode
            If MyMillCom.ErrorFlag = True Then Exit Do
            ' Continue Do repeats the whole sequence, including sending the normal-mode command
            ' again.
            If MyMillCom.DeviceMode = "Slave" Then Continue Do
            Do Until (MyMillCom.DeviceMode = "Normal" And MyMillCom.DeviceStatus = "Ready") Or MyMillCom.ErrorFlag = True
                My.Application.DoEvents()
                If fluserCancel2 = True Then
                    fluserCancel2 = False
                    GoTo cancel2
                End If
                MyMillCom.Set_Device_Status()                      'dont know why
                UpdateStatus("Waiting for Normal Ready...")          'set the status
                ' normal2 sits at the end of the outer loop body, so this jump also restarts from
                ' the top with a fresh normal-mode command.
                If MyMillCom.DeviceMode = "Slave" Then GoTo normal2
            Loop
            MyMillCom.Set_Device_Status()
            If MyMillCom.ErrorFlag = True Then Exit Do
            ' Device info is reloaded only after Normal plus Ready has been seen without an error,
            ' and then copied into MyMillSuite.
            MyMillCom.Get_Device_Info()
            MyMillSuite.Set_Device_Info()                        'set the Mod Suite device information
            Return True
normal2:
        Loop
cancel2:
        Return False
    End Function

    ''' <summary>
    ''' Ready status, ErrorFlag or a user cancel through fluserCancel2 ends this loop.
    ''' It returns False only on a user cancel.
    ''' </summary>
    Public Function Wait_Device_Ready() As Boolean
        ' Status is read once before the loop, so a device that is already Ready returns at once
        ' without calling DoEvents.
        MyMillCom.Set_Device_Status()                       'get the mode and the status
        Do Until MyMillCom.DeviceStatus = "Ready" Or MyMillCom.ErrorFlag = True
            My.Application.DoEvents()
            If fluserCancel2 = True Then
                fluserCancel2 = False
                Return False
            End If
            MyMillCom.Set_Device_Status()    'dont know why
        Loop
        Return True
    End Function
    ''' <summary>
    ''' Waits for Ready before each of the two flash commands. The first False, whether from a
    ''' cancel or a failed command, ends the chain before the next command is sent.
    ''' </summary>
    Public Function Set_Device_Bank_and_Index(ByVal bank As Integer, ByVal index As Integer) As Boolean
        If Not Wait_Device_Ready() Then Return False
        If Not MyMillCom.Set_Flash_Bank(bank) Then Return False
        If Not Wait_Device_Ready() Then Return False
        If Not MyMillCom.Set_Flash_Bank_Index(index) Then Return False
        Return True
    End Function


    ''' <summary>
    ''' Same normal-mode handshake as Put_Unit_in_Normal_Mode, but without the Normal-plus-Ready
    ''' wait and without a result. It exits silently on a confirmed cancel and repeats while the
    ''' device reads Slave with no error. Otherwise it reloads the device info, even when ErrorFlag
    ''' is set. It writes StatusAll directly instead of through UpdateStatus, so it must run on the
    ''' UI thread.
    ''' </summary>
    Private Sub Normal_Mode()
        Do
            StatusAll.Text = "Waiting for normal mode..."
            Do Until MyMillCom.DeviceMode = "Normal" Or MyMillCom.ErrorFlag = True
                My.Application.DoEvents()
                If fluserCancel2 = True Then
                    fluserCancel2 = False
                    Exit Sub
                End If
                MyMillCom.Put_Device_Normal()
                My.Application.DoEvents()
                MyMillCom.Set_Device_Status()                    'dont know why
                UpdateStatus("")          'set the status
            Loop
            My.Application.DoEvents()
            Thread.Sleep(1000)                    'wait a bit for the unit to actually get into normal mode
            MyMillCom.Set_Device_Status()                    'dont know why
            If MyMillCom.DeviceMode = "Slave" And MyMillCom.ErrorFlag = False Then Continue Do
            MyMillCom.Get_Device_Info()
            MyMillSuite.Set_Device_Info()                    'dont know why
            Exit Sub
        Loop
    End Sub

    ''' <summary>
    ''' Selects the bank and erases it only when the blank check reports it is not blank,
    ''' re-checking after each erase. Up to five erases are tried: counter reaches 5 after the fifth
    ''' failed check, which sets ErrorFlag and ErrorString and returns False. Example: two failed
    ''' checks and then a pass show "try 2" and "try 3" and return True after three erases. On
    ''' success the bank index goes back to 0.
    ''' </summary>
    Public Function Set_Device_Bank_and_Erase(ByVal bank As Integer) As Boolean
        Dim counter As Integer = 0
        UpdateStatus("setting bank " & Trim(Str(bank)))
        If Not Wait_Device_Ready() Then Return False
        If Not MyMillCom.Set_Flash_Bank(bank) Then Return False         'set the bank we want to erase

        UpdateStatus("erasing bank " & Trim(Str(bank)))
        If Not Wait_Device_Ready() Then Return False
        If Not MyMillCom.Flash_Bank_Status_Blank Then                   'first check to see if it is blank
            If MyMillCom.ErrorFlag = True Then Return False             'could be a problem? never had a problem doing a status is it is blank so better check it
10:         If Not Wait_Device_Ready() Then Return False
            If Not MyMillCom.Flash_Erase_Bank Then Return False         'if not blank then erase it
            If Not Wait_Device_Ready() Then Return False
            If Not MyMillCom.Flash_Bank_Status_Blank Then               'check it after erasing it
                If MyMillCom.ErrorFlag = True Then Return False         'could be a problem
                counter += 1
                If counter = 5 Then
                    MyMillCom.ErrorFlag = True                          'too many tries give up
                    MyMillCom.ErrorString = "Failed erasing bank " & Trim(Str(bank)) & "...may not exist!"
                    Return False
                End If
                ' The try number shown is counter + 1, the attempt about to run.
                UpdateStatus("erasing bank " & Trim(Str(bank)) & " try " & Trim(Str(counter + 1)))
                GoTo 10                                                 'back and try again
            End If
        End If
        If Not Wait_Device_Ready() Then Return False
        If Not MyMillCom.Set_Flash_Bank_Index(0) Then Return False      'go back to first index of the bank

        Return True                                                     'done
    End Function
    ''' <summary>
    ''' Erases banks sbank through ebank inclusive, in order, and stops at the first failure with
    ''' the progress bar hidden. Progress is the share of banks done: for banks 2 to 5, steps is 4
    ''' and the bar reads 25, 50, 75 and 100. If ebank is below sbank, the loop never runs and the
    ''' function returns True.
    ''' </summary>
    Private Function Erase_Banks(ByVal sbank As Integer, ByVal ebank As Integer, ByVal useProgressBar As Boolean) As Boolean
        Dim bank As Integer
        Dim count, progress As Integer
        count = 0
        Dim steps As Integer = 0
        If useProgressBar Then
            steps = (ebank - sbank) + 1
            UpdateProgress1(0, True)                                                                 'start the progress bar
        End If
        For bank = sbank To ebank
            count += 1
            If Not Set_Device_Bank_and_Erase(bank) Then      'set and erase the bank
                If useProgressBar Then UpdateProgress1(0, False)
                Return False
            End If
            If useProgressBar Then
                ' CInt rounds to the nearest whole number, so with three banks the bar reads 33,
                ' 67 and 100.
                progress = CInt((Math.Abs((count / steps)) * 100))
                UpdateProgress1(progress, True)                                                     'enable the progress bar
            End If
        Next
        If useProgressBar Then UpdateProgress1(0, False)                                            'disable the progress bar
        Return True
    End Function

    ''' <summary>
    ''' Shows or hides the bar and sets its value. ProgressBar.Value throws when the value is
    ''' outside the bar's range, so callers pass percentages from 0 to 100.
    ''' </summary>
    Private Sub UpdateProgress1(ByVal progress As Integer, ByVal enable As Boolean)
        If Me.InvokeRequired() Then
            Dim upd As New UpdateProgress1Delegate(AddressOf UpdateProgress1)
            Dim args As Object() = New Object() {progress, enable}
            Me.Invoke(upd, args)
            Return
        End If
        If enable Then ProgressBar1.Visible = True Else ProgressBar1.Visible = False
        ProgressBar1.Value = progress
    End Sub

    ''' <summary>
    ''' A minimized window is restored first, so a minimized state is never saved and then reopened.
    ''' Height and width are stored only for a non-maximized window, which keeps the normal size for
    ''' the next start. With no active MDI child, reading its state throws, and the catch skips
    ''' saving it.
    ''' </summary>
    Public Sub Save_User_Preferences()
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        My.Settings.MainWindowState = Me.WindowState
        If Me.WindowState <> FormWindowState.Maximized Then
            My.Settings.Height = Me.Height
            My.Settings.Width = Me.Width
        End If
        Try
            My.Settings.MDIWindowState = Me.ActiveMdiChild.WindowState
        Catch ex As Exception
        End Try
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Restores the saved window state and size, then the active child's state when there is one. A
    ''' new SchOptions is built before the tool strip settings are applied. Each View setting drives
    ''' both the menu check mark and the strip's visibility.
    ''' </summary>
    Public Sub Load_User_Preferences()
        Me.WindowState = My.Settings.MainWindowState
        Me.Height = My.Settings.Height
        Me.Width = My.Settings.Width
        Try
            Me.ActiveMdiChild.WindowState = My.Settings.MDIWindowState
        Catch ex As Exception
        End Try
        MyOptions = New SchOptions(Me)
        If My.Settings.ViewExitStrip = False Then
            ViewToolStripExitItem.Checked = False
            ExitStrip.Visible = True
            ExitStrip.Visible = False
        Else
            ViewToolStripExitItem.Checked = True
            ExitStrip.Visible = True
        End If
        If My.Settings.ViewEditStrip = False Then
            ViewEditToolStripMenuItem1.Checked = False
            EditStrip.Visible = True
            EditStrip.Visible = False
        Else
            ViewEditToolStripMenuItem1.Checked = True
            EditStrip.Visible = True
        End If
        If My.Settings.ViewFileStrip = False Then
            ViewFileToolStripMenuItem1.Checked = False
            FileStrip.Visible = True
            FileStrip.Visible = False
        Else
            ViewFileToolStripMenuItem1.Checked = True
            FileStrip.Visible = True
        End If
        If My.Settings.ViewDeviceStrip = False Then
            ViewDeviceToolStripMenuItem.Checked = False
            DeviceStrip.Visible = True
            DeviceStrip.Visible = False
        Else
            ViewDeviceToolStripMenuItem.Checked = True
            DeviceStrip.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for every New command. An empty path opens a blank SchedList tab, and the
    ''' menu strip is invalidated and refreshed so it redraws with the new child.
    ''' </summary>
    Private Sub MdiTabStrip1_MdiNewTabClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewScheduleToolStripMenuItem1.Click, ToolNew.Click, NewScheduleToolStripMenuItem.Click, TabStrip1.MdiNewTabClicked
        Open_Schedule_Tab("")
        MenuStrip1.Invalidate()
        MenuStrip1.Refresh()
    End Sub
    ''' <summary>
    ''' The SchedList is constructed outside the Try, so a constructor exception reaches the caller.
    ''' Failures while attaching or showing the child close it and are swallowed.
    ''' OpenToolStripMenuItem_Click relies on this to report errors file by file.
    ''' </summary>
    Public Sub Open_Schedule_Tab(ByVal FileandPath As String)
        Dim NewChildForm As SchedList
        NewChildForm = New SchedList(FileandPath)
        Try
            NewChildForm.MdiParent = Me
            NewChildForm.Show()
            Me.Update()
            Update_Changers()
        Catch
            If Not (NewChildForm Is Nothing) Then
                NewChildForm.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick several schedule files from the Schedules folder under RootFileDir,
    ''' creating that folder if it is missing. Only the first chosen path is saved to settings. Each
    ''' file opens in its own Try, so one unreadable file shows its message and the rest still open.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolOpen.Click, OpenToolStripMenuItem.Click
        Try
            Dim i As Integer
            OpenFileDialog1.Filter = "TALDAREN New Schedule Files (*.sc)|*.sc|TALDAREN Old Schedule Files (*.sch)|*.sch"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.InitialDirectory = RootFileDir & "\Schedules\"
            OpenFileDialog1.FileName = ""
            If Directory.Exists(OpenFileDialog1.InitialDirectory) = False Then Directory.CreateDirectory(OpenFileDialog1.InitialDirectory)
            OpenFileDialog1.RestoreDirectory = True
            OpenFileDialog1.Multiselect = True
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim Filelist() As String = OpenFileDialog1.FileNames
                My.Settings.ScheduleFilePath = Filelist(0)
                My.Settings.Save()
                For i = 0 To Filelist.Length - 1
                    Try
                        Open_Schedule_Tab(Filelist(i))
                    Catch ex As IO.IOException
                        MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                Next
            End If
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem1.Click, ToolSave.Click, SaveToolStripMenuItem.Click
        Save_Active_Schedule()
    End Sub
    ''' <summary>
    ''' Saves the active tab's SchedList. Any exception is swallowed without a message, including no
    ''' active tab or a tab whose form is not a SchedList.
    ''' </summary>
    Private Sub Save_Active_Schedule()
        Try
            CType(TabStrip1.ActiveTab.Form, SchedList).Save_Schedule()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Save_Active_Schedule, but asks for a new file name; failures are likewise
    ''' silent.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Try
            CType(TabStrip1.ActiveTab.Form, SchedList).SaveAs_Schedule()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts only when a schedule child is active. An existing visible ChangeTimeSlot window is
    ''' restored and focused instead of duplicated; otherwise a new one replaces the reference. When
    ''' TextOnTop is set it is shown owned by this form, so it stays above it.
    ''' </summary>
    Private Sub CreateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolTextEdit.Click, CreateToolStripMenuItem.Click
        If Not (Me.ActiveMdiChild Is Nothing) Then
            If Not (MyTChanger Is Nothing) Then
                If MyTChanger.Visible Then
                    MyTChanger.WindowState = FormWindowState.Normal
                    MyTChanger.Focus()
                    Exit Sub
                End If
            End If

            MyTChanger = New ChangeTimeSlot(Me)

            If My.Settings.TextOnTop = True Then
                MyTChanger.Show(Me)
            Else
                MyTChanger.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same single-instance pattern for the ChmStrk window, governed by GraphicOnTop. An existing
    ''' visible window is focused, but its window state is left as it is.
    ''' </summary>
    Private Sub ChangeViewChimesStrikesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolGraphicEdit.Click, ChangeViewChimesStrikesToolStripMenuItem.Click
        If Not (Me.ActiveMdiChild Is Nothing) Then
            If Not (MyChmStk Is Nothing) Then
                If MyChmStk.Visible Then
                    MyChmStk.Focus()
                    Exit Sub
                End If
            End If

            MyChmStk = New ChmStrk(Me)
            If My.Settings.GraphicOnTop = True Then
                MyChmStk.Show(Me)
            Else
                MyChmStk.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the last saved device schedule, stored under RootFileDir as the device serial plus
    ''' ".dsc", in a standalone SchedList marked as a device schedule. Any earlier one is closed
    ''' first, so only one stays open. Get_Device_Schedule_Click calls this when no device is found.
    ''' </summary>
    Private Sub ViewScheduleMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If File.Exists(RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dsc") Then
                If MyDevSchedule IsNot Nothing Then
                    MyDevSchedule.Close()
                End If
                MyDevSchedule = New SchedList(RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dsc")
                MyDevSchedule.DeviceSchedule = True
                MyDevSchedule.Show()
                ' The title is set after Show, replacing any title set during construction or
                ' loading.
                MyDevSchedule.Text = MyMillSuite.DeviceSerial + ".dsc" + " (Last Known Device Schedule)"
            Else
                MessageBox.Show("No saved device schedule found", "No saved device schedule found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' With no usable device, it offers the saved schedule instead. Otherwise, when the device has
    ''' a weekly schedule bank, its revision passes common.Basic.Good_Firmware against "0509" and
    ''' the suite is licensed, it shows WeeklySched with the ten macro file names loaded by
    ''' Get_Weekly_Schedules. Without those conditions ScheduleBank becomes 255. After confirmation
    ''' the work runs between Start_BackWorker and Stop_BackWorker. Any exception becomes ErrorFlag
    ''' and ErrorString for StopProgress to show.
    ''' </summary>
    Private Sub Get_Device_Schedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSGetSched.Click, ScheduleToolStripMenuItem.Click
        Dim userresponse As DialogResult
        Dim mysched As WeeklySched
        flRemoveMacros = False
        If Not Check_for_Device() Then
            If File.Exists(RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dsc") Then
                userresponse = MessageBox.Show("Previously saved device schedule found.  Would you like to open it?", "No device found...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If userresponse = Windows.Forms.DialogResult.Yes Then ViewScheduleMenuItem_Click(sender, e)
            End If
            Exit Sub
        End If
        Try
            If MyMillCom.DeviceWSchBank <> 0 AndAlso common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0509") Then
                If MyMillSuite.flLicensed Then
                    mysched = New WeeklySched(Me)
                    mysched.flGet = True
                    Get_Weekly_Schedules()
                    mysched.MacroLabel(0).Text = MacroFile(0)
                    mysched.MacroLabel(1).Text = MacroFile(1)
                    mysched.MacroLabel(2).Text = MacroFile(2)
                    mysched.MacroLabel(3).Text = MacroFile(3)
                    mysched.MacroLabel(4).Text = MacroFile(4)
                    mysched.MacroLabel(5).Text = MacroFile(5)
                    mysched.MacroLabel(6).Text = MacroFile(6)
                    mysched.MacroLabel(7).Text = MacroFile(7)
                    mysched.MacroLabel(8).Text = MacroFile(8)
                    mysched.MacroLabel(9).Text = MacroFile(9)
                    mysched.ShowDialog()
                    ' After the dialog, a ScheduleBank above 9 other than 255 ends the command
                    ' without a message; values of 9 or less, or 255, continue.
                    If ScheduleBank > 9 AndAlso ScheduleBank <> 255 Then
                        Exit Sub
                    End If
                    ' The removal request is copied into flRemoveMacros, which was reset to False
                    ' at the top, so an earlier request cannot carry over.
                    If ScdMod.MyScheduler.flRemoveMacros = True Then
                        flRemoveMacros = True
                    End If
                Else
                    ScheduleBank = 255
                End If
            Else
                ScheduleBank = 255
            End If
            ' Removal gets the stronger warning. Either confirm dialog sets the wait cursor on OK
            ' and fluserStartCancel on Cancel.
            If flRemoveMacros Then
                strTask = "Remove Macro Schedules"
                If Not Confirm_User_Task_Remove(strTask) Then Exit Sub
            Else
                strTask = "Get Device Schedule"
                If Not Confirm_User_Task(strTask) Then Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        Try
            Start_BackWorker()
            ' Removal goes through Put_Device_Schedule_Start with flRemoveMacros set; plain
            ' retrieval goes through Get_Device_Schedule_Start.
            If flRemoveMacros Then
                Put_Device_Schedule_Start()
            Else
                Get_Device_Schedule_Start()
            End If

        Catch ex As Exception
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = ex.Message
        Finally
            ' Finally runs Stop_BackWorker and resets the cursor whether the work succeeded,
            ' failed or was canceled.
            Stop_BackWorker()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Thin wrapper that starts retrieval through Get_Schedule.
    ''' </summary>
    Private Sub Get_Device_Schedule_Start()
        Get_Schedule()
    End Sub
End Class
