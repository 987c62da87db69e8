' Builds the form, keeps the two objects passed to the constructor, and restores the saved window
' state, window size and first three list column widths from application settings.
Imports System.Drawing.Printing

Partial Public Class SDTitles
    Inherits System.Windows.Forms.Form

    Dim WithEvents TT1 As New CBalloonToolTip
    Public Sub New(ByVal millcom As MillCom.MILLENNIUMCOM, ByVal msuite As Object)
        ' This call is required by the designer.
        InitializeComponent()
        MyMillCom = millcom
        MyMillSuite = msuite
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' The path is built when the form is created, so it uses the root directory set at that
    ''' moment.
    ''' </summary>
    Private FullPath As String = Globals.MyGlobals.RootFileDir & "\sdtitles.xml"
    ''' <summary>
    ''' An upper bound of 5 gives six slots, indices 0 through 5.
    ''' </summary>
    Private ButtonsArray(5) As System.Windows.Forms.Button
    Private RadioButtons(5) As System.Windows.Forms.RadioButton
    Private ActiveList As Integer = 0
    Private fl_sel As Boolean = False
    Private txtboxstr As String = ""
    Private MainStatus As String = "" ' status variable
    Private fluserCancel As Boolean = False
    Private fluserCancel2 As Boolean = False
    Private fluserStartCancel As Boolean = False
    Private strTask As String = ""
    Private PrintSettings As New PrinterSettings

#Region " Utilities"
    Public Sub Load_User_Preferences()
        Me.WindowState = My.Settings.MainWindowState
        Me.Height = My.Settings.Height
        Me.Width = My.Settings.Width

        ' ListView1 must already have at least three columns, or indexing them throws.
        ListView1.Columns(0).Width = My.Settings.L1Sel
        ListView1.Columns(1).Width = My.Settings.L1Title1
        ListView1.Columns(2).Width = My.Settings.L1Title2

    End Sub
#End Region


End Class
