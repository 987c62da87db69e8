<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MillSuite
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DeviceInfo = New System.Windows.Forms.Label
        Me.Tools = New System.Windows.Forms.FlowLayoutPanel
        Me.TowerBellsSetupButton = New System.Windows.Forms.Button
        Me.PMCButton = New System.Windows.Forms.Button
        Me.SettingsButton = New System.Windows.Forms.Button
        Me.OTEButton = New System.Windows.Forms.Button
        Me.TempoTransButton = New System.Windows.Forms.Button
        Me.SDTitlesButton = New System.Windows.Forms.Button
        Me.RecLibButton = New System.Windows.Forms.Button
        Me.SchedulerButton = New System.Windows.Forms.Button
        Me.RemoteControlButton = New System.Windows.Forms.Button
        Me.UpdateFirmwareButton = New System.Windows.Forms.Button
        Me.UpdateLibraryButton = New System.Windows.Forms.Button
        Me.BackupButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'DeviceInfo
        '
        Me.DeviceInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.DeviceInfo.Name = "DeviceInfo"
        Me.DeviceInfo.Padding = New System.Windows.Forms.Padding(8)
        Me.DeviceInfo.Size = New System.Drawing.Size(560, 90)
        Me.DeviceInfo.TabIndex = 0
        '
        'Tools
        '
        Me.Tools.Controls.Add(Me.TowerBellsSetupButton)
        Me.Tools.Controls.Add(Me.PMCButton)
        Me.Tools.Controls.Add(Me.BackupButton)
        Me.Tools.Controls.Add(Me.UpdateLibraryButton)
        Me.Tools.Controls.Add(Me.UpdateFirmwareButton)
        Me.Tools.Controls.Add(Me.RemoteControlButton)
        Me.Tools.Controls.Add(Me.SchedulerButton)
        Me.Tools.Controls.Add(Me.RecLibButton)
        Me.Tools.Controls.Add(Me.SDTitlesButton)
        Me.Tools.Controls.Add(Me.TempoTransButton)
        Me.Tools.Controls.Add(Me.OTEButton)
        Me.Tools.Controls.Add(Me.SettingsButton)
        Me.Tools.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tools.Name = "Tools"
        Me.Tools.Padding = New System.Windows.Forms.Padding(8)
        Me.Tools.TabIndex = 1
        '
        'BackupButton
        '
        Me.BackupButton.AutoSize = True
        Me.BackupButton.Name = "BackupButton"
        Me.BackupButton.Text = "Backup"
        '
        'UpdateLibraryButton
        '
        Me.UpdateLibraryButton.AutoSize = True
        Me.UpdateLibraryButton.Name = "UpdateLibraryButton"
        Me.UpdateLibraryButton.Text = "Update Library"
        '
        'UpdateFirmwareButton
        '
        Me.UpdateFirmwareButton.AutoSize = True
        Me.UpdateFirmwareButton.Name = "UpdateFirmwareButton"
        Me.UpdateFirmwareButton.Text = "Update Firmware"
        '
        'RemoteControlButton
        '
        Me.RemoteControlButton.AutoSize = True
        Me.RemoteControlButton.Name = "RemoteControlButton"
        Me.RemoteControlButton.Text = "Remote Control"
        '
        'SchedulerButton
        '
        Me.SchedulerButton.AutoSize = True
        Me.SchedulerButton.Name = "SchedulerButton"
        Me.SchedulerButton.Text = "Scheduler"
        '
        'RecLibButton
        '
        Me.RecLibButton.AutoSize = True
        Me.RecLibButton.Name = "RecLibButton"
        Me.RecLibButton.Text = "Recording Librarian"
        '
        'SDTitlesButton
        '
        Me.SDTitlesButton.AutoSize = True
        Me.SDTitlesButton.Name = "SDTitlesButton"
        Me.SDTitlesButton.Text = "SD Titles"
        '
        'TempoTransButton
        '
        Me.TempoTransButton.AutoSize = True
        Me.TempoTransButton.Name = "TempoTransButton"
        Me.TempoTransButton.Text = "Tempo and Transposition"
        '
        'OTEButton
        '
        Me.OTEButton.AutoSize = True
        Me.OTEButton.Name = "OTEButton"
        Me.OTEButton.Text = "One Time Events"
        '
        'SettingsButton
        '
        Me.SettingsButton.AutoSize = True
        Me.SettingsButton.Name = "SettingsButton"
        Me.SettingsButton.Text = "Settings"
        '
        'TowerBellsSetupButton
        '
        Me.TowerBellsSetupButton.AutoSize = True
        Me.TowerBellsSetupButton.Name = "TowerBellsSetupButton"
        Me.TowerBellsSetupButton.Text = "Tower Bells Setup"
        '
        'PMCButton
        '
        Me.PMCButton.AutoSize = True
        Me.PMCButton.Name = "PMCButton"
        Me.PMCButton.Text = "Annual Events"
        '
        'MillSuite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 300)
        Me.Controls.Add(Me.Tools)
        Me.Controls.Add(Me.DeviceInfo)
        Me.Name = "MillSuite"
        Me.Text = "Management Suite"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DeviceInfo As System.Windows.Forms.Label
    Friend WithEvents Tools As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TowerBellsSetupButton As System.Windows.Forms.Button
    Friend WithEvents PMCButton As System.Windows.Forms.Button
    Friend WithEvents BackupButton As System.Windows.Forms.Button
    Friend WithEvents UpdateLibraryButton As System.Windows.Forms.Button
    Friend WithEvents UpdateFirmwareButton As System.Windows.Forms.Button
    Friend WithEvents RemoteControlButton As System.Windows.Forms.Button
    Friend WithEvents SchedulerButton As System.Windows.Forms.Button
    Friend WithEvents RecLibButton As System.Windows.Forms.Button
    Friend WithEvents SDTitlesButton As System.Windows.Forms.Button
    Friend WithEvents TempoTransButton As System.Windows.Forms.Button
    Friend WithEvents OTEButton As System.Windows.Forms.Button
    Friend WithEvents SettingsButton As System.Windows.Forms.Button

End Class
