' Declares the layout and fields of a Windows Forms window, and releases the window's resources
' when it closes. The controls are declared WithEvents, so methods of this class can attach to
' their events with Handles clauses. The controls include menus, two list views, combo boxes,
' buttons, a numeric selector, a status strip with a progress bar, file and print dialogs, a timer
' and a background worker. Other fields hold a thread, a MILLENNIUMCOM object, a late-bound
' object, status and text strings, sort-column state, printer settings and a ChngTempo instance.
' Dispose releases the component container first and then calls the base form's disposal.
Imports System.ComponentModel
Imports System.Threading
Imports MillCom
Imports common

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class TempoTrans
    Inherits System.Windows.Forms.Form

#Region "Components & Variables"
    ''' <summary>
    ''' Container for components that have no window of their own. Dispose releases it only on the
    ''' disposing path and only when it is not Nothing, so a form that never created one does not
    ''' fail on close.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusAll As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusMode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' A BackgroundWorker raises ProgressChanged and RunWorkerCompleted on the thread that started
    ''' it when a Windows Forms synchronization context is present. This lets handlers update the
    ''' status strip and progress bar without marshalling the calls themselves.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewScheduleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTopicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch the list views
    ''' directly. It fires only while Enabled is True.
    ''' </summary>
    Friend WithEvents tmrLVScroll As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MoveUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PutCTTIntoDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetCTTFromDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CustomizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetTitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CboxSel1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbTitle_Lookup As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrinterSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TitlesPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintTitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PreviewPlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPlaylitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PreviewTitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintTitlesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' A raw Thread has no built-in progress reporting or completion event. Any UI update made from
    ''' it must be marshalled back to the form's thread.
    ''' </summary>
    Public MyThread As Thread
    Public MyMillCom As MILLENNIUMCOM
    ''' <summary>
    ''' Because this field is declared As Object, member calls on it compile only when late binding
    ''' is allowed. Those calls are then resolved at run time, so a misspelled member fails only
    ''' when the call executes.
    ''' </summary>
    Public MyMillSuite As Object
    Private MainStatus As String
    Private strTask As String
    Private NodeText As String
    Private cmbTitleText As String
    ''' <summary>
    ''' A Shared field has one value for the whole application, not one per form instance. Every
    ''' open TempoTrans form reads and writes the same ComboBox reference, and it can be reached
    ''' without an instance.
    ''' </summary>
    Public Shared cbox1 As ComboBox
    Private m_SortingColumn As ColumnHeader
    Private m_SortingColumn2 As ColumnHeader
    Private listCollection As ListView.ListViewItemCollection
    ''' <summary>
    ''' This initializer runs once per form instance. Any printer choices made during the form's
    ''' life stay in this object until the form is discarded.
    ''' </summary>
    Private PrintSettings As New System.Drawing.Printing.PrinterSettings
    Private MyChngTempo As ChngTempo

#End Region

    ''' <summary>
    ''' The value is kept as text with its leading zero. As a String, "0405" is not equal to "405".
    ''' </summary>
    Private Const GOODFIRMREV As String = "0405"

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws, so
        ' the form's own handle and base resources are still released.
        Try
            ' AndAlso short-circuits the check. When disposing is False, as on the finalizer path,
            ' the managed components are left alone, and the null check is never evaluated.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed on, so the base form applies its own split between
            ' releasing managed and unmanaged resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
