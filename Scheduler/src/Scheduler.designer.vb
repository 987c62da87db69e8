Partial Class Scheduler
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Scheduler))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SaveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseOtherTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.NewScheduleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.UtilityToolBar1 = New VbPowerPack.UtilityToolBar
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviewScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CreateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangeViewChimesStrikesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TitlesMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PutScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.RemoveScheduleFromMacroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.TitlesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewTitlesMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewFileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewEditToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewDeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripExitItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.CustomizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpTopicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusAll = New System.Windows.Forms.ToolStripStatusLabel
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.StatusMode = New System.Windows.Forms.ToolStripStatusLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.EditStrip = New System.Windows.Forms.ToolStrip
        Me.ToolGraphicEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolTextEdit = New System.Windows.Forms.ToolStripButton
        Me.DeviceStrip = New System.Windows.Forms.ToolStrip
        Me.TSGetSched = New System.Windows.Forms.ToolStripButton
        Me.TSPutSched = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.TSGetTitles = New System.Windows.Forms.ToolStripButton
        Me.ViewTitlesTSButton = New System.Windows.Forms.ToolStripButton
        Me.FileStrip = New System.Windows.Forms.ToolStrip
        Me.ToolOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolSave = New System.Windows.Forms.ToolStripButton
        Me.ToolSaveAll = New System.Windows.Forms.ToolStripButton
        Me.ToolNew = New System.Windows.Forms.ToolStripButton
        Me.ExitStrip = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.TabStrip1 = New MdiTabStrip.MdiTabStrip
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.EditStrip.SuspendLayout()
        Me.DeviceStrip.SuspendLayout()
        Me.FileStrip.SuspendLayout()
        Me.ExitStrip.SuspendLayout()
        CType(Me.TabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem1, Me.ToolStripSeparator1, Me.CloseToolStripMenuItem, Me.CloseOtherTabsToolStripMenuItem, Me.ToolStripSeparator3, Me.NewScheduleToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(193, 104)
        '
        'SaveToolStripMenuItem1
        '
        Me.SaveToolStripMenuItem1.Image = My.Resources.Resources.Save1
        Me.SaveToolStripMenuItem1.Name = "SaveToolStripMenuItem1"
        Me.SaveToolStripMenuItem1.Size = New System.Drawing.Size(192, 22)
        Me.SaveToolStripMenuItem1.Text = "Save Schedule"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(189, 6)
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.CloseToolStripMenuItem.Text = "Close Schedule"
        '
        'CloseOtherTabsToolStripMenuItem
        '
        Me.CloseOtherTabsToolStripMenuItem.Name = "CloseOtherTabsToolStripMenuItem"
        Me.CloseOtherTabsToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.CloseOtherTabsToolStripMenuItem.Text = "Close Other Schedules"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(189, 6)
        '
        'NewScheduleToolStripMenuItem1
        '
        Me.NewScheduleToolStripMenuItem1.Image = My.Resources.Resources.NewFile1
        Me.NewScheduleToolStripMenuItem1.Name = "NewScheduleToolStripMenuItem1"
        Me.NewScheduleToolStripMenuItem1.Size = New System.Drawing.Size(192, 22)
        Me.NewScheduleToolStripMenuItem1.Text = "New Schedule"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'UtilityToolBar1
        '
        Me.UtilityToolBar1.DropDownArrows = True
        Me.UtilityToolBar1.IconOptions = VbPowerPack.UtilityToolBarIconOptions.Individual
        Me.UtilityToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.UtilityToolBar1.Name = "UtilityToolBar1"
        Me.UtilityToolBar1.ShowText = VbPowerPack.UtilityToolBarShowText.SelectedItem
        Me.UtilityToolBar1.ShowToolTips = True
        Me.UtilityToolBar1.Size = New System.Drawing.Size(100, 28)
        Me.UtilityToolBar1.TabIndex = 0
        Me.UtilityToolBar1.TextAlign = True
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.TitlesMenuItem, Me.ViewToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(618, 24)
        Me.MenuStrip1.TabIndex = 158
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewScheduleToolStripMenuItem, Me.ToolStripSeparator14, Me.OpenToolStripMenuItem, Me.ToolStripSeparator10, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.SaveAllToolStripMenuItem, Me.ToolStripSeparator4, Me.PageSetupToolStripMenuItem, Me.PreviewScheduleToolStripMenuItem, Me.PrintScheduleToolStripMenuItem, Me.ToolStripSeparator11, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewScheduleToolStripMenuItem
        '
        Me.NewScheduleToolStripMenuItem.Image = My.Resources.Resources.NewFile2
        Me.NewScheduleToolStripMenuItem.Name = "NewScheduleToolStripMenuItem"
        Me.NewScheduleToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.NewScheduleToolStripMenuItem.Text = "New Schedule"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(184, 6)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = My.Resources.Resources.Open1
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(184, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = My.Resources.Resources.Save2
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        '
        'SaveAllToolStripMenuItem
        '
        Me.SaveAllToolStripMenuItem.Name = "SaveAllToolStripMenuItem"
        Me.SaveAllToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveAllToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.SaveAllToolStripMenuItem.Text = "Save All"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(184, 6)
        '
        'PageSetupToolStripMenuItem
        '
        Me.PageSetupToolStripMenuItem.Image = My.Resources.Resources.PrintSetupHS
        Me.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem"
        Me.PageSetupToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.PageSetupToolStripMenuItem.Text = "Page Setup..."
        '
        'PreviewScheduleToolStripMenuItem
        '
        Me.PreviewScheduleToolStripMenuItem.Image = My.Resources.Resources.PrintPreviewHS
        Me.PreviewScheduleToolStripMenuItem.Name = "PreviewScheduleToolStripMenuItem"
        Me.PreviewScheduleToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.PreviewScheduleToolStripMenuItem.Text = "Preview Schedule"
        '
        'PrintScheduleToolStripMenuItem
        '
        Me.PrintScheduleToolStripMenuItem.Image = My.Resources.Resources.PrintHS
        Me.PrintScheduleToolStripMenuItem.Name = "PrintScheduleToolStripMenuItem"
        Me.PrintScheduleToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.PrintScheduleToolStripMenuItem.Text = "Print Schedule..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(184, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateToolStripMenuItem, Me.ChangeViewChimesStrikesToolStripMenuItem, Me.ToolStripSeparator9, Me.SelectAllToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'CreateToolStripMenuItem
        '
        Me.CreateToolStripMenuItem.Image = My.Resources.Resources.S_EditSchedule1
        Me.CreateToolStripMenuItem.Name = "CreateToolStripMenuItem"
        Me.CreateToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.CreateToolStripMenuItem.Text = "Selections"
        '
        'ChangeViewChimesStrikesToolStripMenuItem
        '
        Me.ChangeViewChimesStrikesToolStripMenuItem.Image = My.Resources.Resources.S_EditTimestrike1
        Me.ChangeViewChimesStrikesToolStripMenuItem.Name = "ChangeViewChimesStrikesToolStripMenuItem"
        Me.ChangeViewChimesStrikesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ChangeViewChimesStrikesToolStripMenuItem.Text = "Timestrikes and Levels"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(189, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'TitlesMenuItem
        '
        Me.TitlesMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScheduleToolStripMenuItem, Me.PutScheduleToolStripMenuItem, Me.ToolStripSeparator6, Me.RemoveScheduleFromMacroToolStripMenuItem, Me.ToolStripSeparator8, Me.TitlesToolStripMenuItem, Me.ViewTitlesMenuItem, Me.ToolStripSeparator5})
        Me.TitlesMenuItem.Name = "TitlesMenuItem"
        Me.TitlesMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.TitlesMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.TitlesMenuItem.Text = "&Device"
        '
        'ScheduleToolStripMenuItem
        '
        Me.ScheduleToolStripMenuItem.Image = My.Resources.Resources.GetDownload1
        Me.ScheduleToolStripMenuItem.Name = "ScheduleToolStripMenuItem"
        Me.ScheduleToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ScheduleToolStripMenuItem.Text = "Get Schedule from Device"
        '
        'PutScheduleToolStripMenuItem
        '
        Me.PutScheduleToolStripMenuItem.Image = My.Resources.Resources.PutUpload1
        Me.PutScheduleToolStripMenuItem.Name = "PutScheduleToolStripMenuItem"
        Me.PutScheduleToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.PutScheduleToolStripMenuItem.Text = "Put Schedule in Device"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(231, 6)
        '
        'RemoveScheduleFromMacroToolStripMenuItem
        '
        Me.RemoveScheduleFromMacroToolStripMenuItem.Image = My.Resources.Resources.Delete
        Me.RemoveScheduleFromMacroToolStripMenuItem.Name = "RemoveScheduleFromMacroToolStripMenuItem"
        Me.RemoveScheduleFromMacroToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.RemoveScheduleFromMacroToolStripMenuItem.Text = "Remove Schedule from Macro"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(231, 6)
        '
        'TitlesToolStripMenuItem
        '
        Me.TitlesToolStripMenuItem.Image = My.Resources.Resources.J_GetTitles1
        Me.TitlesToolStripMenuItem.Name = "TitlesToolStripMenuItem"
        Me.TitlesToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.TitlesToolStripMenuItem.Text = "Get Titles from Device"
        '
        'ViewTitlesMenuItem
        '
        Me.ViewTitlesMenuItem.Image = My.Resources.Resources.ShowTitles1
        Me.ViewTitlesMenuItem.Name = "ViewTitlesMenuItem"
        Me.ViewTitlesMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ViewTitlesMenuItem.Text = "Show Device Titles"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(231, 6)
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewFileToolStripMenuItem1, Me.ViewEditToolStripMenuItem1, Me.ViewDeviceToolStripMenuItem, Me.ViewToolStripExitItem, Me.ToolStripSeparator2, Me.AllToolStripMenuItem, Me.ShowAllToolStripMenuItem, Me.ToolStripSeparator12, Me.CustomizeToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ViewFileToolStripMenuItem1
        '
        Me.ViewFileToolStripMenuItem1.CheckOnClick = True
        Me.ViewFileToolStripMenuItem1.Name = "ViewFileToolStripMenuItem1"
        Me.ViewFileToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.ViewFileToolStripMenuItem1.Text = "Show File Toolbar"
        '
        'ViewEditToolStripMenuItem1
        '
        Me.ViewEditToolStripMenuItem1.CheckOnClick = True
        Me.ViewEditToolStripMenuItem1.Name = "ViewEditToolStripMenuItem1"
        Me.ViewEditToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.ViewEditToolStripMenuItem1.Text = "Show Edit Toolbar"
        '
        'ViewDeviceToolStripMenuItem
        '
        Me.ViewDeviceToolStripMenuItem.CheckOnClick = True
        Me.ViewDeviceToolStripMenuItem.Name = "ViewDeviceToolStripMenuItem"
        Me.ViewDeviceToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ViewDeviceToolStripMenuItem.Text = "Show Device Toolbar"
        '
        'ViewToolStripExitItem
        '
        Me.ViewToolStripExitItem.CheckOnClick = True
        Me.ViewToolStripExitItem.Name = "ViewToolStripExitItem"
        Me.ViewToolStripExitItem.Size = New System.Drawing.Size(185, 22)
        Me.ViewToolStripExitItem.Text = "Show Exit Toolbar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(182, 6)
        '
        'AllToolStripMenuItem
        '
        Me.AllToolStripMenuItem.Name = "AllToolStripMenuItem"
        Me.AllToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AllToolStripMenuItem.Text = "Hide All Toolbars"
        '
        'ShowAllToolStripMenuItem
        '
        Me.ShowAllToolStripMenuItem.Name = "ShowAllToolStripMenuItem"
        Me.ShowAllToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ShowAllToolStripMenuItem.Text = "Show All Toolbars"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(182, 6)
        '
        'CustomizeToolStripMenuItem
        '
        Me.CustomizeToolStripMenuItem.Name = "CustomizeToolStripMenuItem"
        Me.CustomizeToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CustomizeToolStripMenuItem.Text = "Options..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpTopicsToolStripMenuItem, Me.ToolStripSeparator23, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpTopicsToolStripMenuItem
        '
        Me.HelpTopicsToolStripMenuItem.Image = CType(resources.GetObject("HelpTopicsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.HelpTopicsToolStripMenuItem.Name = "HelpTopicsToolStripMenuItem"
        Me.HelpTopicsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.HelpTopicsToolStripMenuItem.Text = "Help Topics"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(159, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.AboutToolStripMenuItem.Text = "About Scheduler"
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoScroll = True
        Me.ContentPanel.Size = New System.Drawing.Size(716, 26)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusAll, Me.ProgressBar1, Me.StatusMode})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 395)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(618, 22)
        Me.StatusStrip1.TabIndex = 163
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusAll
        '
        Me.StatusAll.Name = "StatusAll"
        Me.StatusAll.Size = New System.Drawing.Size(603, 17)
        Me.StatusAll.Spring = True
        Me.StatusAll.Text = "Ready"
        Me.StatusAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar1.Visible = False
        '
        'StatusMode
        '
        Me.StatusMode.Name = "StatusMode"
        Me.StatusMode.Size = New System.Drawing.Size(48, 17)
        Me.StatusMode.Text = "(??? ???)"
        Me.StatusMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StatusMode.Visible = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(618, 39)
        Me.Panel1.TabIndex = 168
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.EditStrip, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DeviceStrip, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FileStrip, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ExitStrip, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(618, 39)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'EditStrip
        '
        Me.EditStrip.DataBindings.Add(New System.Windows.Forms.Binding("ShowItemToolTips", My.MySettings.Default, "ShowTips", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.EditStrip.DataBindings.Add(New System.Windows.Forms.Binding("ImageScalingSize", My.MySettings.Default, "ToolSize", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.EditStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.EditStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.EditStrip.ImageScalingSize = My.MySettings.Default.ToolSize
        Me.EditStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolGraphicEdit, Me.ToolTextEdit})
        Me.EditStrip.Location = New System.Drawing.Point(111, 0)
        Me.EditStrip.Name = "EditStrip"
        Me.EditStrip.ShowItemToolTips = My.MySettings.Default.ShowTips
        Me.EditStrip.Size = New System.Drawing.Size(75, 39)
        Me.EditStrip.TabIndex = 4
        '
        'ToolGraphicEdit
        '
        Me.ToolGraphicEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolGraphicEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolGraphicEdit.Image = My.Resources.Resources.S_EditTimestrike
        Me.ToolGraphicEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolGraphicEdit.Name = "ToolGraphicEdit"
        Me.ToolGraphicEdit.Size = New System.Drawing.Size(36, 36)
        Me.ToolGraphicEdit.Text = "Get Devices Schedule"
        Me.ToolGraphicEdit.ToolTipText = "Timestrikes and Levels"
        '
        'ToolTextEdit
        '
        Me.ToolTextEdit.BackColor = System.Drawing.SystemColors.Control
        Me.ToolTextEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolTextEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolTextEdit.Image = My.Resources.Resources.S_EditSchedule
        Me.ToolTextEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolTextEdit.Name = "ToolTextEdit"
        Me.ToolTextEdit.Size = New System.Drawing.Size(36, 36)
        Me.ToolTextEdit.Text = "Change Timeslot(s)"
        Me.ToolTextEdit.ToolTipText = "Selections"
        '
        'DeviceStrip
        '
        Me.DeviceStrip.DataBindings.Add(New System.Windows.Forms.Binding("ImageScalingSize", My.MySettings.Default, "ToolSize", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DeviceStrip.DataBindings.Add(New System.Windows.Forms.Binding("ShowItemToolTips", My.MySettings.Default, "ShowTips", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DeviceStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.DeviceStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DeviceStrip.ImageScalingSize = My.MySettings.Default.ToolSize
        Me.DeviceStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSGetSched, Me.TSPutSched, Me.ToolStripSeparator7, Me.TSGetTitles, Me.ViewTitlesTSButton})
        Me.DeviceStrip.Location = New System.Drawing.Point(186, 0)
        Me.DeviceStrip.Name = "DeviceStrip"
        Me.DeviceStrip.ShowItemToolTips = My.MySettings.Default.ShowTips
        Me.DeviceStrip.Size = New System.Drawing.Size(153, 39)
        Me.DeviceStrip.TabIndex = 5
        '
        'TSGetSched
        '
        Me.TSGetSched.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSGetSched.Image = My.Resources.Resources.GetDownload
        Me.TSGetSched.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSGetSched.Name = "TSGetSched"
        Me.TSGetSched.Size = New System.Drawing.Size(36, 36)
        Me.TSGetSched.Text = "ToolStripButton3"
        Me.TSGetSched.ToolTipText = "Get Schedule from Device"
        '
        'TSPutSched
        '
        Me.TSPutSched.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSPutSched.Image = My.Resources.Resources.PutUpload
        Me.TSPutSched.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSPutSched.Name = "TSPutSched"
        Me.TSPutSched.Size = New System.Drawing.Size(36, 36)
        Me.TSPutSched.Text = "ToolStripButton4"
        Me.TSPutSched.ToolTipText = "Put Schedule into Device"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'TSGetTitles
        '
        Me.TSGetTitles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSGetTitles.Image = My.Resources.Resources.J_GetTitles
        Me.TSGetTitles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSGetTitles.Name = "TSGetTitles"
        Me.TSGetTitles.Size = New System.Drawing.Size(36, 36)
        Me.TSGetTitles.Text = "ToolStripButton2"
        Me.TSGetTitles.ToolTipText = "Get Titles from Device"
        '
        'ViewTitlesTSButton
        '
        Me.ViewTitlesTSButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ViewTitlesTSButton.Image = My.Resources.Resources.ShowTitles
        Me.ViewTitlesTSButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewTitlesTSButton.Name = "ViewTitlesTSButton"
        Me.ViewTitlesTSButton.Size = New System.Drawing.Size(36, 36)
        Me.ViewTitlesTSButton.Text = "ToolStripButton1"
        Me.ViewTitlesTSButton.ToolTipText = "Show Device Titles"
        '
        'FileStrip
        '
        Me.FileStrip.DataBindings.Add(New System.Windows.Forms.Binding("ImageScalingSize", My.MySettings.Default, "ToolSize", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FileStrip.DataBindings.Add(New System.Windows.Forms.Binding("ShowItemToolTips", My.MySettings.Default, "ShowTips", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FileStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.FileStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FileStrip.ImageScalingSize = My.MySettings.Default.ToolSize
        Me.FileStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolOpen, Me.ToolSave, Me.ToolSaveAll, Me.ToolNew})
        Me.FileStrip.Location = New System.Drawing.Point(0, 0)
        Me.FileStrip.Name = "FileStrip"
        Me.FileStrip.ShowItemToolTips = My.MySettings.Default.ShowTips
        Me.FileStrip.Size = New System.Drawing.Size(111, 39)
        Me.FileStrip.TabIndex = 0
        Me.FileStrip.Text = "ToolStrip1"
        '
        'ToolOpen
        '
        Me.ToolOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolOpen.Image = My.Resources.Resources.Open
        Me.ToolOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolOpen.Name = "ToolOpen"
        Me.ToolOpen.Size = New System.Drawing.Size(36, 36)
        Me.ToolOpen.Text = "ToolStripButton1"
        Me.ToolOpen.ToolTipText = "Open Schedule"
        '
        'ToolSave
        '
        Me.ToolSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolSave.Image = My.Resources.Resources.Save
        Me.ToolSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolSave.Name = "ToolSave"
        Me.ToolSave.Size = New System.Drawing.Size(36, 36)
        Me.ToolSave.Text = "ToolStripButton2"
        Me.ToolSave.ToolTipText = "Save"
        '
        'ToolSaveAll
        '
        Me.ToolSaveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolSaveAll.Image = CType(resources.GetObject("ToolSaveAll.Image"), System.Drawing.Image)
        Me.ToolSaveAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolSaveAll.Name = "ToolSaveAll"
        Me.ToolSaveAll.Size = New System.Drawing.Size(36, 36)
        Me.ToolSaveAll.Text = "ToolStripButton3"
        Me.ToolSaveAll.ToolTipText = "Save All"
        Me.ToolSaveAll.Visible = False
        '
        'ToolNew
        '
        Me.ToolNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolNew.Image = My.Resources.Resources.NewFile
        Me.ToolNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolNew.Name = "ToolNew"
        Me.ToolNew.Size = New System.Drawing.Size(36, 36)
        Me.ToolNew.Text = "ToolStripButton4"
        Me.ToolNew.ToolTipText = "New Schedule"
        '
        'ExitStrip
        '
        Me.ExitStrip.DataBindings.Add(New System.Windows.Forms.Binding("ImageScalingSize", My.MySettings.Default, "ToolSize", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ExitStrip.DataBindings.Add(New System.Windows.Forms.Binding("ShowItemToolTips", My.MySettings.Default, "ShowTips", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ExitStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.ExitStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ExitStrip.ImageScalingSize = My.MySettings.Default.ToolSize
        Me.ExitStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.ExitStrip.Location = New System.Drawing.Point(339, 0)
        Me.ExitStrip.Name = "ExitStrip"
        Me.ExitStrip.ShowItemToolTips = My.MySettings.Default.ShowTips
        Me.ExitStrip.Size = New System.Drawing.Size(39, 39)
        Me.ExitStrip.TabIndex = 6
        Me.ExitStrip.Text = "Exit"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources._Exit
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.Text = "Exit"
        '
        'TabStrip1
        '
        Me.TabStrip1.ActiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabStrip1.AllowDrop = True
        Me.TabStrip1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TabStrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabStrip1.InactiveTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabStrip1.Location = New System.Drawing.Point(0, 63)
        Me.TabStrip1.MdiNewTabImage = Nothing
        Me.TabStrip1.MdiNewTabVisible = True
        Me.TabStrip1.MinimumSize = New System.Drawing.Size(50, 33)
        Me.TabStrip1.MouseOverTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabStrip1.Name = "TabStrip1"
        Me.TabStrip1.NewTabToolTipText = "New Schedule"
        Me.TabStrip1.Padding = New System.Windows.Forms.Padding(5, 3, 20, 5)
        Me.TabStrip1.Size = New System.Drawing.Size(618, 35)
        Me.TabStrip1.TabIndex = 171
        Me.TabStrip1.Text = "MdiTabStrip1"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Scheduler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 417)
        Me.Controls.Add(Me.TabStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Scheduler"
        Me.Text = "Scheduler"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.EditStrip.ResumeLayout(False)
        Me.EditStrip.PerformLayout()
        Me.DeviceStrip.ResumeLayout(False)
        Me.DeviceStrip.PerformLayout()
        Me.FileStrip.ResumeLayout(False)
        Me.FileStrip.PerformLayout()
        Me.ExitStrip.ResumeLayout(False)
        Me.ExitStrip.PerformLayout()
        CType(Me.TabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
