Partial Public Class Backup
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Subroutines "

#Region "   Writing and Reading from Clone Files "

    ''' <summary>
    ''' Restore the clone file to the device
    ''' </summary>
    Private Sub Clone_File_Restore(ByVal cloneFilePath As String)
        ' Restores flash banks from a file written by Clone_File. The file holds a 520-byte
        ' encrypted header, then 128 * 264 bytes of encrypted sound data, then 256 * 264 bytes for
        ' each bank whose header status is 1, in bank order. The header is decrypted and checked,
        ' and the file length is checked against it. After the user confirms, every selectable
        ' bank is passed to Set_Device_Bank_and_Erase, and only status-1 banks are written back
        ' block by block.
        Dim fs As System.IO.FileStream = Nothing
        Dim cloneReader As System.IO.BinaryReader = Nothing

        Dim flashRestoreSuccessful As Boolean = False
        Dim bankCount As Integer = 0                    ' count of flash banks written

        Try
            Dim bufSize As Integer
            Dim fBufMax As Integer
            Dim tBufSize As Integer
            Dim createflag As Boolean
            Dim newbankFlag As Boolean
            Dim bankSetSuccessful As Boolean
            Dim tBankCount As Integer               ' status bank count
            Dim fBufStringIdx As Integer            ' counter for flash buffer string
            Dim tBankByteIndex As Integer           ' position of the current bank's status byte in the header
            Dim blockData As String
            Dim deviceBankByte As Integer
            Dim tempByte() As Byte                      ' array of header data read from the file
            Dim tempString As String
            Dim cbank As Integer
            Dim tBankData() As Byte
            Dim tempBlockData As String
            Dim tempBufSize As Integer
            Dim Key As String
            Dim IV As String
            Dim TKey() As Byte
            Dim TIV() As Byte
            Dim DES As System.Security.Cryptography.DESCryptoServiceProvider
            Dim mStream As System.IO.MemoryStream
            Dim cStream As System.Security.Cryptography.CryptoStream

            ' tempByte first holds the 520 encrypted header bytes. After decryption it is the
            ' 512-byte plain header, whose bytes 256 to 511 are the statuses of banks 0 to 255.
            tempByte = New Byte(519) {}
            tBankData = New Byte(263) {}

            blockData = ""
            tempBufSize = 0
            fBufStringIdx = 0
            bufSize = 264
            tBufSize = 0
            fBufMax = 256
            tBankCount = 0
            tempString = CStr(0)
            bankSetSuccessful = False
            newbankFlag = False
            ' tBankByteIndex walks the status bytes in step with bankCount, so bank n reads header
            ' byte 256 + n.
            tBankByteIndex = 256
            createflag = False
            tempBlockData = Nothing
            deviceBankByte = 0
            DES = Nothing
            mStream = Nothing

            ' These must be the same Key and IV that Clone_File uses, since every header and data
            ' block is decrypted with them.
            Key = "KEY_HERE"
            IV = "IV__HERE"
            TKey = System.Text.Encoding.Default.GetBytes(Key)
            TIV = System.Text.Encoding.Default.GetBytes(IV)
            cStream = Nothing

            fs = New System.IO.FileStream(cloneFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

            cloneReader = New System.IO.BinaryReader(fs)

            ' 520 is a 512-byte header after DES padding. 512 is a multiple of the 8-byte block,
            ' so PKCS7 adds one full block, giving 512 + 8 = 520. A shorter file cannot hold the
            ' header.
            If cloneReader.BaseStream.Length < 520 Then
                ' then the header data is missing from the file...that makes the file not a proper clone file
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "file is corrupt...restore failed! - E0"
                Exit Sub
            End If

            ' Read the range of bytes sequentially starting at 0 for the length of temp, from the stream and write them into temp.
            cloneReader.BaseStream.Read(tempByte, 0, tempByte.Length)

            ' The header is decrypted on its own with a fresh decryptor from the fixed IV,
            ' matching how Clone_File encrypts it. Removing the padding leaves the 512 plain
            ' bytes.
            DES = New System.Security.Cryptography.DESCryptoServiceProvider()
            mStream = New System.IO.MemoryStream()
            cStream = New System.Security.Cryptography.CryptoStream(mStream, DES.CreateDecryptor(TKey, TIV), System.Security.Cryptography.CryptoStreamMode.Write)
            cStream.Write(tempByte, 0, tempByte.Length)
            cStream.FlushFinalBlock()
            cStream.Close()

            tempByte = mStream.ToArray
            mStream.Close()

            ' Both maps are reset to gray. Panel3 shows the statuses recorded in the file, and
            ' Panel2 shows what happens to each bank on the device.
            Create_File_Bank_Table()
            Create_Unit_Bank_Table()

            ' The expected length starts with the header and the 128 sound blocks, 520 + 33792 =
            ' 34312. Each status-1 bank adds 256 * 264 = 67584, so a file with two data banks must
            ' be 34312 + 135168 = 169480 bytes.
            tBufSize = 520 + (128 * 264)
            cbank = 256
            ' Every status must be 0 (blank), 1 (data) or 255 (absent). Any other value stops the
            ' restore with E1, and the banks before it stay drawn.
            Do
                deviceBankByte = tempByte(cbank)
                If deviceBankByte = 0 Then
                    Draw_Bank_to_Panel2(cbank - 256, 0, Panel3)
                ElseIf deviceBankByte = 1 Then
                    Draw_Bank_to_Panel2(cbank - 256, 1, Panel3)
                    tBufSize = tBufSize + (256 * 264)
                ElseIf deviceBankByte = 255 Then
                    Draw_Bank_to_Panel2(cbank - 256, 255, Panel3)
                Else
                    ' then the bank status in the header is invalid...that makes the file not a proper clone file
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "file is corrupt...restore failed! - E1"
                    Exit Sub
                End If
                cbank = cbank + 1
            Loop While cbank <= 511

            Dim theString As String

            ' The first 40 bytes are the device fields Setup_Header wrote, and these offsets
            ' follow its widths of 8, 4, 8, 4, 4, 3, 3, 3 and 3.
            theString = System.Text.Encoding.Default.GetString(tempByte)
            theString = theString.Substring(0, 40)
            DevS.Text = theString.Substring(0, 8)
            DevM.Text = theString.Substring(8, 4)
            DevL.Text = theString.Substring(12, 8)
            DevRF.Text = theString.Substring(20, 4)
            DevFF.Text = theString.Substring(24, 4)
            DevV.Text = theString.Substring(28, 3)
            DevT.Text = theString.Substring(31, 3)
            DevR.Text = theString.Substring(34, 3)
            DevD.Text = theString.Substring(37, 3)

            ' These are shown before the length check, so a file rejected with E2 still displays
            ' its header fields and bank map.
            Label3.Visible = True
            Panel2.Visible = True
            Label1.Visible = True
            TableLayoutPanel7.Visible = True
            Panel3.Visible = True

            If cloneReader.BaseStream.Length <> tBufSize Then
                ' then the file length does not match the banks listed in the header
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "file is corrupt...restore failed! - E2"
                Exit Sub
            End If

            Wait_Device_Ready()

            Dim result5 As DialogResult = MessageBox.Show("This will restore flash banks only, including 3.0 features.  The Settings and schedule should be backed up and restored using the backup and restore tabs." & vbNewLine & vbNewLine & "The restore will take up to an hour or more to complete.  " & vbNewLine & vbNewLine & "The restore should not be stopped once started or the device may become corrupt.  In the event that the restore is stopped, restart the restore until it is completed." & vbNewLine & vbNewLine & "Do you want to restore the device using the clone file?", "Confirm restore from clone file...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Declining sets fluserCancel3 and returns before the device is touched. Finally then
            ' calls Reset_Seasn_Select unless ErrorFlag is set.
            If result5 = System.Windows.Forms.DialogResult.Yes Then

            Else
                fluserCancel3 = True
                Exit Sub
            End If

            ' Reading these 128 * 264 bytes moves the reader past the sound data, so the next read
            ' in the loop starts at the first status-1 bank's data.
            tBufSize = 128 * 264
            ReDim tBankData(tBufSize - 1)
            cloneReader.Read(tBankData, 0, tBufSize)

            blockData = System.Text.Encoding.GetEncoding(28591).GetString(tBankData)
            ' From here each read covers one whole bank: 256 encrypted blocks of 264 bytes each.
            tBufSize = 256 * 264

            ' Banks run in header order, so bank n always pairs with status byte 256 + n.
            Do While (bankCount < 256)
                My.Application.DoEvents()

                UpdateStatus("bank " & bankCount.ToString)
                UpdateProgress1(0, True)

                bankSetSuccessful = False
                newbankFlag = False

                ' If common.Basic.Good_Firmware accepts the revision against "0309",
                ' Set_Flash_Bank_256 is used for all 256 banks. Otherwise Set_Flash_Bank is tried
                ' only below 255, so bank 255 is never selected on that path.
                If common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0309") Then
                    If MyMillCom.Set_Flash_Bank_256(bankCount) Then
                        bankSetSuccessful = True
                    End If
                Else
                    If bankCount < 255 Then
                        If MyMillCom.Set_Flash_Bank(bankCount) Then
                            bankSetSuccessful = True
                        End If
                    End If
                End If

                deviceBankByte = tempByte(tBankByteIndex)

                ' A bank the device cannot select is allowed only when the file also marks it
                ' absent (255). Any other status means the file needs a bank the device lacks, and
                ' the restore stops.
                If Not bankSetSuccessful Then
                    If deviceBankByte <> 255 Then
                        Draw_Bank_to_Panel2(bankCount, 256, Panel2)
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "bank does not exist...restore failed!"
                        Exit Sub
                    Else
                        Draw_Bank_to_Panel2(bankCount, 255, Panel2)
                    End If
                ElseIf Not Set_Device_Bank_and_Erase(bankCount) Then
                    Draw_Bank_to_Panel2(bankCount, 256, Panel2)
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed erasing bank...restore failed!"
                    Exit Sub
                End If

                ' Within the loop the reader advances only for status-1 banks, which keeps the
                ' data stream aligned with the status bytes, because banks with other statuses
                ' have no data in the file.
                If bankSetSuccessful And deviceBankByte = 1 Then
                    ' RESTORE BANK TO THE DEVICE CALL WRITING FUNCTION because new bank starting
                    fBufStringIdx = 0
                    Wait_Device_Ready()

                    ' One read pulls a whole bank of 67584 bytes. Code page 28591 (ISO-8859-1)
                    ' maps each byte to one character and back, so the slices below cut the
                    ' ciphertext exactly at 264-byte boundaries.
                    ReDim tBankData(tBufSize - 1)
                    cloneReader.Read(tBankData, 0, tBufSize)
                    blockData = System.Text.Encoding.GetEncoding(28591).GetString(tBankData)

                    ' Writes start at index 0 of the selected bank.
                    If Not MyMillCom.Set_Flash_Bank_Index(0) Then
                        Exit Sub
                    End If

                    Wait_Device_Ready()

                    ' now start loading data into the banks
                    While fBufStringIdx < blockData.Length And Not MyMillCom.ErrorFlag
                        ' The loop also ends when ErrorFlag is set, and the check after the loop
                        ' then stops the restore instead of marking the bank done.
                        If fluserCancel Then Exit Sub

                        ' Allow the user interface to be responsive
                        My.Application.DoEvents()

                        ' set up to read one block
                        If blockData.Length - fBufStringIdx > 264 Then
                            ' Each 256-byte device block was encrypted on its own and padded to
                            ' 264 bytes. When exactly 264 remain, the test is false but the else
                            ' branch also gives 264, so a full bank is 256 equal slices.
                            bufSize = 264
                        Else
                            bufSize = blockData.Length - fBufStringIdx
                        End If

                        tempBlockData = blockData.Substring(fBufStringIdx, bufSize)
                        tBankData = System.Text.Encoding.GetEncoding(28591).GetBytes(tempBlockData)

                        ' Each slice gets a new decryptor from the fixed IV, matching Clone_File's
                        ' per-block encryption. Decrypting removes the 8 padding bytes and leaves
                        ' 256.
                        DES = New System.Security.Cryptography.DESCryptoServiceProvider()
                        mStream = New System.IO.MemoryStream()
                        cStream = New System.Security.Cryptography.CryptoStream(mStream, DES.CreateDecryptor(TKey, TIV), System.Security.Cryptography.CryptoStreamMode.Write)
                        cStream.Write(tBankData, 0, tBankData.Length)
                        cStream.FlushFinalBlock()
                        cStream.Close()

                        tBankData = mStream.ToArray
                        mStream.Close()

                        ' The decrypted bytes are turned into the string that
                        ' Write_Block_to_Device takes, using the default code page that Clone_File
                        ' used when reading.
                        tempBlockData = System.Text.Encoding.Default.GetString(tBankData)

                        ' write the data to the device
                        If Not MyMillCom.Write_Block_to_Device(tempBlockData) Then
                            ' then an error occurred...time to error exit
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed writing bank...restore failed!"
                            Exit Sub
                        End If

                        ' increment the buffer string index
                        fBufStringIdx = fBufStringIdx + bufSize

                        ' Progress within the bank: after 128 of 256 slices, 33792 / 67584 gives
                        ' 50.
                        UpdateProgress1(CInt(Math.Abs(fBufStringIdx / blockData.Length) * 100), True)

                        Wait_Device_Ready()

                    End While

                    If MyMillCom.ErrorFlag Then Exit Sub

                    ' Green marks a bank written in full. A failed write exits before this line,
                    ' so its cell stays gray.
                    Draw_Bank_to_Panel2(bankCount, 1, Panel2)
                Else
                    Draw_Bank_to_Panel2(bankCount, 0, Panel2)
                End If

                ' bankCount, tBankCount and tBankByteIndex advance together, keeping the bank
                ' number, progress count and status byte in line.
                bankCount = bankCount + 1
                tBankCount = tBankCount + 1
                tBankByteIndex = tBankByteIndex + 1

                UpdateProgress1(100, True)
                ' Overall progress is banks done over fBufMax, which is 256. After 64 banks it
                ' shows 25.
                UpdateProgress2(CInt(Math.Abs(tBankCount / fBufMax) * 100), True)

                ' A cancel is honoured between banks and between blocks, never in the middle of a
                ' block write.
                If fluserCancel Then Exit Sub
            Loop

            flashRestoreSuccessful = True

            fs.Close()
            cloneReader.Close()
            Exit Sub

        Catch ioex As System.IO.IOException
            MessageBox.Show(ioex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            ' Finally closes both objects on every path. Closing them again after the normal path
            ' is allowed for these stream types.
            If fs IsNot Nothing Then
                fs.Close()
            End If
            If cloneReader IsNot Nothing Then
                cloneReader.Close()
            End If
            ' The Catch blocks above only show a message and leave ErrorFlag as it was, so
            ' Reset_Seasn_Select also runs after an exception when the flag is clear.
            If Not MyMillCom.ErrorFlag Then
                MyMillCom.Reset_Seasn_Select()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' create a clone file and read from the device
    ''' </summary>
    Private Sub Clone_File(ByVal cloneFilePath As String)
        ' Reads the device's flash into an encrypted clone file for Clone_File_Restore. After the
        ' user confirms, a placeholder header reserves space, then 32768 sound bytes are read and
        ' stored. Banks 0 to 255 are then walked: absent banks are marked 255, blank banks 0, and
        ' fully read banks 1, with their 65536 bytes appended. Last, the real header, holding the
        ' device fields and all 256 statuses, is encrypted over the placeholder.
        Dim fs As System.IO.FileStream = Nothing
        Dim bw As System.IO.BinaryWriter = Nothing

        Dim flashBackupSuccessful As Boolean = False

        Dim bufSize As Integer
        Dim fBufMax As Integer
        Dim tBankMax As Integer
        Dim createflag As Boolean
        Dim newbankFlag As Boolean
        Dim bankSetSuccessful As Boolean
        Dim bankCount As Integer                    ' count of flash banks read
        Dim tBankCount As Integer               ' status bank count when creating a new file
        Dim tBankByteIndex As Integer                          ' counts the bytes read from the current bank
        Dim tempByte() As Byte                      ' header data written to the file
        Dim tempString As String
        Dim headerString As String
        Dim blockData As String
        Dim tempBankData() As Byte
        Dim cbank As Integer                        ' position of the current bank's status byte in the header
        Dim tBufSize As Integer
        Dim Key As String
        Dim IV As String
        Dim TKey() As Byte
        Dim TIV() As Byte
        Dim DES As System.Security.Cryptography.DESCryptoServiceProvider
        Dim mStream As System.IO.MemoryStream
        Dim cStream As System.Security.Cryptography.CryptoStream

        Try
            ' tempByte is the 512-byte plain header, with device fields from byte 0 and bank
            ' statuses from byte 256, where cbank starts.
            ReDim tempByte(511)
            ReDim tempBankData(255)

            bankCount = 0
            blockData = ""
            tBufSize = 0
            tBankByteIndex = 0
            bufSize = 256
            fBufMax = 0
            ' tBankMax is the bank count used for the overall progress bar.
            tBankMax = 256
            tBankCount = 0
            tempString = CStr(0)
            bankSetSuccessful = False
            newbankFlag = False
            cbank = 256
            createflag = False
            ' One provider serves the whole run, but each block gets its own encryptor from TKey
            ' and TIV. That lets the restore decrypt blocks one at a time.
            DES = New System.Security.Cryptography.DESCryptoServiceProvider
            mStream = Nothing

            ' These must equal the Key and IV in Clone_File_Restore.
            Key = "KEY_HERE"
            IV = "IV__HERE"
            TKey = System.Text.Encoding.Default.GetBytes(Key)
            TIV = System.Text.Encoding.Default.GetBytes(IV)
            cStream = Nothing

            ' Panel3 shows each bank's status as it is read.
            Create_File_Bank_Table()

            Panel3.Visible = True

            Dim result5 As DialogResult = MessageBox.Show("This will clone flash banks only, including 3.0 features.  The Settings and schedule should be backed up and restored using the backup and restore tabs." & vbNewLine & vbNewLine & "The clone will take up to an hour or more to complete.  " & vbNewLine & vbNewLine & "Do you want to clone the devices flash banks?", "Confirm clone flash banks...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Declining sets fluserCancel3 and returns before the file is created.
            If result5 = System.Windows.Forms.DialogResult.Yes Then

            Else
                fluserCancel3 = True
                Exit Sub
            End If

            ' FileMode.Create truncates any existing file at cloneFilePath.
            fs = New System.IO.FileStream(cloneFilePath, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            bw = New System.IO.BinaryWriter(fs)

            ' The still-zero 512-byte header is encrypted to 520 bytes here. That reserves exactly
            ' the space the real header, also 512 plain bytes, takes at the end.
            mStream = New System.IO.MemoryStream()
            cStream = New System.Security.Cryptography.CryptoStream(mStream, DES.CreateEncryptor(TKey, TIV), System.Security.Cryptography.CryptoStreamMode.Write)
            cStream.Write(tempByte, 0, tempByte.Length)
            cStream.FlushFinalBlock()
            cStream.Close()

            tempByte = mStream.ToArray
            mStream.Close()

            ' reserve room for the header information in the clone file
            bw.BaseStream.Write(tempByte, 0, tempByte.Length)

            headerString = Setup_Header()

            tempByte = System.Text.Encoding.Default.GetBytes(headerString)

            ' This keeps the field bytes and zero-fills the rest up to 512, leaving the status
            ' area for the bank loop. If Setup_Header returned String.Empty after an exception,
            ' the whole header starts as zeros.
            ReDim Preserve tempByte(511)

            Wait_Device_Ready()

            ' write sound data from bank 0 
            fBufMax = 32768

            ' The 32768 sound bytes are read as 128 blocks of 256 before the bank loop selects any
            ' bank. Each block encrypts to 264 bytes, giving the 128 * 264 that the restore skips
            ' after the header.
            Do While (tBankByteIndex < fBufMax) And Not fluserCancel
                My.Application.DoEvents()

                ' set up to read one block
                If fBufMax - tBankByteIndex > 256 Then
                    ' When exactly 256 remain, the else branch also yields 256, so every block
                    ' here is full size.
                    bufSize = 256
                Else
                    bufSize = fBufMax - tBankByteIndex
                End If

                ' read the next block from the device
                blockData = MyMillCom.Read_Block_from_Device(bufSize)

                ' increment the buffer count
                tBankByteIndex = tBankByteIndex + bufSize

                ' copy the block data to the tempBankData
                ReDim tempBankData(blockData.Length - 1)
                ' The default code page's bytes are what get encrypted, and the restore turns the
                ' decrypted bytes back into a string through the same code page.
                tempBankData = System.Text.Encoding.Default.GetBytes(blockData)

                ' A fresh encryptor from TIV is made per block. 256 plain bytes become 264 because
                ' PKCS7 adds a full 8-byte block to aligned input.
                mStream = New System.IO.MemoryStream()
                cStream = New System.Security.Cryptography.CryptoStream(mStream, DES.CreateEncryptor(TKey, TIV), System.Security.Cryptography.CryptoStreamMode.Write)
                cStream.Write(tempBankData, 0, tempBankData.Length)
                cStream.FlushFinalBlock()
                cStream.Close()

                tempBankData = mStream.ToArray
                mStream.Close()

                bw.BaseStream.Write(tempBankData, 0, tempBankData.Length)

                UpdateProgress1(CInt(Math.Abs(tBankByteIndex / fBufMax) * 100), True)
            Loop

            ' From here a bank is 65536 bytes, read as 256 blocks of 256.
            fBufMax = 65536

            Do While (bankCount < 256)
                My.Application.DoEvents()

                UpdateStatus("bank " & bankCount.ToString)
                UpdateProgress1(0, True)

                bankSetSuccessful = False
                newbankFlag = False

                ' Banks that Check_Bank_Exists rejects are left untouched and recorded as 255
                ' (absent).
                If Not Check_Bank_Exists(bankCount) Then
                    tempByte(cbank) = 255
                    Draw_Bank_to_Panel2(bankCount, 255, Panel3)
                    UpdateProgress1(100, True)
                Else

                    ' Banks are selected the same way as in the restore: Set_Flash_Bank_256 when
                    ' Good_Firmware accepts the revision against "0309", otherwise Set_Flash_Bank
                    ' only below 255.
                    If common.Basic.Good_Firmware(MyMillCom.DeviceRevision, "0309") Then
                        If MyMillCom.Set_Flash_Bank_256(bankCount) Then
                            bankSetSuccessful = True
                        End If
                    Else
                        If bankCount < 255 Then
                            If MyMillCom.Set_Flash_Bank(bankCount) Then
                                bankSetSuccessful = True
                            End If
                        End If
                    End If

                    If bankSetSuccessful Then
                        Wait_Device_Ready()

                        ' read this entire bank
                        If Not MyMillCom.Set_Flash_Bank_Index(0) Then
                            MyMillCom.ErrorFlag = True
                            MyMillCom.ErrorString = "failed setting bank index"
                            Exit Sub
                        End If

                        Wait_Device_Ready()

                        ' This is reset for each bank, so a blank bank shows tBankByteIndex 0
                        ' below even when the previous bank left it at 65536.
                        tBankByteIndex = 0

                        ' A comm failure can also make the blank check return False, so ErrorFlag
                        ' is checked before the bank is read.
                        If Not MyMillCom.Flash_Bank_Status_Blank() Then
                            If MyMillCom.ErrorFlag Then Exit Sub
                            Wait_Device_Ready()

                            ' read this entire bank
                            If Not MyMillCom.Set_Flash_Bank_Index(0) Then
                                MyMillCom.ErrorFlag = True
                                MyMillCom.ErrorString = "failed setting bank index"
                                Exit Sub
                            End If

                            Wait_Device_Ready()

                            ' A cancel stops mid-bank. tBankByteIndex then stays below 65536 and
                            ' newbankFlag stays False, so the bank lands in the failure branch
                            ' below.
                            While tBankByteIndex < fBufMax And Not fluserCancel

                                My.Application.DoEvents()

                                ' set up to read one block
                                If fBufMax - tBankByteIndex > 256 Then
                                    bufSize = 256
                                Else
                                    bufSize = fBufMax - tBankByteIndex
                                End If

                                ' read the next block from the device
                                blockData = MyMillCom.Read_Block_from_Device(bufSize)

                                ' increment the buffer count
                                tBankByteIndex = tBankByteIndex + bufSize

                                ReDim tempBankData(blockData.Length - 1)

                                tempBankData = System.Text.Encoding.Default.GetBytes(blockData)

                                mStream = New System.IO.MemoryStream()
                                cStream = New System.Security.Cryptography.CryptoStream(mStream, DES.CreateEncryptor(TKey, TIV), System.Security.Cryptography.CryptoStreamMode.Write)
                                cStream.Write(tempBankData, 0, tempBankData.Length)
                                cStream.FlushFinalBlock()
                                cStream.Close()

                                tempBankData = mStream.ToArray
                                mStream.Close()

                                bw.BaseStream.Write(tempBankData, 0, tempBankData.Length)

                                UpdateProgress1(CInt(Math.Abs(tBankByteIndex / fBufMax) * 100), True)
                            End While

                            ' Only a bank read in full counts as stored.
                            If tBankByteIndex = fBufMax Then
                                newbankFlag = True
                            End If
                        Else
                            ' Blank banks are recorded as status 0 and write no data. That is why
                            ' the restore adds file length only for status-1 banks.
                            newbankFlag = True
                            UpdateProgress1(CInt(Math.Abs(fBufMax / fBufMax) * 100), True)
                        End If
                    Else
                        UpdateProgress1(CInt(Math.Abs(fBufMax / fBufMax) * 100), True)
                    End If

                    ' Status 0 means blank, 1 means fully read, and 255 means the bank exists by
                    ' Check_Bank_Exists but could not be selected. A selected bank that was not
                    ' read in full stops the clone with an error.
                    If newbankFlag Then
                        If tBankByteIndex = 0 Then
                            tempByte(cbank) = 0
                            Draw_Bank_to_Panel2(bankCount, 0, Panel3)
                        Else
                            tempByte(cbank) = 1
                            Draw_Bank_to_Panel2(bankCount, 1, Panel3)
                        End If
                    ElseIf Not bankSetSuccessful Then
                        tempByte(cbank) = 255
                        Draw_Bank_to_Panel2(bankCount, 255, Panel3)
                    Else
                        Draw_Bank_to_Panel2(bankCount, 256, Panel3)
                        MyMillCom.ErrorFlag = True
                        MyMillCom.ErrorString = "failed cloning device..."
                        Exit Sub
                    End If
                End If
                bankCount = bankCount + 1
                tBankCount = tBankCount + 1
                cbank = cbank + 1

                UpdateProgress2(CInt(Math.Abs(tBankCount / tBankMax) * 100), True)
            Loop

            ' The final header overwrites the 520-byte placeholder in place. Both are 512 plain
            ' bytes, so the encrypted sizes match and the sound data after it is not disturbed.
            bw.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

            mStream = New System.IO.MemoryStream()
            cStream = New System.Security.Cryptography.CryptoStream(mStream, DES.CreateEncryptor(TKey, TIV), System.Security.Cryptography.CryptoStreamMode.Write)
            cStream.Write(tempByte, 0, tempByte.Length)
            cStream.FlushFinalBlock()
            cStream.Close()

            tempByte = mStream.ToArray
            mStream.Close()

            bw.BaseStream.Write(tempByte, 0, tempByte.Length)
            ' Only this line keeps the file. Every earlier exit, including exceptions, leaves
            ' flashBackupSuccessful False, and Finally deletes the file.
            flashBackupSuccessful = True

            fs.Close()
            bw.Close()
            Exit Sub

        Catch ioex As System.IO.IOException
            MessageBox.Show(ioex.Message, "File IO Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            If fs IsNot Nothing Then
                fs.Close()
            End If
            If bw IsNot Nothing Then
                bw.Close()
            End If
            If Not flashBackupSuccessful Then
                Try
                    System.IO.File.Delete(cloneFilePath)
                Catch ex As Exception

                End Try
            End If
        End Try

    End Sub

#End Region

#Region "   General "

    ''' <summary>
    ''' Builds the 40-character device record for the clone header from fixed-width fields of 8, 4,
    ''' 8, 4, 4, 3, 3, 3 and 3. Clone_File_Restore cuts them apart at the same offsets. Any
    ''' exception returns String.Empty.
    ''' </summary>
    Private Function Setup_Header() As String
        Try
            Dim tempstring As String = String.Empty
            tempstring = String.Empty

            tempstring = Pad_String(MyMillCom.DeviceSerial, 8)
            tempstring = tempstring & Pad_String(MyMillCom.DeviceModel, 4)
            tempstring = tempstring & Pad_String(MyMillCom.DeviceLibrary, 8)
            tempstring = tempstring & Pad_String(MyMillCom.DeviceRevision, 4)
            ' When tRevision is not empty, it replaces DeviceFRevision in the fifth field.
            If tRevision = String.Empty Then
                tempstring = tempstring & Pad_String(MyMillCom.DeviceFRevision, 4)
            Else
                tempstring = tempstring & Pad_String(tRevision, 4)
            End If
            tempstring = tempstring & Pad_String(MyMillCom.DeviceVoice, 3)
            tempstring = tempstring & Pad_String(MyMillCom.DeviceTower, 3)
            tempstring = tempstring & Pad_String(MyMillCom.DeviceRecordOption, 3)
            tempstring = tempstring & Pad_String(MyMillCom.DeviceTower, 3)

            Return tempstring
        Catch ex As Exception
            Return String.Empty
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Pads shorter values with spaces to the given width. A value already at or above the width is
    ''' returned unchanged.
    ''' </summary>
    Private Function Pad_String(ByVal tStr As String, ByVal spaces As Integer) As String
        If tStr.Length <= spaces Then
            tStr = tStr.PadRight(spaces, " "c)
        End If
        Return tStr
    End Function

    ''' <summary>
    ''' Decides from the device configuration whether a bank number exists. It tests in order: the
    ''' bank right after DevicePBankEnd, each single named bank whose number is not 0, anything
    ''' below DevicePBankBeg, and the inclusive Beg to End ranges for P, C, U, SD and UMidi banks.
    ''' For example, with DevicePBankBeg 10, banks 0 to 9 always exist. The Boolean is returned
    ''' boxed in an Object.
    ''' </summary>
    Private Function Check_Bank_Exists(ByVal bank As Integer) As Object
        Dim bankExists As Boolean = False

        If bank = CDbl(MyMillCom.DevicePBankEnd) + 1 Then
            bankExists = True
        ElseIf bank = CDbl(MyMillCom.DeviceASchBank) And Not CDbl(MyMillCom.DeviceASchBank) = 0 Then
            bankExists = True
        ElseIf bank = CDbl(MyMillCom.DeviceWSchBank) And Not CDbl(MyMillCom.DeviceWSchBank) = 0 Then
            bankExists = True
        ElseIf bank = CDbl(MyMillCom.DeviceSeasnBank) And Not CDbl(MyMillCom.DeviceSeasnBank) = 0 Then
            bankExists = True
        ElseIf bank = CDbl(MyMillCom.DeviceUSeasnBank) And Not CDbl(MyMillCom.DeviceUSeasnBank) = 0 Then
            bankExists = True
        ElseIf bank = CDbl(MyMillCom.DeviceUGrpBank) And Not CDbl(MyMillCom.DeviceUGrpBank) = 0 Then
            bankExists = True
        ElseIf bank = CDbl(MyMillCom.DeviceUOptsBank) And Not CDbl(MyMillCom.DeviceUOptsBank) = 0 Then
            bankExists = True
        ElseIf bank = CDbl(MyMillCom.DeviceULibBank) And Not CDbl(MyMillCom.DeviceULibBank) = 0 Then
            bankExists = True
        ElseIf bank < CDbl(MyMillCom.DevicePBankBeg) Then
            bankExists = True
        ElseIf bank >= CDbl(MyMillCom.DevicePBankBeg) And bank <= CDbl(MyMillCom.DevicePBankEnd) Then
            bankExists = True
        ElseIf bank >= CDbl(MyMillCom.DeviceCBankBeg) And bank <= CDbl(MyMillCom.DeviceCBankEnd) Then
            bankExists = True
        ElseIf bank >= CDbl(MyMillCom.DeviceUBankBeg) And bank <= CDbl(MyMillCom.DeviceUBankEnd) Then
            bankExists = True
        ElseIf bank >= CDbl(MyMillCom.DeviceSDBankBeg) And bank <= CDbl(MyMillCom.DeviceSDBankEnd) Then
            bankExists = True
        ElseIf bank >= CDbl(MyMillCom.DeviceUMidiBankBeg) And bank <= CDbl(MyMillCom.DeviceUMidiBankEnd) Then
            bankExists = True
        End If

        Return bankExists
    End Function

    ''' <summary>
    ''' The file map shows statuses read from a clone file or recorded while cloning.
    ''' </summary>
    Private Sub Create_File_Bank_Table()
        Create_Bank_Table(Panel3)
    End Sub

    ''' <summary>
    ''' The unit map shows what happened to each device bank during a restore.
    ''' </summary>
    Private Sub Create_Unit_Bank_Table()
        Create_Bank_Table(Panel2)
    End Sub

    ''' <summary>
    ''' A bank map is a 16 x 16 grid of 10-pixel cells, one per flash bank, drawn on the panel's
    ''' background image. Cells not drawn yet stay gray.
    ''' </summary>
    Private Sub Create_Bank_Table(ByVal panel As Panel)
        ' 16 cells of 10 pixels plus a one-pixel edge give 161 pixels. The gray left between the
        ' 9-pixel cells forms the grid lines.
        Dim map As New Bitmap(161, 161)
        Using g As Graphics = Graphics.FromImage(map)
            g.Clear(Color.Gray)
        End Using
        panel.BackgroundImage = map
    End Sub

    ''' <summary>
    ''' Draws one bank's cell: 0 = blank (white), 1 = data (green), 255 = bank absent (black),
    ''' 256 = failure (red).
    ''' </summary>
    Private Sub Draw_Bank_to_Panel2(ByVal bank As Integer, ByVal state As Integer, ByVal panel As Panel)
        Dim cellColor As Color
        Select Case state
            Case 0
                cellColor = Color.White
            Case 1
                cellColor = Color.LimeGreen
            Case 255
                cellColor = Color.Black
            ' Every other state, 256 included, draws red.
            Case Else
                cellColor = Color.Red
        End Select
        Using g As Graphics = Graphics.FromImage(panel.BackgroundImage), brush As New SolidBrush(cellColor)
            ' Bank 37 sits in column 37 Mod 16 = 5 and row 37 \ 16 = 2, so its cell spans pixels
            ' 51 to 59 across and 21 to 29 down. Bank 255 ends at pixel 159, inside the 161-pixel
            ' bitmap.
            g.FillRectangle(brush, (bank Mod 16) * 10 + 1, (bank \ 16) * 10 + 1, 9, 9)
        End Using
        ' Invalidate makes the panel repaint with the changed background image.
        panel.Invalidate()
    End Sub

#End Region

#End Region

End Class
