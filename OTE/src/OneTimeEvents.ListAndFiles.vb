' Keeps the form's list of non-recurring events. Rows are built from the entry boxes, and each
' sub-item holds both a display text and an encoded tag. Both list views sort in a three-step
' cycle that can bring back their earlier order. The event list is saved to and loaded from an XML
' .ote file. Add_Item_to_List builds each row through the Get_*_Tag helpers and Bin_to_BCD.
' File_Open feeds every saved entry back through the same boxes and Add_Item_to_List, so the tags
' are rebuilt and not stored. The window title is the unsaved-changes flag: File_Changed appends
' "*", File_Saved removes it, and Save_or_SaveAs reads its result back from the title.
Imports System
Imports System.Collections.Generic
Imports System.IO.Ports
Imports System.IO
Imports System.Security.Permissions
Imports common.CRC
Imports common.Basic
Imports Globals


Partial Public Class OneTimeEvents
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The code here uses ComboBox6 as year, ComboBox1 as month, ComboBox2 as day, and ComboBox3,
    ''' ComboBox4 and ComboBox5 as hour, minute and AM/PM, as File_Open fills them. CheckBox1 and
    ''' CheckBox2 choose whether an edit changes the year or the month and day.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents CboxSel1 As System.Windows.Forms.ComboBox
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox

	''' <summary>
	''' The header of the column ListView1 is sorted by; its "&gt; " or "&lt; " text prefix is the
	''' only record of the current direction. Nothing means unsorted.
	''' </summary>
	Private m_SortingColumn As ColumnHeader
	''' <summary>
	''' The same for ListView2.
	''' </summary>
	Private m_SortingColumn2 As ColumnHeader


    ''' <summary>
    ''' str holds six texts in column order: year, month, day, time, selection, title. Sub-items 0
    ''' to 4 also get a tag built from the entry boxes. Sub-item 5, the title, gets none.
    ''' </summary>
    Private Sub Add_Item_to_List(ByVal str() As String)
		Dim Item As ListViewItem
        Try
            ' A new entry needs at least 4 characters in the selection, the first four numeric,
            ' because the first two pairs of digits are parsed as numbers. In edit mode the
            ' selection is not checked and not used.
            Dim selByte As Byte
            ' Byte.TryParse also refuses values above 255, so Convert.ToByte further down cannot
            ' fail on the selection. For example, "0312" passes and "3x12" is refused.
            If (Not flEdit) AndAlso (CboxSel1.Text.ToString.Length < 4 OrElse _
               Not Byte.TryParse(CboxSel1.Text.ToString.Substring(0, 2), selByte) OrElse _
               Not Byte.TryParse(CboxSel1.Text.ToString.Substring(2, 2), selByte)) Then
                MessageBox.Show("Selection not valid!", "Selection not valid!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' The title is marked changed before any parsing.
            File_Changed()

            ' Edit mode changes every selected row in place, and only sub-items 0 to 3. The
            ' selection and title stay as they were. An unchecked box leaves that part untouched.
            If flEdit Then
                For Each Item In ListView1.SelectedItems
                    If CheckBox1.Checked Then
                        Item.SubItems(0).Text = str(0)
                        Item.SubItems(0).Tag = Get_Year_Tag()
                    End If

                    If CheckBox2.Checked Then
                        Item.SubItems(1).Text = str(1)
                        Item.SubItems(2).Text = str(2)
                        Item.SubItems(1).Tag = Get_Month_Tag()
                        Item.SubItems(2).Tag = Get_Day_Tag()
                    End If

                    If CheckBox3.Checked Then
                        Item.SubItems(3).Text = str(3)
                        Item.SubItems(3).Tag = Get_Time_Tag()
                    End If
                Next
                Return
            End If


            ' Every tag is built before the row is added. If a conversion throws, the empty Catch
            ' ends the method and the list is unchanged, although the title is already marked
            ' changed.
            Item = New ListViewItem(str)
            Item.SubItems(0).Tag = Get_Year_Tag()
            Item.SubItems(1).Tag = Get_Month_Tag()
            Item.SubItems(2).Tag = Get_Day_Tag()
            Item.SubItems(3).Tag = Get_Time_Tag()


            ' Two 2-digit numbers become two BCD chars. For example, "1203" gives Chr(&H12) &
            ' Chr(&H03). Non-digits are refused by the check above.
            Item.SubItems(4).Tag = Bin_to_BCD(Convert.ToByte(CboxSel1.Text.ToString.Substring(0, 2))) & _
            Bin_to_BCD(Convert.ToByte(CboxSel1.Text.ToString.Substring(2, 2)))

            ' EnsureVisible scrolls to the new row, which the add places last.
            ListView1.Items.Add(Item)
            ListView1.Items(ListView1.Items.Count - 1).EnsureVisible()


            'This is just to make it easier to load people into the new entry
            If (Not SelItems Is Nothing) AndAlso (Not SelItems.Contains(CboxSel1.Text.ToString)) Then
                Dim newItem As String = CboxSel1.Text.ToString
                SelItems.Add(newItem)
                CboxSel1.DataSource = Nothing
                CboxSel1.DataSource = SelItems
                CboxSel1.SelectedItem = newItem
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The year's SelectedValue must parse to 0 to 255 for Convert.ToByte, and Bin_to_BCD gives two
    ''' digits only up to 99. For example, "24" gives Chr(&amp;H24).
    ''' </summary>
    Private Function Get_Year_Tag() As String
        Return Bin_to_BCD(Convert.ToByte(ComboBox6.SelectedValue.ToString))
    End Function
    Private Function Get_Month_Tag() As String
        Return Bin_to_BCD(Convert.ToByte(ComboBox1.SelectedValue.ToString))
    End Function

    ''' <summary>
    ''' The day's value is already encoded by Add_Day_Sels, so it is returned as it is.
    ''' </summary>
    Private Function Get_Day_Tag() As String
        Return ComboBox2.SelectedValue.ToString
    End Function

    ''' <summary>
    ''' Builds one char from the hour and the AM/PM box, then appends the minute box's SelectedValue
    ''' text.
    ''' </summary>
    Private Function Get_Time_Tag() As String
        Dim tmpStr As String = ComboBox3.SelectedValue.ToString
        Dim tmpLng As Long = CLng(tmpStr)
        Dim ts As Byte
        Dim x As Byte
        Dim y As Byte

        ts = 0
        ' The hour's high nibble chooses the base and its low nibble is added. For example, an AM
        ' hour value of 5 gives x = 0, so the result is &H80 + 5 = &H85. A PM hour value of 17
        ' (&H11) gives x = &H10, so the result is &HB0 + 1 = &HB1.
        y = tmpLng

        x = y

        y = y And 15
        x = x And 240

        If (ComboBox5.Text.ToString = "AM") Then
            If (x = 0) Then
                ts = ts Or &H80
            Else
                ts = ts Or &H90
            End If
        Else
            If (x = 0) Then
                ts = ts Or &HA0
            Else
                ts = ts Or &HB0
            End If
        End If

        ts = ts + y

        ' The string is one computed char followed by the minute text.
        Return String.Concat(Chr(ts).ToString, ComboBox4.SelectedValue.ToString)
    End Function

    ''' <summary>
    ''' Indexes 0 to 11 map to month lengths, and index 1 allows 29 days. Each change rebuilds the
    ''' day list, so the old day choice is replaced by entry 0, day 1.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex < 0 Then Return
        If ComboBox1.SelectedIndex = 0 Then Add_Day_Sels(31)
        If ComboBox1.SelectedIndex = 1 Then Add_Day_Sels(29)
        If ComboBox1.SelectedIndex = 2 Then Add_Day_Sels(31)
        If ComboBox1.SelectedIndex = 3 Then Add_Day_Sels(30)
        If ComboBox1.SelectedIndex = 4 Then Add_Day_Sels(31)
        If ComboBox1.SelectedIndex = 5 Then Add_Day_Sels(30)
        If ComboBox1.SelectedIndex = 6 Then Add_Day_Sels(31)
        If ComboBox1.SelectedIndex = 7 Then Add_Day_Sels(31)
        If ComboBox1.SelectedIndex = 8 Then Add_Day_Sels(30)
        If ComboBox1.SelectedIndex = 9 Then Add_Day_Sels(31)
        If ComboBox1.SelectedIndex = 10 Then Add_Day_Sels(30)
        If ComboBox1.SelectedIndex = 11 Then Add_Day_Sels(31)
        ComboBox2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Packs the tens digit into the high nibble and the units digit into the low nibble of one
    ''' char. For example, 23 gives 2 &lt;&lt; 4 = &amp;H20, plus 3, which is Chr(&amp;H23). Only 0
    ''' to 99 give one decimal digit per nibble.
    ''' </summary>
    Private Function Bin_to_BCD(ByVal x As Byte) As String
        Dim a As Byte = Math.Floor(x / 10)
        a <<= 4
        a += (x Mod 10)
        Return Chr(a).ToString
    End Function

    ''' <summary>
    ''' The day list is cleared first. Any count other than 29, 30 or 31 leaves it empty.
    ''' </summary>
    Private Sub Add_Day_Sels(ByVal num As Integer)
        ComboBox2.DataSource = Nothing
        ComboBox2.Items.Clear()

        If Not (num = 29 Or num = 30 Or num = 31) Then Return

        ' Each CBItem pairs a shown name with a value that Get_Day_Tag returns. Dates 1 to num get
        ' BCD values.
        Dim m_List As New ArrayList
        For a As Byte = 1 To num
            m_List.Add(New CBItem(a.ToString, Bin_to_BCD(a)))
        Next a

        ' The weekday entries carry one-char values. The high nibble runs &HA to &HE for 1st to
        ' Last, and the low nibble runs 1 to 7 for Sun to Sat.
        m_List.Add(New CBItem("1st Sun", Chr(&HA1)))
        m_List.Add(New CBItem("1st Mon", Chr(&HA2)))
        m_List.Add(New CBItem("1st Tue", Chr(&HA3)))
        m_List.Add(New CBItem("1st Wed", Chr(&HA4)))
        m_List.Add(New CBItem("1st Thu", Chr(&HA5)))
        m_List.Add(New CBItem("1st Fri", Chr(&HA6)))
        m_List.Add(New CBItem("1st Sat", Chr(&HA7)))

        m_List.Add(New CBItem("2nd Sun", Chr(&HB1)))
        m_List.Add(New CBItem("2nd Mon", Chr(&HB2)))
        m_List.Add(New CBItem("2nd Tue", Chr(&HB3)))
        m_List.Add(New CBItem("2nd Wed", Chr(&HB4)))
        m_List.Add(New CBItem("2nd Thu", Chr(&HB5)))
        m_List.Add(New CBItem("2nd Fri", Chr(&HB6)))
        m_List.Add(New CBItem("2nd Sat", Chr(&HB7)))

        m_List.Add(New CBItem("3rd Sun", Chr(&HC1)))
        m_List.Add(New CBItem("3rd Mon", Chr(&HC2)))
        m_List.Add(New CBItem("3rd Tue", Chr(&HC3)))
        m_List.Add(New CBItem("3rd Wed", Chr(&HC4)))
        m_List.Add(New CBItem("3rd Thu", Chr(&HC5)))
        m_List.Add(New CBItem("3rd Fri", Chr(&HC6)))
        m_List.Add(New CBItem("3rd Sat", Chr(&HC7)))

        m_List.Add(New CBItem("4th Sun", Chr(&HD1)))
        m_List.Add(New CBItem("4th Mon", Chr(&HD2)))
        m_List.Add(New CBItem("4th Tue", Chr(&HD3)))
        m_List.Add(New CBItem("4th Wed", Chr(&HD4)))
        m_List.Add(New CBItem("4th Thu", Chr(&HD5)))
        m_List.Add(New CBItem("4th Fri", Chr(&HD6)))
        m_List.Add(New CBItem("4th Sat", Chr(&HD7)))

        m_List.Add(New CBItem("Last Sun", Chr(&HE1)))
        m_List.Add(New CBItem("Last Mon", Chr(&HE2)))
        m_List.Add(New CBItem("Last Tue", Chr(&HE3)))
        m_List.Add(New CBItem("Last Wed", Chr(&HE4)))
        m_List.Add(New CBItem("Last Thu", Chr(&HE5)))
        m_List.Add(New CBItem("Last Fri", Chr(&HE6)))
        m_List.Add(New CBItem("Last Sat", Chr(&HE7)))

        ComboBox2.DataSource = m_List
        ComboBox2.DisplayMember = "CBName"
        ComboBox2.ValueMember = "CBValue"
    End Sub


    ''' <summary>
    ''' Drops ListView1's sort state and its saved order, and removes the direction prefix from
    ''' every header. The next column click then takes a fresh snapshot of the current order.
    ''' Delete, move and new call it because the old snapshot's keys would no longer match the rows.
    ''' </summary>
    Private Sub UnSortLists()
		Dim elem As ColumnHeader = Nothing

		m_SortingColumn = Nothing
		flSort1Started = False
		listview1Save.Items.Clear()
		For Each elem In ListView1.Columns
			If (elem.Text.StartsWith("> ")) Or (elem.Text.StartsWith("< ")) Then
				elem.Text = elem.Text.Substring(2)
			End If
		Next
	End Sub


	''' <summary>
	''' The same reset for ListView2, with its own field, flag and snapshot.
	''' </summary>
	Private Sub UnSortLists2()
		Dim elem As ColumnHeader = Nothing

		m_SortingColumn2 = Nothing
		flSort3Started = False
		listview2Save.Items.Clear()
		For Each elem In ListView2.Columns
			If (elem.Text.StartsWith("> ")) Or (elem.Text.StartsWith("< ")) Then
				elem.Text = elem.Text.Substring(2)
			End If
		Next
	End Sub


    ''' <summary>
    ''' Each click on the same column steps ascending ("&gt; "), then descending ("&lt; "), then
    ''' unsorted, which brings back the order saved at the first click. A click on another column
    ''' starts again at ascending. Sorting changes the saved order, so a list of two or more rows is
    ''' marked changed.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim list As ListView = DirectCast(sender, ListView)
        Dim current As ColumnHeader
        Dim newSortingOrder As SortOrder
        Dim objX As ListViewItem
        Dim objY As ListViewItem
        Dim itemKey As String
        Dim objN As ListViewItem
        Dim objO As ListViewItem

        Try
            ' list1 is set before the comparer is built, and it is passed to it.
            list1 = True
            If ListView1.Items.Count > 1 Then File_Changed()
            Cursor = Cursors.WaitCursor

            current = list.Columns(e.Column)

            'If it is the first time, then create a list with the current view order. We'll use this
            'to restore the order after the three-step sorting, like proposed by Telerik
            If flSort1Started = False Then
                ' Each row is keyed "s0", "s1" and so on, in Tag and Name, and a copy goes to
                ' listview1Save. The copy's Name lets the restore find it again with ContainsKey.
                flSort1Started = True
                Dim index As Int32 = 0
                For Each objX In list.Items
                    objX.Tag = "s" & Convert.ToString(index)
                    objX.Name = "s" & Convert.ToString(index)
                    objY = objX.Clone
                    ' Mono's Clone drops the sub-item tags.
                    For k As Integer = 0 To objX.SubItems.Count - 1 : objY.SubItems(k).Tag = objX.SubItems(k).Tag : Next

                    objY.Name = objX.Name

                    listview1Save.Items.Add(objY)
                    index += 1
                Next
            End If

            'Determine the sort order
            If m_SortingColumn Is Nothing Then
                newSortingOrder = SortOrder.Ascending
            Else
                If current.Equals(m_SortingColumn) Then
                    ' The clicked header's own prefix gives its current step. ">" goes to
                    ' descending, "<" goes to unsorted, and no prefix goes to ascending.
                    If m_SortingColumn.Text.StartsWith("> ") Then
                        newSortingOrder = SortOrder.Descending
                    ElseIf m_SortingColumn.Text.StartsWith("< ") Then
                        newSortingOrder = SortOrder.None
                    Else
                        newSortingOrder = SortOrder.Ascending
                    End If
                Else
                    newSortingOrder = SortOrder.Ascending
                End If

                ' The previous header's prefix is removed before the prefix for the new step is
                ' added. Otherwise a column clicked again would collect a second prefix.
                If (m_SortingColumn.Text.StartsWith("> ")) Or (m_SortingColumn.Text.StartsWith("< ")) Then
                    m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
                End If
            End If

            m_SortingColumn = current

            If newSortingOrder = SortOrder.Ascending Then
                m_SortingColumn.Text = "> " & m_SortingColumn.Text
            ElseIf newSortingOrder = SortOrder.Descending Then
                m_SortingColumn.Text = "< " & m_SortingColumn.Text
            End If

            'Depending on direction of sorting and column number, types need to be converted
            's stands for last sorting result, which needs to be restored in case we are back at no sorting
            If newSortingOrder = SortOrder.None Then
                ' Unsorting rebuilds the list from the snapshot. Each row still keyed "s…" carries
                ' its current sub-item texts and tags 0 to 3 (what edit mode can change) and its
                ' selection back to its saved copy. The saved copy is marked "x" and the row is
                ' removed.
                list.ListViewItemSorter = Nothing
                list.BeginUpdate()
                itemKey = Nothing
                ' The snapshot is cleared below, so the next click has to take a new one.
                flSort1Started = False

                'go to original list "listview1Save" then temp remove hose item(s) that were user sorted from meat list
                For Each objY In New ArrayList(list.Items)  ' a copy: on Mono, removing items while walking the list skips some
                    If objY.Tag IsNot Nothing AndAlso objY.Tag.ToString.Substring(0, 1) = "s" Then
                        itemKey = objY.Tag.ToString
                        If listview1Save.Items.ContainsKey(itemKey) = True Then

                            listview1Save.Items.Item(itemKey).Selected = objY.Selected
                            For k As Integer = 0 To 3 : listview1Save.Items.Item(itemKey).SubItems(k).Text = objY.SubItems(k).Text : Next
                            listview1Save.Items.Item(itemKey).Tag = "x"
                            For k As Integer = 0 To 3 : listview1Save.Items.Item(itemKey).SubItems(k).Tag = objY.SubItems(k).Tag : Next
                        End If
                        ' A row with no "s" key was added after the snapshot. It is not removed
                        ' here, so it ends up above the restored rows.
                        objY.Remove()
                    End If
                Next

                ' Marked copies are added back in snapshot order, with their tags copied again and
                ' their Name kept. Deleted rows have no "x", so they stay out.
                For Each objN In listview1Save.Items
                    If objN.Tag IsNot Nothing AndAlso objN.Tag.ToString = "x" Then
                        objN.Tag = Nothing
                        objO = objN.Clone
                        For k As Integer = 0 To objN.SubItems.Count - 1 : objO.SubItems(k).Tag = objN.SubItems(k).Tag : Next

                        objO.Name = objN.Name

                        list.Items.Add(objO)
                        list.Items.Item(objO.Name).Selected = objN.Selected
                    End If
                Next
                listview1Save.Items.Clear()

                list.EndUpdate()

            Else
                ' Any other step sorts with a comparer on the clicked column.
                list.ListViewItemSorter = New ListViewComparer(e.Column, newSortingOrder, list1)
            End If

            list.Sort()

        Catch ex As Exception

        Finally
            ' The sorter is cleared after the sort so that later adds are not placed by the
            ' comparer.
            list.ListViewItemSorter = Nothing
            Cursor = Cursors.Default
            list.EndUpdate()

        End Try

    End Sub

    ''' <summary>
    ''' ListView2 uses the same three-step cycle with its own state. It does not mark the file
    ''' changed, because only ListView1 is saved.
    ''' </summary>
    Private Sub ListView2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView2.ColumnClick
        Dim list As ListView = DirectCast(sender, ListView)
        Dim current As ColumnHeader
        Dim newSortingOrder As SortOrder
        Dim objX As ListViewItem
        Dim objY As ListViewItem
        Dim itemKey As String
        Dim objN As ListViewItem

        Try
            list1 = False

            Cursor = Cursors.WaitCursor


            current = list.Columns(e.Column)
            'If it is the first time, then create a list with the current view order. We'll use this
            'to restore the order after the three-step sorting, like proposed by Telerik
            If flSort3Started = False Then
                flSort3Started = True
                Dim index As Int32 = 0
                For Each objX In list.Items
                    objX.Tag = "s" & Convert.ToString(index)
                    objX.Name = "s" & Convert.ToString(index)
                    ' The sub-item tags are not copied onto the clone here.
                    objY = objX.Clone

                    objY.Name = objX.Name

                    listview2Save.Items.Add(objY)
                    index += 1
                Next
            End If

            'Determine the sort order
            If m_SortingColumn2 Is Nothing Then
                newSortingOrder = SortOrder.Ascending
            Else
                If current.Equals(m_SortingColumn2) Then
                    If m_SortingColumn2.Text.StartsWith("> ") Then
                        newSortingOrder = SortOrder.Descending
                    ElseIf m_SortingColumn2.Text.StartsWith("< ") Then
                        newSortingOrder = SortOrder.None
                    Else
                        newSortingOrder = SortOrder.Ascending
                    End If
                Else
                    newSortingOrder = SortOrder.Ascending
                End If


                If (m_SortingColumn2.Text.StartsWith("> ")) Or (m_SortingColumn2.Text.StartsWith("< ")) Then
                    m_SortingColumn2.Text = m_SortingColumn2.Text.Substring(2)
                End If
            End If

            m_SortingColumn2 = current
            If newSortingOrder = SortOrder.Ascending Then
                m_SortingColumn2.Text = "> " & m_SortingColumn2.Text
            ElseIf newSortingOrder = SortOrder.Descending Then
                m_SortingColumn2.Text = "< " & m_SortingColumn2.Text
            End If

            'NOTE: Don't forget to update this part when changing the columns!!
            's stands for last sorting result, which needs to be restored in case we are back at no sorting

            If newSortingOrder = SortOrder.None Then
                list.ListViewItemSorter = Nothing
                list.BeginUpdate()
                itemKey = Nothing

                flSort3Started = False

                'go to original list "listview2Save" then temp remove item(s) that were user sorted from meat list
                For Each objY In New ArrayList(list.Items)  ' a copy: on Mono, removing items while walking the list skips some
                    ' Unlike ListView1, current texts are not carried back: the saved copies come
                    ' back as they were at the first click.
                    If objY.Tag IsNot Nothing AndAlso objY.Tag.ToString.Substring(0, 1) = "s" Then
                        itemKey = objY.Tag.ToString
                        If listview2Save.Items.ContainsKey(itemKey) = True Then
                            listview2Save.Items.Item(itemKey).Tag = "x"
                        End If
                        objY.Remove()
                    End If
                Next

                For Each objN In listview2Save.Items
                    If objN.Tag IsNot Nothing AndAlso objN.Tag.ToString = "x" Then
                        objN.Tag = Nothing
                        list.Items.Add(objN.Clone)
                    End If
                Next
                listview2Save.Items.Clear()
                list.EndUpdate()

            Else
                list.ListViewItemSorter = New ListViewComparer(e.Column, newSortingOrder, list1)
            End If

            list.Sort()
        Catch ex As Exception
        Finally
            list.ListViewItemSorter = Nothing
            Cursor = Cursors.Default
            list.EndUpdate()
        End Try

    End Sub
    '***************************************************************************************************************************************************************
	'**************************************************************************** File IO Area *********************************************************************
    '***************************************************************************************************************************************************************
    Private Function File_Has_Changed() As Boolean
        ' The window title's trailing "*" is the only record of unsaved changes.
        If Not Text.EndsWith("*") Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Clears the list and sort state and names it Untitled.ote with no folder. An empty
    ''' CurFilePath makes Save_or_SaveAs ask for a name.
    ''' </summary>
    Private Function File_New() As Boolean
        ListView1.Items.Clear()
        UnSortLists()
        CurFile = "Untitled.ote"
        Text = "Non-recurring - " + CurFile
        CurFilePath = ""
    End Function

    Private Sub File_Changed()
        If Not Text.EndsWith("*") Then Text = "Non-recurring - " + CurFile + "*"
	End Sub

    Private Sub File_Saved()
        If Text.EndsWith("*") Then Text = "Non-recurring - " + CurFile
    End Sub

    ''' <summary>
    ''' Only sets the file name and path; Save_File writes. It returns True only on OK in the
    ''' dialog, and any exception is shown and returns False.
    ''' </summary>
    Private Function File_SaveAS_Dialog() As Boolean
        Try
            SaveFileDialog1.Filter = "CMS Non-recurring event Files (*.ote)|*.ote"
            SaveFileDialog1.InitialDirectory = MyGlobals.RootFileDir + "\OTE\"
            If My.Settings.FilePath = Nothing Or My.Settings.FilePath = "" Then
                SaveFileDialog1.FileName = "Untitled.ote"
            Else
                ' The last used file from My.Settings is offered as the default name.
                SaveFileDialog1.FileName = ExtractFilename(My.Settings.FilePath)
            End If
            If IO.Directory.Exists(SaveFileDialog1.InitialDirectory) = False Then IO.Directory.CreateDirectory(SaveFileDialog1.InitialDirectory)
            SaveFileDialog1.RestoreDirectory = True
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strFileName = SaveFileDialog1.FileName
                ' ".ote" is appended when the chosen name lacks it, in any letter case. For
                ' example, "plan" is saved as "plan.ote".
                If ExtractExtension(strFileName).ToLower <> ".ote" Then strFileName += ".ote"
                My.Settings.FilePath = strFileName
                My.Settings.Save()
                CurFilePath = ExtractPath(strFileName)
                CurFile = ExtractFilename(strFileName)
                ' The title loses its "*" here, so a failing Save_File has to put it back for
                ' Save_or_SaveAs to report the failure.
                Text = "Non-recurring - " + CurFile
                Return True
            End If
            Return False

        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try


    End Function

    Private Sub NewScheduleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewScheduleToolStripMenuItem.Click
        ' A new list starts only after a changed list was saved or discarded.
        If Save_Asked() Then File_New()
    End Sub

    ''' <summary>Offers a changed list for saving; False when the user cancels.</summary>
    Private Function Save_Asked() As Boolean
        ' An unchanged list returns True without asking.
        If File_Has_Changed() Then
            Dim x = MessageBox.Show("File has changed..." & vbNewLine + vbNewLine + CurFilePath + CurFile + vbNewLine + vbNewLine + _
                    "Do you want to save the file?", "File has changed...", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            ' After Yes, the caller goes on only when the save succeeded. No discards the changes,
            ' and Cancel stops it.
            If x = DialogResult.Yes Then
                If Not Save_or_SaveAs() Then Return False
            ElseIf x = DialogResult.Cancel Then
                Return False
            End If
        End If
        Return True
    End Function

	Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
		' An empty list is not saved.
		If Me.ListView1.Items.Count = 0 Then
			Exit Sub
		End If
		Save_or_SaveAs()
	End Sub

    ''' <summary>
    ''' A file that does not yet exist on disk, such as Untitled.ote, goes through the dialog first.
    ''' Success is read from the title, because Save_File marks it changed again when writing fails.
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
        ' As with Save, an empty list is never written.
        If ListView1.Items.Count = 0 Then
            Exit Sub
        End If
        If File_SaveAS_Dialog() Then
            Save_File()
        End If
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        ' A changed list is offered for saving first; Cancel there or in the file dialog, or a file
        ' that cannot be read, keeps the list.
        If Not Save_Asked() Then Exit Sub
        OpenFileDialog1.Filter = "CMS Non-recurring event Files (*.ote)|*.ote"
        OpenFileDialog1.InitialDirectory = MyGlobals.RootFileDir + "\OTE\"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                File_Open(OpenFileDialog1.FileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The .ote file holds the texts of the list's columns, one Entry an event, as the .ctt file of
    ''' Change Tempo &amp; Transposition does; File_Open rebuilds the tags from them.
    ''' </summary>
    Private ReadOnly OTEFields() As String = {"Year", "Month", "Day", "Time", "Selection", "Title"}

    ''' <summary>
    ''' Only sub-item texts are written; the tags are rebuilt by File_Open. The result has the form
    ''' &lt;OTE&gt;&lt;Entry&gt;&lt;Year&gt;…&lt;/Year&gt;…&lt;Title&gt;…&lt;/Title&gt;&lt;/Entry&gt;…&lt;/OTE&gt;.
    ''' Any failure marks the title changed again and shows the message.
    ''' </summary>
    Private Sub Save_File()
        Try
            ' if the folder does not exist then don't save it because it must have been deleted
            If Not Directory.Exists(CurFilePath) Then Exit Sub
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.AppendChild(xmlDoc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))
            Dim element As Xml.XmlElement = xmlDoc.AppendChild(xmlDoc.CreateElement("OTE"))
            For Each row As ListViewItem In ListView1.Items
                Dim subelement As Xml.XmlElement = element.AppendChild(xmlDoc.CreateElement("Entry"))
                ' i runs over all six OTEFields, which match sub-items 0 to 5 in order.
                For i As Integer = 0 To 5
                    subelement.AppendChild(xmlDoc.CreateElement(OTEFields(i))).InnerText = row.SubItems(i).Text
                Next
            Next
            xmlDoc.Save(CurFilePath & CurFile)
            File_Saved()
        Catch ex As Exception
            File_Changed()
            MessageBox.Show(ex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Each event of the file is set in the entry boxes and added as Add adds it, so it gets the tags
    ''' Add builds. The file is remembered in My.Settings.FilePath and reopened at load.
    ''' </summary>
    Private Sub File_Open(ByVal FilePath As String)
        Dim xmlDoc As New Xml.XmlDocument
        ' A load or root-name failure throws before File_New runs, so the shown list stays.
        xmlDoc.Load(FilePath)
        If xmlDoc.DocumentElement.Name <> "OTE" Then Throw New Xml.XmlException("Not a file of non-recurring events: " & FilePath)
        ' From here on the list is replaced. An entry missing a field, or a time without three
        ' parts, throws to the menu handler, and entries read before it stay in the list.
        File_New()
        For Each XN As Xml.XmlNode In xmlDoc.SelectNodes("/OTE/Entry")
            ComboBox6.Text = XN("Year").InnerText
            ' The month is set before the day: its SelectedIndexChanged rebuilds the day list,
            ' which would otherwise wipe the day just set.
            ComboBox1.Text = XN("Month").InnerText
            ComboBox2.Text = XN("Day").InnerText
            ' Splits the "h:mm AM" form that Add_Shown_Event writes. For example, "10:30 PM" gives
            ' "10", "30" and "PM".
            Dim tm() As String = XN("Time").InnerText.Split(":"c, " "c)
            ComboBox3.Text = tm(0)
            ComboBox4.Text = tm(1)
            ComboBox5.Text = tm(2)
            Add_Shown_Event(XN("Year").InnerText, XN("Selection").InnerText, XN("Title").InnerText)
        Next
        ' Path, title and My.Settings are updated only after every entry was read.
        CurFilePath = ExtractPath(FilePath)
        CurFile = ExtractFilename(FilePath)
        Text = "Non-recurring - " + CurFile
        My.Settings.FilePath = FilePath
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Adds the event the entry boxes show, with this selection and title, as Add does. An event of
    ''' a year the year list lacks (a past one) is left out, and the user told: the year box kept
    ''' the year it showed.
    ''' </summary>
    Private Sub Add_Shown_Event(ByVal year As String, ByVal sel As String, ByVal title As String)
        ' The year box shows the saved year only when its list holds it, so a differing text means
        ' the year is missing.
        If ComboBox6.Text <> year Then
            MessageBox.Show("The event of " & year & ", selection " & sel & ", is of a past year and is left out.", "Past event...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Setting the selection box lets Add_Item_to_List's check and BCD tag read this entry's
        ' selection. flEdit is cleared so the entry is added, not written over the rows the user
        ' selected.
        CboxSel1.Text = sel
        flEdit = False
        ' The time text is rebuilt as hour:minute AM/PM from the boxes, the form that File_Open
        ' splits.
        Add_Item_to_List({ComboBox6.Text, ComboBox1.Text, ComboBox2.Text, ComboBox3.Text & ":" & ComboBox4.Text & " " & ComboBox5.Text, sel, title})
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' The selection is copied first, because removing an item changes SelectedItems while it
        ' is being walked.
        For Each item As ListViewItem In New ArrayList(ListView1.SelectedItems)
            item.Remove()
        Next
        UnSortLists()
        File_Changed()
    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpToolStripMenuItem.Click
        Move_Selected(-1)
    End Sub

    Private Sub MoveDnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveDnToolStripMenuItem.Click
        Move_Selected(1)
    End Sub

    ''' <summary>
    ''' Moves the selected event one place up (-1) or down (1); the list order is the order the unit
    ''' searches the events in, so the moved order becomes the unsorted one.
    ''' </summary>
    Private Sub Move_Selected(ByVal offset As Integer)
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim item As ListViewItem = ListView1.SelectedItems(0)
        Dim index As Integer = item.Index + offset
        ' An item already first or last does not move. Only the first selected item is moved.
        If index < 0 Or index >= ListView1.Items.Count Then Exit Sub
        ' After the removal, Insert at the old index plus the offset lands one place over. For
        ' example, in a,b,c,d, moving c down gives index 3, then a,b,d plus c at 3.
        item.Remove()
        ListView1.Items.Insert(index, item)
        UnSortLists()
        File_Changed()
    End Sub

    '***************************************************************************************************************************************************************

End Class
