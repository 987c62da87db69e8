Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports MillCom

''' <summary>
''' The Backup tool as the suite opens it (MyMillCom, MyMillSuite and defFile set, then shown), on
''' the device stand-in. Modal dialogs are answered by DialogAnswers.
''' </summary>
Public Class BackupTests
    Implements IDisposable

    Private ReadOnly unit As MILLENNIUMCOM
    Private ReadOnly form As Backup.Backup

    Public Sub New()
        NewRootDir()
        unit = OpenUnit()
        form = New Backup.Backup With {.MyMillCom = unit, .MyMillSuite = NewSuite(unit), .defFile = "default.cbk"}
        ' A message box at start (e.g. an unreadable remembered file) is dismissed, not waited on.
        Using New DialogAnswers()
            form.Show()
            WaitWorker(form)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        unit.Close_Device()
    End Sub

#Region "Helpers"

    ''' <summary>Writes text into a unit bank at an index (slave mode, as the tool leaves it after a job).</summary>
    Private Sub Poke(ByVal bank As Integer, ByVal index As Integer, ByVal text As String)
        ' Write_Block_to_Device is refused outside slave mode (MillenniumComTests shows the NAK),
        ' so slave mode is set before the write. The bank and index are set through the form's own
        ' Set_Device_Bank_and_Index, the same call the tool uses.
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, True))
        Assert.True(form.Set_Device_Bank_and_Index(bank, index))
        Assert.True(unit.Write_Block_to_Device(text))
    End Sub

    ''' <summary>
    ''' Read_Bytes takes an inclusive end index, so index 0 with count 8 reads indexes 0 to 7. The
    ''' first four characters of its reply are dropped, so the result can be compared straight to
    ''' the text that Poke wrote.
    ''' </summary>
    Private Function Peek(ByVal bank As Integer, ByVal index As Integer, ByVal count As Integer) As String
        Return form.Read_Bytes(bank, index, index + count - 1).Substring(4)
    End Function

    Private Function Box(ByVal n As Integer) As CheckBox
        ' Looks up CheckBox1 to CheckBox8 by name through Member, so the section boxes can be
        ' checked in order.
        Return Member(form, "CheckBox" & n)
    End Function

    Private Function NewFile(ByVal name As String) As String
        Return Path.Combine(NewTempDir(), name)
    End Function

    ''' <summary>Backs up the sections ticked by "All" into a new file, through Button1.</summary>
    Private Function Backup_All() As String
        ' Each backup goes into its own temporary folder, so a later backup never finds an earlier
        ' file already there.
        Dim file As String = NewFile("unit.cbk")
        Member(form, "CheckBoxAll").Checked = True
        ' Answers are used in the order the dialogs appear: OK to the first message, the file name
        ' to the save dialog, and OK to the results box. Seen records their titles in the same
        ' order, so a missing or extra dialog fails the assertion.
        Using answers As New DialogAnswers(DialogResult.OK, file, DialogResult.OK)
            Member(form, "Button1").PerformClick()
            ' Waits until the background job ends, so the file is complete before anyone reads it.
            WaitWorker(form)
            Assert.Equal({"Management Suite", "Choose file to backup to...", "Backup results..."}, answers.Seen)
        End Using
        Return file
    End Function

#End Region

    <Fact>
    Public Sub Backup_writes_the_header_the_sections_and_the_2200_directory()
        ' A known marker at bank 256, index 0. Its copy must turn up in the first section of the
        ' file, at byte 256.
        Poke(256, 0, "SCHEDULE")
        Dim bytes() As Byte = File.ReadAllBytes(Backup_All())

        Dim text As String = Encoding.Default.GetString(bytes)
        Assert.Equal("STRCMS<W>", text.Substring(0, 9))
        ' The section at byte 256 starts with "<S><i>" and four bytes, then the poked text: 6 + 4
        ' + 8 = 18 characters.
        Assert.Equal("<S><i>" & Chr(0) & Chr(0) & Chr(&H1F) & Chr(&HFF) & "SCHEDULE", text.Substring(256, 18))
        ' Every directory entry points at its section: 00 00 FF FF (or 1B FF for A) + bank data.
        For Each tag As String In {"<W>", "<O>", "<A>", "<G>"}
            ' The search starts at 6, just past "STRCMS", so "<W>" is found at 6 itself. Every tag
            ' must lie before byte 256, which holds the directory.
            Dim entry As Integer = text.IndexOf(tag, 6)
            Assert.InRange(entry, 6, 255)
            ' The four bytes after the three-character tag are a big-endian offset. Reversing them
            ' suits BitConverter on a little-endian host, so 00 00 01 00 gives 256.
            Dim offset As Integer = BitConverter.ToInt32(bytes.Skip(entry + 3).Take(4).Reverse().ToArray(), 0)
            ' The two bytes at offset+2 and offset+3 form one 16-bit value, high byte first: 1B
            ' and FF give &H1BFF.
            Assert.Equal(If(tag = "<A>", &H1BFF, &HFFFF), CInt(bytes(offset + 2)) * 256 + bytes(offset + 3))
        Next
        Assert.Contains("Ready...Backup Device completed!", CStr(Member(form, "StatusAll").Text))
    End Sub

    <Fact>
    Public Sub Backup_after_a_cancelled_backup_writes_the_whole_file()
        ' The length of one complete backup, taken first as the reference for the run after the
        ' cancelled one.
        Dim full As Long = New FileInfo(Backup_All()).Length
        ' Closing the form while the backup reads a whole bank: Yes to stop the job, Yes to cancel it.
        Dim closer As New Timer With {.Interval = 20}
        AddHandler closer.Tick, Sub()
                                    If CStr(Member(form, "StatusAll").Text).Contains("saving Schedule Macros") Then closer.Stop() : form.Close()
                                End Sub
        ' OK to the first message, the file name, then Yes and Yes to the two questions raised by
        ' closing. The last two titles seen are "Backup" and "Management Suite".
        Using answers As New DialogAnswers(DialogResult.OK, NewFile("cut.cbk"), DialogResult.Yes, DialogResult.Yes)
            closer.Start()
            Member(form, "Button1").PerformClick()
            WaitWorker(form)
            Assert.Equal({"Management Suite", "Choose file to backup to...", "Backup", "Management Suite"}, answers.Seen)
        End Using

        ' A second backup on the same form must have the same length as the first, so the
        ' cancelled job left nothing that cuts the next file short.
        Assert.Equal(full, New FileInfo(Backup_All()).Length)
    End Sub

    <Fact>
    Public Sub Backup_that_cannot_create_its_file_reports_the_error_and_gives_the_unit_back()
        ' The "missing" folder does not exist, so the backup cannot create its file.
        form.BackupFilePath = Path.Combine(NewTempDir(), "missing", "unit.cbk")
        Using answers As New DialogAnswers(DialogResult.OK)
            ' Starts the worker, then runs the private Backup_Device directly through Run. This
            ' skips Button1 and its choose-file dialog, so the set BackupFilePath is used.
            form.Start_BackWorker()
            Run(form, "Backup_Device")
            WaitWorker(form)
            Assert.Equal({""}, answers.Seen)     ' the error alone, not "Nothing to backup..."
        End Using
        Assert.StartsWith("Ready...Error: ", CStr(Member(form, "StatusAll").Text))
        ' Set_Device_Status refreshes DeviceMode from the unit. "Normal" therefore shows that the
        ' error path took the unit out of slave mode.
        unit.Set_Device_Status()
        Assert.Equal("Normal", unit.DeviceMode)
    End Sub

    <Fact>
    Public Sub Restore_writes_the_file_sections_back_into_the_unit()
        ' DeviceUOptsBank holds the bank number as a string (MillenniumComTests expects "67"),
        ' hence the CInt.
        Dim uopts As Integer = CInt(unit.DeviceUOptsBank)
        Poke(256, 0, "SCHEDULE")
        Poke(uopts, 0, "OPTIONS")
        Dim file As String = Backup_All()
        ' Same lengths as the markers ("CHANGED!" has 8 characters, "CHANGED" has 7), so the Peeks
        ' below match only if the restore rewrote those bytes.
        Poke(256, 0, "CHANGED!")
        Poke(uopts, 0, "CHANGED")

        ' Choosing restore puts the remembered file, the one Backup_All just wrote, into the
        ' title.
        Member(form, "RadioButton2").Checked = True
        Assert.Equal("Restore - unit.cbk", form.Text)
        ' Only two dialogs appear: restore takes the remembered file and asks for none.
        Using answers As New DialogAnswers(DialogResult.OK, DialogResult.OK)
            Member(form, "Button1").PerformClick()
            WaitWorker(form)
            Assert.Equal({"Management Suite", "Restore results..."}, answers.Seen)
        End Using

        Assert.Equal("SCHEDULE", Peek(256, 0, 8))
        Assert.Equal("OPTIONS", Peek(uopts, 0, 7))
        Assert.Equal("Normal", unit.DeviceMode)
    End Sub

    <Fact>
    Public Sub Open_ticks_the_sections_the_file_holds_and_remembers_the_file()
        ' Schedule only: 'S', settings and record buffer not saved, no 2200 directory.
        Dim file As String = NewFile("sched.cbk")
        ' A 256-byte file: "SorCMS" and then zeros, which is a header alone with no section after
        ' it.
        Dim bytes(255) As Byte
        Encoding.ASCII.GetBytes("SorCMS").CopyTo(bytes, 0)
        IO.File.WriteAllBytes(file, bytes)

        Using answers As New DialogAnswers(file)
            Member(form, "OpenToolStripMenuItem1").PerformClick()
            Assert.Equal({"Open"}, answers.Seen)
        End Using

        ' Only CheckBox1 is ticked, matching the single "S" in the header.
        Assert.Equal({True, False, False, False, False, False, False, False}, Enumerable.Range(1, 8).Select(Function(n) Box(n).Checked))
        Assert.Equal(file, form.BackupFilePath)
        ' Reads the Backup assembly's My.Settings through reflection. PrevFile is then read
        ' late-bound on an Object.
        Dim settings As Object = GetType(Backup.Backup).Assembly.GetType("Backup.My.MySettings").GetProperty("Default").GetValue(Nothing)
        Assert.Equal(file, settings.PrevFile)
    End Sub

    <Fact>
    Public Sub Save_as_copies_the_open_file_to_the_new_name()
        Dim file As String = NewFile("a.cbk")
        IO.File.WriteAllText(file, "SorCMS backup")
        form.BackupFilePath = file
        ' Given without an extension. The assertion below shows ".cbk" is added to it.
        Dim target As String = NewFile("b")

        Using answers As New DialogAnswers(target)
            Member(form, "SaveToolStripMenuItem1").PerformClick()
        End Using

        Assert.Equal("SorCMS backup", IO.File.ReadAllText(target & ".cbk"))
        ' No "a~.cbk" is left beside the source file after the copy.
        Assert.False(IO.File.Exists(Path.Combine(Path.GetDirectoryName(file), "a~.cbk")))
        Assert.Equal("Backup - b.cbk", form.Text)
    End Sub

    <Fact>
    Public Sub Clone_writes_every_data_bank_and_restore_puts_them_back()
        ' A marker in bank 0 at index &H8000, checked again after the clone is restored.
        Poke(0, &H8000, "BANKZERO")
        Member(form, "RadioButton3").Checked = True
        Dim file As String = NewFile("unit.clnf")
        ' The path goes to the Save As dialog, and Yes confirms the clone.
        Using answers As New DialogAnswers(file, DialogResult.Yes)
            Member(form, "Button2").PerformClick()
            WaitWorker(form)
            Assert.Equal({"Save As", "Confirm clone flash banks..."}, answers.Seen)
        End Using

        ' 520-byte header, 128 records of 264 bytes, then 256 records of 264 bytes per data bank.
        Dim length As Long = New FileInfo(file).Length
        ' 520 + 128 × 264 = 34312 bytes come before the bank data, and each data bank adds 256 ×
        ' 264 = 67584 bytes. One bank therefore gives 101896. The ">" requires at least some bank
        ' data.
        Assert.True(length > 520 + 33792)
        Assert.Equal(0L, (length - 520 - 33792) Mod 67584)
        ' Panel3's background is a map of the banks. The pixel at (5,5) stands for bank 0 and the
        ' one at (155,155) for bank 255.
        Dim map As Bitmap = Member(form, "Panel3").BackgroundImage
        Assert.Equal(Color.LimeGreen.ToArgb(), map.GetPixel(5, 5).ToArgb())     ' bank 0: data
        Assert.Equal(Color.Black.ToArgb(), map.GetPixel(155, 155).ToArgb())     ' bank 255: absent

        ' Restoring a clone is a setup-mode job: its button stays hidden, so drive the method below it.
        Assert.False(Member(form, "Button3").Visible)
        ' Overwrites the marker, so only the restore can bring "BANKZERO" back.
        Poke(0, &H8000, "CHANGED!")
        Using answers As New DialogAnswers(DialogResult.Yes)
            ' Run calls the private Clone_File_Restore with the clone file path. Its only dialog
            ' is the confirmation, answered Yes.
            Run(form, "Clone_File_Restore", file)
            Assert.Equal({"Confirm restore from clone file..."}, answers.Seen)
        End Using
        ' ErrorString is passed as the failure message, so a failed restore reports the unit's own
        ' error text.
        Assert.False(unit.ErrorFlag, unit.ErrorString)
        Assert.Equal("BANKZERO", Peek(0, &H8000, 8))
    End Sub

    <Fact>
    Public Sub About_shows_and_exit_closes()
        Using answers As New DialogAnswers(DialogResult.OK)
            Member(form, "AboutBackupToolStripMenuItem").PerformClick()
            Assert.Equal({"About Backup"}, answers.Seen)
        End Using
        ' The exit item disposes the form, not just hides it.
        Member(form, "ExitToolStripMenuItem1").PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub Firmware_gate_takes_month_and_year_from_MMYY()
        ' Good_Firmware reads the string as MMYY. "0106" passes against "0405" because its year is
        ' later, while "0305" (same year, earlier month) and "0404" (earlier year) fail. So the
        ' year decides first and the month only within the same year.
        Assert.True(Run(form, "Good_Firmware", "0405"))
        Assert.True(Run(form, "Good_Firmware", "0106"))   ' a later year passes with an earlier month
        Assert.False(Run(form, "Good_Firmware", "0305"))
        Assert.False(Run(form, "Good_Firmware", "0404"))
        ' Save_Spare_Area is Shared and needs no form. It takes the same MMYY form: "0712" passes,
        ' "0307" does not.
        Assert.True(Backup.Backup.Save_Spare_Area("0712"))   ' settings saved as "T" with the spare area
        Assert.False(Backup.Backup.Save_Spare_Area("0307"))
    End Sub

    <Fact>
    Public Sub Restore_refuses_files_that_are_not_backups_or_are_cut_short()
        Dim notCms As String = NewFile("x.cbk")
        ' 300 zero bytes with no "SorCMS" at the start, which gives "File not valid!".
        IO.File.WriteAllBytes(notCms, New Byte(299) {})
        Dim cut As String = NewFile("y.cbk")
        ' 264 bytes: a valid start and the "<S><i>" tag at 256, but only two bytes after the tag.
        ' That is shorter than the four that follow it in a real section, which gives "File is
        ' corrupt!".
        Dim bytes(263) As Byte
        Encoding.ASCII.GetBytes("SorCMS").CopyTo(bytes, 0)
        Encoding.ASCII.GetBytes("<S><i>").CopyTo(bytes, 256)
        IO.File.WriteAllBytes(cut, bytes)

        For Each file As String In {notCms, cut}
            form.BackupFilePath = file
            Using answers As New DialogAnswers(DialogResult.OK)
                Run(form, "Restore_Device")
                Assert.Equal({If(file = cut, "File is corrupt!", "File not valid!")}, answers.Seen)
            End Using
            ' Both refusals also set the unit's ErrorFlag.
            Assert.True(unit.ErrorFlag)
        Next
    End Sub

End Class
