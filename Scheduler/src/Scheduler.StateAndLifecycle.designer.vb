Partial Class Scheduler
    Inherits System.Windows.Forms.Form

    Friend WithEvents AllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CustomizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTopicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusAll As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusMode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ViewTitlesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewTitlesTSButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabStrip1 As MdiTabStrip.MdiTabStrip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PreviewScheduleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintScheduleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents RemoveScheduleFromMacroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitStrip As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ViewToolStripExitItem As System.Windows.Forms.ToolStripMenuItem

    Public MacroFile(9) As String
    Public MacroFileExists(9) As Boolean
    Public flFirstForm As Boolean = True
    Public MyDevSchedule As SchedList = Nothing
    Public MyDevTitles As TitleList = Nothing
    Public MyChmStk As ChmStrk = Nothing
    Public MyTChanger As ChangeTimeSlot = Nothing
    Public MyOptions As SchOptions = Nothing
    Public fluserCancel As Boolean = False
    Public fluserCancel2 As Boolean = False
    Public fluserStartCancel As Boolean = False
    Public strTask As String = Nothing
    Public ScheduleBank As Integer = 0
    Public flActive As Boolean = False
    Public flRemoveMacros As Boolean = False
    Public flBankstoRemove(9) As Boolean
    Public DevSch As String = ""
    Public flRemove As Boolean = False
    Public fl_CatEndFound As Boolean = False
    Public fl_TitleFileCreated As Boolean = False
    Public PrintSettings As New System.Drawing.Printing.PrinterSettings()

    Public Sub New(ByVal millcomInstance As MillCom.MILLENNIUMCOM, ByVal msuite As Object)
        InitializeComponent()
        MyMillCom = millcomInstance
        MyMillSuite = msuite
        ZOrder = New Form(0) {}
        ZOrder(0) = Me
    End Sub

    Private Sub _Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If ZOrder.Length > 1 Then
            Dim count As Integer
            Dim newOrder(ZOrder.Length - 1) As Form
            newOrder(0) = Me
            count = 1
            For i As Integer = 0 To ZOrder.Length - 1
                If ZOrder(i) IsNot Me Then
                    newOrder(count) = ZOrder(i)
                    count += 1
                End If
            Next
            ZOrder = newOrder
            ZOrder(0).Focus()
        End If
    End Sub

    Private Sub _KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Not flActive AndAlso e.Control AndAlso e.KeyCode = Keys.Tab Then
            Dim first As Form = ZOrder(0)
            If ZOrder.Length > 1 Then
                For i As Integer = 0 To ZOrder.Length - 2
                    ZOrder(i) = ZOrder(i + 1)
                Next
                ZOrder(ZOrder.Length - 1) = first
            End If
            ZOrder(0).Focus()
        End If
        flActive = False
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Settings.CallSettingsUpgrade Then
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If
        If Not My.Settings.SettingsVersionTwo Then
            My.Settings.Reset()
            My.Settings.SettingsVersionTwo = True
            My.Settings.Save()
        End If
        Try
            Globals.MyGlobals.Move_Files("Schedules")
        Catch ex As Exception
        End Try
        ScdMod.MyScheduler = Me
        MacroFile(0) = "Unknown"
        MacroFile(1) = "Unknown"
        MacroFile(2) = "Unknown"
        MacroFile(3) = "Unknown"
        MacroFile(4) = "Unknown"
        MacroFile(5) = "Unknown"
        MacroFile(6) = "Unknown"
        MacroFile(7) = "Unknown"
        MacroFile(8) = "Unknown"
        MacroFile(9) = "Unknown"
        MacroFileExists(0) = False
        MacroFileExists(1) = False
        MacroFileExists(2) = False
        MacroFileExists(3) = False
        MacroFileExists(4) = False
        MacroFileExists(5) = False
        MacroFileExists(6) = False
        MacroFileExists(7) = False
        MacroFileExists(8) = False
        MacroFileExists(9) = False
        If Not MyMillSuite.flLicensed Or Not (MyMillCom.DeviceWSchBank <> 0 AndAlso common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0509")) Then
            RemoveScheduleFromMacroToolStripMenuItem.Visible = False
            ToolStripSeparator8.Visible = False
        End If
        Load_User_Preferences()
        If MyMillCom.DeviceScheduleStatus <> vbNullChar Then
            StatusAll.Text = StatusAll.Text & " - " & MyMillCom.DeviceScheduleStatus
        End If
    End Sub

    Private Sub Scheduler_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result As DialogResult
        If BackgroundWorker1.IsBusy Then
            result = CType(MsgBox("The Program is busy..." & vbCr & "Exiting like this could lead to lost or corrupt data and is not recommended!" & vbCrLf & vbCrLf & "Press Yes to cancel current operation" & vbCrLf & vbCrLf & "Press No to continue" & vbCrLf & vbCrLf, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question), DialogResult)
            If result = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
            If result = DialogResult.Yes Then
                fluserCancel = True
                e.Cancel = True
                Exit Sub
            End If
        End If
        If MdiChildren.Length <> 0 Then
            Dim unsaved As Boolean = False
            Dim child As Form
            For Each child In MdiChildren
                If child.Text.EndsWith("*") Then
                    unsaved = True
                    Exit For
                End If
            Next
            If unsaved Then
                result = Ask_User_to_Save_ALL_Files()
                If result = DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        Save_User_Preferences()
        StatusAll.Text = "Canceling All"
        If BackgroundWorker1.IsBusy Then
            Stop_BackWorker()
            While BackgroundWorker1.IsBusy
                My.Application.DoEvents()
            End While
        End If
        MyMillCom.ErrorFlag = False
        If MyMillCom.DeviceHandle <> 0 AndAlso MyMillCom.DeviceMode = "Slave" Then
        End If
    End Sub

    Private Sub Scheduler_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If MyDevSchedule IsNot Nothing Then
            MyDevSchedule.Close()
        End If
        If MyDevTitles IsNot Nothing Then
            MyDevTitles.Close()
        End If
        If MyChmStk IsNot Nothing Then
            MyChmStk.Close()
        End If
        If MyTChanger IsNot Nothing Then
            MyTChanger.Close()
        End If
        If MyOptions IsNot Nothing Then
            MyOptions.Close()
        End If
    End Sub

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
End Class
