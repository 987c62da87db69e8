' Builds a list of selections, each with a tempo, a transposition and a title, and keeps it in an
' XML file with the .ctt extension. Each added entry also carries byte-encoded copies of its
' values in the ListView item Tags. The title bar's trailing "*" is the only dirty flag:
' File_Changed sets it, File_Saved clears it, and the close, new and save paths read it through
' File_Has_Changed. Both lists can be printed or previewed, and their column headers cycle through
' ascending, descending and original order. Original order comes from a backup list that is filled
' on the first sort after a reset and tracked by flSort1Started or flSort3Started.
Imports System.IO
Imports System.Threading
Imports System.Xml
Imports MillCom
Imports common
Imports Globals

Partial Public Class TempoTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When BackgroundWorker1 is busy, the close is cancelled whichever way the user answers, so
    ''' the form stays open. The answers differ only in whether fluserCancel is set. When the worker
    ''' is idle, any unsaved changes are offered for saving before the preferences are stored.
    ''' </summary>
    Private Sub TempoTrans_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim response As DialogResult

        If BackgroundWorker1.IsBusy Then
            response = MsgBox("The Program is busy..." & vbCr & _
                "Exiting like this could lead to lost or corrupt data and is not recommended!" & vbCrLf & vbCrLf & _
                "Press Yes to cancel current operation" & vbCrLf & vbCrLf & _
                "Press No to continue" & vbCrLf & vbCrLf, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)
            If response = DialogResult.No Then      ' Close canceled. It either cancels or goes to Application
                e.Cancel = True
                Exit Sub
            ElseIf response = DialogResult.Yes Then
                response = MsgBox("Are you sure you want to cancel..." & strTask, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Management Suite")
                If response = DialogResult.No Then      ' Close canceled. It either cancels or goes to Application
                    ' A No at the confirmation prompt clears fluserCancel, and a Yes sets it. The
                    ' close is cancelled in both cases, so the window remains open.
                    fluserCancel = False
                    e.Cancel = True
                    Exit Sub
                Else
                    fluserCancel = True
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        ' A Yes whose save fails, or a Cancel, keeps the form open. A No drops the changes and
        ' lets the close go ahead.
        If File_Has_Changed() Then
            response = MessageBox.Show("File has changed..." & vbCrLf & vbCrLf & CurFilePath & CurFile & vbCrLf & vbCrLf & "Do you want to save the file?", _
                "File has changed...", _
                MessageBoxButtons.YesNoCancel, _
                MessageBoxIcon.Information)
            If response = DialogResult.Yes Then
                If Save_or_SaveAs() = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf response = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        Save_User_Preferences()
        StatusAll.Text = "Canceling All"
        ' Messages are pumped while waiting so the worker's completion and progress events, which
        ' run on the UI thread, can still be handled. Without this the loop could block them.
        If BackgroundWorker1.IsBusy Then
            Stop_BackWorker()
            Do Until Not BackgroundWorker1.IsBusy
                My.Application.DoEvents()
            Loop
        End If
        ' The device error flag is cleared on the way out.
        MyMillCom.ErrorFlag = False
    End Sub
    ''' <summary>
    ''' Keeps asking the device for normal mode and refreshing its status until DeviceMode reads
    ''' "Normal" or ErrorFlag is set. There is no time limit, so it waits as long as neither
    ''' happens.
    ''' </summary>
    Private Sub Normal_Mode()

waitnormal:
        StatusAll.Text = "Waiting for normal mode..."
        Do Until MyMillCom.DeviceMode = "Normal" Or MyMillCom.ErrorFlag = True  ' wait for scheduler mode to change
            My.Application.DoEvents()
            MyMillCom.Put_Device_Normal()
            MyMillCom.Set_Device_Status()
        Loop
        Thread.Sleep(1000)      ' to make sure the cycle has stabilized after going normal
        MyMillCom.Set_Device_Status()
        ' After the one-second settle, the status is read once more. If the device has dropped
        ' back to "Slave" with no error, the whole wait starts over from the label.
        If MyMillCom.DeviceMode = "Slave" And MyMillCom.ErrorFlag = False Then GoTo waitnormal ' Sometimes after going normal mode it bounces into slave mode. Make sure it stays in Normal.
    End Sub

    ''' <summary>
    ''' Closes the most recent ChngTempo window. Any exception is swallowed, including the one
    ''' raised when Button2 was never clicked and MyChngTempo is still Nothing.
    ''' </summary>
    Private Sub TempoTrans_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            MyChngTempo.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' charOK ends up True for a rejected key. Digits, Backspace (8) and Enter (13, the empty Case)
    ''' leave it False and pass through. Every other key is blanked and triggers an error balloon.
    ''' </summary>
    Private Sub CboxSel1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CboxSel1.KeyPress

        Dim charOK As Boolean

        charOK = False
        ' Any earlier balloon is removed first, so only one tip is ever attached to the box.
        TT1.Destroy()
        If Not Char.IsNumber(e.KeyChar) And Asc(e.KeyChar) <> 8 Then  ' allow number from 0 to 9 and Backspace
            Select Case Asc(e.KeyChar)
                Case 13
                Case Else
                    charOK = True
            End Select
        End If
        If charOK = True Then
            e.KeyChar = ""
            ' When the box is already at MaxLength, the key is still blanked but no balloon is
            ' shown.
            If sender.Text.Length = sender.MaxLength Then Exit Sub
            TT1.Style = CBalloonToolTip.ttStyleEnum.TTBalloon
            TT1.Icon = CBalloonToolTip.ttIconType.TTIconError
            ' The condition is the constant False, so the title is always "Unacceptable
            ' Character".
            TT1.Title = IIf(False, "Blank Password", "Unacceptable Character")
            TT1.TipText = "You can only type a number here."
            TT1.PopupOnDemand = True
            TT1.CreateToolTip(sender.Handle.ToInt32())
            ' The balloon sits roughly under the caret: x is the caret index times 6 pixels, and y
            ' is 5 pixels above the control's bottom edge.
            TT1.Show(sender.SelectionStart * 6, sender.Height - 5, sender.Handle.ToInt32())
        End If

    End Sub

    ''' <summary>
    ''' The balloon is tied to a screen position, so it is destroyed whenever the box loses focus or
    ''' the box or form moves.
    ''' </summary>
    Private Sub CboxSel1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboxSel1.LostFocus
        TT1.Destroy()
    End Sub

    Private Sub CboxSel1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboxSel1.Move
        TT1.Destroy()
    End Sub

    Private Sub TempoTrans_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        TT1.Destroy()
    End Sub

    ''' <summary>
    ''' Collects the four column texts (selection, tempo label, transposition, title) and refuses a
    ''' selection that is already in ListView1. The existing first column is trimmed before
    ''' comparing, but the new text is not. Any exception here is swallowed without a message.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim str(3) As String

        Try
            str(0) = CboxSel1.Text.ToString
            str(1) = Label1.Text
            str(2) = NumericUpDown1.Value.ToString
            str(3) = TextBox1.Text
            ' Here we must make sure the selection is not already in the list 
            ' If it is already there then don't let it be added again
            For Each Item As ListViewItem In ListView1.Items
                If Item.SubItems.Item(0).Text.ToString.Trim = str(0) Then
                    MessageBox.Show("Selection already added to list!  A selection can only be added once.", _
                        "Selection already added!", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next
            Add_Item_to_List(str)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' A new ChngTempo is created on each click, owned by this form. MyChngTempo keeps only the
        ' latest one, and that is the one FormClosed closes.
        MyChngTempo = New ChngTempo(Me)
        MyChngTempo.Show(Me)
    End Sub

    ''' <summary>
    ''' Validates the selection, then attaches encoded bytes to the first three subitems' Tags
    ''' before adding the row. Conversion errors, such as a non-digit in the first four characters,
    ''' are caught and shown as a message box, and then no row is added.
    ''' </summary>
    Private Sub Add_Item_to_List(ByVal str() As String)
        Try
            'Here is were is is decided to say OK or delete the string.
            If CboxSel1.Text.ToString.Length < 4 Then
                MessageBox.Show("Selection not valid!", _
                    "Selection not valid!", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim itm As New ListViewItem(str)
            ' Example: "1234" becomes Bin_to_BCD(12) & Bin_to_BCD(34), which is the two characters
            ' &H12 and &H34.
            itm.SubItems.Item(0).Tag = Bin_to_BCD(Convert.ToByte(CboxSel1.Text.ToString.Substring(0, 2))) + Bin_to_BCD(Convert.ToByte(CboxSel1.Text.ToString.Substring(2, 2)))
            ' Val reads the label's number with its last character dropped. Example: a value of 10
            ' gives 60560 + 500 = 61060, and HByte and LByte then split that into two characters.
            Dim tempoVal As Int32 = 60560 + (Val(Label1.Text.Substring(0, Label1.Text.Length - 1)) * 50)
            itm.SubItems.Item(1).Tag = Chr(HByte(tempoVal)) + Chr(LByte(tempoVal))
            Dim x As Int32
            x = Convert.ToInt32(NumericUpDown1.Value)
            Dim y As Integer = x
            ' Negative shifts become their one-byte two's complement: 255 + (x + 1) = 256 + x. So
            ' -1 gives 255 and -12 gives 244, while 0 and positive values are kept as they are.
            If x < 0 Then
                y = 255 + (x + 1)  ' Needed this to make the tempo negative shift correctly
            Else
                y = x
            End If
            itm.SubItems.Item(2).Tag = Chr(y)
            ListView1.Items.Add(itm)
            ' The new row is marked as unsaved and scrolled into view.
            File_Changed()
            ListView1.Items(ListView1.Items.Count - 1).EnsureVisible()
            ' A selection not yet in the combo box's source list is appended. DataSource is set to
            ' Nothing first so the combo re-reads the list, because assigning the same list object
            ' again would not refresh it. Rebinding moves the selection, so the new entry is
            ' selected again.
            If Not SelItems Is Nothing Then
                If Not SelItems.Contains(CboxSel1.Text.ToString) Then
                    Dim s As String
                    s = CboxSel1.Text.ToString
                    SelItems.Add(s)
                    CboxSel1.DataSource = Nothing
                    CboxSel1.DataSource = SelItems
                    CboxSel1.SelectedItem = s
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Packs a two-digit value into one packed-BCD character: the tens digit goes in the high
    ''' nibble and the ones digit in the low nibble. Example: 47 gives 4 &lt;&lt; 4 = 64, plus 7 =
    ''' 71, which is &amp;H47. Callers pass values from 0 to 99.
    ''' </summary>
    Private Function Bin_to_BCD(ByVal x As Byte) As String
        Dim ms As Byte = Math.Floor(x / 10)
        ms = ms << 4
        ms += (x Mod 10)
        Return Chr(ms).ToString
    End Function

    ''' <summary>
    ''' Forgets ListView1's sort state. It drops the remembered column, discards the original-order
    ''' backup and strips the "&gt; " or "&lt; " marks from the headers. The items keep their
    ''' current order, and the next column click takes a fresh backup of that order.
    ''' </summary>
    Private Sub UnSortLists()

        Dim col As ColumnHeader

        m_SortingColumn = Nothing
        flSort1Started = False
        col = Nothing
        listview1Save.Items.Clear()  'The List Views are cleared of items
        For Each col In ListView1.Columns   ' Here we get rid of all those pesky arrows for both ListViews
            If col.Text.StartsWith("> ") Or col.Text.StartsWith("< ") Then
                col.Text = col.Text.Substring(2)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Does for ListView2 what UnSortLists does for ListView1, using m_SortingColumn2,
    ''' flSort3Started and listview2Save.
    ''' </summary>
    Private Sub UnSortLists2()

        Dim col As ColumnHeader

        m_SortingColumn2 = Nothing
        flSort3Started = False
        col = Nothing
        listview2Save.Items.Clear()  'The List Views are cleared of items
        For Each col In ListView2.Columns   ' Here we get rid of all those pesky arrows for both ListViews
            If col.Text.StartsWith("> ") Or col.Text.StartsWith("< ") Then
                col.Text = col.Text.Substring(2)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Each click on the same column moves through ascending ("&gt; "), descending ("&lt; ") and
    ''' then original order. Clicking another column starts again at ascending and strips the old
    ''' column's mark. Exceptions are swallowed, and the Finally block always removes the sorter,
    ''' resets the cursor and resumes drawing.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        Dim lv1 As ListView = CType(sender, ListView)
        Dim clickedCol As ColumnHeader
        Dim sortOrder1 As SortOrder
        Dim n As Integer
        Dim lvi As ListViewItem
        Dim lvi2 As ListViewItem
        Dim row As ListViewItem
        Dim lviTagKey As String
        Dim lvi3 As ListViewItem
        Dim clonedItem As ListViewItem

        Try
            ' list1 is a shared field, set here before it is handed to ListViewComparer.
            ' ListView2's handler sets it False.
            list1 = True
            ' Save_File writes rows in their displayed order, so reordering a list of two or more
            ' items counts as an unsaved change.
            If ListView1.Items.Count > 1 Then File_Changed()
            Me.Cursor = Cursors.WaitCursor
            clickedCol = lv1.Columns(e.Column)
            ' On the first sort after a reset, every row gets the Tag and Name "s0", "s1" and so
            ' on by position. A copy with the same Name goes into listview1Save. The Name is the
            ' key used later to match each row with its backup.
            If flSort1Started = False Then   ' Here we see if this is the first time any sorting has started after a list change, and if so then we create the list backup to the true order
                flSort1Started = True
                n = 0
                For Each lvi In lv1.Items
                    lvi.Tag = "s" & Convert.ToString(n) ' here we make sure all the Tags have something so we can sort back to the original order
                    lvi.Name = "s" & Convert.ToString(n)
                    lvi2 = Copy_Item(lvi)
                    lvi2.Name = lvi.Name
                    listview1Save.Items.Add(lvi2)   ' Here we copy all the items weakly as we don't need the first column or the process column, just the sort order.
                    n += 1
                Next
            End If
            If m_SortingColumn Is Nothing Then
                sortOrder1 = SortOrder.Ascending
            Else
                If clickedCol.Equals(m_SortingColumn) Then
                    ' Reverse sort direction.
                    If m_SortingColumn.Text.StartsWith("> ") Then
                        sortOrder1 = SortOrder.Descending
                    ElseIf m_SortingColumn.Text.StartsWith("< ") Then
                        sortOrder1 = SortOrder.None
                    Else
                        sortOrder1 = SortOrder.Ascending
                    End If
                Else
                    ' New sort column.
                    sortOrder1 = SortOrder.Ascending
                End If
                If m_SortingColumn.Text.StartsWith("> ") Or m_SortingColumn.Text.StartsWith("< ") Then
                    m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
                End If
            End If
            ' Save new sorting column.
            m_SortingColumn = clickedCol

            ' Display new sorting order.
            If sortOrder1 = SortOrder.Ascending Then
                m_SortingColumn.Text = "> " & m_SortingColumn.Text
            ElseIf sortOrder1 = SortOrder.Descending Then
                m_SortingColumn.Text = "< " & m_SortingColumn.Text
            End If

            ' Here is where we set the sort order back to the original Sequence
            If sortOrder1 = SortOrder.None Then
                ' The sorter is removed before re-adding rows, so the comparer does not place
                ' them.
                lv1.ListViewItemSorter = Nothing
                lv1.BeginUpdate()
                lviTagKey = Nothing
                ' The flag is cleared so the next sort takes a fresh backup, whose "s" numbering
                ' matches the restored order.
                flSort1Started = False
                ' The loop walks a snapshot of the items because it removes rows from lv1 as it
                ' goes.
                For Each row In New ArrayList(lv1.Items)  ' a copy: on Mono, removing items while walking the list skips some
                    If Not row.Tag Is Nothing Then
                        If row.Tag.ToString.Substring(0, 1) = "s" Then
                            lviTagKey = row.Tag.ToString
                            If listview1Save.Items.ContainsKey(lviTagKey) Then
                                ' The row's current selection, title text and title Tag are copied
                                ' into its backup, so these survive the restore instead of
                                ' reverting to their state at snapshot time.
                                listview1Save.Items.Item(lviTagKey).Selected = row.Selected
                                listview1Save.Items.Item(lviTagKey).SubItems(3).Text = row.SubItems(3).Text
                                listview1Save.Items.Item(lviTagKey).Tag = "x"
                                listview1Save.Items.Item(lviTagKey).SubItems.Item(3).Tag = row.SubItems(3).Tag
                            End If
                            row.Remove()
                        End If
                    End If
                Next
                For Each lvi3 In listview1Save.Items
                    If Not lvi3.Tag Is Nothing Then
                        If lvi3.Tag.ToString = "x" Then
                            lvi3.Tag = Nothing
                            clonedItem = Copy_Item(lvi3)
                            clonedItem.Name = lvi3.Name
                            lv1.Items.Add(clonedItem)
                            ' The clone keeps the backup's Name, so it can be looked up by key to
                            ' restore its selection.
                            lv1.Items.Item(clonedItem.Name).Selected = lvi3.Selected
                        End If
                    End If
                Next
                listview1Save.Items.Clear()
                lv1.EndUpdate()

            Else ' else sort ascending or descending
                ' For ascending or descending, ListViewComparer orders the rows by the clicked
                ' column, and the Sort call below applies it.
                lv1.ListViewItemSorter = New ListViewComparer(e.Column, sortOrder1, list1)
            End If
            lv1.Sort()

        Catch ex As System.Exception
        Finally
            ' Removing the sorter after sorting lets rows added later go to the end instead of
            ' being auto-sorted into place.
            lv1.ListViewItemSorter = Nothing
            Me.Cursor = Cursors.Default
            lv1.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same three-state cycle as ListView1_ColumnClick but with its own column, flag and
    ''' backup list. Sorting here does not mark the file changed. On restore only the order comes
    ''' back: selection and column-three values are not carried over, and the re-added copies get no
    ''' Name.
    ''' </summary>
    Private Sub ListView2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView2.ColumnClick

        Dim lv2 As ListView = sender
        Dim clickedCol2 As ColumnHeader
        Dim sortOrder2 As SortOrder
        Dim n As Integer
        Dim lvi As ListViewItem
        Dim lvi2 As ListViewItem
        Dim row As ListViewItem
        Dim lviTagKey As String
        Dim lvi3 As ListViewItem

        Try
            list1 = False
            Me.Cursor = Cursors.WaitCursor
            clickedCol2 = lv2.Columns(e.Column)
            ' The first sort after a reset stamps each row with "s" plus its position and keeps a
            ' copy in listview2Save.
            If flSort3Started = False Then   ' Here we see if this is the first time any sorting has started after a list change, and if so then we create the list backup to the true order
                flSort3Started = True
                n = 0
                For Each lvi In lv2.Items
                    lvi.Tag = "s" & Convert.ToString(n) ' here we make sure all the Tags have something so we can sort back to the original order
                    lvi.Name = "s" & Convert.ToString(n)
                    lvi2 = Copy_Item(lvi)
                    lvi2.Name = lvi.Name
                    listview2Save.Items.Add(lvi2)   ' Here we copy all the items weakly as we don't need the first column or the process column, just the sort order.
                    n += 1
                Next
            End If
            ' Determine whether the column is the same as the last column clicked.
            If m_SortingColumn2 Is Nothing Then
                sortOrder2 = SortOrder.Ascending
            Else
                If clickedCol2.Equals(m_SortingColumn2) Then
                    ' Reverse sort direction.
                    If m_SortingColumn2.Text.StartsWith("> ") Then
                        sortOrder2 = SortOrder.Descending
                    ElseIf m_SortingColumn2.Text.StartsWith("< ") Then
                        sortOrder2 = SortOrder.None
                    Else
                        sortOrder2 = SortOrder.Ascending
                    End If
                Else
                    ' New sort column.
                    sortOrder2 = SortOrder.Ascending
                End If
                If m_SortingColumn2.Text.StartsWith("> ") Or m_SortingColumn2.Text.StartsWith("< ") Then
                    m_SortingColumn2.Text = m_SortingColumn2.Text.Substring(2)
                End If
            End If
            ' Save new sorting column.
            m_SortingColumn2 = clickedCol2

            ' Display new sorting order.
            If sortOrder2 = SortOrder.Ascending Then
                m_SortingColumn2.Text = "> " & m_SortingColumn2.Text
            ElseIf sortOrder2 = SortOrder.Descending Then
                m_SortingColumn2.Text = "< " & m_SortingColumn2.Text
            End If

            ' Here is where we set the sort order back to the original Sequence
            If sortOrder2 = SortOrder.None Then
                lv2.ListViewItemSorter = Nothing
                lv2.BeginUpdate()
                lviTagKey = Nothing
                flSort3Started = False
                ' The loop walks a snapshot because rows are removed during it. Untagged rows are
                ' kept, and the restored ones are appended after them.
                For Each row In New ArrayList(lv2.Items)  ' a copy: on Mono, removing items while walking the list skips some
                    If Not row.Tag Is Nothing Then
                        If row.Tag.ToString.Substring(0, 1) = "s" Then
                            lviTagKey = row.Tag.ToString
                            If listview2Save.Items.ContainsKey(lviTagKey) Then
                                listview2Save.Items.Item(lviTagKey).Tag = "x"
                            End If
                            row.Remove()
                        End If
                    End If
                Next
                For Each lvi3 In listview2Save.Items
                    If Not lvi3.Tag Is Nothing Then
                        If lvi3.Tag.ToString = "x" Then
                            lvi3.Tag = Nothing
                            lv2.Items.Add(Copy_Item(lvi3))
                        End If
                    End If
                Next
                listview2Save.Items.Clear()
                lv2.EndUpdate()

            Else ' else sort ascending or descending

                ' list1 is False at this point, and the comparer receives that value.
                lv2.ListViewItemSorter = New ListViewComparer(e.Column, sortOrder2, list1)
            End If

            lv2.Sort()

        Catch ex As System.Exception
        Finally

            lv2.ListViewItemSorter = Nothing
            Me.Cursor = Cursors.Default
            lv2.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' The unsaved state is read from the title bar: a trailing "*" means changed.
    ''' </summary>
    Private Function File_Has_Changed() As Boolean

        If Me.Text.EndsWith("*") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Empties ListView1 and resets its sort state and backup, then names the document
    ''' "Untitled.ctt" with an empty folder. That empty folder makes Save_or_SaveAs ask for a
    ''' location.
    ''' </summary>
    Private Function File_New() As Boolean
        ListView1.Items.Clear()
        UnSortLists()

        CurFile = "Untitled.ctt"
        Me.Text = "Change Tempo & Transposition - " & CurFile
        CurFilePath = ""
    End Function

    ''' <summary>
    ''' The whole title is rebuilt from CurFile with "*" appended, and this happens only once
    ''' however many changes follow.
    ''' </summary>
    Private Sub File_Changed()
        ' Make the screen show it has changed.
        If Not Me.Text.EndsWith("*") Then
            Me.Text = "Change Tempo & Transposition - " & CurFile & "*"
        End If
    End Sub

    ''' <summary>
    ''' The title is rebuilt without the "*", which is what File_Has_Changed and Save_or_SaveAs
    ''' check afterwards.
    ''' </summary>
    Private Sub File_Saved()
        ' Make the screen show it has been saved.
        If Me.Text.EndsWith("*") Then
            Me.Text = "Change Tempo & Transposition - " & CurFile
        End If

    End Sub

    ''' <summary>
    ''' Asks for a target file, starting in the CTT folder under RootFileDir, which is created if
    ''' missing. On OK, the chosen path becomes the current file and is stored in My.Settings.
    ''' Returns True only on OK. IO and other errors are shown and return False.
    ''' </summary>
    Private Function File_SaveAS_Dialog() As Boolean

        Try
            SaveFileDialog1.Filter = "CMS Tempo & Transposition Files (*.ctt)|*.ctt"
            SaveFileDialog1.InitialDirectory = MyGlobals.RootFileDir & "\CTT\"
            ' The last saved path in My.Settings, if there is one, supplies the suggested file
            ' name.
            If My.Settings.FilePath = Nothing Or My.Settings.FilePath = "" Then
                SaveFileDialog1.FileName = "Untitled.ctt"
            Else
                SaveFileDialog1.FileName = ExtractFilename(My.Settings.FilePath)
            End If

            If Not System.IO.Directory.Exists(SaveFileDialog1.InitialDirectory) Then
                System.IO.Directory.CreateDirectory(SaveFileDialog1.InitialDirectory)
            End If
            SaveFileDialog1.RestoreDirectory = True
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim FilePath As String = SaveFileDialog1.FileName
                ' Any other extension is kept and ".ctt" is appended. For example, "song.txt"
                ' becomes "song.txt.ctt".
                If ExtractExtension(FilePath).ToLower <> ".ctt" Then
                    FilePath += ".ctt"
                End If
                My.Settings.FilePath = FilePath
                My.Settings.Save()
                CurFilePath = ExtractPath(FilePath)
                CurFile = ExtractFilename(FilePath)
                ' The title is set without "*" before anything is written. Save_File puts the mark
                ' back if writing fails.
                Me.Text = "Change Tempo & Transposition - " & CurFile
                Return True
            Else
                Return False
            End If
        Catch IOex As System.IO.IOException
            MessageBox.Show(IOex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Offers to save unsaved work before clearing the list. Cancel, or a Yes whose save fails,
    ''' leaves the current list untouched. No discards it.
    ''' </summary>
    Private Sub NewScheduleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewScheduleToolStripMenuItem.Click
        Dim response As DialogResult

        If File_Has_Changed() Then
            response = MessageBox.Show("File has changed..." & vbCrLf & vbCrLf & CurFilePath & CurFile & vbCrLf & vbCrLf & "Do you want to save the file?", _
                "File has changed...", _
                MessageBoxButtons.YesNoCancel, _
                MessageBoxIcon.Information)
            If response = DialogResult.Yes Then
                If Save_or_SaveAs() = False Then Exit Sub
            ElseIf response = DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        File_New()
    End Sub

    ''' <summary>
    ''' An empty list is never saved.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            Exit Sub
        End If
        ' Make the screen show it has been saved.
        Save_or_SaveAs()
    End Sub
    ''' <summary>
    ''' A file that is not on disk yet, including a new untitled one, goes through the Save As
    ''' dialog first. Success is judged afterwards from the title mark, which Save_File clears on
    ''' success and restores on an exception.
    ''' </summary>
    Private Function Save_or_SaveAs() As Boolean
        If Not File.Exists(CurFilePath & CurFile) Then
            If File_SaveAS_Dialog() Then
                Save_File()
            Else
                Return False
            End If
            Return Not File_Has_Changed()
        End If
        Save_File()
        Return Not File_Has_Changed()
    End Function

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then
            Exit Sub
        End If
        ' Make the screen show it has been saved.
        If File_SaveAS_Dialog() Then
            Save_File()
        End If
    End Sub

    ''' <summary>
    ''' The page setup dialog edits the shared PrintSettings object. Its printer settings are taken
    ''' back only when the user confirms.
    ''' </summary>
    Private Sub PrinterSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrinterSettingsToolStripMenuItem.Click
        Try
            PageSetupDialog1.PageSettings = PrintSettings.DefaultPageSettings
            PageSetupDialog1.PrinterSettings = PrintSettings
            PageSetupDialog1.AllowOrientation = True
            PageSetupDialog1.AllowPaper = True
            PageSetupDialog1.AllowMargins = True
            PageSetupDialog1.AllowPrinter = True
            If PageSetupDialog1.ShowDialog = DialogResult.OK Then
                PrintSettings = PageSetupDialog1.PrinterSettings
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Page setup error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both the menu item and its duplicate preview the list without showing a print dialog.
    ''' </summary>
    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click, PreviewPlaylistToolStripMenuItem.Click
        Print_List(ListView1, "Change Tempo & Transposition - " & CurFile, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click, PrintPlaylitsToolStripMenuItem.Click
        Print_List(ListView1, "Change Tempo & Transposition - " & CurFile, True)
    End Sub

    ''' <summary>
    ''' The titles list is printed under a heading built from the current lookup text.
    ''' </summary>
    Private Sub TitlesPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TitlesPreviewToolStripMenuItem.Click, PreviewTitlesToolStripMenuItem.Click
        Print_List(ListView2, "Device Titles - " & cmbTitle_Lookup.Text, False)
    End Sub

    Private Sub PrintTitlesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintTitlesToolStripMenuItem.Click, PrintTitlesToolStripMenuItem1.Click
        Print_List(ListView2, "Device Titles - " & cmbTitle_Lookup.Text, True)
    End Sub

    ''' <summary>
    ''' Prints the list after the print dialog, or shows its print preview.
    ''' </summary>
    Private Sub Print_List(ByVal lv As ListView, ByVal title As String, ByVal print As Boolean)
        Try
            If print = False Then
                ' A preview needs no printer choice. Printing proceeds only when Open_PrintDialog
                ' returns True. Errors from either path, including those rethrown by
                ' Open_PrintDialog, are shown as a message.
                Dim printare As New PrintList.PrintList(lv, PrintSettings, title)
                printare.PrintPreview()
            ElseIf Open_PrintDialog() Then
                Dim printare As New PrintList.PrintList(lv, PrintSettings, title)
                printare.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Printing error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the print dialog and returns True on OK, first turning the margins to match an
    ''' orientation change. Exceptions are passed on to the caller.
    ''' </summary>
    Private Function Open_PrintDialog() As Boolean
        Try
            PrintDialog1.PrinterSettings = PrintSettings
            Dim OldLandscape As Boolean = PrintSettings.DefaultPageSettings.Landscape
            If PrintDialog1.ShowDialog = DialogResult.OK Then
                PrintSettings = PrintDialog1.PrinterSettings
                ' When the orientation changes, the margins turn a quarter turn with the page.
                If OldLandscape And Not PrintSettings.DefaultPageSettings.Landscape Then
                    ' The clone keeps the old margins while the live ones are overwritten one by
                    ' one. Landscape to portrait with left 10, right 20, top 30 and bottom 40
                    ' gives left 30, right 40, top 20 and bottom 10.
                    Dim tempPageSettings As System.Drawing.Printing.PageSettings = CType(PrintSettings.DefaultPageSettings.Clone(), System.Drawing.Printing.PageSettings)
                    PrintSettings.DefaultPageSettings.Margins.Left = tempPageSettings.Margins.Top
                    PrintSettings.DefaultPageSettings.Margins.Right = tempPageSettings.Margins.Bottom
                    PrintSettings.DefaultPageSettings.Margins.Top = tempPageSettings.Margins.Right
                    PrintSettings.DefaultPageSettings.Margins.Bottom = tempPageSettings.Margins.Left
                ElseIf Not OldLandscape And PrintSettings.DefaultPageSettings.Landscape Then
                    ' Portrait to landscape turns the other way: left 10, right 20, top 30 and
                    ' bottom 40 become left 40, right 30, top 10 and bottom 20.
                    Dim tempPageSettings As System.Drawing.Printing.PageSettings = CType(PrintSettings.DefaultPageSettings.Clone(), System.Drawing.Printing.PageSettings)
                    PrintSettings.DefaultPageSettings.Margins.Left = tempPageSettings.Margins.Bottom
                    PrintSettings.DefaultPageSettings.Margins.Right = tempPageSettings.Margins.Top
                    PrintSettings.DefaultPageSettings.Margins.Top = tempPageSettings.Margins.Left
                    PrintSettings.DefaultPageSettings.Margins.Bottom = tempPageSettings.Margins.Right
                End If
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Writes ListView1 in its displayed order as XML: a CTT root holding one Entry per row, each
    ''' with Selection, Tempo, Transposition and Title text. Only the visible texts are stored, not
    ''' the encoded byte Tags.
    ''' </summary>
    Private Sub Save_File()

        Dim row As ListViewItem
        Dim element As XmlElement
        Dim subelement As XmlElement
        Dim xmlDoc As XmlDocument

        Try
            ' if the folder does not exist then don't save it because it must have been deleted
            If Not Directory.Exists(CurFilePath) Then
                Exit Sub
            End If
            row = Nothing
            xmlDoc = New XmlDocument()
            Dim drecord As Boolean = False
            xmlDoc.RemoveAll()
            xmlDoc.AppendChild(xmlDoc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))
            'Create new elements and attach them to parent elements

            element = xmlDoc.CreateElement("CTT")
            xmlDoc.AppendChild(element)
            For Each row In ListView1.Items
                'Fill all criteria for a Entry
                subelement = xmlDoc.CreateElement("Entry")
                element.AppendChild(subelement)
                Dim subelement1 As XmlElement = xmlDoc.CreateElement("Selection")
                subelement1.InnerText = row.Text
                subelement.AppendChild(subelement1)
                subelement1 = xmlDoc.CreateElement("Tempo")
                subelement1.InnerText = row.SubItems(1).Text
                subelement.AppendChild(subelement1)
                subelement1 = xmlDoc.CreateElement("Transposition")
                subelement1.InnerText = row.SubItems(2).Text
                subelement.AppendChild(subelement1)
                subelement1 = xmlDoc.CreateElement("Title")
                subelement1.InnerText = row.SubItems(3).Text
                subelement.AppendChild(subelement1)

            Next row

            ' Writing to CurFilePath & CurFile relies on the folder part being joined directly to
            ' the file name.
            xmlDoc.Save(CurFilePath & CurFile)
            File_Saved()

        Catch ex As Exception
            ' Putting the "*" back after a failure makes Save_or_SaveAs report that the save did
            ' not happen.
            File_Changed()
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

End Class
