' Restores a connected device from a backup file by reading tagged sections in file order and
' sending each data block to the device in writes of at most 256 characters. Restore_Device first
' puts the unit in slave mode and loads its configuration. It then checks the 256-byte header
' block and walks the schedule, setup/options and recordings sections, including the user
' recording banks. Before each block it positions the device with Set_Device_Bank_and_Index or
' clears a bank with Set_Device_Bank_and_Erase, and it waits with Wait_Device_Ready after every
' write. On devices whose model starts with "22", it then scans a directory held in the header
' block and hands each selected entry to Write_2200_Data, which seeks to the file offset recorded
' there and writes that block to its bank. Failures travel through MyMillCom.ErrorFlag and
' ErrorString and user cancel through fluserCancel2, while the restored-section messages collect
' in rtnMsg and are shown from the Finally block.
Option Explicit On

Imports System.Threading
Imports System.IO
Imports System.Net.Sockets
Imports IniAccess.IniAccess
Imports common.Common
Imports common.Basic
Imports common.TargetDevice
Imports common.SatOpts
Imports common.SatTime
Imports common.SatCustomTimer
Imports common.SatRec
Imports common.FileAndFolderFunctions
Imports common.Crc
Imports common.NetworkFunctions
Imports common.MillComm
Imports common.GlobalData
Imports Backup.Dialog_Functions
Imports MillCom

Partial Public Class Backup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole restore in a fixed order: slave mode, configuration, header checks,
    ''' sequential sections, the 22xx directory, then the flash and season reset. Every exit inside
    ''' the Try reaches the Finally block, which reports results and calls Stop_BackWorker.
    ''' </summary>
    Private Sub Restore_Device()
        Dim fluserCancelR As Boolean = False
        Dim headerstr As String
        Dim header() As Byte = New Byte(10) {}
        Dim buf_index_beg As Integer
        Dim buf_index_end As Integer
        Dim buf_tx_Bgn As Integer
        Dim buf_tx_Length As Integer
        Dim block_size As Integer
        Dim bank_temp As Integer
        Dim tempbytes() As Byte
        Dim temp_array() As Byte
        Dim bankData As String = Nothing
        Dim bankstring As String = Nothing
        Dim tempstr As String
        Dim return_count As Integer
        Dim returnstr As String
        Dim filestream As FileStream = Nothing
        Dim binreader As BinaryReader = Nothing
        ' Holds the 256-byte header block, which is the first part of every backup file; it is
        ' resized to 56 bytes later for the User Options tail.
        Dim data_byte_array() As Byte = New Byte(255) {}
        Dim blockindex As Integer
        Dim rtnMsg As String = ""
        Dim result As Object
        Dim tempval As Integer
        Dim countend As Integer
        Dim temp_byte As Byte

        ' This check sits outside the Try, so a failure here returns before the Finally block and
        ' Stop_BackWorker does not run.
        If MyMillCom.Put_Unit_in_Slave_Mode(True, False) = False Then
            Exit Sub
        End If
        ' A failure to read the configuration ends the restore before anything is written.
        Try
            ' In setup mode the device reports its own configuration; otherwise the suite's
            ' unknown-configuration handler fills it in. Either way the Device* properties used
            ' below (banks, model, revision, record option) come from this step.
            If flMillSetup = True Then
                MyMillCom.Get_Device_Configuration()
            Else
                Me.MyMillSuite.Get_Unknown_Configurations_Click(Nothing, Nothing)
            End If
        Catch errMsg1 As Exception
            MessageBox.Show(errMsg1.Message)
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = errMsg1.Message
            Stop_BackWorker()
            Exit Sub
        End Try

        If MyMillCom.DeviceRecordOption = "Yes" Or MyMillCom.DeviceRecordOption = "No" Then
            RecordOption = True
        Else
            RecordOption = False
        End If
        ' The device must be idle before the first bank is positioned.
        Wait_Device_Ready()
        Try
            filestream = New FileStream(BackupFilePath, FileMode.Open, IO.FileAccess.Read)
            binreader = New BinaryReader(filestream)

            ' A file shorter than the 256-byte header block is rejected before any read, so the
            ' header checks below always see a full block.
            If binreader.BaseStream.Length < 256 Then
                MessageBox.Show("File is not a valid CMS backup! " & BackupFilePath, "File not valid!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "File not valid!"
                Exit Sub
            End If

            ' From here on return_count counts the bytes consumed so far. Each later read is first
            ' checked against the stream length, so a truncated file jumps to Invalid_file instead
            ' of returning a short array.
            binreader.Read(data_byte_array, 0, data_byte_array.Length)
            return_count = 256 'end of first block of data
            returnstr = System.Text.Encoding.Default.GetString(data_byte_array)
            headerstr = returnstr.Substring(0, 10)
            header = System.Text.Encoding.Default.GetBytes(headerstr)

            ' Bytes 3 to 5 of the header must spell "CMS" (67, 77, 83); bytes 0 to 2 then flag
            ' which sections follow.
            If Not (header(3) = 67 And header(4) = 77 And header(5) = 83) Then
                MessageBox.Show("File is not a valid CMS backup! " & BackupFilePath, "File not valid!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "File not valid!"
                Exit Sub
            End If
            UpdateStatus("processing file")

            '**********************************************************************************************
            'start of schedule  restore
            If header(0) = 83 Then   'S for Schedule
                ''************************************************************
                'get beginning header string of Schedule
                If binreader.BaseStream.Length < (return_count + 6) Then
                    GoTo Invalid_file
                End If
                ' Each section opens with a 6-character tag that combines the section tag and the
                ' first "<i>" bank tag.
                return_count = return_count + 6
                tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(6))
                If tempstr <> "<S><i>" Then
                    GoTo Invalid_file
                End If    '**************************************************************
                ' Each pass handles one bank laid out as a 4-byte index pair, the bank data,
                ' "</i>", and then either "<i>" for the next bank or the section's closing tag.
                ' The loop leaves only through Exit Do after the closing tag or through GoTo
                ' Invalid_file.
                Do Until False
                    If binreader.BaseStream.Length < (return_count + 4) Then
                        GoTo Invalid_file
                    End If
                    return_count = return_count + 4
                    tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(4))
                    tempbytes = System.Text.Encoding.Default.GetBytes(tempstr.Substring(0, 2))
                    buf_index_beg = Bytes_to_integer(tempbytes(0), tempbytes(1))
                    tempbytes = System.Text.Encoding.Default.GetBytes(tempstr.Substring(2, 2))
                    buf_index_end = Bytes_to_integer(tempbytes(0), tempbytes(1))
                    ' The two 2-byte values are the first and last device index of the block, both
                    ' inclusive. For example, a begin of 0 and an end of 1023 give a block of 1024
                    ' bytes.
                    block_size = buf_index_end - buf_index_beg + 1
                    If binreader.BaseStream.Length < (return_count + block_size) Then
                        GoTo Invalid_file
                    End If
                    return_count = return_count + block_size
                    ' The bank is read even when the schedule checkbox is cleared, because the
                    ' reader must pass over it to reach the next section.
                    bankstring = System.Text.Encoding.Default.GetString(binreader.ReadBytes(block_size))

                    If binreader.BaseStream.Length < (return_count + 4) Then
                        GoTo Invalid_file
                    End If
                    return_count = return_count + 4

                    tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(4))
                    If tempstr <> "</i>" Then
                        GoTo Invalid_file
                    End If

                    ' Only the device write depends on the checkbox; the tag parsing below always
                    ' runs.
                    If chkBackup(0).Checked = True Then
                        ' Bank 256 is addressed by index, and the write starts at the block's own
                        ' begin index. A failure here ends the restore through the Finally block.
                        If Set_Device_Bank_and_Index(256, buf_index_beg) = False Then
                            Exit Sub
                        End If
                        UpdateStatus("restoring schedule")

                        ' The bank is sent in slices of at most 256 characters. A 600-character
                        ' bank goes out as 256, 256 and 88.
                        buf_tx_Bgn = 0
                        UpdateProgress1(0, True)
                        ' The loop also stops as soon as a write sets ErrorFlag; the check after
                        ' the loop turns that into an exit.
                        Do While buf_tx_Bgn < bankstring.Length And MyMillCom.ErrorFlag = False
                            ' Pumping messages keeps the form responsive and lets the cancel flag
                            ' change while the loop runs.
                            My.Application.DoEvents()

                            If fluserCancel2 = True Then
                                ' The flag is cleared before leaving so that the next restore does
                                ' not start out cancelled.
                                fluserCancel2 = False
                                Exit Sub
                            End If

                            buf_tx_Length = bankstring.Length - buf_tx_Bgn
                            If buf_tx_Length > 256 Then
                                buf_tx_Length = 256
                            End If

                            bankData = bankstring.Substring(buf_tx_Bgn, buf_tx_Length)

                            MyMillCom.Write_Block_to_Device(bankData)
                            buf_tx_Bgn = buf_tx_Bgn + buf_tx_Length
                            ' The percentage is characters sent over the bank length. After the
                            ' first slice of a 600-character bank it is 256 / 600 * 100, about
                            ' 42.7.
                            UpdateProgress1(Math.Abs(buf_tx_Bgn / bankstring.Length) * 100, True)
                            ' Each block must finish on the device before the next one is sent.
                            Wait_Device_Ready()

                        Loop
                        If MyMillCom.ErrorFlag = True Then
                            Exit Sub
                        End If
                    End If

                    If binreader.BaseStream.Length < (return_count + 3) Then
                        GoTo Invalid_file
                    End If

                    return_count = return_count + 3
                    tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(3))
                    ' A 3-character "<i>" starts another bank whose index pair follows at once.
                    ' "</S" must be followed by ">" to close the section, and anything else means
                    ' the file is corrupt.
                    If tempstr = "<i>" Then                                    'new index or end of schedule
                        ' This jumps to the label just before Loop, so the next pass reads the
                        ' next bank's index pair.
                        GoTo Next_schedule_bank
                    ElseIf tempstr = "</S" Then
                        If binreader.BaseStream.Length < (return_count + 1) Then
                            GoTo Invalid_file
                        End If
                        return_count = return_count + 1
                        tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(1))
                        If tempstr <> ">" Then
                            GoTo Invalid_file
                        End If
                    Else
                        GoTo Invalid_file
                    End If

                    ''***********************************************************
                    'get ending header string of Schedule
                    If chkBackup(0).Checked Then
                        ' Success is reported only when the section was actually written.
                        rtnMsg = rtnMsg & "Schedule restored" & vbCrLf & vbCrLf
                    End If
                    ''**********************************************************
                    Exit Do

Next_schedule_bank:
                Loop
            End If
            '***** end of Schedule Section **************************************

            '*********************************************************************
            ''start of Setup /Options restore
            UpdateStatus("processing file")
            ' Header byte 1 marks a setup (T) or options (O) section. Both use the same bank
            ' layout as the schedule and are written to bank 256 by index.
            If header(1) = 84 Or header(1) = 79 Then   'T for Setup or O for options
                ''************************************************************
                'get beginning header string of setup
                If binreader.BaseStream.Length < (return_count + 6) Then
                    GoTo Invalid_file
                End If
                return_count = return_count + 6
                tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(6))
                If tempstr <> "<T><i>" And tempstr <> "<O><i>" Then
                    GoTo Invalid_file
                End If

                ''***************************************************************
                Do Until False
                    If binreader.BaseStream.Length < (return_count + 4) Then
                        GoTo Invalid_file
                    End If
                    return_count = return_count + 4
                    tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(4))
                    tempbytes = System.Text.Encoding.Default.GetBytes(tempstr.Substring(0, 2))
                    buf_index_beg = Bytes_to_integer(tempbytes(0), tempbytes(1))
                    tempbytes = System.Text.Encoding.Default.GetBytes(tempstr.Substring(2, 2))
                    buf_index_end = Bytes_to_integer(tempbytes(0), tempbytes(1))
                    ' The same inclusive index arithmetic as the schedule section applies here.
                    block_size = buf_index_end - buf_index_beg + 1

                    If binreader.BaseStream.Length < (return_count + block_size) Then
                        GoTo Invalid_file
                    End If
                    return_count = return_count + block_size
                    bankstring = System.Text.Encoding.Default.GetString(binreader.ReadBytes(block_size))

                    If binreader.BaseStream.Length < (return_count + 4) Then
                        GoTo Invalid_file
                    End If
                    return_count = return_count + 4
                    tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(4))
                    If tempstr <> "</i>" Then
                        GoTo Invalid_file
                    End If

                    ' As with the schedule, parsing continues when the settings checkbox is
                    ' cleared, so the reader keeps its place.
                    If chkBackup(1).Checked = True Then
                        If Set_Device_Bank_and_Index(256, buf_index_beg) = False Then
                            Exit Sub
                        End If
                        UpdateStatus("restoring settings")
                        buf_tx_Bgn = 0
                        UpdateProgress1(0, True)

                        Do While buf_tx_Bgn < bankstring.Length And MyMillCom.ErrorFlag = False
                            My.Application.DoEvents()

                            If fluserCancel2 = True Then
                                fluserCancel2 = False
                                Exit Sub
                            End If

                            buf_tx_Length = bankstring.Length - buf_tx_Bgn
                            If buf_tx_Length > 256 Then
                                buf_tx_Length = 256
                            End If

                            bankData = bankstring.Substring(buf_tx_Bgn, buf_tx_Length)

                            MyMillCom.Write_Block_to_Device(bankData)
                            buf_tx_Bgn = buf_tx_Bgn + buf_tx_Length
                            UpdateProgress1(Math.Abs(buf_tx_Bgn / bankstring.Length) * 100, True)
                            Wait_Device_Ready()

                        Loop
                        If MyMillCom.ErrorFlag = True Then
                            Exit Sub
                        End If
                    End If

                    If binreader.BaseStream.Length < (return_count + 3) Then
                        GoTo Invalid_file
                    End If

                    return_count = return_count + 3
                    tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(3))
                    If tempstr = "<i>" Then               'new index or end of setup
                        GoTo Next_setup_bank
                    ElseIf tempstr = "</T" Or tempstr = "</O" Then
                        If binreader.BaseStream.Length < (return_count + 1) Then
                            GoTo Invalid_file
                        End If
                        return_count = return_count + 1
                        tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(1))
                        If tempstr <> ">" Then
                            GoTo Invalid_file
                        End If
                    Else
                        GoTo Invalid_file
                    End If
                    ''get ending header string of setup
                    If chkBackup(1).Checked Then
                        rtnMsg = rtnMsg & "Settings restored" & vbCrLf & vbCrLf
                    End If
                    ''***********************************************************
                    Exit Do
Next_setup_bank:
                Loop
            End If
            '******* end of setup section ****************************************************

            '*********************************************************************
            'restore record only if device has record option installed
            '******start of recordings restore
            UpdateStatus("processing file")
            ' The recordings section is read only when its checkbox is set. When it is not read,
            ' the reader stops before it; the 22xx directory that follows seeks to absolute
            ' offsets, so it does not depend on this position.
            If RecordOption = True AndAlso (MyMillCom.DeviceRecordOption = "Yes" Or MyMillCom.DeviceRecordOption = "No") AndAlso (header(2) = 82 And chkBackup(2).Checked = True) Then  'R for recordings
                ''******************************************************************
                'get beginning header string of Recordings
                If binreader.BaseStream.Length < (return_count + 6) Then
                    GoTo Invalid_file
                End If
                return_count = return_count + 6
                tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(6))
                If tempstr <> "<R><i>" Then
                    GoTo Invalid_file
                End If

                '******************************************************************
                Do Until False
                    If binreader.BaseStream.Length < (return_count + 4) Then
                        GoTo Invalid_file
                    End If
                    return_count = return_count + 4
                    tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(4))
                    tempbytes = System.Text.Encoding.Default.GetBytes(tempstr.Substring(0, 2))
                    buf_index_beg = Bytes_to_integer(tempbytes(0), tempbytes(1))
                    tempbytes = System.Text.Encoding.Default.GetBytes(tempstr.Substring(2, 2))
                    buf_index_end = Bytes_to_integer(tempbytes(0), tempbytes(1))
                    block_size = buf_index_end - buf_index_beg + 1
                    If binreader.BaseStream.Length < (return_count + block_size) Then
                        GoTo Invalid_file
                    End If
                    return_count = return_count + block_size
                    bankstring = System.Text.Encoding.Default.GetString(binreader.ReadBytes(block_size))

                    If binreader.BaseStream.Length < (return_count + 4) Then
                        GoTo Invalid_file
                    End If
                    return_count = return_count + 4

                    tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(4))
                    If tempstr <> "</i>" Then
                        GoTo Invalid_file
                    End If

                    If Set_Device_Bank_and_Index(256, buf_index_beg) = False Then
                        Exit Sub
                    End If
                    UpdateStatus("restoring record buffer")

                    buf_tx_Bgn = 0
                    UpdateProgress1(0, True)
                    Do While buf_tx_Bgn < bankstring.Length And MyMillCom.ErrorFlag = False
                        My.Application.DoEvents()
                        If fluserCancel2 = True Then
                            fluserCancel2 = False
                            Exit Sub
                        End If
                        buf_tx_Length = bankstring.Length - buf_tx_Bgn
                        If buf_tx_Length > 256 Then
                            buf_tx_Length = 256
                        End If

                        bankData = bankstring.Substring(buf_tx_Bgn, buf_tx_Length)

                        MyMillCom.Write_Block_to_Device(bankData)
                        buf_tx_Bgn = buf_tx_Bgn + buf_tx_Length
                        UpdateProgress1(Math.Abs(buf_tx_Bgn / bankstring.Length) * 100, True)
                        Wait_Device_Ready()

                    Loop

                    If binreader.BaseStream.Length < (return_count + 3) Then
                        GoTo Invalid_file
                    End If

                    return_count = return_count + 3
                    tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(3))
                    If tempstr = "<i>" Then
                        GoTo Next_recordings_bank
                    ElseIf tempstr = "</R" Then
                        If binreader.BaseStream.Length < (return_count + 1) Then
                            GoTo Invalid_file
                        End If
                        return_count = return_count + 1
                        tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(1))
                        If tempstr <> ">" Then
                            GoTo Invalid_file
                        End If
                    Else
                        GoTo Invalid_file
                    End If

                    '******************************************************************
                    'get ending header string of Recordings
                    If MyMillCom.ErrorFlag = True Then
                        Exit Sub
                    End If

                    ' The record buffer message is added before the user recordings, so it still
                    ' appears if that later part fails.
                    rtnMsg = rtnMsg & "Record buffer restored" & vbCrLf & vbCrLf

                    If RecordOption = True Then
                        ' User recording banks are restored only when the device reports "Yes";
                        ' with "No" the section ends after the record buffer.
                        If MyMillCom.DeviceRecordOption = "Yes" Then
                            ' A file that ends right after the record buffer leaves quietly with
                            ' no error message. The Finally block still shows what was restored,
                            ' but the flash and season steps after the sections do not run.
                            If binreader.BaseStream.Length < (return_count + 3) Then
                                Exit Sub
                            End If
                            return_count = return_count + 3
                            tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(3))
                            ' The user recordings part opens with "<U>". Each bank then follows
                            ' either as an index pair with its data or as a lone "</U>".
                            If tempstr.Substring(0, 3) = "<U>" Then
                            Else
                                GoTo Invalid_file
                            End If
                            ''To determine how many user recording schedules to restore.
                            countend = 0
                            blockindex = 0
                            ' Capacity is 65540 bytes per user bank: 65536 of data plus a 4-byte
                            ' index pair. With 4 banks that is 262160 bytes, and a remainder
                            ' larger than this plus the 4-byte closing tag cannot fit the device.
                            result = CDbl(MyMillCom.DeviceNumberofUBanks) * 65536 + CDbl(MyMillCom.DeviceNumberofUBanks) * 4
                            If binreader.BaseStream.Length > (return_count + result + 4) Then
                                GoTo Invalid_user_recordings
                            End If
                            blockindex = binreader.BaseStream.Length - return_count - 4
                            ' The number of banks in the file is the remaining length, minus the
                            ' closing tag, divided by 65540; the Double quotient is converted when
                            ' assigned to the Integer. A remainder of 131084 bytes gives (131084 -
                            ' 4) / 65540 = 2 banks.
                            blockindex = blockindex / 65540

                            bank_temp = MyMillCom.DeviceUBankBeg
                            UpdateStatus("restoring user recordings")
                            UpdateProgress1(0, True)
                            UpdateProgress2(0, True)
                            ' Restores banks DeviceUBankBeg through DeviceUBankBeg + blockindex -
                            ' 1. With 2 banks in the file and a begin bank of 10, that is banks 10
                            ' and 11.
                            Do While bank_temp <= (MyMillCom.DeviceUBankBeg + (blockindex - 1))
                                My.Application.DoEvents()
                                If bank_temp <> MyMillCom.DeviceUBankBeg Then
                                    If fluserCancel2 = True Then
                                        fluserCancel2 = False
                                        fluserCancelR = True
                                        Exit Sub
                                    End If
                                End If
                                If binreader.BaseStream.Length < (return_count + 4) Then
                                    GoTo Invalid_file
                                End If
                                ' Each bank is erased before its data is read, so a bank whose
                                ' entry is empty or skipped is left erased.
                                If Set_Device_Bank_and_Erase(bank_temp) = False Then
                                    Exit Sub
                                End If
                                return_count = return_count + 4
                                tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(4))
                                ' A lone "</U>" ends the bank data early. The jump leaves the
                                ' loop, and every bank from here to DeviceUBankEnd is erased by
                                ' the formatting step.
                                If tempstr = "</U>" Then
                                    bank_temp = bank_temp + 1
                                    countend = countend + 1
                                    GoTo Next_Buf_Bank
                                End If
                                tempbytes = System.Text.Encoding.Default.GetBytes(tempstr.Substring(0, 2))
                                buf_index_beg = Bytes_to_integer(tempbytes(0), tempbytes(1))
                                tempbytes = System.Text.Encoding.Default.GetBytes(tempstr.Substring(2, 2))
                                buf_index_end = Bytes_to_integer(tempbytes(0), tempbytes(1))
                                block_size = buf_index_end - buf_index_beg + 1
                                UpdateProgress1(0, True)
                                If binreader.BaseStream.Length < (return_count + block_size) Then
                                    GoTo Invalid_file
                                End If
                                return_count = return_count + block_size
                                temp_array = binreader.ReadBytes(block_size)
                                If bank_temp = MyMillCom.DeviceUBankBeg Then
                                    ' The first bank must reach index 10240. When that byte is
                                    ' 255, the patch below writes up to index 16419 (16380 + 39),
                                    ' so the block must then be at least 16420 bytes long.
                                    If temp_array.Length < 10241 OrElse (temp_array(10240) = 255 AndAlso temp_array.Length < 16420) Then
                                        GoTo Invalid_file
                                    End If
                                    ' An unset byte 255 at 10240 in the first bank is replaced
                                    ' with the text "User Record Buffer" followed by two spaces,
                                    ' filling indexes 10240 to 10259.
                                    If temp_array(10240) = 255 Then
                                        temp_array(10240) = 85    'U
                                        temp_array(10241) = 115   's
                                        temp_array(10242) = 101   'e
                                        temp_array(10243) = 114   'r
                                        temp_array(10244) = 32    ' 
                                        temp_array(10245) = 82    'R
                                        temp_array(10246) = 101   'e
                                        temp_array(10247) = 99    'c
                                        temp_array(10248) = 111   'o
                                        temp_array(10249) = 114   'r
                                        temp_array(10250) = 100   'd
                                        temp_array(10251) = 32    ' 
                                        temp_array(10252) = 66    'B
                                        temp_array(10253) = 117   'u
                                        temp_array(10254) = 102   'f
                                        temp_array(10255) = 102   'f
                                        temp_array(10256) = 101   'e
                                        temp_array(10257) = 114   'r
                                        temp_array(10258) = 32
                                        temp_array(10259) = 32
                                        ' The 40 bytes at 16380 to 16419 are set to 255 together
                                        ' with the name patch.
                                        For tempindex As Integer = 0 To 39
                                            temp_array(16380 + tempindex) = 255
                                        Next tempindex
                                    End If
                                End If
                                bankstring = System.Text.Encoding.Default.GetString(temp_array)
                                buf_tx_Bgn = 0

                                If bankstring.Substring(0, 1) <> Chr(255).ToString Then
                                    Do While buf_tx_Bgn < bankstring.Length And MyMillCom.ErrorFlag = False
                                        My.Application.DoEvents()
                                        If bank_temp <> MyMillCom.DeviceUBankBeg Then
                                            If fluserCancel2 = True Then
                                                fluserCancel2 = False
                                                fluserCancelR = True
                                                Exit Sub
                                            End If
                                        End If
                                        buf_tx_Length = bankstring.Length - buf_tx_Bgn
                                        If buf_tx_Length > 256 Then
                                            buf_tx_Length = 256
                                        End If
                                        bankData = bankstring.Substring(buf_tx_Bgn, buf_tx_Length)
                                        MyMillCom.Write_Block_to_Device(bankData)
                                        buf_tx_Bgn = buf_tx_Bgn + buf_tx_Length
                                        UpdateProgress1(Math.Abs(buf_tx_Bgn / bankstring.Length) * 100, True)
                                        Wait_Device_Ready()

                                    Loop

                                    If MyMillCom.ErrorFlag = True Then
                                        Exit Sub
                                    End If
                                    bank_temp = bank_temp + 1
                                    countend = countend + 1

                                    ' The second progress bar counts banks against the device
                                    ' total. After 3 of 8 banks it shows 37.5.
                                    UpdateProgress2(Math.Abs(countend / MyMillCom.DeviceNumberofUBanks) * 100, True)
                                Else
                                    bank_temp = bank_temp + 1
                                    countend = countend + 1
                                    GoTo Next_Buf_Bank
                                End If

                            Loop

                            If binreader.BaseStream.Length < (return_count + 4) Then
                                GoTo Invalid_file
                            End If

                            return_count = return_count + 4
                            tempstr = System.Text.Encoding.Default.GetString(binreader.ReadBytes(4))
                            ' After the last bank the closing "</U>" is required; the jump then
                            ' erases any device banks beyond those in the file.
                            If tempstr = "</U>" Then
                                If MyMillCom.ErrorFlag = True Then
                                    Exit Sub
                                End If
                                GoTo Next_Buf_Bank
                            Else
                                GoTo Invalid_file
                            End If
' Erases one leftover bank per pass. Together with the test at Next_Buf_Bank, this forms a loop
' that runs until bank_temp passes DeviceUBankEnd.
Format_user_banks:
                            ''Format remaining units in User recordings Bank.
                            UpdateStatus("formatting record banks")
                            My.Application.DoEvents()
                            If Set_Device_Bank_and_Erase(bank_temp) = False Then
                                Exit Sub
                            End If
                            bank_temp = bank_temp + 1
                            countend = countend + 1

                            UpdateProgress2(Math.Abs(countend / MyMillCom.DeviceNumberofUBanks) * 100, True)
Next_Buf_Bank:
                            ' Also the exit point for the early endings above. When the file
                            ' already covered every bank, no extra erase happens.
                            If bank_temp <= MyMillCom.DeviceUBankEnd Then
                                GoTo Format_user_banks
                            End If

                            rtnMsg = rtnMsg & "User recordings restored" & vbCrLf & vbCrLf
                        End If
                    End If
                    Exit Do
Next_recordings_bank:
                Loop
            End If

            UpdateStatus("processing file")
            ' Only devices whose model starts with "22" have the extra banks listed in the header
            ' directory.
            If MyMillCom.DeviceModel.Substring(0, 2) = "22" Then
                temp_byte = 0
                Dim symbol() As Byte
                tempval = 6
                ReDim temp_array(3)
                block_size = 0
                headerstr = String.Empty
                ' Scans directory entries in the header from offset 6. Each entry is a 2-character
                ' symbol plus one byte, with the symbol's second character giving the type,
                ' followed by a 4-byte file offset. Entries are 7 bytes long, or 8 for SD titles.
                ' An entry starting at 6 is followed by the next at 13, and the scan stops at a
                ' zero type, an unknown type, or past offset 249.
                Do Until tempval > 249
                    ReDim symbol(2)
                    symbol = System.Text.Encoding.Default.GetBytes(returnstr.Substring(tempval, 2))
                    tempval = tempval + 3
                    If symbol(1) = 0 Then
                        Exit Do
                    ElseIf symbol(1) = 87 Then
                        If MyMillCom.DeviceWSchBank <> 0 Then
                            If chkBackup(3).Visible = True Then
                                If chkBackup(3).Checked = True Then
                                    UpdateStatus("restoring Schedule Macros")
                                    ' A False result counts as a device failure when ErrorFlag is
                                    ' set, and otherwise as a corrupt file.
                                    If Write_2200_Data(binreader, returnstr, tempval, MyMillCom.DeviceWSchBank) = False Then
                                        If MyMillCom.ErrorFlag = True Then
                                            Exit Sub
                                        Else
                                            GoTo Invalid_file
                                        End If
                                    End If
                                    rtnMsg = rtnMsg & "Schedule Macros restored" & vbCrLf & vbCrLf
                                End If
                            End If
                        End If
                        ' The offset is skipped whether or not the entry was restored, so the scan
                        ' stays aligned with the next entry.
                        tempval = tempval + 4
                    ElseIf symbol(1) = 79 Then
                        If MyMillCom.DeviceUOptsBank <> 0 Then
                            If chkBackup(4).Visible = True Then
                                If chkBackup(4).Checked = True Then
                                    UpdateStatus("restoring User Options")
                                    If Write_2200_Data(binreader, returnstr, tempval, MyMillCom.DeviceUOptsBank) = False Then
                                        If MyMillCom.ErrorFlag = True Then
                                            Exit Sub
                                        Else
                                            GoTo Invalid_file
                                        End If
                                    End If
                                    ' The User Options block is followed in the file by 56 more
                                    ' bytes. They are read from where Write_2200_Data left the
                                    ' reader and sent in a single write.
                                    ReDim data_byte_array(55)
                                    binreader.Read(data_byte_array, 0, 56)

                                    bankstring = System.Text.Encoding.Default.GetString(data_byte_array)
                                    ' The extra bytes go to bank 256 starting at index 16558.
                                    Set_Device_Bank_and_Index(256, 16558)
                                    UpdateProgress1(0, True)
                                    buf_tx_Bgn = bankstring.Length
                                    MyMillCom.Write_Block_to_Device(bankstring)
                                    If MyMillCom.ErrorFlag = True Then
                                        Exit Sub
                                    End If
                                    UpdateProgress1(Math.Abs(buf_tx_Bgn / bankstring.Length) * 100, True)
                                    Wait_Device_Ready()
                                    rtnMsg = rtnMsg & "User Options restored" & vbCrLf & vbCrLf
                                End If
                            End If
                        End If
                        tempval = tempval + 4
                    ElseIf symbol(1) = 68 Then
                        If MyMillCom.DeviceSDBankBeg <> 0 Then
                            If chkBackup(5).Visible = True Then
                                If chkBackup(5).Checked = True Then
                                    ' For SD titles the byte after the symbol must be a digit from
                                    ' 1 to 6. Digit 3, for example, selects bank DeviceSDBankBeg +
                                    ' 3.
                                    symbol = System.Text.Encoding.Default.GetBytes(returnstr.Substring(tempval - 1, 1))
                                    If symbol(0) < 49 Or symbol(0) > 54 Then
                                        GoTo Invalid_file
                                    End If
                                    UpdateStatus("restoring SD Titles - " & (symbol(0) - 48).ToString)
                                    ' In SD entries the 4-byte offset starts one byte later than
                                    ' in the other types, which is why the scan advances by 5
                                    ' instead of 4.
                                    If Write_2200_Data(binreader, returnstr, tempval + 1, CInt(MyMillCom.DeviceSDBankBeg + (symbol(0) - 48))) = False Then
                                        If MyMillCom.ErrorFlag = True Then
                                            Exit Sub
                                        Else
                                            GoTo Invalid_file
                                        End If
                                    End If
                                    rtnMsg = rtnMsg & "SD Titles - " & (symbol(0) - 48).ToString & " restored" & vbCrLf & vbCrLf
                                End If
                            End If
                        End If
                        tempval = tempval + 5
                    ElseIf symbol(1) = 65 Then
                        If MyMillCom.DeviceASchBank <> 0 Then
                            If chkBackup(6).Visible = True Then
                                If chkBackup(6).Checked = True Then
                                    UpdateStatus("restoring Annual and One Time events")
                                    If Write_2200_Data(binreader, returnstr, tempval, MyMillCom.DeviceASchBank) = False Then
                                        If MyMillCom.ErrorFlag = True Then
                                            Exit Sub
                                        Else
                                            GoTo Invalid_file
                                        End If
                                    End If
                                    rtnMsg = rtnMsg & "Annual and One Time events restored" & vbCrLf & vbCrLf
                                End If
                            End If
                        End If
                        tempval = tempval + 4
                    ElseIf symbol(1) = 71 Then
                        If MyMillCom.DeviceUGrpBank <> 0 Then
                            If chkBackup(7).Visible = True Then
                                If chkBackup(7).Checked = True Then
                                    UpdateStatus("restoring User Group Nine")
                                    If Write_2200_Data(binreader, returnstr, tempval, MyMillCom.DeviceUGrpBank) = False Then
                                        If MyMillCom.ErrorFlag = True Then
                                            Exit Sub
                                        Else
                                            GoTo Invalid_file
                                        End If
                                    End If
                                    rtnMsg = rtnMsg & "User Group Nine restored" & vbCrLf & vbCrLf
                                End If
                            End If
                        End If
                        tempval = tempval + 4
                    Else
                        ' Any unrecognised type ends the directory scan without an error.
                        Exit Do

                    End If

                Loop
            End If

            ' The device must be idle before its flash and season settings are changed.
            Wait_Device_Ready()
            ' The flash boot flag is set only when Good_Firmware accepts the device revision
            ' against "0511".
            If common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0511") = True Then
                MyMillCom.Set_Flash_Bootcold(True)
            End If

            ' A pending error skips the season reset and the return to normal mode.
            If MyMillCom.ErrorFlag = False Then
                MyMillCom.Reset_Seasn_Select()
            Else
                Exit Sub
            End If
            ' In setup mode the unit is left in slave mode; otherwise it returns to normal
            ' operation.
            If flMillSetup = False Then
                Normal_Mode()
            End If

            ClearStatus()
            ' Leaves before the error labels below, so they run only when reached through GoTo.
            Exit Sub
' Shows this message when the user recordings cannot fit the device. ErrorFlag is left as it was,
' and the sections already restored are still reported by the Finally block.
Invalid_user_recordings:
            MessageBox.Show("Unable to restore user recordings from this file! " & BackupFilePath & vbCrLf & vbCrLf & "The file may be corrupt or is not valid for connected device.", "Unable to restore user recordings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

' Reached from every failed tag or length check. Setting ErrorFlag makes the caller treat the
' restore as failed.
Invalid_file:
            MessageBox.Show("File is corrupt! " & BackupFilePath, "File is corrupt!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = "File is corrupt!"
            Exit Sub

        Catch tax As ThreadAbortException
            MyMillCom.ErrorFlag = True

        Catch exc As Exception
            MessageBox.Show(exc.Message)
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = exc.Message
        Finally
            ' Runs on every path inside the Try, including the GoTo labels and the early Exit Sub
            ' calls.
            If filestream IsNot Nothing Then
                filestream.Close()
            End If
            If binreader IsNot Nothing Then
                binreader.Close()
            End If
            ' Lists the sections that completed, even when a later step failed or was cancelled.
            If rtnMsg <> "" Then
                MessageBox.Show(rtnMsg, "Restore results...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' The background worker is stopped on every exit that passes through the Try.
            Stop_BackWorker()
        End Try

    End Sub

    ''' <summary>
    ''' Writes one directory-listed block to a bank and returns True on success. It repositions the
    ''' shared reader, so any read the caller makes afterwards continues from the end of this block.
    ''' </summary>
    Private Function Write_2200_Data(ByRef tBR As BinaryReader, ByVal headerStr As String, ByVal index As Integer, ByVal tBank As Integer) As Boolean

        Dim tempval, tempindex As Integer
        Dim bankstring As String
        Dim tempstr As String
        Dim tdata() As Byte
        Dim BytesData(255) As Byte
        Dim tempdata As Integer
        Dim block_size As Integer

        tempval = 0
        tempindex = 0
        bankstring = Nothing
        tempdata = 0
        block_size = 0
        tempstr = String.Empty
        tdata = New Byte(3) {}
        ' The 4 bytes at index in the header text are the block's file offset.
        tdata = System.Text.Encoding.Default.GetBytes(headerStr.Substring(index, 4))
        tempdata = Convert_4byte_to_Integer(tdata)
        ' An offset of 0 means the block is absent from the file, and the caller then reports the
        ' file as corrupt.
        If tempdata = 0 Then
            Write_2200_Data = False
            Exit Function
        Else
            ' The position is absolute. The first 2 bytes at the offset are skipped, and the next
            ' 2 give the block size.
            tBR.BaseStream.Seek(tempdata + 2, System.IO.SeekOrigin.Begin)
            BytesData = New Byte(1) {}
            tBR.Read(BytesData, 0, 2)
            block_size = Convert_2byte_to_Integer(BytesData)

            ' A zero-size block is refused before any bank is erased.
            If block_size = 0 Then
                Write_2200_Data = False
                Exit Function
            End If

            ' The buffer has block_size + 1 elements, and the read fills all of them.
            ReDim BytesData(block_size)
            tBR.Read(BytesData, 0, block_size + 1)
            bankstring = System.Text.Encoding.Default.GetString(BytesData)

            ' Bank 256 is positioned at index 16558 instead of being erased; every other bank is
            ' erased first, and a failed erase returns False.
            If tBank <> 256 Then
                If Set_Device_Bank_and_Erase(tBank) = False Then
                    Write_2200_Data = False
                    Exit Function
                End If
            Else
                Set_Device_Bank_and_Index(256, 16558)
            End If
            UpdateProgress1(0, True)

            tempval = 0
            ' Sends the block in slices of at most 256 characters, the same way as the sections in
            ' Restore_Device, waiting for the device after each slice.
            Do While tempval < bankstring.Length And MyMillCom.ErrorFlag = False

                My.Application.DoEvents()
                tempindex = bankstring.Length - tempval
                If tempindex > 256 Then
                    tempindex = 256
                End If

                tempstr = bankstring.Substring(tempval, tempindex)
                MyMillCom.Write_Block_to_Device(tempstr)
                ' Returns False at once on a write error, so the caller sees ErrorFlag set and
                ' does not report the file as corrupt.
                If MyMillCom.ErrorFlag = True Then
                    Write_2200_Data = False
                    Exit Function
                End If
                tempval = tempval + tempindex
                UpdateProgress1(Math.Abs(tempval / bankstring.Length) * 100, True)
                Wait_Device_Ready()

            Loop
            ' Exit Function here leaves the Boolean result at its default of False.
            If MyMillCom.ErrorFlag = True Then
                Exit Function
            End If
        End If
        Return True
    End Function

End Class
