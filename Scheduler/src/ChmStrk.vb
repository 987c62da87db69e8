' Declares the controls and the per-instance fields of the ChmStrk form, a Windows Forms Form
' whose class is split across partial files. The Imports line lets code in this file use Module1's
' members without qualifying them. Each control is held in a Friend WithEvents field, so handlers
' declared with Handles clauses elsewhere in the partial class attach to whatever object the field
' currently holds. The plain Dim fields after the controls hold a Scheduler, several Point values,
' Boolean flags, a Rectangle with two Integer offsets, and drawing objects. None of them is
' assigned in this file, so each starts at its type's default value.
Imports Scheduler.Module1

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ChmStrk
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new object to one detaches its
    ''' Handles-bound handlers from the old object and attaches them to the new one. Setting a field
    ''' to Nothing only detaches them. A control created in code must therefore be stored in its
    ''' field, not only in a local variable, or its Handles clauses never fire.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TableLayoutPanel places its child controls by row and column, so their Location values are
    ''' ignored. To move one of its children, change the cell it is assigned to, not its
    ''' coordinates.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' When a ComboBox has no selection, its SelectedIndex is -1 and its SelectedItem is Nothing.
    ''' Code that reads this box, or CboxLevel, must handle that case before it uses the value.
    ''' </summary>
    Friend WithEvents CBoxChmStk As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' DRight, DBot, DTop and DLeft are separate CheckBoxes, so any mix of them can be checked at
    ''' once. Checked is False until it is set or the user clicks the box.
    ''' </summary>
    Friend WithEvents DRight As System.Windows.Forms.CheckBox
    Friend WithEvents DBot As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' With AutoCheck, which is True by default, checking a RadioButton clears every other
    ''' RadioButton that has the same parent control. This applies to RadLevel and RadChmStk only if
    ''' they share a parent.
    ''' </summary>
    Friend WithEvents RadLevel As System.Windows.Forms.RadioButton
    Friend WithEvents DTop As System.Windows.Forms.CheckBox
    Friend WithEvents DLeft As System.Windows.Forms.CheckBox
    Friend WithEvents CboxLevel As System.Windows.Forms.ComboBox
    Friend WithEvents RadChmStk As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' PowerPacks shapes are not controls. A RectangleShape is drawn only while its parent is a
    ''' ShapeContainer, and the ShapeContainer is itself placed on a form or panel and paints its
    ''' shapes there.
    ''' </summary>
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    ''' <summary>
    ''' The order in which these fields are declared has no effect on which shape is drawn over
    ''' another. That order comes from the sequence of the container's Shapes collection.
    ''' </summary>
    Friend WithEvents RectangleShape36 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape3 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape4 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape5 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape6 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape7 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape8 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape9 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape10 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape11 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape12 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape13 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape14 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape15 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape16 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape17 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape18 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape19 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    ''' <summary>
    ''' The numeric suffixes are part of each identifier and nothing more. The language gives no
    ''' array over them, so code that has to visit these shapes in turn must use a collection, such
    ''' as the container's Shapes, or build its own list.
    ''' </summary>
    Friend WithEvents RectangleShape506 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape507 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape508 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape509 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape510 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape511 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape512 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape513 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape514 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape515 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape516 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape517 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape518 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape519 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape520 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape521 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape522 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape523 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape524 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape525 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape526 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape527 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape528 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape529 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape530 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape531 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape532 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape533 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape534 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape535 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape536 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape537 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape538 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape539 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape540 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape541 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape542 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape543 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape544 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape545 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape546 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape547 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape548 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape549 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape550 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape551 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape552 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape553 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape554 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape555 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape556 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape557 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape558 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape559 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape560 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape561 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape562 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape563 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape564 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape565 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape566 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape567 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape568 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape569 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape570 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape571 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape572 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape573 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape574 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape644 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape645 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape646 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape647 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape648 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape649 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape650 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape651 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape652 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape653 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape654 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape655 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape656 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape657 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape658 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape659 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape660 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape661 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape662 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape663 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape664 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape665 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape666 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape667 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape668 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape669 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape670 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape671 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape672 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    ''' <summary>
    ''' Label21 to Label32 and Label45 to Label56 are separate fields, just like the labels declared
    ''' above. Their numbering does not let code reach them by index.
    ''' </summary>
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a second grid layout, separate from TableLayoutPanel1, so its row and column
    ''' assignments are independent of the first grid's.
    ''' </summary>
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ShapeContainer fills a single parent control. Shapes meant for different panels therefore
    ''' need separate containers, and ShapeContainer2 and ShapeContainer3 are declared separately.
    ''' </summary>
    Friend WithEvents PanelCHM As System.Windows.Forms.Panel
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents rectCHM As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents PanelSTK As System.Windows.Forms.Panel
    Friend WithEvents ShapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents rectSTK As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents Label59 As System.Windows.Forms.Label

    ''' <summary>
    ''' A Dim at class level is Private to ChmStrk. The field holds Nothing until it is assigned,
    ''' and any member access on it before then throws a NullReferenceException.
    ''' </summary>
    Dim MyScheduler As Scheduler

    ''' <summary>
    ''' This flag starts as False, so any test of it before its first assignment reads False.
    ''' </summary>
    Dim blnSelMouseDown As Boolean

    ''' <summary>
    ''' Point is a structure, so each of these four fields holds its own X and Y. Assigning one to
    ''' another copies the values rather than sharing them. Each starts at (0, 0), which cannot be
    ''' told apart from a real position at the top-left corner.
    ''' </summary>
    Dim ptSelMouseDown As Point
    Dim ptSelMouseNow As Point
    Dim ptSelMouseLast As Point
    Dim ptSelMouseUp As Point

    ''' <summary>
    ''' Rectangle is also a structure, and it starts with X, Y, Width and Height all 0. A Rectangle
    ''' built from two corners must take the smaller X and Y as its origin. For example, the corners
    ''' (50, 40) and (20, 10) give X 20, Y 10, Width 30, Height 30. New Rectangle(50, 40, -30, -30)
    ''' instead has a negative size, and its Contains returns False for every point, because X plus
    ''' Width (20) is less than X (50).
    ''' </summary>
    Dim rtSel As Rectangle
    ''' <summary>
    ''' These Integer fields start at 0. A zero offset leaves a point unchanged when it is added.
    ''' </summary>
    Dim offYSel As Integer
    Dim offXSel As Integer


    ''' <summary>
    ''' This flag is separate from blnSelMouseDown, so the two can hold any combination of True and
    ''' False. It also starts as False.
    ''' </summary>
    Dim blnMovingSelectionRect As Boolean


    ''' <summary>
    ''' Bitmap and Graphics both implement IDisposable and hold GDI+ resources that are released by
    ''' Dispose. A Graphics obtained with Graphics.FromImage(b1) draws into b1, so it has to be
    ''' disposed no later than b1 is.
    ''' </summary>
    Dim b1 As Bitmap
    Dim g1 As Graphics
    ''' <summary>
    ''' PaintEventArgs is the argument type of Paint handlers, and sender2 is typed Object, which is
    ''' the sender type of those handlers. Members of an Object field are reached only through late
    ''' binding, which requires Option Strict Off, or through an explicit cast to the real type.
    ''' </summary>
    Dim esc As System.Windows.Forms.PaintEventArgs
    Dim sender2 As Object

End Class
