' SDTitles is the Windows Forms window, and this designer partial declares its controls, data
' holders and worker fields. A menu strip offers file open and save-as, printing and preview,
' moving SD titles to and from a device, marking checked titles active, and help. Title data is
' held in two DataSets: dsSDCards has six tables, and dsSDFile has one three-column table. Entry
' happens through three text boxes, the CMDAddTitle button and a ListViewEx list. Progress and
' status appear in the status strip. Delegate types for progress, status and enable or disable
' updates sit beside a thread field and a BackgroundWorker.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SDTitles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally ensures MyBase.Dispose always runs, even when disposing the component
        ' container throws, so the form's own handle and resources are released either way.
        Try
            ' Managed components are released only when disposing is True. On the finalizer path
            ' (False), other managed objects may already be finalized and must not be touched. The
            ' Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the other half of this partial class attach through Handles
    ''' clauses. Replacing one of these fields at runtime moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PutSDTitlesIntoDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetSDTitlesFromDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTopicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' SDCard1 is the only table whose columns have descriptive names: Selection, TitleLineTop and
    ''' TitleLineBot. SDCard2 through SDCard6 are declared with no columns named beside them.
    ''' </summary>
    Friend WithEvents dsSDCards As System.Data.DataSet
    Friend WithEvents SDCard1 As System.Data.DataTable
    Friend WithEvents Selection As System.Data.DataColumn
    Friend WithEvents TitleLineTop As System.Data.DataColumn
    Friend WithEvents TitleLineBot As System.Data.DataColumn
    Friend WithEvents SDCard2 As System.Data.DataTable
    Friend WithEvents SDCard3 As System.Data.DataTable
    Friend WithEvents SDCard4 As System.Data.DataTable
    Friend WithEvents SDCard5 As System.Data.DataTable
    Friend WithEvents SDCard6 As System.Data.DataTable
    ''' <summary>
    ''' These fifteen generically numbered DataColumn fields skip some numbers. DataColumn3,
    ''' DataColumn6 and DataColumn10 are declared separately under dsSDFile.
    ''' </summary>
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn7 As System.Data.DataColumn
    Friend WithEvents DataColumn8 As System.Data.DataColumn
    Friend WithEvents DataColumn9 As System.Data.DataColumn
    Friend WithEvents DataColumn11 As System.Data.DataColumn
    Friend WithEvents DataColumn12 As System.Data.DataColumn
    Friend WithEvents DataColumn13 As System.Data.DataColumn
    Friend WithEvents DataColumn15 As System.Data.DataColumn
    Friend WithEvents DataColumn16 As System.Data.DataColumn
    Friend WithEvents DataColumn17 As System.Data.DataColumn
    Friend WithEvents DataColumn19 As System.Data.DataColumn
    Friend WithEvents DataColumn20 As System.Data.DataColumn
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' dsSDFile is a second DataSet, separate from dsSDCards, with one table (DataTable1) and three
    ''' columns. Changes to one set's tables do not affect the other's.
    ''' </summary>
    Friend WithEvents dsSDFile As System.Data.DataSet
    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn6 As System.Data.DataColumn
    Friend WithEvents DataColumn10 As System.Data.DataColumn
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusAll As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusMode As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' The progress bar is a ToolStripProgressBar inside StatusStrip1, not a standalone control.
    ''' Like all other controls, it may only be updated from the thread that created the form.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Each Button/RadioButton pair is declared next to a TableLayoutPanel, and the numbers are
    ''' offset by one. For example, Button2 goes with RadioButton1, and Button7 goes with
    ''' RadioButton6.
    ''' </summary>
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CMDAddTitle As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' ListView1 uses the ListViewEx.ListViewEx type instead of the standard ListView. Its three
    ''' ColumnHeader fields set the visible columns.
    ''' </summary>
    Friend WithEvents ListView1 As ListViewEx.ListViewEx
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents LVCount As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Work run by a BackgroundWorker's DoWork handler happens off the UI thread. Only its
    ''' ProgressChanged and RunWorkerCompleted events come back on the thread that started it.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents MakedCheckedSDTitlesActiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetAndCheckActiveSDTitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrinterSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MoveUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PreviewPlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPlaylitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Declarations"

    ''' <summary>
    ''' The revision is kept as a String, so any comparison against it is textual. For example,
    ''' "0509" and "509" are not equal, and leading zeros matter.
    ''' </summary>
    Private Const GOODFIRMREV As String = "0509"   'Enter in latest verfiy good firmware here

    ''' <summary>
    ''' MyMillCom has a concrete type, so calls on it are checked at compile time.
    ''' </summary>
    Private MyMillCom As MillCom.MILLENNIUMCOM
    ''' <summary>
    ''' MyMillSuite is typed As Object. Calls on it are therefore late-bound in Visual Basic and are
    ''' resolved only at runtime, and a misspelled member fails then instead of at build time.
    ''' </summary>
    Private MyMillSuite As Object


    ''' <summary>
    ''' Dim at class level declares a Private field. This thread is separate from BackgroundWorker1,
    ''' so code running on it cannot touch controls directly.
    ''' </summary>
    Dim MyThread As System.Threading.Thread

    ''' <summary>
    ''' These delegate types match the progress, status and enable/disable updates, so such methods
    ''' can be passed to Control.Invoke or BeginInvoke and run on the UI thread when called from a
    ''' worker thread.
    ''' </summary>
    Private Delegate Sub UpdateProgressDelegate(ByVal progress As Integer)
    Private Delegate Sub StopProgressDelegate()
    Private Delegate Sub Disable_ALL_Delegate()
    Private Delegate Sub Enable_ALL_Delegate()
    Private Delegate Sub UpdateStatusDelegate(ByVal statustxt As String)
    ''' <summary>
    ''' This variant carries an extra Boolean beside the progress value, giving one call that both
    ''' sets progress and switches something on or off.
    ''' </summary>
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)
#End Region

End Class
