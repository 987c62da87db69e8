' Edits rows of the schedule shown in the scheduler's active SchedList, a week of 672 quarter-hour
' rows. For each chosen row it writes the chosen level, the CboxChmStk value and a four-group
' selection string into sub-items 2 to 4. The form adds itself to the scheduler's shared ZOrder
' array when built, and rewrites that array on activation, on close and on Ctrl+Tab, which cycles
' focus through the forms in it. Load copies the schedule's columns, presets every combo and seeds
' the range from the schedule's current selection. Button2_Click then turns the active tab into a
' set of rows and applies the edit to each.
Imports System.Windows.Forms.Form
Public Class ChangeTimeSlot


    ''' <summary>
    ''' Owner whose ZOrder array and ActiveMdiChild are read and changed throughout; set once in the
    ''' constructor and never checked for Nothing.
    ''' </summary>
    Dim MyScheduler As Scheduler
    ''' <summary>
    ''' One balloon tooltip shared by all four selection combos; every handler that could leave it
    ''' stale calls Destroy before doing anything else.
    ''' </summary>
    Private WithEvents TT1 As New CBalloonToolTip
    ''' <summary>
    ''' The four selection combos in order, so Focus_SelBox can walk them by index; filled in Load,
    ''' so it holds Nothing until then.
    ''' </summary>
    Dim SelBoxes(3) As ComboBox
    ''' <summary>
    ''' Becomes True after the first click on the tab control and is never reset; until then _KeyUp
    ''' ignores Ctrl+Tab.
    ''' </summary>
    Dim fl_TabClicked As Boolean = False


    Sub New(ByVal mSched As Scheduler)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        MyScheduler = mSched

        ' Grows ZOrder by one and moves the old front form into the new last slot, so Me can take
        ' slot 0 without losing any entry. With an empty array, the new single slot is filled with
        ' Me.
        ReDim Preserve MyScheduler.ZOrder(MyScheduler.ZOrder.Length)
        MyScheduler.ZOrder(MyScheduler.ZOrder.Length - 1) = MyScheduler.ZOrder(0)
        MyScheduler.ZOrder(0) = Me

    End Sub
    ''' <summary>
    ''' Moves Me to slot 0 and keeps the other forms in their existing relative order. The copy
    ''' assumes Me is already in the array; if it were not, NewOrder would overflow, and the Catch
    ''' would leave ZOrder unchanged.
    ''' </summary>
    Private Sub _Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim index As Integer, NewOrder() As Form, i As Integer
        Try
            ' With only one entry there is nothing to reorder.
            If MyScheduler.ZOrder.Length > 1 Then

                'update myscheduler.ZOrder
                ReDim NewOrder(MyScheduler.ZOrder.Length - 1)
                NewOrder(0) = Me
                index = 1
                For i = 0 To MyScheduler.ZOrder.Length - 1 Step 1
                    If MyScheduler.ZOrder(i) IsNot Me Then
                        NewOrder(index) = MyScheduler.ZOrder(i)
                        index = index + 1
                    End If
                Next
                MyScheduler.ZOrder = NewOrder

                'steal the focus back from my TreeView1
                MyScheduler.ZOrder(0).Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds an array one shorter without Me, then gives focus to the new front form. If Me was
    ''' the only entry, NewOrder is empty, ZOrder(0) throws on the Focus call, and the empty Catch
    ''' absorbs it after ZOrder has already been replaced.
    ''' </summary>
    Private Sub _FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim index As Integer, NewOrder() As Form, i As Integer
        Try

            'update myscheduler.ZOrder
            ReDim NewOrder(MyScheduler.ZOrder.Length - 2)

            index = 0
            For i = 0 To MyScheduler.ZOrder.Length - 1 Step 1
                If MyScheduler.ZOrder(i) IsNot Me Then
                    NewOrder(index) = MyScheduler.ZOrder(i)
                    index = index + 1
                End If
            Next
            MyScheduler.ZOrder = NewOrder

            MyScheduler.ZOrder(0).Focus()
            'steal the focus back from my TreeView1

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Catches Ctrl+Tab before the controls see it: Keys.LButton Or Keys.Back has the same value as
    ''' Keys.Tab. &amp;H100 and &amp;H104 are the Windows key-down and system-key-down messages.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            If msg.Msg = &H100 Or msg.Msg = &H104 Then
                If keyData = (Keys.LButton Or Keys.Back Or Keys.Control) Then
                    MyScheduler.flActive = True

                    'update MyScheduler.ZOrder
                    Dim NewOrder As Form = MyScheduler.ZOrder(0)
                    ' Rotates the array left by one: the front form moves to the end and the next
                    ' form becomes the front. With three forms A,B,C the order becomes B,C,A, and
                    ' B is brought to front and focused.
                    If MyScheduler.ZOrder.Length > 1 Then

                        For i As Integer = 0 To MyScheduler.ZOrder.Length - 2 Step 1
                            MyScheduler.ZOrder(i) = MyScheduler.ZOrder(i + 1)
                        Next
                        MyScheduler.ZOrder(MyScheduler.ZOrder.Length - 1) = NewOrder
                    End If

                    MyScheduler.ZOrder(0).BringToFront()
                    MyScheduler.ZOrder(0).Focus()
                    ' Returning True marks the keystroke as handled, so the tab control never sees
                    ' it; if anything throws, the Catch falls through and the function returns
                    ' False.
                    Return True
                End If
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        Catch ex As Exception
        End Try
    End Function
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        fl_TabClicked = True
    End Sub

    ''' <summary>
    ''' Does the same left rotation as ProcessCmdKey, but on key-up, only for Ctrl+Tab, and only
    ''' after the tab control has been clicked. It also focuses the new front form without calling
    ''' BringToFront.
    ''' </summary>
    Private Sub _KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim NewOrder As Form, i As Integer
        Try
            If fl_TabClicked Then
                If e.Control Then
                    If e.KeyCode = Keys.Tab Then
                        'update MyScheduler.ZOrder
                        NewOrder = MyScheduler.ZOrder(0)
                        If MyScheduler.ZOrder.Length > 1 Then

                            For i = 0 To MyScheduler.ZOrder.Length - 2 Step 1
                                MyScheduler.ZOrder(i) = MyScheduler.ZOrder(i + 1)
                            Next
                            MyScheduler.ZOrder(MyScheduler.ZOrder.Length - 1) = NewOrder
                        End If

                        MyScheduler.ZOrder(0).Focus()
                    End If

                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps 0 to 5 to "Sun" to "Fri". Any other value, including negatives or 7 and above, returns
    ''' "Sat". Button2_Click uses it to build the day checkbox names.
    ''' </summary>
    Private Function Get_Day_of_Week(ByVal x As Integer) As String
        If x = 0 Then
            Return "Sun"
        ElseIf x = 1 Then
            Return "Mon"
        ElseIf x = 2 Then
            Return "Tue"
        ElseIf x = 3 Then
            Return "Wed"
        ElseIf x = 4 Then
            Return "Thu"
        ElseIf x = 5 Then
            Return "Fri"
        Else
            Return "Sat"
        End If
    End Function
    ''' <summary>
    ''' Inverse of Get_Day_of_Week: any string it does not recognise, including an empty one,
    ''' returns 6 (Sat).
    ''' </summary>
    Private Function Get_Day_index_of_Week(ByVal x As String) As Integer
        If x = "Sun" Then
            Return 0
        ElseIf x = "Mon" Then
            Return 1
        ElseIf x = "Tue" Then
            Return 2
        ElseIf x = "Wed" Then
            Return 3
        ElseIf x = "Thu" Then
            Return 4
        ElseIf x = "Fri" Then
            Return 5
        Else
            Return 6
        End If
    End Function
    ''' <summary>
    ''' "12" is the first hour entry, so it maps to 0; "1" to "11" map to their own value.
    ''' Convert.ToByte throws on text that is not a number from 0 to 255.
    ''' </summary>
    Private Function Get_hour_index(ByVal x As String) As Integer
        If x = "12" Then
            Return 0
        Else
            Return Convert.ToByte(x)
        End If
    End Function
    ''' <summary>
    ''' Quarter-hour index: "00", "15" and "30" map to 0 to 2, and any other text maps to 3.
    ''' </summary>
    Private Function Get_min_index(ByVal x As String) As Integer
        If x = "00" Then
            Return 0
        ElseIf x = "15" Then
            Return 1
        ElseIf x = "30" Then
            Return 2
        Else
            Return 3
        End If
    End Function
    ''' <summary>
    ''' PM is index 0 and anything else is 1. Button2_Click adds 48 slots, half a day, when a
    ''' meridiem combo is at index 0.
    ''' </summary>
    Private Function Get_meridiem_index(ByVal x As String) As Integer
        If x = "PM" Then
            Return 0
        Else
            Return 1
        End If
    End Function


    Private Sub ChangeTimeSlot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim x As System.Windows.Forms.ListViewItem, y As ListViewItem

        ' The level and CboxChmStk edits start switched off; the CheckedChanged handlers disable
        ' their combos accordingly.
        CheckBox3.Checked = False
        CheckBox4.Checked = False

        SelBoxes(0) = CboxSel1
        SelBoxes(1) = CboxSel2
        SelBoxes(2) = CboxSel3
        SelBoxes(3) = CboxSel4

        ' Clones the schedule's column headers so the copied rows shown in ListView1 line up with
        ' the schedule's own columns.
        For Each column As ColumnHeader In CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.Columns
            ListView1.Columns.Add(column.Clone)
        Next


        If CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.SelectedItems.Count > 0 Then
            Refresh_Listview()
        End If

        ' Initial SelectedIndex values. Button2_Click reads SelectedItem from CboxLevel and
        ' CboxChmStk without a null check, so these must stay in range of the designer-defined
        ' item lists.
        CboxLevel.SelectedIndex = 5
        CboxChmStk.SelectedIndex = 0
        CboxSel1.SelectedIndex = 0
        CboxSel2.SelectedIndex = 0
        CboxSel3.SelectedIndex = 0
        CboxSel4.SelectedIndex = 0

        CBoxODay.SelectedIndex = 0
        CboxOHour.SelectedIndex = 0
        CboxOMin.SelectedIndex = 0
        CBoxOMer.SelectedIndex = 0

        CboxDSHour.SelectedIndex = 0
        CboxDSMin.SelectedIndex = 0
        CboxDSMer.SelectedIndex = 0
        CboxDEHour.SelectedIndex = 0
        CboxDEMin.SelectedIndex = 0
        CboxDEMer.SelectedIndex = 0

        CboxRSDay.SelectedIndex = 0
        CboxRSHour.SelectedIndex = 0
        CBoxRSMin.SelectedIndex = 0
        ' Default range runs from Sun 12:00 AM (meridiem index 1, no +48) to Sat 11:45 PM, set
        ' below. Through Button2_Click that is start 0 and end 6*96+48+11*4+3 = 671, the whole
        ' week.
        CboxRSMer.SelectedIndex = 1

        CboxREDay.SelectedIndex = 6
        CboxREHour.SelectedIndex = 11
        CboxREMin.SelectedIndex = 3
        CboxREMer.SelectedIndex = 0

        If CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.SelectedItems.Count > 0 Then

            'get the day which was selected and preset the range start value with it
            x = CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.SelectedItems(0)
            CboxRSDay.SelectedIndex = Get_Day_index_of_Week(x.Text)
            ' The time text is parsed as hour, colon, two minute digits, a space, then the
            ' meridiem. For "3:30 PM", IndexOf(":") is 1, the hour is "3", the minutes are
            ' Substring(2,2) "30" and the meridiem is Substring(5,2) "PM". A one-digit minute
            ' field would misread.
            CboxRSHour.SelectedIndex = Get_hour_index(x.SubItems(1).Text.Substring(0, x.SubItems(1).Text.IndexOf(":")))
            CBoxRSMin.SelectedIndex = Get_min_index(x.SubItems(1).Text.Substring(x.SubItems(1).Text.IndexOf(":") + 1, 2))
            CboxRSMer.SelectedIndex = Get_meridiem_index(x.SubItems(1).Text.Substring(x.SubItems(1).Text.IndexOf(":") + 4, 2))

        End If
        'get the last day which was selected and preset the range end value with it
        If CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.SelectedItems.Count > 1 Then
            y = CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.SelectedItems(CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.SelectedItems.Count - 1)
            CboxREDay.SelectedIndex = Get_Day_index_of_Week(y.Text)
            CboxREHour.SelectedIndex = Get_hour_index(y.SubItems(1).Text.Substring(0, y.SubItems(1).Text.IndexOf(":")))
            CboxREMin.SelectedIndex = Get_min_index(y.SubItems(1).Text.Substring(y.SubItems(1).Text.IndexOf(":") + 1, 2))
            CboxREMer.SelectedIndex = Get_meridiem_index(y.SubItems(1).Text.Substring(y.SubItems(1).Text.IndexOf(":") + 4, 2))
        End If

        ' The extra "Grp9" entry is added after the SelectedIndex presets, so it never becomes the
        ' default choice.
        If MyScheduler.MyMillSuite.DeviceGrpNine <> 0 Then
            'add device grp9 to the selection boxes
            CboxSel1.Items.Add("Grp9")
            CboxSel2.Items.Add("Grp9")
            CboxSel3.Items.Add("Grp9")
            CboxSel4.Items.Add("Grp9")
        End If

        ' For these four model strings, GroupBox3 is hidden; its controls are still read by
        ' Button2_Click whatever its visibility.
        If MyScheduler.MyMillSuite.DeviceModel = "2106" Or MyScheduler.MyMillSuite.DeviceModel = "2206" Or MyScheduler.MyMillSuite.DeviceModel = "2108" Or MyScheduler.MyMillSuite.DeviceModel = "2208" Then
            GroupBox3.Visible = False
        End If

        Me.Text = Me.Text & " - " & CType(MyScheduler.ActiveMdiChild, SchedList).Text

        ' Only the remaining tabs are reachable. Button2_Click tells them apart by each page's
        ' Tag, not by position.
        TabControl1.TabPages.Remove(TabPage1)
        TabControl1.TabPages.Remove(TabPage3)
        ' Mono leaves the page that takes over from the removed selected one hidden.
        TabControl1.SelectedTab.Show()

    End Sub

    ''' <summary>
    ''' Visits every box and focuses each enabled one, so focus ends on the highest-numbered enabled
    ''' selection box. For example, with boxes 1 and 2 enabled, box 2 keeps the focus.
    ''' </summary>
    Private Sub Focus_SelBox()
        Dim i As Integer
        Try
            For i = 0 To 3
                If SelBoxes(i).Enabled Then
                    SelBoxes(i).Focus()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Accepts digits, backspace and Enter as typed. Character 22 is Ctrl+V and is handled as a
    ''' paste. Everything else is swallowed and a balloon tip explains why. The calls on sender are
    ''' late-bound, so this handler relies on Option Strict Off.
    ''' </summary>
    Private Sub CboxSel1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CboxSel1.KeyPress, CboxSel2.KeyPress, CboxSel3.KeyPress, CboxSel4.KeyPress
        Dim fl_not_acceptable As Boolean = False
        Dim pastelength, pastestart As Integer, temp As String
        TT1.Destroy()
        If Not Char.IsNumber(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then
            Select Case Asc(e.KeyChar)
                Case Keys.Enter

                Case 22
                    If My.Computer.Clipboard.ContainsText = True Then
                        temp = My.Computer.Clipboard.GetText
                        pastelength = sender.SelectedText.Length
                        If IsNumeric(temp) Then
                            'do not allow the user to paste text that would exceed the max length
                            If sender.text.length + temp.Length - pastelength < 5 Then
                                'deal with inserting the text into text at the insertion point if any.
                                pastestart = sender.SelectionStart
                                sender.Text = sender.Text.Remove(pastestart, pastelength)
                                sender.Text = sender.Text.Insert(pastestart, temp)
                                sender.SelectionStart = sender.Text.Length
                            End If
                        End If
                        ' Whenever the clipboard has text, the Ctrl+V character is swallowed,
                        ' whether or not the paste was applied. With no clipboard text the key
                        ' passes through untouched.
                        e.KeyChar = Chr(0)
                        Exit Sub
                    End If
                    fl_not_acceptable = False
                Case Else
                    fl_not_acceptable = True
            End Select
        End If
        If fl_not_acceptable Then

            e.KeyChar = Chr(0)
            ' A full box gets no tooltip; the rejected key is still discarded.
            If sender.Text.Length = sender.MaxLength Then
                Exit Sub
            End If
            TT1.Style = CBalloonToolTip.ttStyleEnum.TTBalloon
            TT1.Icon = CBalloonToolTip.ttIconType.TTIconError
            ' Only reached while fl_not_acceptable is True, so the title is always "Unacceptable
            ' Character".
            TT1.Title = CType(IIf(fl_not_acceptable, "Unacceptable Character", "Blank Password"), String)
            TT1.TipText = "You can only type a number here."
            TT1.PopupOnDemand = True
            TT1.CreateToolTip(sender.Handle.ToInt32)

            ' Places the balloon roughly under the caret: about 6 pixels per character, just above
            ' the combo's bottom edge.
            TT1.Show(sender.SelectionStart * 6, sender.Height - 5, sender.Handle.ToInt32)

        End If
    End Sub

    Private Sub CboxSel1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboxSel1.LostFocus, CboxSel2.LostFocus, CboxSel3.LostFocus, CboxSel4.LostFocus
        TT1.Destroy()
    End Sub

    Private Sub CboxSel1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboxSel1.Move, CboxSel2.Move, CboxSel3.Move, CboxSel4.Move
        TT1.Destroy()
    End Sub

    Private Sub _MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        TT1.Destroy()
    End Sub

    Private Sub _MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        TT1.Destroy()
    End Sub

    Private Sub _Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        TT1.Destroy()
    End Sub

    ''' <summary>
    ''' Also runs on EnabledChanged, so enabling or disabling box 1 re-checks the chain. Box 2
    ''' unlocks only when box 1 is enabled and exactly full. Clearing and disabling the later boxes
    ''' fires their own handlers, so the lock spreads down the chain.
    ''' </summary>
    Private Sub CboxSel1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboxSel1.TextChanged, CboxSel1.EnabledChanged

        If CboxSel1.Enabled And CboxSel1.Text.Length = CboxSel1.MaxLength Then
            CboxSel2.Enabled = True
            Focus_SelBox()
        Else
            CboxSel2.Text = ""
            CboxSel3.Text = ""
            CboxSel4.Text = ""
            CboxSel2.Enabled = False
            CboxSel3.Enabled = False
            CboxSel4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule one step later. Setting CboxSel2.Enabled from the handler above lands here through
    ''' EnabledChanged, so an already-full box 2 immediately unlocks box 3.
    ''' </summary>
    Private Sub CboxSel2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboxSel2.TextChanged, CboxSel2.EnabledChanged
        If CboxSel2.Enabled And CboxSel2.Text.Length = CboxSel2.MaxLength Then
            CboxSel3.Enabled = True
            Focus_SelBox()
        Else
            CboxSel3.Text = ""
            CboxSel4.Text = ""
            CboxSel3.Enabled = False
            CboxSel4.Enabled = False
        End If
    End Sub

    Private Sub CboxSel3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboxSel3.TextChanged, CboxSel3.EnabledChanged
        ' Compares against CboxSel1's MaxLength rather than CboxSel3's own.
        If CboxSel3.Enabled And CboxSel3.Text.Length = CboxSel1.MaxLength Then
            CboxSel4.Enabled = True
            Focus_SelBox()
        Else
            CboxSel4.Text = ""
            CboxSel4.Enabled = False
        End If
    End Sub
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CboxLevel.Enabled = True
        Else
            CboxLevel.Enabled = False
        End If

    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            CboxChmStk.Enabled = True
        Else
            CboxChmStk.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Enabling box 1 fires its EnabledChanged handler, which unlocks the following boxes that are
    ''' already full.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            CboxSel1.Enabled = True
            Focus_SelBox()
        Else
            CboxSel1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the edit. NewTree holds the level text, the CboxChmStk text and the selection
    ''' string; the active tab's Tag decides which schedule rows receive it. Row index z = day*96 +
    ''' 48 if PM + hour index*4 + minute index. For Tue 3:30 PM, with hour index 3 and minute index
    ''' 2: 192+48+12+2 = 254.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim x As Object, z As Integer = 0, d As Boolean = False
        Dim start_pt As Integer, end_pt As Integer = 0, range As Boolean = False
        Dim Day As ComboBox = Nothing, Hr As ComboBox = Nothing, Qrte As ComboBox = Nothing, egrp_Btn2 As ComboBox = Nothing
        Dim egrp_btn1 As ComboBox = Nothing, egrp_Btn3 As ComboBox = Nothing, sel_Btn3 As ComboBox = Nothing, sel_Btn4 As ComboBox = Nothing
        Dim TopBox As CheckBox = Nothing, BotBox As CheckBox = Nothing, LeftBox As CheckBox = Nothing, RightBox As CheckBox = Nothing
        Dim NewTree As String()
        Dim flTop As Boolean = True, flLeft As Boolean = True, flBot As Boolean = True, flRight As Boolean = True
        Dim level_q, stk_q, sel1_q As Boolean

        'initialize three boolean variables to return first value due to text changed event, not entirely sure
        'that turning off the events is correct, or why they are being triggered in the function
        level_q = CheckBox3.Checked
        stk_q = CheckBox4.Checked
        sel1_q = CheckBox5.Checked

        ' SelectedItem is read without a null check, so both combos must have a selection even
        ' when their edits are switched off.
        NewTree = New String() {CboxLevel.SelectedItem.ToString.Trim, CboxChmStk.SelectedItem.ToString.Trim, Nothing}

        ' Builds four groups, each followed by a space. A box that is short or disabled yields
        ' "0000". For example, box 1 "1234", box 2 "56", box 3 disabled gives "1234 0000 0000 0000
        ' ". Box 1 is read whether or not it is enabled.
        If CboxSel1.Text.Trim.Length = 4 Then
            NewTree(2) = CboxSel1.Text.Trim & " "
        Else
            NewTree(2) = "0000 "
        End If
        If CboxSel2.Enabled = True Then
            If CboxSel2.Text.Trim.Length = 4 Then
                NewTree(2) = NewTree(2) & CboxSel2.Text.Trim & " "
            Else
                NewTree(2) = NewTree(2) & "0000 "
            End If
        Else
            NewTree(2) = NewTree(2) & "0000 "
        End If
        If CboxSel3.Enabled = True Then
            If CboxSel3.Text.Trim.Length = 4 Then
                NewTree(2) = NewTree(2) & CboxSel3.Text.Trim & " "
            Else
                NewTree(2) = NewTree(2) & "0000 "
            End If
        Else
            NewTree(2) = NewTree(2) & "0000 "
        End If
        If CboxSel4.Enabled = True Then
            If CboxSel4.Text.Trim.Length = 4 Then
                NewTree(2) = NewTree(2) & CboxSel4.Text.Trim & " "
            Else
                NewTree(2) = NewTree(2) & "0000 "
            End If
        Else
            NewTree(2) = NewTree(2) & "0000 "
        End If


        ' Each copied row's SubItems(1).Tag is converted to an index into the schedule's
        ' ListView1. The copy gets the same column edits, so both views agree.
        If TabControl1.SelectedTab.Tag = "Selected" Then
            For Each listviewitem1 As ListViewItem In ListView1.Items
                Dim tmpString As String, item2 As ListViewItem
                tmpString = CType(listviewitem1.SubItems(1).Tag, String)
                item2 = CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.Items(Convert.ToUInt16(listviewitem1.SubItems(1).Tag))

                Dim flTimeOk As Boolean = False
                ' flTop, flLeft, flBot and flRight are still True here because only the Range
                ' branch changes them, so any row ending in :00, :15, :30 or :45 passes. The colon
                ' offset comes from the copied row's text but is applied to the schedule row's
                ' text.
                If item2.SubItems(1).Text.Substring(listviewitem1.SubItems(1).Text.IndexOf(":") + 1, 2) = "00" AndAlso flTop <> False Then
                    flTimeOk = True
                ElseIf item2.SubItems(1).Text.Substring(listviewitem1.SubItems(1).Text.IndexOf(":") + 1, 2) = "15" AndAlso flLeft <> False Then
                    flTimeOk = True
                ElseIf item2.SubItems(1).Text.Substring(listviewitem1.SubItems(1).Text.IndexOf(":") + 1, 2) = "30" AndAlso flBot <> False Then
                    flTimeOk = True
                ElseIf item2.SubItems(1).Text.Substring(listviewitem1.SubItems(1).Text.IndexOf(":") + 1, 2) = "45" Then
                    If flRight = True Then
                        flTimeOk = True
                    End If
                End If


                If flTimeOk Then
                    Set_Current_Tab_as_Changed()
                    item2.EnsureVisible()
                    item2.Selected = True

                    If level_q = True Then
                        item2.SubItems(2).Text = NewTree(0)
                        listviewitem1.SubItems(2).Text = NewTree(0)
                    End If
                    If stk_q = True Then
                        item2.SubItems(3).Text = NewTree(1)
                        listviewitem1.SubItems(3).Text = NewTree(1)
                    End If
                    If sel1_q = True Then
                        item2.SubItems(4).Text = NewTree(2)
                        listviewitem1.SubItems(4).Text = NewTree(2)
                    End If
                End If
            Next

        ElseIf TabControl1.SelectedTab.Tag = "Daily" Then
            ' The daily start uses only the DS combos. For 9:15 AM: no +48, hour index 9 gives 36,
            ' minute index 1 gives 37; on Wednesday (x=3) the row is 37+3*96 = 325.
            start_pt = 0

            Hr = CboxDSHour
            Qrte = CboxDSMin
            egrp_Btn2 = CboxDSMer
            If egrp_Btn2.SelectedIndex = 0 Then
                start_pt = 48
            End If
            start_pt = start_pt + (Hr.SelectedIndex * 4)
            start_pt = start_pt + Qrte.SelectedIndex
            x = 0
            Do
                Dim id As String
                Dim DayChk As Object
                id = "D"
                id = id & Get_Day_of_Week(x)
                ' Looks up the day checkbox by name, such as "DMon", and uses late binding for Tag
                ' and Checked. An unchecked day sets d so that day is skipped.
                DayChk = TableLayoutPanel5.Controls(id)

                If DayChk.Tag = Get_Day_of_Week(x) Then
                    If DayChk.Checked Then
                        z = start_pt + (x * 96)
                    Else
                        d = True
                    End If
                End If

                Dim flTimeOk As Boolean = False

                ' Exactly one row per checked day is edited, the start time on that day. d is
                ' reset at the end of each pass so the next day is tested afresh.
                If d = False Then
                    Dim item2 As ListViewItem = CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.Items(z)
                    Dim flTop_OK As Boolean = False

                    If item2.SubItems(1).Text.Substring(item2.SubItems(1).Text.IndexOf(":") + 1, 2) = "00" Then
                        flTop_OK = True
                    ElseIf item2.SubItems(1).Text.Substring(item2.SubItems(1).Text.IndexOf(":") + 1, 2) = "15" Then
                        flTop_OK = True
                    ElseIf item2.SubItems(1).Text.Substring(item2.SubItems(1).Text.IndexOf(":") + 1, 2) = "30" Then
                        flTop_OK = True
                    ElseIf item2.SubItems(1).Text.Substring(item2.SubItems(1).Text.IndexOf(":") + 1, 2) = "45" Then
                        flTop_OK = True
                    End If

                    If flTop_OK Then
                        Set_Current_Tab_as_Changed()
                        item2.EnsureVisible()
                        item2.Selected = True

                        If level_q = True Then
                            item2.SubItems(2).Text = NewTree(0)
                        End If
                        If stk_q = True Then
                            item2.SubItems(3).Text = NewTree(1)
                        End If
                        If sel1_q = True Then
                            item2.SubItems(4).Text = NewTree(2)
                        End If
                    End If
                    item2.EnsureVisible()
                End If
                x = x + 1
                d = False
            Loop While x < 7
        Else
            If TabControl1.SelectedTab.Tag = "One" Then
                Day = CBoxODay
                Hr = CboxOHour
                Qrte = CboxOMin
                egrp_Btn2 = CBoxOMer
            ElseIf TabControl1.SelectedTab.Tag = "Range" Then
                range = True
                Day = CboxRSDay
                Hr = CboxRSHour
                Qrte = CBoxRSMin
                egrp_Btn2 = CboxRSMer
                egrp_btn1 = CboxREDay
                egrp_Btn3 = CboxREHour
                sel_Btn3 = CboxREMin
                sel_Btn4 = CboxREMer
                TopBox = RTop
                BotBox = RBot
                LeftBox = RLeft
                RightBox = RRight
            End If


            ' z is still 0 here, so it becomes the start row built from the Day, meridiem, hour
            ' and minute combos of the chosen tab.
            z = z + (Day.SelectedIndex * 96)
            If egrp_Btn2.SelectedIndex = 0 Then
                z = z + 48
            End If
            z = z + (Hr.SelectedIndex * 4)
            z = z + Qrte.SelectedIndex

            ' On the One tab the end equals the start, so the loop below edits exactly one row.
            If range = False Then
                end_pt = z
            Else
                end_pt = end_pt + (egrp_btn1.SelectedIndex * 96)
                If sel_Btn4.SelectedIndex = 0 Then
                    end_pt = end_pt + 48
                End If
                end_pt = end_pt + (egrp_Btn3.SelectedIndex * 4)
                end_pt = end_pt + sel_Btn3.SelectedIndex
                ' On the Range tab the four checkboxes filter by minute: RTop for :00, RLeft for
                ' :15, RBot for :30 and RRight for :45.
                flTop = TopBox.Checked
                flLeft = LeftBox.Checked
                flBot = BotBox.Checked
                flRight = RightBox.Checked
            End If


            ' Walks forward from start to end inclusive and wraps from row 671 to 0. For example,
            ' from Sat 11:00 PM (668) to Sun 12:15 AM (1) it visits 668 to 671, then 0 and 1: six
            ' rows. An end before the start wraps across the week.
            Do Until d
                Dim item2 As ListViewItem = CType(MyScheduler.ActiveMdiChild, SchedList).ListView1.Items(z)
                Dim flTimeOk As Boolean = False

                If item2.SubItems(1).Text.Substring(item2.SubItems(1).Text.IndexOf(":") + 1, 2) = "00" AndAlso flTop <> False Then
                    flTimeOk = True
                ElseIf item2.SubItems(1).Text.Substring(item2.SubItems(1).Text.IndexOf(":") + 1, 2) = "15" AndAlso flLeft <> False Then
                    flTimeOk = True
                ElseIf item2.SubItems(1).Text.Substring(item2.SubItems(1).Text.IndexOf(":") + 1, 2) = "30" AndAlso flBot <> False Then
                    flTimeOk = True
                ElseIf item2.SubItems(1).Text.Substring(item2.SubItems(1).Text.IndexOf(":") + 1, 2) = "45" Then
                    If flRight = True Then
                        flTimeOk = True
                    End If
                End If


                If flTimeOk Then
                    Set_Current_Tab_as_Changed()
                    item2.EnsureVisible()
                    item2.Selected = True

                    If level_q = True Then
                        item2.SubItems(2).Text = NewTree(0)
                    End If
                    If stk_q = True Then
                        item2.SubItems(3).Text = NewTree(1)
                    End If
                    If sel1_q = True Then
                        item2.SubItems(4).Text = NewTree(2)
                    End If
                End If

                ' The end test comes before the increment, so end_pt itself is processed. An
                ' end_pt outside 0 to 671 would never match, and the loop would cycle forever.
                If z = end_pt Then
                    d = True
                    Exit Do
                End If
                z = z + 1
                If z = 672 Then z = 0
            Loop
        End If
        ' Runs after every branch, including when no row passed the filters.
        CType(MyScheduler.ActiveMdiChild, SchedList).View_Checked()
    End Sub
    ''' <summary>
    ''' Appends a single "*" to the schedule's title; the EndsWith check keeps repeated edits from
    ''' stacking asterisks.
    ''' </summary>
    Private Sub Set_Current_Tab_as_Changed()
        If CType(MyScheduler.ActiveMdiChild, SchedList).Text.EndsWith("*") = False Then
            CType(MyScheduler.ActiveMdiChild, SchedList).Text = CType(MyScheduler.ActiveMdiChild, SchedList).Text & "*"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the copy from the rows selected in the schedule's ListView2, using Copy_Item for
    ''' each. Unlike Load, which appends to the title, this replaces the whole title.
    ''' </summary>
    Public Sub Refresh_Listview()
        Try
            ListView1.Items.Clear()
            ' This copies the schedule's selected rows from its ListView2. Errors are
            ' swallowed, for example when there is no active schedule.
            If CType(MyScheduler.ActiveMdiChild, SchedList).ListView2.SelectedItems.Count > 0 Then
                For Each Timeslot As ListViewItem In CType(MyScheduler.ActiveMdiChild, SchedList).ListView2.SelectedItems
                    ListView1.Items.Add(Copy_Item(Timeslot))
                Next
            End If
            Me.Text = "Change Timeslots - " & CType(MyScheduler.ActiveMdiChild, SchedList).Text
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Entering the Selected tab always reloads the copy, so it reflects the schedule's current
    ''' selection before Button2_Click uses it.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Tag = "Selected" Then
            Refresh_Listview()
        End If
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        Refresh_Listview()
    End Sub


    ''' <summary>
    ''' Keeps the copied list free of selection. Each deselection raises this event again, so
    ''' several selected rows are cleared one per event until none remain.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count > 0 Then
            ListView1.SelectedItems(0).Selected = False
        End If
    End Sub


    ''' <summary>
    ''' Checks every day, so the Daily edit hits the start time on all seven days.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DSun.Checked = True
        DMon.Checked = True
        DTue.Checked = True
        DWed.Checked = True
        DThu.Checked = True
        DFri.Checked = True
        DSat.Checked = True
    End Sub

    ''' <summary>
    ''' Weekdays only: Monday to Friday checked, Sunday and Saturday cleared.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DSun.Checked = False
        DMon.Checked = True
        DTue.Checked = True
        DWed.Checked = True
        DThu.Checked = True
        DFri.Checked = True
        DSat.Checked = False
    End Sub

    ''' <summary>
    ''' Clears every day; the Daily edit then changes no rows.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        DSun.Checked = False
        DMon.Checked = False
        DTue.Checked = False
        DWed.Checked = False
        DThu.Checked = False
        DFri.Checked = False
        DSat.Checked = False
    End Sub
End Class
