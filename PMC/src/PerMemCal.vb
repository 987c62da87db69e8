' Declares the main window's form class: the designer-generated control fields, the Dispose
' override and the form-wide state fields. The controls are a menu strip (file, device, titles,
' printing and help items), a status strip with two labels and a progress bar, two list views with
' their column headers, combo boxes, text and check boxes, two context menus, file, print and
' page-setup dialogs, a background worker and a timer. The state fields are shared by whatever
' handlers the class defines elsewhere. The Imports supply the short names Thread and
' PrinterSettings used below.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Threading
Imports common.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PerMemCal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is torn down even if disposing the component
        ' container throws.
        Try
            ' Only an explicit Dispose call (disposing = True) releases the container; a finalizer
            ' pass skips it, and a form with no designer components leaves the container Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in every case, so the window handle and child controls are released whatever
            ' happened above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is Friend WithEvents, so handlers can attach with Handles clauses and
    ''' code elsewhere in the assembly can reach the controls directly.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusAll As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusMode As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Sits inside the status strip, so progress is shown beside the StatusAll and StatusMode
    ''' labels rather than as a separate control.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' Work given to this component runs off the UI thread; its progress and completion events come
    ''' back to the form, where the progress bar and status labels can be updated.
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
    ''' A WinForms Timer raises Tick on the UI thread, so its handler can touch the list views
    ''' without marshalling.
    ''' </summary>
    Friend WithEvents tmrLVScroll As System.Windows.Forms.Timer
    ''' <summary>
    ''' Context menu with move up, move down and delete items.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MoveUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PutPMCIntoDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetPMCFromDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CustomizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetTitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Five columns, ColumnHeader1 to ColumnHeader5.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents CboxSel1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Three columns, ColumnHeader11 to ColumnHeader13.
    ''' </summary>
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbTitle_Lookup As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' Page setup and print dialogs sit next to the PrintSettings field, which can hold the printer
    ''' settings they work with.
    ''' </summary>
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
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents EditSelectionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel


#Region "PMC Public Definitions"
    Private Const GOODFIRMREV = "0405"
    ''' <summary>
    ''' Public and Nothing until a thread is assigned, so code outside the form can reach it.
    ''' </summary>
    Public MyThread As Thread
    ''' <summary>
    ''' Public like MyThread; it stays Nothing until something assigns an instance.
    ''' </summary>
    Public MyMillCom As MillCom.MILLENNIUMCOM

#End Region

#Region "Variable Definitions"

#Region "Windows Variable definitions"
    ''' <summary>
    ''' Created with New at field initialisation, so the tooltip object exists before any
    ''' constructor or Load code runs; WithEvents lets its events be handled with Handles clauses.
    ''' </summary>
    Private WithEvents TT1 As New CBalloonToolTip
#End Region

#Region "Module Level Variables"
    ''' <summary>
    ''' Declared without New, so it is Nothing until assigned.
    ''' </summary>
    Private MyOptions As PMCOptions
    Private MainStatus As String
    Private fluserCancel As Boolean 'Flag used to indicate terminate process requested
    ''' <summary>
    ''' Like the other Boolean flags here, it starts as False when the form is created.
    ''' </summary>
    Private fluserCancel2 As Boolean
    Private fluserStartCancel As Boolean
    Private strTask As String
    Private CurFile As String
    Private CurFilePath As String
    ''' <summary>
    ''' Created eagerly, so code can add to it without a null check.
    ''' </summary>
    Private SelItems As New ArrayList
    Private MyStatus As String
    Private NodeText As String
    Private cmbTitleText As String
    ''' <summary>
    ''' Shared, so one combo box reference is used by every instance of this form, and assigning it
    ''' from one instance changes it for all.
    ''' </summary>
    Public Shared cbox1 As ComboBox
    Private flEdit As Boolean
    ''' <summary>
    ''' Both spare ListViews are created with the form but are not placed among its shown controls
    ''' here; they can hold items apart from the visible list views.
    ''' </summary>
    Private listview1Save As New ListView
    Private listview2Save As New ListView
    ''' <summary>
    ''' Nothing until set; a column header field like this lets a sort handler tell which column
    ''' ListView1 or ListView2 was last sorted on.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader
    Private m_SortingColumn2 As ColumnHeader
    Private flSort1Started As Boolean
    Private flSort3Started As Boolean
    ''' <summary>
    ''' A ListViewItemCollection keeps its owning ListView, so this field reads and changes that
    ''' list view's items directly rather than holding a copy.
    ''' </summary>
    Private listCollection As ListView.ListViewItemCollection
    Private list1 As Boolean
    Private flRemove As Boolean
    Private fl_CatEndFound As Boolean
    Private fl_TitleFileCreated As Boolean
    ''' <summary>
    ''' Nothing until assigned; System.Drawing.Printing supplies the type name.
    ''' </summary>
    Private PrintSettings As PrinterSettings
#End Region

#End Region

End Class
