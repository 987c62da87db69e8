''' <summary>
''' A balloon tip shown under an edit box on demand, over a Windows Forms ToolTip.
''' </summary>
Public Class CBalloonToolTip
    Public Enum ttStyleEnum
        TTStandard
        TTBalloon
    End Enum

    Public Enum ttIconType
        TTNoIcon
        TTIconInfo
        TTIconWarning
        TTIconError
    End Enum

    Private _tip As ToolTip
    Private _control As Control
    Public Property Style As ttStyleEnum
    Public Property Icon As ttIconType
    Public Property Title As String = ""
    Public Property TipText As String = ""
    Public Property PopupOnDemand As Boolean

    Public Sub CreateToolTip(ByVal hwnd As Integer)
        Destroy()
        _control = Control.FromHandle(New IntPtr(hwnd))
        _tip = New ToolTip With {
            .IsBalloon = (Style = ttStyleEnum.TTBalloon),
            .ToolTipIcon = CType(Icon, ToolTipIcon),
            .ToolTipTitle = Title,
            .ShowAlways = True}
        If Not PopupOnDemand AndAlso _control IsNot Nothing Then _tip.SetToolTip(_control, TipText)
    End Sub

    Public Sub Show(ByVal x As Integer, ByVal y As Integer, ByVal hwnd As Integer)
        Dim target As Control = Control.FromHandle(New IntPtr(hwnd))
        If _tip Is Nothing OrElse target Is Nothing Then Return
        _tip.Show(TipText, target, x, y, 5000)
    End Sub

    Public Sub Destroy()
        If _tip Is Nothing Then Return
        If _control IsNot Nothing Then _tip.Hide(_control)
        _tip.Dispose()
        _tip = Nothing
        _control = Nothing
    End Sub
End Class

''' <summary>A combo box entry: the name shown (CBName) and the value it stands for (CBValue).</summary>
Public Class CBItem
    Public Sub New(ByVal name As String, ByVal value As String)
        CBName = name
        CBValue = value
    End Sub

    Public Property CBName As String
    Public Property CBValue As String

    Public Overrides Function ToString() As String
        Return CBName
    End Function
End Class

''' <summary>
''' Sorts ListView items by one column: by value when both texts are numbers, else as text.
''' list1 tells which of a form's two lists is sorted; both sort the same way.
''' </summary>
Public Class ListViewComparer
    Implements IComparer

    Private ReadOnly m_ColumnNumber As Integer
    Private ReadOnly m_SortOrder As SortOrder

    Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder, ByVal list1 As Boolean)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        If m_SortOrder = SortOrder.None Then Return 0
        Dim result As Integer
        Dim string_x As String = ColumnText(CType(x, ListViewItem))
        Dim string_y As String = ColumnText(CType(y, ListViewItem))
        If IsNumeric(string_x) AndAlso IsNumeric(string_y) Then
            result = Val(string_x).CompareTo(Val(string_y))
        Else
            result = String.Compare(string_x, string_y)
        End If
        Return If(m_SortOrder = SortOrder.Descending, -result, result)
    End Function

    Private Function ColumnText(ByVal item As ListViewItem) As String
        If item.SubItems.Count <= m_ColumnNumber Then Return ""
        Return item.SubItems(m_ColumnNumber).Text
    End Function
End Class
