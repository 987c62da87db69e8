#Region "Option, Imports..."
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO
Imports Globals.MyGlobals
#End Region

Partial Public Class Backup
	Inherits System.Windows.Forms.Form
	#Region "Windows Form Designer generated code "
	
	
#End Region
	
#Region "Backup Device"
	''' <summary>
	''' Writes the backup file in two regions. The first 256 bytes are a header. Bytes 0 to 2 record
	''' whether the schedule, settings and record buffer sections were saved, and bytes 3 to 5 hold
	''' a fixed marker. From byte 6 there is a directory of tag plus 4-byte offset entries for the
	''' later sections. Section data starts at byte 256 and is appended in the order the options are
	''' processed below.
	''' </summary>
	Private Sub Backup_Device()
		Dim fluserCancel As Boolean
        fluserCancel = False
        Dim saving_User_Recordings As Boolean
        saving_User_Recordings = False
        Dim revInfo As Byte() ' DEFINED DO THAT "S" AND "C" ARE SAVED AT 
        Dim mystr As String
        Dim fs_lenght As Integer ' BEGINING OF
        Dim mybin As BinaryWriter 'FILE
        Dim MyMaxRecLimit As Integer
        Dim fileLenght As Integer
        Dim bank As Integer
        Dim index As Integer
        Dim fs As FileStream
        Dim ii As Integer
        Dim fileinfo3 As Byte()
        Dim bytestoread As Integer
        Dim uArr As String 'USED TO SAVE USER RECORDINGS
        Dim uRevFlag As Boolean
        Dim completed_types As String
        Dim upperTitleBytes As String
        Dim TitleArea As Integer
        '
        fileLenght = 256 ' DON'T USE VALUES LESS THAN 255
        ' revInfo starts as 256 zero bytes and is written first to reserve the header, so unused
        ' directory space stays zero.
        ReDim revInfo(fileLenght - 1)
        ReDim fileinfo3(fileLenght - 1)
        ' Section data begins right after the header, so this must equal the header size.
        fs_lenght = 256
        '
        ' INITIALIZING VARIABLES
        ii = 0
        bytestoread = 0
        MyMaxRecLimit = 0
        mystr = vbNullString
        fs = Nothing
        mybin = Nothing
        flSaving2200 = False
        completed_types = ""
        '
        If Not MyMillCom.Put_Unit_in_Slave_Mode(False, True) Then
            Exit Sub
        End If
        '
        '****************** BEGIN BACKUP ROUTINE **********************
        '
        Try
            '
            If flMillSetup Then
                ' GET SETUP INFO FROM DEVICE
                MyMillCom.Get_Device_Configuration()
            Else
                ' OR GET INFO FROM CONFIG.INI USING MILLSUITE.VB...
                MyMillSuite.Get_Unknown_Configurations_Click(Nothing, Nothing)
            End If
            '
            '

        Catch ex As Exception
            'WITHOUT A CONFIGURATION THE BACKUP CANNOT BE TRUSTED
            MessageBox.Show(ex.Message)
            If flMillSetup = False Then Put_Unit_in_Normal_Mode()
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = ex.Message
            Exit Sub
        End Try
        '
        If MyMillCom.DeviceRecordOption = "Yes" Or MyMillCom.DeviceRecordOption = "No" Then
            ' Configuration errors end the backup above, so this uses the value just read.
            ' Any value other than "Yes" or "No" skips the record buffer and user
            ' recordings, and user recordings are read only for "Yes".
            RecordOption = True
        Else
            RecordOption = False
        End If
        '
        ' MAKE SURE DEVICE IS READY
        Wait_Device_Ready()
        '
        Try

            ' BELOW IS TO CALCULATE TOTAL BYTES REQUIRED
            ' START CALCULATING HOW BIG THE .BCK FILE IS GOING TO BE
            ' DEPENDING ON THE USER'S CHOICES
            '
            fileLenght = Backup_File_Bytes_to_Write()
            '
            ' OK, WE HAVE ALL THE INFO TO START WORKING!
            '

            ' SAVING THE SYSTEM INFO
            fs = New FileStream(BackupFilePath, FileMode.Create, FileAccess.Write) 'IO_BLOCK
            ' FileMode.Create above truncates any existing file at BackupFilePath.
            mybin = New BinaryWriter(fs)
            ' **********************************************************
            ' THIS WILL CREATE THAT EMPTY SPACE FOR THE FIRST HEADER
            mybin.BaseStream.Write(revInfo, 0, revInfo.Length)
            ' MOVE THE POINTER TO POSITION 3
            mybin.Seek(3, SeekOrigin.Begin)
            ' TELLS IT THAT THE DEVICE IS A MILL DEVICE - THIS WILL ALLOW FOR
            ' FUTURE FILE ADJUSTABILITY
            fileinfo3(0) = 67
            fileinfo3(1) = 77
            fileinfo3(2) = 83
            ' WRITE IT IN FILE
            mybin.BaseStream.Write(fileinfo3, 0, 3)
            ' **********************************************************
            '
            ' DID YOU SAY ANYTHING TO BACKUP? SCHEDULE? USER OPTS? RECORD BUFFER?...
            '
            '************************************************************************************
            'SCHEDULE - ADD THEM TO "S"
            '************************************************************************************
            If chkBackup(0).Checked Then ' BACKUP SAVED SCHEDULE, SPARE AREA AND COMP CODES
                UpdateStatus("saving schedule")
                ' Header byte 0 records whether the schedule was saved, with separate codes for
                ' saved and not chosen.
                fileinfo3(0) = 83 ' IT IS A CHANGED FILE VERSION
                mybin.Seek(0, SeekOrigin.Begin)
                mybin.BaseStream.Write(fileinfo3, 0, 1) ' CONTINUE ON POINTER 4
                mystr = "<S>"
                ' Each row of asch is a (bank, index) pair, so Length / 2 is the row count. For
                ' example, 10 rows give Length 20 and the loop runs 0 to 9.
                For ii = 0 To asch.Length / 2 - 1
                    My.Application.DoEvents()
                    If fluserCancel2 Then 'StopThread
                        ' Clear the request so the next run does not cancel at once.
                        fluserCancel2 = False ' THREAD RESTARTED
                        fluserCancel = True
                        ' Exit Sub inside the Try still runs the Finally block. It sees
                        ' fluserCancel set, deletes the partial file and then stops the worker.
                        Exit Sub
                    End If
                    mystr = mystr & "<i>"
                    bank = asch(ii, 0)
                    index = asch(ii, 1)
                    mystr = mystr & Read_Bytes(256, bank, index)
                    mystr = mystr & "</i>"
                    ' A failed read ends the backup, and the Finally block deletes the file.
                    If MyMillCom.ErrorFlag Then
                        fluserCancel = True
                        Exit Sub
                    End If
                Next
                mystr = mystr & "</S>"
                mybin.Seek(fs_lenght, SeekOrigin.Begin)
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length)
                ' UPDATE POINTER FOR NEXT SECTION
                fs_lenght += revInfo.Length
                completed_types = completed_types & "Schedule backed up" & vbCrLf & vbCrLf
                '
            Else
                ' CHANGE FILE VERSION SO THAT WE'LL KNOW IT WAS NOT ASKED TO BE SAVED
                fileinfo3(0) = 115 'ASCII FOR LOW CASE "S"
                mybin.Seek(0, SeekOrigin.Begin)
                mybin.BaseStream.Write(fileinfo3, 0, 1)
                '
            End If
            '
            '************************************************************************************
            '****** SETTINGS AND SPARE AREA--ADD THEM TO "T"
            '************************************************************************************
            If chkBackup(1).Checked Then ' BACKUP SAVED SCHEDULE, SPARE AREA AND COMP CODES
                UpdateStatus("saving settings")
                ' ********************************************************************************
                ' THIS PART IS TO MAKE IT COMPATIBLE WITH REV 2*00 IN RESPECT TO SPARE AREA
                ' ********************************************************************************
                If Save_Spare_Area(MyMillCom.DeviceRevision) Then 'ADDS SPARE AREA and comps
                    ' Header byte 1 takes one of three codes: spare area saved, settings saved
                    ' without spare area, or settings not chosen.
                    fileinfo3(0) = 84 'ASCII FOR UP CASE "T"
                    uRevFlag = True
                Else
                    fileinfo3(0) = 79 'ASCII FOR UP CASE "O"
                End If
                ' CHANGE FILE VERSION SO THAT WE'LL KNOW IF SAVED SPAREAREA OR NOT
                mybin.Seek(1, SeekOrigin.Begin)
                mybin.BaseStream.Write(fileinfo3, 0, 1)
                If Save_Spare_Area(MyMillCom.DeviceRevision) Then
                    mystr = "<T>"
                Else
                    mystr = "<O>"
                End If
                ' ********************************************************************************
                ' ********************************************************************************
                For ii = 0 To aset.Length / 2 - 1
                    My.Application.DoEvents()
                    If fluserCancel2 Then 'StopThread
                        fluserCancel2 = False ' THREAD RESTARTED
                        fluserCancel = True
                        Exit Sub
                    End If
                    mystr = mystr & "<i>"
                    bank = aset(ii, 0)
                    index = aset(ii, 1)
                    mystr = mystr & Read_Bytes(256, bank, index)
                    mystr = mystr & "</i>"
                    If MyMillCom.ErrorFlag Then
                        fluserCancel = True
                        Exit Sub
                    End If
                Next
                mybin.Seek(fs_lenght, SeekOrigin.Begin)
                If Save_Spare_Area(MyMillCom.DeviceRevision) Then
                    mystr = mystr & "</T>"
                Else
                    mystr = mystr & "</O>"
                End If
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length)
                fs_lenght = fs_lenght + revInfo.Length
                completed_types = completed_types & "Settings backed up" & vbCrLf & vbCrLf
                '
            Else
                ' CHANGE FILE VERSION SO THAT WE'LL KNOW IF SAVED OR NOT
                fileinfo3(0) = 111 '  ASCII FOR LOW CASE "O"
                mybin.Seek(1, SeekOrigin.Begin)
                mybin.BaseStream.Write(fileinfo3, 0, 1)
            End If
            '
            '***** SECTION TO READ USER REC. BUFFER
            If chkBackup(2).Checked And RecordOption Then ' BACKUP SAVED SCHEDULE, SPARE AREA AND COMP CODES
                UpdateStatus("saving user buffer")
                fileinfo3(0) = 82 'ASCII FOR UP CASE "R"
                ' Header byte 2 records whether the record buffer was saved, with separate codes
                ' for saved and not chosen.
                mybin.Seek(2, SeekOrigin.Begin) 'CONTINUE ON POINTER 4
                mybin.BaseStream.Write(fileinfo3, 0, 1)
                mystr = "<R>"
                For ii = 0 To arec.Length / 2 - 1
                    My.Application.DoEvents()
                    If fluserCancel2 Then 'StopThread
                        fluserCancel2 = False ' THREAD RESTARTED
                        fluserCancel = True
                        Exit Sub
                    End If
                    mystr = mystr & "<i>"
                    bank = arec(ii, 0)
                    index = arec(ii, 1)
                    mystr = mystr & Read_Bytes(256, bank, index)
                    mystr = mystr & "</i>"
                    If MyMillCom.ErrorFlag Then
                        fluserCancel = True
                        Exit Sub
                    End If
                Next
                mybin.Seek(fs_lenght, SeekOrigin.Begin)
                mystr = mystr & "</R>"
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length)
                fs_lenght = fs_lenght + revInfo.Length
                completed_types = completed_types & "Record Buffer backed up" & vbCrLf & vbCrLf
                '
                '*****SECTION TO READ USER RECORDINGS
                mystr = "<U>"
                uArr = vbNullString
                uRevFlag = False
                ' ----------------------
                If MyMillCom.DeviceRecordOption = "Yes" Then
                    Dim Bstart As Integer
                    Bstart = CInt(MyMillCom.DeviceUBankBeg)
                    UpdateStatus("saving user recordings")
                    UpdateProgress2(0, True)
                    Dim cRead As Integer
                    cRead = 0
                    While Bstart <= CDbl(MyMillCom.DeviceUBankEnd)
                        '
                        My.Application.DoEvents()
                        If fluserCancel2 Then 'StopThread
                            fluserCancel2 = False ' This force thread end.
                            fluserCancel = True
                            Exit Sub
                        End If
                        bytestoread = 0
                        MyMaxRecLimit = 65535
                        uArr = Read_Bytes(Bstart, bytestoread, MyMaxRecLimit)
                        '
                        If Not MyMillCom.ErrorFlag And (uArr = "") Then
                            UpdateProgress2(Abs(1) * 100, True)
                            Exit While
                        ElseIf MyMillCom.ErrorFlag Then
                            fluserCancel = True
                            Exit Sub
                        End If
                        mystr = mystr & uArr
                        Bstart += 1
                        cRead += 1
                        ' Progress is banks read over bank count; 3 of 12 banks gives 25.
                        UpdateProgress2((Abs(cRead / CDbl(MyMillCom.DeviceNumberofUBanks))) * 100, True)
                        uRevFlag = True
                    End While
                    '
                End If
                mybin.Seek(fs_lenght, SeekOrigin.Begin)
                mystr = mystr & "</U>"
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length) ' TEXT.LENGTH = STRING LENGTH IN BYTES
                fs_lenght = fs_lenght + revInfo.Length
                ' The <U> section is written even when it is empty, but it is reported only if at
                ' least one bank was read.
                If uRevFlag Then
                    completed_types = completed_types & "User Recordings backed up" & vbCrLf & vbCrLf
                End If
            Else
                fileinfo3(0) = 114 'ASCII FOR LOW CASE "r"
                ' CHANGE FILE VERSION SO THAT WE'LL KNOW IF SAVED OR NOT
                mybin.Seek(2, SeekOrigin.Begin)
                mybin.BaseStream.Write(fileinfo3, 0, 1)
            End If
            ' *****************************************************************************
            ' BEGIN READING ADDITIONAL INFORMATION AND START HANDLING FILESTREAM
            ' *****************************************************************************
            bytestoread = 6 'YOU CAN'T DO 0 FOR LENGHT
            ' Stays True until the Finally block, covering all the whole-bank reads below.
            flSaving2200 = True
            If chkBackup(3).Checked Then ' #3 SCHEDULE MACROS
                UpdateStatus("saving Schedule Macros")
                mystr = "<W>" ' ADD HEADER
                ' The offset recorded is fs_lenght before this section is appended, so the
                ' directory entry points at the first byte of the data written below.
                mystr = mystr & Integer_to_4bytes(fs_lenght)
                ReDim revInfo(mystr.Length - 1)
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                ' READ ENTIRE SCHEDULE - NOT TO BE MIXED WITH SAVED SCHEDULE
                mystr = Read_Bytes(MyMillCom.DeviceWSchBank, 0, 65535)
                '
                If MyMillCom.ErrorFlag Then ' CHECK IF THE UNIT DIDN'T LOSE COMM
                    fluserCancel = True ' DURING THE READING
                    Exit Sub
                End If '
                If mystr.Length = 0 Then
                    'SOMETHING WENT WRONG, I SHOULD BE ABLE TO READ ONLY FFs IN A BLANK
                    'AREA, NOT RETURN A NULL VALUE, A ZERO LENGHT STRING.
                    fluserCancel = True
                    Exit Sub
                End If
                'Write file now!!!
                mybin.Seek(bytestoread, SeekOrigin.Begin)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length) '
                bytestoread = bytestoread + revInfo.Length
                'NOW, SAVING A COPY OF THE SETTINGS AT THIS MOMENT
                ReDim revInfo(mystr.Length - 1)
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                'MAKE A COPY IN THE BACKUP FILE
                mybin.Seek(fs_lenght, SeekOrigin.Begin)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length) '
                fs_lenght = fs_lenght + revInfo.Length
                completed_types = completed_types & "Schedule Macros backed up" & vbCrLf & vbCrLf
                '
            End If
            '
            upperTitleBytes = String.Empty
            If chkBackup(4).Checked Then ' #4 USER OPTIONS
                UpdateStatus("saving User Options")
                mystr = "<O>"
                mystr = mystr & Integer_to_4bytes(fs_lenght)
                ReDim revInfo(mystr.Length - 1)
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                ' READ ENTIRE schedule - NOT TO BE MIXED WITH SAVED SCHEDULE
                TitleArea = MyMillCom.DeviceUOptsBank
                mystr = Read_Bytes(TitleArea, 0, 65535)
                '
                If MyMillCom.ErrorFlag Then ' CHECK IF THE UNIT DIDN'T LOSE COMM
                    fluserCancel = True ' DURING THE READING
                    Exit Sub
                End If '
                If mystr.Length = 0 Then
                    'SOMETHING WENT WRONG, I SHOULD BE ABLE TO READ ONLY FFs IN A BLANK
                    'AREA, NOT RETURN A NULL VALUE, A ZERO LENGHT STRING.
                    fluserCancel = True
                    Exit Sub
                End If
                '
                ' BECAUSE TYPES 2200's DON'T READ SELF TITLE INFO WITH UOPTS, WE
                ' HAVE TO READ IT SEPARATELY
                '**************************************
                ' GET TITLES FROM INDEX 16558 TO 16613
                upperTitleBytes = Read_Bytes(256, 16558, 16613)
                If MyMillCom.ErrorFlag Then
                    fluserCancel = True
                    Exit Sub
                End If
                If upperTitleBytes.Length = 60 Then
                    upperTitleBytes = upperTitleBytes.Substring(4, upperTitleBytes.Length - 4)
                Else
                    fluserCancel = True
                    Exit Sub
                End If
                '**************************************
                'APPEND TO USER OPTIONS STRING
                mystr = mystr & upperTitleBytes
                '
                'APPEND TO FILE NOW!!!
                mybin.Seek(bytestoread, SeekOrigin.Begin)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length) '
                bytestoread = bytestoread + revInfo.Length
                'NOW, SAVING A COPY OF THE SETTINGS AT THIS MOMENT
                ReDim revInfo(mystr.Length - 1)
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                'MAKE A COPY IN THE BACKUP FILE
                mybin.Seek(fs_lenght, SeekOrigin.Begin)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length) ' TEXT.LENGTH = STRING LENGTH
                fs_lenght = fs_lenght + revInfo.Length
                completed_types = completed_types & "User Options backed up" & vbCrLf & vbCrLf
                '
            End If
            'MAKE SD TITLES?
            If chkBackup(5).Checked Then ' #5 SD TITLES
                ' SD title banks are DeviceSDBankBeg + 1 to DeviceSDBankBeg + 6; the base bank
                ' itself is not read. Blank banks get no directory entry and no result line.
                For ii = 1 To 6
                    UpdateStatus("saving SD Titles - " & ii.ToString())
                    ' The blank check takes no bank argument, so the bank must be selected and the
                    ' device made ready before it runs.
                    If Not Set_Device_Bank_and_Index(CDbl(MyMillCom.DeviceSDBankBeg) + ii, 0) Then
                        MyMillCom.ErrorString = "Failed setting bank!"
                        fluserCancel = True
                        Exit Sub
                    End If
                    ' MAKE SURE DEVICE IS READY
                    Wait_Device_Ready()
                    ' CHECK FOR A BLANK BANK
                    If Not MyMillCom.Flash_Bank_Status_Blank() Then
                        ' CHECK FOR A COM ERROR
                        If MyMillCom.ErrorFlag Then
                            ' A non-blank status can also come from a comm failure, so ErrorFlag
                            ' is checked before the bank is treated as holding data.
                            MyMillCom.ErrorString = "Failed checking bank!"
                            fluserCancel = True
                            Exit Sub
                        End If
                        ' OTHERWISE SAVE IT
                        mystr = "<D" & ii.ToString() & ">"
                        mystr = mystr & Integer_to_4bytes(fs_lenght)
                        ReDim revInfo(mystr.Length - 1)
                        revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                        ' READ ENTIRE Title Titles - NOT TO BE MIXED WITH SAVED DATA
                        mystr = Read_Bytes(CDbl(MyMillCom.DeviceSDBankBeg) + ii, 0, 65535)
                        If MyMillCom.ErrorFlag Then ' CHECK IF THE UNIT DIDN'T LOSE COMM
                            fluserCancel = True ' DURING THE READING
                            Exit Sub
                        End If '
                        If mystr.Length = 0 Then
                            'SOMETHING WENT WRONG, I SHOULD BE ABLE TO READ ONLY FFs IN A BLANK
                            'AREA, NOT RETURN A NULL VALUE, A ZERO LENGHT STRING.
                            fluserCancel = True
                            Exit Sub
                        End If
                        'Write file now!!!
                        mybin.Seek(bytestoread, SeekOrigin.Begin)
                        mybin.BaseStream.Write(revInfo, 0, revInfo.Length) '
                        bytestoread = bytestoread + revInfo.Length
                        'NOW, SAVING A COPY OF THE SETTINGS AT THIS MOMENT
                        ReDim revInfo(mystr.Length - 1)
                        revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                        'MAKE A COPY IN THE BACKUP FILE
                        mybin.Seek(fs_lenght, SeekOrigin.Begin)
                        mybin.BaseStream.Write(revInfo, 0, revInfo.Length) '
                        fs_lenght = fs_lenght + revInfo.Length
                        completed_types = completed_types & "SD Titles - " & ii.ToString() & " backed up" & vbCrLf & vbCrLf
                    End If
                    'next bank
                Next
            End If
            'READ ANNUAL AND ONE TIME EVENTS
            If chkBackup(6).Checked Then ' READ 7K RECORD
                UpdateStatus("saving Annual and One Time events")
                mystr = "<A>"
                mystr = mystr & Integer_to_4bytes(fs_lenght)
                ReDim revInfo(mystr.Length - 1)
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                ' Only indices 0 to 7167 are read, 7168 bytes, rather than the whole bank.
                mystr = Read_Bytes(MyMillCom.DeviceASchBank, 0, 7167)
                '
                If MyMillCom.ErrorFlag Then ' CHECK IF THE UNIT DIDN'T LOSE COMM
                    fluserCancel = True ' DURING THE READING
                    Exit Sub
                End If '
                If mystr.Length = 0 Then
                    'SOMETHING WENT WRONG, I SHOULD BE ABLE TO READ ONLY FFs IN A BLANK
                    'AREA, NOT RETURN A NULL VALUE, A ZERO LENGHT STRING.
                    fluserCancel = True
                    Exit Sub
                End If
                mybin.Seek(bytestoread, SeekOrigin.Begin)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length) '
                bytestoread = bytestoread + revInfo.Length
                'NOW, SAVING A COPY OF THE SETTINGS AT THIS MOMENT
                ReDim revInfo(mystr.Length - 1)
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                'MAKE A COPY IN THE BACKUP FILE
                mybin.Seek(fs_lenght, SeekOrigin.Begin)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length) '
                fs_lenght = fs_lenght + revInfo.Length
                completed_types = completed_types & "Annual and One Time events backed up" & vbCrLf & vbCrLf
                '
            End If
            'READ USER GROUP 9
            If chkBackup(7).Checked Then ' #7 USER GROUP #9
                UpdateStatus("saving User Group Nine")
                mystr = "<G>"
                mystr = mystr & Integer_to_4bytes(fs_lenght)
                ReDim revInfo(mystr.Length - 1)
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                mystr = Read_Bytes(MyMillCom.DeviceUGrpBank, 0, 65535)
                ' CHECK IF THE UNIT DIDN'T LOSE COMM
                If MyMillCom.ErrorFlag Then
                    fluserCancel = True
                    Exit Sub
                End If
                If mystr.Length = 0 Then
                    fluserCancel = True
                    Exit Sub
                End If
                mybin.Seek(bytestoread, SeekOrigin.Begin)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length)
                bytestoread = bytestoread + revInfo.Length
                'NOW, SAVING A COPY OF THE SETTINGS AT THIS MOMENT
                ReDim revInfo(mystr.Length - 1)
                revInfo = System.Text.Encoding.Default.GetBytes(mystr)
                'MAKE A COPY IN THE BACKUP FILE
                mybin.Seek(fs_lenght, SeekOrigin.Begin)
                mybin.BaseStream.Write(revInfo, 0, revInfo.Length)
                fs_lenght = fs_lenght + revInfo.Length
                completed_types = completed_types & "User Group Nine backed up" & vbCrLf & vbCrLf
            End If
            '
            Wait_Device_Ready()
            ClearStatus()
            '
        Catch myex As Threading.ThreadAbortException
            ' THIS IS FORCED FROM THE CALLER THREAD PROGRAM - 'ABORT' AND NOT 'CANCEL' BUTTON
            MyMillCom.ErrorFlag = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            MyMillCom.ErrorFlag = True
            MyMillCom.ErrorString = ex.Message
        Finally
            flSaving2200 = False
            If Not fs Is Nothing Then fs.Close()
            If Not mybin Is Nothing Then mybin.Close()
            ' SET THE MILL BACK TO NORMAL MODE, ALSO AFTER A CANCEL OR AN ERROR, WHICH STAYS REPORTED
            Dim flError As Boolean = MyMillCom.ErrorFlag
            fluserCancel2 = False
            If flMillSetup = False Then Put_Unit_in_Normal_Mode()
            MyMillCom.ErrorFlag = MyMillCom.ErrorFlag Or flError
            '
            If Not fluserCancel And Not completed_types = "" Then
                ' An exception caught above does not set fluserCancel, so sections finished before
                ' it are still reported and the file is kept and parsed.
                MessageBox.Show(completed_types, "Backup results...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Not fluserCancel Then
                If Not MyMillCom.ErrorFlag Then MessageBox.Show("The parts you have chosen to backup are blank and will not be backed up.  The file will be discarded.", "Nothing to backup...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' With nothing saved, treat the run as cancelled so the empty file is deleted
                ' below.
                fluserCancel = True
            End If
            '
            If fluserCancel Then
                If File.Exists(BackupFilePath) Then
                    Try
                        File.Delete(BackupFilePath)
                    Catch ex As Exception
                    End Try
                End If
            Else
                ' Only a kept file is parsed.
                If File.Exists(BackupFilePath) Then Parse_BackupFile(BackupFilePath)
            End If
            '
            Stop_BackWorker()
        End Try
        '
    End Sub
#End Region

    Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click

        ' MAKE SURE THE PC IS CONNECTED TO THE 2200
        If Not Check_for_Device() Then Exit Sub
        '
        If Me.RadioButton1.Checked Then
            strTask = "Backup Device"
        Else
            strTask = "Restore Device"
        End If
        '
        If Confirm_User_Task(strTask) Then
            ' RESET ERROR FLAG NOT TO GET DUE TO COM ERROR
            MyMillCom.ErrorFlag = False
            ' RESTART PROGRESS BARS (THIS MAY DEPEND ON THE TASK)
            UpdateProgress1(0, True)
            UpdateProgress2(0, True)
            '
            Start_BackWorker()
            If Me.RadioButton1.Checked Then
                UpdateMainStatus("Backing up device...")
                If Get_New_Filename() Then
                    Backup_Device()
                Else
                    ' No file name was chosen, so the backup is not run.
                    fluserStartCancel = True
                End If
            Else
                UpdateMainStatus("Restoring device...")
                If File.Exists(BackupFilePath) Then
                    Restore_Device()
                Else
                    MessageBox.Show("File not found! " & BackupFilePath, "File not found!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "File not found!"
                End If
            End If
        End If
        ' Also reached when the task was not confirmed, no file name was chosen or Backup_Device
        ' returned early.
        Stop_BackWorker()
        '
    End Sub
End Class
