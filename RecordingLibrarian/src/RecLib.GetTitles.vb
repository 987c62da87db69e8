' Reads the user-recording table from the device's flash memory over the MillCom link and turns it
' into XML title files and list-view rows. A menu item or button runs Start_Get_Titles on the UI
' thread, which drives Get_Titles. Get_Titles waits for the device to reach Normal/Ready, switches
' it to slave mode, checks the keypad-lock byte and clears it if set, reads 64 KB from the user
' bank and hands the raw string to Process_RecBlock. Process_RecBlock writes every slot to the
' serial-named .utl file and merges the non-erased ones into the .dtl file; Load_Title_File then
' reads the .utl back and reconciles it with DeviceListView and EditedListView.
' Put_Unit_in_Normal_Mode afterwards returns the device to normal mode unless flSavingChanges is
' set, and fluserCancel2 lets the user abort the polling loops that check it.
Imports MillCom.MillConst
Imports System.Threading
Imports System.Xml
Imports System.IO
Imports System.Text

Partial Public Class RecLib
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Status-bar count label; Load_Title_File resets it to "0" before refilling the device list.
    ''' </summary>
    Friend WithEvents LVCount As System.Windows.Forms.ToolStripStatusLabel
#End Region
#Region " Variables "

    ''' <summary>
    ''' Late-bound suite object: this file reads its DeviceSerial and DeviceRecordOption and routes
    ''' exceptions to its Exception_Handler, so these member names are only resolved at run time.
    ''' </summary>
    Dim MyMillSuite As Object

    ''' <summary>
    ''' Together with flEditStart, decides in Load_Title_File whether EditedListView rather than
    ''' DeviceListView is shown after an upload.
    ''' </summary>
    Private flEditing As Boolean
    Private flEditStart As Boolean

#End Region

#Region "Functions"
    ''' <summary>
    ''' Steps to the next letter in a reduced alphabet that skips K, Q, U, V and X: "J" and "K" both
    ''' give "L", and "T", "U" or "V" give "W". "Z" or any other input, lower case included, gives
    ''' "[", the character after "Z" in ASCII.
    ''' </summary>
    Private Function Inc_Cur_Letter(ByVal curletter As String) As String
        If curletter = "A" Then
            curletter = "B"
        ElseIf curletter = "B" Then
            curletter = "C"
        ElseIf curletter = "C" Then
            curletter = "D"
        ElseIf curletter = "D" Then
            curletter = "E"
        ElseIf curletter = "E" Then
            curletter = "F"
        ElseIf curletter = "F" Then
            curletter = "G"
        ElseIf curletter = "G" Then
            curletter = "H"
        ElseIf curletter = "H" Then
            curletter = "I"
        ElseIf curletter = "I" Then
            curletter = "J"
        ElseIf curletter = "J" Or curletter = "K" Then
            curletter = "L"
        ElseIf curletter = "L" Then
            curletter = "M"
        ElseIf curletter = "M" Then
            curletter = "N"
        ElseIf curletter = "N" Then
            curletter = "O"
        ElseIf curletter = "O" Then
            curletter = "P"
        ElseIf curletter = "P" Or curletter = "Q" Then
            curletter = "R"
        ElseIf curletter = "R" Then
            curletter = "S"
        ElseIf curletter = "S" Then
            curletter = "T"
        ElseIf curletter = "T" Or curletter = "U" Or curletter = "V" Then
            curletter = "W"
        ElseIf curletter = "W" Or curletter = "X" Then
            curletter = "Y"
        ElseIf curletter = "Y" Then
            curletter = "Z"
        Else
            curletter = "["
        End If
        Return curletter
    End Function

    ''' <summary>
    ''' Left-pads a number with zeros to four characters: 7 gives "0007" and 123 gives "0123". Any
    ''' value whose text is longer than four characters, such as 12345, becomes "0000" rather than
    ''' being cut.
    ''' </summary>
    Private Function Change_DEC_to_STR(ByVal value As Integer) As String
        Dim value_string As String = ""

        value_string = Convert.ToString(value)
        If value_string.Length = 3 Then
            value_string = "0" + value_string
        ElseIf value_string.Length = 2 Then
            value_string = "00" + value_string
        ElseIf value_string.Length = 1 Then
            value_string = "000" + value_string
        ElseIf value_string.Length > 4 Then
            value_string = "0000"
        End If
        Return value_string
    End Function

    ''' <summary>
    ''' Drives the device back to Normal mode and waits until it also reports Ready, returning True
    ''' only then. Any exit through ErrorFlag or the user's cancel leaves the result at its default
    ''' of False. If the device is in Slave mode at either check, the whole sequence restarts from
    ''' the top of the outer loop.
    ''' </summary>
    Private Function Put_Unit_in_Normal_Mode() As Boolean
        Do
            UpdateStatus("Waiting for normal mode...")
            ' Each pass re-sends the normal-mode request and refreshes DeviceMode, so the request
            ' repeats until the device reports Normal; DoEvents keeps the UI and the cancel
            ' control responsive.
            Do Until ((MyMillCom.DeviceMode = "Normal")) Or (MyMillCom.ErrorFlag = True)
                My.Application.DoEvents()
                ' Cancelling resets fluserCancel2 so the next polling loop does not see a stale
                ' cancel.
                If fluserCancel2 = True Then
                    fluserCancel2 = False
                    Exit Function
                End If
                MyMillCom.Put_Device_Normal()
                MyMillCom.Set_Device_Status()
                UpdateStatus("Waiting for Normal Mode...")
            Loop
            ' Gives the device a second before its mode is read again, so a return to Slave mode
            ' is caught by the check below.
            System.Threading.Thread.Sleep(1000)
            MyMillCom.Set_Device_Status()


            If MyMillCom.ErrorFlag Then
                Exit Function
            End If

            ' still in slave mode, start over
            If MyMillCom.DeviceMode = "Slave" Then
                Continue Do
            End If

            ' Second phase: Normal alone is not enough; the loop also waits for the Ready status,
            ' and breaks out early on Slave so the outer loop can re-send the request.
            Do Until ((MyMillCom.DeviceMode = "Normal") And (MyMillCom.DeviceStatus = "Ready")) Or MyMillCom.ErrorFlag = True
                My.Application.DoEvents()
                If fluserCancel2 = True Then
                    fluserCancel2 = False
                    Exit Function
                End If
                MyMillCom.Set_Device_Status()
                UpdateStatus("Waiting for Normal Ready...")
                If MyMillCom.DeviceMode = "Slave" Then
                    Exit Do
                End If
            Loop

            If MyMillCom.DeviceMode = "Slave" Then
                Continue Do
            End If

            MyMillCom.Set_Device_Status()
            UpdateStatus("Ready")
            If MyMillCom.ErrorFlag = True Then
                Exit Function
            End If

            Return True
        Loop
    End Function

    ''' <summary>
    ''' Polls until the status is "Ready" or ErrorFlag is set. Cancelling clears the flag and
    ''' leaves the loop.
    ''' </summary>
    Function Wait_Device_Ready() As Boolean
        ' Takes a fresh status reading first so a device that is already Ready skips the loop.
        MyMillCom.Set_Device_Status()
        ' Not working in wrong mode 6/28/07
        Do Until (MyMillCom.DeviceStatus = "Ready") Or (MyMillCom.ErrorFlag = True)
            My.Application.DoEvents()
            If fluserCancel2 = True Then
                fluserCancel2 = False
                Exit Function
            End If
            MyMillCom.Set_Device_Status()
        Loop
    End Function



#End Region

#Region "Get Title Files"

    ''' <summary>
    ''' Both the menu item and the button run the same upload; Enter_Record_Performance runs again
    ''' after Start_Get_Titles returns, whether or not the device check passed.
    ''' </summary>
    Private Sub GetLibrarianFromDeviceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetLibrarianFromDeviceToolStripMenuItem.Click
        Start_Get_Titles()
        Enter_Record_Performance()
    End Sub

    Private Sub btnUpdateRecordings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateRecordings.Click
        Start_Get_Titles()
        Enter_Record_Performance()
    End Sub

    ''' <summary>
    ''' Entry point for an upload. Called off the UI thread, it re-invokes itself on the form's
    ''' thread and discards any exception from that call. On the UI thread it disables the list
    ''' controls, starts the background worker and runs Get_Titles; the Finally block re-enables the
    ''' controls on every path.
    ''' </summary>
    Private Sub Start_Get_Titles()
        If Me.InvokeRequired Then
            Try
                Dim d As New Start_Get_TitlesDelegate(AddressOf Start_Get_Titles)
                Me.Invoke(d)
            Catch ex As Exception
            End Try
        Else
            ' Records that the background worker was never started, so Finally skips
            ' Stop_BackWorker when the device check fails.
            Dim fl_notready As Boolean = False
            Try
                If Check_for_Device() = False Then
                    fl_notready = True
                    ' Exit Sub still runs Finally, so the controls are re-enabled on this path
                    ' too.
                    Exit Sub
                End If
                ListView1.Items.Clear()
                CheckBox1.Enabled = False
                Button5.Enabled = False
                ShowErasedSelectionsToolStripMenuItem.Enabled = False
                Start_BackWorker()

                strTask = "Get User Titles"
                Get_Titles()
                Enter_Record_Performance()
            Catch ex As Exception
                ' Exceptions are swallowed here; Get_Titles reports its own failures through
                ' ErrorFlag and ErrorString.
                Exit Sub
            Finally
                If Not fl_notready Then Stop_BackWorker()
                CheckBox1.Enabled = True
                Button5.Enabled = True
                ShowErasedSelectionsToolStripMenuItem.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the one keypad-lock byte at index &amp;H7FB1 of the currently selected flash bank and
    ''' stores it in keypadLockByte for lockKeypad. When bits &amp;H70 are all set it writes zero
    ''' back to the same address: &amp;H7A passes the test and is cleared, while &amp;H30 is left as
    ''' is. Returns False only when setting the index or writing fails, so True means the read
    ''' finished, not that the keypad was locked.
    ''' </summary>
    Private Function isKeypadLocked() As Boolean
        Dim index, count, window, start, Length, i As Integer
        Dim blockread As String
        start = 0
        Length = 1
        index = &H7FB1 ' 32657
        ' save user settings
        If (MyMillCom.Set_Flash_Bank_Index(index) <> True) Then
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "failed setting index"
            Return (False)
        End If
        ' Chunked read loop capped at 256 bytes per call; with Length 1 it runs once.
        Do Until (start >= Length)
            My.Application.DoEvents()

            count = Length - start
            If (count > 256) Then
                count = 256
            End If

            'read 256 bytes
            blockread = blockread & MyMillCom.Read_Block_from_Device(count)
            start += count
        Loop

        Dim byteData() As Byte

        ' Encoding.Default turns the received string back into bytes so the flag bits can be
        ' tested.
        byteData = System.Text.Encoding.Default.GetBytes(blockread)

        keypadLockByte = byteData(0)

        If ((byteData(0) And &H70) = &H70) Then
            ' keypad is locked
            If (MyMillCom.Set_Flash_Bank_Index(index) <> True) Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed setting index"
                Return (False)
            End If
            Dim tempStr As String = ""
            ' Zeroing the whole byte drops every flag bit, not only the lock bits; lockKeypad
            ' writes the saved original back.
            byteData(0) = &H0
            tempStr = System.Text.Encoding.Default.GetString(byteData)

            Dim len As Integer = 1
            i = 0
            window = 0

            ' Same chunked pattern as the read; with len 1 tempStr is written once.
            Do While (i < len)
                window = (len - i)
                If (window > 256) Then
                    window = 256
                End If

                ' write this block to the Device
                If MyMillCom.Write_Block_to_Device(tempStr) <> True Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed to unlock keypad"
                    Return (False)
                End If
                i += window

            Loop

        End If

        Return (True)
    End Function

    ''' <summary>
    ''' Restores the keypad byte captured by isKeypadLocked: enters slave mode, selects bank
    ''' &amp;HFF and index &amp;H7FB1, and writes keypadLockByte back, so it must run after
    ''' isKeypadLocked has filled that field. Any failing step sets ErrorFlag and ErrorString and
    ''' returns False.
    ''' </summary>
    Private Function lockKeypad() As Boolean
        Dim index, window, i, bank As Integer
        bank = &HFF
        index = &H7FB1 ' 32657
        ' save user settings
        'Start of code to lock keypads

        If (MyMillCom.Put_Unit_in_Slave_Mode(False, True) <> True) Then
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "failed putting device into slave mode"
            Return (False)
        End If

        If (MyMillCom.Set_Flash_Bank(bank) <> True) Then
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "failed setting bank"
            Return (False)
        End If

        If (MyMillCom.Set_Flash_Bank_Index(index) <> True) Then
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "failed setting index"
            Return (False)
        End If

        Dim DataDecimal() As Byte
        ReDim DataDecimal(0)
        Dim writeLength As Integer
        Dim tempStr As String = ""
        DataDecimal(0) = keypadLockByte

        ' The one-byte array is converted with Encoding.Default because Write_Block_to_Device
        ' takes a string.
        tempStr = System.Text.Encoding.Default.GetString(DataDecimal)
        writeLength = 1

        i = 0
        window = 0

        Do While (i < writeLength)
            window = (writeLength - i)
            If (window > 256) Then
                window = 256
            End If

            ' write this block to the Device
            If (MyMillCom.Write_Block_to_Device(tempStr) <> True) Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed to lock keypad"
                Return (False)
            End If
            i += window
        Loop

        Return True

    End Function

    ''' <summary>
    ''' Performs the upload: waits for Normal/Ready, enters slave mode, reads 64 KB from the user
    ''' bank in 256-byte blocks, parses it through Process_RecBlock and, unless a save is in
    ''' progress, refreshes the lists and returns the device to normal mode. Failures are recorded
    ''' in MyMillCom.ErrorFlag and ErrorString rather than thrown.
    ''' </summary>
    Private Sub Get_Titles()
        Try
            ' flHaltDisplay stays set until Finally, which clears it and restarts Timer1 only when
            ' flSavingChanges is false; during a save the device display stays halted.
            flHaltDisplay = True
            ' turn off device display while upload occurs
            Get_Display()
            ' attempt to read 64K of info from flash mem
            Dim count, start, end1 As Integer
            Dim blockread As String = Nothing
            start = 0
            ' &H10000 is 65536 bytes, the full range read from the user bank starting at index 0.
            end1 = &H10000
            blockread = Nothing
            start = 0
            end1 = &H10000

            ' Make sure device is in Normal-Ready ready before entering Slave Mode..
            MyMillCom.Set_Device_Status()
            If MyMillCom.DeviceMode <> "Slave" Then
                ' turn on the audio message during upload
                If (MyMillCom.DeviceMode = "Normal") And (MyMillCom.DeviceStatus = "Menu") And (MyMillCom.ErrorFlag = False) Then
                    MyMillCom.Cancel_Selection()
                    MyMillCom.Cancel_Selection()
                End If
                MyMillCom.Set_Device_Status()
                ' These waits have no cancel check; they end only on Normal/Ready or ErrorFlag.
                Do Until ((MyMillCom.DeviceMode = "Normal") And (MyMillCom.DeviceStatus = "Ready")) Or (MyMillCom.ErrorFlag = True)
                    My.Application.DoEvents()
                    MyMillCom.Set_Device_Status()
                    UpdateStatus("Waiting till ready...")
                Loop

                MyMillCom.Set_Device_Status()
                ' Same wait again after a fresh status reading; the condition matches the loop
                ' above.
                Do Until ((MyMillCom.DeviceMode = "Normal") And (MyMillCom.DeviceStatus = "Ready")) Or (MyMillCom.ErrorFlag = True)
                    My.Application.DoEvents()
                    MyMillCom.Set_Device_Status()
                    UpdateStatus("Waiting till ready...")
                Loop
            End If

            ' put unit in slave mode so upload can begin
            If (MyMillCom.DeviceUBankBeg > MyMillCom.DeviceCBankEnd) Then
                If (MyMillCom.Put_Unit_in_Slave_Mode(False, True) <> True) Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed putting device into slave mode"
                    Return
                End If
            Else
                If (MyMillCom.Put_Unit_in_Slave_Mode(False, False) <> True) Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed putting device into slave mode"
                    Return
                End If
            End If
            ' Its result is not checked here, but a failure sets ErrorFlag, which ends
            ' Wait_Device_Ready and skips the upload below.
            isKeypadLocked()
            Wait_Device_Ready()
            Get_Display()
            ' set bank & index
            If (MyMillCom.ErrorFlag = False) Then
                If MyMillSuite.DeviceRecordOption = "Yes" Then
                    If (MyMillCom.Set_Flash_Bank(MyMillCom.DeviceUBankBeg) = True) And (MyMillCom.Set_Flash_Bank_Index(0) = True) Then
                        UpdateStatus("uploading user recordings")
                        Do Until (start >= end1)
                            My.Application.DoEvents()
                            ' On cancel the device is returned to normal mode unless a save is in
                            ' progress; Exit Sub still runs Finally.
                            If fluserCancel2 = True Then
                                fluserCancel2 = False
                                If Not flSavingChanges Then
                                    Put_Unit_in_Normal_Mode()
                                End If
                                Exit Sub
                            End If

                            count = end1 - start
                            If (count > 256) Then
                                count = 256
                            End If

                            'read 256 bytes
                            blockread = blockread & MyMillCom.Read_Block_from_Device(count)
                            start = start + count
                            ' Percentage done: after the first block 256 / 65536 * 100 is about
                            ' 0.39, which CInt rounds to 0; after 128 blocks it is 50.
                            UpdateProgress1(CInt(Math.Abs(start / end1) * 100), True)
                        Loop

                        ' Process_RecBlock writes the .utl and .dtl files that Load_Title_File
                        ' then reads back, so it has to come first.
                        If (Process_RecBlock(blockread) <> True) Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed getting user recordings"
                            Return
                        End If
                        LibrarianStr = blockread
                        If Not flSavingChanges Then
                            ListView1.Items.Clear()
                            Load_Title_File()
                        End If
                    Else
                        ' If ErrorFlag was already set by Set_Flash_Bank, no new message is
                        ' written and control falls through to restoring normal mode.
                        If MyMillCom.ErrorFlag = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting user bank"
                            Return
                        End If
                    End If
                End If
            End If

            ' During a save the device is left in slave mode; otherwise a failed return to normal
            ' mode just ends the sub.
            If Not flSavingChanges Then
                If Not Put_Unit_in_Normal_Mode() Then
                    ' put back in normal mode
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' On any exception the device is still sent back to normal mode unless saving, and the
            ' failure is recorded before the suite's handler reports it.
            If Not flSavingChanges Then
                Put_Unit_in_Normal_Mode()
            End If
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "failed getting user recordings"
            MyMillSuite.Exception_Handler(ex)
            Exit Sub
        Finally
            If Not flSavingChanges Then
                flHaltDisplay = False
                Timer1.Enabled = True
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Parses the raw 64 KB image into a LibraryTitles document. Each slot has a 5-byte cell
    ''' starting at offset 0 and a 20-byte title starting at offset 10240, so slot n's cell is at
    ''' n*5 and its title at 10240 + n*20; with 2000 slots the last title ends at 50240, inside the
    ''' 65536 bytes read. Every slot goes to the .utl file, and those not marked erased replace the
    ''' RecSelection entries of the .dtl file.
    ''' </summary>
    Private Function Process_RecBlock(ByVal str As String) As Boolean
        Try
            Dim bank As Integer = 0
            Dim index As Integer = 65536
            Dim is_end As Boolean = False
            Dim library As New XmlDocument
            Dim Mybuf_library As New XmlDocument
            Dim One_Line As Boolean = False

            UpdateStatus("processing user recordings")
            Try
                Mybuf_library.RemoveAll()
                Mybuf_library.XmlResolver = Nothing
                ' Loads the existing .dtl file and strips its RecSelection entries so only freshly
                ' read ones are merged back; a load failure is ignored here, and the later merge's
                ' errors are swallowed as well.
                Mybuf_library.Load(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
                Dim fl_not_removed As Boolean = False
                ' Removes one match per pass until SelectSingleNode finds none.
                While Not fl_not_removed
                    Dim node As XmlNode = Mybuf_library.SelectSingleNode("//LibraryTitles/RecSelection")
                    If node Is Nothing Then
                        fl_not_removed = True
                    Else
                        node.ParentNode.RemoveChild(node)
                        node = Nothing
                    End If
                End While
                fl_not_removed = False
            Catch ex As Exception


            End Try

            UpdateStatus("processing titles")
            library.RemoveAll()
            library.AppendChild(library.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))
            Dim libroot As XmlElement = library.CreateElement("LibraryTitles")
            library.AppendChild(libroot)

            Dim count As Integer = 0

            libroot = library.Item("LibraryTitles")
            ' Models whose first two characters read as a number above 21 have 2000 slots, others
            ' 1024; a model starting "22" gets 2000. Convert.ToInt16 throws if those characters
            ' are not digits, which ends the upload through Get_Titles' handler.
            Dim slotLimit As Integer = 1024
            If Convert.ToInt16(MyMillCom.DeviceModel.Substring(0, 2)) > 21 Then
                slotLimit = 2000
            End If

            While (One_Line = False)
                Dim cellAlphaNum As String = Nothing
                Dim cellAlphaNumLetter As String = Nothing

                If count < slotLimit Then
                    cellAlphaNum = str.Substring(count * 5, 5)

                    ' A first byte of &HFF marks an empty slot. One empty slot is skipped by
                    ' moving to the next and two in a row end the list; with slot 3 empty and slot
                    ' 4 used, count becomes 4 and the entry is named 8004, so names keep matching
                    ' slot positions.
                    If (cellAlphaNum(0) = Chr(&HFF)) Then
                        count = count + 1
                        cellAlphaNum = str.Substring(count * 5, 5)
                        If (cellAlphaNum(0) = Chr(&HFF)) Then
                            '2 empty spots, end of selections
                            Exit While
                        End If
                    End If
                    Dim byteData() As Byte
                    byteData = System.Text.Encoding.Default.GetBytes(cellAlphaNum)
                    ' Title for the same slot; an unwritten title (first byte &HFF) becomes
                    ' "Untitled".
                    cellAlphaNumLetter = str.Substring(10240 + count * 20, 20)
                    If cellAlphaNumLetter(0) = Chr(&HFF) Then
                        cellAlphaNumLetter = "Untitled"
                    End If

                    ' Children are appended in the fixed order Name, Type, Random, Title, Erased;
                    ' Load_Title_File and the merge below read them by position 0 to 4, so the
                    ' order must not change.
                    Dim recselect As XmlElement = library.CreateElement("RecSelection")
                    libroot.AppendChild(recselect)
                    Dim title As XmlElement = library.CreateElement("Name")
                    ' Slot numbers map to names from 8000 upward: slot 0 is 8000.
                    title.InnerText = Convert.ToString(8000 + count)
                    recselect.AppendChild(title)
                    title = library.CreateElement("Type")
                    title.InnerText = "User Recordings"
                    recselect.AppendChild(title)
                    title = library.CreateElement("Random")
                    ' Slot 0 gets "NA" for both Random and Erased; its flag byte is not decoded.
                    If count = 0 Then
                        title.InnerText = "NA"
                    Else
                        ' The high nibble of the cell's first byte selects the random-play
                        ' category: a byte of &H84 gives 8, "Christmas".
                        Select Case (byteData(0) And &HF0) >> 4
                            Case &H0
                                title.InnerText = "Removed from Random List"
                            Case &H1
                                title.InnerText = "Bell Ringing"
                            Case &H2
                                title.InnerText = "Unknown"
                            Case &H3
                                title.InnerText = "Unknown"
                            Case &H4
                                title.InnerText = "Unknown"
                            Case &H5
                                title.InnerText = "Unknown"
                            Case &H6
                                title.InnerText = "Unknown"
                            Case &H7
                                title.InnerText = "Unknown"
                            Case 8
                                title.InnerText = "Christmas"

                            Case 9
                                title.InnerText = "Advent"
                            Case 10
                                title.InnerText = "Thanksgiving"
                            Case 11
                                title.InnerText = "Patriotic"

                            Case &HC
                                title.InnerText = "Easter"

                            Case 13
                                title.InnerText = "Lent"
                            Case 14
                                title.InnerText = "Non-Seasonal"

                            Case 15
                                title.InnerText = "Not Added to Random List"
                            Case Else
                                title.InnerText = "Unknown"
                        End Select

                    End If
                    recselect.AppendChild(title)
                    title = library.CreateElement("Title")
                    title.InnerText = cellAlphaNumLetter
                    recselect.AppendChild(title)
                    title = library.CreateElement("Erased")
                    If (count = 0) Then
                        title.InnerText = "NA"
                    ElseIf ((byteData(0) And &H4) > 0) Then
                        title.InnerText = "No"
                    Else
                        title.InnerText = "Yes"
                    End If
                    recselect.AppendChild(title)
                    count += 1

                Else
                    ' Reaching slotLimit ends the list even without two empty slots.
                    is_end = True
                End If
                If is_end Then
                    Exit While
                End If
            End While
            If (Not Directory.Exists(Globals.MyGlobals.RootFileDir)) Then
                Directory.CreateDirectory(Globals.MyGlobals.RootFileDir)
            End If
            ' The .utl file holds every slot read, erased ones included, and is what
            ' Load_Title_File displays.
            library.Save(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".utl")
            Dim str_root As XmlNode
            Dim recselect_buf As XmlNode
            Try
                Dim recselection As XmlNodeList = library.SelectNodes("//LibraryTitles/RecSelection")
                For Each str_root In recselection
                    If str_root.Name = "RecSelection" Then
                        ' Each entry is imported into the .dtl document and appended only when its
                        ' Erased child, at position 4, is not "Yes"; slot 0's "NA" passes this
                        ' test.
                        recselect_buf = Mybuf_library.ImportNode(str_root, True)
                        Try
                            If recselect_buf.ChildNodes.Item(4).InnerText <> "Yes" Then
                                Mybuf_library.DocumentElement.AppendChild(recselect_buf)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next str_root
                Mybuf_library.Save(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl")
            Catch ex As Exception
            End Try
            Return True
        Catch ex As Exception
            ' Rethrown so Get_Titles' handler records the failure and restores normal mode.
            Throw ex
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Shows the uploaded titles. It marshals to the UI thread like Start_Get_Titles but rethrows
    ''' failures of that call. It rebuilds tDeviceListView from the .utl file and compares it with
    ''' DeviceListView; on a difference it copies the new rows into DeviceListView and updates
    ''' EditedListView from them, and ListView1 is loaded from the edited list while editing,
    ''' otherwise from the device list. Nothing happens if the .utl file does not exist.
    ''' </summary>
    Private Sub Load_Title_File()
        If Me.InvokeRequired Then
            Try
                Dim d As New Load_Title_FileDelegate(AddressOf Load_Title_File)
                Me.Invoke(d)
            Catch ex As Exception
                Throw ex
            End Try
        Else
            Try

                Dim mStyl As String
                Dim dirMyDocs As String = Globals.MyGlobals.RootFileDir
                Dim strDevice As String = MyMillSuite.DeviceSerial
                ' open xml file; read information; write info to list view
                If (System.IO.File.Exists(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".utl")) Then
                    Dim xmlDevice As New XmlDocument
                    xmlDevice.XmlResolver = Nothing
                    xmlDevice.Load(Globals.MyGlobals.RootFileDir + "\" + MyMillSuite.DeviceSerial + ".utl")
                    Dim xmlDevice1 As XmlNodeList = xmlDevice.SelectNodes("/LibraryTitles" + "/" + "RecSelection")
                    Dim xmlDevice7 As XmlNode

                    'clear listview2 and main listview
                    tDeviceListView.BeginUpdate()
                    tDeviceListView.Items.Clear()
                    LVCount.Text = "0"
                    UnSortLists2()
                    ' get new information & put it in list view
                    For Each xmlDevice7 In xmlDevice1
                        ' Child 1 is Type; only "User Recordings" entries become rows.
                        mStyl = xmlDevice7.ChildNodes.Item(1).InnerText
                        If (mStyl <> "") Then
                            Dim arrSong(4) As String
                            Dim itmx As ListViewItem

                            If (mStyl = "User Recordings") Then
                                ' Columns are Name, Title, Random, Erased and an empty fifth one,
                                ' taken by position from the order Process_RecBlock writes; the
                                ' Tag keeps the 80xx name.
                                arrSong(0) = xmlDevice7.ChildNodes.Item(0).InnerText
                                arrSong(1) = xmlDevice7.ChildNodes.Item(3).InnerText
                                arrSong(2) = xmlDevice7.ChildNodes.Item(2).InnerText
                                arrSong(3) = xmlDevice7.ChildNodes.Item(4).InnerText
                                arrSong(4) = ""
                                itmx = New ListViewItem(arrSong)
                                itmx.Tag = xmlDevice7.ChildNodes.Item(0).InnerText
                                tDeviceListView.Items.Add(itmx)
                            End If
                        End If
                    Next xmlDevice7
                    Dim i As Integer
                    For i = 0 To tDeviceListView.Items.Count - 1
                        ' Column 3 is Erased, so erased recordings are shown with a red
                        ' background.
                        If tDeviceListView.Items(i).SubItems(3).Text = "Yes" Then
                            tDeviceListView.Items(i).BackColor = Color.Red
                        End If
                    Next i
                    tDeviceListView.EndUpdate()
                    ' check if any items have been changed remotely

                    If Not ListViews_Equal(tDeviceListView, DeviceListView) Then
                        If flSavingChanges Then
                            flSavingChanges = False
                            flListChanged = True
                        End If

                        CopyListView(DeviceListView, tDeviceListView)
                        UpdateListView(EditedListView, DeviceListView)

                        If flSavingChanges Then
                            'do nothing
                        Else
                            If flEditStart Or flEditing Then
                                Load_Listview1(EditedListView)
                            Else
                                Load_Listview1(DeviceListView)
                            End If
                        End If


                    Else
                        ' With no change, the edited list is shown only while editing and when it
                        ' has rows, and it is not reloaded during a save; otherwise the device
                        ' list is shown.
                        If (flEditStart Or flEditing) AndAlso EditedListView.Items.Count <> 0 Then
                            If Not flSavingChanges Then
                                Load_Listview1(EditedListView)
                            End If
                        Else
                            Load_Listview1(DeviceListView)
                        End If
                    End If
                End If
            Catch ex As Exception
                MyMillSuite.Exception_Handler(ex)
            Finally

            End Try
        End If

    End Sub

#End Region

#Region "Sorting Methods"
    ''' <summary>
    ''' Called before tDeviceListView is refilled; its body is empty, so rows keep the order of the
    ''' .utl file.
    ''' </summary>
    Private Sub UnSortLists2()

    End Sub

#End Region
End Class
