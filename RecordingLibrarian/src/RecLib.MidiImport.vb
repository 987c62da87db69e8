' Imports a MIDI file into the device's record buffer. The user picks a file and is asked whether
' to transpose it. Check_Midi_File validates the file and fills MidiStr (an 8192-character track
' image) and RecLenStr (a two-byte length). When a transpose was requested, or the file's timing
' differs from 120 ticks per quarter and tempo 600000, Convert_Midi_TO_CMS_Format rewrites it
' through the external Midicsv.exe and Csvmidi.exe tools, and the temporary result is checked
' again. Put_Midi_in_Device then writes both strings into device flash through MyMillCom in slave
' mode. Create_Title_Index_Line separately builds a text line of per-letter index numbers from the
' rows of ListView1.
Imports System
Imports LibraryData
Imports System.Threading
Imports Microsoft.Win32
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.ComponentModel
Imports common.Basic
Imports common.SysEx
Imports common.CrossThread

Partial Public Class RecLib
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Put_Midi_in_Device re-enables this timer when it finishes, whether it succeeds or fails.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    ''' <summary>
    ''' Shows the imported file's path; Check_Midi_File resets it to "(no midi file imported)"
    ''' before it replaces MidiStr.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Create_Title_Index_Line reads the first character of each row's second column (SubItems(1)),
    ''' in list order.
    ''' </summary>
    Friend WithEvents ListView1 As ListViewEx.ListViewEx

#End Region

    ''' <summary>
    ''' Device link; failures are recorded in its ErrorFlag and ErrorString, which Import_Midi shows
    ''' to the user when Put_Midi_in_Device returns False.
    ''' </summary>
    Private MyMillCom As MillCom.MILLENNIUMCOM



    ''' <summary>
    ''' Validates a MIDI file and builds MidiStr and RecLenStr from its first track. Returns 0 on
    ''' success; 2 on success when ticks per quarter is not 120 or the first tempo is not 600000; 1
    ''' for a bad header, a format other than 0, a bad track header, no tempo before the first
    ''' note-on, or an image over 8192; 54 when no note-on follows the tempo; 55 on any exception.
    ''' Every failure path shows its own message box.
    ''' </summary>
    Private Function Check_Midi_File(ByVal MidFile As String) As Integer
        Dim strm As FileStream = Nothing
        Dim reader As BinaryReader = Nothing

        Try
            Dim tempLong As Integer
            Dim tempInt As Integer
            Dim tempInt2 As Integer
            Dim tempInt3 As Integer
            Dim tempBool As Boolean
            Dim iMidFileName As String
            Dim flFoundEnd As Boolean
            Dim flTranspose As Boolean
            Dim flTempoChange As Boolean
            Dim CurPos As Integer
            Dim RawDataSize As Integer
            Dim TrackDataSize As Integer
            Dim UnitTempo As Integer
            Dim FileTempo As Object
            Dim DwordData As Integer
            Dim ByteData As Integer
            Dim Copybyte As Integer
            Dim MidTrk As String
            Dim MidData() As Byte

            strTask = "Import Midi File into Buffer"
            CheckBox1.Enabled = False
            Button5.Enabled = False
            Start_BackWorker()

            Dim ByteArray(0 To 1) As Byte
            Dim strFiledata As String
            strFiledata = Nothing
            iMidFileName = MidFile
            DwordData = 0
            tempLong = 0
            tempInt = 0
            tempInt2 = 0
            MidTrk = Nothing
            ByteData = 0
            Copybyte = 0
            CurPos = 0
            RawDataSize = 0
            UnitTempo = 0
            TrackDataSize = 0
            FileTempo = 0
            tempInt3 = 0
            tempBool = False
            flFoundEnd = False
            flTranspose = False
            flTempoChange = False

            ' The whole file is read at once; filedata is indexed as bytes, while strFiledata is
            ' used for Substring comparisons and copies at the same offsets.
            strm = New System.IO.FileStream(iMidFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            reader = New BinaryReader(strm)
            Dim filedata() As Byte = reader.ReadBytes(CInt(strm.Length))
            strFiledata = System.Text.Encoding.Default.GetString(filedata)

            ' MIDI files begin with the ASCII chunk tag "MThd"; anything else is rejected before
            ' any further offsets are read.
            If (strFiledata.Substring(CurPos, 4) <> "MThd") Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "invalid midi header"
                Dim dlgWarn As DialogResult = MessageBox.Show("Invalid midi header!", "Error importing midi file...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Check_Midi_File = 1
                Exit Function
            End If

            '==========================================================
            ' get header data
            '==========================================================
            ' get header length
            CurPos = 4
            ' The header chunk length is a 4-byte big-endian value at offset 4. For example, bytes
            ' 00 00 00 06 give (0<<24)|(0<<16)|(0<<8)|6 = 6.
            ReDim MidData(0 To 3)
            MidData(0) = filedata(CurPos)
            MidData(1) = filedata(CurPos + 1)
            MidData(2) = filedata(CurPos + 2)
            MidData(3) = filedata(CurPos + 3)
            tempInt2 = MidData(0)
            tempInt2 = tempInt2 << 24
            tempInt = tempInt2
            tempInt2 = MidData(1)
            tempInt2 = tempInt2 << 16
            tempInt = tempInt Or tempInt2
            tempInt2 = MidData(2)
            tempInt2 = tempInt2 << 8
            tempInt = tempInt Or tempInt2
            tempInt2 = MidData(3)
            tempInt = tempInt Or tempInt2
            CurPos += 4
            RawDataSize = tempInt

            ' get format type
            ReDim MidData(0 To (RawDataSize - 1))
            ' Copies the header body of RawDataSize bytes. Its first three 16-bit big-endian
            ' fields are the format, the track count and the ticks per quarter.
            MidTrk = strFiledata.Substring(CurPos, RawDataSize)
            MidData = System.Text.Encoding.Default.GetBytes(MidTrk)
            tempInt2 = MidData(0)
            tempInt2 = tempInt2 << 8
            tempInt = tempInt2
            tempInt2 = MidData(1)
            tempInt = tempInt Or tempInt2
            tempLong = tempInt
            ' Only format 0, a single track, is accepted, because only the first MTrk chunk is
            ' read below.
            If (tempLong <> 0) Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "invalid midi format type"
                Dim dlgWarn As DialogResult = MessageBox.Show("Invalid midi format type!", "Error importing midi file...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Check_Midi_File = 1
                Exit Function
            End If

            ' get number of tracks
            tempInt2 = MidData(2)
            ' The track count is read into tempInt3 but not used to limit which track is read.
            tempInt2 = tempInt2 << 8
            tempInt = tempInt2
            tempInt2 = MidData(3)
            tempInt = tempInt Or tempInt2
            tempInt3 = tempInt

            ' get ticks per quarter
            tempInt2 = MidData(4)
            ' Ticks per quarter: for example, bytes 01 E0 give 480. Any value but 120 sets
            ' flTranspose, so the function returns 2 instead of 0.
            tempInt2 = tempInt2 << 8
            tempInt = tempInt2
            tempInt2 = MidData(5)
            tempInt = tempInt Or tempInt2
            UnitTempo = tempInt
            If (UnitTempo <> 120) Then
                flTranspose = True
            End If
            ' Skips the whole header body by its declared length, so a header longer than 6 bytes
            ' is still stepped over correctly.
            CurPos += RawDataSize

            '==========================================================
            ' get track data
            '==========================================================
            ' check track header
            If (strFiledata.Substring(CurPos, 4) <> "MTrk") Then
                ' Only the first track chunk, right after the header, is examined.
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "invalid midi track header"
                Dim dlgWarn As DialogResult = MessageBox.Show("Invalid midi track header!", "Error importing midi file...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Check_Midi_File = 1
                Exit Function
            End If
            CurPos += 4

            ' get track length
            ReDim MidData(0 To 3)
            ' The track length is decoded big-endian like the header length. TrackDataSize is not
            ' used later; the copied length is found by scanning for end-of-track instead.
            MidData(0) = filedata(CurPos)
            MidData(1) = filedata(CurPos + 1)
            MidData(2) = filedata(CurPos + 2)
            MidData(3) = filedata(CurPos + 3)
            tempInt2 = MidData(0)
            tempInt2 = tempInt2 << 24
            tempInt = tempInt2
            tempInt2 = MidData(1)
            tempInt2 = tempInt2 << 16
            tempInt = tempInt Or tempInt2
            tempInt2 = MidData(2)
            tempInt2 = tempInt2 << 8
            tempInt = tempInt Or tempInt2
            tempInt2 = MidData(3)
            tempInt = tempInt Or tempInt2
            TrackDataSize = tempInt
            CurPos += 4

            '==========================================================
            ' extract track data
            '==========================================================
            ' find tempo in header
            Do Until tempBool
                ' The scan goes byte by byte without parsing delta times. Reaching a byte for
                ' which MaskChar gives &H90 before a tempo event means there is no leading tempo,
                ' and the import fails with 1.
                If (MaskChar(filedata(CurPos)) = &H90) Then
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "no tempo found in header"
                    Dim dlgWarn As DialogResult = MessageBox.Show("No tempo found in midi header!", "Error importing midi file...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Check_Midi_File = 1
                    Exit Function
                End If
                ' FF 51 03 is the Set Tempo meta event, followed by three big-endian bytes of
                ' microseconds per quarter. For example, 09 27 C0 gives 9*65536 + 39*256 + 192 =
                ' 600000.
                If (filedata(CurPos) = &HFF) Then
                    CurPos += 1
                    If (filedata(CurPos) = &H51) Then
                        CurPos += 1
                        If (filedata(CurPos) = &H3) Then
                            tempInt = 0
                            CurPos += 1
                            MidData(0) = filedata(CurPos)
                            CurPos += 1
                            MidData(1) = filedata(CurPos)
                            CurPos += 1
                            MidData(2) = filedata(CurPos)
                            tempInt2 = MidData(0)
                            tempInt2 = tempInt2 << 16
                            tempInt = tempInt Or tempInt2
                            tempInt2 = MidData(1)
                            tempInt2 = tempInt2 << 8
                            tempInt = tempInt Or tempInt2
                            tempInt2 = MidData(2)
                            tempInt = tempInt Or tempInt2
                            FileTempo = tempInt
                            ' A first tempo other than 600000 sets flTempoChange, so the function
                            ' returns 2 instead of 0.
                            If (FileTempo <> 600000) Then
                                flTempoChange = True
                            End If
                            tempBool = True
                        End If
                    End If
                End If
                ' Also steps past the last tempo byte once a tempo is found, so the note-on search
                ' starts just after the tempo event.
                CurPos += 1
            Loop
            ' tempBool is reused as the done flag for the end-of-track scan below, so it must be
            ' reset here.
            tempBool = False

            ' find note on
            Do Until (MaskChar(filedata(CurPos)) = &H90)
                ' The copy starts at the first byte for which MaskChar gives &H90. Bytes between
                ' the tempo event and that status byte, including its delta time, are left out of
                ' the image.
                CurPos += 1
                If (CurPos >= filedata.Length) Then
                    Dim dlgWarn As DialogResult = MessageBox.Show("No note on found!", "Error importing midi file...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Check_Midi_File = 54
                    Exit Function
                End If
            Loop

            ' extract track data
            Dim LocalIdx As Integer = CurPos
            ' LocalLen counts bytes from CurPos up to and including the FF 2F end-of-track bytes.
            ' The extra increment at the match counts the 2F, so the 00 length byte after it is
            ' not copied.
            Dim LocalLen As Object
            LocalLen = 0

            ' find track data length
            Do Until (tempBool)
                LocalLen += 1
                If (filedata(LocalIdx) = &HFF) Then
                    If (filedata(LocalIdx + 1) = &H2F) Then
                        LocalLen += 1
                        tempBool = True
                    End If
                End If
                LocalIdx += 1
            Loop

            ' extract track data
            Dim LocalData1 As String
            Dim LocalData2 As String
            ' LocalLen is Object, so it is converted to Integer for Substring at run time.
            LocalData1 = strFiledata.Substring(CurPos, LocalLen)
            ' Four fixed bytes (&H90, &H78, 0, 30) are placed in front of the copied events, so
            ' the length check and RecLenStr include these 4 bytes.
            ReDim MidData(0 To 3)
            MidData(0) = &H90 'midi note on
            MidData(1) = &H78 'midi note
            MidData(2) = 0
            MidData(3) = 30 ' length
            LocalData2 = System.Text.Encoding.Default.GetString(MidData)
            LocalData1 = LocalData2 & LocalData1

            ' 8192 is the &H2000 bytes that Put_Midi_in_Device writes, so a larger image cannot
            ' fit in the buffer.
            If (LocalData1.Length > 8192) Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "file length too long to import"
                Dim dlgWarn As DialogResult = MessageBox.Show("Invalid midi file length!  File length must be less than 8189 bytes!" & vbCrLf & vbCrLf & "The length of this track is: " & LocalData1.Length.ToString(), "Error importing midi file...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Check_Midi_File = 1
                Exit Function
            End If

            ' 1/4 clear midi str
            MidiStr = Nothing
            ' MidiStr and the label are cleared before the new image is built. A failure after
            ' this point leaves MidiStr empty, and Put_Midi_in_Device then refuses to write.
            Label2.Text = "(no midi file imported)"

            ' 2/4 get file size into rec len str
            tempInt = (LocalData1.Length)
            ByteArray(0) = &H0
            ByteArray(1) = &H0
            ' RecLenStr holds the unpadded image length (copied bytes + 4) as two characters from
            ' HByte and LByte. Put_Midi_in_Device writes it at flash index &H4028.
            ByteArray(0) = HByte(tempInt)
            ByteArray(1) = LByte(tempInt)
            RecLenStr = System.Text.Encoding.Default.GetString(ByteArray)

            ' 3/4 get midi str and adjust front porch
            MidData = Nothing
            MidData = System.Text.Encoding.Default.GetBytes(LocalData1)
            ' Pads the image with zero bytes to exactly 8192. For example, a 1004-byte image gets
            ' 7188 zeros, so Put_Midi_in_Device can always take 32 blocks of 256 characters.
            ReDim Preserve MidData(8192 - 1)
            LocalData1 = System.Text.Encoding.Default.GetString(MidData)

            MidiStr = LocalData1

            ' 4/4 show warning for misplaced tempo markers
            If flTranspose Or flTempoChange Then
                ' A result of 2 is still a complete import, but Import_Midi treats it as a signal
                ' to convert the file before writing.
                Check_Midi_File = 2
            Else
                Check_Midi_File = 0
            End If

        Catch ex As Exception
            Dim dlgexp As DialogResult = MessageBox.Show("Importing midi file failed! Exception: " & ex.Message, "Importing midi file failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 55
        Finally
            ' The stream and reader are closed on every path, including the early Exit Function
            ' returns.
            If Not strm Is Nothing Then
                strm.Close()
            End If
            If Not reader Is Nothing Then
                reader.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Runs the full import: the transpose prompt, the check, an optional conversion and recheck, a
    ''' confirmation, and the device write. Returns False only when an exception escapes; a refused
    ''' or failed import still returns True. CheckBox1 and Button5 are disabled for the whole run
    ''' and re-enabled in Finally.
    ''' </summary>
    Private Function Import_Midi(ByVal MidFile As String) As Boolean

        Try
            Dim CheckInt As Integer
            Dim iTranspose As Integer

            strTask = "Import Midi File into Buffer"
            CheckBox1.Enabled = False
            Button5.Enabled = False
            Start_BackWorker()

            ' check midi file
            CheckInt = 0
            iTranspose = 0

            ' check & prompt to convert midi file
            Dim StartTranspose As New MidiVars
            ' Answering Yes in MidiVars takes the semitone offset from My.Settings.MidiTranspose;
            ' any other answer leaves the offset at 0.
            Dim result As DialogResult = StartTranspose.ShowDialog(Me)
            If result = DialogResult.Yes Then
                iTranspose = My.Settings.MidiTranspose
            End If

            CheckInt = Check_Midi_File(MidFile)
            ' AndAlso short-circuits, so the external conversion runs only when the first check
            ' passed (0 or 2) and there is a transpose to apply or the timing needs normalising
            ' (2). A plain file with result 0 and no transpose is used as it is.
            If ((CheckInt = 0) Or (CheckInt = 2)) AndAlso ((iTranspose <> 0) Or (CheckInt = 2)) AndAlso Convert_Midi_TO_CMS_Format(MidFile, iTranspose) Then
                ' convert midi file
                Dim sFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
                sFolder = sFolder & "\MillSuite\"
                Dim sTempMidifile As String = sFolder & "tempMidifile.MID"

                ' rerun check & prompt
                CheckInt = Check_Midi_File(sTempMidifile)
            End If

            ' Only a final result of 0 reaches the device. A 2 that remains after a failed or
            ' skipped conversion, or after a recheck of the converted file, ends the import
            ' without writing.
            If CheckInt = 0 Then
                Dim dlgWarn As DialogResult = MessageBox.Show("Importing midi file will overwrite the record buffer in the device." & vbCrLf & vbCrLf & "Do you want to continue?", "Import midi file into record buffer...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If dlgWarn = DialogResult.Yes Then
                    ' The label shows the file the user chose, even when MidiStr was built from
                    ' the converted temporary file.
                    Label2.Text = MidFile
                    ' Put_Midi_in_Device uses MidiStr and RecLenStr from the most recent
                    ' Check_Midi_File call, so the recheck above must run first.
                    If Put_Midi_in_Device() = False Then
                        Dim dlgexp As DialogResult = MessageBox.Show("Failed to import midi file! Error: " & MyMillCom.ErrorString, "Failed to import midi file!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        UpdateMainStatus("Failed to import midi file...")
                    Else
                        UpdateMainStatus("Midi file imported to record buffer...")
                    End If
                End If
            End If

            ' finish
            Return True

        Catch ex As Exception
            Return False
        Finally
            ' Stop_BackWorker pairs with the Start_BackWorker call in this method and runs on
            ' every exit path.
            Stop_BackWorker()
            CheckBox1.Enabled = True
            Button5.Enabled = True
        End Try
    End Function
    ''' <summary>
    ''' The dialog's own result is the only check; a canceled dialog imports nothing, and
    ''' Import_Midi's return value is ignored.
    ''' </summary>
    Private Sub ImportMidi0ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportMidi0ToolStripMenuItem.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "Midi Files (*.mid)|*.mid"
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then Import_Midi(OpenFileDialog1.FileName)
    End Sub
    ''' <summary>
    ''' Normalises a MIDI file through Midicsv.exe and Csvmidi.exe. The CSV is rewritten to 120
    ''' ticks per quarter and a single tempo of 600000, event times are rescaled, note numbers are
    ''' shifted by Transpose, and note-offs become zero-velocity note-ons. Returns True only when
    ''' tempMidifile.MID exists under CommonApplicationData\MillSuite after the run.
    ''' </summary>
    Private Function Convert_Midi_TO_CMS_Format(ByVal MidFile As String, ByVal Transpose As Integer) As Boolean

        ' The target ticks per quarter; every rescaled time is first converted to a 120-tick grid.
        Const CurTempo As Integer = 120
        Dim MidPath As String = ExtractPath(MidFile)
        Dim sFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
        sFolder = sFolder & "\MillSuite\"
        Dim sTempCSVfile As String = sFolder & "temp.csv"
        Dim sTempCSVModifiedfile As String = sFolder & "tempModified.csv"
        Dim myProcess As New System.Diagnostics.Process
        Dim sTempMidifile As String = sFolder & "tempMidifile.MID"
        ' Used as the tempo scale until the CSV's first Tempo line replaces it, so events before
        ' any tempo line are scaled by 605000/605000 = 1.
        Dim UnitTempo As Integer = 605000 ' from bpm -> 99
        Dim TicksPerQ As Integer = 120
        Dim CheckTempo As Integer
        Dim flTranspose As Boolean

        ' use midicsv.exe & csvmidi.exe apps
        If (My.Computer.FileSystem.FileExists("Midicsv.exe") And My.Computer.FileSystem.FileExists("Csvmidi.exe")) Then
            ' Old temporary files are deleted first so the FileExists checks below reflect only
            ' this run's output.
            If My.Computer.FileSystem.FileExists(sTempCSVfile) Then
                System.IO.File.Delete(sTempCSVfile)
            End If
            If My.Computer.FileSystem.FileExists(sTempCSVModifiedfile) Then
                System.IO.File.Delete(sTempCSVModifiedfile)
            End If
            If My.Computer.FileSystem.FileExists(sTempMidifile) Then
                System.IO.File.Delete(sTempMidifile)
            End If

            Try
                ' Both tools are found by bare file name, matching the FileExists checks on the
                ' current directory; paths are quoted so names with spaces survive.
                myProcess.StartInfo.FileName = "Midicsv.exe"
                myProcess.StartInfo.Arguments = """" & MidFile & """ """ & sTempCSVfile & """"
                myProcess.Start()
                ' Busy-waits until the tool exits; an exception from Start is swallowed, and the
                ' CSV existence check below then decides the outcome.
                Do
                Loop Until myProcess.HasExited
            Catch ex As Exception
            End Try
            Thread.Sleep(2000)

            If My.Computer.FileSystem.FileExists(sTempCSVfile) Then
                Dim sCurArray() As String
                Dim sNewArray() As String
                Dim arrLog() As String
                Dim iCurLine As Integer
                Dim iNewLine As Integer
                Dim bFound As Boolean
                Dim bTempoFound As Boolean
                Dim TickMovedPerNoteOff As Integer
                Dim FileTempo As Object

                ' Each CSV record is "track, time, type, ..." with a space after each comma. The
                ' type comparisons therefore include the leading space, and numeric fields are
                ' trimmed before CInt.
                sCurArray = System.IO.File.ReadAllLines(sTempCSVfile)
                Erase sNewArray
                iCurLine = 0
                iNewLine = 0
                bTempoFound = False
                flTranspose = False
                TickMovedPerNoteOff = 0
                For Each line As String In sCurArray
                    ' Lines with fewer than three fields, and Program_c and Control_c records, are
                    ' never added to sNewArray, so they are dropped from the output.
                    arrLog = line.Split(",")
                    bFound = False
                    Try
                        If (arrLog.Length > 2) Then
                            If ((arrLog(2) <> " Program_c") And (arrLog(2) <> " Control_c")) Then
                                If (arrLog(2) = " Header") Then
                                    ' Field 5 of the Header record is the division (ticks per
                                    ' quarter). It is remembered for rescaling and replaced with
                                    ' 120.
                                    TicksPerQ = CInt(arrLog(5).Trim)
                                    arrLog(5) = " 120"
                                    line = Join(arrLog, ",")
                                ElseIf (arrLog(2) = " Tempo") Then
                                    ' The first Tempo record is kept but set to 600000, and its
                                    ' old value becomes the scale for the events that follow.
                                    If (bTempoFound = False) Then
                                        bTempoFound = True
                                        UnitTempo = CInt(arrLog(3).Trim)
                                        arrLog(3) = " 600000"
                                        line = Join(arrLog, ",")
                                    Else
                                        ' FileTempo keeps the previous tempo for the offset
                                        ' calculation, while UnitTempo takes the new one, which
                                        ' scales every later event.
                                        FileTempo = UnitTempo
                                        UnitTempo = CInt(arrLog(3).Trim)
                                        arrLog(3) = " 600000"
                                        Dim TempLong As Integer
                                        Dim TempLong2 As Integer
                                        Dim FileTempoLong As Long
                                        Dim FileTicks As Integer
                                        Dim FileTickRemainder As Integer
                                        Dim TickAdder As Long
                                        Dim AdderTemp As Integer

                                        ' Time is split into whole quarters plus a remainder in
                                        ' source ticks, and the remainder is converted to the 120
                                        ' grid. For example, with TicksPerQ 480, time 1000 gives 2
                                        ' quarters and remainder 40, so FileTicks = 120*40/480 =
                                        ' 10 and the base is 120*2 + 10 = 250.
                                        TempLong = CInt(arrLog(1).Trim)
                                        TempLong2 = CInt(arrLog(1).Trim)
                                        FileTicks = 0
                                        FileTickRemainder = 0

                                        ' Events at time 0 are left at 0 and get no offset, so
                                        ' header-time events keep their place.
                                        If (TempLong <> 0) Then
                                            TempLong = Math.Floor(TempLong / TicksPerQ)
                                            FileTickRemainder = TempLong2 Mod TicksPerQ
                                            FileTicks = ((CurTempo * FileTickRemainder) / TicksPerQ)

                                            ' A later tempo change: the same position is scaled
                                            ' with the new tempo and with the previous one, and
                                            ' the previous less the new is added to the running
                                            ' offset, so that the events before and after the
                                            ' change stay in step. Example: a base of 250 gives
                                            ' 207 at 500000 and 250 at 605000, so a change from
                                            ' 500000 to 605000 takes 43 off TickMovedPerNoteOff.
                                            TickAdder = ((CurTempo * TempLong) + (FileTicks)) * (UnitTempo / 605000)
                                            FileTempoLong = ((CurTempo * TempLong) + (FileTicks)) * (FileTempo / 605000)
                                            AdderTemp = TickMovedPerNoteOff
                                            TickMovedPerNoteOff = FileTempoLong - TickAdder
                                            TickMovedPerNoteOff = TickMovedPerNoteOff + AdderTemp
                                            TickAdder = TickAdder + TickMovedPerNoteOff
                                            arrLog(1) = TickAdder
                                        End If

                                        ' Later Tempo records are rescaled but marked bFound, so
                                        ' they are left out of the output; only the first,
                                        ' rewritten tempo remains.
                                        bFound = True
                                        line = Join(arrLog, ",")
                                    End If
                                ElseIf (arrLog(2) = " Note_off_c") Then
                                    ' A note-off becomes a note-on with velocity 0 (field 5) and
                                    ' gets the same transpose, so each note's end uses the same
                                    ' event type as its start.
                                    arrLog(2) = " Note_on_c"
                                    Dim MyTempInt As Integer
                                    MyTempInt = CInt(arrLog(4).Trim)
                                    MyTempInt = MyTempInt + Transpose
                                    arrLog(4) = MyTempInt
                                    arrLog(5) = 0

                                    Dim TempLong As Integer
                                    Dim TempLong2 As Integer
                                    Dim FileTicks As Integer
                                    Dim FileTickRemainder As Integer
                                    Dim CrossOverTicks As Long

                                    TempLong = CInt(arrLog(1).Trim)
                                    TempLong2 = CInt(arrLog(1).Trim)
                                    FileTicks = 0
                                    FileTickRemainder = 0

                                    If (TempLong <> 0) Then
                                        TempLong = Math.Floor(TempLong / TicksPerQ)
                                        FileTickRemainder = TempLong2 Mod TicksPerQ
                                        FileTicks = ((CurTempo * FileTickRemainder) / TicksPerQ)

                                        ' The base time is scaled by the current UnitTempo/605000
                                        ' and then shifted by the offset built up from earlier
                                        ' tempo changes. For example, a base of 250 at tempo
                                        ' 605000 with an offset of -43 gives 207.
                                        CrossOverTicks = ((CurTempo * TempLong) + (FileTicks)) * (UnitTempo / 605000)
                                        CrossOverTicks = CrossOverTicks
                                        CrossOverTicks = CrossOverTicks + TickMovedPerNoteOff


                                        arrLog(1) = CrossOverTicks
                                    End If

                                    line = Join(arrLog, ",")
                                ElseIf (arrLog(2) = " Note_on_c") Then
                                    ' This flag marks that a note-on has been seen. From then on,
                                    ' unrecognised record types are dropped by the Else branch
                                    ' below.
                                    flTranspose = True
                                    Dim MyTempInt As Integer
                                    MyTempInt = CInt(arrLog(4).Trim)
                                    MyTempInt = MyTempInt + Transpose
                                    arrLog(4) = MyTempInt

                                    Dim TempLong As Integer
                                    Dim TempLong2 As Integer
                                    Dim FileTicks As Integer
                                    Dim FileTickRemainder As Integer
                                    Dim CrossOverTicks As Long

                                    TempLong = CInt(arrLog(1).Trim)
                                    TempLong2 = CInt(arrLog(1).Trim)
                                    FileTicks = 0
                                    FileTickRemainder = 0

                                    If (TempLong <> 0) Then
                                        TempLong = Math.Floor(TempLong / TicksPerQ)
                                        FileTickRemainder = TempLong2 Mod TicksPerQ
                                        FileTicks = ((CurTempo * FileTickRemainder) / TicksPerQ)

                                        ' Same rescaling as for note-offs, so a note's start and
                                        ' end move together and its length follows the tempo
                                        ' scale.
                                        CrossOverTicks = ((CurTempo * TempLong) + (FileTicks)) * (UnitTempo / 605000)
                                        CrossOverTicks = CrossOverTicks
                                        CrossOverTicks = CrossOverTicks + TickMovedPerNoteOff

                                        arrLog(1) = CrossOverTicks
                                    End If

                                    line = Join(arrLog, ",")
                                ElseIf (arrLog(2) = " Time_signature") Then
                                    Dim TempLong As Integer
                                    Dim TempLong2 As Integer
                                    Dim FileTicks As Integer
                                    Dim FileTickRemainder As Integer
                                    Dim CrossOverTicks As Long

                                    TempLong = CInt(arrLog(1).Trim)
                                    TempLong2 = CInt(arrLog(1).Trim)
                                    FileTicks = 0
                                    FileTickRemainder = 0

                                    If (TempLong <> 0) Then
                                        TempLong = Math.Floor(TempLong / TicksPerQ)
                                        FileTickRemainder = TempLong2 Mod TicksPerQ
                                        FileTicks = ((CurTempo * FileTickRemainder) / TicksPerQ)

                                        CrossOverTicks = ((CurTempo * TempLong) + (FileTicks)) * (UnitTempo / 605000)
                                        CrossOverTicks = CrossOverTicks
                                        CrossOverTicks = CrossOverTicks + TickMovedPerNoteOff

                                        arrLog(1) = CrossOverTicks
                                    End If

                                    ' Time_signature records are rescaled but marked bFound, so
                                    ' they never reach the output.
                                    bFound = True
                                    line = Join(arrLog, ",")
                                ElseIf (arrLog(2) = " End_track") Then
                                    Dim TempLong As Integer
                                    Dim TempLong2 As Integer
                                    Dim FileTicks As Integer
                                    Dim FileTickRemainder As Integer
                                    Dim CrossOverTicks As Long

                                    TempLong = CInt(arrLog(1).Trim)
                                    TempLong2 = CInt(arrLog(1).Trim)
                                    FileTicks = 0
                                    FileTickRemainder = 0

                                    If (TempLong <> 0) Then
                                        TempLong = Math.Floor(TempLong / TicksPerQ)
                                        FileTickRemainder = TempLong2 Mod TicksPerQ
                                        FileTicks = ((CurTempo * FileTickRemainder) / TicksPerQ)

                                        ' End_track is rescaled like the notes and kept, so the
                                        ' track ends after its last rescaled event.
                                        CrossOverTicks = ((CurTempo * TempLong) + (FileTicks)) * (UnitTempo / 605000)
                                        CrossOverTicks = CrossOverTicks
                                        CrossOverTicks = CrossOverTicks + TickMovedPerNoteOff

                                        arrLog(1) = CrossOverTicks
                                    End If

                                    line = Join(arrLog, ",")
                                ElseIf (arrLog(2) = " End_of_file") Then
                                    ' End_of_file is copied unchanged; it has no time to rescale.
                                    line = Join(arrLog, ",")
                                Else
                                    ' Record types not handled above are kept only while no
                                    ' note-on has been seen.
                                    If (flTranspose) Then
                                        bFound = True
                                    End If
                                End If
                                ' sNewArray grows by one for each kept line, so output order
                                ' follows input order.
                                If Not bFound Then
                                    ReDim Preserve sNewArray(iNewLine)
                                    sNewArray(iNewLine) = line
                                    iNewLine += 1
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' Any parse failure in a record (for example, a non-numeric field for
                        ' CInt) skips that line, because the append above is inside the Try.
                        Dim i As Integer = 0
                    End Try
                Next
                ' The rewritten CSV must exist before Csvmidi.exe runs.
                System.IO.File.WriteAllLines(sTempCSVModifiedfile, sNewArray)

                If My.Computer.FileSystem.FileExists(sTempCSVModifiedfile) Then
                    Try
                        myProcess.StartInfo.FileName = "Csvmidi.exe"
                        myProcess.StartInfo.Arguments = """" & sTempCSVModifiedfile & """ """ & sTempMidifile & """"
                        ' Converts the rewritten CSV into tempMidifile.MID, which Import_Midi then
                        ' checks again.
                        myProcess.Start()
                        Do
                        Loop Until myProcess.HasExited
                    Catch ex As Exception
                        Dim i As Integer = 0
                    End Try
                End If
                Thread.Sleep(2000)

                ' Success is judged only by the output file existing, not by the tool's exit code.
                If My.Computer.FileSystem.FileExists(sTempMidifile) Then
                    ' use midi file passed
                    myProcess.Dispose()
                    Convert_Midi_TO_CMS_Format = True
                    Exit Function
                End If

            Else
                Dim CheckCheck As Integer = 0
            End If

        Else
            MsgBox("Cannot convert midi file!" & vbCr & vbCr & "Applications missing!", MsgBoxStyle.Information, "failed converting midi file...")
        End If

        myProcess.Dispose()
        CheckTempo = 0
        Return False
    End Function
    ''' <summary>
    ''' Writes MidiStr and RecLenStr into device flash. The device is brought to Normal/Ready and
    ''' then put into slave mode; 8192 bytes are written from index &amp;H2000 of bank &amp;HFF in
    ''' 256-byte blocks, then RecLenStr at index &amp;H4028. Every failure after slave mode is
    ''' entered puts the unit back in normal mode before returning False with ErrorString set.
    ''' </summary>
    Private Function Put_Midi_in_Device() As Boolean

        Try
            Dim CurPointer As Integer
            Dim BytesToRead As Integer
            Dim CurFF As String
            Dim CurFFLen As Integer
            Dim CurIdx As Integer
            Dim FFArray() As Byte

            CurPointer = 0
            BytesToRead = 0
            CurFF = Nothing
            CurFFLen = 0
            FFArray = Nothing
            CurIdx = 0
            ' flHaltDisplay is held True for the whole transfer and cleared in Finally on every
            ' path.
            flHaltDisplay = True

            Get_Display()
            ' Check_Midi_File clears MidiStr on failure, so this stops a write when no valid image
            ' was built.
            If (MidiStr = Nothing) Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "no midi file imported"
                Return False
            End If

            MyMillCom.Set_Device_Status()
            ' Outside slave mode, the current selection is canceled twice and the loop polls until
            ' the device reports Normal and Ready. An ErrorFlag set by MyMillCom ends the wait,
            ' and DoEvents keeps the form responsive while polling.
            If (MyMillCom.DeviceMode <> "Slave") Then
                MyMillCom.Cancel_Selection()
                MyMillCom.Cancel_Selection()
                MyMillCom.Set_Device_Status()
                Do Until ((MyMillCom.DeviceMode = "Normal") And (MyMillCom.DeviceStatus = "Ready")) Or MyMillCom.ErrorFlag
                    My.Application.DoEvents()
                    MyMillCom.Set_Device_Status()
                    UpdateStatus("Waiting till ready...")
                Loop
                MyMillCom.Set_Device_Status()

                Do Until ((MyMillCom.DeviceMode = "Normal") And (MyMillCom.DeviceStatus = "Ready")) Or MyMillCom.ErrorFlag
                    My.Application.DoEvents()
                    MyMillCom.Set_Device_Status()
                    UpdateStatus("Waiting till ready...")
                Loop
            End If

            ' If entering slave mode fails, the method returns without calling
            ' Put_Unit_in_Normal_Mode.
            If MyMillCom.Put_Unit_in_Slave_Mode(False, True) = False Then
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed putting device into slave mode"
                Return False
            End If

            Get_Display()
            ' Bank &HFF and index &H2000 select where the record buffer starts; both must succeed
            ' before any block is written.
            If MyMillCom.Set_Flash_Bank(&HFF) = False Then
                Put_Unit_in_Normal_Mode()
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed setting bank"
                Return False
            End If

            If MyMillCom.Set_Flash_Bank_Index(&H2000) = False Then
                Put_Unit_in_Normal_Mode()
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed setting index"
                Return False
            End If

            CurPointer = 0
            ' Always writes &H2000 = 8192 bytes whatever the track length, as 32 blocks of 256.
            ' This relies on the padding in Check_Midi_File, which makes MidiStr long enough for
            ' every Substring.
            Do Until CurPointer >= &H2000
                My.Application.DoEvents()
                BytesToRead = &H2000 - CurPointer
                If (BytesToRead > 256) Then
                    BytesToRead = 256
                End If
                CurFF = MidiStr.Substring(CurPointer, BytesToRead)
                If MyMillCom.Write_Block_to_Device(CurFF) = False Then
                    Put_Unit_in_Normal_Mode()
                    MyMillCom.ErrorFlag = True
                    MyMillCom.ErrorString = "failed writing block"
                    Return False
                End If
                CurPointer += BytesToRead
                ' Progress is the share of the 8192 bytes written so far; for example, after the
                ' first block it is 256/8192*100 = 3.125.
                UpdateProgress1((Math.Abs(CurPointer / &H2000) * 100), True)
            Loop

            ' The length record goes to a separate index after the buffer, so the device knows how
            ' much of the padded 8192 bytes is real data.
            If MyMillCom.Set_Flash_Bank_Index(&H4028) = False Then
                Put_Unit_in_Normal_Mode()
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed setting index"
                Return False
            End If

            If MyMillCom.Write_Block_to_Device(RecLenStr) = False Then
                Put_Unit_in_Normal_Mode()
                MyMillCom.ErrorFlag = True
                MyMillCom.ErrorString = "failed writing block"
                Return False
            End If

            ' The unit is returned to normal mode only after both writes succeed.
            Put_Unit_in_Normal_Mode()
            Return True

        Catch ex As Exception
            Dim dlgexp As DialogResult = MessageBox.Show("Importing midi file failed! Exception: " & ex.Message, "Importing midi file failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Timer1 is re-enabled even after a failure or exception.
            flHaltDisplay = False
            Timer1.Enabled = True
        End Try
    End Function
    ''' <summary>
    ''' Builds a title index line. It starts with the item count plus 3, then one number per letter
    ''' position, beginning at "B" and stopping before "Z". Each number is the 3-based list position
    ''' of the first title whose initial reaches that letter, or 0 when no title reaches it. It ends
    ''' with 24 zeros and a CRLF; a CRLF is also inserted whenever the letter counter reaches "O".
    ''' </summary>
    Private Function Create_Title_Index_Line() As String

        ' vars
        Dim OutString As String = ""
        ' TestLet is the next letter position still waiting for a number; it only moves forward,
        ' so ListView1 rows are expected in ascending order by the second column.
        Dim TestLet As String = "B"
        Dim CurLet As String
        Dim CurNum As Integer = 0

        ' put cnt for total number of titles
        OutString = Change_DEC_to_STR(ListView1.Items.Count + 3)


        ' run thru indexes
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' Only the first character of the second column decides the letter; a row whose
            ' initial is below TestLet, or "Z" and beyond, adds nothing.
            CurLet = ListView1.Items(i).SubItems(1).Text.Substring(0, 1)
            If ((CurLet >= TestLet) And (CurLet < "Z")) Then
                ' Rows are numbered from 3, matching the +3 added to the total count, so row 0 is
                ' written as 3.
                CurNum = i + 3
                OutString = OutString & Change_DEC_to_STR(CurNum)
                TestLet = Inc_Cur_Letter(TestLet)
                ' Checked after each advance, so the line break falls right after the number for
                ' the position before "O".
                If (TestLet = "O") Then
                    OutString = OutString & vbCrLf
                End If
                ' Letter positions skipped between the previous title and this one all get this
                ' title's number. For example, if TestLet is "C" and the row starts with "E", the
                ' number is written for "C", "D" and "E".
                Do Until (CurLet < TestLet)
                    OutString = OutString & Change_DEC_to_STR(CurNum)
                    TestLet = Inc_Cur_Letter(TestLet)
                    If (TestLet = "O") Then
                        OutString = OutString & vbCrLf
                    End If
                Loop
            End If
        Next

        ' run thru missing indexes
        Do While TestLet < "Z"
            ' Letter positions after the last title, up to but not including "Z", are filled with
            ' 0 so the line always has the same number of entries.
            OutString = OutString & Change_DEC_to_STR(0)
            TestLet = Inc_Cur_Letter(TestLet)
            If (TestLet = "O") Then
                OutString = OutString & vbCrLf
            End If
        Loop

        ' finish off title index line
        OutString = OutString & "000000000000000000000000" & vbCrLf

        ' exit
        Return OutString
    End Function
End Class
