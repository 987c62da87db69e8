Imports System.IO
Imports common.Basic
Imports Globals

''' <summary>
''' Form that checks a connected device, picks or asks for a firmware file, then erases and rewrites
''' the device's code banks through MyMillCom, loading an almanac bank first for some models. The
''' update itself runs on the UI thread inside the button handlers, pumping messages with DoEvents.
''' BackgroundWorker1 only marks the form as busy and turns a close request into a cancel prompt;
''' its completion event restores the buttons and status text.
''' </summary>
Public Class UpdateFirmware
    ''' <summary>
    ''' Lowest device revision, written as a two-digit major then a two-digit minor, that
    ''' Check_for_Device accepts before any update is allowed.
    ''' </summary>
    Const GOODFIRMREV As String = "0405"
    Dim flTech As Boolean = False
    ''' <summary>
    ''' Device link passed in by the caller. Every status, mode, bank and write call below goes
    ''' through it, and its ErrorFlag and ErrorString carry failures between methods and into the
    ''' final status line.
    ''' </summary>
    Public MyMillCom As MillCom.MILLENNIUMCOM
    ''' <summary>
    ''' Held late-bound; the only call made on it is ReSet_Device_Info, after a successful flash.
    ''' </summary>
    Public MyMillSuite As Object

    Public Sub New(ByVal millcom As MillCom.MILLENNIUMCOM, ByVal msuite As Object, ByVal tflTech As Boolean)
        InitializeComponent()
        MyMillCom = millcom
        MyMillSuite = msuite
        flTech = tflTech
    End Sub

    ''' <summary>
    ''' Disable_All runs on every call, resetting the error flag and cancel flags and greying the
    ''' buttons. It does so even when the worker is already busy and RunWorkerAsync is skipped.
    ''' </summary>
    Public Sub Start_BackWorker()
        Try
            Disable_All()
            If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception
            Exception_Handler(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Asks the worker loop to end. Once it does, RunWorkerCompleted calls StopProgress, which
    ''' writes the final status and re-enables the buttons.
    ''' </summary>
    Public Sub Stop_BackWorker()
        BackgroundWorker1.CancelAsync()
    End Sub

#Region "Background Worker"
    ''' <summary>
    ''' Set by FormClosing when the user chooses to cancel a busy operation; the worker loop turns
    ''' it into a second prompt.
    ''' </summary>
    Private fluserCancel As Boolean = False
    ''' <summary>
    ''' Set by the worker once the user confirms the cancel. The device wait and write loops poll
    ''' it, clear it and stop.
    ''' </summary>
    Private fluserCancel2 As Boolean = False
    ''' <summary>
    ''' Set when the user declines a confirmation or no file is found, so StopProgress shows plain
    ''' "Ready" instead of a completed message.
    ''' </summary>
    Private fluserStartCancel As Boolean = False

    ''' <summary>
    ''' Does no device work: it sleeps in 50 ms steps until either CancelAsync or a close request
    ''' arrives. On a close request it asks for confirmation; Yes raises fluserCancel2 and ends the
    ''' worker, while No clears the request and jumps back to keep waiting.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
Flag1:
        'test for cancel
        While Not BackgroundWorker1.CancellationPending And fluserCancel = False
            System.Threading.Thread.Sleep(50)
        End While
        If fluserCancel = True Then
            'wait for cancel to be processed buttons to re-enabled...
            Dim result As Integer = 0
            result = MsgBox("Are you sure you want to cancel..." & strTask, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Management Suite")

            ' Anything other than No counts as confirmation.
            If result <> DialogResult.No Then
                fluserCancel2 = True
            Else
                fluserCancel = False
                GoTo Flag1
            End If
        End If
    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        StopProgress()
    End Sub

    Private Delegate Sub ClearStatusModeDelegate()
    Private Delegate Sub UpdateProgressDelegate(ByVal progress As Integer)
    Private Delegate Sub StopProgressDelegate()
    Private Delegate Sub UpdateStatusDelegate(ByVal statustxt As String)
    Private Delegate Sub Disable_ALL_Delegate()
    Private Delegate Sub Enable_ALL_Delegate()
    Private Delegate Sub UpdateMainStatusDelegate(ByVal maintxt As String)
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)
    Private Delegate Sub UpdateProgress2Delegate(ByVal progress As Integer, ByVal enable As Boolean)

    ''' <summary>
    ''' Only refreshes the mode and status label; the progress argument is not used in the body.
    ''' </summary>
    Private Sub UpdateProgress(ByVal progress As Integer)
        If Me.InvokeRequired Then
            Dim d As New UpdateProgressDelegate(AddressOf UpdateProgress)
            Me.Invoke(d, New Object() {progress})
            Return
        End If

        StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
    End Sub
    ''' <summary>
    ''' Picks one final message in priority order: a device error wins over a declined start, which
    ''' wins over a user cancel; otherwise the task is reported completed. Each flag it reads is
    ''' cleared here so the next run starts fresh.
    ''' </summary>
    Private Sub StopProgress()
        If Me.InvokeRequired Then
            Dim d As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(d, New Object() {})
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

        ' strTask is cleared after use, so a later completion without a new task name shows only
        ' "Ready... completed!".
        strTask = ""

        Enable_All()
    End Sub
    ''' <summary>
    ''' Each Invoke wrapper here re-calls itself on the UI thread and returns, so the body below
    ''' always runs on the thread that owns the controls.
    ''' </summary>
    Private Sub Disable_All()
        If Me.InvokeRequired Then
            Dim d As New Disable_ALL_Delegate(AddressOf Disable_All)
            Me.Invoke(d, New Object() {})
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        MyMillCom.ErrorFlag = False
        fluserCancel = False
        fluserCancel2 = False
        CMDAutoUpdate.Enabled = False
        CMDPMCUpdate.Enabled = False
        ' Shows progress bar 1 at zero so a new task starts from an empty bar.
        UpdateProgress1(0, True)
    End Sub
    Private Sub Enable_All()
        If Me.InvokeRequired Then
            Dim d As New Enable_ALL_Delegate(AddressOf Enable_All)
            Me.Invoke(d, New Object() {})
            Return
        End If
        Me.Cursor = Cursors.Arrow


        CMDAutoUpdate.Enabled = True
        CMDPMCUpdate.Enabled = True
    End Sub

#End Region
#Region "Emulator Status"

    ''' <summary>
    ''' Sets the prefix that UpdateStatus puts in front of every later status text, then redraws
    ''' with an empty suffix.
    ''' </summary>
    Private Sub UpdateMainStatus(ByVal maintxt As String)
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateMainStatus)
            Me.Invoke(d, New Object() {maintxt})
            Return
        End If
        MainStatus = maintxt
        UpdateStatus("")
    End Sub
    Private Sub UpdateStatus(ByVal statustxt As String)
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Me.Invoke(d, New Object() {statustxt})
            Return
        End If


        StatusAll.Text = MainStatus & statustxt
        StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
        ' Refresh forces a repaint because the callers keep the UI thread busy between DoEvents
        ' calls.
        Me.Refresh()
    End Sub
    Private Sub ClearStatus()
        If Me.InvokeRequired Then
            Dim d As New ClearStatusModeDelegate(AddressOf ClearStatus)
            Me.Invoke(d, New Object() {})
            Return
        End If
        StatusMode.Text = ""
    End Sub
#End Region
#Region "Layer 1"
#Region "Confirm Loops"
    ''' <summary>
    ''' MsgBox returns 1 for OK, so any other answer, including closing the box, counts as a decline
    ''' and raises fluserStartCancel.
    ''' </summary>
    Private Function Confirm_Task(ByVal task As String) As Boolean
        Dim result As Integer = 0
        Dim tOK As Boolean = False
        fluserStartCancel = False
        result = MsgBox("Confirm: " & task, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Management Suite")

        If result = 1 Then
            Me.Cursor = Cursors.WaitCursor
            tOK = True
        Else
            fluserStartCancel = True
        End If
        Return tOK
    End Function
    ''' <summary>
    ''' When the chosen file's revision is below the device's, the user must answer Yes to two
    ''' warnings in turn before the normal OK/Cancel confirmation. A No at either warning returns
    ''' False with fluserStartCancel set.
    ''' </summary>
    Private Function Confirm_User_Task(ByVal task As String, ByVal FileandPath As String) As Boolean
        Dim tResult As DialogResult
        Dim result As Integer = 0
        Dim tOK As Boolean = False
        fluserStartCancel = False

        tResult = DialogResult.None
        If Good_Firmware_File(ExtractFilename(FileandPath)) = False Then
            tResult = MessageBox.Show("WARNING!!! The firmware file you have chosen is an older revision than the firmware currently running in the device!  It is not recommended that you install the firmware you have chosen as this could lead to your device not operating properly!" & vbNewLine & vbNewLine & "Do you still want to load the chosen firmware?", "WARNING!!! Chosen firmware is not recommended!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If tResult = Windows.Forms.DialogResult.Yes Then
                tResult = MessageBox.Show("WARNING!!! You are about to change your firmware to an older revision than is currently in your device!  This is the last warning!  It is not recommended that you install the firmware you have chosen as this could lead to your device not operating properly!" & vbNewLine & vbNewLine & "Do you still want to load the chosen firmware?", "WARNING!!! Chosen firmware is not recommended!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If tResult <> Windows.Forms.DialogResult.Yes Then
                    fluserStartCancel = True
                    Return False
                End If
            Else
                fluserStartCancel = True
                Return False
            End If
        End If

        result = MsgBox("Confirm: " & task & vbNewLine & vbNewLine & "File: " & FileandPath, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Management Suite")

        If result = 1 Then
            Me.Cursor = Cursors.WaitCursor
            tOK = True
        Else
            fluserStartCancel = True
        End If
        Return tOK
    End Function
    ''' <summary>
    ''' Gate for every update: a device handle must exist, the revision must be exactly four digits
    ''' and at least GOODFIRMREV, and the device must report ready. For example "0412" parses to
    ''' major 4 and minor 12 against 4 and 5, so it passes, while "0399" fails on major 3.
    ''' </summary>
    Private Function Check_for_Device() As Boolean
        If MyMillCom.DeviceHandle = 0 Then
            MessageBox.Show("No device found...please connect a device and restart the Management Suite")
            Return False
        End If

        ' The length and numeric test comes first because Good_Firmware reads two two-character
        ' substrings, which a shorter string would not have.
        If MyMillCom.DeviceRevision.Length = 4 And IsNumeric(MyMillCom.DeviceRevision) Then
            If Good_Firmware(MyMillCom.DeviceRevision) = False Then
                MessageBox.Show("The revision " & MyMillCom.DeviceRevision & " of your device is older than the required revision 0405 needed to update the firmware! Please contact Northwind Carillons for assistance.", "Update Firmware", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Else
            MessageBox.Show("The device revision is invalid!" & vbNewLine & vbNewLine & MyMillCom.DeviceRevision, "Update Firmware", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If


        If MyMillCom.Check_Device_Ready = False Then
            Return False
        End If
        Return True
    End Function
#End Region
    ''' <summary>
    ''' Keeps sending the normal-mode command and polling until the device reports Normal or an
    ''' error. It then rechecks after one second and starts over if the device has dropped back to
    ''' Slave.
    ''' </summary>
    Private Sub Normal_Mode()
Cmd2Normal:
        StatusAll.Text = "Waiting for normal mode..."
        Do Until MyMillCom.DeviceMode = "Normal" Or MyMillCom.ErrorFlag = True
            My.Application.DoEvents()
            If fluserCancel2 = True Then
                fluserCancel2 = False
                Exit Sub
            End If
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
        Loop
        System.Threading.Thread.Sleep(1000)
        MyMillCom.Set_Device_Status()

        If MyMillCom.DeviceMode = "Slave" Then
            GoTo Cmd2Normal
        End If

    End Sub
    ''' <summary>
    ''' Runs the same loop as Normal_Mode with status updates, then a second wait until the device
    ''' is both Normal and Ready. Returns False on a device error or a user cancel; a fall back to
    ''' Slave at either stage restarts the whole sequence.
    ''' </summary>
    Private Function Put_Unit_in_Normal_Mode() As Boolean
Cmd2Normal:

        UpdateStatus("Waiting for normal mode...")
        Do Until MyMillCom.DeviceMode = "Normal" Or MyMillCom.ErrorFlag = True
            My.Application.DoEvents()
            If fluserCancel2 = True Then
                fluserCancel2 = False
                Return False
            End If
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
            UpdateStatus("Waiting for Normal Mode...")
        Loop
        System.Threading.Thread.Sleep(1000)
        MyMillCom.Set_Device_Status()

        If MyMillCom.ErrorFlag = True Then
            Return False
        End If

        If MyMillCom.DeviceMode = "Slave" Then
            GoTo Cmd2Normal
        End If

        ' And binds tighter than Or, so the loop ends on Normal-and-Ready, or on any error.
        Do Until MyMillCom.DeviceMode = "Normal" And MyMillCom.DeviceStatus = "Ready" Or MyMillCom.ErrorFlag = True
            My.Application.DoEvents()
            If fluserCancel2 = True Then
                fluserCancel2 = False
                Return False
            End If
            MyMillCom.Set_Device_Status()
            UpdateStatus("Waiting for Normal Ready...")

            If MyMillCom.DeviceMode = "Slave" Then GoTo Cmd2Normal
        Loop
        MyMillCom.Set_Device_Status()
        If MyMillCom.ErrorFlag = True Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Polls the device status until Ready, an error or a user cancel. A cancel is consumed here by
    ''' clearing fluserCancel2, so the caller's own loop no longer sees it.
    ''' </summary>
    Public Function Wait_Device_Ready() As Boolean
        Dim tReturn As Boolean
        MyMillCom.Set_Device_Status()
        Do Until MyMillCom.DeviceStatus = "Ready" Or MyMillCom.ErrorFlag = True
            My.Application.DoEvents()
            If fluserCancel2 = True Then
                fluserCancel2 = False
                Exit Do
            End If
            MyMillCom.Set_Device_Status()
        Loop
        Return tReturn
    End Function
    ''' <summary>
    ''' Selects the bank, then the index within it, waiting for ready before each, and stops at the
    ''' first call that fails.
    ''' </summary>
    Public Function Set_Device_Bank_and_Index(ByVal bank As Integer, ByVal index As Integer) As Boolean
        Wait_Device_Ready()
        If MyMillCom.Set_Flash_Bank(bank) = False Then
            Return False
        End If
        Wait_Device_Ready()
        If MyMillCom.Set_Flash_Bank_Index(index) = False Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Selects the bank and erases it only when it is not already blank, then resets the index to
    ''' 0. The erase is repeated while the bank still reads non-blank, up to five erases; the fifth
    ''' failure sets ErrorFlag and an error string naming the bank.
    ''' </summary>
    Public Function Set_Device_Bank_and_Erase(ByVal bank As Integer) As Boolean
        Dim ErasedTries As Integer = 0
        Wait_Device_Ready()
        If MyMillCom.Set_Flash_Bank(bank) = False Then
            Return False
        End If

        Wait_Device_Ready()
        If MyMillCom.Flash_Bank_Status_Blank() = True Then
        Else
            ' A non-blank answer may also come from a failed status read, so an error here stops
            ' without erasing.
            If MyMillCom.ErrorFlag = True Then
                Return False
            End If
Erase_Try_Again:
            Wait_Device_Ready()
            If MyMillCom.Flash_Erase_Bank() = False Then
                Return False
            End If

            Wait_Device_Ready()

            If MyMillCom.Flash_Bank_Status_Blank() = False Then
                If MyMillCom.ErrorFlag = True Then
                    Return False
                End If
                ' Five tries in all: counts 1 to 4 jump back to erase again, and count 5 gives up.
                ErasedTries += 1
                If ErasedTries = 5 Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "Failed erasing bank " & Trim(Str(bank)) & "...may not exist!"
                    Return False
                End If
                GoTo Erase_Try_Again
            End If

        End If
        Wait_Device_Ready()
        If MyMillCom.Set_Flash_Bank_Index(0) = False Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Erases every bank from sbank to ebank inclusive, stopping at the first failure. With sbank 3
    ''' and ebank 5, TotPg is 3, and after the second bank the bar gets 2/3 of 100, 66.67, stored as
    ''' 67.
    ''' </summary>
    Private Function Erase_Banks(ByVal sbank As Integer, ByVal ebank As Integer, ByVal useProgressBar As Boolean) As Boolean
        Dim bnk As Integer = sbank
        Dim TotPg As Integer = 0
        Dim CurPg As Integer = 0

        If useProgressBar = True Then
            TotPg = ebank - sbank + 1
            UpdateProgress1(0, True)
        End If
        For bnk = sbank To ebank
            CurPg = CurPg + 1
            If Set_Device_Bank_and_Erase(bnk) = False Then
                If useProgressBar = True Then
                    UpdateProgress1(0, False)
                End If
                Return False
            End If
            If useProgressBar = True Then
                ' The Double result is rounded when it is stored in the Integer.
                Dim progress1 As Integer = Math.Abs(CurPg / TotPg) * 100
                UpdateProgress1(progress1, True)
            End If

        Next
        If useProgressBar = True Then
            UpdateProgress1(0, False)
        End If
        Return True


    End Function
#End Region
#Region "Delegates"
    ''' <summary>
    ''' The bar is shown or hidden before the value is set, so a call with enable False also sets
    ''' the hidden bar to the given value.
    ''' </summary>
    Private Sub UpdateProgress1(ByVal progress As Integer, ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Dim d As New UpdateProgress1Delegate(AddressOf UpdateProgress1)
            Me.Invoke(d, New Object() {progress, enable})
            Return
        End If
        If enable = True Then
            ProgressBar1.Visible = True
        Else
            ProgressBar1.Visible = False
        End If

        ProgressBar1.Value = progress
    End Sub
    Private Sub UpdateProgress2(ByVal progress As Integer, ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Dim d As New UpdateProgress2Delegate(AddressOf UpdateProgress2)
            Me.Invoke(d, New Object() {progress, enable})
            Return
        End If
        If enable = True Then
            ProgressBar2.Visible = True
        Else
            ProgressBar2.Visible = False
        End If

        ProgressBar2.Value = progress
    End Sub
#End Region
#Region "Layer 2"
    ''' <summary>
    ''' Best revision found so far while Auto_Find_FIR scans files. It starts as the device
    ''' revision, so only files at or above it qualify.
    ''' </summary>
    Dim RevtoBeat As String = "0000"
    ''' <summary>
    ''' Reads the revision from a file name, whose first four characters are the model and next four
    ''' the revision, and accepts it when it is not below RevtoBeat. A name with revision 0512
    ''' passes against 0510 (major 5 equal, minor 12 &gt;= 10) and against 0512, but not against
    ''' 0601.
    ''' </summary>
    Private Function Check_Good_Firmware(ByVal RevofFile As String) As Boolean
        Dim tmajor As Integer
        Dim tminor As Integer
        Dim rmajor As Integer = Val(RevofFile.Substring(4, 2).Trim)
        Dim rminor As Integer = Val(RevofFile.Substring(6, 2).Trim)

        tmajor = Val(RevtoBeat.Substring(0, 2).Trim)
        tminor = Val(RevtoBeat.Substring(2, 2).Trim)
        If rmajor > tmajor Or (rmajor = tmajor And rminor >= tminor) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same comparison, but on a bare four-character revision such as the device's, checked against
    ''' GOODFIRMREV.
    ''' </summary>
    Private Function Good_Firmware(ByVal RevofFile As String) As Boolean
        Dim tmajor As Integer
        Dim tminor As Integer
        Dim rmajor As Integer = Val(RevofFile.Substring(0, 2).Trim)
        Dim rminor As Integer = Val(RevofFile.Substring(2, 2).Trim)

        tmajor = Val(GOODFIRMREV.Substring(0, 2).Trim)
        tminor = Val(GOODFIRMREV.Substring(2, 2).Trim)
        If rmajor > tmajor Or (rmajor = tmajor And rminor >= tminor) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Compares the revision in a firmware file name with the device's current revision; False
    ''' means the file is older than what the device runs.
    ''' </summary>
    Private Function Good_Firmware_File(ByVal RevofFile As String) As Boolean
        Dim tmajor As Integer
        Dim tminor As Integer
        Dim rmajor As Integer = Val(RevofFile.Substring(4, 2).Trim)
        Dim rminor As Integer = Val(RevofFile.Substring(6, 2).Trim)

        tmajor = Val(MyMillCom.DeviceRevision.Substring(0, 2).Trim)
        tminor = Val(MyMillCom.DeviceRevision.Substring(2, 2).Trim)
        If rmajor > tmajor Or (rmajor = tmajor And rminor >= tminor) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The worker is started before the file search so the buttons are locked and closing the form
    ''' prompts to cancel. It is started again after confirmation, which resets the flags and the
    ''' progress bar, and it is stopped at the end whatever the outcome.
    ''' </summary>
    Private Sub CMDAutoUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMDAutoUpdate.Click
        If Check_for_Device() = False Then
            Exit Sub
        End If
        strTask = "Auto Update Firmware"
        Start_BackWorker()
        Dim tString As String = Auto_Find_FIR()

        ' An empty result means no file was found, the device is already current, or the folder is
        ' missing; each case has already been shown to the user.
        If tString <> "" Then

            strTask = "Auto Update Firmware" & vbNewLine & vbNewLine & tString

            If Confirm_User_Task(strTask, tString) = True Then
                Start_BackWorker()
                UpdateMainStatus("Updating firmware...")
                PMC_All_Flash(tString)
            End If

        End If
        Stop_BackWorker()
    End Sub
    ''' <summary>
    ''' Orders two files by last write time; Auto_Find_FIR takes a file only when this returns 1,
    ''' meaning the first file is newer.
    ''' </summary>
    Private Function CompareFileInfos(ByVal file1 As System.IO.FileInfo, ByVal file2 As System.IO.FileInfo) As Integer
        Return DateTime.Compare(file1.LastWriteTime, file2.LastWriteTime)
    End Function
    ''' <summary>
    ''' Scans the Firmware folder under the start-up path for .fir files whose name starts with the
    ''' device model and whose revision is at least the device's. It keeps the highest revision and,
    ''' among equal revisions, the most recently written file. Returns that file's full path, or an
    ''' empty string when nothing qualifies or the best match equals the device revision.
    ''' </summary>
    Private Function Auto_Find_FIR() As String
        Dim ffilelist As System.IO.DirectoryInfo
        Dim TempFIRFile As System.IO.FileInfo
        Dim fFILE As System.IO.FileSystemInfo
        Dim fUpdate As String = Application.StartupPath & "\Firmware\"
        If Not System.IO.Directory.Exists(fUpdate) Then
            System.IO.Directory.CreateDirectory(fUpdate)
        End If
Cmd_File_Check:

        If Not System.IO.Directory.Exists(fUpdate) Then
            MessageBox.Show("Update folder not found!" & vbNewLine & vbNewLine & fUpdate, "Update folder not found...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "Update folder not found"
            Return ""
        End If

Cmd_Putin_Update_Mode:
        ffilelist = New System.IO.DirectoryInfo(fUpdate)
        RevtoBeat = MyMillCom.DeviceRevision
        TempFIRFile = Nothing
        Dim ftest As String


        For Each fFILE In ffilelist.GetFileSystemInfos
            ftest = fFILE.Extension
            If ftest.ToLower = ".fir" Then
                ' More than eleven characters leaves at least eight before ".fir", so the model
                ' and revision substrings below are in range.
                If fFILE.Name.Length > 11 Then
                    ftest = fFILE.Name.Substring(0, 4)
                    If ftest = MyMillCom.DeviceModel Then
                        If Check_Good_Firmware(fFILE.Name) Then
                            If TempFIRFile Is Nothing Then
                                TempFIRFile = fFILE
                                RevtoBeat = fFILE.Name.Substring(4, 4)
                            Else
                                ' A file at the same revision as the current pick replaces it only
                                ' when newer. A higher revision always replaces it and raises the
                                ' bar for later files.
                                If RevtoBeat = fFILE.Name.Substring(4, 4) Then
                                    If CompareFileInfos(fFILE, TempFIRFile) = 1 Then
                                        TempFIRFile = fFILE
                                    End If
                                Else
                                    RevtoBeat = fFILE.Name.Substring(4, 4)
                                    TempFIRFile = fFILE
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' Example: a device at 0510 with files at 0508 and 0510 picks the 0510 file, RevtoBeat
        ' stays 0510, and the user is told the device is current.
        If RevtoBeat = MyMillCom.DeviceRevision And Not TempFIRFile Is Nothing Then
            MessageBox.Show("Device firmware is current with files found!", "Device firmware is current...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return ""
        End If
        Dim tFileandPath As String = ""
        If TempFIRFile IsNot Nothing Then
            tFileandPath = TempFIRFile.FullName
        Else
            MessageBox.Show("No updated firmware files found!", "No updated firmware files found!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fluserStartCancel = True
            Return ""
        End If
        Return tFileandPath


    End Function
    ''' <summary>
    ''' Validates the file against the connected model, puts the device in slave mode and loads the
    ''' almanac. Then, for each code bank, it erases the bank and writes 67584 bytes from the file
    ''' in 264-byte chunks, each decrypted before writing. Afterwards it writes a one-character
    ''' block at a fixed bank and index, may set cold boot, returns the device to normal mode and
    ''' reloads its settings. Failures set ErrorFlag and ErrorString for StopProgress.
    ''' </summary>
    Private Sub PMC_All_Flash(ByVal FileandPath As String)

        Dim blockreader As BinaryReader
        Dim blockstream As FileStream

        Dim totBanks As Integer
        Dim flBank As Integer
        Dim pROGcounter As Integer
        Dim pagecounter As Integer
        Dim pageend As Integer
        Dim pageprocessed As Integer
        Dim curPAGE As Integer
        Dim tFileandPath As String
        Dim fFirmware As String

        blockstream = Nothing
        blockreader = Nothing

        Try
            Dim buffer As Byte()
PMC_Start:
            'check for file exsist
            tFileandPath = FileandPath
            If Not File.Exists(tFileandPath) Then
                MessageBox.Show("File not found!" & vbNewLine & vbNewLine & tFileandPath, "File not found...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "File not found"
                Exit Sub
            End If

            blockstream = New FileStream(tFileandPath, FileMode.Open, FileAccess.Read)

            blockreader = New BinaryReader(blockstream)
            ' The file must hold exactly one 67584-byte image per code bank; with banks 1 to 3, a
            ' valid file is 202752 bytes.
            totBanks = MyMillCom.DeviceCBankEnd - MyMillCom.DeviceCBankBeg + 1
            If blockstream.Length Mod 67584 <> 0 Then
                MessageBox.Show("File is corrupt!" & vbNewLine & vbNewLine & tFileandPath, "File is corrupt...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "File is corrupt"
                Exit Sub
            End If
            ' Checked after the modulo test, so this division is whole here.
            If blockstream.Length / 67584 <> totBanks Then
                MessageBox.Show("File not valid for connected model!" & vbNewLine & vbNewLine & tFileandPath, "File Not Valid...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "File Not Valid"
                Exit Sub
            End If
            '--------------
            If ExtractFilename(tFileandPath).Substring(0, 4) <> MyMillCom.DeviceModel Then
                MessageBox.Show("File not valid for connected model!" & vbNewLine & vbNewLine & tFileandPath, "File not valid...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "File not valid"
                Exit Sub
            End If
            '---------------------
            If MyMillCom.Put_Unit_in_Slave_Mode(True, False) = True Then

                Dim search As String = Nothing
                Dim repstringf As Integer = 0
                Dim endstringf As Integer = 264

                ' Load_Almanac sets ErrorFlag only when it throws; its other failures show a
                ' message and flashing carries on.
                Load_Almanac()
                If MyMillCom.ErrorFlag = True Then
                    Exit Sub
                End If
                Wait_Device_Ready()
                UpdateProgress2(0, True)
                UpdateProgress1(0, True)

                pageend = 0
                pagecounter = 0
                pageprocessed = 0
                ' pagecounter is the absolute file offset across all banks and pageend is the file
                ' length, while pageprocessed counts bytes within the current bank.
                pageend = blockstream.Length
                buffer = New Byte(264) {}
                pROGcounter = 0


Prog2:          fFirmware = ExtractFilename(tFileandPath)

                For flBank = MyMillCom.DeviceCBankBeg To MyMillCom.DeviceCBankEnd
                    My.Application.DoEvents()
                    If fluserCancel2 = True Then
                        fluserCancel2 = False
                        Exit Sub
                    End If
                    ' Each bank is erased right before its image is written, so a cancel or
                    ' failure midway leaves the later banks as they were.
                    If Set_Device_Bank_and_Erase(flBank) = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed setting bank"
                        Exit Sub
                    End If
                    UpdateStatus("loading " & fFirmware)
                    Dim progress2 As Integer = Math.Abs(0 / 67584) * 100
                    UpdateProgress2(progress2, True)

                    ' 67584 is exactly 256 chunks of 264 bytes, so each bank takes 256 reads and
                    ' the loop ends on the bank boundary.
                    Do While pageprocessed < 67584

                        My.Application.DoEvents()
                        If fluserCancel2 = True Then
                            fluserCancel2 = False
                            Exit Sub
                        End If
                        'Read Block of Data
                        curPAGE = pageend - pagecounter
                        ' Caps the chunk at what is left in the file; after the length checks
                        ' above, every chunk is a full 264 bytes.
                        If curPAGE > 264 Then
                            curPAGE = 264
                        End If

                        Dim bytes() As Byte
                        blockreader.BaseStream.Seek(pagecounter, SeekOrigin.Begin)
                        ReDim buffer(curPAGE - 1)
                        bytes = blockreader.ReadBytes(curPAGE)
                        ' Each chunk is decrypted on its own with DES, using a key and IV built
                        ' from fixed text plus the device model.
                        Dim DES As New System.Security.Cryptography.DESCryptoServiceProvider()
                        'a new memory stream which will be used to store the decrypted data
                        Dim memStream As New MemoryStream
                        Dim KeyData As String = "CMSK" & MyMillCom.DeviceModel
                        Dim key() As Byte = System.Text.Encoding.Default.GetBytes(KeyData)
                        Dim IVData As String = "cmsv" & MyMillCom.DeviceModel
                        Dim iv() As Byte = System.Text.Encoding.Default.GetBytes(IVData)
                        Dim encStream As New System.Security.Cryptography.CryptoStream(memStream, DES.CreateDecryptor(key, iv), System.Security.Cryptography.CryptoStreamMode.Write)
                        encStream.Write(bytes, 0, bytes.Length)
                        ' FlushFinalBlock removes the padding, so fewer bytes than were read go to
                        ' the device. Bad padding throws here, and the Catch below reports it.
                        encStream.FlushFinalBlock()
                        encStream.Close()
                        bytes = memStream.ToArray()
                        memStream.Close()


                        Wait_Device_Ready()

                        ' The bytes go to the device as a string made with the system default
                        ' encoding.
                        If MyMillCom.Write_Block_to_Device(System.Text.Encoding.Default.GetString(bytes)) = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed writing block"
                            Exit Sub
                        End If

                        pageprocessed = pageprocessed + curPAGE
                        pagecounter = pagecounter + curPAGE
                        ' progress2 tracks the current bank and progress1 the whole file. After
                        ' the first chunk of the second of three banks, they show 0 (264 of 67584)
                        ' and 33 (67848 of 202752).
                        progress2 = Math.Abs(pageprocessed / 67584) * 100
                        UpdateProgress2(progress2, True)
                        Dim progress1 As Integer = Math.Abs(pagecounter / pageend) * 100
                        UpdateProgress1(progress1, True)

                    Loop
                    pROGcounter = pROGcounter + 1
                    pageprocessed = 0
                Next

                Wait_Device_Ready()

                ' Bank 255 and index 16460 are fixed values; the "?" block is written there after
                ' all code banks.
                Set_Device_Bank_and_Index(255, 16460)

                MyMillCom.Write_Block_to_Device("?")
                Wait_Device_Ready()
                ' Cold boot is set only when the shared Good_Firmware check passes for the device
                ' revision against "0511".
                If common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0511") Then
                    MyMillCom.Set_Flash_Bootcold(True)
                End If
                Put_Unit_in_Normal_Mode()
                MyMillCom.Set_All_Device_Conf_and_Info(False)
                MyMillSuite.ReSet_Device_Info()

                ' Renaming the task lets StopProgress report which file was loaded.
                strTask = "Update Firmware (" & fFirmware & ")"
                ClearStatus()
                ' Exit Sub still runs the Finally, which closes the file and stops the worker.
                Exit Sub
            Else
                ' Keeps an error already reported by the slave-mode call instead of overwriting
                ' it.
                If MyMillCom.ErrorFlag = False Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "device not responding"
                End If
            End If
        Catch ex As Exception
            Exception_Handler(ex)
            ' The Finally stops the worker as well, so a failure still ends in StopProgress with
            ' the error message.
            Stop_BackWorker()
        Finally
            If blockstream IsNot Nothing Then blockstream.Close()
            If blockreader IsNot Nothing Then blockreader.Close()
            Stop_BackWorker()
        End Try
    End Sub
    ''' <summary>
    ''' Menu path to load the almanac alone, with the same device gate, busy state and confirmation
    ''' as the firmware buttons.
    ''' </summary>
    Private Sub LoadAlmanacToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadAlmanacToolStripMenuItem.Click
        If Check_for_Device() = False Then
            Exit Sub
        End If
        strTask = "Load Almanac"
        Start_BackWorker()
        strTask = "Load Almanac"
        If Confirm_Task(strTask) = True Then
            UpdateMainStatus("Loading almanac...")
            Load_Almanac()

        End If
        Stop_BackWorker()

    End Sub

    ''' <summary>
    ''' Applies only to models whose model string starts with "22". It selects the seasonal bank
    ''' and, only when that bank reads blank, writes almanac.flash from the start-up path into it; a
    ''' bank that already holds data is left as is. Each failure point shows a message whose title
    ''' carries its own number.
    ''' </summary>
    Private Sub Load_Almanac()
        Try

            If MyMillCom.Put_Unit_in_Slave_Mode(True, False) = False Then
                MessageBox.Show("A problem occured trying to load the almanac!", "Missing alamanc...0", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Wait_Device_Ready()

            If MyMillCom.DeviceModel.Substring(0, 2) = "22" Then
                If MyMillCom.DeviceSeasnBank = 0 Then
                    MessageBox.Show("A problem occured trying to load the almanac!", "Missing alamanc...1", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                If MyMillCom.Set_Flash_Bank(MyMillCom.DeviceSeasnBank) = False Then
                    MessageBox.Show("A problem occured trying to load the almanac!", "Missing alamanc...2", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If


                If MyMillCom.Set_Flash_Bank_Index(0) = False Then
                    MessageBox.Show("A problem occured trying to load the almanac!", "Missing alamanc...3", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' Because the bank is already blank, Set_Device_Bank_and_Erase below skips the
                ' erase and only resets the index to 0.
                Dim tBlank As Boolean = MyMillCom.Flash_Bank_Status_Blank()

                If tBlank = True Then

                    If Set_Device_Bank_and_Erase(MyMillCom.DeviceSeasnBank) = False Then

                        MessageBox.Show("A problem occured trying to load the almanac! Please contact Northwind Carillons for assistance.", "Missing alamanc...4", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Exit Sub

                    End If

                    Dim astring As String = Application.StartupPath
                    If Not astring.EndsWith("\") Then
                        astring = astring & "\"
                    End If

                    astring = astring & "almanac.flash"

                    If Not File.Exists(astring) Then

                        MessageBox.Show("This device is missing an almanac.  Please contact Northwind Carillons for assistance.", "Missing alamanc...5", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    If Put_File_in_Device(astring, MyMillCom.DeviceSeasnBank) = False Then
                        MessageBox.Show("A problem occured trying to load the almanac! Please contact Northwind Carillons for assistance.", "Missing alamanc...6", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "failed loading almanac"
            Exception_Handler(ex)
        End Try


    End Sub
    ''' <summary>
    ''' Copies a file raw, without decryption, into one bank: the bank is erased, then the file is
    ''' written in 256-byte chunks from its start. A 600-byte file goes as 256, 256 and 88 bytes,
    ''' and bar 2 shows 43, 85 and 100.
    ''' </summary>
    Private Function Put_File_in_Device(ByVal FilePath As String, ByVal bank As Integer) As Boolean
        Dim tFilePath As String
        Dim blockreader As BinaryReader
        Dim blockstream As FileStream
        Dim data As StreamReader
        Dim chk As StreamReader
        Dim reclen As Integer

        Dim astartAt As Integer = 0
        Dim tempbuffer As Byte() = New Byte(256) {}
        Dim tAddress1 As Integer = 0
        Dim tAddress2 As Integer = 0
        Dim tBank As Integer = bank
        Dim tWrites As Integer = 0
        Dim reccount As Integer = 0
        Dim ftotalprocessed As Integer
        Dim flWriteData As Boolean = False
        Dim totallen As Integer
        Dim total_progress2 As Integer = 0
        Dim total_progress1 As Integer = 0
        Dim fFirmware As String = ""


        blockstream = Nothing
        blockreader = Nothing
        data = Nothing
        chk = Nothing

        tFilePath = FilePath
        If Not File.Exists(tFilePath) Then
            MessageBox.Show("File not found" & vbNewLine & tFilePath, "File Not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo Exit_Done_NOK
        End If
        fFirmware = tFilePath


        Try
        data = New StreamReader(tFilePath)

        chk = New StreamReader(tFilePath)
        blockstream = New FileStream(tFilePath, FileMode.Open, FileAccess.Read)
        blockreader = New BinaryReader(blockstream)

        UpdateProgress2(0, True)
        UpdateProgress1(0, True)

        blockstream.Close()

        blockstream = New FileStream(tFilePath, FileMode.Open, FileAccess.Read)
        blockreader.Close()
        blockreader = New BinaryReader(blockstream)

        totallen = blockstream.Length
        ftotalprocessed = 0
        ' Above 65536 bytes the user is warned and may still go on.
        If totallen > 65536 Then
            Dim result As DialogResult = MessageBox.Show("The length of file" & vbNewLine & tFilePath & vbNewLine & "is longer than the bank length and will not be completely written if you continue!" & vbNewLine & vbNewLine & "Do you want to continue?", "File exceeds bank length...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If result <> DialogResult.Yes Then
                GoTo Exit_Done_NOK
            End If
        End If

        ' Erasing also sets the bank index to 0, so writing starts at the beginning of the bank.
        If Set_Device_Bank_and_Erase(tBank) = False Then
            GoTo Exit_Done_NOK
        End If


        UpdateStatus("writing " & fFirmware)

WriteNext:

        While ftotalprocessed < totallen
            reclen = totallen - ftotalprocessed
            If reclen > 256 Then
                reclen = 256
            End If

            blockreader.BaseStream.Seek(ftotalprocessed, SeekOrigin.Begin)
            ReDim tempbuffer(reclen - 1)
            tempbuffer = blockreader.ReadBytes(reclen)
            Wait_Device_Ready()

            If MyMillCom.Write_Block_to_Device(System.Text.Encoding.Default.GetString(tempbuffer)) = False Then
                GoTo Exit_Done_NOK
            End If

            ftotalprocessed = ftotalprocessed + reclen
            total_progress2 = Math.Abs(ftotalprocessed / totallen) * 100
            UpdateProgress2(total_progress2, True)
        End While
        Catch
            If data IsNot Nothing Then data.Close()
            If chk IsNot Nothing Then chk.Close()
            If blockstream IsNot Nothing Then blockstream.Close()
            If blockreader IsNot Nothing Then blockreader.Close()
            Throw
        End Try

        data.Close()
        chk.Close()
        blockstream.Close()
        blockreader.Close()
        UpdateProgress2(0, False)

        Return True
Exit_Done_NOK:
        data.Close()
        chk.Close()
        blockstream.Close()
        blockreader.Close()
        UpdateProgress2(0, False)
        Return False
    End Function

    ''' <summary>
    ''' Lets the user pick a file for the model and confirms it, and only then starts the worker and
    ''' flashes. A cancelled pick or a declined confirmation starts no worker.
    ''' </summary>
    Private Sub CMDPMCUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMDPMCUpdate.Click
        If Check_for_Device() = False Then
            Exit Sub
        End If

        Dim sFile As String = Get_File_PIR()
        If sFile = "" Then Exit Sub

        strTask = "Manually Update Firmware"

        If Confirm_User_Task(strTask, sFile) = True Then
            Start_BackWorker()
            UpdateMainStatus("Updating Firmware...")
            If sFile <> "" Then
                PMC_All_Flash(sFile)
            Else
                fluserStartCancel = True
                Stop_BackWorker()
            End If

        End If


    End Sub


    ''' <summary>
    ''' The filter shows only .fir and .pir files whose names start with the device model. The
    ''' chosen folder is saved to FirmDir, while the dialog opens in the Firmware folder under
    ''' RootFileDir. A cancelled dialog or any error gives an empty string.
    ''' </summary>
    Private Function Get_File_PIR() As String
        Dim tFileandPath As String
        Try

            OpenFileDialog1.Filter = "Northwind Firmware Files (" & MyMillCom.DeviceModel & "*.fir;" & MyMillCom.DeviceModel & "*.pir)|" & MyMillCom.DeviceModel & "*.fir;" & MyMillCom.DeviceModel & "*.pir"
            OpenFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\Firmware\"
            OpenFileDialog1.FileName = ""
            If Not System.IO.Directory.Exists(OpenFileDialog1.InitialDirectory) Then
                System.IO.Directory.CreateDirectory(OpenFileDialog1.InitialDirectory)
            End If

            OpenFileDialog1.RestoreDirectory = True
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.FileName = ""
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                My.Settings.FirmDir = ExtractPath(OpenFileDialog1.FileName)
                My.Settings.Save()
                tFileandPath = OpenFileDialog1.FileName
            Else
                tFileandPath = ""
            End If
        Catch ioExcep As IO.IOException
            MessageBox.Show(ioExcep.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tFileandPath = ""
        Catch excep As Exception
            MessageBox.Show(excep.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tFileandPath = ""


        End Try

        Return tFileandPath
    End Function


    ''' <summary>
    ''' While the worker is busy, the form does not close on the first try. No keeps it open; Yes
    ''' raises fluserCancel so the worker asks to confirm the cancel, and the user must close again
    ''' once the task has stopped.
    ''' </summary>
    Private Sub UpdateFirmware_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If BackgroundWorker1.IsBusy Then
            Dim result As DialogResult
            result = MsgBox("The Program is busy..." & vbCr & "Exiting like this could lead to lost or corrupt data and is not recommended!" + vbNewLine + vbNewLine + "Press Yes to cancel current operation" + vbNewLine + vbNewLine + "Press No to continue" + vbNewLine + vbNewLine, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question)

            If result = DialogResult.No Then
                e.Cancel = True
                Exit Sub

            ElseIf result = DialogResult.Yes Then
                fluserCancel = True
                'Wait for Cancel to be processed
                e.Cancel = True
                Exit Sub
            End If
        End If


        StatusAll.Text = "Canceling All"

        ' Waits, pumping messages, until the worker has finished, so its completion handler runs
        ' before the form goes away.
        If BackgroundWorker1.IsBusy Then
            Stop_BackWorker()
            Do Until BackgroundWorker1.IsBusy = False
                My.Application.DoEvents()
            Loop

        End If

        ' Clears any leftover device error so a later user of the shared device object does not
        ' see it.
        MyMillCom.ErrorFlag = False
    End Sub
#End Region

#Region "Help"
    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub HelpTopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTopicsToolStripMenuItem.Click
        Try
            ' Opens the help file at topic "910".
            Help.ShowHelp(Me, Application.StartupPath & MyGlobals.HelpFilePath, HelpNavigator.TopicId, "910")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Management Suite", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutUF.ShowDialog()
    End Sub
#End Region


#Region "Storage"
    ''' <summary>
    ''' Prefix set by UpdateMainStatus and cleared by StopProgress.
    ''' </summary>
    Dim MainStatus As String = Nothing

    ''' <summary>
    ''' Name of the running task, used in the confirmation, the cancel prompt and the final status
    ''' text.
    ''' </summary>
    Private strTask As String = Nothing
#End Region

#Region "Startup"
    Private Sub UpdateFirmware_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Carries saved settings over from an earlier settings version once, then clears the flag
        ' so it does not repeat.
        If My.Settings.CallSettingsUpgrade = True Then
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If
        Try
            ' Any exception from Move_Files is ignored so the form still loads.
            MyGlobals.Move_Files("Firmware")
        Catch ex As Exception

        End Try


    End Sub
#End Region

    Private Sub PMC_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fhelp As New PMCHelp
        PMCHelp.ShowDialog()
    End Sub
End Class
