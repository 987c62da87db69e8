<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TowerBellsSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TowerBellsSetup))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstallMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UninstallMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTopicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutTowerBellsSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusAll = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusMode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.rtollBell1 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.rtollBell2 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.rtollBell3 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.rtollBell4 = New System.Windows.Forms.RadioButton()
        Me.rtollBell5 = New System.Windows.Forms.RadioButton()
        Me.rtollBell6 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BellCycle1 = New System.Windows.Forms.TrackBar()
        Me.BellCycle2 = New System.Windows.Forms.TrackBar()
        Me.BellCycle3 = New System.Windows.Forms.TrackBar()
        Me.BellCycle4 = New System.Windows.Forms.TrackBar()
        Me.BellCycle5 = New System.Windows.Forms.TrackBar()
        Me.TollRate = New System.Windows.Forms.TrackBar()
        Me.BellCycle6 = New System.Windows.Forms.TrackBar()
        Me.BackSwing = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.BellCoastDelay = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cboxMotor1 = New System.Windows.Forms.CheckBox()
        Me.cboxMotor2 = New System.Windows.Forms.CheckBox()
        Me.cboxMotor3 = New System.Windows.Forms.CheckBox()
        Me.cboxMotor4 = New System.Windows.Forms.CheckBox()
        Me.cboxMotor5 = New System.Windows.Forms.CheckBox()
        Me.cboxMotor6 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BellCycle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BellCycle2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BellCycle3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BellCycle4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BellCycle5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TollRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BellCycle6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BackSwing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.BellCoastDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.DeviceToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(488, 24)
        Me.MenuStrip1.TabIndex = 25
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'DeviceToolStripMenuItem
        '
        Me.DeviceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InstallMenuItem, Me.ToolStripSeparator1, Me.UninstallMenuItem})
        Me.DeviceToolStripMenuItem.Name = "DeviceToolStripMenuItem"
        Me.DeviceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DeviceToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.DeviceToolStripMenuItem.Text = "&Device"
        '
        'InstallMenuItem
        '
        Me.InstallMenuItem.Enabled = False
        Me.InstallMenuItem.Name = "InstallMenuItem"
        Me.InstallMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.InstallMenuItem.Text = "Install Tower Bells Option and Settings"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(288, 6)
        '
        'UninstallMenuItem
        '
        Me.UninstallMenuItem.Enabled = False
        Me.UninstallMenuItem.Name = "UninstallMenuItem"
        Me.UninstallMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.UninstallMenuItem.Text = "Uninstall Tower Bells Option and Settings"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpTopicsToolStripMenuItem, Me.AboutTowerBellsSetupToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpTopicsToolStripMenuItem
        '
        Me.HelpTopicsToolStripMenuItem.Image = My.Resources.Resources.Help
        Me.HelpTopicsToolStripMenuItem.Name = "HelpTopicsToolStripMenuItem"
        Me.HelpTopicsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.HelpTopicsToolStripMenuItem.Text = "Help Topics"
        '
        'AboutTowerBellsSetupToolStripMenuItem
        '
        Me.AboutTowerBellsSetupToolStripMenuItem.Name = "AboutTowerBellsSetupToolStripMenuItem"
        Me.AboutTowerBellsSetupToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.AboutTowerBellsSetupToolStripMenuItem.Text = "About Tower Bells Setup"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusAll, Me.StatusMode, Me.ProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 443)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(488, 22)
        Me.StatusStrip1.TabIndex = 60
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusAll
        '
        Me.StatusAll.AutoSize = False
        Me.StatusAll.Name = "StatusAll"
        Me.StatusAll.Size = New System.Drawing.Size(425, 17)
        Me.StatusAll.Spring = True
        Me.StatusAll.Text = "Ready"
        Me.StatusAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusMode
        '
        Me.StatusMode.Name = "StatusMode"
        Me.StatusMode.Size = New System.Drawing.Size(48, 17)
        Me.StatusMode.Text = "(??? ???)"
        Me.StatusMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar1.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 9
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown8, 8, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown7, 7, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown6, 6, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown5, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown4, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.rtollBell1, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown3, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.rtollBell2, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown2, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.rtollBell3, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown1, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.rtollBell4, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.rtollBell5, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.rtollBell6, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BellCycle1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.BellCycle2, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.BellCycle3, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.BellCycle4, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.BellCycle5, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TollRate, 8, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.BellCycle6, 6, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.BackSwing, 7, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 7, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 8, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboxMotor1, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboxMotor2, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboxMotor3, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboxMotor4, 4, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboxMotor5, 5, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cboxMotor6, 6, 5)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 27)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(462, 382)
        Me.TableLayoutPanel2.TabIndex = 76
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label17, 2)
        Me.Label17.Location = New System.Drawing.Point(173, 311)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 13)
        Me.Label17.TabIndex = 73
        Me.Label17.Text = "Bell Cycles"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 32)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 6
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(49, 253)
        Me.TableLayoutPanel3.TabIndex = 77
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 26)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Small" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Fast)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 13)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "500"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 223)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 26)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "Large" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Slow)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 191)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "2000"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 143)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "1000"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "300lb"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(58, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, 13)
        Me.Label11.TabIndex = 67
        Me.Label11.Text = "Bell 1"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(109, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(33, 13)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "Bell 2"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(160, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 13)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "Bell 3"
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Location = New System.Drawing.Point(414, 288)
        Me.NumericUpDown8.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDown8.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown8.TabIndex = 66
        Me.NumericUpDown8.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(313, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 13)
        Me.Label16.TabIndex = 72
        Me.Label16.Text = "Bell 6"
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Location = New System.Drawing.Point(358, 288)
        Me.NumericUpDown7.Maximum = New Decimal(New Integer() {75, 0, 0, -2147483648})
        Me.NumericUpDown7.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown7.TabIndex = 65
        Me.NumericUpDown7.Value = New Decimal(New Integer() {75, 0, 0, -2147483648})
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(211, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(33, 13)
        Me.Label14.TabIndex = 70
        Me.Label14.Text = "Bell 4"
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Location = New System.Drawing.Point(307, 288)
        Me.NumericUpDown6.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NumericUpDown6.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown6.TabIndex = 64
        Me.NumericUpDown6.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(262, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 13)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "Bell 5"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(256, 288)
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NumericUpDown5.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown5.TabIndex = 63
        Me.NumericUpDown5.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "Toll:"
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(205, 288)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NumericUpDown4.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown4.TabIndex = 62
        Me.NumericUpDown4.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'rtollBell1
        '
        Me.rtollBell1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rtollBell1.AutoSize = True
        Me.rtollBell1.Location = New System.Drawing.Point(67, 16)
        Me.rtollBell1.Name = "rtollBell1"
        Me.rtollBell1.Size = New System.Drawing.Size(14, 13)
        Me.rtollBell1.TabIndex = 40
        Me.rtollBell1.TabStop = True
        Me.rtollBell1.UseVisualStyleBackColor = True
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(154, 288)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown3.TabIndex = 61
        Me.NumericUpDown3.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'rtollBell2
        '
        Me.rtollBell2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rtollBell2.AutoSize = True
        Me.rtollBell2.Location = New System.Drawing.Point(118, 16)
        Me.rtollBell2.Name = "rtollBell2"
        Me.rtollBell2.Size = New System.Drawing.Size(14, 13)
        Me.rtollBell2.TabIndex = 41
        Me.rtollBell2.TabStop = True
        Me.rtollBell2.UseVisualStyleBackColor = True
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(103, 288)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown2.TabIndex = 60
        Me.NumericUpDown2.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'rtollBell3
        '
        Me.rtollBell3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rtollBell3.AutoSize = True
        Me.rtollBell3.Location = New System.Drawing.Point(169, 16)
        Me.rtollBell3.Name = "rtollBell3"
        Me.rtollBell3.Size = New System.Drawing.Size(14, 13)
        Me.rtollBell3.TabIndex = 42
        Me.rtollBell3.TabStop = True
        Me.rtollBell3.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(52, 288)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(45, 20)
        Me.NumericUpDown1.TabIndex = 59
        Me.NumericUpDown1.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'rtollBell4
        '
        Me.rtollBell4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rtollBell4.AutoSize = True
        Me.rtollBell4.Location = New System.Drawing.Point(220, 16)
        Me.rtollBell4.Name = "rtollBell4"
        Me.rtollBell4.Size = New System.Drawing.Size(14, 13)
        Me.rtollBell4.TabIndex = 43
        Me.rtollBell4.TabStop = True
        Me.rtollBell4.UseVisualStyleBackColor = True
        '
        'rtollBell5
        '
        Me.rtollBell5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rtollBell5.AutoSize = True
        Me.rtollBell5.Location = New System.Drawing.Point(271, 16)
        Me.rtollBell5.Name = "rtollBell5"
        Me.rtollBell5.Size = New System.Drawing.Size(14, 13)
        Me.rtollBell5.TabIndex = 44
        Me.rtollBell5.TabStop = True
        Me.rtollBell5.UseVisualStyleBackColor = True
        '
        'rtollBell6
        '
        Me.rtollBell6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rtollBell6.AutoSize = True
        Me.rtollBell6.Location = New System.Drawing.Point(322, 16)
        Me.rtollBell6.Name = "rtollBell6"
        Me.rtollBell6.Size = New System.Drawing.Size(14, 13)
        Me.rtollBell6.TabIndex = 45
        Me.rtollBell6.TabStop = True
        Me.rtollBell6.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(360, 6)
        Me.Label1.Name = "Label1"
        Me.TableLayoutPanel2.SetRowSpan(Me.Label1, 2)
        Me.Label1.Size = New System.Drawing.Size(45, 26)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Uneven" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lope"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BellCycle1
        '
        Me.BellCycle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BellCycle1.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "BellCycle1", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BellCycle1.LargeChange = 25
        Me.BellCycle1.Location = New System.Drawing.Point(52, 35)
        Me.BellCycle1.Maximum = -50
        Me.BellCycle1.Minimum = -250
        Me.BellCycle1.Name = "BellCycle1"
        Me.BellCycle1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.BellCycle1.Size = New System.Drawing.Size(45, 247)
        Me.BellCycle1.TabIndex = 34
        Me.BellCycle1.Value = My.MySettings.Default.BellCycle1
        '
        'BellCycle2
        '
        Me.BellCycle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BellCycle2.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "BellCycle2", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BellCycle2.LargeChange = 25
        Me.BellCycle2.Location = New System.Drawing.Point(103, 35)
        Me.BellCycle2.Maximum = -50
        Me.BellCycle2.Minimum = -250
        Me.BellCycle2.Name = "BellCycle2"
        Me.BellCycle2.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.BellCycle2.Size = New System.Drawing.Size(45, 247)
        Me.BellCycle2.TabIndex = 35
        Me.BellCycle2.Value = My.MySettings.Default.BellCycle2
        '
        'BellCycle3
        '
        Me.BellCycle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BellCycle3.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "BellCycle3", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BellCycle3.LargeChange = 25
        Me.BellCycle3.Location = New System.Drawing.Point(154, 35)
        Me.BellCycle3.Maximum = -50
        Me.BellCycle3.Minimum = -250
        Me.BellCycle3.Name = "BellCycle3"
        Me.BellCycle3.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.BellCycle3.Size = New System.Drawing.Size(45, 247)
        Me.BellCycle3.TabIndex = 36
        Me.BellCycle3.Value = My.MySettings.Default.BellCycle3
        '
        'BellCycle4
        '
        Me.BellCycle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BellCycle4.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "BellCycle4", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BellCycle4.LargeChange = 25
        Me.BellCycle4.Location = New System.Drawing.Point(205, 35)
        Me.BellCycle4.Maximum = -50
        Me.BellCycle4.Minimum = -250
        Me.BellCycle4.Name = "BellCycle4"
        Me.BellCycle4.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.BellCycle4.Size = New System.Drawing.Size(45, 247)
        Me.BellCycle4.TabIndex = 37
        Me.BellCycle4.Value = My.MySettings.Default.BellCycle4
        '
        'BellCycle5
        '
        Me.BellCycle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BellCycle5.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "BellCycle5", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BellCycle5.LargeChange = 25
        Me.BellCycle5.Location = New System.Drawing.Point(256, 35)
        Me.BellCycle5.Maximum = -50
        Me.BellCycle5.Minimum = -250
        Me.BellCycle5.Name = "BellCycle5"
        Me.BellCycle5.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.BellCycle5.Size = New System.Drawing.Size(45, 247)
        Me.BellCycle5.TabIndex = 38
        Me.BellCycle5.Value = My.MySettings.Default.BellCycle5
        '
        'TollRate
        '
        Me.TollRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TollRate.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "TollRate", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TollRate.Location = New System.Drawing.Point(414, 35)
        Me.TollRate.Maximum = -2
        Me.TollRate.Minimum = -20
        Me.TollRate.Name = "TollRate"
        Me.TollRate.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TollRate.Size = New System.Drawing.Size(45, 247)
        Me.TollRate.TabIndex = 48
        Me.TollRate.Value = My.MySettings.Default.TollRate
        '
        'BellCycle6
        '
        Me.BellCycle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BellCycle6.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "BellCycle6", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BellCycle6.LargeChange = 25
        Me.BellCycle6.Location = New System.Drawing.Point(307, 35)
        Me.BellCycle6.Maximum = -50
        Me.BellCycle6.Minimum = -250
        Me.BellCycle6.Name = "BellCycle6"
        Me.BellCycle6.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.BellCycle6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BellCycle6.Size = New System.Drawing.Size(45, 247)
        Me.BellCycle6.TabIndex = 39
        Me.BellCycle6.Value = My.MySettings.Default.BellCycle6
        '
        'BackSwing
        '
        Me.BackSwing.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BackSwing.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "BackSwing", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.BackSwing.LargeChange = 6
        Me.BackSwing.Location = New System.Drawing.Point(358, 35)
        Me.BackSwing.Maximum = -75
        Me.BackSwing.Minimum = -100
        Me.BackSwing.Name = "BackSwing"
        Me.BackSwing.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.BackSwing.Size = New System.Drawing.Size(45, 247)
        Me.BackSwing.SmallChange = 2
        Me.BackSwing.TabIndex = 47
        Me.BackSwing.Value = My.MySettings.Default.BackSwing
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(358, 311)
        Me.Label2.Name = "Label2"
        Me.TableLayoutPanel2.SetRowSpan(Me.Label2, 2)
        Me.Label2.Size = New System.Drawing.Size(50, 39)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Steady" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Swing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cadence"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(417, 311)
        Me.Label3.Name = "Label3"
        Me.TableLayoutPanel2.SetRowSpan(Me.Label3, 2)
        Me.Label3.Size = New System.Drawing.Size(38, 26)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Toll" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Speed"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel2.SetColumnSpan(Me.TableLayoutPanel1, 6)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BellCoastDelay, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 353)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(234, 26)
        Me.TableLayoutPanel1.TabIndex = 75
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(54, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(177, 13)
        Me.Label18.TabIndex = 76
        Me.Label18.Text = "(Secs) Swinging Bell Coasting Delay"
        '
        'BellCoastDelay
        '
        Me.BellCoastDelay.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BellCoastDelay.Enabled = False
        Me.BellCoastDelay.Location = New System.Drawing.Point(3, 3)
        Me.BellCoastDelay.Maximum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.BellCoastDelay.Name = "BellCoastDelay"
        Me.BellCoastDelay.Size = New System.Drawing.Size(45, 20)
        Me.BellCoastDelay.TabIndex = 74
        Me.ToolTip1.SetToolTip(Me.BellCoastDelay, "Delay for time it takes largest bell to stop swinging.  Set to zero if no swingin" & _
        "g bells.")
        Me.BellCoastDelay.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(4, 330)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(42, 13)
        Me.Label19.TabIndex = 78
        Me.Label19.Text = "Motors:"
        '
        'cboxMotor1
        '
        Me.cboxMotor1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboxMotor1.AutoSize = True
        Me.cboxMotor1.Location = New System.Drawing.Point(67, 330)
        Me.cboxMotor1.Name = "cboxMotor1"
        Me.cboxMotor1.Size = New System.Drawing.Size(15, 14)
        Me.cboxMotor1.TabIndex = 78
        Me.cboxMotor1.UseVisualStyleBackColor = True
        '
        'cboxMotor2
        '
        Me.cboxMotor2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboxMotor2.AutoSize = True
        Me.cboxMotor2.Location = New System.Drawing.Point(118, 330)
        Me.cboxMotor2.Name = "cboxMotor2"
        Me.cboxMotor2.Size = New System.Drawing.Size(15, 14)
        Me.cboxMotor2.TabIndex = 79
        Me.cboxMotor2.UseVisualStyleBackColor = True
        '
        'cboxMotor3
        '
        Me.cboxMotor3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboxMotor3.AutoSize = True
        Me.cboxMotor3.Location = New System.Drawing.Point(169, 330)
        Me.cboxMotor3.Name = "cboxMotor3"
        Me.cboxMotor3.Size = New System.Drawing.Size(15, 14)
        Me.cboxMotor3.TabIndex = 80
        Me.cboxMotor3.UseVisualStyleBackColor = True
        '
        'cboxMotor4
        '
        Me.cboxMotor4.AllowDrop = True
        Me.cboxMotor4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboxMotor4.AutoSize = True
        Me.cboxMotor4.Location = New System.Drawing.Point(220, 330)
        Me.cboxMotor4.Name = "cboxMotor4"
        Me.cboxMotor4.Size = New System.Drawing.Size(15, 14)
        Me.cboxMotor4.TabIndex = 81
        Me.cboxMotor4.UseVisualStyleBackColor = True
        '
        'cboxMotor5
        '
        Me.cboxMotor5.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.cboxMotor5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboxMotor5.AutoSize = True
        Me.cboxMotor5.Location = New System.Drawing.Point(271, 330)
        Me.cboxMotor5.Name = "cboxMotor5"
        Me.cboxMotor5.Size = New System.Drawing.Size(15, 14)
        Me.cboxMotor5.TabIndex = 82
        Me.cboxMotor5.UseVisualStyleBackColor = True
        '
        'cboxMotor6
        '
        Me.cboxMotor6.AllowDrop = True
        Me.cboxMotor6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cboxMotor6.AutoSize = True
        Me.cboxMotor6.Location = New System.Drawing.Point(322, 330)
        Me.cboxMotor6.Name = "cboxMotor6"
        Me.cboxMotor6.Size = New System.Drawing.Size(15, 14)
        Me.cboxMotor6.TabIndex = 83
        Me.cboxMotor6.UseVisualStyleBackColor = True
        '
        'TowerBellsSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(488, 465)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TowerBellsSetup"
        Me.Text = "Tower Bells Setup"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BellCycle1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BellCycle2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BellCycle3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BellCycle4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BellCycle5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TollRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BellCycle6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BackSwing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.BellCoastDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusAll As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusMode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TollRate As System.Windows.Forms.TrackBar
    Friend WithEvents BackSwing As System.Windows.Forms.TrackBar
    Friend WithEvents rtollBell6 As System.Windows.Forms.RadioButton
    Friend WithEvents rtollBell5 As System.Windows.Forms.RadioButton
    Friend WithEvents rtollBell4 As System.Windows.Forms.RadioButton
    Friend WithEvents rtollBell3 As System.Windows.Forms.RadioButton
    Friend WithEvents rtollBell2 As System.Windows.Forms.RadioButton
    Friend WithEvents rtollBell1 As System.Windows.Forms.RadioButton
    Friend WithEvents BellCycle6 As System.Windows.Forms.TrackBar
    Friend WithEvents BellCycle5 As System.Windows.Forms.TrackBar
    Friend WithEvents BellCycle4 As System.Windows.Forms.TrackBar
    Friend WithEvents BellCycle3 As System.Windows.Forms.TrackBar
    Friend WithEvents BellCycle2 As System.Windows.Forms.TrackBar
    Friend WithEvents BellCycle1 As System.Windows.Forms.TrackBar
    Friend WithEvents DeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InstallMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UninstallMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTopicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutTowerBellsSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BellCoastDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboxMotor6 As System.Windows.Forms.CheckBox
    Friend WithEvents cboxMotor5 As System.Windows.Forms.CheckBox
    Friend WithEvents cboxMotor4 As System.Windows.Forms.CheckBox
    Friend WithEvents cboxMotor3 As System.Windows.Forms.CheckBox
    Friend WithEvents cboxMotor2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboxMotor1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label

End Class
