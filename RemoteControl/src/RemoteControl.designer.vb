Partial Class RemoteControl
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTopicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents HaltCom As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OutsideLight As WindowsExtendedControls.ShapeEx
    Friend WithEvents InsideLight As WindowsExtendedControls.ShapeEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ShapeEx4 As WindowsExtendedControls.ShapeEx
    Friend WithEvents ShapeEx3 As WindowsExtendedControls.ShapeEx
    Friend WithEvents ShapeEx2 As WindowsExtendedControls.ShapeEx
    Friend WithEvents ShapeEx1 As WindowsExtendedControls.ShapeEx
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CMD_Down As System.Windows.Forms.Button
    Friend WithEvents CMD_Up As System.Windows.Forms.Button
    Friend WithEvents CMD_2 As System.Windows.Forms.Button
    Friend WithEvents CMD_Right As System.Windows.Forms.Button
    Friend WithEvents CMD_1 As System.Windows.Forms.Button
    Friend WithEvents CMD_Left As System.Windows.Forms.Button
    Friend WithEvents CMD_3 As System.Windows.Forms.Button
    Friend WithEvents CMD_Enter As System.Windows.Forms.Button
    Friend WithEvents CMD_4 As System.Windows.Forms.Button
    Friend WithEvents CMD_ESC As System.Windows.Forms.Button
    Friend WithEvents CMD_5 As System.Windows.Forms.Button
    Friend WithEvents CMD_0 As System.Windows.Forms.Button
    Friend WithEvents CMD_6 As System.Windows.Forms.Button
    Friend WithEvents CMD_9 As System.Windows.Forms.Button
    Friend WithEvents CMD_7 As System.Windows.Forms.Button
    Friend WithEvents CMD_8 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CMD_Hidden As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SwitchToWindowModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel

End Class
