Option Explicit On
Option Strict On
Imports MdiTabStrip.MdiTabStrip.SortOrder
Imports Microsoft.Win32
Imports System.IO


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Scheduler
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components are disposed only when called through Dispose, never from the finalizer,
        ' because other managed objects may already be finalized by then. The container stays
        ' Nothing when no component needed one.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose must run on both paths and last, so the window handle and child
        ' controls are released after this form's own components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Kept as a String so the leading zero survives; converting it to a number would give 405.
    ''' </summary>
    Private Const GOODFIRMREV As String = "0405"
    ''' <summary>
    ''' These arrays are declared without a size and stay Nothing until ReDim gives them one, so
    ''' index them only after that.
    ''' </summary>
    Public ZOrder() As Form
    ''' <summary>
    ''' Nothing until an instance is created, so device calls made before that will fail.
    ''' </summary>
    Public MyMillCom As MillCom.MILLENNIUMCOM
    ''' <summary>
    ''' Declared as Object, so with Option Strict On its members cannot be called late-bound; code
    ''' must cast it to a known type or use CallByName before calling anything on it.
    ''' </summary>
    Public MyMillSuite As Object                'This holds the base form of the analog suite
    Private MainStatus As String                 'Default Status Message

End Class
