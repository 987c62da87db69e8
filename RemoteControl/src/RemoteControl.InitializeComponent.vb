Option Explicit On

Imports System.IO
Imports System.Threading
Imports System.IO.Ports

Partial Public Class RemoteControl
  Inherits System.Windows.Forms.Form

#Region "INITIALIZE COMPONENTS"
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
  Me.components = New System.ComponentModel.Container()
  Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemoteControl))
  Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
  Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
  Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
  Me.AdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.SwitchToWindowModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.RestoreAllDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.ButtonSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.ButtonLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.HorizontalLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.VerticalLayoutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
  Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
  Me.HelpTopicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
  Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
  Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
  Me.HaltCom = New System.Windows.Forms.CheckBox()
  Me.Panel1 = New System.Windows.Forms.Panel()
  Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
  Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
  Me.Button28 = New System.Windows.Forms.Button()
  Me.Button27 = New System.Windows.Forms.Button()
  Me.Button26 = New System.Windows.Forms.Button()
  Me.Button25 = New System.Windows.Forms.Button()
  Me.Button24 = New System.Windows.Forms.Button()
  Me.Button23 = New System.Windows.Forms.Button()
  Me.Button22 = New System.Windows.Forms.Button()
  Me.Button21 = New System.Windows.Forms.Button()
  Me.Button20 = New System.Windows.Forms.Button()
  Me.Button19 = New System.Windows.Forms.Button()
  Me.Button18 = New System.Windows.Forms.Button()
  Me.Button2 = New System.Windows.Forms.Button()
  Me.Button1 = New System.Windows.Forms.Button()
  Me.Button3 = New System.Windows.Forms.Button()
  Me.Button4 = New System.Windows.Forms.Button()
  Me.Button9 = New System.Windows.Forms.Button()
  Me.Button5 = New System.Windows.Forms.Button()
  Me.Button10 = New System.Windows.Forms.Button()
  Me.Button6 = New System.Windows.Forms.Button()
  Me.Button7 = New System.Windows.Forms.Button()
  Me.Button8 = New System.Windows.Forms.Button()
  Me.Button13 = New System.Windows.Forms.Button()
  Me.Button15 = New System.Windows.Forms.Button()
  Me.Button16 = New System.Windows.Forms.Button()
  Me.Button14 = New System.Windows.Forms.Button()
  Me.Button17 = New System.Windows.Forms.Button()
  Me.Button12 = New System.Windows.Forms.Button()
  Me.Button11 = New System.Windows.Forms.Button()
  Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
  Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
  Me.Label6 = New System.Windows.Forms.Label()
  Me.Label5 = New System.Windows.Forms.Label()
  Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
  Me.ShapeEx7 = New WindowsExtendedControls.ShapeEx()
  Me.ShapeEx8 = New WindowsExtendedControls.ShapeEx()
  Me.Label7 = New System.Windows.Forms.Label()
  Me.Label8 = New System.Windows.Forms.Label()
  Me.Button30 = New System.Windows.Forms.Button()
  Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
  Me.OutsideLight = New WindowsExtendedControls.ShapeEx()
  Me.InsideLight = New WindowsExtendedControls.ShapeEx()
  Me.Label3 = New System.Windows.Forms.Label()
  Me.Label4 = New System.Windows.Forms.Label()
  Me.ShapeEx4 = New WindowsExtendedControls.ShapeEx()
  Me.ShapeEx3 = New WindowsExtendedControls.ShapeEx()
  Me.ShapeEx2 = New WindowsExtendedControls.ShapeEx()
  Me.ShapeEx1 = New WindowsExtendedControls.ShapeEx()
  Me.PictureBox2 = New System.Windows.Forms.PictureBox()
  Me.Panel3 = New System.Windows.Forms.Panel()
  Me.CMD_Down = New System.Windows.Forms.Button()
  Me.CMD_Up = New System.Windows.Forms.Button()
  Me.CMD_2 = New System.Windows.Forms.Button()
  Me.CMD_Right = New System.Windows.Forms.Button()
  Me.CMD_1 = New System.Windows.Forms.Button()
  Me.CMD_Left = New System.Windows.Forms.Button()
  Me.CMD_3 = New System.Windows.Forms.Button()
  Me.CMD_Enter = New System.Windows.Forms.Button()
  Me.CMD_4 = New System.Windows.Forms.Button()
  Me.CMD_ESC = New System.Windows.Forms.Button()
  Me.CMD_5 = New System.Windows.Forms.Button()
  Me.CMD_0 = New System.Windows.Forms.Button()
  Me.CMD_6 = New System.Windows.Forms.Button()
  Me.CMD_9 = New System.Windows.Forms.Button()
  Me.CMD_7 = New System.Windows.Forms.Button()
  Me.CMD_8 = New System.Windows.Forms.Button()
  Me.PictureBox1 = New System.Windows.Forms.PictureBox()
  Me.CMD_Hidden = New System.Windows.Forms.Button()
  Me.Panel2 = New System.Windows.Forms.Panel()
  Me.Label2 = New System.Windows.Forms.Label()
  Me.Label1 = New System.Windows.Forms.Label()
  Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
  Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
  Me.ShapeEx5 = New WindowsExtendedControls.ShapeEx()
  Me.ShapeEx6 = New WindowsExtendedControls.ShapeEx()
  Me.Button29 = New System.Windows.Forms.Button()
  Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
  Me.MenuStrip1.SuspendLayout()
  Me.Panel1.SuspendLayout()
  Me.TableLayoutPanel3.SuspendLayout()
  Me.TableLayoutPanel2.SuspendLayout()
  Me.TableLayoutPanel4.SuspendLayout()
  Me.TableLayoutPanel6.SuspendLayout()
  Me.TableLayoutPanel7.SuspendLayout()
  Me.TableLayoutPanel1.SuspendLayout()
  CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.Panel3.SuspendLayout()
  CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
  Me.Panel2.SuspendLayout()
  Me.TableLayoutPanel5.SuspendLayout()
  Me.SuspendLayout()
  '
  'MenuStrip1
  '
  Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ViewToolStripMenuItem, Me.ToolStripMenuItem1})
  Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
  Me.MenuStrip1.Name = "MenuStrip1"
  Me.MenuStrip1.Size = New System.Drawing.Size(747, 24)
  Me.MenuStrip1.TabIndex = 31
  Me.MenuStrip1.Text = "MenuStrip1"
  '
  'ToolStripMenuItem2
  '
  Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
  Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
  Me.ToolStripMenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
  Me.ToolStripMenuItem2.Size = New System.Drawing.Size(37, 20)
  Me.ToolStripMenuItem2.Text = "&File"
  '
  'ExitToolStripMenuItem
  '
  Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
  Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
  Me.ExitToolStripMenuItem.Text = "Exit"
  '
  'ToolStripMenuItem3
  '
  Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AdToolStripMenuItem})
  Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
  Me.ToolStripMenuItem3.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
  Me.ToolStripMenuItem3.Size = New System.Drawing.Size(48, 20)
  Me.ToolStripMenuItem3.Text = "&Tools"
  '
  'AdToolStripMenuItem
  '
  Me.AdToolStripMenuItem.Name = "AdToolStripMenuItem"
  Me.AdToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
  Me.AdToolStripMenuItem.Text = "Advanced Options"
  '
  'ViewToolStripMenuItem
  '
  Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SwitchToWindowModeToolStripMenuItem, Me.RestoreAllDefaultsToolStripMenuItem, Me.ButtonSizeToolStripMenuItem, Me.ButtonLayoutToolStripMenuItem})
  Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
  Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
  Me.ViewToolStripMenuItem.Text = "&View"
  '
  'SwitchToWindowModeToolStripMenuItem
  '
  Me.SwitchToWindowModeToolStripMenuItem.Name = "SwitchToWindowModeToolStripMenuItem"
  Me.SwitchToWindowModeToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
  Me.SwitchToWindowModeToolStripMenuItem.Text = "Switch to window mode"
  Me.SwitchToWindowModeToolStripMenuItem.Visible = False
  '
  'RestoreAllDefaultsToolStripMenuItem
  '
  Me.RestoreAllDefaultsToolStripMenuItem.Name = "RestoreAllDefaultsToolStripMenuItem"
  Me.RestoreAllDefaultsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
  Me.RestoreAllDefaultsToolStripMenuItem.Text = "Restore All Defaults"
  '
  'ButtonSizeToolStripMenuItem
  '
  Me.ButtonSizeToolStripMenuItem.Name = "ButtonSizeToolStripMenuItem"
  Me.ButtonSizeToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
  Me.ButtonSizeToolStripMenuItem.Text = "Button Size"
  '
  'ButtonLayoutToolStripMenuItem
  '
  Me.ButtonLayoutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HorizontalLayoutToolStripMenuItem, Me.VerticalLayoutToolStripMenuItem1})
  Me.ButtonLayoutToolStripMenuItem.Name = "ButtonLayoutToolStripMenuItem"
  Me.ButtonLayoutToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
  Me.ButtonLayoutToolStripMenuItem.Text = "Button Layout"
  '
  'HorizontalLayoutToolStripMenuItem
  '
  Me.HorizontalLayoutToolStripMenuItem.Name = "HorizontalLayoutToolStripMenuItem"
  Me.HorizontalLayoutToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
  Me.HorizontalLayoutToolStripMenuItem.Text = "Horizontal Layout"
  '
  'VerticalLayoutToolStripMenuItem1
  '
  Me.VerticalLayoutToolStripMenuItem1.Name = "VerticalLayoutToolStripMenuItem1"
  Me.VerticalLayoutToolStripMenuItem1.Size = New System.Drawing.Size(168, 22)
  Me.VerticalLayoutToolStripMenuItem1.Text = "Vertical Layout"
  '
  'ToolStripMenuItem1
  '
  Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpTopicsToolStripMenuItem, Me.ToolStripSeparator1, Me.AboutToolStripMenuItem})
  Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
  Me.ToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
  Me.ToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
  Me.ToolStripMenuItem1.Text = "&Help"
  '
  'HelpTopicsToolStripMenuItem
  '
  Me.HelpTopicsToolStripMenuItem.Name = "HelpTopicsToolStripMenuItem"
  Me.HelpTopicsToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
  Me.HelpTopicsToolStripMenuItem.Text = "Help Topics"
  '
  'ToolStripSeparator1
  '
  Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
  Me.ToolStripSeparator1.Size = New System.Drawing.Size(191, 6)
  '
  'AboutToolStripMenuItem
  '
  Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
  Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
  Me.AboutToolStripMenuItem.Text = "About Remote Control"
  '
  'HaltCom
  '
  Me.HaltCom.AutoSize = True
  Me.HaltCom.ForeColor = System.Drawing.Color.White
  Me.HaltCom.Location = New System.Drawing.Point(381, 12)
  Me.HaltCom.Name = "HaltCom"
  Me.HaltCom.Size = New System.Drawing.Size(157, 17)
  Me.HaltCom.TabIndex = 42
  Me.HaltCom.Text = "Halt Display Communication"
  Me.ToolTip1.SetToolTip(Me.HaltCom, "Check to stop retrieving display data from device.")
  Me.HaltCom.UseVisualStyleBackColor = True
  Me.HaltCom.Visible = False
  '
  'Panel1
  '
  Me.Panel1.AutoSize = True
  Me.Panel1.BackColor = System.Drawing.Color.Transparent
  Me.Panel1.Controls.Add(Me.TableLayoutPanel3)
  Me.Panel1.Controls.Add(Me.HaltCom)
  Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
  Me.Panel1.Controls.Add(Me.ShapeEx4)
  Me.Panel1.Controls.Add(Me.ShapeEx3)
  Me.Panel1.Controls.Add(Me.ShapeEx2)
  Me.Panel1.Controls.Add(Me.ShapeEx1)
  Me.Panel1.Controls.Add(Me.PictureBox2)
  Me.Panel1.Controls.Add(Me.Panel3)
  Me.Panel1.Controls.Add(Me.Panel2)
  Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
  Me.Panel1.Location = New System.Drawing.Point(0, 24)
  Me.Panel1.Name = "Panel1"
  Me.Panel1.Size = New System.Drawing.Size(747, 400)
  Me.Panel1.TabIndex = 32
  '
  'TableLayoutPanel3
  '
  Me.TableLayoutPanel3.AutoSize = True
  Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
  Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
  Me.TableLayoutPanel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
  Me.TableLayoutPanel3.ColumnCount = 1
  Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 1)
  Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 0)
  Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
  Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
  Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
  Me.TableLayoutPanel3.RowCount = 2
  Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel3.Size = New System.Drawing.Size(747, 400)
  Me.TableLayoutPanel3.TabIndex = 2
  '
  'TableLayoutPanel2
  '
  Me.TableLayoutPanel2.AutoSize = True
  Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
  Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
  Me.TableLayoutPanel2.ColumnCount = 7
  Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel2.Controls.Add(Me.Button28, 6, 3)
  Me.TableLayoutPanel2.Controls.Add(Me.Button27, 5, 3)
  Me.TableLayoutPanel2.Controls.Add(Me.Button26, 4, 3)
  Me.TableLayoutPanel2.Controls.Add(Me.Button25, 3, 3)
  Me.TableLayoutPanel2.Controls.Add(Me.Button24, 2, 3)
  Me.TableLayoutPanel2.Controls.Add(Me.Button23, 1, 3)
  Me.TableLayoutPanel2.Controls.Add(Me.Button22, 0, 3)
  Me.TableLayoutPanel2.Controls.Add(Me.Button21, 6, 2)
  Me.TableLayoutPanel2.Controls.Add(Me.Button20, 5, 1)
  Me.TableLayoutPanel2.Controls.Add(Me.Button19, 6, 0)
  Me.TableLayoutPanel2.Controls.Add(Me.Button18, 4, 2)
  Me.TableLayoutPanel2.Controls.Add(Me.Button2, 1, 0)
  Me.TableLayoutPanel2.Controls.Add(Me.Button1, 0, 0)
  Me.TableLayoutPanel2.Controls.Add(Me.Button3, 2, 0)
  Me.TableLayoutPanel2.Controls.Add(Me.Button4, 3, 0)
  Me.TableLayoutPanel2.Controls.Add(Me.Button9, 0, 2)
  Me.TableLayoutPanel2.Controls.Add(Me.Button5, 0, 1)
  Me.TableLayoutPanel2.Controls.Add(Me.Button10, 1, 2)
  Me.TableLayoutPanel2.Controls.Add(Me.Button6, 1, 1)
  Me.TableLayoutPanel2.Controls.Add(Me.Button7, 2, 1)
  Me.TableLayoutPanel2.Controls.Add(Me.Button8, 3, 1)
  Me.TableLayoutPanel2.Controls.Add(Me.Button13, 5, 0)
  Me.TableLayoutPanel2.Controls.Add(Me.Button15, 4, 1)
  Me.TableLayoutPanel2.Controls.Add(Me.Button16, 6, 1)
  Me.TableLayoutPanel2.Controls.Add(Me.Button14, 5, 2)
  Me.TableLayoutPanel2.Controls.Add(Me.Button17, 4, 0)
  Me.TableLayoutPanel2.Controls.Add(Me.Button12, 3, 2)
  Me.TableLayoutPanel2.Controls.Add(Me.Button11, 2, 2)
  Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 81)
  Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
  Me.TableLayoutPanel2.RowCount = 4
  Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
  Me.TableLayoutPanel2.Size = New System.Drawing.Size(742, 424)
  Me.TableLayoutPanel2.TabIndex = 46
  '
  'Button28
  '
  Me.Button28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button28.Location = New System.Drawing.Point(639, 321)
  Me.Button28.Name = "Button28"
  Me.Button28.Size = New System.Drawing.Size(100, 100)
  Me.Button28.TabIndex = 44
  Me.Button28.UseVisualStyleBackColor = True
  '
  'Button27
  '
  Me.Button27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button27.Location = New System.Drawing.Point(533, 321)
  Me.Button27.Name = "Button27"
  Me.Button27.Size = New System.Drawing.Size(100, 100)
  Me.Button27.TabIndex = 43
  Me.Button27.UseVisualStyleBackColor = True
  '
  'Button26
  '
  Me.Button26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button26.Location = New System.Drawing.Point(427, 321)
  Me.Button26.Name = "Button26"
  Me.Button26.Size = New System.Drawing.Size(100, 100)
  Me.Button26.TabIndex = 42
  Me.Button26.UseVisualStyleBackColor = True
  '
  'Button25
  '
  Me.Button25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button25.Location = New System.Drawing.Point(321, 321)
  Me.Button25.Name = "Button25"
  Me.Button25.Size = New System.Drawing.Size(100, 100)
  Me.Button25.TabIndex = 41
  Me.Button25.UseVisualStyleBackColor = True
  '
  'Button24
  '
  Me.Button24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button24.Location = New System.Drawing.Point(215, 321)
  Me.Button24.Name = "Button24"
  Me.Button24.Size = New System.Drawing.Size(100, 100)
  Me.Button24.TabIndex = 40
  Me.Button24.UseVisualStyleBackColor = True
  '
  'Button23
  '
  Me.Button23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button23.Location = New System.Drawing.Point(109, 321)
  Me.Button23.Name = "Button23"
  Me.Button23.Size = New System.Drawing.Size(100, 100)
  Me.Button23.TabIndex = 39
  Me.Button23.UseVisualStyleBackColor = True
  '
  'Button22
  '
  Me.Button22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button22.Location = New System.Drawing.Point(3, 321)
  Me.Button22.Name = "Button22"
  Me.Button22.Size = New System.Drawing.Size(100, 100)
  Me.Button22.TabIndex = 38
  Me.Button22.UseVisualStyleBackColor = True
  '
  'Button21
  '
  Me.Button21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button21.FlatAppearance.BorderSize = 0
  Me.Button21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button21.Location = New System.Drawing.Point(639, 215)
  Me.Button21.Name = "Button21"
  Me.Button21.Size = New System.Drawing.Size(100, 100)
  Me.Button21.TabIndex = 37
  Me.Button21.UseVisualStyleBackColor = True
  '
  'Button20
  '
  Me.Button20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button20.FlatAppearance.BorderSize = 0
  Me.Button20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button20.Location = New System.Drawing.Point(533, 109)
  Me.Button20.Name = "Button20"
  Me.Button20.Size = New System.Drawing.Size(100, 100)
  Me.Button20.TabIndex = 36
  Me.Button20.UseVisualStyleBackColor = True
  '
  'Button19
  '
  Me.Button19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button19.FlatAppearance.BorderSize = 0
  Me.Button19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button19.Location = New System.Drawing.Point(639, 3)
  Me.Button19.Name = "Button19"
  Me.Button19.Size = New System.Drawing.Size(100, 100)
  Me.Button19.TabIndex = 35
  Me.Button19.UseVisualStyleBackColor = True
  '
  'Button18
  '
  Me.Button18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button18.FlatAppearance.BorderSize = 0
  Me.Button18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button18.Location = New System.Drawing.Point(427, 215)
  Me.Button18.Name = "Button18"
  Me.Button18.Size = New System.Drawing.Size(100, 100)
  Me.Button18.TabIndex = 34
  Me.Button18.UseVisualStyleBackColor = True
  '
  'Button2
  '
  Me.Button2.BackColor = System.Drawing.Color.Transparent
  Me.Button2.BackgroundImage = My.Resources.Resources.rp_2
  Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button2.FlatAppearance.BorderSize = 0
  Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button2.ForeColor = System.Drawing.Color.White
  Me.Button2.Location = New System.Drawing.Point(109, 3)
  Me.Button2.Name = "Button2"
  Me.Button2.Size = New System.Drawing.Size(100, 100)
  Me.Button2.TabIndex = 1
  Me.Button2.UseVisualStyleBackColor = False
  '
  'Button1
  '
  Me.Button1.BackColor = System.Drawing.Color.Transparent
  Me.Button1.BackgroundImage = My.Resources.Resources.rp_1
  Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button1.FlatAppearance.BorderSize = 0
  Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button1.ForeColor = System.Drawing.Color.White
  Me.Button1.Location = New System.Drawing.Point(3, 3)
  Me.Button1.Name = "Button1"
  Me.Button1.Size = New System.Drawing.Size(100, 100)
  Me.Button1.TabIndex = 0
  Me.Button1.UseVisualStyleBackColor = False
  '
  'Button3
  '
  Me.Button3.BackColor = System.Drawing.Color.Transparent
  Me.Button3.BackgroundImage = My.Resources.Resources.rp_3
  Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button3.FlatAppearance.BorderSize = 0
  Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button3.ForeColor = System.Drawing.Color.White
  Me.Button3.Location = New System.Drawing.Point(215, 3)
  Me.Button3.Name = "Button3"
  Me.Button3.Size = New System.Drawing.Size(100, 100)
  Me.Button3.TabIndex = 2
  Me.Button3.UseVisualStyleBackColor = False
  '
  'Button4
  '
  Me.Button4.BackColor = System.Drawing.Color.Transparent
  Me.Button4.BackgroundImage = My.Resources.Resources.rp_4
  Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button4.FlatAppearance.BorderSize = 0
  Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button4.ForeColor = System.Drawing.Color.White
  Me.Button4.Location = New System.Drawing.Point(321, 3)
  Me.Button4.Name = "Button4"
  Me.Button4.Size = New System.Drawing.Size(100, 100)
  Me.Button4.TabIndex = 3
  Me.Button4.UseVisualStyleBackColor = False
  '
  'Button9
  '
  Me.Button9.BackColor = System.Drawing.Color.Transparent
  Me.Button9.BackgroundImage = My.Resources.Resources.rp_9
  Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button9.FlatAppearance.BorderSize = 0
  Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button9.ForeColor = System.Drawing.Color.White
  Me.Button9.Location = New System.Drawing.Point(3, 215)
  Me.Button9.Name = "Button9"
  Me.Button9.Size = New System.Drawing.Size(100, 100)
  Me.Button9.TabIndex = 8
  Me.Button9.UseVisualStyleBackColor = False
  '
  'Button5
  '
  Me.Button5.BackColor = System.Drawing.Color.Transparent
  Me.Button5.BackgroundImage = My.Resources.Resources.rp_5
  Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button5.FlatAppearance.BorderSize = 0
  Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button5.ForeColor = System.Drawing.Color.White
  Me.Button5.Location = New System.Drawing.Point(3, 109)
  Me.Button5.Name = "Button5"
  Me.Button5.Size = New System.Drawing.Size(100, 100)
  Me.Button5.TabIndex = 4
  Me.Button5.UseVisualStyleBackColor = False
  '
  'Button10
  '
  Me.Button10.BackColor = System.Drawing.Color.Transparent
  Me.Button10.BackgroundImage = My.Resources.Resources.rp_0
  Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button10.FlatAppearance.BorderSize = 0
  Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button10.ForeColor = System.Drawing.Color.White
  Me.Button10.Location = New System.Drawing.Point(109, 215)
  Me.Button10.Name = "Button10"
  Me.Button10.Size = New System.Drawing.Size(100, 100)
  Me.Button10.TabIndex = 9
  Me.Button10.UseVisualStyleBackColor = False
  '
  'Button6
  '
  Me.Button6.BackColor = System.Drawing.Color.Transparent
  Me.Button6.BackgroundImage = My.Resources.Resources.rp_6
  Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button6.FlatAppearance.BorderSize = 0
  Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button6.ForeColor = System.Drawing.Color.White
  Me.Button6.Location = New System.Drawing.Point(109, 109)
  Me.Button6.Name = "Button6"
  Me.Button6.Size = New System.Drawing.Size(100, 100)
  Me.Button6.TabIndex = 5
  Me.Button6.UseVisualStyleBackColor = False
  '
  'Button7
  '
  Me.Button7.BackColor = System.Drawing.Color.Transparent
  Me.Button7.BackgroundImage = My.Resources.Resources.rp_7
  Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button7.FlatAppearance.BorderSize = 0
  Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button7.ForeColor = System.Drawing.Color.White
  Me.Button7.Location = New System.Drawing.Point(215, 109)
  Me.Button7.Name = "Button7"
  Me.Button7.Size = New System.Drawing.Size(100, 100)
  Me.Button7.TabIndex = 6
  Me.Button7.UseVisualStyleBackColor = False
  '
  'Button8
  '
  Me.Button8.BackColor = System.Drawing.Color.Transparent
  Me.Button8.BackgroundImage = My.Resources.Resources.rp_8
  Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button8.FlatAppearance.BorderSize = 0
  Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button8.ForeColor = System.Drawing.Color.White
  Me.Button8.Location = New System.Drawing.Point(321, 109)
  Me.Button8.Name = "Button8"
  Me.Button8.Size = New System.Drawing.Size(100, 100)
  Me.Button8.TabIndex = 7
  Me.Button8.UseVisualStyleBackColor = False
  '
  'Button13
  '
  Me.Button13.BackColor = System.Drawing.Color.Transparent
  Me.Button13.BackgroundImage = My.Resources.Resources.rp_cu
  Me.Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button13.FlatAppearance.BorderSize = 0
  Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button13.Location = New System.Drawing.Point(533, 3)
  Me.Button13.Name = "Button13"
  Me.Button13.Size = New System.Drawing.Size(100, 100)
  Me.Button13.TabIndex = 12
  Me.Button13.UseVisualStyleBackColor = False
  '
  'Button15
  '
  Me.Button15.BackColor = System.Drawing.Color.Transparent
  Me.Button15.BackgroundImage = My.Resources.Resources.rp_cl
  Me.Button15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button15.FlatAppearance.BorderSize = 0
  Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button15.Location = New System.Drawing.Point(427, 109)
  Me.Button15.Name = "Button15"
  Me.Button15.Size = New System.Drawing.Size(100, 100)
  Me.Button15.TabIndex = 14
  Me.Button15.UseVisualStyleBackColor = False
  '
  'Button16
  '
  Me.Button16.BackColor = System.Drawing.Color.Transparent
  Me.Button16.BackgroundImage = My.Resources.Resources.rp_cr
  Me.Button16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button16.FlatAppearance.BorderSize = 0
  Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button16.Location = New System.Drawing.Point(639, 109)
  Me.Button16.Name = "Button16"
  Me.Button16.Size = New System.Drawing.Size(100, 100)
  Me.Button16.TabIndex = 15
  Me.Button16.UseVisualStyleBackColor = False
  '
  'Button14
  '
  Me.Button14.BackColor = System.Drawing.Color.Transparent
  Me.Button14.BackgroundImage = My.Resources.Resources.rp_cd
  Me.Button14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button14.FlatAppearance.BorderSize = 0
  Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button14.Location = New System.Drawing.Point(533, 215)
  Me.Button14.Name = "Button14"
  Me.Button14.Size = New System.Drawing.Size(100, 100)
  Me.Button14.TabIndex = 13
  Me.Button14.UseVisualStyleBackColor = False
  '
  'Button17
  '
  Me.Button17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button17.FlatAppearance.BorderSize = 0
  Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button17.Location = New System.Drawing.Point(427, 3)
  Me.Button17.Name = "Button17"
  Me.Button17.Size = New System.Drawing.Size(100, 100)
  Me.Button17.TabIndex = 33
  Me.Button17.UseVisualStyleBackColor = True
  '
  'Button12
  '
  Me.Button12.BackColor = System.Drawing.Color.Transparent
  Me.Button12.BackgroundImage = My.Resources.Resources.rp_ent
  Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button12.FlatAppearance.BorderSize = 0
  Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button12.ForeColor = System.Drawing.Color.Black
  Me.Button12.Location = New System.Drawing.Point(321, 215)
  Me.Button12.Name = "Button12"
  Me.Button12.Size = New System.Drawing.Size(100, 100)
  Me.Button12.TabIndex = 11
  Me.Button12.UseVisualStyleBackColor = False
  '
  'Button11
  '
  Me.Button11.BackColor = System.Drawing.Color.Transparent
  Me.Button11.BackgroundImage = My.Resources.Resources.rp_can
  Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button11.FlatAppearance.BorderSize = 0
  Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Button11.ForeColor = System.Drawing.Color.Black
  Me.Button11.Location = New System.Drawing.Point(215, 215)
  Me.Button11.Name = "Button11"
  Me.Button11.Size = New System.Drawing.Size(100, 100)
  Me.Button11.TabIndex = 10
  Me.Button11.UseVisualStyleBackColor = False
  '
  'TableLayoutPanel4
  '
  Me.TableLayoutPanel4.AutoSize = True
  Me.TableLayoutPanel4.ColumnCount = 5
  Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
  Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
  Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel6, 0, 0)
  Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel7, 2, 0)
  Me.TableLayoutPanel4.Controls.Add(Me.Button30, 4, 0)
  Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
  Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
  Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
  Me.TableLayoutPanel4.RowCount = 1
  Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel4.Size = New System.Drawing.Size(742, 72)
  Me.TableLayoutPanel4.TabIndex = 47
  '
  'TableLayoutPanel6
  '
  Me.TableLayoutPanel6.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.TableLayoutPanel6.BackColor = System.Drawing.Color.Navy
  Me.TableLayoutPanel6.ColumnCount = 1
  Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
  Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
  Me.TableLayoutPanel6.Controls.Add(Me.Label6, 0, 1)
  Me.TableLayoutPanel6.Controls.Add(Me.Label5, 0, 0)
  Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
  Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
  Me.TableLayoutPanel6.RowCount = 2
  Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
  Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
  Me.TableLayoutPanel6.Size = New System.Drawing.Size(348, 66)
  Me.TableLayoutPanel6.TabIndex = 48
  '
  'Label6
  '
  Me.Label6.AutoSize = True
  Me.Label6.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Label6.ForeColor = System.Drawing.Color.LightSkyBlue
  Me.Label6.Location = New System.Drawing.Point(3, 33)
  Me.Label6.Name = "Label6"
  Me.Label6.Size = New System.Drawing.Size(222, 31)
  Me.Label6.TabIndex = 2
  Me.Label6.Text = "Connecting..."
  '
  'Label5
  '
  Me.Label5.AutoSize = True
  Me.Label5.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Label5.ForeColor = System.Drawing.Color.LightSkyBlue
  Me.Label5.Location = New System.Drawing.Point(3, 0)
  Me.Label5.Name = "Label5"
  Me.Label5.Size = New System.Drawing.Size(334, 31)
  Me.Label5.TabIndex = 1
  Me.Label5.Text = "Millennium+ Carillon"
  '
  'TableLayoutPanel7
  '
  Me.TableLayoutPanel7.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.TableLayoutPanel7.AutoSize = True
  Me.TableLayoutPanel7.ColumnCount = 2
  Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel7.Controls.Add(Me.ShapeEx7, 0, 0)
  Me.TableLayoutPanel7.Controls.Add(Me.ShapeEx8, 0, 2)
  Me.TableLayoutPanel7.Controls.Add(Me.Label7, 1, 0)
  Me.TableLayoutPanel7.Controls.Add(Me.Label8, 1, 2)
  Me.TableLayoutPanel7.Location = New System.Drawing.Point(374, 9)
  Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
  Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
  Me.TableLayoutPanel7.RowCount = 3
  Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
  Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel7.Size = New System.Drawing.Size(73, 54)
  Me.TableLayoutPanel7.TabIndex = 49
  '
  'ShapeEx7
  '
  Me.ShapeEx7.AlphaBlend = CType(255, Byte)
  Me.ShapeEx7.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.ShapeEx7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx7.BackgroundTexture = Nothing
  Me.ShapeEx7.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx7.FillColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx7.ForeColor = System.Drawing.Color.White
  Me.ShapeEx7.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx7.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.ShapeEx7.Location = New System.Drawing.Point(0, 0)
  Me.ShapeEx7.Margin = New System.Windows.Forms.Padding(0)
  Me.ShapeEx7.Name = "ShapeEx7"
  Me.ShapeEx7.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.ShapeEx7.Shape = WindowsExtendedControls.Shapes.Circle
  Me.ShapeEx7.Size = New System.Drawing.Size(17, 17)
  Me.ShapeEx7.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.ShapeEx7.TabIndex = 29
  Me.ShapeEx7.Text = "Outside"
  Me.ShapeEx7.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'ShapeEx8
  '
  Me.ShapeEx8.AlphaBlend = CType(255, Byte)
  Me.ShapeEx8.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.ShapeEx8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx8.BackgroundTexture = Nothing
  Me.ShapeEx8.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx8.FillColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx8.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx8.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.ShapeEx8.Location = New System.Drawing.Point(0, 37)
  Me.ShapeEx8.Margin = New System.Windows.Forms.Padding(0)
  Me.ShapeEx8.Name = "ShapeEx8"
  Me.ShapeEx8.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.ShapeEx8.Shape = WindowsExtendedControls.Shapes.Circle
  Me.ShapeEx8.Size = New System.Drawing.Size(17, 17)
  Me.ShapeEx8.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.ShapeEx8.TabIndex = 30
  Me.ShapeEx8.Text = "Outside"
  Me.ShapeEx8.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'Label7
  '
  Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.Label7.AutoSize = True
  Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Label7.ForeColor = System.Drawing.Color.White
  Me.Label7.Location = New System.Drawing.Point(20, 2)
  Me.Label7.Name = "Label7"
  Me.Label7.Size = New System.Drawing.Size(50, 13)
  Me.Label7.TabIndex = 31
  Me.Label7.Text = "Outside"
  '
  'Label8
  '
  Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.Label8.AutoSize = True
  Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Label8.ForeColor = System.Drawing.Color.White
  Me.Label8.Location = New System.Drawing.Point(20, 39)
  Me.Label8.Name = "Label8"
  Me.Label8.Size = New System.Drawing.Size(41, 13)
  Me.Label8.TabIndex = 32
  Me.Label8.Text = "Inside"
  '
  'Button30
  '
  Me.Button30.BackColor = System.Drawing.Color.Transparent
  Me.Button30.BackgroundImage = My.Resources.Resources.rp_x
  Me.Button30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
  Me.Button30.FlatAppearance.BorderSize = 0
  Me.Button30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.Button30.Location = New System.Drawing.Point(674, 3)
  Me.Button30.Name = "Button30"
  Me.Button30.Size = New System.Drawing.Size(65, 65)
  Me.Button30.TabIndex = 50
  Me.Button30.UseVisualStyleBackColor = False
  '
  'TableLayoutPanel1
  '
  Me.TableLayoutPanel1.AutoSize = True
  Me.TableLayoutPanel1.ColumnCount = 2
  Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel1.Controls.Add(Me.OutsideLight, 0, 0)
  Me.TableLayoutPanel1.Controls.Add(Me.InsideLight, 0, 2)
  Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 0)
  Me.TableLayoutPanel1.Controls.Add(Me.Label4, 1, 2)
  Me.TableLayoutPanel1.Location = New System.Drawing.Point(600, 222)
  Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
  Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
  Me.TableLayoutPanel1.RowCount = 3
  Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
  Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
  Me.TableLayoutPanel1.Size = New System.Drawing.Size(150, 54)
  Me.TableLayoutPanel1.TabIndex = 41
  '
  'OutsideLight
  '
  Me.OutsideLight.AlphaBlend = CType(255, Byte)
  Me.OutsideLight.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.OutsideLight.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.OutsideLight.BackgroundTexture = Nothing
  Me.OutsideLight.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.OutsideLight.FillColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.OutsideLight.ForeColor = System.Drawing.Color.White
  Me.OutsideLight.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.OutsideLight.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.OutsideLight.Location = New System.Drawing.Point(0, 0)
  Me.OutsideLight.Margin = New System.Windows.Forms.Padding(0)
  Me.OutsideLight.Name = "OutsideLight"
  Me.OutsideLight.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.OutsideLight.Shape = WindowsExtendedControls.Shapes.Circle
  Me.OutsideLight.Size = New System.Drawing.Size(17, 17)
  Me.OutsideLight.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.OutsideLight.TabIndex = 29
  Me.OutsideLight.Text = "Outside"
  Me.OutsideLight.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'InsideLight
  '
  Me.InsideLight.AlphaBlend = CType(255, Byte)
  Me.InsideLight.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.InsideLight.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.InsideLight.BackgroundTexture = Nothing
  Me.InsideLight.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.InsideLight.FillColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.InsideLight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.InsideLight.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.InsideLight.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.InsideLight.Location = New System.Drawing.Point(0, 37)
  Me.InsideLight.Margin = New System.Windows.Forms.Padding(0)
  Me.InsideLight.Name = "InsideLight"
  Me.InsideLight.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.InsideLight.Shape = WindowsExtendedControls.Shapes.Circle
  Me.InsideLight.Size = New System.Drawing.Size(17, 17)
  Me.InsideLight.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.InsideLight.TabIndex = 30
  Me.InsideLight.Text = "Outside"
  Me.InsideLight.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'Label3
  '
  Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.Label3.AutoSize = True
  Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Label3.ForeColor = System.Drawing.Color.White
  Me.Label3.Location = New System.Drawing.Point(20, 2)
  Me.Label3.Name = "Label3"
  Me.Label3.Size = New System.Drawing.Size(50, 13)
  Me.Label3.TabIndex = 31
  Me.Label3.Text = "Outside"
  '
  'Label4
  '
  Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.Label4.AutoSize = True
  Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Label4.ForeColor = System.Drawing.Color.White
  Me.Label4.Location = New System.Drawing.Point(20, 39)
  Me.Label4.Name = "Label4"
  Me.Label4.Size = New System.Drawing.Size(41, 13)
  Me.Label4.TabIndex = 32
  Me.Label4.Text = "Inside"
  '
  'ShapeEx4
  '
  Me.ShapeEx4.AlphaBlend = CType(255, Byte)
  Me.ShapeEx4.BackColor = System.Drawing.Color.White
  Me.ShapeEx4.BackgroundTexture = Nothing
  Me.ShapeEx4.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx4.FillColor = System.Drawing.Color.White
  Me.ShapeEx4.ForeColor = System.Drawing.Color.Black
  Me.ShapeEx4.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx4.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.ShapeEx4.Location = New System.Drawing.Point(285, 105)
  Me.ShapeEx4.Name = "ShapeEx4"
  Me.ShapeEx4.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.ShapeEx4.Shape = WindowsExtendedControls.Shapes.Circle
  Me.ShapeEx4.Size = New System.Drawing.Size(15, 15)
  Me.ShapeEx4.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.ShapeEx4.TabIndex = 40
  Me.ShapeEx4.Text = "ShapeEx4"
  Me.ShapeEx4.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'ShapeEx3
  '
  Me.ShapeEx3.AlphaBlend = CType(255, Byte)
  Me.ShapeEx3.BackColor = System.Drawing.Color.White
  Me.ShapeEx3.BackgroundTexture = Nothing
  Me.ShapeEx3.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx3.FillColor = System.Drawing.Color.White
  Me.ShapeEx3.ForeColor = System.Drawing.Color.Black
  Me.ShapeEx3.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx3.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.ShapeEx3.Location = New System.Drawing.Point(211, 105)
  Me.ShapeEx3.Name = "ShapeEx3"
  Me.ShapeEx3.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.ShapeEx3.Shape = WindowsExtendedControls.Shapes.Circle
  Me.ShapeEx3.Size = New System.Drawing.Size(15, 15)
  Me.ShapeEx3.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.ShapeEx3.TabIndex = 39
  Me.ShapeEx3.Text = "ShapeEx3"
  Me.ShapeEx3.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'ShapeEx2
  '
  Me.ShapeEx2.AlphaBlend = CType(255, Byte)
  Me.ShapeEx2.BackColor = System.Drawing.Color.White
  Me.ShapeEx2.BackgroundTexture = Nothing
  Me.ShapeEx2.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx2.FillColor = System.Drawing.Color.White
  Me.ShapeEx2.ForeColor = System.Drawing.Color.Black
  Me.ShapeEx2.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx2.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.ShapeEx2.Location = New System.Drawing.Point(136, 105)
  Me.ShapeEx2.Name = "ShapeEx2"
  Me.ShapeEx2.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.ShapeEx2.Shape = WindowsExtendedControls.Shapes.Circle
  Me.ShapeEx2.Size = New System.Drawing.Size(15, 15)
  Me.ShapeEx2.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.ShapeEx2.TabIndex = 38
  Me.ShapeEx2.Text = "ShapeEx2"
  Me.ShapeEx2.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'ShapeEx1
  '
  Me.ShapeEx1.AlphaBlend = CType(255, Byte)
  Me.ShapeEx1.BackColor = System.Drawing.Color.White
  Me.ShapeEx1.BackgroundTexture = Nothing
  Me.ShapeEx1.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx1.FillColor = System.Drawing.Color.White
  Me.ShapeEx1.ForeColor = System.Drawing.Color.Black
  Me.ShapeEx1.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx1.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.ShapeEx1.Location = New System.Drawing.Point(64, 105)
  Me.ShapeEx1.Name = "ShapeEx1"
  Me.ShapeEx1.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.ShapeEx1.Shape = WindowsExtendedControls.Shapes.Circle
  Me.ShapeEx1.Size = New System.Drawing.Size(15, 15)
  Me.ShapeEx1.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.ShapeEx1.TabIndex = 37
  Me.ShapeEx1.Text = "ShapeEx1"
  Me.ShapeEx1.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'PictureBox2
  '
  Me.PictureBox2.Image = My.Resources.Resources.WtLogo1
  Me.PictureBox2.Location = New System.Drawing.Point(600, 12)
  Me.PictureBox2.MaximumSize = New System.Drawing.Size(150, 169)
  Me.PictureBox2.MinimumSize = New System.Drawing.Size(150, 169)
  Me.PictureBox2.Name = "PictureBox2"
  Me.PictureBox2.Size = New System.Drawing.Size(150, 169)
  Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
  Me.PictureBox2.TabIndex = 36
  Me.PictureBox2.TabStop = False
  '
  'Panel3
  '
  Me.Panel3.AutoSize = True
  Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
  Me.Panel3.BackColor = System.Drawing.Color.Black
  Me.Panel3.Controls.Add(Me.CMD_Down)
  Me.Panel3.Controls.Add(Me.CMD_Up)
  Me.Panel3.Controls.Add(Me.CMD_2)
  Me.Panel3.Controls.Add(Me.CMD_Right)
  Me.Panel3.Controls.Add(Me.CMD_1)
  Me.Panel3.Controls.Add(Me.CMD_Left)
  Me.Panel3.Controls.Add(Me.CMD_3)
  Me.Panel3.Controls.Add(Me.CMD_Enter)
  Me.Panel3.Controls.Add(Me.CMD_4)
  Me.Panel3.Controls.Add(Me.CMD_ESC)
  Me.Panel3.Controls.Add(Me.CMD_5)
  Me.Panel3.Controls.Add(Me.CMD_0)
  Me.Panel3.Controls.Add(Me.CMD_6)
  Me.Panel3.Controls.Add(Me.CMD_9)
  Me.Panel3.Controls.Add(Me.CMD_7)
  Me.Panel3.Controls.Add(Me.CMD_8)
  Me.Panel3.Controls.Add(Me.PictureBox1)
  Me.Panel3.Controls.Add(Me.CMD_Hidden)
  Me.Panel3.Location = New System.Drawing.Point(21, 138)
  Me.Panel3.Name = "Panel3"
  Me.Panel3.Size = New System.Drawing.Size(556, 226)
  Me.Panel3.TabIndex = 35
  '
  'CMD_Down
  '
  Me.CMD_Down.BackColor = System.Drawing.SystemColors.Control
  Me.CMD_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_Down.ForeColor = System.Drawing.Color.White
  Me.CMD_Down.Location = New System.Drawing.Point(406, 147)
  Me.CMD_Down.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Down.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Down.Name = "CMD_Down"
  Me.CMD_Down.Size = New System.Drawing.Size(47, 28)
  Me.CMD_Down.TabIndex = 0
  Me.CMD_Down.TabStop = False
  Me.CMD_Down.UseVisualStyleBackColor = False
  '
  'CMD_Up
  '
  Me.CMD_Up.BackColor = System.Drawing.SystemColors.Control
  Me.CMD_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_Up.ForeColor = System.Drawing.Color.White
  Me.CMD_Up.Location = New System.Drawing.Point(406, 51)
  Me.CMD_Up.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Up.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Up.Name = "CMD_Up"
  Me.CMD_Up.Size = New System.Drawing.Size(47, 28)
  Me.CMD_Up.TabIndex = 0
  Me.CMD_Up.TabStop = False
  Me.CMD_Up.UseVisualStyleBackColor = False
  '
  'CMD_2
  '
  Me.CMD_2.BackColor = System.Drawing.Color.Black
  Me.CMD_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_2.ForeColor = System.Drawing.Color.White
  Me.CMD_2.Location = New System.Drawing.Point(100, 51)
  Me.CMD_2.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_2.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_2.Name = "CMD_2"
  Me.CMD_2.Size = New System.Drawing.Size(47, 28)
  Me.CMD_2.TabIndex = 0
  Me.CMD_2.TabStop = False
  Me.CMD_2.Text = "DEF"
  Me.CMD_2.UseVisualStyleBackColor = False
  '
  'CMD_Right
  '
  Me.CMD_Right.BackColor = System.Drawing.SystemColors.Control
  Me.CMD_Right.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_Right.ForeColor = System.Drawing.Color.White
  Me.CMD_Right.Location = New System.Drawing.Point(482, 99)
  Me.CMD_Right.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Right.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Right.Name = "CMD_Right"
  Me.CMD_Right.Size = New System.Drawing.Size(47, 28)
  Me.CMD_Right.TabIndex = 0
  Me.CMD_Right.TabStop = False
  Me.CMD_Right.UseVisualStyleBackColor = False
  '
  'CMD_1
  '
  Me.CMD_1.BackColor = System.Drawing.Color.Black
  Me.CMD_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_1.ForeColor = System.Drawing.Color.White
  Me.CMD_1.Location = New System.Drawing.Point(23, 51)
  Me.CMD_1.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_1.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_1.Name = "CMD_1"
  Me.CMD_1.Size = New System.Drawing.Size(47, 28)
  Me.CMD_1.TabIndex = 0
  Me.CMD_1.TabStop = False
  Me.CMD_1.Text = "ABC"
  Me.CMD_1.UseMnemonic = False
  Me.CMD_1.UseVisualStyleBackColor = False
  '
  'CMD_Left
  '
  Me.CMD_Left.AutoSize = True
  Me.CMD_Left.BackColor = System.Drawing.SystemColors.Control
  Me.CMD_Left.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_Left.ForeColor = System.Drawing.Color.White
  Me.CMD_Left.Location = New System.Drawing.Point(330, 99)
  Me.CMD_Left.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Left.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Left.Name = "CMD_Left"
  Me.CMD_Left.Size = New System.Drawing.Size(47, 28)
  Me.CMD_Left.TabIndex = 0
  Me.CMD_Left.TabStop = False
  Me.CMD_Left.UseVisualStyleBackColor = False
  '
  'CMD_3
  '
  Me.CMD_3.BackColor = System.Drawing.Color.Black
  Me.CMD_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_3.ForeColor = System.Drawing.Color.White
  Me.CMD_3.Location = New System.Drawing.Point(176, 51)
  Me.CMD_3.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_3.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_3.Name = "CMD_3"
  Me.CMD_3.Size = New System.Drawing.Size(47, 28)
  Me.CMD_3.TabIndex = 0
  Me.CMD_3.TabStop = False
  Me.CMD_3.Text = "GHI"
  Me.CMD_3.UseVisualStyleBackColor = False
  '
  'CMD_Enter
  '
  Me.CMD_Enter.BackColor = System.Drawing.Color.LimeGreen
  Me.CMD_Enter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_Enter.ForeColor = System.Drawing.Color.White
  Me.CMD_Enter.Location = New System.Drawing.Point(253, 147)
  Me.CMD_Enter.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Enter.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_Enter.Name = "CMD_Enter"
  Me.CMD_Enter.Size = New System.Drawing.Size(47, 28)
  Me.CMD_Enter.TabIndex = 0
  Me.CMD_Enter.TabStop = False
  Me.CMD_Enter.UseVisualStyleBackColor = False
  '
  'CMD_4
  '
  Me.CMD_4.BackColor = System.Drawing.Color.Black
  Me.CMD_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_4.ForeColor = System.Drawing.Color.White
  Me.CMD_4.Location = New System.Drawing.Point(253, 51)
  Me.CMD_4.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_4.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_4.Name = "CMD_4"
  Me.CMD_4.Size = New System.Drawing.Size(47, 28)
  Me.CMD_4.TabIndex = 0
  Me.CMD_4.TabStop = False
  Me.CMD_4.Text = "JKL"
  Me.CMD_4.UseVisualStyleBackColor = False
  '
  'CMD_ESC
  '
  Me.CMD_ESC.BackColor = System.Drawing.Color.Red
  Me.CMD_ESC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_ESC.ForeColor = System.Drawing.Color.White
  Me.CMD_ESC.Location = New System.Drawing.Point(176, 147)
  Me.CMD_ESC.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_ESC.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_ESC.Name = "CMD_ESC"
  Me.CMD_ESC.Size = New System.Drawing.Size(47, 28)
  Me.CMD_ESC.TabIndex = 0
  Me.CMD_ESC.TabStop = False
  Me.CMD_ESC.UseVisualStyleBackColor = False
  '
  'CMD_5
  '
  Me.CMD_5.BackColor = System.Drawing.Color.Black
  Me.CMD_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_5.ForeColor = System.Drawing.Color.White
  Me.CMD_5.Location = New System.Drawing.Point(23, 99)
  Me.CMD_5.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_5.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_5.Name = "CMD_5"
  Me.CMD_5.Size = New System.Drawing.Size(47, 28)
  Me.CMD_5.TabIndex = 0
  Me.CMD_5.TabStop = False
  Me.CMD_5.Text = "MNO"
  Me.CMD_5.UseVisualStyleBackColor = False
  '
  'CMD_0
  '
  Me.CMD_0.BackColor = System.Drawing.Color.Black
  Me.CMD_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_0.ForeColor = System.Drawing.Color.White
  Me.CMD_0.Location = New System.Drawing.Point(100, 147)
  Me.CMD_0.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_0.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_0.Name = "CMD_0"
  Me.CMD_0.Size = New System.Drawing.Size(47, 28)
  Me.CMD_0.TabIndex = 0
  Me.CMD_0.TabStop = False
  Me.CMD_0.Text = "sp.!"
  Me.CMD_0.UseVisualStyleBackColor = False
  '
  'CMD_6
  '
  Me.CMD_6.BackColor = System.Drawing.Color.Black
  Me.CMD_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_6.ForeColor = System.Drawing.Color.White
  Me.CMD_6.Location = New System.Drawing.Point(100, 99)
  Me.CMD_6.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_6.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_6.Name = "CMD_6"
  Me.CMD_6.Size = New System.Drawing.Size(47, 28)
  Me.CMD_6.TabIndex = 0
  Me.CMD_6.TabStop = False
  Me.CMD_6.Text = "PQR"
  Me.CMD_6.UseVisualStyleBackColor = False
  '
  'CMD_9
  '
  Me.CMD_9.BackColor = System.Drawing.Color.Black
  Me.CMD_9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_9.ForeColor = System.Drawing.Color.White
  Me.CMD_9.Location = New System.Drawing.Point(23, 147)
  Me.CMD_9.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_9.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_9.Name = "CMD_9"
  Me.CMD_9.Size = New System.Drawing.Size(47, 28)
  Me.CMD_9.TabIndex = 0
  Me.CMD_9.TabStop = False
  Me.CMD_9.Text = "YZ,"
  Me.CMD_9.UseVisualStyleBackColor = False
  '
  'CMD_7
  '
  Me.CMD_7.BackColor = System.Drawing.Color.Black
  Me.CMD_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_7.ForeColor = System.Drawing.Color.White
  Me.CMD_7.Location = New System.Drawing.Point(176, 99)
  Me.CMD_7.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_7.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_7.Name = "CMD_7"
  Me.CMD_7.Size = New System.Drawing.Size(47, 28)
  Me.CMD_7.TabIndex = 0
  Me.CMD_7.TabStop = False
  Me.CMD_7.Text = "STU"
  Me.CMD_7.UseVisualStyleBackColor = False
  '
  'CMD_8
  '
  Me.CMD_8.BackColor = System.Drawing.Color.Black
  Me.CMD_8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  Me.CMD_8.ForeColor = System.Drawing.Color.White
  Me.CMD_8.Location = New System.Drawing.Point(253, 99)
  Me.CMD_8.MaximumSize = New System.Drawing.Size(47, 28)
  Me.CMD_8.MinimumSize = New System.Drawing.Size(47, 28)
  Me.CMD_8.Name = "CMD_8"
  Me.CMD_8.Size = New System.Drawing.Size(47, 28)
  Me.CMD_8.TabIndex = 0
  Me.CMD_8.TabStop = False
  Me.CMD_8.Text = "VWX"
  Me.CMD_8.UseVisualStyleBackColor = False
  '
  'PictureBox1
  '
  Me.PictureBox1.BackColor = System.Drawing.Color.Black
  Me.PictureBox1.Image = My.Resources.Resources.MilButtonsBlackBack
  Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
  Me.PictureBox1.MaximumSize = New System.Drawing.Size(550, 220)
  Me.PictureBox1.MinimumSize = New System.Drawing.Size(550, 220)
  Me.PictureBox1.Name = "PictureBox1"
  Me.PictureBox1.Size = New System.Drawing.Size(550, 220)
  Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
  Me.PictureBox1.TabIndex = 0
  Me.PictureBox1.TabStop = False
  '
  'CMD_Hidden
  '
  Me.CMD_Hidden.Location = New System.Drawing.Point(330, 151)
  Me.CMD_Hidden.Name = "CMD_Hidden"
  Me.CMD_Hidden.Size = New System.Drawing.Size(31, 24)
  Me.CMD_Hidden.TabIndex = 1
  Me.CMD_Hidden.Text = "Button1"
  Me.CMD_Hidden.UseVisualStyleBackColor = True
  '
  'Panel2
  '
  Me.Panel2.BackColor = System.Drawing.Color.Navy
  Me.Panel2.Controls.Add(Me.Label2)
  Me.Panel2.Controls.Add(Me.Label1)
  Me.Panel2.Location = New System.Drawing.Point(12, 12)
  Me.Panel2.Name = "Panel2"
  Me.Panel2.Size = New System.Drawing.Size(348, 66)
  Me.Panel2.TabIndex = 34
  '
  'Label2
  '
  Me.Label2.AutoSize = True
  Me.Label2.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Label2.ForeColor = System.Drawing.Color.LightSkyBlue
  Me.Label2.Location = New System.Drawing.Point(9, 32)
  Me.Label2.Name = "Label2"
  Me.Label2.Size = New System.Drawing.Size(222, 31)
  Me.Label2.TabIndex = 1
  Me.Label2.Text = "Connecting..."
  '
  'Label1
  '
  Me.Label1.AutoSize = True
  Me.Label1.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
  Me.Label1.ForeColor = System.Drawing.Color.LightSkyBlue
  Me.Label1.Location = New System.Drawing.Point(9, 2)
  Me.Label1.Name = "Label1"
  Me.Label1.Size = New System.Drawing.Size(334, 31)
  Me.Label1.TabIndex = 0
  Me.Label1.Text = "Millennium+ Carillon"
  '
  'Timer1
  '
  Me.Timer1.Enabled = True
  Me.Timer1.Interval = 2000
  '
  'TableLayoutPanel5
  '
  Me.TableLayoutPanel5.AutoSize = True
  Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
  Me.TableLayoutPanel5.BackColor = System.Drawing.Color.White
  Me.TableLayoutPanel5.ColumnCount = 2
  Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
  Me.TableLayoutPanel5.Controls.Add(Me.ShapeEx5, 0, 0)
  Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
  Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
  Me.TableLayoutPanel5.RowCount = 1
  Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
  Me.TableLayoutPanel5.Size = New System.Drawing.Size(200, 100)
  Me.TableLayoutPanel5.TabIndex = 0
  '
  'ShapeEx5
  '
  Me.ShapeEx5.AlphaBlend = CType(255, Byte)
  Me.ShapeEx5.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.ShapeEx5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx5.BackgroundTexture = Nothing
  Me.ShapeEx5.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx5.FillColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx5.ForeColor = System.Drawing.Color.White
  Me.ShapeEx5.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx5.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.ShapeEx5.Location = New System.Drawing.Point(3, 41)
  Me.ShapeEx5.Name = "ShapeEx5"
  Me.ShapeEx5.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.ShapeEx5.Shape = WindowsExtendedControls.Shapes.Circle
  Me.ShapeEx5.Size = New System.Drawing.Size(17, 17)
  Me.ShapeEx5.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.ShapeEx5.TabIndex = 29
  Me.ShapeEx5.Text = "Outside"
  Me.ShapeEx5.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'ShapeEx6
  '
  Me.ShapeEx6.AlphaBlend = CType(255, Byte)
  Me.ShapeEx6.Anchor = System.Windows.Forms.AnchorStyles.Left
  Me.ShapeEx6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx6.BackgroundTexture = Nothing
  Me.ShapeEx6.BorderOptions = New WindowsExtendedControls.BorderProperties(CType(2, Short), System.Drawing.Color.Black, False, System.Drawing.Drawing2D.DashStyle.Solid, System.Windows.Forms.Border3DStyle.Flat, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx6.FillColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
  Me.ShapeEx6.GradiantOptions = New WindowsExtendedControls.GradiantProperties(System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
  Me.ShapeEx6.HatchOptions = New WindowsExtendedControls.HatchProperties(System.Drawing.Color.Empty, System.Drawing.Color.Transparent, System.Drawing.Drawing2D.HatchStyle.Horizontal)
  Me.ShapeEx6.Location = New System.Drawing.Point(3, 41)
  Me.ShapeEx6.Name = "ShapeEx6"
  Me.ShapeEx6.ShadowOptions = New WindowsExtendedControls.ShadowProperties(System.Drawing.Color.DarkGray, WindowsExtendedControls.Shadowpositions.Lower_Center, CType(6, Short))
  Me.ShapeEx6.Shape = WindowsExtendedControls.Shapes.Circle
  Me.ShapeEx6.Size = New System.Drawing.Size(17, 17)
  Me.ShapeEx6.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
  Me.ShapeEx6.TabIndex = 30
  Me.ShapeEx6.Text = "Outside"
  Me.ShapeEx6.TextOptions = New WindowsExtendedControls.TextProperties("", New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), System.Drawing.Color.Black, System.Drawing.ContentAlignment.TopCenter)
  '
  'Button29
  '
  Me.Button29.Location = New System.Drawing.Point(436, 1)
  Me.Button29.Name = "Button29"
  Me.Button29.Size = New System.Drawing.Size(12, 10)
  Me.Button29.TabIndex = 33
  Me.Button29.Text = "Button29"
  Me.Button29.UseVisualStyleBackColor = True
  '
  'Timer2
  '
  Me.Timer2.Enabled = True
  Me.Timer2.Interval = 2000
  '
  'RemoteControl
  '
  Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
  Me.AutoSize = True
  Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
  Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
  Me.BackColor = System.Drawing.Color.Black
  Me.BackgroundImage = My.Resources.Resources.WeaveMillSuiteSmall
  Me.ClientSize = New System.Drawing.Size(747, 424)
  Me.Controls.Add(Me.Panel1)
  Me.Controls.Add(Me.MenuStrip1)
  Me.Controls.Add(Me.Button29)
  Me.DoubleBuffered = True
  Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
  Me.KeyPreview = True
  Me.MainMenuStrip = Me.MenuStrip1
  Me.Name = "RemoteControl"
  Me.Text = "Remote Control"
  Me.MenuStrip1.ResumeLayout(False)
  Me.MenuStrip1.PerformLayout()
  Me.Panel1.ResumeLayout(False)
  Me.Panel1.PerformLayout()
  Me.TableLayoutPanel3.ResumeLayout(False)
  Me.TableLayoutPanel3.PerformLayout()
  Me.TableLayoutPanel2.ResumeLayout(False)
  Me.TableLayoutPanel4.ResumeLayout(False)
  Me.TableLayoutPanel4.PerformLayout()
  Me.TableLayoutPanel6.ResumeLayout(False)
  Me.TableLayoutPanel6.PerformLayout()
  Me.TableLayoutPanel7.ResumeLayout(False)
  Me.TableLayoutPanel7.PerformLayout()
  Me.TableLayoutPanel1.ResumeLayout(False)
  Me.TableLayoutPanel1.PerformLayout()
  CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
  Me.Panel3.ResumeLayout(False)
  Me.Panel3.PerformLayout()
  CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
  Me.Panel2.ResumeLayout(False)
  Me.Panel2.PerformLayout()
  Me.TableLayoutPanel5.ResumeLayout(False)
  Me.ResumeLayout(False)
  Me.PerformLayout()
End Sub
#End Region
End Class
