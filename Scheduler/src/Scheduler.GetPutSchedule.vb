' Moves schedule images between the device's flash and the Scheduler's child windows, and opens
' saved or live device title lists. Reading pulls a 6048-byte schedule out of flash in blocks of
' up to 256 bytes and opens it in a new Schedlist window. Writing goes one of two ways. A plain
' device schedule is written to bank 255 with a one-byte checksum. A weekly macro schedule is
' placed by reading the whole 64K weekly bank, patching one 6144-byte slot and its 256-byte name
' header, then erasing and rewriting the bank. The click handler must fill DevSch, ScheduleBank,
' flRemove and flRemoveMacros before Put_Schedule runs, and every step reports failure through
' MyMillCom.ErrorFlag and ErrorString.
Imports common.LogFile
Imports System.IO
Imports System.Math
Imports MillCom
Imports common.Fetch
Imports Globals.MyGlobals
Imports common.SerialPort
Imports common.RegistryAccess
Imports common.Basic
Imports System.Text
Imports PrintList.PrintList

Partial Public Class Scheduler
    Inherits System.Windows.Forms.Form

#Region "Declarations"


#End Region
#Region "Reading Device Schedules"


    ''' <summary>
    ''' Reads the schedule selected by ScheduleBank: slot 255 starts at index 0 of bank 255, and
    ''' weekly slot n starts at 6144*n of the weekly bank (slot 2 starts at 12288).
    ''' </summary>
    Private Sub Get_Schedule()

        Try
            Dim sBank As Integer = 0
            Dim sIndex As Integer = 0
            ' Each failure branch below sets ErrorString only when ErrorFlag is still clear, so an
            ' earlier and more specific message from MyMillCom is kept.
            If MyMillCom.Put_Unit_in_Slave_Mode(False, True) = True Then
                Dim strDevSch As String = Nothing
                Dim iPos As Integer = 0
                Dim cReadCount As Integer = 256
                If ScheduleBank = 255 Then
                    sBank = 255
                    sIndex = 0
                Else
                    sBank = CInt(MyMillCom.DeviceWSchBank)
                    sIndex = 6144 * ScheduleBank
                End If

                Wait_Device_Ready()
                If MyMillCom.Set_Flash_Bank(sBank) = True Then
                    If MyMillCom.Set_Flash_Bank_Index(sIndex) = True Then
                        UpdateStatus("getting device schedule")

                        ' Reads 6048 bytes as 23 blocks of 256 and a last block of 160 (23*256 =
                        ' 5888, 6048 - 5888 = 160).
                        While iPos < 6048
                            ' DoEvents keeps the form responsive so the Cancel button can set
                            ' fluserCancel2 during the read.
                            My.Application.DoEvents()
                            If fluserCancel2 = True Then ' user pushed the Cancel button?
                                ' The flag is cleared so the next transfer does not stop at once;
                                ' the Finally block still stops the background worker.
                                fluserCancel2 = False ' roll back the cancel...
                                Exit Sub
                            End If

                            cReadCount = 6048 - iPos
                            If cReadCount > 256 Then cReadCount = 256

                            strDevSch = strDevSch & MyMillCom.Read_Block_from_Device(cReadCount)
                            iPos = iPos + cReadCount
                            ' Percent done is bytes read over 6048, so after the first block
                            ' 256/6048*100 is about 4.2.
                            UpdateProgress1(Abs(iPos / 6048) * 100, True)
                        End While
                        ' A short read that leaves fewer than 6048 characters makes
                        ' Process_ScheduleBlock return False, which is reported as a failed get.
                        If Process_ScheduleBlock(strDevSch) = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed getting schedule"
                        End If
                    Else
                        If MyMillCom.ErrorFlag = False Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting bank"
                        End If
                    End If
                Else
                    If MyMillCom.ErrorFlag = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed setting bank"
                    End If
                End If
                strDevSch = Nothing
                iPos = 0
                cReadCount = 256
                Wait_Device_Ready()
            Else ' could not put unit in slave mode
                If MyMillCom.ErrorFlag = False Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "device not responding"
                End If
            End If
        Catch ex As Exception
            ' Stop_BackWorker is called here and again in Finally, because Finally runs even after
            ' Exit Sub.
            Exception_Handler(ex)
            Stop_BackWorker()
            Exit Sub
        Finally
            Stop_BackWorker()
        End Try




    End Sub

    ''' <summary>
    ''' Opens the read schedule in a new MDI child Schedlist and titles it with the device serial
    ''' for slot 255, or with the weekly macro name otherwise. The trailing "*" marks it unsaved.
    ''' </summary>
    Private Function Process_ScheduleBlock(ByVal str As String) As Boolean
        Dim NewSchedForm As Schedlist = New Schedlist(str, False) 'False indicates that the schedule is not to be opened by retreiving from disk.
        Try
            ' The length is checked after the form is built, so a wrong length returns False
            ' without the form ever being shown.
            If str.Length <> 6048 Then Return False

            NewSchedForm.MdiParent = Me
            NewSchedForm.Show()
            If ScheduleBank = 255 Then
                NewSchedForm.Text = MyMillCom.DeviceSerial & ".sc*"
            Else
                NewSchedForm.Text = Extract_Filename_Without_Extension(MacroFile(ScheduleBank)) & ".sc*"
            End If
            Return True
        Catch ex As Exception
            ' After an exception the function falls through to its end, so its Boolean result is
            ' the default False.
            If NewSchedForm IsNot Nothing Then NewSchedForm.Close()
        End Try

    End Function
#End Region

#Region "Writing Device Schedules"
    Private Sub RemoveScheduleFromMacroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveScheduleFromMacroToolStripMenuItem.Click
        ' flRemove tells the shared put handler to erase rather than write. It must be set before
        ' the call, because the handler clears it for any other sender.
        flRemove = True
        PutScheduleToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub PutScheduleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSPutSched.Click, PutScheduleToolStripMenuItem.Click

        flRemoveMacros = False ' first initialize...
        ' The sender's name is read late-bound, so every control wired to this handler needs a
        ' Name property.
        If sender.name.ToString <> "RemoveScheduleFromMacroToolStripMenuItem" Then
            flRemove = False ' remove schedule from macro is not invoked...
        End If

        If Check_for_Device() = False Then Exit Sub

        If flRemove = False Then
            Try
                ' Fills the shared DevSch from the active tab. If that tab is not a Schedlist, the
                ' cast throws and the put is dropped quietly.
                DevSch = CType(TabStrip1.ActiveTab.Form, Schedlist).Send_Schedule_to_String
            Catch ex As Exception
                'NOP
                Exit Sub
            End Try

            ' Only a full 6048-byte image can be written, matching the size that Get_Schedule and
            ' Put_Schedule move.
            If DevSch.Length <> 6048 Then

                MessageBox.Show("Schedule is corrupt and cannot be loaded!", "Schedule is corrupt...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        Try

            ' The weekly macro dialog is offered only when the device reports a nonzero weekly
            ' bank, passes Good_Firmware against "0509" and the suite is licensed. Every other
            ' case forces ScheduleBank to 255.
            If CDbl(MyMillCom.DeviceWSchBank) <> 0 AndAlso common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0509") Then
                If MyMillSuite.flLicensed Then
                    Dim WeeklySchedForm As New WeeklySched(Me)
                    If flRemove = True Then WeeklySchedForm.flRemove = True
                    WeeklySchedForm.flGet = False
                    ' Loads the ten macro names from the device into MacroFile before they are
                    ' copied into the dialog labels.
                    Get_Weekly_Schedules()
                    WeeklySchedForm.MacroLabel(0).Text = MacroFile(0)
                    WeeklySchedForm.MacroLabel(1).Text = MacroFile(1)
                    WeeklySchedForm.MacroLabel(2).Text = MacroFile(2)
                    WeeklySchedForm.MacroLabel(3).Text = MacroFile(3)
                    WeeklySchedForm.MacroLabel(4).Text = MacroFile(4)
                    WeeklySchedForm.MacroLabel(5).Text = MacroFile(5)
                    WeeklySchedForm.MacroLabel(6).Text = MacroFile(6)
                    WeeklySchedForm.MacroLabel(7).Text = MacroFile(7)
                    WeeklySchedForm.MacroLabel(8).Text = MacroFile(8)
                    WeeklySchedForm.MacroLabel(9).Text = MacroFile(9)
                    ' The dialog is expected to set ScheduleBank and the remove flags on this
                    ' form.
                    WeeklySchedForm.ShowDialog()
                    ' A bank of 10 or more other than 255 is not a valid target, so the put stops
                    ' here.
                    If ScheduleBank > 9 AndAlso ScheduleBank <> 255 Then Exit Sub
                    ' The dialog's choice to remove macros is read back from the scheduler
                    ' instance reached through ScdMod.
                    If ScdMod.MyScheduler.flRemoveMacros = True Then
                        flRemoveMacros = True
                    End If
                Else
                    ScheduleBank = 255  ' schedule will go to the device
                    ' Removing needs weekly banks. Without them there is nothing to remove, so the
                    ' action ends.
                    If flRemove = True Then Exit Sub
                End If
            Else
                ScheduleBank = 255  ' schedule will go to the device
                If flRemove = True Then Exit Sub
            End If

            If flRemoveMacros = True Then
                strTask = "Remove Macro Schedules"
                If Confirm_User_Task_Remove(strTask) = False Then
                    Exit Sub
                End If
            Else
                strTask = "Put Device Schedule"
                If Confirm_User_Task(strTask) = False Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Try

            ' The write runs on this thread between Start_BackWorker and Stop_BackWorker. The
            ' Finally block clears flRemove so the next click starts clean.
            Start_BackWorker()
            Put_Device_Schedule_Start()

        Catch ex As Exception
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = ex.Message
        Finally
            flRemove = False
            Stop_BackWorker()
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Reads the ten 256-byte macro name headers stored at index 61440 of the weekly bank (2560
    ''' bytes in all) and fills MacroFile and MacroFileExists.
    ''' </summary>
    Private Sub Get_Weekly_Schedules()
        'NOP
        Try
            '1/10/12 calculates the length of the header section for weekly macros

            Dim HeaderNumBytes As Integer = 2560
            Dim iPos As Integer = 0
            Dim cReadCount As Integer = 256
            Dim macroData As String = Nothing


            If MyMillCom.Put_Unit_in_Slave_Mode(False, True) = False Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed putting device into slave mode"
                Exit Sub
            End If

            If MyMillCom.Set_Flash_Bank(CInt(MyMillCom.DeviceWSchBank)) = False Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed setting bank"
                Exit Sub
            End If

            If MyMillCom.Set_Flash_Bank_Index(61440) = True Then

                While iPos < HeaderNumBytes
                    My.Application.DoEvents()

                    cReadCount = HeaderNumBytes - iPos
                    If cReadCount > 256 Then cReadCount = 256
                    Wait_Device_Ready()
                    macroData = macroData & MyMillCom.Read_Block_from_Device(cReadCount)

                    iPos = iPos + cReadCount
                End While


            Else
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed setting index"
                Exit Sub
            End If
            Dim Macro0Num As Byte(), index, Bytenum As Integer
            ' The loop below converts characters back to bytes and scans each 256-byte header. A
            ' header whose first byte is 255 has no schedule; otherwise the name runs up to the
            ' first 255 byte.
            Macro0Num = System.Text.Encoding.Default.GetBytes(macroData)
            Bytenum = 0
            For index = 0 To 9
                ' The array starts with one element and grows by one per name byte through ReDim
                ' Preserve.
                Dim tempMacro(0) As Byte
                Dim i As Integer
                ' Header n begins at 256*n of the read block, so header 3 begins at 768.
                i = 256 * index
                If Macro0Num(i) <> 255 Then
                    Bytenum = 0
                    While Macro0Num(i + Bytenum) <> 255
                        ReDim Preserve tempMacro(Bytenum)
                        tempMacro(Bytenum) = Macro0Num(i + Bytenum)

                        Bytenum = Bytenum + 1
                    End While
                    MacroFile(index) = System.Text.Encoding.Default.GetString(tempMacro)
                    MacroFileExists(index) = True


                    ' Records the name against the device serial under key "793" plus the bank
                    ' digit, the same key Put_Schedule uses for that bank.
                    Write_Schedule_to_File(MyMillCom.DeviceSerial, "793" & index.ToString, MacroFile(index))
                Else


                    MacroFile(index) = "No Schedule"
                    MacroFileExists(index) = False
                End If
            Next


        Catch ex As Exception
            Exception_Handler(ex)
        End Try
    End Sub

    Private Sub Put_Device_Schedule_Start()

        Put_Schedule()

    End Sub

    ''' <summary>
    ''' Writes DevSch to the device, or clears weekly macro slots, using the ScheduleBank and remove
    ''' flags left by the click handler.
    ''' </summary>
    Private Sub Put_Schedule()
        Dim Schedule_FileName As String = Nothing
        Dim sBank As Integer = 0
        Dim strTemp As String = Nothing
        Dim sIndex As Integer = 0
        Dim iPos As Integer = 0
        Dim cWriteCount As Integer = 256
        Dim sWrite As String = Nothing
        Dim wWrite As Integer
        Dim wIndex As Integer = 0
        Dim wWrite2 As String = Nothing
        Dim sMaxBlockSize As Integer = 65536

        Try

            ' Removing macros is a kind of removal, so it also sets flRemove, which skips reading
            ' the active tab below.
            If flRemoveMacros = True Then flRemove = True

            If flRemove = False Then
                Try
                    Schedule_FileName = ExtractFilename(CType(TabStrip1.ActiveTab.Form, Schedlist).FileandPath)
                    If Schedule_FileName = "" Then Schedule_FileName = "Untitled.sc" 'vista hack1/19/10
                Catch ex As Exception
                    'NOP
                End Try
            End If

            If ScheduleBank = 255 Then

                sBank = 255
                sIndex = 0

            Else

                sBank = CInt(MyMillCom.DeviceWSchBank)
                ' Weekly slot n holds its schedule at 6144*n and its name header at 61440 + 256*n.
                ' For bank 3 these are 18432 and 62208. Slot 9 ends at 55296 + 6047 = 61343, below
                ' the header area.
                sIndex = 6144 * ScheduleBank
                wIndex = 61440 + (256 * ScheduleBank)
            End If
            ' Stores the target bank number in the open schedule before it is written.
            If flRemove = False Then CType(TabStrip1.ActiveTab.Form, Schedlist).Save_MacroNumber_to_Schedule(ScheduleBank.ToString)
            ' The second Put_Unit_in_Slave_Mode argument depends on whether the target bank lies
            ' past DeviceCBankEnd. Bank 255 is compared the same way.
            If sBank > CDbl(MyMillCom.DeviceCBankEnd) Then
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
            If MyMillCom.Set_Flash_Bank(sBank) = False Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed setting bank"
                Exit Sub
            End If


            If MyMillCom.Set_Flash_Bank_Index(0) = False Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed setting index"
                Exit Sub
            End If

            If ScheduleBank = 255 Then
                UpdateStatus("putting device schedule")
                ' The direct write uses the same 23 blocks of 256 plus one of 160 as the read.
                ' Each block waits for the device first.
                While iPos < 6048
                    cWriteCount = 6048 - iPos
                    If cWriteCount > 256 Then cWriteCount = 256

                    sWrite = ""
                    sWrite = DevSch.Substring(iPos, cWriteCount)
                    wWrite = sWrite.Length


                    Wait_Device_Ready()

                    If MyMillCom.Write_Block_to_Device(sWrite) = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed writing schedule"
                        Exit Sub

                    End If

                    iPos = iPos + cWriteCount
                    UpdateProgress1(Abs(iPos / 6048) * 100, True)
                End While

                If MyMillCom.ErrorFlag = False Then
                    Dim nextBank As Byte()
                    nextBank = System.Text.Encoding.Default.GetBytes(DevSch)

                    ' The checksum is the byte sum modulo 256. With checksum 250 and next byte 10,
                    ' 260 exceeds 255, so it becomes 10 - (256 - 250) = 4, which is 260 - 256.
                    Dim checksum As Integer = 0
                    Dim nextByte As Byte = 0
                    For i As Integer = 0 To nextBank.Length - 1
                        nextByte = nextBank(i)
                        If (checksum + nextByte > 255) Then
                            checksum = nextByte - (256 - checksum)
                        Else
                            checksum = checksum + nextByte
                        End If
                    Next
                    ' 5/4/10 uses the Device's firmware to put the 8k checksum....
                    Dim strChecksum As String = Chr(checksum)
                    ' Index 8191 is the last byte of the first 8192 bytes of the bank. The
                    ' checksum is written there, past the 6048 schedule bytes.
                    MyMillCom.Set_Flash_Bank_Index(8191)
                    Wait_Device_Ready()
                    MyMillCom.Write_Block_to_Device(strChecksum)
                End If
            Else
                UpdateProgress1(0, True)

                If flRemoveMacros = True Then
                    UpdateStatus("processing macro schedules")
                Else
                    UpdateStatus("processing device schedule")
                End If
                ' Flash is erased a whole bank at a time, so all 65536 bytes (256 blocks) are read
                ' first to keep the other slots and headers.
                While iPos < sMaxBlockSize
                    My.Application.DoEvents()
                    cWriteCount = sMaxBlockSize - iPos
                    If cWriteCount > 256 Then cWriteCount = 256
                    ' Unlike the other waits here, a failed Wait_Device_Ready ends this read.
                    If Not Wait_Device_Ready() Then Exit Sub
                    strTemp = strTemp & MyMillCom.Read_Block_from_Device(cWriteCount)
                    iPos = iPos + cWriteCount
                    UpdateProgress1(Abs(iPos / 65536) * 100, True)

                End While
                Dim devSchedSize As Integer = strTemp.Length
                Dim strDevSchBytes, deviceSched, MacroFileBytes, MacroBytes As Byte()
                ' The patching below uses byte offsets into the converted bank image, and the
                ' indexes line up with positions in strTemp only when each character is one byte.
                strDevSchBytes = System.Text.Encoding.Default.GetBytes(strTemp)
                MacroBytes = Nothing
                deviceSched = Nothing
                MacroFileBytes = Nothing
                If flRemove = False Then
                    deviceSched = System.Text.Encoding.Default.GetBytes(DevSch)
                    MacroFileBytes = System.Text.Encoding.Default.GetBytes(Schedule_FileName)
                End If
                If flRemoveMacros = True Then

                    Dim j As Integer
                    For j = 0 To 9

                        ' Each slot chosen for removal has its 6048 schedule bytes and 256 header
                        ' bytes set to 255. Get_Weekly_Schedules then shows a 255 first header
                        ' byte as "No Schedule".
                        If flBankstoRemove(j) = True Then

                            sIndex = 6144 * j
                            wIndex = 61440 + (256 * j)
                            For i As Integer = 0 To 6047
                                strDevSchBytes(sIndex + i) = 255
                            Next
                            For i As Integer = 0 To 255
                                strDevSchBytes(wIndex + i) = 255
                            Next
                            MacroFile(j) = ""
                        End If

                    Next
                Else

                    ' replace 6k schedule with new sched and macro name at ScheduleBank
                    For i As Integer = 0 To 6047
                        strDevSchBytes(sIndex + i) = deviceSched(i)
                    Next
                    ' The header is filled with 255 before the name is copied in, so the byte
                    ' after the name ends it when Get_Weekly_Schedules reads it back.
                    For i As Integer = 0 To 255
                        strDevSchBytes(wIndex + i) = 255

                    Next
                    MacroFile(ScheduleBank) = ""


                    For i As Integer = 0 To Schedule_FileName.Length - 1

                        strDevSchBytes(wIndex + i) = MacroFileBytes(i)
                        ReDim Preserve MacroBytes(i)
                        MacroBytes(i) = MacroFileBytes(i)

                    Next
                    ' MacroFile is refreshed with the name just written, so later dialogs show it
                    ' without reading the device again.
                    MacroFile(ScheduleBank) = System.Text.Encoding.Default.GetString(MacroBytes)
                End If



                ' recopy the block back into the strTemp...
                strTemp = ""
                strTemp = System.Text.Encoding.Default.GetString(strDevSchBytes)


                UpdateProgress1(0, True)


                iPos = 0

                ' The bank is erased only when it is not already blank. It is checked again after
                ' the erase, so writing starts only on a blank bank.
                If Not MyMillCom.Flash_Bank_Status_Blank() Then
                    ' A non-blank result with ErrorFlag set means the status check itself failed,
                    ' not that the bank holds data.
                    If MyMillCom.ErrorFlag = True Then

                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed checking bank"
                        Exit Sub
                    End If
                    If MyMillCom.Flash_Erase_Bank() = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed erasing bank"
                        Exit Sub
                    End If
                    If MyMillCom.Flash_Bank_Status_Blank() = False Then
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed checking bank after erase"
                        Exit Sub
                    End If
                End If
                If MyMillCom.Set_Flash_Bank_Index(0) = False Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed setting index"
                    Exit Sub

                End If


                If flRemoveMacros = True Then
                    UpdateStatus("removing macro schedules")
                Else
                    UpdateStatus("writing device schedule")
                End If
                ' Writes the patched 64K image back from index 0 in 256 blocks of 256 bytes, with
                ' a message that depends on whether macros are being removed.
                While iPos < 65536
                    My.Application.DoEvents()
                    cWriteCount = 65536 - iPos
                    If cWriteCount > 256 Then cWriteCount = 256
                    sWrite = ""

                    sWrite = strTemp.Substring(iPos, cWriteCount)
                    Dim wBlockLength As Integer = sWrite.Length

                    Wait_Device_Ready()

                    If MyMillCom.Write_Block_to_Device(sWrite) = False Then
                        MyMillCom.ErrorFlag = True
                        If flRemoveMacros = True Then
                            MyMillCom.ErrorString = "failed removing macro schedules"
                        Else
                            MyMillCom.ErrorString = "failed writing schedule"
                        End If
                        Exit Sub
                    End If

                    iPos = iPos + cWriteCount
                    UpdateProgress1(Abs(iPos / 65536) * 100, True)

                End While


            End If
            ' Records the written file name against the device serial: key "0000" for the device
            ' slot, "793" plus the digit for weekly slots 0 to 9.
            If ScheduleBank = 255 Then
                Write_Schedule_to_File(MyMillCom.DeviceSerial, "0000", Schedule_FileName)
            ElseIf ScheduleBank < 10 Then

                Dim f As String = "793" & ScheduleBank.ToString

                Write_Schedule_to_File(MyMillCom.DeviceSerial, f, Schedule_FileName)


            End If


        Catch ex As Exception
            Exception_Handler(ex)
            Stop_BackWorker()
            Exit Sub
        Finally
            ' Finally also runs after the early Exit Sub branches, so each status update below
            ' checks ErrorFlag first.
            If MyMillCom.ErrorFlag = False Then
                MyMillCom.Reset_Seasn_Select()
            End If
            If flRemoveMacros = False And ScheduleBank = 255 Then
                If MyMillCom.ErrorFlag = False Then
                    ' After a good direct write, the status byte is set to "F" together with the
                    ' file name.
                    MyMillCom.Set_Schedule_Status_Byte("F", Schedule_FileName)
                End If
            ElseIf flRemoveMacros = False And ScheduleBank < 10 Then
                If MyMillCom.ErrorFlag = False Then
                    If MyMillCom.DeviceScheduleStatus <> "" Then

                        Dim DevSch As String = ""
                        Dim DevCh As String = MyMillCom.DeviceScheduleStatus
                        ' "F", "M", "B" and "N" leave the status byte as it is. A numeric status
                        ' equal to the bank just written is changed to "M".
                        Select Case DevCh

                            Case "F"
                            Case "M", "B"
                            Case "N"

                            Case Else
                                Dim value As Integer = 0
                                Dim bank As Integer = 0
                                If IsNumeric(DevCh) Then
                                    value = Val(DevCh)
                                    If value = ScheduleBank Then
                                        MyMillCom.Set_Schedule_Status_Byte("M", Schedule_FileName)
                                    End If

                                End If
                        End Select

                    End If

                End If
            End If
            If MyMillCom.ErrorFlag = False Then
                ' Reads the status byte back after the changes above.
                MyMillCom.Get_Schedule_Status_Byte()
            End If
        End Try

    End Sub

#End Region

#Region "Titles"
    ''' <summary>
    ''' Opens the last saved title list for the current serial, a .dtl file in RootFileDir, and
    ''' closes any title window already open so only one is shown.
    ''' </summary>
    Private Sub ViewTitlesMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewTitlesMenuItem.Click, ViewTitlesTSButton.Click
        Try
            If File.Exists(RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl") = True Then
                If MyDevTitles IsNot Nothing Then MyDevTitles.Close()
                Dim flOptRecord As Boolean = False
                Dim flOptSeg As Boolean = False
                If MyMillSuite.DeviceRecordOption = "Yes" Then flOptRecord = True
                ' A nonzero DeviceSDFatOpt turns on the segment option in the title list.
                If MyMillSuite.DeviceSDFatOpt <> 0 Then flOptSeg = True ' we have a segment or globall at device
                MyDevTitles = New TitleList(RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl", MyMillSuite.DeviceVoice, flOptRecord, flOptSeg, MyMillSuite.Devicemodel)
                ' With TitlesOnTop set, the window is shown owned by this form so it stays above
                ' it.
                If My.Settings.TitlesOnTop = True Then
                    MyDevTitles.Show(Me)
                Else
                    MyDevTitles.Show()
                End If
                MyDevTitles.Text = MyMillSuite.DeviceSerial + ".dtl" + " (Last Known Device Titles)"
            Else
                MessageBox.Show("No saved device titles found", "No saved device titles found", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception
            'NOP
        End Try
    End Sub

    Private Sub TitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSGetTitles.Click, TitlesToolStripMenuItem.Click
        ' With no device present, a saved title file can be opened instead. If none exists, the
        ' click does nothing more.
        If Check_for_Device() = False Then
            If File.Exists(RootFileDir + "\" + MyMillSuite.DeviceSerial + ".dtl") = True Then
                Dim result = MessageBox.Show("Previously saved device titles found.  Would you like to open it?", "No device found...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    ViewTitlesMenuItem_Click(sender, e)
                End If
                Exit Sub
            End If
        Else
            strTask = "Get Library Titles"
            If Confirm_User_Task(strTask) = False Then
                Exit Sub
            End If

            ' As with the schedule put, the title read runs between Start_BackWorker and the
            ' worker stop handled inside Get_Titles.
            Start_BackWorker()
            Get_Titles_Start()
        End If
    End Sub

    Private Sub Get_Titles_Start()

        Get_Titles()

    End Sub
#End Region


End Class
