<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeTimeSlot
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangeTimeSlot))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CBoxODay = New System.Windows.Forms.ComboBox()
        Me.CboxOHour = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CBoxOMer = New System.Windows.Forms.ComboBox()
        Me.CboxOMin = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.DSun = New System.Windows.Forms.CheckBox()
        Me.DMon = New System.Windows.Forms.CheckBox()
        Me.DSat = New System.Windows.Forms.CheckBox()
        Me.DTue = New System.Windows.Forms.CheckBox()
        Me.DFri = New System.Windows.Forms.CheckBox()
        Me.DWed = New System.Windows.Forms.CheckBox()
        Me.DThu = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.CboxDSMer = New System.Windows.Forms.ComboBox()
        Me.CboxDSMin = New System.Windows.Forms.ComboBox()
        Me.CboxDEMer = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CboxDEMin = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CboxDEHour = New System.Windows.Forms.ComboBox()
        Me.CboxDSHour = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.DTop = New System.Windows.Forms.CheckBox()
        Me.DBot = New System.Windows.Forms.CheckBox()
        Me.DLeft = New System.Windows.Forms.CheckBox()
        Me.DRight = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.RLeft = New System.Windows.Forms.CheckBox()
        Me.RRight = New System.Windows.Forms.CheckBox()
        Me.RBot = New System.Windows.Forms.CheckBox()
        Me.RTop = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CboxRSDay = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CboxREMer = New System.Windows.Forms.ComboBox()
        Me.CboxREDay = New System.Windows.Forms.ComboBox()
        Me.CboxREMin = New System.Windows.Forms.ComboBox()
        Me.CboxRSHour = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CboxREHour = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CboxRSMer = New System.Windows.Forms.ComboBox()
        Me.CBoxRSMin = New System.Windows.Forms.ComboBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CboxSel4 = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CboxSel3 = New System.Windows.Forms.ComboBox()
        Me.CboxSel2 = New System.Windows.Forms.ComboBox()
        Me.CboxSel1 = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CboxChmStk = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CboxLevel = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(385, 386)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(379, 214)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        Me.TabControl1.Tag = "Selected"
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Controls.Add(Me.CBoxODay)
        Me.TabPage1.Controls.Add(Me.CboxOHour)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.CBoxOMer)
        Me.TabPage1.Controls.Add(Me.CboxOMin)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(371, 188)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "One"
        Me.TabPage1.Text = "One Slot"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CBoxODay
        '
        Me.CBoxODay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CBoxODay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBoxODay.FormattingEnabled = True
        Me.CBoxODay.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.CBoxODay.Location = New System.Drawing.Point(37, 53)
        Me.CBoxODay.MaxDropDownItems = 7
        Me.CBoxODay.Name = "CBoxODay"
        Me.CBoxODay.Size = New System.Drawing.Size(121, 21)
        Me.CBoxODay.TabIndex = 48
        Me.CBoxODay.TabStop = False
        '
        'CboxOHour
        '
        Me.CboxOHour.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxOHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxOHour.FormattingEnabled = True
        Me.CboxOHour.Items.AddRange(New Object() {"12", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11"})
        Me.CboxOHour.Location = New System.Drawing.Point(37, 78)
        Me.CboxOHour.MaxDropDownItems = 12
        Me.CboxOHour.Name = "CboxOHour"
        Me.CboxOHour.Size = New System.Drawing.Size(51, 21)
        Me.CboxOHour.TabIndex = 47
        Me.CboxOHour.TabStop = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(91, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 20)
        Me.Label10.TabIndex = 49
        Me.Label10.Text = ":"
        '
        'CBoxOMer
        '
        Me.CBoxOMer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CBoxOMer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBoxOMer.FormattingEnabled = True
        Me.CBoxOMer.Items.AddRange(New Object() {"PM", "AM"})
        Me.CBoxOMer.Location = New System.Drawing.Point(163, 78)
        Me.CBoxOMer.Name = "CBoxOMer"
        Me.CBoxOMer.Size = New System.Drawing.Size(51, 21)
        Me.CBoxOMer.TabIndex = 52
        Me.CBoxOMer.TabStop = False
        '
        'CboxOMin
        '
        Me.CboxOMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxOMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxOMin.FormattingEnabled = True
        Me.CboxOMin.Items.AddRange(New Object() {"00", "15", "30", "45"})
        Me.CboxOMin.Location = New System.Drawing.Point(106, 78)
        Me.CboxOMin.Name = "CboxOMin"
        Me.CboxOMin.Size = New System.Drawing.Size(51, 21)
        Me.CboxOMin.TabIndex = 50
        Me.CboxOMin.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(371, 188)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "Daily"
        Me.TabPage2.Text = "Daily"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(358, 176)
        Me.TableLayoutPanel2.TabIndex = 63
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.Button4, 3, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button3, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button1, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 32)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(192, 29)
        Me.TableLayoutPanel6.TabIndex = 64
        '
        'Button4
        '
        Me.Button4.AutoSize = True
        Me.Button4.Location = New System.Drawing.Point(146, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(43, 23)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "None"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.AutoSize = True
        Me.Button3.Location = New System.Drawing.Point(88, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(52, 23)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "Mon-Fri"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.Location = New System.Drawing.Point(46, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(36, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "ALL"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 8)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Select:"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.ColumnCount = 7
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.DSun, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.DMon, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.DSat, 6, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.DTue, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.DFri, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.DWed, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.DThu, 4, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(352, 23)
        Me.TableLayoutPanel5.TabIndex = 64
        '
        'DSun
        '
        Me.DSun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DSun.AutoSize = True
        Me.DSun.Checked = True
        Me.DSun.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DSun.Location = New System.Drawing.Point(3, 3)
        Me.DSun.Name = "DSun"
        Me.DSun.Size = New System.Drawing.Size(45, 17)
        Me.DSun.TabIndex = 38
        Me.DSun.TabStop = False
        Me.DSun.Tag = "Sun"
        Me.DSun.Text = "Sun"
        Me.DSun.UseVisualStyleBackColor = True
        '
        'DMon
        '
        Me.DMon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DMon.AutoSize = True
        Me.DMon.Checked = True
        Me.DMon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DMon.Location = New System.Drawing.Point(54, 3)
        Me.DMon.Name = "DMon"
        Me.DMon.Size = New System.Drawing.Size(47, 17)
        Me.DMon.TabIndex = 39
        Me.DMon.TabStop = False
        Me.DMon.Tag = "Mon"
        Me.DMon.Text = "Mon"
        Me.DMon.UseVisualStyleBackColor = True
        '
        'DSat
        '
        Me.DSat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DSat.AutoSize = True
        Me.DSat.Checked = True
        Me.DSat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DSat.Location = New System.Drawing.Point(307, 3)
        Me.DSat.Name = "DSat"
        Me.DSat.Size = New System.Drawing.Size(42, 17)
        Me.DSat.TabIndex = 44
        Me.DSat.TabStop = False
        Me.DSat.Tag = "Sat"
        Me.DSat.Text = "Sat"
        Me.DSat.UseVisualStyleBackColor = True
        '
        'DTue
        '
        Me.DTue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DTue.AutoSize = True
        Me.DTue.Checked = True
        Me.DTue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DTue.Location = New System.Drawing.Point(107, 3)
        Me.DTue.Name = "DTue"
        Me.DTue.Size = New System.Drawing.Size(45, 17)
        Me.DTue.TabIndex = 40
        Me.DTue.TabStop = False
        Me.DTue.Tag = "Tue"
        Me.DTue.Text = "Tue"
        Me.DTue.UseVisualStyleBackColor = True
        '
        'DFri
        '
        Me.DFri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DFri.AutoSize = True
        Me.DFri.Checked = True
        Me.DFri.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DFri.Location = New System.Drawing.Point(264, 3)
        Me.DFri.Name = "DFri"
        Me.DFri.Size = New System.Drawing.Size(37, 17)
        Me.DFri.TabIndex = 43
        Me.DFri.TabStop = False
        Me.DFri.Tag = "Fri"
        Me.DFri.Text = "Fri"
        Me.DFri.UseVisualStyleBackColor = True
        '
        'DWed
        '
        Me.DWed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DWed.AutoSize = True
        Me.DWed.Checked = True
        Me.DWed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DWed.Location = New System.Drawing.Point(158, 3)
        Me.DWed.Name = "DWed"
        Me.DWed.Size = New System.Drawing.Size(49, 17)
        Me.DWed.TabIndex = 41
        Me.DWed.TabStop = False
        Me.DWed.Tag = "Wed"
        Me.DWed.Text = "Wed"
        Me.DWed.UseVisualStyleBackColor = True
        '
        'DThu
        '
        Me.DThu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DThu.AutoSize = True
        Me.DThu.Checked = True
        Me.DThu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DThu.Location = New System.Drawing.Point(213, 3)
        Me.DThu.Name = "DThu"
        Me.DThu.Size = New System.Drawing.Size(45, 17)
        Me.DThu.TabIndex = 42
        Me.DThu.TabStop = False
        Me.DThu.Tag = "Thu"
        Me.DThu.Text = "Thu"
        Me.DThu.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.ColumnCount = 5
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.CboxDSMer, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CboxDSMin, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CboxDEMer, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label13, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CboxDEMin, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label11, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CboxDEHour, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CboxDSHour, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 67)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(223, 54)
        Me.TableLayoutPanel4.TabIndex = 64
        '
        'CboxDSMer
        '
        Me.CboxDSMer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxDSMer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxDSMer.FormattingEnabled = True
        Me.CboxDSMer.Items.AddRange(New Object() {"PM", "AM"})
        Me.CboxDSMer.Location = New System.Drawing.Point(169, 3)
        Me.CboxDSMer.Name = "CboxDSMer"
        Me.CboxDSMer.Size = New System.Drawing.Size(51, 21)
        Me.CboxDSMer.TabIndex = 56
        Me.CboxDSMer.TabStop = False
        '
        'CboxDSMin
        '
        Me.CboxDSMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxDSMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxDSMin.FormattingEnabled = True
        Me.CboxDSMin.Items.AddRange(New Object() {"00", "15", "30", "45"})
        Me.CboxDSMin.Location = New System.Drawing.Point(112, 3)
        Me.CboxDSMin.Name = "CboxDSMin"
        Me.CboxDSMin.Size = New System.Drawing.Size(51, 21)
        Me.CboxDSMin.TabIndex = 55
        Me.CboxDSMin.TabStop = False
        '
        'CboxDEMer
        '
        Me.CboxDEMer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxDEMer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxDEMer.FormattingEnabled = True
        Me.CboxDEMer.Items.AddRange(New Object() {"PM", "AM"})
        Me.CboxDEMer.Location = New System.Drawing.Point(169, 30)
        Me.CboxDEMer.Name = "CboxDEMer"
        Me.CboxDEMer.Size = New System.Drawing.Size(51, 21)
        Me.CboxDEMer.TabIndex = 60
        Me.CboxDEMer.TabStop = False
        Me.CboxDEMer.Visible = False
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 34)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 13)
        Me.Label13.TabIndex = 62
        Me.Label13.Text = "End"
        Me.Label13.Visible = False
        '
        'CboxDEMin
        '
        Me.CboxDEMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxDEMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxDEMin.FormattingEnabled = True
        Me.CboxDEMin.Items.AddRange(New Object() {"00", "15", "30", "45"})
        Me.CboxDEMin.Location = New System.Drawing.Point(112, 30)
        Me.CboxDEMin.Name = "CboxDEMin"
        Me.CboxDEMin.Size = New System.Drawing.Size(51, 21)
        Me.CboxDEMin.TabIndex = 59
        Me.CboxDEMin.TabStop = False
        Me.CboxDEMin.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(95, 3)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 20)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = ":"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(95, 30)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 20)
        Me.Label11.TabIndex = 58
        Me.Label11.Text = ":"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(3, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Start"
        '
        'CboxDEHour
        '
        Me.CboxDEHour.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxDEHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxDEHour.FormattingEnabled = True
        Me.CboxDEHour.Items.AddRange(New Object() {"12", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11"})
        Me.CboxDEHour.Location = New System.Drawing.Point(38, 30)
        Me.CboxDEHour.MaxDropDownItems = 12
        Me.CboxDEHour.Name = "CboxDEHour"
        Me.CboxDEHour.Size = New System.Drawing.Size(51, 21)
        Me.CboxDEHour.TabIndex = 57
        Me.CboxDEHour.TabStop = False
        Me.CboxDEHour.Visible = False
        '
        'CboxDSHour
        '
        Me.CboxDSHour.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxDSHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxDSHour.FormattingEnabled = True
        Me.CboxDSHour.Items.AddRange(New Object() {"12", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11"})
        Me.CboxDSHour.Location = New System.Drawing.Point(38, 3)
        Me.CboxDSHour.MaxDropDownItems = 12
        Me.CboxDSHour.Name = "CboxDSHour"
        Me.CboxDSHour.Size = New System.Drawing.Size(51, 21)
        Me.CboxDSHour.TabIndex = 53
        Me.CboxDSHour.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.DTop, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.DBot, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.DLeft, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.DRight, 1, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 127)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(294, 46)
        Me.TableLayoutPanel3.TabIndex = 64
        '
        'DTop
        '
        Me.DTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DTop.AutoSize = True
        Me.DTop.Checked = True
        Me.DTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DTop.Location = New System.Drawing.Point(3, 3)
        Me.DTop.Name = "DTop"
        Me.DTop.Size = New System.Drawing.Size(117, 17)
        Me.DTop.TabIndex = 49
        Me.DTop.TabStop = False
        Me.DTop.Text = "Change top of hour"
        Me.DTop.UseVisualStyleBackColor = True
        Me.DTop.Visible = False
        '
        'DBot
        '
        Me.DBot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DBot.AutoSize = True
        Me.DBot.Checked = True
        Me.DBot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DBot.Location = New System.Drawing.Point(156, 3)
        Me.DBot.Name = "DBot"
        Me.DBot.Size = New System.Drawing.Size(134, 17)
        Me.DBot.TabIndex = 50
        Me.DBot.TabStop = False
        Me.DBot.Text = "Change bottom of hour"
        Me.DBot.UseVisualStyleBackColor = True
        Me.DBot.Visible = False
        '
        'DLeft
        '
        Me.DLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DLeft.AutoSize = True
        Me.DLeft.Checked = True
        Me.DLeft.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DLeft.Location = New System.Drawing.Point(3, 26)
        Me.DLeft.Name = "DLeft"
        Me.DLeft.Size = New System.Drawing.Size(147, 17)
        Me.DLeft.TabIndex = 52
        Me.DLeft.TabStop = False
        Me.DLeft.Text = "Change quarter after hour"
        Me.DLeft.UseVisualStyleBackColor = True
        Me.DLeft.Visible = False
        '
        'DRight
        '
        Me.DRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DRight.AutoSize = True
        Me.DRight.Checked = True
        Me.DRight.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DRight.Location = New System.Drawing.Point(156, 26)
        Me.DRight.Name = "DRight"
        Me.DRight.Size = New System.Drawing.Size(135, 17)
        Me.DRight.TabIndex = 51
        Me.DRight.TabStop = False
        Me.DRight.Text = "Change quarter till hour"
        Me.DRight.UseVisualStyleBackColor = True
        Me.DRight.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.Controls.Add(Me.RLeft)
        Me.TabPage3.Controls.Add(Me.RRight)
        Me.TabPage3.Controls.Add(Me.RBot)
        Me.TabPage3.Controls.Add(Me.RTop)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.CboxRSDay)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.CboxREMer)
        Me.TabPage3.Controls.Add(Me.CboxREDay)
        Me.TabPage3.Controls.Add(Me.CboxREMin)
        Me.TabPage3.Controls.Add(Me.CboxRSHour)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.CboxREHour)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.CboxRSMer)
        Me.TabPage3.Controls.Add(Me.CBoxRSMin)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(371, 188)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "Range"
        Me.TabPage3.Text = "Range"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'RLeft
        '
        Me.RLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RLeft.AutoSize = True
        Me.RLeft.Checked = True
        Me.RLeft.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RLeft.Location = New System.Drawing.Point(54, 147)
        Me.RLeft.Name = "RLeft"
        Me.RLeft.Size = New System.Drawing.Size(147, 17)
        Me.RLeft.TabIndex = 56
        Me.RLeft.TabStop = False
        Me.RLeft.Text = "Change quarter after hour"
        Me.RLeft.UseVisualStyleBackColor = True
        '
        'RRight
        '
        Me.RRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RRight.AutoSize = True
        Me.RRight.Checked = True
        Me.RRight.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RRight.Location = New System.Drawing.Point(215, 147)
        Me.RRight.Name = "RRight"
        Me.RRight.Size = New System.Drawing.Size(135, 17)
        Me.RRight.TabIndex = 55
        Me.RRight.TabStop = False
        Me.RRight.Text = "Change quarter till hour"
        Me.RRight.UseVisualStyleBackColor = True
        '
        'RBot
        '
        Me.RBot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RBot.AutoSize = True
        Me.RBot.Checked = True
        Me.RBot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RBot.Location = New System.Drawing.Point(215, 124)
        Me.RBot.Name = "RBot"
        Me.RBot.Size = New System.Drawing.Size(134, 17)
        Me.RBot.TabIndex = 54
        Me.RBot.TabStop = False
        Me.RBot.Text = "Change bottom of hour"
        Me.RBot.UseVisualStyleBackColor = True
        '
        'RTop
        '
        Me.RTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RTop.AutoSize = True
        Me.RTop.Checked = True
        Me.RTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RTop.Location = New System.Drawing.Point(54, 124)
        Me.RTop.Name = "RTop"
        Me.RTop.Size = New System.Drawing.Size(117, 17)
        Me.RTop.TabIndex = 53
        Me.RTop.TabStop = False
        Me.RTop.Text = "Change top of hour"
        Me.RTop.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "End"
        '
        'CboxRSDay
        '
        Me.CboxRSDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxRSDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxRSDay.FormattingEnabled = True
        Me.CboxRSDay.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.CboxRSDay.Location = New System.Drawing.Point(55, 17)
        Me.CboxRSDay.MaxDropDownItems = 7
        Me.CboxRSDay.Name = "CboxRSDay"
        Me.CboxRSDay.Size = New System.Drawing.Size(121, 21)
        Me.CboxRSDay.TabIndex = 42
        Me.CboxRSDay.TabStop = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(20, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Start"
        '
        'CboxREMer
        '
        Me.CboxREMer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxREMer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxREMer.FormattingEnabled = True
        Me.CboxREMer.Items.AddRange(New Object() {"PM", "AM"})
        Me.CboxREMer.Location = New System.Drawing.Point(181, 97)
        Me.CboxREMer.Name = "CboxREMer"
        Me.CboxREMer.Size = New System.Drawing.Size(51, 21)
        Me.CboxREMer.TabIndex = 7
        Me.CboxREMer.TabStop = False
        '
        'CboxREDay
        '
        Me.CboxREDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxREDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxREDay.FormattingEnabled = True
        Me.CboxREDay.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.CboxREDay.Location = New System.Drawing.Point(55, 72)
        Me.CboxREDay.Name = "CboxREDay"
        Me.CboxREDay.Size = New System.Drawing.Size(121, 21)
        Me.CboxREDay.TabIndex = 1
        Me.CboxREDay.TabStop = False
        '
        'CboxREMin
        '
        Me.CboxREMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxREMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxREMin.FormattingEnabled = True
        Me.CboxREMin.Items.AddRange(New Object() {"00", "15", "30", "45"})
        Me.CboxREMin.Location = New System.Drawing.Point(124, 97)
        Me.CboxREMin.Name = "CboxREMin"
        Me.CboxREMin.Size = New System.Drawing.Size(51, 21)
        Me.CboxREMin.TabIndex = 6
        Me.CboxREMin.TabStop = False
        '
        'CboxRSHour
        '
        Me.CboxRSHour.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxRSHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxRSHour.FormattingEnabled = True
        Me.CboxRSHour.Items.AddRange(New Object() {"12", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11"})
        Me.CboxRSHour.Location = New System.Drawing.Point(55, 42)
        Me.CboxRSHour.MaxDropDownItems = 12
        Me.CboxRSHour.Name = "CboxRSHour"
        Me.CboxRSHour.Size = New System.Drawing.Size(51, 21)
        Me.CboxRSHour.TabIndex = 41
        Me.CboxRSHour.TabStop = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(109, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 20)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = ":"
        '
        'CboxREHour
        '
        Me.CboxREHour.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxREHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxREHour.FormattingEnabled = True
        Me.CboxREHour.Items.AddRange(New Object() {"12", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11"})
        Me.CboxREHour.Location = New System.Drawing.Point(55, 97)
        Me.CboxREHour.MaxDropDownItems = 12
        Me.CboxREHour.Name = "CboxREHour"
        Me.CboxREHour.Size = New System.Drawing.Size(51, 21)
        Me.CboxREHour.TabIndex = 4
        Me.CboxREHour.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(109, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 20)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = ":"
        '
        'CboxRSMer
        '
        Me.CboxRSMer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CboxRSMer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxRSMer.FormattingEnabled = True
        Me.CboxRSMer.Items.AddRange(New Object() {"PM", "AM"})
        Me.CboxRSMer.Location = New System.Drawing.Point(181, 42)
        Me.CboxRSMer.Name = "CboxRSMer"
        Me.CboxRSMer.Size = New System.Drawing.Size(51, 21)
        Me.CboxRSMer.TabIndex = 46
        Me.CboxRSMer.TabStop = False
        '
        'CBoxRSMin
        '
        Me.CBoxRSMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CBoxRSMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBoxRSMin.FormattingEnabled = True
        Me.CBoxRSMin.Items.AddRange(New Object() {"00", "15", "30", "45"})
        Me.CBoxRSMin.Location = New System.Drawing.Point(124, 42)
        Me.CBoxRSMin.Name = "CBoxRSMin"
        Me.CBoxRSMin.Size = New System.Drawing.Size(51, 21)
        Me.CBoxRSMin.TabIndex = 44
        Me.CBoxRSMin.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ListView1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(371, 188)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "Selected"
        Me.TabPage4.Text = "Selected"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.Location = New System.Drawing.Point(3, 3)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(365, 182)
        Me.ListView1.TabIndex = 0
        Me.ListView1.TabStop = False
        Me.ListView1.Tag = ""
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(114, 26)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = My.Resources.Resources.refresh2_cms
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.GroupBox9)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 223)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(379, 160)
        Me.Panel1.TabIndex = 42
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.Label3)
        Me.GroupBox9.Controls.Add(Me.CheckBox5)
        Me.GroupBox9.Controls.Add(Me.CboxSel4)
        Me.GroupBox9.Controls.Add(Me.CboxSel3)
        Me.GroupBox9.Controls.Add(Me.CboxSel2)
        Me.GroupBox9.Controls.Add(Me.CboxSel1)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 60)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(347, 68)
        Me.GroupBox9.TabIndex = 56
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Selections"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(263, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Selection 4"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(186, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Selection 3"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(109, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Selection 2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(32, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Selection 1"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Location = New System.Drawing.Point(14, 39)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5.TabIndex = 32
        Me.CheckBox5.TabStop = False
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CboxSel4
        '
        Me.CboxSel4.ContextMenuStrip = Me.ContextMenuStrip2
        Me.CboxSel4.Enabled = False
        Me.CboxSel4.FormattingEnabled = True
        Me.CboxSel4.Items.AddRange(New Object() {"", "Pau1", "Pau2", "Pau3", "Pau4", "Pau5", "Pau6", "Pau7", "Pau8", "Grp1", "Grp2", "Grp3", "Grp4", "Grp5", "Grp6", "Grp7", "Grp8"})
        Me.CboxSel4.Location = New System.Drawing.Point(266, 36)
        Me.CboxSel4.MaxDropDownItems = 20
        Me.CboxSel4.MaxLength = 4
        Me.CboxSel4.Name = "CboxSel4"
        Me.CboxSel4.Size = New System.Drawing.Size(71, 21)
        Me.CboxSel4.TabIndex = 0
        Me.CboxSel4.TabStop = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'CboxSel3
        '
        Me.CboxSel3.ContextMenuStrip = Me.ContextMenuStrip2
        Me.CboxSel3.Enabled = False
        Me.CboxSel3.FormattingEnabled = True
        Me.CboxSel3.Items.AddRange(New Object() {"", "Pau1", "Pau2", "Pau3", "Pau4", "Pau5", "Pau6", "Pau7", "Pau8", "Grp1", "Grp2", "Grp3", "Grp4", "Grp5", "Grp6", "Grp7", "Grp8"})
        Me.CboxSel3.Location = New System.Drawing.Point(189, 36)
        Me.CboxSel3.MaxDropDownItems = 20
        Me.CboxSel3.MaxLength = 4
        Me.CboxSel3.Name = "CboxSel3"
        Me.CboxSel3.Size = New System.Drawing.Size(71, 21)
        Me.CboxSel3.TabIndex = 0
        Me.CboxSel3.TabStop = False
        '
        'CboxSel2
        '
        Me.CboxSel2.ContextMenuStrip = Me.ContextMenuStrip2
        Me.CboxSel2.Enabled = False
        Me.CboxSel2.FormattingEnabled = True
        Me.CboxSel2.Items.AddRange(New Object() {"", "Pau1", "Pau2", "Pau3", "Pau4", "Pau5", "Pau6", "Pau7", "Pau8", "Grp1", "Grp2", "Grp3", "Grp4", "Grp5", "Grp6", "Grp7", "Grp8"})
        Me.CboxSel2.Location = New System.Drawing.Point(112, 36)
        Me.CboxSel2.MaxDropDownItems = 20
        Me.CboxSel2.MaxLength = 4
        Me.CboxSel2.Name = "CboxSel2"
        Me.CboxSel2.Size = New System.Drawing.Size(71, 21)
        Me.CboxSel2.TabIndex = 0
        Me.CboxSel2.TabStop = False
        '
        'CboxSel1
        '
        Me.CboxSel1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.CboxSel1.FormattingEnabled = True
        Me.CboxSel1.Items.AddRange(New Object() {"", "Pau1", "Pau2", "Pau3", "Pau4", "Pau5", "Pau6", "Pau7", "Pau8", "Grp1", "Grp2", "Grp3", "Grp4", "Grp5", "Grp6", "Grp7", "Grp8"})
        Me.CboxSel1.Location = New System.Drawing.Point(35, 36)
        Me.CboxSel1.MaxDropDownItems = 20
        Me.CboxSel1.MaxLength = 4
        Me.CboxSel1.Name = "CboxSel1"
        Me.CboxSel1.Size = New System.Drawing.Size(71, 21)
        Me.CboxSel1.TabIndex = 0
        Me.CboxSel1.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(121, 134)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(142, 23)
        Me.Button2.TabIndex = 55
        Me.Button2.TabStop = False
        Me.Button2.Text = "Change Timeslot(s)"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox4)
        Me.GroupBox4.Controls.Add(Me.CboxChmStk)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(120, 51)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Chime/Strike"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Location = New System.Drawing.Point(13, 22)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 31
        Me.CheckBox4.TabStop = False
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CboxChmStk
        '
        Me.CboxChmStk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxChmStk.FormattingEnabled = True
        Me.CboxChmStk.Items.AddRange(New Object() {"OFF", "CHM", "STK"})
        Me.CboxChmStk.Location = New System.Drawing.Point(34, 19)
        Me.CboxChmStk.Name = "CboxChmStk"
        Me.CboxChmStk.Size = New System.Drawing.Size(71, 21)
        Me.CboxChmStk.TabIndex = 0
        Me.CboxChmStk.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBox3)
        Me.GroupBox3.Controls.Add(Me.CboxLevel)
        Me.GroupBox3.Location = New System.Drawing.Point(134, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(122, 51)
        Me.GroupBox3.TabIndex = 53
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Level"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(13, 22)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 30
        Me.CheckBox3.TabStop = False
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CboxLevel
        '
        Me.CboxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxLevel.FormattingEnabled = True
        Me.CboxLevel.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.CboxLevel.Location = New System.Drawing.Point(35, 19)
        Me.CboxLevel.Name = "CboxLevel"
        Me.CboxLevel.Size = New System.Drawing.Size(71, 21)
        Me.CboxLevel.TabIndex = 0
        Me.CboxLevel.TabStop = False
        '
        'ChangeTimeSlot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(385, 386)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ChangeTimeSlot"
        Me.Text = "Selections"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CBoxODay As System.Windows.Forms.ComboBox
    Friend WithEvents CboxOHour As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CBoxOMer As System.Windows.Forms.ComboBox
    Friend WithEvents CboxOMin As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents DLeft As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DRight As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents DBot As System.Windows.Forms.CheckBox
    Friend WithEvents CboxDEMer As System.Windows.Forms.ComboBox
    Friend WithEvents DTop As System.Windows.Forms.CheckBox
    Friend WithEvents CboxDEMin As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CboxDEHour As System.Windows.Forms.ComboBox
    Friend WithEvents CboxDSHour As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CboxDSMer As System.Windows.Forms.ComboBox
    Friend WithEvents CboxDSMin As System.Windows.Forms.ComboBox
    Friend WithEvents DSat As System.Windows.Forms.CheckBox
    Friend WithEvents DFri As System.Windows.Forms.CheckBox
    Friend WithEvents DWed As System.Windows.Forms.CheckBox
    Friend WithEvents DThu As System.Windows.Forms.CheckBox
    Friend WithEvents DSun As System.Windows.Forms.CheckBox
    Friend WithEvents DMon As System.Windows.Forms.CheckBox
    Friend WithEvents DTue As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CboxRSDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CboxREMer As System.Windows.Forms.ComboBox
    Friend WithEvents CboxREDay As System.Windows.Forms.ComboBox
    Friend WithEvents CboxREMin As System.Windows.Forms.ComboBox
    Friend WithEvents CboxRSHour As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CboxREHour As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CboxRSMer As System.Windows.Forms.ComboBox
    Friend WithEvents CBoxRSMin As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CboxSel4 As System.Windows.Forms.ComboBox
    Friend WithEvents CboxSel3 As System.Windows.Forms.ComboBox
    Friend WithEvents CboxSel2 As System.Windows.Forms.ComboBox
    Friend WithEvents CboxSel1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CboxChmStk As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CboxLevel As System.Windows.Forms.ComboBox
    Friend WithEvents RLeft As System.Windows.Forms.CheckBox
    Friend WithEvents RRight As System.Windows.Forms.CheckBox
    Friend WithEvents RBot As System.Windows.Forms.CheckBox
    Friend WithEvents RTop As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
End Class
