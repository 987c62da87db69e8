' A form that runs device tasks in the background while keeping the status bar current, and that
' also loads and saves window and column layout. Start_BackWorker clears the error state through
' Disable_All and starts a worker thread. That thread polls the device status until
' CancellationPending or fluserCancel is set. On completion, StopProgress picks the final
' "Ready..." message from the cancel flags and the device error flag, then calls Enable_All. Every
' UI-touching method re-invokes itself on the UI thread when called from another thread, so the
' worker and event handlers can share them.
Imports System.Data.OleDb
Imports System.Threading
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Globals

Partial Public Class TempoTrans
    Inherits System.Windows.Forms.Form

    Public WithEvents Label1 As System.Windows.Forms.Label

    Private WithEvents TT1 As New CBalloonToolTip

    ''' <summary>
    ''' Set when the user cancels a running task; it is checked by the worker loop and by
    ''' StopProgress, and cleared by Disable_All or StopProgress.
    ''' </summary>
    Dim fluserCancel As Boolean = False
    ''' <summary>
    ''' A separate cancel flag for Wait_Device_Ready's polling loop, which resets it when it ends
    ''' the wait.
    ''' </summary>
    Dim fluserCancel2 As Boolean = False
    ''' <summary>
    ''' Set when the user declines Confirm_User_Task, so StopProgress shows a plain "Ready" rather
    ''' than a completed message.
    ''' </summary>
    Dim fluserStartCancel As Boolean = False

    Dim CurFile As String = "Untitled.ctt"
    Dim CurFilePath As String = ""

    Dim SelItems As New ArrayList
    Dim MyStatus As String = ""

    Dim listview1Save As New ListView
    Dim listview2Save As New ListView
    Dim flSort1Started As Boolean = False
    Dim flSort3Started As Boolean = False
    Dim list1 As Boolean = True

    Dim fl_CatEndFound As Boolean = False
    Dim fl_TitleFileCreated As Boolean = False

    Private Delegate Sub UpdateProgressDelegate(ByVal progress As Integer)
    Private Delegate Sub StopProgressDelegate()
    Private Delegate Sub Disable_ALL_Delegate()
    Private Delegate Sub Enable_ALL_Delegate()
    Private Delegate Sub UpdateStatusDelegate(ByVal statustxt As String)
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)

    Public Sub New(ByVal newMillCom As MillCom.MILLENNIUMCOM, ByVal msuite As Object)
        InitializeComponent()
        MyMillCom = newMillCom
        MyMillSuite = msuite
    End Sub

#Region "Thread Control"
    ''' <summary>
    ''' Disable_All must run first so a leftover ErrorFlag or cancel flag from the previous task
    ''' does not decide this task's final message. If the worker is already busy, RunWorkerAsync
    ''' throws and the Catch leaves the running task untouched.
    ''' </summary>
    Public Sub Start_BackWorker()
        Try
            Disable_All()
            BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub Stop_BackWorker()
        BackgroundWorker1.CancelAsync()
    End Sub
    '+++++++++++++ BackgroundWorker1 ++++++++++++++++++++++++++
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' The status is refreshed about every 50 ms until either cancel route fires. The loop
        ' itself does no device work, so it only reflects status that other code sets on
        ' MyMillCom.
        Do Until BackgroundWorker1.CancellationPending = True Or fluserCancel = True
            System.Threading.Thread.Sleep(50)
            UpdateProgress(0)
        Loop
        ' A user cancel also raises the device error flag. StopProgress still reports it as
        ' canceled because it tests fluserCancel before ErrorFlag.
        If fluserCancel = True Then MyMillCom.ErrorFlag = True
    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        StopProgress()
    End Sub
    ''' <summary>
    ''' The status text is rebuilt from MainStatus, MyStatus and the device fields, and the progress
    ''' value passed in is not shown. "..." is added only when CurrentStatus is non-empty.
    ''' </summary>
    Private Sub UpdateProgress(ByVal progress As Integer)
        If Me.InvokeRequired Then
            Dim myDelegate As New UpdateProgressDelegate(AddressOf UpdateProgress)
            Dim args As Object() = {progress}
            Me.Invoke(myDelegate, args)
        Else
            StatusAll.Text = MainStatus & MyStatus
            If MyMillCom.CurrentStatus <> "" Then StatusAll.Text &= "..." & MyMillCom.CurrentStatus
            StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
        End If
    End Sub
    Private Sub StopProgress()
        If Me.InvokeRequired Then
            Dim myDelegate As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(myDelegate)
        Else
            MainStatus = ""
            ' The order of checks decides the message: user cancel, then device error with its
            ' ErrorString, then declined start, then success. Each flag that is shown is reset
            ' here so the next task starts clean.
            If fluserCancel = True Then
                fluserCancel = False
                StatusAll.Text = "Ready..." & strTask & " canceled!"
            Else
                If MyMillCom.ErrorFlag = True Then
                    MyMillCom.ErrorFlag = False
                    StatusAll.Text = "Ready...Error: " & MyMillCom.ErrorString
                Else
                    If fluserStartCancel = True Then
                        fluserStartCancel = False
                        StatusAll.Text = "Ready"
                    Else
                        StatusAll.Text = "Ready..." & strTask & " completed!"
                    End If
                End If
            End If
            strTask = ""
            Enable_All()
        End If
    End Sub
    Private Sub Disable_All()
        If Me.InvokeRequired Then
            Dim myDelegate As New Disable_ALL_Delegate(AddressOf Disable_All)
            Me.Invoke(myDelegate)
        Else
            ' This resets the device error and status text so that the end-of-task message
            ' reflects only the task about to start.
            MyMillCom.ErrorFlag = False
            MyMillCom.ErrorString = ""
            MyMillCom.CurrentStatus = ""
            fluserCancel = False
            StatusMode.Visible = True

        End If
    End Sub
    Private Sub Enable_All()
        If Me.InvokeRequired Then
            Dim myDelegate As New Enable_ALL_Delegate(AddressOf Enable_All)
            Me.Invoke(myDelegate)
        Else
            ' Hides the progress bar and resets it to 0 when a task ends.
            UpdateProgress1(0, False)
            StatusMode.Visible = False
            Me.Cursor = Cursors.Arrow
        End If
    End Sub
#End Region
#Region "User task and rev checks"
    Private Function Confirm_User_Task(ByVal task As String) As Boolean
        Dim ans As Integer = 0
        fluserStartCancel = False
        ' MsgBox returns 1 (OK) or 2 (Cancel). Only OK proceeds and shows the wait cursor.
        ans = MsgBox("Confirm: " & task, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Management Suite")
        If ans = 1 Then
            Me.Cursor = Cursors.WaitCursor
            Return True
        Else
            fluserStartCancel = True
            Return False
        End If
    End Function
    Private Function Good_Firmware(ByVal RevofFile As String) As Boolean

        ' Both strings are read as two 2-character numeric fields and must be at least 4
        ' characters long. Val turns blank or non-numeric text into 0.
        Dim rev1, rev2 As Integer
        Dim DevRev1 As Integer = Val(RevofFile.Substring(0, 2).Trim)
        Dim DevRev2 As Integer = Val(RevofFile.Substring(2, 2).Trim)
        rev1 = Val(GOODFIRMREV.Substring(0, 2).Trim)
        rev2 = Val(GOODFIRMREV.Substring(2, 2).Trim)
        ' Example with "0312" against "0210": 3>=2 and 12>=10, so True. With "0111": 1<2, but
        ' 11>10, so True. With "0109": 1<2 and 9<10, so False.
        If (DevRev1 >= rev1 And DevRev2 >= rev2) Or (DevRev2 > rev2) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' This uses the same two-field comparison as Good_Firmware, but against a caller-supplied
    ''' RevtoBeat instead of GOODFIRMREV.
    ''' </summary>
    Private Function Good_Firmware_Check(ByVal DevRev As String, ByVal RevtoBeat As String) As Boolean
        Dim rev1, rev2 As Integer
        Dim DevRev1 As Integer = Val(DevRev.Substring(0, 2).Trim)
        Dim DevRev2 As Integer = Val(DevRev.Substring(2, 2).Trim)
        rev1 = Val(RevtoBeat.Substring(0, 2).Trim)
        rev2 = Val(RevtoBeat.Substring(2, 2).Trim)
        If (DevRev1 >= rev1 And DevRev2 >= rev2) Or (DevRev2 > rev2) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The checks run in order: a device handle exists, DeviceASchBank is non-zero, and
    ''' Check_Device_Ready succeeds. The first two failures show a message box here before returning
    ''' False.
    ''' </summary>
    Private Function Check_for_Device() As Boolean

        If MyMillCom.DeviceHandle = 0 Then
            MessageBox.Show("No device found...please connect a device and restart the Management Suite")
            Return False
        End If
        If MyMillCom.DeviceASchBank = 0 Then
            MessageBox.Show("Sorry, your device is not compatible with this program.  Please contact Carillon Works for an upgrade.", _
                        "Device not compatible...", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If MyMillCom.Check_Device_Ready() = False Then
            Return False
        End If
        Return True
    End Function

    Public Function Wait_Device_Ready() As Boolean
        MyMillCom.Set_Device_Status()
        ' This polls until the device reports "Ready", an error is flagged, or fluserCancel2 is
        ' set. DoEvents keeps the form responsive so a cancel click can be processed while the UI
        ' thread waits.
        While MyMillCom.DeviceStatus <> "Ready" And MyMillCom.ErrorFlag = False
            My.Application.DoEvents()
            If fluserCancel2 Then
                fluserCancel2 = False
                Exit While
            End If
            MyMillCom.Set_Device_Status()
        End While
    End Function
#End Region
#Region "Status and Progress bar updates and Load/Save User Preferences"
    ''' <summary>
    ''' This stores the task-level prefix in MainStatus and redraws using the current device fields.
    ''' UpdateStatus is passed "", so any previous MyStatus detail is cleared.
    ''' </summary>
    Private Sub UpdateMainStatus(ByVal maintxt As String)
        If Me.InvokeRequired Then
            Dim myDelegate As New UpdateStatusDelegate(AddressOf UpdateMainStatus)
            Dim args As Object() = {maintxt}
            Me.Invoke(myDelegate, args)
        Else
            MainStatus = maintxt
            UpdateStatus("")
        End If
    End Sub

    Private Sub UpdateStatus(ByVal statustxt As String)
        If Me.InvokeRequired Then
            Dim myDelegate As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Dim args As Object() = {statustxt}
            Me.Invoke(myDelegate, args)
        Else
            MyStatus = statustxt
            ' Unlike UpdateProgress, "..." is always appended here. The Refresh call repaints the
            ' strip at once, so text changes show even while the UI thread is busy.
            StatusAll.Text = MainStatus & statustxt & "..." & MyMillCom.CurrentStatus
            StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
            StatusStrip1.Refresh()
        End If
    End Sub
    Private Sub ClearStatus()
        If Me.InvokeRequired Then
            Dim myDelegate As New MethodInvoker(AddressOf ClearStatus)
            Me.Invoke(myDelegate)
        Else
            StatusMode.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' ProgressBar.Value throws if progress is outside the bar's Minimum..Maximum range.
    ''' </summary>
    Private Sub UpdateProgress1(ByVal progress As Integer, ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Dim myDelegate As New UpdateProgress1Delegate(AddressOf UpdateProgress1)
            Dim args As Object() = {progress, enable}
            Me.Invoke(myDelegate, args)
        Else
            If enable = True Then
                ProgressBar1.Visible = True
            Else
                ProgressBar1.Visible = False
            End If
            ProgressBar1.Value = progress
        End If
    End Sub

#End Region
#Region "User Preferences"
    ''' <summary>
    ''' The column indexes must match the columns defined on ListView1 (four) and ListView2 (three),
    ''' or indexing throws.
    ''' </summary>
    Sub Load_User_Preferences()
        Me.WindowState = My.Settings.MainWindowState
        Me.Height = My.Settings.Height
        Me.Width = My.Settings.Width
        ListView1.Columns(0).Width = My.Settings.L1Sel
        ListView1.Columns(1).Width = My.Settings.L1Tempo
        ListView1.Columns(2).Width = My.Settings.L1Trans
        ListView1.Columns(3).Width = My.Settings.L1Title

        ListView2.Columns(0).Width = My.Settings.L2Sel
        ListView2.Columns(1).Width = My.Settings.L2Title
        ListView2.Columns(2).Width = My.Settings.L2Series

        SplitContainer1.SplitterDistance = My.Settings.S1Dis

    End Sub
    Sub Save_User_Preferences()
        ' A minimized window is saved as Normal so the next launch does not open minimized.
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        My.Settings.MainWindowState = Me.WindowState
        ' Size is saved only when the window is not maximized, so the restored size is kept for
        ' un-maximizing.
        If Me.WindowState <> FormWindowState.Maximized Then
            My.Settings.Height = Me.Height
            My.Settings.Width = Me.Width
        End If
        My.Settings.L1Sel = ListView1.Columns(0).Width
        My.Settings.L1Tempo = ListView1.Columns(1).Width
        My.Settings.L1Trans = ListView1.Columns(2).Width
        My.Settings.L1Title = ListView1.Columns(3).Width

        My.Settings.L2Sel = ListView2.Columns(0).Width
        My.Settings.L2Title = ListView2.Columns(1).Width
        My.Settings.L2Series = ListView2.Columns(2).Width

        My.Settings.S1Dis = SplitContainer1.SplitterDistance

        My.Settings.Save()

    End Sub
#End Region
#Disable Warning IDE1006 ' Naming Styles
    Private Sub TempoTrans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
#Enable Warning IDE1006 ' Naming Styles
        ' Upgrade copies settings from the previous application version the first time the flag is
        ' still True. Clearing the flag makes that happen only once.
        If My.Settings.CallSettingsUpgrade = True Then
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If
        Try
            ' Any failure from Move_Files is ignored so the form still loads.
            Call MyGlobals.Move_Files("CTT")
        Catch ex As Exception

        End Try
        ' The saved layout is applied first, then the empty document and title lookup are set up
        ' before Load_Title_File runs.
        Load_User_Preferences()
        File_New()
        Set_Title_Lookup()
        cmbTitleTextSet()
        Load_Title_File()
    End Sub
End Class
