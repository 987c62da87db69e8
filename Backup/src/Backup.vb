' Declares the main backup window as a Windows Forms form, listing its menu, dialog, status,
' layout, check box, radio button, label, progress bar and background worker controls as
' event-bound fields next to the form's own state fields. The constructor builds the controls
' through InitializeComponent and then sizes four per-option arrays to eight slots each. Every
' field here starts at its type's default (Nothing, False or zero) until code assigns it. Dispose
' releases the designer's components container before the base form's teardown.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Backup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the designer-created components that need disposal; Dispose only touches it when it is
    ''' not Nothing, so a form with no such components still tears down without error.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handler methods bind through Handles clauses; assigning a new control
    ''' instance to one of these fields moves those handlers onto the new instance.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTopicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutBackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so work started here must not touch controls directly;
    ''' ProgressChanged and RunWorkerCompleted are raised back on the thread that called
    ''' RunWorkerAsync when it is the UI thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusAll As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusMode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' A ProgressBar throws ArgumentOutOfRangeException if Value is set outside Minimum through
    ''' Maximum, so any code driving these bars must clamp its value first.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

#Region "Constants and variables"

    ''' <summary>
    ''' Dim at class level makes this field Private; it starts False.
    ''' </summary>
    Dim RecordOption As Boolean
    ''' <summary>
    ''' These two-dimensional arrays stay Nothing until some code ReDims them; the constructor does
    ''' not size them, so indexing one first throws NullReferenceException.
    ''' </summary>
    Public asch(,) As Integer
    Public aset(,) As Integer
    Public arec(,) As Integer
    ''' <summary>
    ''' Early-bound against the MillCom type library, so member names are checked at compile time;
    ''' it is Nothing until assigned.
    ''' </summary>
    Public MyMillCom As MillCom.MILLENNIUMCOM
    ''' <summary>
    ''' Declared As Object, so calls through it are late-bound: member names and argument types are
    ''' resolved only at run time and a mismatch raises an error then, not at compile time.
    ''' </summary>
    Public MyMillSuite As Object
    ''' <summary>
    ''' Sized to eight slots by the constructor, but each slot stays Nothing until a CheckBox is
    ''' stored in it, so loops over it must check each entry before use.
    ''' </summary>
    Public chkBackup() As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The constructor sizes these three Boolean arrays to eight elements each, all False; ReDim
    ''' without Preserve would discard their contents if it ran again.
    ''' </summary>
    Private chkRestoreFlgs() As Boolean
    Private RestoreChecked() As Boolean
    Private BackupChecked() As Boolean
    Private BackupFile As String
    Public BackupFilePath As String
    Public defFile As String
    ''' <summary>
    ''' Starts False until code sets it.
    ''' </summary>
    Public OldBackupFile As Boolean

    ''' <summary>
    ''' These strings start as Nothing, not an empty string, so string methods called on them before
    ''' assignment throw.
    ''' </summary>
    Private MainStatus As String
    ''' <summary>
    ''' The four cancel and start flags are independent Booleans that all start False; nothing here
    ''' ties them together, so each one must be set and cleared by the code that uses it.
    ''' </summary>
    Private fluserCancel As Boolean
    Private fluserCancel2 As Boolean
    Private fluserCancel3 As Boolean
    Private fluserStartCancel As Boolean
    Private strTask As String
    ''' <summary>
    ''' These remaining flags also start False.
    ''' </summary>
    Private flStart As Boolean
    Private tRevision As String
    Private flMillSetup As Boolean
    Private MillSetupDir As String
    Private flSaving2200 As Boolean
    Private flClone As Boolean
    Private flChecked As Boolean

#End Region

#Region "Initializing"

    ''' <summary>
    ''' InitializeComponent must run before any use of the control fields, since they stay Nothing
    ''' until it creates them; the arrays are sized after it and touch no controls.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' VB ReDim takes the upper bound, not the length: ReDim chkBackup(7) gives indices 0
        ' through 7, so Length is 8, and index 8 throws IndexOutOfRangeException.
        ReDim chkBackup(7)
        ReDim chkRestoreFlgs(7)
        ReDim RestoreChecked(7)
        ReDim BackupChecked(7)
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method; disposing is True for an
    ''' explicit Dispose call and False when run from finalization, where the managed components
    ''' must be left alone.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the form's own window handle and controls are
        ' released even when there is no components container.
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' A second group of control fields, declared WithEvents like the first so handlers can bind to
    ''' them with Handles clauses.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAll As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DevFF As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel26 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DevD As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DevR As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DevT As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DevV As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DevL As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DevRF As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DevM As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel17 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel18 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel19 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel20 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel21 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel22 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel23 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel24 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' These three radio buttons act as one exclusive choice only if they share a parent container,
    ''' since Windows Forms groups radio buttons by parent.
    ''' </summary>
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel25 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This third bar has the same Minimum-to-Maximum limit on Value as the first two.
    ''' </summary>
    Friend WithEvents ProgressBar3 As System.Windows.Forms.ProgressBar
    Friend WithEvents TableLayoutPanel27 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DevS As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button

End Class
