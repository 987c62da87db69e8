' Fills the day-selection combo box, gives the two list views a three-state column sort that can
' return to the pre-sort row order, and handles new, save and save-as of the ListView1 event list
' as XML, plus loading it back. Sorting depends on shared form state: a flag saying a snapshot
' exists, a save list view holding tagged clones, and a "> " or "< " prefix on the sorted header
' that is the only record of the current direction. The dirty flag is a trailing "*" on the form
' title. File_Changed sets it, File_Saved and the title rewrites in File_New and
' File_SaveAS_Dialog clear it, and File_Has_Changed reads it. Save_or_SaveAs decides whether a
' dialog is needed and reports success by reading that flag back after Save_File.
Imports System.IO
Imports EvvoNia
Imports common
Imports Globals
Partial Public Class PerMemCal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only a month length of 29, 30 or 31 fills the list; any other value leaves the combo box
    ''' empty, because it is cleared before the check. Each entry is a CBItem bound through its
    ''' CBName and CBValue members.
    ''' </summary>
    Private Sub Add_Day_Sels(ByVal num As Integer)
        '**********************************************************************
        '   Add days to Day Selection Combo Box
        '**********************************************************************
        ComboBox2.DataSource = Nothing
        ComboBox2.Items.Clear()

        If num <> 29 And num <> 30 And num <> 31 Then Exit Sub

        Dim list As New ArrayList

        ' A Byte counter is enough, since num is at most 31 here.
        Dim i As Byte

        For i = 1 To num
            ' The display text is the plain decimal day, while the stored value is whatever
            ' Bin_to_BCD returns for that day. For example, i = 12 shows "12".
            list.Add(New CBItem(i.ToString, Bin_to_BCD(i)))
        Next

        ' After the numbered days come 35 fixed weekday-position entries, five groups of seven, so
        ' a 31-day month gives 31 + 35 = 66 items. Their values are single characters made with
        ' Chr, taken from a range separate from the day-number values.
        list.Add(New CBItem("1st Sun", Chr(&HA1)))
        list.Add(New CBItem("1st Mon", Chr(&HA2)))
        list.Add(New CBItem("1st Tue", Chr(&HA3)))
        list.Add(New CBItem("1st Wed", Chr(&HA4)))
        list.Add(New CBItem("1st Thu", Chr(&HA5)))
        list.Add(New CBItem("1st Fri", Chr(&HA6)))
        list.Add(New CBItem("1st Sat", Chr(&HA7)))
        list.Add(New CBItem("2nd Sun", Chr(&HB1)))
        list.Add(New CBItem("2nd Mon", Chr(&HB2)))
        list.Add(New CBItem("2nd Tue", Chr(&HB3)))
        list.Add(New CBItem("2nd Wed", Chr(&HB4)))
        list.Add(New CBItem("2nd Thu", Chr(&HB5)))
        list.Add(New CBItem("2nd Fri", Chr(&HB6)))
        list.Add(New CBItem("2nd Sat", Chr(&HB7)))
        list.Add(New CBItem("3rd Sun", Chr(&HC1)))
        list.Add(New CBItem("3rd Mon", Chr(&HC2)))
        list.Add(New CBItem("3rd Tue", Chr(&HC3)))
        list.Add(New CBItem("3rd Wed", Chr(&HC4)))
        list.Add(New CBItem("3rd Thu", Chr(&HC5)))
        list.Add(New CBItem("3rd Fri", Chr(&HC6)))
        list.Add(New CBItem("3rd Sat", Chr(&HC7)))
        list.Add(New CBItem("4th Sun", Chr(&HD1)))
        list.Add(New CBItem("4th Mon", Chr(&HD2)))
        list.Add(New CBItem("4th Tue", Chr(&HD3)))
        list.Add(New CBItem("4th Wed", Chr(&HD4)))
        list.Add(New CBItem("4th Thu", Chr(&HD5)))
        list.Add(New CBItem("4th Fri", Chr(&HD6)))
        list.Add(New CBItem("4th Sat", Chr(&HD7)))
        list.Add(New CBItem("Last Sun", Chr(&HE1)))
        list.Add(New CBItem("Last Mon", Chr(&HE2)))
        list.Add(New CBItem("Last Tue", Chr(&HE3)))
        list.Add(New CBItem("Last Wed", Chr(&HE4)))
        list.Add(New CBItem("Last Thu", Chr(&HE5)))
        list.Add(New CBItem("Last Fri", Chr(&HE6)))
        list.Add(New CBItem("Last Sat", Chr(&HE7)))

        ' DataSource is assigned before DisplayMember and ValueMember, and the member names must
        ' match CBItem's property names exactly, or the box shows the object's ToString instead.
        ComboBox2.DataSource = list
        ComboBox2.DisplayMember = "CBName"
        ComboBox2.ValueMember = "CBValue"

    End Sub

    ''' <summary>
    ''' Clears the ListView1 sort state without reordering any rows: the rows stay in their current
    ''' display order, and the next header click takes a fresh snapshot of that order.
    ''' </summary>
    Private Sub UnSortLists()
        '**********************************************************************
        '   Resort Display list1 selections to original selection order
        '**********************************************************************
        Dim col1 As ColumnHeader = Nothing

        ' With no sorting column, the next click starts at Ascending. With the started flag false,
        ' the next click re-tags and re-snapshots every row.
        m_SortingColumn = Nothing
        flSort1Started = False

        ' Discards the snapshot, so the rows it held can no longer be restored by the third click
        ' of a sort cycle.
        listview1Save.Items.Clear()
        ' Strips the two-character direction marker from whichever header carries it, so no header
        ' still looks sorted.
        For Each col1 In ListView1.Columns
            'Reset column to original order
            If col1.Text.StartsWith("> ") Or col1.Text.StartsWith("< ") Then col1.Text = col1.Text.Substring(2)
        Next
    End Sub

    ''' <summary>
    ''' Does the same reset for ListView2, using its own sorting column, started flag and snapshot
    ''' list.
    ''' </summary>
    Private Sub UnSortLists2()
        '**********************************************************************
        '   Resort Display list2 selections to original selection order
        '**********************************************************************
        Dim col1 As ColumnHeader = Nothing

        m_SortingColumn2 = Nothing
        flSort3Started = False

        listview2Save.Items.Clear()
        For Each col1 In ListView2.Columns
            'Reset column to original order
            If col1.Text.StartsWith("> ") Or col1.Text.StartsWith("< ") Then col1.Text = col1.Text.Substring(2)
        Next
    End Sub

    ''' <summary>
    ''' Each click on the same header moves through Ascending, then Descending, then back to the
    ''' snapshot order. For example, clicking Month three times shows "&gt; Month", then "&lt;
    ''' Month", then "Month" with the rows back in their pre-sort order. Clicking a different header
    ''' always starts that column at Ascending.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        '**********************************************************************
        '   Handles click of any column header in listview1 (Display List 1)
        '   Sorts listview1 ascending-descending-no sort order
        '**********************************************************************
        Dim list As ListView = CType(sender, ListView)

        Try
            ' Tells ListViewComparer which list it is comparing for. ListView2's handler sets this
            ' to False.
            list1 = True

            ' Re-ordering ListView1 changes the order Save_File writes, so any sort of two or more
            ' rows marks the file as edited.
            If ListView1.Items.Count > 1 Then File_Changed()

            Cursor = Cursors.WaitCursor
            'Determine whether the column is the same as the last column clicked
            Dim Col1 As ColumnHeader = list.Columns(e.Column)

            Dim keycnt As Integer
            Dim order As SortOrder
            ' Only the first click of a sort cycle snapshots the rows. Each row gets Tag and Name
            ' "s0", "s1", ... in display order, and a clone with the same Name goes into
            ' listview1Save, so restore can find it by key. For example, three rows become s0, s1
            ' and s2.
            If Not flSort1Started Then
                flSort1Started = True
                keycnt = 0
                '**********************************************************************
                '   Store Current Selection Order
                '**********************************************************************
                For Each lvi As ListViewItem In list.Items
                    lvi.Tag = "s" & Convert.ToString(keycnt)
                    lvi.Name = "s" & Convert.ToString(keycnt)
                    ' A clone is stored rather than the row itself, because the live row is
                    ' removed from ListView1 during restore.
                    Dim lvtmp As ListViewItem = CType(lvi.Clone, ListViewItem)
                    ' Mono's Clone drops the sub-item tags.
                    For k As Integer = 0 To lvi.SubItems.Count - 1 : lvtmp.SubItems(k).Tag = lvi.SubItems(k).Tag : Next
                    ' The key used by ContainsKey and Items(s1) is the Name, so the clone has to
                    ' carry it.
                    lvtmp.Name = lvi.Name
                    listview1Save.Items.Add(lvtmp)
                    keycnt += 1
                Next
            End If

            ' The next order comes from the marker on the previously sorted header, because that
            ' marker is the only place the current direction is kept.
            If m_SortingColumn Is Nothing Then
                order = SortOrder.Ascending
            Else
                If Col1.Equals(m_SortingColumn) Then
                    If m_SortingColumn.Text.StartsWith("> ") Then
                        'Change from ascending to descending
                        order = SortOrder.Descending
                    Else
                        If m_SortingColumn.Text.StartsWith("< ") Then
                            'Change from descending to not sorted
                            order = SortOrder.None
                        Else
                            'Change from not sorted to ascending
                            order = SortOrder.Ascending
                        End If
                    End If
                Else
                    'if formerly sorted on different column then start with sort type Ascending
                    order = SortOrder.Ascending
                End If
                ' Whichever branch was taken, the old header loses its marker here, before the new
                ' one (possibly the same header) gets its own below.
                If m_SortingColumn.Text.StartsWith("> ") Or m_SortingColumn.Text.StartsWith("< ") Then m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
            End If

            m_SortingColumn = Col1

            ' No marker is added for None, so after the third click the header shows its plain
            ' text.
            If order = SortOrder.Ascending Then
                m_SortingColumn.Text = "> " + m_SortingColumn.Text
            ElseIf order = SortOrder.Descending Then
                m_SortingColumn.Text = "< " + m_SortingColumn.Text
            End If
            '**********************************************************************
            '   Sort Display list1
            '**********************************************************************
            If order = SortOrder.None Then
                '***************************************************************************************************************************************
                '   Return List to normal order
                '***************************************************************************************************************************************
                list.ListViewItemSorter = Nothing

                ' BeginUpdate stops the list from redrawing while rows are removed and re-added.
                list.BeginUpdate()

                Dim s1 As String = Nothing
                ' Clearing the flag means the next click after a restore takes a new snapshot with
                ' fresh keys.
                flSort1Started = False

                ' Restore merges the sorted rows back into the snapshot. For each row still tagged
                ' with a snapshot key, its selection and column 3 text and tag go to the saved
                ' copy, so edits made while sorted are kept. Only saved copies marked "x" come
                ' back, so rows removed while sorted stay removed.
                ' A copy, because Mono enumerates the live collection and skips a row after each Remove.
                For Each lvi As ListViewItem In list.Items.Cast(Of ListViewItem).ToArray()
                    ' Rows with no tag, or a tag not starting with "s", carry no snapshot key.
                    ' They are left in place, so they end up ahead of the restored rows.
                    If Not (lvi.Tag Is Nothing) Then
                        If lvi.Tag.ToString.Substring(0, 1) = "s" Then
                            s1 = lvi.Tag.ToString

                            ' A row whose key is missing from the snapshot is still removed below,
                            ' but nothing comes back for it.
                            If listview1Save.Items.ContainsKey(s1) Then
                                listview1Save.Items(s1).Selected = lvi.Selected
                                listview1Save.Items(s1).SubItems(3).Text = lvi.SubItems(3).Text
                                listview1Save.Items(s1).Tag = "x"
                                listview1Save.Items(s1).SubItems(3).Tag = lvi.SubItems(3).Tag
                            End If

                            ' Removing every keyed row leaves only unkeyed rows, and the snapshot
                            ' loop then re-adds the keyed ones in their original order.
                            lvi.Remove()
                        End If
                    End If
                Next

                ' The snapshot is walked in the order it was taken, and this is what restores the
                ' pre-sort sequence.
                For Each lvi As ListViewItem In listview1Save.Items
                    If Not (lvi.Tag Is Nothing) Then
                        If lvi.Tag.ToString = "x" Then
                            ' The tag is cleared before cloning, so restored rows come back
                            ' untagged until the next snapshot re-keys them.
                            lvi.Tag = Nothing
                            Dim lvtmp As ListViewItem = CType(lvi.Clone, ListViewItem)
                            For k As Integer = 0 To lvi.SubItems.Count - 1 : lvtmp.SubItems(k).Tag = lvi.SubItems(k).Tag : Next
                            lvtmp.Name = lvi.Name
                            list.Items.Add(lvtmp)
                            ' Selection is set after the add, by looking the new row up by Name,
                            ' since a row's Selected state can only take effect once it is in the
                            ' list.
                            list.Items(lvtmp.Name).Selected = lvi.Selected
                        End If
                    End If
                Next
                ' The snapshot is emptied after the restore, matching the cleared started flag.
                listview1Save.Items.Clear()

                list.EndUpdate()

            Else
                ' For Ascending or Descending, sorting is handed to ListViewComparer with the
                ' clicked column index, the direction and the list flag, and the list.Sort call
                ' below applies it.
                list.ListViewItemSorter = New ListViewComparer(e.Column, order, list1)
            End If

            'Perfom the sort
            list.Sort()

        Catch ex As Exception
        Finally
            ' The Finally runs on both the normal and the exception path. Dropping the sorter
            ' keeps rows added later from being inserted in sorted position, and the wait cursor
            ' is always reset.
            list.ListViewItemSorter = Nothing
            Cursor = Cursors.Default
            list.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same three-state cycle as ListView1, with three differences: it does not mark
    ''' the file as changed, it does not copy sub-item tags into the snapshot, and its restore
    ''' rebuilds rows from the snapshot copies alone.
    ''' </summary>
    Private Sub ListView2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView2.ColumnClick
        '**********************************************************************
        '   Handles click of any column header in listview2 (Event List)
        '   Sorts listview2 ascending-descending-no sort order
        '**********************************************************************
        Dim list As ListView = CType(sender, ListView)

        Try
            ' False makes ListViewComparer treat the rows as ListView2 rows.
            list1 = False

            Cursor = Cursors.WaitCursor
            'Determine whether the column is the same as the last column clicked
            Dim Col1 As ColumnHeader = list.Columns(e.Column)

            Dim keycnt As Integer
            Dim order As SortOrder
            ' Keys rows as "s0", "s1", ... exactly as ListView1 does, but the clones keep only
            ' what Clone itself copies.
            If Not flSort3Started Then
                flSort3Started = True
                keycnt = 0
                '**********************************************************************
                '   Store Current Selection Order
                '**********************************************************************
                For Each lvi As ListViewItem In list.Items
                    lvi.Tag = "s" & Convert.ToString(keycnt)
                    lvi.Name = "s" & Convert.ToString(keycnt)
                    Dim lvtmp As ListViewItem = CType(lvi.Clone, ListViewItem)
                    lvtmp.Name = lvi.Name
                    listview2Save.Items.Add(lvtmp)
                    keycnt += 1
                Next
            End If

            If m_SortingColumn2 Is Nothing Then
                order = SortOrder.Ascending
            Else
                If Col1.Equals(m_SortingColumn2) Then
                    If m_SortingColumn2.Text.StartsWith("> ") Then
                        'Change from ascending to descending
                        order = SortOrder.Descending
                    Else
                        If m_SortingColumn2.Text.StartsWith("< ") Then
                            'Change from descending to not sorted
                            order = SortOrder.None
                        Else
                            'Change from not sorted to ascending
                            order = SortOrder.Ascending
                        End If
                    End If
                Else
                    'if formerly sorted on different column then start with sort type Ascending
                    order = SortOrder.Ascending
                End If
                ' Strips the old marker before the new one is applied, as in ListView1.
                If m_SortingColumn2.Text.StartsWith("> ") Or m_SortingColumn2.Text.StartsWith("< ") Then m_SortingColumn2.Text = m_SortingColumn2.Text.Substring(2)
            End If

            m_SortingColumn2 = Col1

            If order = SortOrder.Ascending Then
                m_SortingColumn2.Text = "> " + m_SortingColumn2.Text
            ElseIf order = SortOrder.Descending Then
                m_SortingColumn2.Text = "< " + m_SortingColumn2.Text
            End If
            '**********************************************************************
            '   Sort Display list2
            '**********************************************************************
            If order = SortOrder.None Then
                '***************************************************************************************************************************************
                '   Return List to normal order
                '***************************************************************************************************************************************
                list.ListViewItemSorter = Nothing

                list.BeginUpdate()

                Dim s1 As String = Nothing
                ' The next click after a restore will take a new snapshot.
                flSort3Started = False

                ' Unlike ListView1, only row membership is restored here. Selection and edits made
                ' while sorted come from the snapshot copy, not the current rows.
                ' A copy, because Mono enumerates the live collection and skips a row after each Remove.
                For Each lvi As ListViewItem In list.Items.Cast(Of ListViewItem).ToArray()
                    If Not (lvi.Tag Is Nothing) Then
                        If lvi.Tag.ToString.Substring(0, 1) = "s" Then
                            s1 = lvi.Tag.ToString

                            If listview2Save.Items.ContainsKey(s1) Then

                                ' Marking the saved copy "x" is the only thing carried over from
                                ' the sorted row, so the copy is restored only if its row is still
                                ' present.
                                listview2Save.Items(s1).Tag = "x"

                            End If

                            lvi.Remove()
                        End If
                    End If
                Next

                For Each lvi As ListViewItem In listview2Save.Items
                    If Not (lvi.Tag Is Nothing) Then
                        If lvi.Tag.ToString = "x" Then

                            lvi.Tag = Nothing

                            ' The restored row is a clone of the snapshot copy, taken after its
                            ' tag was cleared, so it comes back untagged.
                            list.Items.Add(lvi.Clone)

                        End If
                    End If
                Next
                ' The snapshot is discarded once the rows are back.
                listview2Save.Items.Clear()

                list.EndUpdate()

            Else
                list.ListViewItemSorter = New ListViewComparer(e.Column, order, list1)
            End If

            'Perfom the sort
            list.Sort()

        Catch ex As Exception
        Finally
            list.ListViewItemSorter = Nothing
            Cursor = Cursors.Default
            list.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' The trailing "*" on the title is the only dirty state, so any title rewrite without it also
    ''' counts as "not changed".
    ''' </summary>
    Private Function File_Has_Changed() As Boolean
        '**********************************************************************
        '   Check if the file has been edited
        '**********************************************************************
        If Me.Text.EndsWith("*") Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The XML must have root PMC with one Entry per row, each holding Month, MonthD, Day, DayD,
    ''' Time, TimeD, Selection, SelectionD and Title. The "D" elements become the sub-item tags. An
    ''' Entry missing any of these children throws, and neither that nor a Load failure is caught
    ''' here.
    ''' </summary>
    Private Sub File_Open(ByVal path As String)
        '**********************************************************************
        '   Open a file written by Save_File, tags included
        '**********************************************************************
        Dim xmlDoc As New Xml.XmlDocument
        ' Tags such as Chr(9) (September, day 9) or a space (day 20) are whitespace only.
        xmlDoc.PreserveWhitespace = True
        xmlDoc.Load(path)
        ' Clearing the rows before UnSortLists means the sort reset never has stale rows to deal
        ' with. The reset also drops any snapshot from the previous list.
        ListView1.Items.Clear()
        UnSortLists()
        ' The XPath matches the layout Save_File writes, one Entry child under the PMC root for
        ' each row.
        For Each xeEntry As Xml.XmlNode In xmlDoc.SelectNodes("/PMC/Entry")
            ' Title has no matching tag element, so only the first four sub-items get tags.
            Dim lstV As New ListViewItem(New String() {xeEntry("Month").InnerText, xeEntry("Day").InnerText, xeEntry("Time").InnerText, xeEntry("Selection").InnerText, xeEntry("Title").InnerText})
            lstV.SubItems(0).Tag = xeEntry("MonthD").InnerText
            lstV.SubItems(1).Tag = xeEntry("DayD").InnerText
            lstV.SubItems(2).Tag = xeEntry("TimeD").InnerText
            lstV.SubItems(3).Tag = xeEntry("SelectionD").InnerText
            ListView1.Items.Add(lstV)
        Next
    End Sub

    ''' <summary>
    ''' Resets the file identity as well as the rows. An empty CurFilePath makes Save_File's
    ''' Directory.Exists check fail, so a real path must come from File_SaveAS_Dialog before
    ''' anything is written.
    ''' </summary>
    Private Function File_New() As Boolean
        '**********************************************************************
        '   Create new file.  Clear display lists and reset file name and path
        '**********************************************************************
        ListView1.Items.Clear()
        UnSortLists()
        CurFile = "Untitled.pmc"
        ' Writing the title without "*" clears the dirty flag.
        Me.Text = "Annual Events - " & CurFile
        CurFilePath = ""
    End Function

    ''' <summary>
    ''' The title is rebuilt from CurFile, so CurFile must already name the current file when this
    ''' runs.
    ''' </summary>
    Private Sub File_Changed()
        '**********************************************************************
        '   Flag that a data change has occured
        '**********************************************************************
        If Not Me.Text.EndsWith("*") Then Me.Text = "Annual Events - " & CurFile & "*"
    End Sub

    ''' <summary>
    ''' Clearing the "*" is what Save_or_SaveAs later reads as a successful save.
    ''' </summary>
    Private Sub File_Saved()
        '**********************************************************************
        '   Remove the change flag.  Means that the file has been saved
        '**********************************************************************
        If Me.Text.EndsWith("*") Then Me.Text = "Annual Events - " & CurFile
    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms a name. It then adds ".pmc" if missing, splits the
    ''' result into CurFilePath and CurFile, and rewrites the title without "*", before any data is
    ''' written.
    ''' </summary>
    Private Function File_SaveAS_Dialog() As Boolean
        '***************************************************************************************************************************************
        '   SaveAs Dialog
        '***************************************************************************************************************************************
        Try
            SaveFileDialog1.Filter = "CMS Annual Events Files (*.pmc)|*.pmc"
            SaveFileDialog1.InitialDirectory = (MyGlobals.RootFileDir & "\Annual\")

            ' The suggested name comes from the last path Save_File stored in settings, and falls
            ' back to Untitled.pmc when none has been stored.
            If My.Settings.FilePath = Nothing Or My.Settings.FilePath = "" Then
                SaveFileDialog1.FileName = "Untitled.pmc"
            Else
                SaveFileDialog1.FileName = ExtractFilename(My.Settings.FilePath)
            End If

            If Not Directory.Exists(SaveFileDialog1.InitialDirectory) Then Directory.CreateDirectory(SaveFileDialog1.InitialDirectory)
            SaveFileDialog1.RestoreDirectory = True

            Dim rtn As DialogResult = SaveFileDialog1.ShowDialog

            If Not rtn = DialogResult.OK Then
                Return False

            Else
                Dim s1 As String = SaveFileDialog1.FileName

                ' The extension check ignores case, so "plan.PMC" is kept as it is, while
                ' "plan.txt" becomes "plan.txt.pmc".
                If ExtractExtension(s1).ToLower <> ".pmc" Then
                    s1 = s1 + ".pmc"
                End If

                ' Save_File joins CurFilePath and CurFile with no separator in between, so the
                ' path part has to carry its own trailing separator.
                CurFilePath = ExtractPath(s1)
                CurFile = ExtractFilename(s1)
                Me.Text = "Annual Events - " & CurFile

                Return True

            End If

        Catch e As System.IO.IOException
            ' Both error branches report the message and return False, so callers treat the save
            ' as cancelled.
            MessageBox.Show(e.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Catch e As Exception
            MessageBox.Show(e.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    Private Sub NewScheduleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewScheduleToolStripMenuItem.Click
        If File_Has_Changed() Then
            Dim rsp As DialogResult = MessageBox.Show("File has changed..." + vbCrLf + vbCrLf + CurFilePath + CurFile + vbCrLf + vbCrLf + "Do you want to save the file?", "File has changed...", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

            ' "No" discards the changes. "Cancel", or a save that is cancelled or fails, keeps the
            ' current schedule.
            If rsp = Windows.Forms.DialogResult.Yes Then
                ' Save_or_SaveAs returns False when its dialog is cancelled or the write fails,
                ' and in either case the current rows are kept.
                If Not Save_or_SaveAs() Then Exit Sub
            ElseIf rsp = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

        End If
        ' Reached when nothing changed, when the user chose "No", or after a successful save.
        File_New()

    End Sub

    ''' <summary>
    ''' An empty list is never saved, and the result of Save_or_SaveAs is ignored here.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If ListView1.Items.Count = 0 Then Exit Sub
        Save_or_SaveAs()

    End Sub

    ''' <summary>
    ''' Success is judged from the title flag and not from Save_File directly: a failed write calls
    ''' File_Changed, which leaves "*" so the function returns False.
    ''' </summary>
    Private Function Save_or_SaveAs() As Boolean
        '***************************************************************************************************************************************
        '   Save or Save As.  Show Save As dialog if file has not been saved before
        '***************************************************************************************************************************************
        If File.Exists(CurFilePath & CurFile) Then
            Save_File()
        Else
            If File_SaveAS_Dialog() Then
                Save_File()
            Else
                Return False
            End If
            ' File_SaveAS_Dialog has already cleared the "*", so this reports True unless
            ' Save_File put the flag back after an error.
            Return Not File_Has_Changed()
        End If
        Return Not File_Has_Changed()
    End Function

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        '***************************************************************************************************************************************
        '   Save file using Save As Dialog
        '***************************************************************************************************************************************
        If ListView1.Items.Count = 0 Then Exit Sub
        ' Save As always asks for a name, even when the current file already exists, and an empty
        ' list is skipped as in Save.
        If File_SaveAS_Dialog() Then Save_File()

    End Sub

    Private Sub Save_File()
        '***************************************************************************************************************************************
        '   Save file time and all menu selections as a xml file
        '***************************************************************************************************************************************
        Try

            ' When CurFilePath is not an existing directory, the method returns without writing,
            ' without a message, and without changing the dirty flag.
            If Not Directory.Exists(CurFilePath) Then Exit Sub

            Dim list As ListViewItem = Nothing
            Dim xeSubEntry As Xml.XmlElement
            Dim xeEntry As Xml.XmlElement
            Dim xeRoot As Xml.XmlElement
            Dim xmlDoc As New Xml.XmlDocument
            Dim filepfx As Boolean = False

            xmlDoc.RemoveAll()
            ' The declaration is written as a processing instruction, so the saved file states
            ' UTF-8.
            xmlDoc.AppendChild(xmlDoc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))
            xeRoot = xmlDoc.CreateElement("PMC")
            xmlDoc.AppendChild(xeRoot)

            ' One Entry is written per row, in the current display order, so a sorted list is
            ' saved in sorted order.
            For Each list In ListView1.Items

                xeEntry = xmlDoc.CreateElement("Entry")
                xeRoot.AppendChild(xeEntry)

                xeSubEntry = xmlDoc.CreateElement("Month")
                xeSubEntry.InnerText = list.Text
                xeEntry.AppendChild(xeSubEntry)

                xeSubEntry = xmlDoc.CreateElement("MonthD")
                ' Each tag must be non-null. A row missing any of the four tags throws here,
                ' before xmlDoc.Save, so the file on disk is left untouched and the catch below
                ' reports the error.
                xeSubEntry.InnerText = list.SubItems(0).Tag.ToString
                xeEntry.AppendChild(xeSubEntry)

                xeSubEntry = xmlDoc.CreateElement("Day")
                xeSubEntry.InnerText = list.SubItems(1).Text
                xeEntry.AppendChild(xeSubEntry)

                xeSubEntry = xmlDoc.CreateElement("DayD")
                xeSubEntry.InnerText = list.SubItems(1).Tag.ToString
                xeEntry.AppendChild(xeSubEntry)

                xeSubEntry = xmlDoc.CreateElement("Time")
                xeSubEntry.InnerText = list.SubItems(2).Text
                xeEntry.AppendChild(xeSubEntry)

                xeSubEntry = xmlDoc.CreateElement("TimeD")
                xeSubEntry.InnerText = list.SubItems(2).Tag.ToString
                xeEntry.AppendChild(xeSubEntry)

                xeSubEntry = xmlDoc.CreateElement("Selection")
                xeSubEntry.InnerText = list.SubItems(3).Text
                xeEntry.AppendChild(xeSubEntry)

                xeSubEntry = xmlDoc.CreateElement("SelectionD")
                xeSubEntry.InnerText = list.SubItems(3).Tag.ToString
                xeEntry.AppendChild(xeSubEntry)

                xeSubEntry = xmlDoc.CreateElement("Title")
                ' Title is written as text only, matching File_Open, which sets no tag for it.
                xeSubEntry.InnerText = list.SubItems(4).Text
                xeEntry.AppendChild(xeSubEntry)


            Next

            ' The whole document is built in memory and written in a single Save, which replaces
            ' any existing file.
            xmlDoc.Save(CurFilePath & CurFile)
            ' Clears the "*" only after the write succeeds.
            File_Saved()

            ' The remembered path supplies File_SaveAS_Dialog's suggested name on the next Save
            ' As.
            My.Settings.FilePath = CurFilePath & CurFile
            My.Settings.Save()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "File Save Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Restoring the "*" after any failure is what makes Save_or_SaveAs return False and
            ' stops the New Schedule handler from discarding the rows.
            File_Changed()
        End Try

    End Sub

End Class
