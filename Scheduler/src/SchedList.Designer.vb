<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SchedList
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SchedList))
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColDay = New System.Windows.Forms.ColumnHeader
        Me.ColTime = New System.Windows.Forms.ColumnHeader
        Me.ColLevel = New System.Windows.Forms.ColumnHeader
        Me.ColChmStk = New System.Windows.Forms.ColumnHeader
        Me.ColSels = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAndOpenInTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewSlots_Sels_ChmStk = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewSlotsWithSelectionsORCHMSTK = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewSelections = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewCHMSTK = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColDay, Me.ColTime, Me.ColLevel, Me.ColChmStk, Me.ColSels})
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(558, 266)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColDay
        '
        Me.ColDay.Text = "Day"
        Me.ColDay.Width = 40
        '
        'ColTime
        '
        Me.ColTime.Text = "Time"
        Me.ColTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColLevel
        '
        Me.ColLevel.Text = "Level"
        Me.ColLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColLevel.Width = 48
        '
        'ColChmStk
        '
        Me.ColChmStk.Text = "Chm/Stk"
        Me.ColChmStk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColSels
        '
        Me.ColSels.Text = "Selections"
        Me.ColSels.Width = 130
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsToolStripMenuItem, Me.SaveAndOpenInTabToolStripMenuItem, Me.ToolStripSeparator1, Me.ViewAll, Me.ViewSlots_Sels_ChmStk, Me.ViewSlotsWithSelectionsORCHMSTK, Me.ViewSelections, Me.ViewCHMSTK, Me.ToolStripSeparator2, Me.SelectAllToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(279, 192)
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Image = My.Resources.Resources.saveHS
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save To..."
        '
        'SaveAndOpenInTabToolStripMenuItem
        '
        Me.SaveAndOpenInTabToolStripMenuItem.Name = "SaveAndOpenInTabToolStripMenuItem"
        Me.SaveAndOpenInTabToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.SaveAndOpenInTabToolStripMenuItem.Text = "Save and Open in Tab..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(275, 6)
        '
        'ViewAll
        '
        Me.ViewAll.CheckOnClick = True
        Me.ViewAll.Name = "ViewAll"
        Me.ViewAll.Size = New System.Drawing.Size(278, 22)
        Me.ViewAll.Text = "View All Slots"
        '
        'ViewSlots_Sels_ChmStk
        '
        Me.ViewSlots_Sels_ChmStk.Checked = True
        Me.ViewSlots_Sels_ChmStk.CheckOnClick = True
        Me.ViewSlots_Sels_ChmStk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ViewSlots_Sels_ChmStk.Name = "ViewSlots_Sels_ChmStk"
        Me.ViewSlots_Sels_ChmStk.Size = New System.Drawing.Size(278, 22)
        Me.ViewSlots_Sels_ChmStk.Text = "View Slots with Selections AND CHM/STK"
        '
        'ViewSlotsWithSelectionsORCHMSTK
        '
        Me.ViewSlotsWithSelectionsORCHMSTK.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ViewSlotsWithSelectionsORCHMSTK.CheckOnClick = True
        Me.ViewSlotsWithSelectionsORCHMSTK.Name = "ViewSlotsWithSelectionsORCHMSTK"
        Me.ViewSlotsWithSelectionsORCHMSTK.Size = New System.Drawing.Size(278, 22)
        Me.ViewSlotsWithSelectionsORCHMSTK.Text = "View Slots with Selections OR CHM/STK"
        Me.ViewSlotsWithSelectionsORCHMSTK.Visible = False
        '
        'ViewSelections
        '
        Me.ViewSelections.CheckOnClick = True
        Me.ViewSelections.Name = "ViewSelections"
        Me.ViewSelections.Size = New System.Drawing.Size(278, 22)
        Me.ViewSelections.Text = "View Slots with Selections"
        '
        'ViewCHMSTK
        '
        Me.ViewCHMSTK.CheckOnClick = True
        Me.ViewCHMSTK.Name = "ViewCHMSTK"
        Me.ViewCHMSTK.Size = New System.Drawing.Size(278, 22)
        Me.ViewCHMSTK.Text = "View Slots with CHM/STK"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(275, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ListView2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.FullRowSelect = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(0, 0)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(558, 266)
        Me.ListView2.TabIndex = 1
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Day"
        Me.ColumnHeader1.Width = 40
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Time"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Level"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 48
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Chm/Stk"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Selections"
        Me.ColumnHeader5.Width = 130
        '
        'SchedList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(558, 266)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.ListView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SchedList"
        Me.Text = "Untitled.sc"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColDay As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColLevel As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColChmStk As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColSels As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewSelections As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAndOpenInTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewCHMSTK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewSlots_Sels_ChmStk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewSlotsWithSelectionsORCHMSTK As System.Windows.Forms.ToolStripMenuItem
End Class
