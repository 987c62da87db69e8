' Saves the user's librarian edits back to the device. It puts the unit in slave mode and rereads
' its titles. Process_Librarian_Changes then patches the header and title bytes from the ListView1
' edits into LibrarianString, the bank is erased only when those patches require it, and the 64K
' image is written in 256-byte blocks before the unit returns to normal mode. Failures travel
' through MyMillCom.ErrorFlag and ErrorString rather than exceptions, and StopProgress later
' reports and clears them. Around this sit UI-thread status and progress helpers, a background
' worker that only waits for cancellation, ListView copy, merge and compare helpers, volume keys
' and a column sort comparer.
Imports MillCom
Imports System.Runtime.InteropServices
Imports ListViewEx
Partial Public Class RecLib
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Patched image produced by Process_Librarian_Changes; the save loop reads its first 0x10000
    ''' characters, so it must be at least that long or Substring throws into the Catch.
    ''' </summary>
    Private LibrarianString As String
    ''' <summary>
    ''' Set during processing when an edit cannot simply overwrite bytes still at 0xFF; it makes the
    ''' save erase the whole bank first. Reset at the start of each processing pass.
    ''' </summary>
    Private flEraseTitleBank As Boolean
    ''' <summary>
    ''' Re-entry guard shared by both volume buttons.
    ''' </summary>
    Private flwaitVol As Boolean


    ''' <summary>
    ''' Runs the whole save. It checks status, enters slave mode, rereads titles, patches the image,
    ''' erases if needed, writes, and sets bootcold. Every early exit still passes through Finally,
    ''' which returns the unit to normal mode.
    ''' </summary>
    Private Sub Save_Librarian_Changes_to_Device()

        Try

            Dim tPos As Integer
            Dim tCnt As Integer
            Dim tStr As String = Nothing
            tPos = 0
            tCnt = &H100
            tStr = Nothing
            tPos = 0
            tCnt = &H100

            Dim block As Integer
            Dim status As Integer
            status = 0
            ' Only a starting value; the loop recomputes block before each write.
            block = &H10000


            ' Refreshes DeviceMode so the slave-mode decision below uses the current state.
            MyMillCom.Set_Device_Status()
            If MyMillCom.DeviceMode <> "Slave" Then
                MyMillCom.Cancel_Selection()
                MyMillCom.Cancel_Selection()
                ' The second argument to Put_Unit_in_Slave_Mode is True only when the user bank
                ' begins after the CBank range ends.
                If MyMillCom.DeviceUBankBeg > MyMillCom.DeviceCBankEnd Then
                    If MyMillCom.Put_Unit_in_Slave_Mode(False, True) = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed putting device into slave mode"
                        Exit Sub
                    End If
                Else
                    If MyMillCom.Put_Unit_in_Slave_Mode(False, False) = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed putting device into slave mode"
                        Exit Sub
                    End If
                End If
            End If

            ' Cleared again in Finally, so it is True only while this save is running.
            flSavingChanges = True

            ' The reread must not differ from what the edits were made against; flListChanged
            ' reports that, and a mismatch aborts before anything is written.
            Get_Titles()


            If flListChanged Then
                MessageBox.Show("User Librarian has changed since edits were made!  Failed saving changes to the device!", "Failed saving changes...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed saving changes"
                Exit Sub
            End If


            ' An error left by the slave-mode switch or Get_Titles skips the write entirely.
            If Not MyMillCom.ErrorFlag Then


                ' When the record option is not "Yes", nothing is written, but Finally still
                ' restores normal mode.
                If MyMillSuite.DeviceRecordOption = "Yes" Then
                    ' AndAlso: the index is only set once the user bank has been selected.
                    If MyMillCom.Set_Flash_Bank(MyMillCom.DeviceUBankBeg) AndAlso MyMillCom.Set_Flash_Bank_Index(0) Then


                        UpdateStatus("processing changes")

                        Process_Librarian_Changes(LibrarianStr)

                        ' After erasing, the bank must read back blank; an error already set by
                        ' the blank check is kept instead of being replaced by the generic
                        ' message.
                        If flEraseTitleBank Then
                            If MyMillCom.Flash_Erase_Bank() Then
                                If Not MyMillCom.Flash_Bank_Status_Blank() Then
                                    If Not MyMillCom.ErrorFlag Then
                                        MyMillCom.ErrorFlag = True
                                        MyMillCom.ErrorString = "bank failed to erase"
                                    End If
                                    Exit Sub
                                End If
                            Else
                                MyMillCom.ErrorFlag = True
                                MyMillCom.ErrorString = "failed erasing bank"
                                Exit Sub
                            End If
                        End If

                        ' Rewinds the index to 0 after processing and any erase, so writing starts
                        ' at the beginning of the bank.
                        If Not MyMillCom.Set_Flash_Bank_Index(0) Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting index"
                            Exit Sub
                        End If

                        status = 0
                        UpdateStatus("saving changes to device")
                        ' Writes 0x10000 bytes as min(256, remaining) chunks; 0x10000 is a
                        ' multiple of 0x100, so this is exactly 256 writes, e.g. status 0xFF00
                        ' leaves 0x100 and ends at 0x10000.
                        While status < &H10000
                            ' Pumps pending window messages between blocks so the status and
                            ' progress bar repaint.
                            My.Application.DoEvents()
                            block = &H10000 - status
                            If block > &H100 Then
                                block = &H100
                            End If
                            Dim tBlock As String = LibrarianString.Substring(status, block)
                            If Not MyMillCom.Write_Block_to_Device(tBlock) Then
                                MyMillCom.ErrorFlag = True
                                MyMillCom.ErrorString = "failed writing block"
                                Exit Sub
                            End If
                            status = status + block

                            ' Percentage is status/65536*100 converted to Integer: after the first
                            ' block 256/65536*100 = 0.39 gives 0, after 128 blocks 50, after the
                            ' last 100.
                            UpdateProgress1(Math.Abs(status / &H10000) * 100, True)

                        End While

                        UpdateStatus("changes saved")
                        ' Reached only after every block was written.
                        MyMillCom.Set_Flash_Bootcold(True)
                    Else
                        ' Bank or index selection failed; the generic message is used only when
                        ' the failing call left no error of its own.
                        If Not MyMillCom.ErrorFlag Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting user bank"
                            Exit Sub
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            ' Any exception above, including a too-short LibrarianString, becomes this message.
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "failed saving changes"
        Finally
            flSavingChanges = False
            ' Runs after every exit, including the Exit Sub lines and caught exceptions, so the
            ' device always leaves slave mode here. An error set above stays reported.
            Dim flError As Boolean = MyMillCom.ErrorFlag
            Put_Unit_in_Normal_Mode()
            MyMillCom.ErrorFlag = MyMillCom.ErrorFlag Or flError
        End Try

    End Sub

    ''' <summary>
    ''' Treats tStr as 5-byte header records from offset 0 and 20-byte title slots from offset
    ''' 10240, with record idx owning both. It walks the records in step with ListView1 rows (LVPos)
    ''' and applies erase, title and random edits to a byte copy. The same offsets index tStr by
    ''' character and SysexArray by byte, so it relies on Encoding.Default mapping each character to
    ''' one byte.
    ''' </summary>
    Private Sub Process_Librarian_Changes(ByVal tStr As String)
        Dim SysexByteCount As Integer = 0
        Dim SysexPkgSize As Integer = &H10000
        Dim Sysexdone As Boolean = False
        Dim ffErase As Boolean = False
        Dim flffCheck As Boolean = False
        ' The working copy that edits are written into; tStr itself is only read.
        Dim SysexArray() As Byte = System.Text.Encoding.Default.GetBytes(tStr)
        Dim LVPos As Integer
        Dim HeaderSize As Integer
        Dim idx As Integer = 0
        LVPos = 0
        UpdateStatus("processing librarian changes...")
        flEraseTitleBank = False
        LibrarianString = String.Empty
        ' Default record count 0x400 = 1024.
        HeaderSize = &H400

        '#######################################################################
        '#                                                                     #
        '# replace title and random values with listview values                #
        '#                                                                     #
        '#######################################################################

        If Convert.ToInt16(MyMillCom.DeviceModel.Substring(0, 2)) > 21 Then
            ' Models whose first two characters parse as a number above 21 have 0x7D0 = 2000
            ' records.
            HeaderSize = &H7D0
        End If
        While Not Sysexdone
            Dim HeaderTitle As String = Nothing
            Dim HeaderProtected As String = Nothing
            Dim HeaderAttrib As String = Nothing
            Dim flSameAttrib As Boolean = False

            If idx < HeaderSize Then
                ' Record idx occupies characters idx*5 to idx*5+4, e.g. idx 3 covers 15 to 19.
                HeaderTitle = tStr.Substring(idx * 5, 5)
                ' A record starting 0xFF is skipped without using a list row; two such records in
                ' a row end the walk.
                If HeaderTitle.Chars(0) = Chr(&HFF) Then
                    idx = idx + 1
                    HeaderTitle = tStr.Substring(idx * 5, 5)
                    If HeaderTitle.Chars(0) = Chr(&HFF) Then
                        Exit While
                    End If
                End If
                Dim headerHex() As Byte = System.Text.Encoding.Default.GetBytes(HeaderTitle)
                ' Record 0 is never edited, but it still advances LVPos by one through the outer
                ' Else.
                If idx > 0 Then
                    ' Bit 0x04 clear marks an erased record; it occupies a list row only when
                    ' erased selections are shown.
                    If CBool(headerHex(0) And &H4) = False Then
                        If My.Settings.flShowErased Then
                            LVPos = LVPos + 1
                        End If
                    Else

                        ' Erasing clears bit 0x04; other edits on that row are then ignored.
                        If ListView1.Items(LVPos).SubItems(4).Text = "Erasing Selection" Then
                            SysexArray(idx * 5) = SysexArray(idx * 5) And &HFB

                        Else
                            ' Title column edited. The next check sets flEraseTitleBank when
                            ' record idx's title slot (e.g. idx 2 at 10240+40 = 10280) no longer
                            ' starts with 0xFF.
                            If ListView1.Items(LVPos).SubItems(1).Tag = "Editing" Then
                                'Note that we are using this to test for the ff
                                HeaderProtected = tStr.Substring(10240 + idx * 20, 20)
                                If HeaderProtected.Chars(0) <> Chr(&HFF) Then
                                    flEraseTitleBank = True
                                End If
                                ' update title


                                HeaderAttrib = ListView1.Items(LVPos).SubItems(1).Text

                                ' "Untitled" leaves the stored title bytes untouched.
                                If HeaderAttrib <> "Untitled" Then

                                    Dim tHexArray() As Byte = System.Text.Encoding.Default.GetBytes(HeaderAttrib)
                                    ' Fits the title to exactly 20 bytes: longer text is cut,
                                    ' shorter text is padded with zeros, e.g. "Jazz" becomes 4
                                    ' bytes plus 16 zeros.
                                    ReDim Preserve tHexArray(19)


                                    ' Zero bytes, whether padding or embedded, become spaces.
                                    For j = 0 To 19
                                        If tHexArray(j) = 0 Then
                                            tHexArray(j) = &H20
                                        End If
                                    Next
                                    Dim k As Integer
                                    k = 10240 + idx * 20
                                    ' Without a pending erase, a title is only written into a slot
                                    ' still at 0xFF. Once any record has set flEraseTitleBank,
                                    ' every later title overwrites its slot unconditionally.
                                    If Not flEraseTitleBank Then
                                        If SysexArray(k) = &HFF Then
                                            For j = 0 To 19
                                                SysexArray(k + j) = tHexArray(j)
                                            Next

                                            ' Marks the record as changed so its protect bit is
                                            ' cleared below.
                                            flSameAttrib = True

                                        End If
                                    Else
                                        For j = 0 To 19
                                            SysexArray(k + j) = tHexArray(j)
                                        Next
                                        flSameAttrib = True
                                    End If

                                End If
                            End If

                            ' Random column edited; a Get_Random_Value result of 0xFF means
                            ' nothing is applied.
                            If ListView1.Items(LVPos).SubItems(2).Tag = "Editing" Then
                                Dim tRandom As Integer
                                tRandom = Get_Random_Value(ListView1.Items(LVPos).SubItems(2).Text)
                                If tRandom <> &HFF Then
                                    ' The low nibble of the header byte is kept and tRandom is
                                    ' ORed over it. If the high nibble was still 0xF the write
                                    ' needs no erase; otherwise the bank is scheduled for erase.
                                    ' E.g. 0xF6 with 0x30 gives 0x36 without an erase, while 0x26
                                    ' forces one.
                                    If (SysexArray(idx * &H5) And &HF0) = &HF0 Then
                                        SysexArray(idx * &H5) = tRandom Or (SysexArray(idx * &H5) And &HF)
                                        flSameAttrib = True
                                    Else
                                        SysexArray(idx * &H5) = tRandom Or (SysexArray(idx * &H5) And &HF)
                                        flSameAttrib = True
                                        flEraseTitleBank = True
                                    End If
                                End If
                            End If
                        End If

                        ' Clearing bit 0x08 e.g. turns 0x3E into 0x36.
                        If flSameAttrib Then
                            ' set protected byte unprotected
                            SysexArray(idx * &H5) = SysexArray(idx * &H5) And &HF7
                        End If

                        ' Each non-erased record after the first uses one list row, whether edited
                        ' or not.
                        LVPos = LVPos + 1

                    End If

                Else
                    LVPos = LVPos + 1
                End If
                idx = idx + 1
            Else
                Sysexdone = True
            End If
        End While


        ' Save writes from this string, so it must be rebuilt with the same encoding used to split
        ' it.
        LibrarianString = System.Text.Encoding.Default.GetString(SysexArray)
    End Sub


    Private Sub RecLib_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub TableLayoutPanel9_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel9.Paint

    End Sub


    ''' <summary>
    ''' Ignored during startup. Otherwise it persists the choice and redraws the list with erased
    ''' rows shown or hidden.
    ''' </summary>
    Private Sub ShowErasedSelectionsToolStripMenuItem_CheckStateChanged(sender As Object, e As EventArgs) Handles ShowErasedSelectionsToolStripMenuItem.CheckStateChanged
        If Not flStarting Then
            If ShowErasedSelectionsToolStripMenuItem.Checked Then
                My.Settings.flShowErased = True
            Else
                My.Settings.flShowErased = False
            End If
            My.Settings.Save()
            Show_Erased_Selections()
        End If
    End Sub

    ''' <summary>
    ''' Sends a key only when the unit reports Normal mode and is not Busy; the 100 ms sleep runs on
    ''' the UI thread before the guard is released.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        'Volume Up button
        If Not flwaitVol Then
            flwaitVol = True
            MyMillCom.Set_Device_Status()
            If MyMillCom.DeviceMode = "Normal" And Not MyMillCom.DeviceStatus = "Busy" Then
                Send_Vol_Key("U")
                Threading.Thread.Sleep(100)
            End If
            flwaitVol = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the volume-up handler, sending "D" instead of "U".
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        'Vol Down Button
        If Not flwaitVol Then
            flwaitVol = True
            MyMillCom.Set_Device_Status()
            If MyMillCom.DeviceMode = "Normal" And Not MyMillCom.DeviceStatus = "Busy" Then
                Send_Vol_Key("D")
                Threading.Thread.Sleep(100)
            End If
            flwaitVol = False
        End If
    End Sub

    ''' <summary>
    ''' Sends nothing without a device handle, and any exception from the send is discarded.
    ''' </summary>
    Private Sub Send_Vol_Key(ByVal key As String)
        Try
            If MyMillCom.DeviceHandle <> 0 Then
                MyMillCom.Send_KeyPressed(key)
            End If
        Catch ex As Exception

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Clones every item, because a ListViewItem cannot be added to a second ListView while it
    ''' still belongs to the first.
    ''' </summary>
    Private Sub CopyListView(ByVal lv1 As ListView, ByVal lv2 As ListView)
        lv1.Items.Clear()
        For Each lvItem1 As ListViewItem In lv2.Items
            Dim lvItem2 As ListViewItem

            lvItem2 = lvItem1.Clone()


            lv1.Items.Add(lvItem2)

        Next

    End Sub

    ''' <summary>
    ''' Merges fresh rows from lv2 into lv1 while keeping the user's pending edits. An empty lv1 is
    ''' simply copied. Extra lv2 rows are appended, and lv1 rows beyond lv2's count are kept.
    ''' </summary>
    Private Sub UpdateListView(ByVal lv1 As ListView, ByVal lv2 As ListView)
        Dim lvItem1 As ListViewItem = Nothing
        Dim lvitem2 As ListViewItem = Nothing
        Dim LVInsertCheck As Boolean = False
        ' Per-column flags for columns 0 to 4 showing which lv1 cells are under edit; reset for
        ' every row.
        Dim flEditingAll(4) As Boolean
        Dim NewLVPos As Integer

        If lv1.Items.Count = 0 Then
            CopyListView(lv1, lv2)
        Else
            For NewLVPos = 0 To lv2.Items.Count - 1
                LVInsertCheck = False
                For j = 0 To 4
                    flEditingAll(j) = False
                Next
                ' Items are cloned because an item cannot sit in two lists at once.
                lvitem2 = lv2.Items.Item(NewLVPos).Clone

                If lv1.Items.Count > NewLVPos Then
                    lvItem1 = lv1.Items.Item(NewLVPos).Clone
                    ' A different first-column text means lv2 has a row not yet in lv1, so it is
                    ' inserted before the existing row and nothing is removed.
                    If lvItem1.SubItems(0).Text <> lvitem2.SubItems(0).Text Then
                        lv1.Items.Insert(NewLVPos, lvitem2.Clone)
                    Else
                        ' Column 3 under edit conflicts when the device now reports "Yes" there.
                        If lvItem1.SubItems(3).Tag = "Editing" Then
                            flEditingAll(3) = True
                            If lvitem2.SubItems(3).Text = "Yes" Then
                                LVInsertCheck = True
                            End If
                        End If

                        ' Column 1 under edit conflicts when the device now has a title other than
                        ' "Untitled".
                        If lvItem1.SubItems(1).Tag = "Editing" Then
                            flEditingAll(1) = True
                            If lvitem2.SubItems(1).Text <> "Untitled" Then
                                LVInsertCheck = True
                            End If
                        End If

                        ' Column 2 under edit conflicts when lv1's column 0 Tag differs from lv2's
                        ' column 2 text.
                        If lvItem1.SubItems(2).Tag = "Editing" Then
                            flEditingAll(2) = True
                            If lvItem1.SubItems(0).Tag <> lvitem2.SubItems(2).Text Then
                                LVInsertCheck = True
                            End If
                        End If

                        ' Without a conflict, a difference in any column not under edit replaces
                        ' the whole row with lv2's. The last subitem is left out of the
                        ' comparison.
                        If Not LVInsertCheck Then
                            For j = 0 To lvItem1.SubItems.Count - 2
                                If lvItem1.SubItems(j).Text <> lvitem2.SubItems(j).Text Then
                                    Dim tlen As Integer = lvitem2.SubItems.Count
                                    If Not flEditingAll(j) Then
                                        lv1.Items.RemoveAt(NewLVPos)
                                        lv1.Items.Insert(NewLVPos, lvitem2.Clone)

                                    End If
                                End If

                            Next
                        Else
                            ' Any conflict discards the user's edits for this row in favour of the
                            ' device's data.
                            lv1.Items.RemoveAt(NewLVPos)
                            lv1.Items.Insert(NewLVPos, lvitem2.Clone)

                        End If
                    End If
                Else
                    lv1.Items.Add(lvitem2.Clone)
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Equal only when item counts, subitem counts, and every subitem's Text and Tag all match. A
    ''' row that differs only by an "Editing" tag therefore counts as a difference.
    ''' </summary>
    Private Function ListViews_Equal(ByVal lv1 As ListView, ByVal lv2 As ListView) As Boolean
        Dim flDiff As Boolean = False
        Dim lvItem1 As ListViewItem
        Dim lvItem2 As ListViewItem
        Dim i As Integer
        Dim j As Integer

        If lv1.Items.Count <> lv2.Items.Count Then
            Return False
        End If

        lvItem1 = Nothing
        lvItem2 = Nothing

        For i = 0 To lv1.Items.Count - 1
            lvItem1 = lv1.Items.Item(i).Clone
            lvItem2 = lv2.Items.Item(i).Clone
            If lvItem1.SubItems.Count <> lvItem2.SubItems.Count Then
                Return False
            End If
            For j = 0 To lvItem1.SubItems.Count - 1
                If lvItem1.SubItems(j).Text <> lvItem2.SubItems(j).Text Then
                    Return False
                End If

                If lvItem1.SubItems(j).Tag <> lvItem2.SubItems(j).Tag Then
                    Return False
                End If
            Next

        Next

        Return True

    End Function

    ''' <summary>
    ''' Rebuilds ListView1 from tlist, hiding rows whose column 3 is "Yes" unless erased selections
    ''' are shown. LVCount reports only the rows actually displayed.
    ''' </summary>
    Private Sub Load_Listview1(ByVal tlist As ListView)
        ListView1.Items.Clear()

        For Each lvItem1 As ListViewItem In tlist.Items
            Dim lvItem2 As ListViewItem

            ' Builds a new item from a clone's subitems, with image index -1.
            lvItem2 = New ListViewItem(CType(lvItem1.Clone(), ListViewItem).SubItems.Cast(Of ListViewItem.ListViewSubItem).ToArray(), -1)

            If lvItem2.SubItems.Item(3).Text = "Yes" Then
                If Not My.Settings.flShowErased Then
                    Continue For
                End If
            End If

            ListView1.Items.Add(lvItem2)

        Next


        LVCount.Text = ListView1.Items.Count.ToString()


    End Sub


    ''' <summary>
    ''' Polls the device so DeviceMode and DeviceStatus stay current for the status line and the
    ''' volume buttons.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        MyMillCom.Set_Device_Status()

    End Sub



    ''' <summary>
    ''' DoEvents lets the form finish painting before the title fetch starts.
    ''' </summary>
    Private Sub RecLib_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Application.DoEvents()
        Start_Get_Titles()
    End Sub

#Region "Delegates"

    ''' <summary>
    ''' Sequential layout for passing to Win32; the field order and types must match the native
    ''' structure.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure SHELLEXECUTEINFO
        Public cbSize As Int32
        Public fMask As Int32
        Public hwnd As IntPtr
        Public lpVerb As String
        Public lpFile As String
        Public lpParameters As String
        Public lpDirectory As String
        Public nShow As Int32
        Public hInstApp As IntPtr
        Public lpIDList As IntPtr
        Public lpClass As String
        Public hkeyClass As IntPtr
        Public dwHotKey As Int32
        Public hIcon As IntPtr
        Public hProcess As IntPtr
    End Structure

    ''' <summary>
    ''' Used by the Status methods to re-call themselves on the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub ClearStatusModeDelegate()
    Private Delegate Sub Disable_ALL_Delegate()
    Private Delegate Sub Enable_ALL_Delegate()
    Private Delegate Sub Load_Title_FileDelegate()
    Private Delegate Sub Set_Display_Delegate()
    Private Delegate Sub Start_Get_TitlesDelegate()
    Private Delegate Sub StopProgressDelegate()
    Private Delegate Sub UpdateMainStatusDelegate(ByVal maintxt As String)
    Private Delegate Sub UpdateProgress1Delegate(ByVal progress As Integer, ByVal enable As Boolean)
    Private Delegate Sub UpdateProgressDelegate(ByVal progress As Integer)
    Private Delegate Sub UpdateStatusDelegate(ByVal statustxt As String)
#End Region

#Region "Status"
    Public Sub Start_BackWorker()
        ' RunWorkerAsync throws if the worker is already busy, so a second start does nothing.
        Try
            ' Clears ErrorFlag and both cancel flags before a new task starts.
            Disable_All()
            'Start the asynchronous operation.
            Me.BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only sets CancellationPending; DoWork sees it within about 50 ms.
    ''' </summary>
    Public Sub Stop_BackWorker()
        'Ask the BackgroundWorker to abort the excecutation
        Me.BackgroundWorker1.CancelAsync()

    End Sub

    ''' <summary>
    ''' Does no work itself: it polls every 50 ms for a cancel request. A user cancel asks for
    ''' confirmation, and "No" clears fluserCancel and resumes waiting. A programmatic cancel
    ''' returns without setting fluserCancel2.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Do
            Do Until (Me.BackgroundWorker1.CancellationPending = True) Or (fluserCancel = True)
                System.Threading.Thread.Sleep(50)
            Loop
            If fluserCancel Then
                Dim result As Integer = 0

                result = MessageBox.Show("Are you sure you want to cancel... " & strTask, _
                "Management Suite", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                ' Any answer other than No counts as confirming the cancel.
                If result <> vbNo Then Exit Do
                fluserCancel = False
            Else
                Exit Sub
            End If
        Loop

        'Set cancel flag in case of report cancel
        fluserCancel2 = True

    End Sub

    ''' <summary>
    ''' Runs after both the confirmed-cancel path and the programmatic-stop path.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        'Stop progress timer indicator
        Call StopProgress()

    End Sub

    ''' <summary>
    ''' Reports in priority order: error, then start-cancel, then user cancel, then completion,
    ''' clearing only the flag it reports. E.g. with both an error and a user cancel, the error is
    ''' shown and fluserCancel stays set until Disable_All.
    ''' </summary>
    Private Sub StopProgress()

        If Me.InvokeRequired Then
            Dim d As New StopProgressDelegate(AddressOf StopProgress)
            Me.Invoke(d)
        Else

            MainStatus = ""

            If MyMillCom.ErrorFlag Then
                MyMillCom.ErrorFlag = False
                Me.StatusAll.Text = "Ready...Error: " & MyMillCom.ErrorString
            ElseIf fluserStartCancel Then
                fluserStartCancel = False
                Me.StatusAll.Text = "Ready"
            ElseIf fluserCancel Then
                fluserCancel = False
                Me.StatusAll.Text = "Ready..." & strTask & " canceled!"
            Else
                Me.StatusAll.Text = "Ready..." & strTask & " completed!"
            End If

            strTask = ""
            Enable_All()
        End If

    End Sub

    ''' <summary>
    ''' Off the UI thread, the method re-calls itself synchronously through Invoke; the same pattern
    ''' repeats in the helpers below.
    ''' </summary>
    Private Sub Disable_All()

        If Me.InvokeRequired Then
            Dim d As New Disable_ALL_Delegate(AddressOf Disable_All)
            Me.Invoke(d)
        Else
            Me.Cursor = Cursors.WaitCursor
            MyMillCom.ErrorFlag = False
            fluserCancel = False
            fluserCancel2 = False
        End If
    End Sub

    Private Sub Enable_All()

        If Me.InvokeRequired Then
            Dim d As New Enable_ALL_Delegate(AddressOf Enable_All)
            Me.Invoke(d)
        Else
            Me.Cursor = Cursors.Arrow
        End If

    End Sub

    ''' <summary>
    ''' Returns False without a handle, or when the unit is neither in a menu nor ready.
    ''' </summary>
    Private Function Check_for_Device() As Boolean

        'Make sure we have a device handle
        If MyMillCom.DeviceHandle = 0 Then
            MessageBox.Show("No device found...please connect a device and restart the Management Suite")
            Return False
        End If

        'Check to make sure device is ready
        ' (a unit in a menu passes: Get_Titles cancels out of it)
        MyMillCom.Set_Device_Status()
        If MyMillCom.DeviceStatus <> "Menu" AndAlso Not MyMillCom.Check_Device_Ready() Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Stores a prefix that every later UpdateStatus prepends until StopProgress clears it.
    ''' </summary>
    Private Sub UpdateMainStatus(ByVal maintxt As String)
        If Me.InvokeRequired Then
            Dim d As New UpdateMainStatusDelegate(AddressOf UpdateMainStatus)
            Me.Invoke(d, New Object() {maintxt})
        Else

            MainStatus = maintxt
            UpdateStatus("")

        End If
    End Sub

    Private Sub UpdateStatus(ByVal statustxt As String)
        If Me.InvokeRequired Then
            Dim d As New UpdateStatusDelegate(AddressOf UpdateStatus)
            Me.Invoke(d, New Object() {statustxt})
        Else

            ' E.g. MainStatus "Saving: " plus "changes saved", with a mode line such as "(Slave
            ' Busy)".
            Me.StatusAll.Text = MainStatus & statustxt
            Me.StatusMode.Text = "(" & MyMillCom.DeviceMode & " " & MyMillCom.DeviceStatus & ")"
            Me.StatusStrip1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' progress must lie between the bar's Minimum and Maximum, or setting Value throws; the save
    ''' passes 0 to 100.
    ''' </summary>
    Private Sub UpdateProgress1(ByVal progress As Integer, ByVal enable As Boolean)
        If Me.InvokeRequired Then
            Dim d As New UpdateProgress1Delegate(AddressOf UpdateProgress1)
            Me.Invoke(d, New Object() {progress, enable})
        Else

            'Show or Hide Progress Bar
            If enable Then Me.ProgressBar1.Visible = True Else Me.ProgressBar1.Visible = False

            'Set position of progress bar
            Me.ProgressBar1.Value = progress

        End If
    End Sub
#End Region

    ''' <summary>
    ''' Sorts rows by one column's text, column 0 by default, using culture-sensitive
    ''' String.Compare. Items lacking that column throw.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer

        Public Sub New()

            col = 0
        End Sub

        Public Sub New(ByVal column As Integer)

            col = column
        End Sub


        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
               Implements System.Collections.IComparer.Compare

            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, _
                                    CType(y, ListViewItem).SubItems(col).Text)

        End Function


    End Class

End Class
