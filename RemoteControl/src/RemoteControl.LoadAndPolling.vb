' Drives a remote-control form that mirrors a connected device's display by polling it on a
' background thread. Load checks for a device and a passing firmware revision, then starts
' Get_Display, which loops until FormClosing sets flExiting. Each pass sends queued keys, fetches
' the display and toggles the outside and inside mute lights when fl_out or fl_in is raised.
' HaltCom is shared state: clicks on the display area or Halt_Display set it, Check_Halt shades
' the panels to match, and while it is checked the loop stops fetching the display. Worker-thread
' access to controls mostly goes through Invoke.
Imports MillCom
#If CONFIG = "Wizard" Then
Imports common = WizardSecure.common
#ElseIf CONFIG = "TestReport" Or CONFIG = "Debug" Then
Imports common = TestReport.common
#End If
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports WindowsExtendedControls
Imports System.Data.OleDb
Imports Scheduler.Globals

Partial Public Class RemoteControl
    Inherits System.Windows.Forms.Form

#Region "Halt"
    ''' <summary>
    ''' Every listed surface toggles the same HaltCom flag, so a click anywhere on the display area
    ''' pauses or resumes display fetching in Get_Display, and Check_Halt then updates the shading
    ''' to match.
    ''' </summary>
    Private Sub RemoteControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Click, Panel2.Click, Label2.Click, Label1.Click, TableLayoutPanel3.Click, MyBase.Click, TableLayoutPanel4.Click, TableLayoutPanel6.Click, Label6.Click, Label5.Click
        HaltCom.Checked = Not HaltCom.Checked
        Check_Halt()
    End Sub

#End Region

    ''' <summary>
    ''' Light gray marks the paused state and transparent restores the normal look; it only
    ''' recolours and never changes HaltCom itself.
    ''' </summary>
    Private Sub Check_Halt()
        If HaltCom.Checked Then
            TableLayoutPanel3.BackColor = Color.LightGray
            Panel1.BackColor = Color.LightGray
        Else
            TableLayoutPanel3.BackColor = Color.Transparent
            Panel1.BackColor = Color.Transparent
        End If
    End Sub

    Private Sub RemoteControl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' flExiting is set before the timers stop so the worker loop in Get_Display leaves at its
        ' next pass. The window state saved here is restored at the end of Load.
        flExiting = True
        Timer1.Stop()
        Timer1.Enabled = False
        Timer2.Stop()
        Timer2.Enabled = False
        My.Settings.MainWindowState = Me.WindowState
        My.Settings.Save()
    End Sub

    Private Sub RemoteControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both timers stay off during setup; of the code here, only Halt_Display switches Timer2
        ' on.
        Timer1.Enabled = False
        Timer2.Enabled = False

#Region "Settings Upgrade"
        'checks to see if a settings upgrade is needed
        If My.Settings.CallSettingsUpgrade Then
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False
        End If
#End Region

        ' The form is shown and focused before the device checks, so the status labels and any
        ' message box appear over a visible window; KeyPreview lets the form see key presses
        ' first.
        Me.Show()
        Me.KeyPreview = True
        Me.Focus()
        Button17.Visible = False
        Button18.Visible = False
        Button19.Visible = False
        Button20.Visible = False
        Button21.Visible = False
        Button22.Visible = False
        Button23.Visible = False
        Button24.Visible = False
        Button25.Visible = False
        Button26.Visible = False
        Button27.Visible = False
        Button28.Visible = False
        My.Settings.ShowWinPanel = True
        Show_Display()

        ' A handle of zero means no device was opened, so no polling thread is started and the
        ' labels report the failure.
        If MyMillCom.DeviceHandle = 0 Then
            Label1.Text = "Communication Failed"
            Label2.Text = "No device connected!"
            Label5.Text = "Communication Failed"
            Label6.Text = "No device connected!"
        Else
            Try

                If Not common.Basic.Good_Firmware(MyMillCom.DeviceRevision, RevCode) Then
                    'Version Error Message
                    System.Windows.Forms.MessageBox.Show("The device's firmware must be updated to 0107 or higher to use the Remote Control.  This problem may be resolved by clicking on the 'Update Carillon' button located on the Management Suite's main page.  If you need assistance, please contact Northwind Support.", "Revision needs updated...", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    Label1.Text = "Communication Failed"
                    Label2.Text = "Incorrect revision!"
                    Label5.Text = "Communication Failed"
                    Label6.Text = "Incorrect revision!"
                Else
                    ' Polling starts only when a device is present and its revision passes the
                    ' firmware check; an exception during the check or start is swallowed, leaving
                    ' the form without updates.
                    MyThread = New System.Threading.Thread(AddressOf Get_Display)
                    MyThread.Name = "Remote Running"
                    MyThread.Start()
                End If
            Catch ex As Exception
            End Try
        End If

        Load_Button_Positions()
        Set_Button_Size()
        Me.WindowState = My.Settings.MainWindowState
    End Sub

    Private Sub Halt_Display()
        ' Called from the worker thread, so it re-enters itself on the UI thread through Invoke
        ' before touching controls.
        If Me.InvokeRequired Then
            Dim d As New Halt_Display_Delegate(AddressOf Halt_Display)
            Me.Invoke(d)
        Else
            Try
                ' Pauses polling only while the unit is in Normal mode, playing, with no pending
                ' error; otherwise polling resumes. For example, mode Normal with status Playing
                ' checks HaltCom, starts Timer2 and blanks Label2 and Label6 with spaces.
                If (MyMillCom.DeviceMode = "Normal" And MyMillCom.DeviceStatus = "Playing") And Not MyMillCom.ErrorFlag Then
                    HaltCom.Checked = True
                    Timer2.Enabled = True
                    Label2.Text = "                    "
                    Label6.Text = "                    "
                Else
                    HaltCom.Checked = False
                    Timer2.Enabled = False
                End If
                Check_Halt()
            Catch ex As Exception
            Finally
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Both shapes of a light pair take the same colour; the call is marshalled to the UI thread
    ''' when needed.
    ''' </summary>
    Private Sub Set_Light_Color(ByVal a As WindowsExtendedControls.ShapeEx, ByVal b As WindowsExtendedControls.ShapeEx, ByVal c As Color)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of WindowsExtendedControls.ShapeEx, WindowsExtendedControls.ShapeEx, Color)(AddressOf Set_Light_Color), a, b, c)
        Else
            a.FillColor = c
            b.FillColor = c
        End If
    End Sub

    Private Sub Get_Display()
        Dim flCommError As Integer = 0
        ' Each pass sends at most one buffered key, fetches the display unless halted, waits
        ' SleepDelay, then handles pending mute requests; the loop is left through flExiting.
        Do While flCommError = 0
            If flExiting Then Exit Do
            Try
                If keybuflength > 0 Then

                    Call Send_Key()
                    ' After a key is sent the loop waits KeyRate milliseconds before the display
                    ' fetch.
                    System.Threading.Thread.Sleep(My.Settings.KeyRate)
                End If
                ' Label text is read on the UI thread; when either label shows the Record
                ' Performance prompt, Halt_Display decides whether to pause polling.
                If CBool(Me.Invoke(New Func(Of Boolean)(Function() Label5.Text = " Record Performance " Or Label1.Text = " Record Performance "))) Then
                    Call Halt_Display()
                End If
                If HaltCom.Checked = False Then
                    MyMillCom.Get_Device_Display()
                    ' A failed fetch is not drawn; the error flag is cleared so the next pass
                    ' tries again.
                    If Not MyMillCom.ErrorFlag Then
                        Call Set_Display()
                    Else
                        MyMillCom.ErrorFlag = False
                    End If
                End If
                System.Threading.Thread.Sleep(SleepDelay)
                ' The flag is cleared before acting so one request gives one toggle. The light's
                ' colour holds the mute state: yellow means sound on, so the output is muted and
                ' the pair dimmed to (64, 64, 0); any other colour unmutes it and relights it
                ' yellow.
                If fl_out Then
                    fl_out = False
                    ' On units whose revision fails this check the request is dropped with no
                    ' effect.
                    If common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0509") Then
                        If CBool(Me.Invoke(New Func(Of Boolean)(Function() OutsideLight.FillColor = Color.Yellow))) Then
                            MyMillCom.Mute_Outside()
                            Set_Light_Color(OutsideLight, ShapeEx7, Color.FromArgb(64, 64, 0))
                        Else
                            MyMillCom.unMute_Outside()
                            Set_Light_Color(OutsideLight, ShapeEx7, Color.Yellow)
                        End If
                    End If
                End If
                ' The same toggle as the outside pair, applied to the inside output with
                ' InsideLight and ShapeEx8.
                If fl_in Then
                    fl_in = False
                    If common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0509") Then
                        If CBool(Me.Invoke(New Func(Of Boolean)(Function() InsideLight.FillColor = Color.Yellow))) Then
                            MyMillCom.Mute_Inside()
                            Set_Light_Color(InsideLight, ShapeEx8, Color.FromArgb(64, 64, 0))
                        Else
                            MyMillCom.unMute_Inside()
                            Set_Light_Color(InsideLight, ShapeEx8, Color.Yellow)
                        End If
                    End If
                End If

            Catch ex As Exception
                ' A failed pass (such as a display reply under 40 characters) waits too, so the unit is not polled without pause.
                System.Threading.Thread.Sleep(My.Settings.DisplayRate)
            End Try
        Loop
    End Sub
End Class
