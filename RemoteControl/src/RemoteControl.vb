' Declares the designer-generated part of a Windows Forms window: table layout panels holding
' numbered buttons, ShapeEx shapes, labels, menu items for button size and layout, and a timer,
' plus fields that the rest of the partial class shares. Every control is a Friend WithEvents
' field, so handlers elsewhere in the class can attach through Handles clauses. The public
' MyMillCom and MyMillSuite fields let outside code set or read those objects. MyThread, prevmove
' and buttonDown keep state between event handlers. Dispose releases the designer's component
' container before the base form cleans up.
Imports System.Drawing.Drawing2D
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RemoteControl
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes the field a property, so handlers bound with Handles follow whatever
    ''' control is assigned to it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel2 As Global.System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button28 As Global.System.Windows.Forms.Button
    Friend WithEvents Button27 As Global.System.Windows.Forms.Button
    Friend WithEvents Button26 As Global.System.Windows.Forms.Button
    Friend WithEvents Button25 As Global.System.Windows.Forms.Button
    Friend WithEvents Button24 As Global.System.Windows.Forms.Button
    Friend WithEvents Button23 As Global.System.Windows.Forms.Button
    Friend WithEvents Button22 As Global.System.Windows.Forms.Button
    Friend WithEvents Button21 As Global.System.Windows.Forms.Button
    Friend WithEvents Button20 As Global.System.Windows.Forms.Button
    Friend WithEvents Button19 As Global.System.Windows.Forms.Button
    Friend WithEvents Button17 As Global.System.Windows.Forms.Button
    Friend WithEvents Button18 As Global.System.Windows.Forms.Button
    Friend WithEvents Button2 As Global.System.Windows.Forms.Button
    Friend WithEvents Button1 As Global.System.Windows.Forms.Button
    Friend WithEvents Button3 As Global.System.Windows.Forms.Button
    Friend WithEvents Button4 As Global.System.Windows.Forms.Button
    Friend WithEvents Button9 As Global.System.Windows.Forms.Button
    Friend WithEvents Button5 As Global.System.Windows.Forms.Button
    Friend WithEvents Button10 As Global.System.Windows.Forms.Button
    Friend WithEvents Button6 As Global.System.Windows.Forms.Button
    Friend WithEvents Button7 As Global.System.Windows.Forms.Button
    Friend WithEvents Button8 As Global.System.Windows.Forms.Button
    Friend WithEvents Button11 As Global.System.Windows.Forms.Button
    Friend WithEvents Button12 As Global.System.Windows.Forms.Button
    Friend WithEvents Button13 As Global.System.Windows.Forms.Button
    Friend WithEvents Button15 As Global.System.Windows.Forms.Button
    Friend WithEvents Button16 As Global.System.Windows.Forms.Button
    Friend WithEvents Button14 As Global.System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As Global.System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ShapeEx5 As Global.WindowsExtendedControls.ShapeEx
    Friend WithEvents ShapeEx6 As Global.WindowsExtendedControls.ShapeEx
    Friend WithEvents TableLayoutPanel4 As Global.System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As Global.System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As Global.System.Windows.Forms.Label
    Friend WithEvents Label5 As Global.System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel7 As Global.System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ShapeEx7 As Global.WindowsExtendedControls.ShapeEx
    Friend WithEvents ShapeEx8 As Global.WindowsExtendedControls.ShapeEx
    Friend WithEvents Label7 As Global.System.Windows.Forms.Label
    Friend WithEvents Label8 As Global.System.Windows.Forms.Label
    Friend WithEvents RestoreAllDefaultsToolStripMenuItem As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonSizeToolStripMenuItem As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonLayoutToolStripMenuItem As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HorizontalLayoutToolStripMenuItem As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerticalLayoutToolStripMenuItem1 As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button29 As Global.System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly.
    ''' </summary>
    Friend WithEvents Timer2 As Global.System.Windows.Forms.Timer
    Friend WithEvents Button30 As Global.System.Windows.Forms.Button

    ''' <summary>
    ''' Kept as a string so the leading zero survives, which an Integer constant would drop.
    ''' </summary>
    Const RevCode As String = "0107"


    Public MyMillCom As MillCom.MILLENNIUMCOM
    ''' <summary>
    ''' Typed as Object, so member calls on it are resolved at run time rather than checked at
    ''' compile time.
    ''' </summary>
    Public MyMillSuite As Object

    ''' <summary>
    ''' Code on this thread must not touch the form's controls directly, because Windows Forms
    ''' controls belong to the UI thread.
    ''' </summary>
    Dim MyThread As Thread

    Const Key_Buf_MAX_Length As Integer = 6

    ''' <summary>
    ''' Point is a structure, so until it is assigned it holds (0, 0) rather than Nothing.
    ''' </summary>
    Dim prevmove As Point

    Dim buttonDown As Object

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, where other managed objects
        ' must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, so the form's handle and child controls are released even
        ' when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub
End Class
