' Runs the backup window's device tasks and keeps the window in step with them through a cancel
' watcher, status and progress helpers, and code that reads and sizes backup files.
' Start_BackWorker disables the controls and starts a BackgroundWorker whose DoWork never touches
' the device; it only polls for a cancel request and asks the user to confirm it. The device loops
' here pump messages with DoEvents and give up when fluserCancel2 is set, which DoWork sets after
' a confirmed cancel. Stop_BackWorker ends the polling, and RunWorkerCompleted hands control to
' StopProgress, which picks the final status from the error and cancel flags and re-enables the
' controls. Read_Bytes, Set_Device_Bank_and_Erase and Erase_Banks work bank by bank through
' MyMillCom, while Parse_BackupFile and Backup_File_Bytes_to_Write read and size the backup file
' layout.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports common.Basic

Partial Public Class Backup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Minimum revision for Good_Firmware, which reads the first two characters as rMonth and the
    ''' last two as rYear.
    ''' </summary>
    Private Const GOODFIRMREV As String = "0405"

    ''' <summary>
    ''' With each delegate, the matching method can call itself again through Me.Invoke on the UI
    ''' thread when it is reached from the worker thread.
    ''' </summary>
    Private Delegate Sub UpdateStatusDelegate(ByVal statustxt As String)
    Private Delegate Sub Disable_ALL_Delegate()
    Private Delegate Sub Enable_ALL_Delegate()
    Private Delegate Sub StopProgressDelegate()
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)
    Private Delegate Sub UpdateProgress2Delegate(ByVal progress As Integer, ByVal enable As Boolean)

    ''' <summary>
    ''' The controls are disabled before the worker starts so that no second task can begin, and an
    ''' exception from RunWorkerAsync is swallowed here.
    ''' </summary>
    Public Sub Start_BackWorker()
        Try
            Disable_All()
            BackgroundWorker1.RunWorkerAsync()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only requests cancellation; DoWork notices CancellationPending within about 50 ms and
    ''' returns, which raises RunWorkerCompleted and therefore StopProgress.
    ''' </summary>
    Public Sub Stop_BackWorker()
        BackgroundWorker1.CancelAsync()
    End Sub

    ''' <summary>
    ''' Acts as a cancel watcher, polling every 50 ms until cancellation is requested or
    ''' fluserCancel is set, for example by Backup_FormClosing.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Do
            While BackgroundWorker1.CancellationPending = False And fluserCancel = False
                Threading.Thread.Sleep(50)
            End While
            If fluserCancel Then
                Dim Response As Integer = 0
                Response = MsgBox("Are you sure you want to cancel..." & strTask, MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Management Suite")
                ' 7 is the No result, meaning the user withdrew the cancel, so the flag is cleared
                ' and polling resumes.
                If Response = 7 Then
                    fluserCancel = False
                    Continue Do
                Else
                    ' After a Yes, fluserCancel2 makes the device wait loops return False, and
                    ' fluserCancel stays set so that StopProgress reports the task as canceled.
                    fluserCancel2 = True
                End If
            End If
            Exit Do
        Loop

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        StopProgress()
    End Sub

    ''' <summary>
    ''' StopProgress runs on the UI thread when the worker finishes and settles the final status
    ''' text.
    ''' </summary>
    Private Sub StopProgress()

        If Me.InvokeRequired Then
            Dim d As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(d)
        Else
            ' Precedence: a device error wins, then a declined start or fluserCancel3, then a user
            ' cancel, and otherwise the task counts as completed. For example, when ErrorFlag and
            ' fluserCancel are both set, the error text is shown and fluserCancel stays set until
            ' Disable_All clears it.
            MainStatus = ""
            If MyMillCom.ErrorFlag = True Then
                MyMillCom.ErrorFlag = False
                StatusAll.Text = "Ready...Error: " & MyMillCom.ErrorString
            ElseIf fluserStartCancel Or fluserCancel3 Then
                fluserStartCancel = False
                fluserCancel3 = False
                StatusAll.Text = "Ready"
            Else
                If fluserCancel Then
                    fluserCancel = False
                    StatusAll.Text = "Ready..." & strTask & " canceled!"
                Else
                    StatusAll.Text = "Ready..." & strTask & " completed!"
                End If
            End If
            strTask = ""
            Enable_All()
        End If

    End Sub

    ''' <summary>
    ''' Marks the start of every task.
    ''' </summary>
    Private Sub Disable_All()
        If Me.InvokeRequired Then
            Dim d As New Disable_ALL_Delegate(AddressOf Disable_All)
            Me.Invoke(d)
        Else
            Me.Cursor = Cursors.WaitCursor
            ' The error and cancel flags are reset at the start of each task so that a leftover
            ' cancel from an earlier run cannot abort the new one.
            MyMillCom.ErrorFlag = False
            fluserCancel = False
            fluserCancel2 = False
            Me.TableLayoutPanel1.Enabled = False
            Me.OpenToolStripMenuItem1.Enabled = False
            Me.SaveToolStripMenuItem1.Enabled = False
            Me.Button2.Enabled = False
            Me.Button3.Enabled = False
            Me.Button5.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Re-enables the same controls that Disable_All turned off; it leaves the flags alone because
    ''' StopProgress has already settled them.
    ''' </summary>
    Private Sub Enable_All()
        If Me.InvokeRequired Then
            Dim d As New Enable_ALL_Delegate(AddressOf Enable_All)
            Me.Invoke(d)
        Else

            Me.TableLayoutPanel1.Enabled = True
            Me.OpenToolStripMenuItem1.Enabled = True
            Me.SaveToolStripMenuItem1.Enabled = True
            Me.Button2.Enabled = True
            Me.Button3.Enabled = True
            Me.Button5.Enabled = True
            Me.Cursor = Cursors.Arrow
        End If
    End Sub

    ''' <summary>
    ''' When flMillSetup is set, no prompt is shown and the task is confirmed. Choosing Cancel sets
    ''' fluserStartCancel, which StopProgress later turns into a plain Ready status.
    ''' </summary>
    Private Function Confirm_User_Task(ByVal task As String) As Boolean
        Dim response As Integer
        fluserStartCancel = False
        If Not flMillSetup Then
            response = 0
            response = MsgBox("Confirm: " & task, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Management Suite")
            If response = MsgBoxResult.Ok Then
                Me.Cursor = Cursors.WaitCursor
                Return True
            Else
                fluserStartCancel = True
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Private Function Good_Firmware(ByVal RevofFile As String) As Boolean
        Dim rMonth, rYear As Integer
        Dim rMonth2, rYear2 As Integer
        rMonth = Val(RevofFile.Substring(0, 2).Trim)
        rYear = Val(RevofFile.Substring(2, 2).Trim)
        rMonth2 = Val(GOODFIRMREV.Substring(0, 2).Trim)
        rYear2 = Val(GOODFIRMREV.Substring(2, 2).Trim)
        ' Example against 0405: "0504" passes because 5 >= 4 and 4 >= 4; "0305" passes through the
        ' year test because 5 > 4; "0304" fails.
        If (rMonth >= rMonth2 And rYear >= rYear2) Or rYear > rYear2 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' A handle that converts to 0 counts as no device.
    ''' </summary>
    Private Function Check_for_Device() As Boolean
        If CDbl(MyMillCom.DeviceHandle) = 0 Then
            MessageBox.Show("No device found...please connect a device and restart the Management Suite")
            Return False
        Else
            ' The revision must be exactly four numeric characters before Good_Firmware takes
            ' fixed two-character slices of it.
            If MyMillCom.DeviceRevision.Length = 4 And IsNumeric(MyMillCom.DeviceRevision) Then
                If Not Me.Good_Firmware(MyMillCom.DeviceRevision) Then
                    MessageBox.Show("The revision " & MyMillCom.DeviceRevision & " of your device is older than the required revision 0405 needed to use the Backup! Please contact Contoso Bell Company for assistance.", "Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            Else
                MessageBox.Show("The device revision is invalid!" & vbCrLf & vbCrLf & MyMillCom.DeviceRevision, "Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' MainStatus becomes a prefix that UpdateStatus places in front of every later detail text
    ''' until StopProgress clears it.
    ''' </summary>
    Private Sub UpdateMainStatus(ByVal maintxt As String)
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateMainStatus)
            Me.Invoke(d, New Object() {maintxt})
        Else
            MainStatus = maintxt
            UpdateStatus("")
        End If
    End Sub

    Private Sub UpdateStatus(ByVal statustxt As String)
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Me.Invoke(d, New Object() {statustxt})
        Else
            ' The mode label is also refreshed from MyMillCom's last reported mode and status.
            ' Refresh repaints straight away because the callers keep the UI thread busy in device
            ' loops.
            Me.StatusAll.Text = MainStatus & statustxt
            Me.StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Clears only the mode label and leaves StatusAll unchanged.
    ''' </summary>
    Private Sub ClearStatus()
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf ClearStatus)
            Me.Invoke(d)
        Else
            Me.StatusMode.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the device reports Normal and Ready with no error. It returns False
    ''' on an error, or on a confirmed cancel, in which case fluserCancel2 is cleared first.
    ''' </summary>
    Private Function Put_Unit_in_Normal_Mode() As Boolean
normalmode:
        UpdateStatus("Waiting for normal mode...")
        ' On each pass, Put_Device_Normal is sent again and the status is read again until the
        ' mode becomes Normal.
        While MyMillCom.DeviceMode <> "Normal" And Not MyMillCom.ErrorFlag
            My.Application.DoEvents()
            If fluserCancel2 Then
                fluserCancel2 = False
                Return False
            End If
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
            UpdateStatus("Waiting for Normal Mode...")
        End While
        ' After a one-second pause the mode is read again, and a device that has fallen back to
        ' Slave sends control back to the label so that Normal mode is requested again.
        Thread.Sleep(1000)
        MyMillCom.Set_Device_Status()
        If Not MyMillCom.ErrorFlag Then
            If MyMillCom.DeviceMode = "Slave" Then GoTo normalmode
            ' The second phase waits for Ready and keeps watching for a fall back to Slave.
            While Not (MyMillCom.DeviceMode = "Normal" And MyMillCom.DeviceStatus = "Ready") And Not MyMillCom.ErrorFlag
                My.Application.DoEvents()
                If fluserCancel2 Then
                    fluserCancel2 = False
                    Return False
                End If
                MyMillCom.Set_Device_Status()
                UpdateStatus("Waiting for Normal Ready...")
                If MyMillCom.DeviceMode = "Slave" Then GoTo normalmode
            End While
            ' One more status read decides the result by ErrorFlag alone.
            MyMillCom.Set_Device_Status()
            If Not MyMillCom.ErrorFlag Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Waits with no timeout until DeviceStatus is Ready or ErrorFlag is set; DoEvents keeps the
    ''' window responsive meanwhile. A set fluserCancel2 ends the wait, is reset to False and makes
    ''' it return False.
    ''' </summary>
    Public Function Wait_Device_Ready() As Boolean
        ' Reading the status once before the loop lets an already ready device return at once.
        MyMillCom.Set_Device_Status()
        While MyMillCom.DeviceStatus <> "Ready" And MyMillCom.ErrorFlag = False  'check for device ready
            My.Application.DoEvents()
            If fluserCancel2 Then
                fluserCancel2 = False
                Return False
            End If
            MyMillCom.Set_Device_Status()
        End While
        Return True
    End Function

    ''' <summary>
    ''' Bank 256 is addressed as flash bank 255. Other banks use Set_Flash_Bank_256 when the shared
    ''' revision check against 0309 passes, and Set_Flash_Bank otherwise. Any failed command returns
    ''' False before the index is sent.
    ''' </summary>
    Public Function Set_Device_Bank_and_Index(ByVal bank As Integer, ByVal index As Integer) As Boolean
        Wait_Device_Ready()    'wait for device not to be busy
        If bank = 256 Then    'set flash bank (total banks may very with various 2200 ASICs)
            If Not MyMillCom.Set_Flash_Bank(255) Then Return False
        ElseIf common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0309") Then
            If Not MyMillCom.Set_Flash_Bank_256(bank) Then Return False
        Else
            If Not MyMillCom.Set_Flash_Bank(bank) Then Return False
        End If
        Wait_Device_Ready()
        If Not MyMillCom.Set_Flash_Bank_Index(index) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Repeats the first phase of Put_Unit_in_Normal_Mode without the Ready wait or a result, and
    ''' writes to StatusAll directly.
    ''' </summary>
    Private Sub Normal_Mode()    'Currently Unused but not to be removed!
normalmode:
        StatusAll.Text = "Waiting for normal mode..."
        While MyMillCom.DeviceMode <> "Normal" And Not MyMillCom.ErrorFlag
            My.Application.DoEvents()
            If fluserCancel2 Then
                fluserCancel2 = False
                Exit Sub
            End If
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
        End While
        Thread.Sleep(1000)
        MyMillCom.Set_Device_Status()
        If MyMillCom.DeviceMode = "Slave" And Not MyMillCom.ErrorFlag Then GoTo normalmode
    End Sub

    ''' <summary>
    ''' On success, leaves the bank selected and blank with its index at 0. A bank that is already
    ''' blank is not erased. Otherwise the erase is tried up to five times, each try followed by a
    ''' blank check.
    ''' </summary>
    Public Function Set_Device_Bank_and_Erase(ByVal bank As Integer) As Boolean   'erase bank not to be removed
        Dim tries As Integer = 0
        If Not Wait_Device_Ready() Then Return False
        If bank = 256 Then
            If Not MyMillCom.Set_Flash_Bank(255) Then Return False
        ElseIf common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0309") Then
            If Not MyMillCom.Set_Flash_Bank_256(bank) Then Return False
        Else
            If Not MyMillCom.Set_Flash_Bank(bank) Then Return False
        End If
        If Not Wait_Device_Ready() Then Return False
        If Not MyMillCom.Flash_Bank_Status_Blank Then
            If MyMillCom.ErrorFlag Then Return False
            Do
                If Not Wait_Device_Ready() Then Return False
                If Not MyMillCom.Flash_Erase_Bank Then Return False   'false may mean that it tried to erase bank that dosen't exist
                If Not Wait_Device_Ready() Then Return False
                ' The GoTo skips the failure path and goes straight to the index reset.
                If MyMillCom.Flash_Bank_Status_Blank Then GoTo BankBlank
                If MyMillCom.ErrorFlag Then Return False
                tries += 1
            Loop Until tries = 5
            ' After five failed tries, the error is recorded for StopProgress to show; for bank 12
            ' the text reads "Failed erasing bank 12...may not exist!", because Trim removes the
            ' leading space that Str adds.
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "Failed erasing bank " & Trim(Str(bank)) & "...may not exist!"
            Return False
        End If
BankBlank:
        If Not Wait_Device_Ready() Then Return False
        If Not MyMillCom.Set_Flash_Bank_Index(0) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Stops at the first bank that fails and resets the bar value to 0 on every exit path.
    ''' </summary>
    Private Function Erase_Banks(ByVal sbank As Integer, ByVal ebank As Integer, ByVal useProgressBar As Boolean) As Boolean
        Dim progress As Integer
        Dim pb_total_banks As Integer = 0
        Dim pb_bank As Integer = 0
        If useProgressBar Then
            pb_total_banks = ebank - sbank + 1
            UpdateProgress1(0, True)
        End If
        For bank As Integer = sbank To ebank
            pb_bank += 1
            If Not Set_Device_Bank_and_Erase(bank) Then
                If useProgressBar Then UpdateProgress1(0, False)
                Return False
            End If
            If useProgressBar Then
                ' The percentage comes from how many banks are done. For banks 4 to 7, each bank
                ' adds 25, giving 25, 50, 75 and 100; with three banks the first step is 33.33,
                ' which is converted to 33 on assignment.
                progress = Math.Abs(CDbl(pb_bank) / CDbl(pb_total_banks)) * 100
                UpdateProgress1(progress, True)
            End If
        Next
        If useProgressBar Then UpdateProgress1(0, False)
        Return True
    End Function

    ''' <summary>
    ''' Shows the bar when enable is True but never hides it; enable False only sets the value.
    ''' Callers pass values from 0 to 100.
    ''' </summary>
    Private Sub UpdateProgress1(ByVal progress As Integer, ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Dim d As New UpdateProgress1Delegate(AddressOf UpdateProgress1)
            Me.Invoke(d, New Object() {progress, enable})
        Else
            If enable Then
                ProgressBar1.Visible = True
            End If
            ProgressBar1.Value = progress
        End If
    End Sub

    ''' <summary>
    ''' Unlike UpdateProgress1, this one also hides the bar when enable is False.
    ''' </summary>
    Private Sub UpdateProgress2(ByVal progress As Integer, ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Dim d As New UpdateProgress2Delegate(AddressOf UpdateProgress2)
            Me.Invoke(d, New Object() {progress, enable})
        Else
            If enable Then
                ProgressBar2.Visible = True
            Else
                ProgressBar2.Visible = False
            End If
            ProgressBar2.Value = progress
        End If
    End Sub

    ''' <summary>
    ''' Fills the address tables as rows of inclusive start and end indexes: asch has one range,
    ''' aset has four or five depending on Save_Spare_Area, and arec has two.
    ''' Backup_File_Bytes_to_Write takes its row counts from these shapes, so a new range also needs
    ''' a larger ReDim.
    ''' </summary>
    Private Sub Init_Arrays()
        Dim arrayindex As Integer = 0
        ReDim asch(0, 1)     '0=start 1=end
        asch(arrayindex, 0) = 0
        asch(arrayindex, 1) = &H1FFF  '8191

        If Backup.Save_Spare_Area(MyMillCom.DeviceRevision) Then
            ReDim aset(4, 1)
        Else
            ReDim aset(3, 1)
        End If
        arrayindex = 0
        aset(arrayindex, 0) = &H402A    '16426
        aset(arrayindex, 1) = &H4044    '16452
        arrayindex += 1
        aset(arrayindex, 0) = &H4068    '16488
        aset(arrayindex, 1) = &H40E5    '16613
        arrayindex += 1
        aset(arrayindex, 0) = &H5560    '21856
        aset(arrayindex, 1) = &H5572    '21874
        ' The optional row is placed before the last one, so the 7F00 to 7F5F range stays in the
        ' final row in both layouts.
        If Backup.Save_Spare_Area(MyMillCom.DeviceRevision) Then
            arrayindex += 1
            aset(arrayindex, 0) = &H5680     '22144
            aset(arrayindex, 1) = &H56FF     '22271
        End If
        arrayindex += 1
        aset(arrayindex, 0) = &H7F00    '32512
        aset(arrayindex, 1) = &H7F5F    '32607

        ReDim arec(1, 1)
        arrayindex = 0
        arec(arrayindex, 0) = &H2000    '8192
        arec(arrayindex, 1) = &H3FFF     '16383
        arrayindex += 1
        arec(arrayindex, 0) = &H4027    '16423
        arec(arrayindex, 1) = &H4029    '16425

    End Sub
    ''' <summary>
    ''' Makes the same comparison as Good_Firmware but against 0407, and uses Mid, which returns a
    ''' shorter or empty string for a short revision where Substring would throw; Val then gives 0.
    ''' "0407" passes and "0307" fails.
    ''' </summary>
    Public Shared Function Save_Spare_Area(ByVal devRev As String) As Boolean
        Dim rMonth, rYear As Integer
        Dim rMonth2, rYear2 As Integer
        rMonth = Val(Mid(devRev, 1, 2))
        rYear = Val(Mid(devRev, 3, 2))
        rMonth2 = CInt(Mid("0407", 1, 2))
        rYear2 = CInt(Mid("0407", 3, 2))
        If (rMonth >= rMonth2 And rYear >= rYear2) Or rYear > rYear2 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' When the worker is busy, either answer keeps the form open: No just continues, and Yes sets
    ''' fluserCancel so that DoWork asks for confirmation.
    ''' </summary>
    Private Sub Backup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim response As DialogResult
        If BackgroundWorker1.IsBusy Then
            response = MsgBox("The Program is busy..." & Chr(&HD) & _
            "Exiting like this could lead to lost or corrupt data and is not recommended!" & vbCrLf & vbCrLf & _
            "Press Yes to cancel current operation" & vbCrLf & vbCrLf & _
            "Press No to continue" & vbCrLf & vbCrLf, _
            MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, Nothing)
            If response = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            ElseIf response = MsgBoxResult.Yes Then
                fluserCancel = True
                e.Cancel = True
                Exit Sub
            End If
        End If
        StatusAll.Text = "Canceling All"
        ' Messages are pumped until the worker has finished, and then any device error is cleared.
        If BackgroundWorker1.IsBusy Then
            Stop_BackWorker()
            While BackgroundWorker1.IsBusy
                My.Application.DoEvents()
            End While
        End If
        MyMillCom.ErrorFlag = False
    End Sub

    ''' <summary>
    ''' Prepares the window for the connected device by recording its revision, putting it into
    ''' slave mode, loading its configuration, building the address tables and checkbox array, and
    ''' opening the last backup file. Stopping the worker in Finally lets RunWorkerCompleted run
    ''' StopProgress, which re-enables the controls that Start_BackWorker disabled.
    ''' </summary>
    Private Sub Init_Backup()
        Try
            If MyMillCom.DeviceFirmExec = "Flash" Then
                tRevision = MyMillCom.DeviceRevision
            Else
                If flMillSetup Then
                    tRevision = MyMillCom.DeviceFRevision
                End If
            End If
            ' If the switch to slave mode fails, all setup is skipped and an error is left for
            ' StopProgress to show.
            If MyMillCom.Put_Unit_in_Slave_Mode(False, False) Then
                Try
                    If flMillSetup Then
                        MyMillCom.Get_Device_Configuration()
                    Else
                        Dim sender As Object = Nothing
                        Dim e As EventArgs = Nothing
                        MyMillSuite.Get_Unknown_Configurations_Click(sender, e)
                    End If
                Catch ex As Exception
                End Try
                Dim flmBanks As String = Nothing
                Dim tbank As Integer = 0
                Dim flashBanks As Integer = &H100  '256
                Wait_Device_Ready()
                Init_Arrays()
                ' chkBackup indexes 0 to 7 serve as section numbers throughout and line up with
                ' chkRestoreFlgs, BackupChecked and RestoreChecked.
                chkBackup(0) = CheckBox1
                chkBackup(1) = CheckBox2
                chkBackup(2) = CheckBox3
                chkBackup(3) = CheckBox4
                chkBackup(4) = CheckBox5
                chkBackup(5) = CheckBox6
                chkBackup(6) = CheckBox7
                chkBackup(7) = CheckBox8

                For xx = 0 To chkBackup.Length - 1
                    chkBackup(xx).Checked = False
                    chkRestoreFlgs(xx) = False
                Next
                ' Only models whose names begin with 22 show sections 3 to 7, and models 2106 and
                ' 2206 also hide section 7.
                If MyMillCom.DeviceModel.Substring(0, 2) <> "22" Then
                    chkBackup(3).Visible = False
                    chkBackup(4).Visible = False
                    chkBackup(5).Visible = False
                    chkBackup(6).Visible = False
                    chkBackup(7).Visible = False
                End If
                If MyMillCom.DeviceModel = "2106" Or MyMillCom.DeviceModel = "2206" Then
                    chkBackup(7).Visible = False
                End If
                Button1.Enabled = False
                ' The record section is offered only when the device reports Yes or No for its
                ' record option, and RecordOption also decides whether that section is counted in
                ' Backup_File_Bytes_to_Write.
                If MyMillCom.DeviceRecordOption = "Yes" Or MyMillCom.DeviceRecordOption = "No" Then
                    chkBackup(2).Enabled = True
                    RecordOption = True
                Else
                    chkBackup(2).Enabled = False
                    RecordOption = False
                End If
                ' The last file is reused if it still exists and is parsed to preset the
                ' checkboxes; otherwise the path points at defFile under the Backup folder and
                ' nothing is parsed.
                If File.Exists(My.Settings.PrevFile) Then
                    BackupFilePath = My.Settings.PrevFile
                    Parse_BackupFile(My.Settings.PrevFile)
                Else
                    My.Settings.PrevFile = Globals.MyGlobals.RootFileDir & "\Backup\" & defFile
                    BackupFilePath = My.Settings.PrevFile

                End If

                UpdateStatus("Ready")
            Else
                If Not MyMillCom.ErrorFlag Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "device not responding"
                End If
            End If
        Catch ex As Exception
            Me.Text = " - (Failed Initializing)"
            UpdateStatus("Failed Initializing")
        Finally
            Stop_BackWorker()
        End Try
    End Sub

    ''' <summary>
    ''' Range ends are inclusive, so 0 to 8191 gives 8192.
    ''' </summary>
    Public Shared Function Get_Num_Bytes_To_Read(ByVal sindex As Integer, ByVal eindex As Integer) As Integer
        Return eindex - sindex + 1
    End Function

    ''' <summary>
    ''' Starts at 256 for the file header. Each checked section then adds 7 for its canceled-at
    ''' marker, and each of its ranges adds 7 + 4 + the range length. With only section 0 checked
    ''' the total is 256 + 7 + 7 + 4 + 8192 = 8466.
    ''' </summary>
    Public Function Backup_File_Bytes_to_Write() As Integer
        Dim bytestoread As Integer
        Dim flashBanks As Integer = &H100
        Dim index As Integer = 0
        Dim sindex As Integer
        Dim eindex As Integer
        Dim tbank As Integer
        If chkBackup(0).Checked Then    'sch
            flashBanks += 7    'for canceled at index
            ' Length of a two-column array counts both columns, so Length / 2 gives the number of
            ' rows.
            For index = 0 To asch.Length / 2 - 1
                flashBanks += 7    'bank checked
                flashBanks += 4    'start and end index to write at beginng of data
                sindex = asch(index, 0)
                eindex = asch(index, 1)
                bytestoread = Backup.Get_Num_Bytes_To_Read(sindex, eindex)
                flashBanks += bytestoread
            Next
        End If
        If chkBackup(1).Checked Then    'set
            flashBanks += 7    'for canceled at index
            For index = 0 To aset.Length / 2 - 1
                flashBanks += 7    'bank checked
                flashBanks += 4    'start and end index to write at beginng of data
                sindex = aset(index, 0)
                eindex = aset(index, 1)
                bytestoread = Backup.Get_Num_Bytes_To_Read(sindex, eindex)
                flashBanks += bytestoread
            Next
        End If
        If chkBackup(2).Checked And RecordOption Then    'rec
            flashBanks += 7    'for canceled at index
            For index = 0 To arec.Length / 2 - 1
                flashBanks += 7    'bank checked
                flashBanks += 4    'start and end index to write at beginng of data
                sindex = arec(index, 0)
                eindex = arec(index, 1)
                bytestoread = Backup.Get_Num_Bytes_To_Read(sindex, eindex)
                flashBanks += bytestoread
            Next
            ' Each user bank adds its 4-byte index header and 65536 data bytes, plus 7 once at the
            ' end. Banks 1 to 2 add 2 × 65540 + 7 = 131087, and a begin bank above the end bank
            ' adds only the 7.
            If MyMillCom.DeviceRecordOption = "Yes" Then    'user bank
                tbank = MyMillCom.DeviceUBankBeg
                While tbank <= MyMillCom.DeviceUBankEnd
                    flashBanks += 4    'start and end index to write at beginng of data
                    flashBanks += &H10000  '65536  'user flash sizes have all been 64k for all USB based 2200's (1109,2109,2209)
                    tbank += 1
                End While
                flashBanks += 7  '7 for B_CAN_BANK
            End If
        End If
        Return flashBanks
    End Function

    ''' <summary>
    ''' Presets the section checkboxes from the header of a backup file. Bytes 0 to 2 flag the three
    ''' original sections and bytes 3 to 5 hold a marker. On 22 models, a newer file's tag list
    ''' starting at offset 6 flags sections 3 to 7, each only when the device has the matching bank.
    ''' </summary>
    Private Sub Parse_BackupFile(ByVal BFilePath As String)
        Dim bytecolumn As Integer
        Dim fs As FileStream = Nothing
        Dim br As BinaryReader = Nothing
        Dim count As Integer = 0
        Dim flen As Integer
        Dim tbytes() As Byte
        Dim FCRevision As String = Nothing

        For i = 0 To chkBackup.Length - 1
            chkRestoreFlgs(i) = False
            RestoreChecked(i) = False
            BackupChecked(i) = False
        Next
        OldBackupFile = False
        chkBackup(0).Checked = False
        chkBackup(1).Checked = False
        chkBackup(2).Checked = False
        chkBackup(3).Checked = False
        chkBackup(4).Checked = False
        chkBackup(5).Checked = False
        chkBackup(6).Checked = False
        chkBackup(7).Checked = False
        ' In restore mode every box is disabled first, so that only the sections present in the
        ' file are enabled again below.
        If RadioButton2.Checked Then  'restore
            Me.Text = "Restore - " & ExtractFilename(BackupFilePath)
            chkBackup(0).Enabled = False
            chkBackup(1).Enabled = False
            chkBackup(2).Enabled = False
            chkBackup(3).Enabled = False
            chkBackup(4).Enabled = False
            chkBackup(5).Enabled = False
            chkBackup(6).Enabled = False
            chkBackup(7).Enabled = False
        Else
            Me.Text = "Backup - " & ExtractFilename(BackupFilePath)
        End If
        Try
            fs = New FileStream(BFilePath, FileMode.Open, FileAccess.Read)
            br = New BinaryReader(fs)
            flen = CInt(fs.Length)
            If flen >= 6 Then
                br.BaseStream.Seek(3, SeekOrigin.Begin)
                tbytes = br.ReadBytes(3)
                FCRevision = System.Text.Encoding.Default.GetString(tbytes)
                ' A file without the CMS marker at offset 3 is treated as old, and its tag list is
                ' not scanned.
                If FCRevision <> "CMS" Then
                    OldBackupFile = True
                    count = 0
                End If
            End If
            If flen >= 3 Then
                br.BaseStream.Seek(0, SeekOrigin.Begin)
                ReDim tbytes(0 To 2)
                tbytes = br.ReadBytes(3)

                If tbytes(0) = &H53 Then  'S
                    chkBackup(0).Enabled = True
                    chkBackup(0).Checked = True
                    chkRestoreFlgs(0) = True
                End If
                ' Either T or O flags section 1.
                If tbytes(1) = &H54 Or tbytes(1) = &H4F Then   'T  or O
                    chkBackup(1).Enabled = True
                    chkBackup(1).Checked = True
                    chkRestoreFlgs(1) = True
                End If
                ' Section 2 is checked from the file even when the device lacks the record option,
                ' but in that case it stays disabled and its restore flag stays unset.
                If tbytes(2) = &H52 Then  'R
                    chkBackup(2).Checked = True
                    If MyMillCom.DeviceRecordOption = "Yes" Or MyMillCom.DeviceRecordOption = "No" Then
                        chkBackup(2).Enabled = True
                        chkRestoreFlgs(2) = True
                    Else
                        chkBackup(2).Enabled = False
                    End If
                End If

            End If

            If Not OldBackupFile Then  '2200 and newer backup file with more banks
                If MyMillCom.DeviceModel.Substring(0, 2) = "22" Then  '2200 + (only 2200 has more banks than the original banks in the backup file 
                    ' Needs the full 256-byte header. Reads of 2 bytes start at offset 6 and go no
                    ' further than 0xF9, so they stay within it, and the second byte of each read
                    ' is tested as a tag.
                    If flen >= &H100 Then
                        bytecolumn = 6
                        While bytecolumn <= &HF9  'check checksum
                            br.BaseStream.Seek(bytecolumn, SeekOrigin.Begin)
                            ReDim tbytes(0 To 2)
                            tbytes = br.ReadBytes(2)
                            If tbytes(1) = &H0 Then
                                Exit While
                            ElseIf tbytes(1) = &H57 Then 'W  = 1st alt sch bank on 2200/2300
                                If MyMillCom.DeviceWSchBank <> 0 Then
                                    chkBackup(3).Enabled = True
                                    chkBackup(3).Checked = True
                                    chkRestoreFlgs(3) = True
                                End If
                                bytecolumn += 7
                            ElseIf tbytes(1) = &H4F Then 'O
                                If MyMillCom.DeviceUOptsBank <> 0 Then
                                    chkBackup(4).Enabled = True
                                    chkBackup(4).Checked = True
                                    chkRestoreFlgs(4) = True
                                End If
                                bytecolumn += 7
                            ElseIf tbytes(1) = &H44 Then 'D
                                If MyMillCom.DeviceSDBankBeg <> 0 Then
                                    chkBackup(5).Enabled = True
                                    chkBackup(5).Checked = True
                                    chkRestoreFlgs(5) = True
                                End If
                                bytecolumn += 8
                            ElseIf tbytes(1) = &H41 Then 'A
                                If MyMillCom.DeviceASchBank <> 0 Then
                                    chkBackup(6).Enabled = True
                                    chkBackup(6).Checked = True
                                    chkRestoreFlgs(6) = True
                                End If
                                bytecolumn += 7
                            ElseIf tbytes(1) = &H47 Then 'G
                                If MyMillCom.DeviceUGrpBank <> 0 Then
                                    chkBackup(7).Enabled = True
                                    chkBackup(7).Checked = True
                                    chkRestoreFlgs(7) = True
                                End If
                                bytecolumn += 7
                            Else
                                Exit While
                            End If
                        End While
                    End If
                End If
            End If
            ' Both copies start out equal to the checkbox state that parsing left behind.
            For i = 0 To chkBackup.Length - 1
                BackupChecked(i) = chkBackup(i).Checked
                RestoreChecked(i) = chkBackup(i).Checked
            Next
        Catch ex As Exception
            ' Any read error is shown to the user, with the device serial as the title, and the
            ' checkboxes stay as they were set so far.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + 0, MyMillCom.DeviceSerial)
        Finally
            If fs IsNot Nothing Then fs.Close()
            If br IsNot Nothing Then br.Close()
        End Try
        If fs IsNot Nothing Then fs.Close()
        If br IsNot Nothing Then br.Close()
    End Sub

    ''' <summary>
    ''' Returns four header bytes built by HByte and LByte from sindex and then eindex, followed by
    ''' the bank's data; it returns an empty string on any failure, on a cancel or when the bank is
    ''' blank.
    ''' </summary>
    Public Function Read_Bytes(ByVal bank As Integer, ByVal sindex As Integer, ByVal eindex As Integer) As String
        Dim bytestoread As Integer
        Dim totalbytesread As Integer = 0
        Dim bytestoperform As Integer = 0
        Dim twobytes() As Byte = New Byte() {0, 0, 0, 0}
        Dim rstring As String = Nothing
        bytestoread = Get_Num_Bytes_To_Read(sindex, eindex)
        If Not Set_Device_Bank_and_Index(bank, sindex) Then Return ""
        Wait_Device_Ready()
        ' Apart from bank 256, or while flSaving2200 is set, a blank bank gives an empty string
        ' without setting an error.
        If bank <> 256 AndAlso Not flSaving2200 AndAlso MyMillCom.Flash_Bank_Status_Blank Then GoTo Bad
        If MyMillCom.ErrorFlag Then
            MyMillCom.ErrorString = "Failed checking bank!"
            Return ""
        End If
        ' Bank and index are set again after the blank check, before reading starts at sindex.
        If Not Set_Device_Bank_and_Index(bank, sindex) Then GoTo Bad
        Wait_Device_Ready()    'wait for device not to be busy

        twobytes(0) = HByte(sindex)
        twobytes(1) = LByte(sindex)
        twobytes(2) = HByte(eindex)
        twobytes(3) = LByte(eindex)
        rstring = System.Text.Encoding.Default.GetString(twobytes)

        UpdateProgress1(0, True)

        ' Reads in blocks of at most 256 bytes, so 0 to 8191 takes 32 blocks. A cancel or an error
        ' during reading returns an empty string.
        While totalbytesread < bytestoread
            My.Application.DoEvents()
            If fluserCancel2 Then
                GoTo Bad
            End If
            Wait_Device_Ready()
            bytestoperform = bytestoread - totalbytesread
            If bytestoperform > 256 Then bytestoperform = 256
            rstring = rstring & MyMillCom.Read_Block_from_Device(bytestoperform)
            totalbytesread += bytestoperform
            UpdateProgress1(Math.Abs(CDbl(totalbytesread) / CDbl(bytestoread)) * 100, True)
            If MyMillCom.ErrorFlag Then
                MyMillCom.ErrorString = "Failed reading bank!"
                GoTo Bad
            End If
        End While
        ' The expected length includes the four header characters: the range 4027 to 4029 must
        ' give 3 + 4 = 7.
        If rstring.Length <> bytestoread + 4 Then
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "Failed to read bank!"
            GoTo Bad
        End If
        Return rstring
Bad:
        Return ""
    End Function

End Class
