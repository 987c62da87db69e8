Imports System.Threading
Imports Globals.MyGlobals
Public Class TowerBellsSetup

    Private Const GOODFIRMREV = "0000"

    Private flMillSetup As Boolean = False

    Public MyMillCom As MillCom.MILLENNIUMCOM
    Public MyMillSuite As Object

    Private Delegate Sub UpdateProgressDelegate(ByVal progress As Integer)
    Private Delegate Sub StopProgressDelegate()
    Private Delegate Sub Disable_ALL_Delegate()
    Private Delegate Sub Enable_ALL_Delegate()
    Private Delegate Sub UpdateStatusDelegate(ByVal statustxt As String)
    Private Delegate Sub ClearStatusModeDelegate()
    Private Delegate Sub UpdateMainStatusDelegate(ByVal maintxt As String)
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)

    Private MainStatus As String = Nothing
    Private fluserCancel, fluserCancel2 As Boolean
    Private fluserStartCancel As Boolean = False
    Private strTask As String = Nothing
    'Toll control selection
    Private Toll(5) As RadioButton

    Private BellCycle(5) As TrackBar
    Private NumBox(5) As NumericUpDown

    ''' <summary>
    ''' Layout of the device configuration bytes as this form uses them: 4 is the option byte (toll
    ''' bell in bits 0-2, motor flag in bit 6, 255 means not installed), 5 is toll rate, 6-11 are
    ''' bell cycles, 12-17 are static swing times, 18 is the coast delay and 19 is the motor mask.
    ''' </summary>
    Private MilOptions() As Byte
    Private MilOptionsString As String = Nothing

    Private flStart As Boolean = False
    Private Unit_BellCoastDelay As Integer = 0
    Private cboxMotors(5) As CheckBox

    Private DevRev As String = String.Empty
    Private flOldRev As Boolean = True
    Private flSwingMotors As Boolean = False
    Private flNumBox As Boolean = False


    Public Sub New(ByVal millcom As MillCom.MILLENNIUMCOM, ByVal msuite As Object)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyMillCom = millcom
        MyMillSuite = msuite

    End Sub

    Public Sub New(ByVal millcom As MillCom.MILLENNIUMCOM, ByVal msuite As Object, ByVal t_flMillSetup As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyMillCom = millcom
        MyMillSuite = msuite
        flMillSetup = t_flMillSetup

    End Sub

    Public Sub Start_BackWorker()
        ' RunWorkerAsync throws if the worker is already busy. The empty catch makes a second
        ' start do nothing, while Disable_All has still run.
        Try
            Disable_All()
            'Start the asynchronous operation.
            Me.BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception

        End Try

    End Sub


    Public Sub Stop_BackWorker()
        'Ask the BackgroundWorker to abort the excecutation
        Me.BackgroundWorker1.CancelAsync()
        'The Thread will only cancel when it is not busy...

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Do
            ' Polls every 50 ms until a cancel request arrives. Only a user cancel that is
            ' confirmed sets fluserCancel2, which the device wait loops check and then reset.
            Do Until (Me.BackgroundWorker1.CancellationPending = True) Or (fluserCancel = True)
                Thread.Sleep(50)
            Loop
            If fluserCancel Then
                ' During Load (flStart) the cancel is taken without asking.
                If flStart = True Then Exit Do
                Dim result As Integer = 0

                result = MessageBox.Show("Are you sure you want to cancel... " & strTask, _
                "Management Suite", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                If result <> vbNo Then Exit Do
                ' Answering No clears the request and goes back to waiting.
                fluserCancel = False
            Else
                Exit Sub
            End If
        Loop

        'Set cancel flag in case of report cancel
        fluserCancel2 = True


    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        'Stop progress timer indicator
        Call StopProgress()

    End Sub

    Private Sub UpdateProgress(ByVal progress As Integer)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New UpdateProgressDelegate(AddressOf UpdateProgress)
            Me.Invoke(d, New Object() {progress})
        Else
            Me.StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
        End If
    End Sub


    Private Sub StopProgress()

        If Me.InvokeRequired Then
            Dim d As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(d)
        Else

            MainStatus = ""
            Dim flCanceled As Boolean = fluserCancel

            ' An error takes priority over cancel messages. fluserStartCancel is the cancel from
            ' the confirm prompt, which shows plain Ready.
            If MyMillCom.ErrorFlag Then
                MyMillCom.ErrorFlag = False
                Me.StatusAll.Text = "Ready...Error: " & MyMillCom.ErrorString
            ElseIf fluserStartCancel Then
                fluserStartCancel = False
                Me.StatusAll.Text = "Ready"
            ElseIf fluserCancel Then
                fluserCancel = False
                Me.StatusAll.Text = "Ready..." & strTask & " canceled!"
            Else
                Me.StatusAll.Text = "Ready..." & strTask & " completed!"
            End If

            strTask = ""

            'Enable All
            If (flStart And fluserCancel2) Or flCanceled Then
                'forced close due to closing, closing component now...
                Me.Close()
            Else
                Enable_All()
            End If
        End If

    End Sub

    Private Sub Disable_All()

        If Me.InvokeRequired Then
            Dim d As New Disable_ALL_Delegate(AddressOf Disable_All)
            Me.Invoke(d)
        Else
            Me.Cursor = Cursors.WaitCursor
            MyMillCom.ErrorFlag = False
            fluserCancel = False
            fluserCancel2 = False
            TableLayoutPanel2.Enabled = False

        End If
    End Sub

    Private Sub Enable_All()

        If Me.InvokeRequired Then
            Dim d As New Enable_ALL_Delegate(AddressOf Enable_All)
            Me.Invoke(d)
        Else
            Me.Cursor = Cursors.Arrow
            TableLayoutPanel2.Enabled = True

        End If

    End Sub

    Private Function Confirm_User_Task(ByVal task As String) As Boolean
        Dim result As Integer = Nothing
        fluserStartCancel = False

        ' A setup run skips the prompt. Declining the prompt sets fluserStartCancel so
        ' StopProgress reports Ready, not canceled.
        If flMillSetup Then
            Confirm_User_Task = True

        Else
            result = MsgBox("Confirm: " & task, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Management Suite")

            If result = vbOK Then
                Me.Cursor = Cursors.WaitCursor
                Confirm_User_Task = True
            Else
                fluserStartCancel = True
                Confirm_User_Task = False
            End If
        End If
    End Function

    Private Function Good_Firmware(ByVal RevofFile As String) As Boolean
        'Checks file firmware against the GOODFIRMREV
        'they need to be from the file
        Dim Rev1, Rev2, GRev1, GRev2 As Integer

        Rev1 = CInt(Val(RevofFile.Substring(0, 2).Trim))
        Rev2 = CInt(Val(RevofFile.Substring(2, 2).Trim))

        GRev1 = CInt(Val(GOODFIRMREV.Substring(0, 2).Trim))
        GRev2 = CInt(Val(GOODFIRMREV.Substring(2, 2).Trim))

        'Must be same or greater firmware
        If Rev1 >= GRev1 And Rev2 >= GRev2 Or Rev2 > GRev2 Then
            Good_Firmware = True

        Else
            Good_Firmware = False
        End If

    End Function

    Private Function Check_for_Device() As Boolean

        'Make sure we have a device handle
        If MyMillCom.DeviceHandle = 0 Then
            MessageBox.Show("No device found...please connect a device and restart the Management Suite")
            Return False
        End If

        'Check to make sure device is ready
        If Not MyMillCom.Check_Device_Ready() Then
            Return False
        End If

        Return True

    End Function

    Private Sub UpdateMainStatus(ByVal maintxt As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateMainStatus)
            Me.Invoke(d, New Object() {maintxt})
        Else

            MainStatus = maintxt
            UpdateStatus("")

        End If
    End Sub

    Private Sub UpdateStatus(ByVal statustxt As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Me.Invoke(d, New Object() {statustxt})
        Else

            Me.StatusAll.Text = MainStatus & statustxt


            Me.StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
            Me.Refresh()
        End If
    End Sub

    Private Sub ClearStatus()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Me.Invoke(d)
        Else
            Me.StatusMode.Text = ""

        End If
    End Sub

    Private Function Put_Unit_in_Normal_Mode() As Boolean

Start_Normal:
        'Make sure we are in Normal Mode
        UpdateStatus("Waiting for normal mode...")
        'Wait until Normal Mode
        Do Until (MyMillCom.DeviceMode = "Normal" Or MyMillCom.ErrorFlag)
            My.Application.DoEvents()
            'Check for user cancel
            If fluserCancel2 Then fluserCancel2 = False : Exit Function
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
            UpdateStatus("Waiting for Normal Mode...")
        Loop

        'Wait for Normal Ready (must be ready for direct flash writes later even if no direct writes now)
        Thread.Sleep(1000)
        MyMillCom.Set_Device_Status()
        If MyMillCom.ErrorFlag Then Return False
        ' The device can fall back to Slave during the pause, so the wait restarts from the top.
        If MyMillCom.DeviceMode = "Slave" Then GoTo Start_Normal

        Do Until (MyMillCom.DeviceMode = "Normal" And MyMillCom.DeviceStatus = "Ready") Or MyMillCom.ErrorFlag
            My.Application.DoEvents()
            'Check for user cancel
            If fluserCancel2 Then fluserCancel2 = False : Return False
            MyMillCom.Set_Device_Status()
            UpdateStatus("Waiting for Normal Ready...")
            If MyMillCom.DeviceMode = "Slave" Then GoTo Start_Normal
        Loop

        'Check for Proper Status
        MyMillCom.Set_Device_Status()
        If MyMillCom.ErrorFlag Then Return False
        Return True

    End Function

    Public Function Wait_Device_Ready() As Boolean

        'Check to make sure device is ready
        MyMillCom.Set_Device_Status()
        Do While Not (MyMillCom.DeviceStatus = "Ready" Or MyMillCom.ErrorFlag)

            'Check for user cancel
            My.Application.DoEvents()
            ' The wait ends on Ready, on an error or on a confirmed cancel, which it consumes.
            If fluserCancel2 Then fluserCancel2 = False : Return False

            'Set the Status and then check the status response
            MyMillCom.Set_Device_Status()
        Loop

        Return True
    End Function

    Public Function Set_Device_Bank_and_Index(ByVal bank As Integer, ByVal index As Integer) As Boolean

        'Check to make sure device is ready
        If Not Wait_Device_Ready() Then Return False

        'Set the bank
        If Not MyMillCom.Set_Flash_Bank(bank) Then Return False

        'Check to make sure device is ready
        If Not Wait_Device_Ready() Then Return False

        'Set the bank index
        If Not MyMillCom.Set_Flash_Bank_Index(index) Then Return False

        Return True
    End Function

    Private Sub Normal_Mode()
Start_Normal:
        'Wait until Normal Mode
        Me.StatusAll.Text = "Waiting for normal mode..."
        Do Until (MyMillCom.DeviceMode = "Normal" Or MyMillCom.ErrorFlag)
            My.Application.DoEvents()
            'Check for user cancel
            If fluserCancel2 Then fluserCancel2 = False : Exit Sub

            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
        Loop

        'Wait for Normal Ready
        Thread.Sleep(1000)
        MyMillCom.Set_Device_Status()
        If MyMillCom.DeviceMode = "Slave" Then GoTo Start_Normal

    End Sub

    Public Function Set_Device_Bank_and_Erase(ByVal bank As Integer) As Boolean
        Dim retries As Integer = 0

        'Check to make sure device is ready
        If Not Wait_Device_Ready() Then Return False

        'Set the bank
        If Not MyMillCom.Set_Flash_Bank(bank) Then Return False

        'Check to make sure device is ready
        If Not Wait_Device_Ready() Then Return False

        'Check Bank
        If MyMillCom.Flash_Bank_Status_Blank Then GoTo RESET_BANK_INDEX

        'Check for Proper Status
        If MyMillCom.ErrorFlag Then Return False

START_ERASE_LOOP:

        'Check to make sure device is ready
        If Not Wait_Device_Ready() Then Return False

        'Delete Bank Image
        If Not MyMillCom.Flash_Erase_Bank() Then Return False

        'Check to make sure device is ready
        If Not Wait_Device_Ready() Then Return False

        'Check Bank
        If MyMillCom.Flash_Bank_Status_Blank Then GoTo RESET_BANK_INDEX

        'Check for Proper Status
        If MyMillCom.ErrorFlag Then
            Return False

        Else
            'Check retry
            retries += 1

            If retries = 5 Then

                'Already tried 5 times to erase... quit trying.
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "Failed erasing bank " & Trim(Str(bank)) & "...may not exist!"
                Return False

            Else
                GoTo START_ERASE_LOOP
            End If
        End If


        'Check to make sure device is ready
RESET_BANK_INDEX:

        If Not Wait_Device_Ready() Then Return False

        'Set the bank index
        If Not MyMillCom.Set_Flash_Bank_Index(0) Then Return False

        Return True
    End Function

    Private Function Erase_Banks(ByVal sbank As Integer, ByVal ebank As Integer, ByVal useProgressBar As Boolean) As Boolean
        Dim i As Integer = sbank
        Dim totl As Integer = 0
        Dim cntr As Integer = 0
        Dim progress As Integer

        If useProgressBar Then
            'Progress Bar
            totl = (ebank - sbank) + 1
            UpdateProgress1(0, True)
        End If

        For i = sbank To ebank
            cntr = cntr + 1
            'Update Progress Bar
            'Erase all the flash banks
            If Not Set_Device_Bank_and_Erase(i) Then
                If useProgressBar Then UpdateProgress1(0, False)
                Return False
            End If

            If useProgressBar Then
                'Update Progress Bar
                progress = Math.Abs(cntr / totl) * 100
                UpdateProgress1(progress, True)
            End If

        Next

        If useProgressBar Then UpdateProgress1(0, False)
        Erase_Banks = True
    End Function

    Private Sub UpdateProgress1(ByVal progress As Integer, ByVal enable As Boolean)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New UpdateProgress1Delegate(AddressOf UpdateProgress1)
            Me.Invoke(d, New Object() {progress, enable})
        Else

            'Show or Hide Progress Bar
            If enable Then Me.ProgressBar1.Visible = True Else Me.ProgressBar1.Visible = False

            'Set position of progress bar
            Me.ProgressBar1.Value = progress

        End If
    End Sub
    Private Sub TowerBellsSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim exitMsg As MsgBoxResult
        If BackgroundWorker1.IsBusy Then

            exitMsg = MsgBox("The Program is busy..." & Chr(13) & _
                "Exiting like this could lead to lost or corrupt data and is not recommended!" & vbCrLf & vbCrLf & _
                         "Press Yes to cancel current operation" & vbCrLf & vbCrLf & _
                         "Press No to continue" & vbCrLf & vbCrLf, _
                         MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)

            If exitMsg = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
            ' The close is refused for now; StopProgress closes the form after the worker
            ' finishes.
            If exitMsg = vbYes Then
                'Cancel the backgroundworker
                fluserCancel = True

                'Cancel the closing form, the form will later be closed 
                'after the backgroundworker has finished the cancel operation.

                e.Cancel = True
                Exit Sub
            End If
        End If

        Me.StatusAll.Text = "Canceling All"
        If BackgroundWorker1.IsBusy Then
            Stop_BackWorker()
            ' DoEvents lets RunWorkerCompleted run on this thread while waiting.
            Do While BackgroundWorker1.IsBusy
                My.Application.DoEvents()
            Loop
        End If
        MyMillCom.ErrorFlag = False

    End Sub

    Private Sub TowerBellsSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        flStart = True
        Me.Show()

        'Initialize Tolls in toll object array
        Toll(0) = rtollBell1
        Toll(1) = rtollBell2
        Toll(2) = rtollBell3
        Toll(3) = rtollBell4
        Toll(4) = rtollBell5
        Toll(5) = rtollBell6

        'Initialize Tolls in bell cycle object array
        BellCycle(0) = BellCycle1
        BellCycle(1) = BellCycle2
        BellCycle(2) = BellCycle3
        BellCycle(3) = BellCycle4
        BellCycle(4) = BellCycle5
        BellCycle(5) = BellCycle6

        NumBox(0) = NumericUpDown1
        NumBox(1) = NumericUpDown2
        NumBox(2) = NumericUpDown3
        NumBox(3) = NumericUpDown4
        NumBox(4) = NumericUpDown5
        NumBox(5) = NumericUpDown6

        cboxMotors(0) = cboxMotor1
        cboxMotors(1) = cboxMotor2
        cboxMotors(2) = cboxMotor3
        cboxMotors(3) = cboxMotor4
        cboxMotors(4) = cboxMotor5
        cboxMotors(5) = cboxMotor6

        BellCoastDelay.Enabled = False

        'Disable Option Install and Uninstall in case of a regular device
        If Not flMillSetup AndAlso Not MyMillSuite.TechFile Then
            Me.DeviceToolStripMenuItem.DropDownItems.Remove(Me.UninstallMenuItem)
            Me.DeviceToolStripMenuItem.DropDownItems.Remove(Me.ToolStripSeparator1)
        End If

        'Check for device
        If Check_for_Device() Then
            ' The worker starts before Init so the user can cancel device waits. Init stops it in
            ' its Finally.
            Start_BackWorker()

            'Initialize Tower Bells Settings
            Call Init_Tower_Settings()

        Else
            Me.Text = "Tower Bells Setup - (No Device Found)"
            UpdateStatus("No Device Found")

        End If

        flStart = False

    End Sub


    Private Sub Init_Tower_Settings()

        Dim fbyte As Integer = Nothing
        Dim bnum As Integer = 0
        Dim bank As Integer = 256
        Dim DevFRev As String
        Dim i As Integer

        Try

            If MyMillCom.Put_Unit_in_Slave_Mode(False, False) Then
                'Update Device Information
                Try
                    If flMillSetup Then
                        MyMillCom.Get_Device_Configuration()
                    Else
                        Dim cfg_sender As Object = Nothing
                        Dim cfg_e As System.EventArgs = Nothing
                        Call MyMillSuite.Get_Unknown_Configurations_Click(cfg_sender, cfg_e)
                    End If
                Catch ex As Exception
                End Try

                Call Wait_Device_Ready()

                'Convert to bytes array
                MilOptions = System.Text.Encoding.Default.GetBytes(MyMillCom.DeviceConfiguration)

                'Read Unit Bell Coast Delay
                If MilOptions.Length < 34 Then
                    Me.Text = "Tower Bells Setup - (Failed initializing)"
                    UpdateStatus("Failed initializing")
                    Exit Sub
                End If

                'Check for Existing Options
                fbyte = MilOptions(4)
                If fbyte < 255 Then
                    UninstallMenuItem.Enabled = True
                    Me.Text = "Tower Bells Setup - (Option Installed)"
                Else
                    UninstallMenuItem.Enabled = False
                    Me.Text = "Tower Bells Setup - (Option NOT Installed)"
                End If

                'Select Tolls
                If (fbyte And &H87) < 6 Then
                    Toll(fbyte And &H87).Checked = True
                Else
                    Toll(0).Checked = True
                End If

                ' 240 is the BellCoastDelay maximum; setting the control outside its range would
                ' throw.
                If MilOptions(18) > 240 Then
                    Unit_BellCoastDelay = 120
                Else
                    ' Unit_BellCoastDelay must be set before the motor boxes are checked below,
                    ' because their CheckedChanged handler copies it into BellCoastDelay.
                    Unit_BellCoastDelay = MilOptions(18)
                End If

                BellCoastDelay.Value = Unit_BellCoastDelay

                'Check to see if we are time-line...setting swing motors
                'After time-line, bell delay is used, so we need to obtain the Delay for older...

                If DevRev = String.Empty Then
                    ' DevRev is cached, so the revision is read once per form.
                    DevRev = MyMillCom.DeviceRevision
                    DevFRev = MyMillCom.DeviceFRevision

                    If common.Basic.Good_Firmware(DevRev, "0312") Then
                        flOldRev = False
                    End If
                End If

                'Check motor cycling (only if time-line)
                '64 was also set for time-line or newer firmware
                If ((fbyte And 64) > 0) And (fbyte < 255) Then
                    flSwingMotors = True
                Else
                    flSwingMotors = False
                End If

                'Select Toll Rate
                'Toll rate is a negative, check for invalids
                'and default to -10, the default for Tower Bells in MS
                fbyte = MilOptions(5)
                ' Toll rate bytes 2-20 match the TollRate range -20 to -2. Anything else falls
                ' back to 10.
                If fbyte < 2 Or fbyte > 20 Then
                    fbyte = 10
                End If

                ' The sliders hold negated values so that short cycles and fast tolls sit at the
                ' top of the vertical bar.
                fbyte = -fbyte
                TollRate.Value = fbyte

                'Get Tolls
                Dim cyc As Integer = 0
                For i = 0 To 5

                    cyc = MilOptions(6 + i)

                    'Set Bell Cycle
                    If ((cyc <= 250) And (cyc >= 50)) Then
                        cyc = -cyc
                        BellCycle(i).Value = cyc
                    Else
                        'Default is 250, 225, 200, 175, 150, 125
                        cyc = 250 - (i * 25)
                        cyc = -cyc
                        BellCycle(i).Value = cyc
                    End If
                    Call Set_NumBox(i)

                    'Set motor cycling (only if time-line) and only if not
                    'flag for uninstall
                    If MilOptions(19) < 255 Then
                        Dim bit As Integer
                        'Check bits 0 thru 5, if 0 then set checkbox
                        For bit = 0 To 5
                            Dim mask As Integer = 1
                            mask = mask << i

                            If (MilOptions(19) And mask) = 0 Then cboxMotors(i).Checked = True

                        Next

                    End If

                Next

                'Get Bell static swing time on first swinging bell with cycle defined
                Try
                    Dim swing_bell As Integer = 0
                    Dim flfound01 As Boolean = False
                    Dim back_swing_value As Integer = 0
                    For j As Integer = 0 To 5

                        ' An unchecked motor box marks a swinging bell, so the ratio is taken from
                        ' the first bell that is not motor driven.
                        If cboxMotors(j).Checked = False Then
                            swing_bell = j
                            flfound01 = True
                            Exit For
                        End If
                    Next

                    If flfound01 Then
                        ' The swing ratio is rebuilt from the stored bytes, e.g. 218 / 250 * -100
                        ' = -87.2, stored as -87. A zero cycle byte gives an infinite or NaN
                        ' result, the conversion throws, and the catch below leaves BackSwing
                        ' unchanged.
                        back_swing_value = (MilOptions(12 + swing_bell) / MilOptions(6 + swing_bell) * -100)
                        If (back_swing_value <= -75 And back_swing_value >= -100) = False Then
                            back_swing_value = -87

                        End If
                    Else
                        back_swing_value = -87

                    End If

                    BackSwing.Value = back_swing_value
                Catch ex As Exception
                End Try

                UpdateStatus("Ready")
                InstallMenuItem.Enabled = True
            Else
                ' Setting the error flag makes StopProgress show the reason once the worker
                ' finishes.
                If MyMillCom.ErrorFlag = False Then MyMillCom.ErrorFlag = True : MyMillCom.ErrorString = "device not responding"
                Exit Sub
            End If

        Catch ex As Exception
            Me.Text = "Tower Bells Setup - (Failed Initializing)"
            UpdateStatus("Failed Initializing")

        Finally
            ' Init always ends by stopping the worker started in Load or Set_Device_Options, so
            ' the UI is re-enabled even after a failure.
            Stop_BackWorker()

        End Try

    End Sub

    Private Sub Set_NumBox(ByVal idx As Integer)
        Dim i As Integer

        ' flNumBox is set when a number box pushed the change. In that case the box is not written
        ' back, which stops the two handlers from calling each other, and the flag is reset.
        If flNumBox = False Then
            If Not BellCycle(idx) Is Nothing Then
                i = BellCycle(idx).Value
                i = -i
                NumBox(idx).Value = i
            End If
        End If

        flNumBox = False

    End Sub

    Private Sub BellCycle1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BellCycle1.ValueChanged
        Call Set_NumBox(0)
    End Sub

    Private Sub BellCycle2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BellCycle2.ValueChanged
        Call Set_NumBox(1)
    End Sub

    Private Sub BellCycle3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BellCycle3.ValueChanged
        Call Set_NumBox(2)
    End Sub

    Private Sub BellCycle4_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BellCycle4.ValueChanged
        Call Set_NumBox(3)
    End Sub

    Private Sub BellCycle5_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BellCycle5.ValueChanged
        Call Set_NumBox(4)
    End Sub

    Private Sub BellCycle6_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BellCycle6.ValueChanged
        Call Set_NumBox(5)
    End Sub

    Private Sub BackSwing_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackSwing.ValueChanged

        If flNumBox = False Then
            ' The swing box and slider share the range -100 to -75, so the value is copied without
            ' negating.
            NumericUpDown7.Value = BackSwing.Value
        End If

        flNumBox = False

    End Sub

    Private Sub TollRate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TollRate.ValueChanged
        Dim i As Integer

        If flNumBox = False Then
            i = TollRate.Value
            i = -i
            NumericUpDown8.Value = i
        End If

        flNumBox = False

    End Sub

    Private Sub Set_BellCycle(ByVal idx As Integer)
        Dim i As Decimal

        If Not NumBox(idx) Is Nothing Then
            flNumBox = True
            i = NumBox(idx).Value
            ' i - i*2 negates the box value, e.g. 200 becomes -200 on the slider.
            i = i - (i * 2)
            BellCycle(idx).Value = i
        End If

    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        Call Set_BellCycle(0)
    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        Call Set_BellCycle(1)
    End Sub

    Private Sub NumericUpDown3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown3.ValueChanged
        Call Set_BellCycle(2)
    End Sub

    Private Sub NumericUpDown4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown4.ValueChanged
        Call Set_BellCycle(3)
    End Sub

    Private Sub NumericUpDown5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown5.ValueChanged
        Call Set_BellCycle(4)
    End Sub

    Private Sub NumericUpDown6_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown6.ValueChanged
        Call Set_BellCycle(5)
    End Sub

    Private Sub NumericUpDown7_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown7.ValueChanged
        If NumBox(0) Is Nothing Then Exit Sub
        flNumBox = True
        BackSwing.Value = NumericUpDown7.Value
    End Sub

    Private Sub NumericUpDown8_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown8.ValueChanged
        If NumBox(0) Is Nothing Then Exit Sub
        flNumBox = True

        Dim i As Decimal
        i = NumericUpDown8.Value
        i = i - (i * 2)
        TollRate.Value = i

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        'Close Program
        Me.Close()

    End Sub


    Private Sub InstallMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstallMenuItem.Click
        If Not Check_for_Device() Then Exit Sub
        strTask = "Install Tower Bells Option and Settings"

        'Always need to start the back worker
        Start_BackWorker()

        If Confirm_User_Task(strTask) Then
            'Start progress timer indicator
            Start_BackWorker()
            UpdateMainStatus("Installing Tower Bells Option...")

            'Installs Tower Bells option
            Call Install_Options()

        End If
        Stop_BackWorker()

    End Sub

    Private Sub UninstallMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UninstallMenuItem.Click
        If Not Check_for_Device() Then Exit Sub
        strTask = "Uninstall Tower Bells Option and Settings"

        'Always need to start the back worker
        Start_BackWorker()

        If Confirm_User_Task(strTask) Then
            'Start progress timer indicator
            Call Start_BackWorker()
            UpdateMainStatus("Uninstalling Tower Bells Option...")

            'Uninstall Tower Bells option
            Call Uninstall_Options()

        End If
        Stop_BackWorker()

    End Sub

    Private Sub Install_Options()
        Try
            'Unselect Toll
            MilOptions(4) = 0

            'Select Toll
            For i As Integer = 0 To 5
                ' Bits 0-2 hold the toll bell index 0-5. The byte was zeroed above, so the higher
                ' bits start out clear.
                If Toll(i).Checked Then MilOptions(4) = (MilOptions(4) And &HF8) + i

            Next

            'Disable overswing
            MilOptions(4) = MilOptions(4) And &HBF

            'Set Toll Rate (needs to be negative)
            Dim j As Integer = TollRate.Value - (TollRate.Value * 2)
            MilOptions(5) = j

            'Set Bell Cycle and motor cycling (enable motors if necessary)
            'Set Bell static swing time
            MilOptions(19) = &HFF
            For i As Integer = 0 To 5
                Dim tmpbell As Integer = 0
                If cboxMotors(i).Checked Then

                    Dim bit As Integer = 1
                    ' Builds a mask that clears only bit i, e.g. i = 2 gives 4 Xor &HFF = &HFB.
                    bit = bit << i
                    bit = bit Xor &HFF
                    MilOptions(19) = MilOptions(19) And bit

                    MilOptions(4) = MilOptions(4) Or &H40

                    'Set Bell Cycle
                    tmpbell = BellCycle(i).Value - (BellCycle(i).Value * 2)
                    MilOptions(i + 6) = tmpbell

                    'Set static swing time
                    MilOptions(i + 12) = BackSwing.Value / -100 * tmpbell

                Else

                    'Set Bell Cycle
                    tmpbell = BellCycle(i).Value - (BellCycle(i).Value * 2)
                    MilOptions(i + 6) = tmpbell

                    'Set static swing time
                    MilOptions(i + 12) = BackSwing.Value / -100 * tmpbell

                End If
            Next

            'Enable Bell Coast Delay
            MilOptions(18) = BellCoastDelay.Value
            ' Kept in step with what was written, because toggling a motor box restores
            ' BellCoastDelay from this value.
            Unit_BellCoastDelay = BellCoastDelay.Value


            'Convert Milack to a bytes string
            MilOptionsString = System.Text.Encoding.Default.GetString(MilOptions)
            Call Set_Device_Options()

        Catch ex As Exception
            Stop_BackWorker()

        End Try

    End Sub

    Private Sub Uninstall_Options()

        Try
            'Set Install Tower Bells
            MilOptions(4) = &HFF
            MilOptionsString = System.Text.Encoding.Default.GetString(MilOptions)
            Call Set_Device_Options()

        Catch ex As Exception
            Stop_BackWorker()

        End Try

    End Sub

    Private Sub Set_Device_Options()

        Dim SaveString As String = Nothing

        Try
            'Update status
            UpdateStatus("in progress")


            'Check to make sure device is Slave
            If Not MyMillCom.Put_Unit_in_Slave_Mode(True, False) Then Exit Sub

            'Check to make sure device is ready
            If Not Set_Device_Bank_and_Index(MyMillCom.DevicePBankEnd + 1, 0) Then Exit Sub

            ' Bytes 0-511 of the option bank are saved before the erase, because the erase clears
            ' the whole bank and they must be written back afterwards.
            For i As Integer = 0 To 1
                SaveString = SaveString & MyMillCom.Read_Block_from_Device(256)
            Next
            'Update Status
            If MyMillCom.ErrorFlag Then Exit Sub

            'Erase extra blocks
            If Not Set_Device_Bank_and_Erase(MyMillCom.DevicePBankEnd + 1) Then Exit Sub

            'Check to make sure device is ready
            If Not Set_Device_Bank_and_Index(MyMillCom.DevicePBankEnd + 1, &HFF00) Then Exit Sub

            'Send option block back
            If Not MyMillCom.Write_Block_to_Device(MilOptionsString) Then Exit Sub

            'Send Program data back
            If SaveString.Length >= 512 Then
                If Not Set_Device_Bank_and_Index(MyMillCom.DevicePBankEnd + 1, 0) Then Exit Sub
                For i As Integer = 0 To 1
                    If Not MyMillCom.Write_Block_to_Device(SaveString.Substring(i * 256, 256)) Then Exit Sub
                Next

            End If

            'Get configuration again
            Init_Tower_Settings()

        Catch ex As Exception

        Finally
            Stop_BackWorker()

        End Try


    End Sub

    Private Sub HelpTopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTopicsToolStripMenuItem.Click
        Try
            Dim strStartFolder As String = Application.StartupPath & HelpFilePath
            Process.Start(strStartFolder)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Management Suite", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub AboutTowerBellsSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutTowerBellsSetupToolStripMenuItem.Click
        My.Forms.AboutTS.ShowDialog()
    End Sub

    Private Sub cboxMotor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxMotor6.CheckedChanged, cboxMotor5.CheckedChanged, cboxMotor4.CheckedChanged, cboxMotor3.CheckedChanged, cboxMotor2.CheckedChanged, cboxMotor1.CheckedChanged
        Dim fl_swing_motors As Boolean = False

        For i As Integer = 0 To 5
            If cboxMotors(i).Checked Then
                fl_swing_motors = True
            Else
                Me.BellCycle(i).Enabled = True
            End If
        Next

        If fl_swing_motors Then
            Me.BellCoastDelay.Enabled = True
            Me.BellCoastDelay.Value = Unit_BellCoastDelay
            ' A coast delay of zero is replaced by 120 once any bell has a motor.
            If Me.BellCoastDelay.Value = 0 Then Me.BellCoastDelay.Value = 120
        Else
            ' With no motor bells the delay is written as zero and the control is locked.
            Me.BellCoastDelay.Value = 0
            Me.BellCoastDelay.Enabled = False

        End If
    End Sub
End Class
