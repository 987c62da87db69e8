''' <summary>
''' The suite's main form: opens the unit, shows who it is, and opens each tool form on the same
''' MILLENNIUMCOM, handing itself over as the tools' MyMillSuite.
''' </summary>
Public Class MillSuite

    Public MyMillCom As MILLENNIUMCOM

    ' Licence and technician gates: their logic is not in the project, so they stay closed.
    Public ReadOnly flLicensed As Boolean = False
    Public ReadOnly TechFile As Boolean = False

    Private Sub MillSuite_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Globals.MyGlobals.Get_Root_Dir()
        If MyMillCom Is Nothing Then
            MyMillCom = New MILLENNIUMCOM
            If MyMillCom.Initialize_Device(0) Then
                ' Configuration and record option are read only in slave mode: read them, then
                ' give the unit back to normal mode.
                MyMillCom.Get_Unknown_Configurations()
                MyMillCom.Put_Device_Normal()
            End If
        End If
        Set_Device_Info()
    End Sub

#Region "Members the tool forms call"
    Public ReadOnly Property DeviceSerial() As String
        Get
            Return MyMillCom.DeviceSerial
        End Get
    End Property

    Public ReadOnly Property DeviceModel() As String
        Get
            Return MyMillCom.DeviceModel
        End Get
    End Property

    Public ReadOnly Property DeviceVoice() As String
        Get
            Return MyMillCom.DeviceVoice
        End Get
    End Property

    Public ReadOnly Property DeviceRecordOption() As String
        Get
            Return MyMillCom.DeviceRecordOption
        End Get
    End Property

    ''' <summary>The unit's user group bank (group nine); 0 where the unit has none.</summary>
    Public ReadOnly Property DeviceGrpNine() As Integer
        Get
            Return CInt(MyMillCom.DeviceUGrpBank)
        End Get
    End Property

    Public ReadOnly Property DeviceSDFatOpt() As String
        Get
            Return MyMillCom.DeviceSDFATOption
        End Get
    End Property

    Public Sub Exception_Handler(ByVal ex As Exception)
        common.Basic.Exception_Handler(ex)
    End Sub

    ''' <summary>Reads the unit's configuration again and shows it.</summary>
    Public Sub Get_Unknown_Configurations_Click(ByVal sender As Object, ByVal e As EventArgs)
        MyMillCom.Get_Unknown_Configurations()
        Set_Device_Info()
    End Sub

    ''' <summary>Shows the unit's identity and status, or that there is none.</summary>
    Public Sub Set_Device_Info()
        If CDbl(MyMillCom.DeviceHandle) = 0 Then
            DeviceInfo.Text = "No device found: connect a device and restart the Management Suite."
        Else
            DeviceInfo.Text = "Serial: " & MyMillCom.DeviceSerial & vbCrLf & _
                "Model: " & MyMillCom.DeviceModel & "   Revision: " & MyMillCom.DeviceRevision & vbCrLf & _
                "Library: " & MyMillCom.DeviceLibrary & "   Voice: " & MyMillCom.DeviceVoice & vbCrLf & _
                "Mode: " & MyMillCom.DeviceMode & "   Status: " & MyMillCom.DeviceStatus
        End If
    End Sub

    ''' <summary>Re-reads the unit's identity after a change (library or firmware update), then shows it.</summary>
    Public Sub ReSet_Device_Info()
        MyMillCom.Set_All_Device_Conf_and_Info(False)
        Set_Device_Info()
    End Sub
#End Region

#Region "Tools"
    ''' <summary>A tool may leave the unit in slave mode: give it back to normal mode and show it.</summary>
    Private Sub Tool_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        MyMillCom.Put_Device_Normal()
        Set_Device_Info()
    End Sub

    ''' <summary>Shows a tool form opened on the unit, the unit given back to normal mode when it closes.</summary>
    Private Sub Show_Tool(ByVal form As Form)
        AddHandler form.FormClosed, AddressOf Tool_FormClosed
        form.Show()
    End Sub

    Private Sub OTEButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OTEButton.Click
        Show_Tool(New Global.OTE.OneTimeEvents(MyMillCom, Me))
    End Sub

    Private Sub TempoTransButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TempoTransButton.Click
        Show_Tool(New Global.TempoTranspose.TempoTrans(MyMillCom, Me))
    End Sub

    Private Sub SDTitlesButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SDTitlesButton.Click
        Show_Tool(New Global.SDTitleLoader.SDTitles(MyMillCom, Me))
    End Sub

    Private Sub RecLibButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RecLibButton.Click
        Show_Tool(New Global.RecordingLibrarian.RecLib(MyMillCom, Me))
    End Sub

    Private Sub SchedulerButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SchedulerButton.Click
        Show_Tool(New Global.Scheduler.Scheduler(MyMillCom, Me))
    End Sub

    Private Sub RemoteControlButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoteControlButton.Click
        Show_Tool(New Global.RemoteControl.RemoteControl(MyMillCom, Me))
    End Sub

    Private Sub UpdateFirmwareButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateFirmwareButton.Click
        Show_Tool(New Global.UpdateFirmware.UpdateFirmware(MyMillCom, Me, False))
    End Sub

    Private Sub UpdateLibraryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateLibraryButton.Click
        Show_Tool(New Global.UpdateLibrary.UpdateLibrary(MyMillCom, Me))
    End Sub

    Private Sub TowerBellsSetupButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TowerBellsSetupButton.Click
        Show_Tool(New Global.TowerBellsSetup.TowerBellsSetup(MyMillCom, Me))
    End Sub

    Private Sub PMCButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PMCButton.Click
        Dim form As New Global.PMC.PerMemCal
        form.MyMillCom = MyMillCom
        form.MyMillSuite = Me
        Show_Tool(form)
    End Sub

    Private Sub BackupButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackupButton.Click
        Dim form As New Global.Backup.Backup
        form.MyMillCom = MyMillCom
        form.MyMillSuite = Me
        form.defFile = MyMillCom.DeviceSerial & ".cbk"
        Show_Tool(form)
    End Sub

    Private Sub SettingsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SettingsButton.Click
        Dim form As New Global.Settings.Settings
        form.Show()
    End Sub
#End Region

End Class
