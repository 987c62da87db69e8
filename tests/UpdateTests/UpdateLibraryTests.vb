' Exercises the library update form against an opened unit, checking the unit's memory image
' through ImageBank. Catalog and LibraryFile build encrypted library files, and MarkBank makes a
' bank non-blank before an update. ManualUpdate wraps the pick-and-confirm dialogs and the wait
' for the worker; the other tests run the form's handlers by name with scripted DialogAnswers.
' Every test closes the unit in a Finally, and the auto-update test also removes its folder there.
Imports System.IO
Imports MillCom

''' <summary>
''' UpdateLibrary as the suite opens it (New UpdateLibrary(MyMillCom, Me)) on a 2201 unit of the
''' stand-in: a 22xx other than 2209-2212, so library files use the 425 layout (10 banks of 1000
''' records of 54 bytes and one of 11536, then banks of 256 records of 256 bytes).
''' </summary>
Public Class UpdateLibraryTests

    ''' <summary>
    ''' These are the plain record sizes of one 425-layout bank: 1000 × 54 = 54000, plus 11536,
    ''' gives 65536, a full bank.
    ''' </summary>
    Private Shared ReadOnly Lib425 As Integer() = Enumerable.Repeat(54, 1000).Concat({11536}).ToArray()
    ''' <summary>
    ''' Files not bound to a serial use this key; serial-bound files use the unit's serial as key,
    ''' with the same IV below.
    ''' </summary>
    Private Const CommonKey As String = "<DESKEY>"
    Private Const IV As String = "<DES_IV>"

    ''' <summary>Bank 0 of a library: the catalog points at record 2, whose name is name.</summary>
    Private Shared Function Catalog(ByVal name As String) As Byte()
        ' Starting from Pattern(0) keeps the rest of the bank non-blank; the first four bytes then
        ' get "0002" and the bytes from 98 get the name.
        Dim b As Byte() = Pattern(0)
        Text.Encoding.ASCII.GetBytes("0002").CopyTo(b, 0)
        Text.Encoding.ASCII.GetBytes(name).CopyTo(b, 98)
        Return b
    End Function

    Private Shared Function LibraryFile(ByVal name As String, ByVal key As String, ByVal extra As Integer) As String
        Dim file As String = Path.Combine(NewTempDir(), name)
        Using fs As New FileStream(file, FileMode.Create)
            ' The ten 425-layout banks come first, the catalog followed by Pattern(1) to
            ' Pattern(9); then come extra plain banks Pattern(50), Pattern(51) and so on. With
            ' extra = 0 the file is ten banks long.
            WriteBanks(fs, {Catalog("NEWLIB01")}.Concat(Enumerable.Range(1, 9).Select(AddressOf Pattern)), Lib425, key, IV)
            WriteBanks(fs, Enumerable.Range(50, extra).Select(AddressOf Pattern), PlainBank, key, IV)
        End Using
        Return file
    End Function

    ''' <summary>Writes a byte at the start of a bank, so that it is not blank.</summary>
    Private Shared Sub MarkBank(ByVal unit As MILLENNIUMCOM, ByVal bank As Integer)
        ' Bank and index are set while the unit is in slave mode, so the single "x" lands at byte
        ' 0 of the bank; the unit is then returned to normal mode.
        unit.Put_Unit_in_Slave_Mode(False, False)
        unit.Set_Flash_Bank(bank)
        unit.Set_Flash_Bank_Index(0)
        unit.Write_Block_to_Device("x")
        unit.Put_Unit_in_Normal_Mode()
    End Sub

    ''' <summary>Update Library with the dialogs answered: by default the file picked, the update confirmed.</summary>
    Private Shared Sub ManualUpdate(ByVal form As UpdateLibrary.UpdateLibrary, ByVal ParamArray answers() As Object)
        ' With one answer, the picked file, the confirmation gets OK; with more, the caller
        ' scripts every dialog in order.
        Using New DialogAnswers(If(answers.Length > 1, answers, {answers(0), DialogResult.OK})) With {.Otherwise = DialogResult.OK}
            Run(form, "CMDPMCUpdate_Click", form, EventArgs.Empty)
            WaitWorker(form)
        End Using
    End Sub

    <Fact>
    Public Sub Manual_update_writes_a_full_library_erases_the_rest_and_rereads_the_unit()
        NewRootDir()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Try
            ' Bank 20 lies beyond the ten library banks, so the later all-0xFF check shows the
            ' update erased the banks after the library.
            MarkBank(unit, 20)
            Dim suite = NewSuite(unit)
            Using form As New UpdateLibrary.UpdateLibrary(unit, suite)
                form.Show()
                ManualUpdate(form, LibraryFile("std.cfo", CommonKey, 0))

                Assert.Equal("Ready...Update Library (std.cfo) completed!", CType(Member(form, "StatusAll"), ToolStripItem).Text)
                ' The catalog bank must read back exactly as written, and the same catalog
                ' supplies the name that DeviceLibrary and the suite's device info must report.
                Assert.Equal(Catalog("NEWLIB01"), ImageBank(0))
                Assert.Equal(Pattern(9), ImageBank(9))
                Assert.True(ImageBank(20).All(Function(b) b = &HFF))
                Assert.Equal("NEWLIB01", unit.DeviceLibrary)
                Assert.Contains("Library: NEWLIB01", suite.Controls("DeviceInfo").Text)
            End Using
        Finally
            unit.Close_Device()
        End Try
    End Sub

    <Fact>
    Public Sub A_serial_bound_add_file_is_keyed_by_the_serial_and_fills_the_first_blank_bank()
        NewRootDir()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Try
            ' Marking bank 10, the first bank after the library, forces the add file's extra bank
            ' into the next blank bank.
            MarkBank(unit, 10)
            Using form As New UpdateLibrary.UpdateLibrary(unit, NewSuite(unit))
                form.Show()
                ' The name starts with the serial and the file is encrypted with the serial as
                ' key; extra = 1 adds one plain bank, Pattern(50).
                ManualUpdate(form, LibraryFile(unit.DeviceSerial & "add.suo", unit.DeviceSerial, 1))

                ' Bank 9 holds the library, marked bank 10 keeps its "x", and the added bank lands
                ' in bank 11.
                Assert.Equal(Pattern(9), ImageBank(9))
                Assert.Equal(AscW("x"c), CInt(ImageBank(10)(0)))
                Assert.Equal(Pattern(50), ImageBank(11))
            End Using
        Finally
            unit.Close_Device()
        End Try
    End Sub

    <Fact>
    Public Sub A_file_that_does_not_fit_the_unit_is_refused_and_nothing_is_written()
        NewRootDir()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Try
            Dim before As Byte() = ImageBank(0)
            Using form As New UpdateLibrary.UpdateLibrary(unit, NewSuite(unit)), answers As New DialogAnswers() With {.Otherwise = DialogResult.OK}
                form.Show()
                ' Each case gives a file name, the size of a zero-filled file and the expected
                ' ErrorString. DES pads 54 to 56, 11536 to 11544 and 256 to 264 bytes. So 67584 is
                ' one plain bank (256 × 264), while 675440 is ten 425-layout banks (1000 × 56 +
                ' 11544 = 67544, × 10). The two 675440-byte files have a library's size yet are
                ' refused by name.
                For Each c In {({"plain.cfo", "67584"}, "File not valid for this device!"),
                               ({"short.cfo", "1000"}, "File is corrupt!"),
                               ({"other.cfi", "675440"}, "Library file not valid for this device!"),
                               ({"87654321.sfo", "675440"}, "Library file not valid for this device!")}
                    Dim file As String = Path.Combine(NewTempDir(), c.Item1(0))
                    IO.File.WriteAllBytes(file, New Byte(CInt(c.Item1(1)) - 1) {})
                    ' Load_Library is called directly with the path, so no pick dialog is
                    ' involved. Each refusal sets ErrorFlag and ErrorString, and the flag is
                    ' cleared for the next case.
                    Run(form, "Load_Library", file)
                    Assert.True(unit.ErrorFlag, c.Item1(0))
                    Assert.Equal(c.Item2, unit.ErrorString)
                    unit.ErrorFlag = False
                Next
                Assert.Equal(4, answers.Shown.Count)
            End Using
            ' Bank 0 unchanged shows that no refused file wrote anything.
            Assert.Equal(before, ImageBank(0))
        Finally
            unit.Close_Device()
        End Try
    End Sub

    <Fact>
    Public Sub Auto_update_offers_the_newest_library_file_of_this_unit()
        NewRootDir()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Dim folder As String = Application.StartupPath & "\Library\"
        Try
            Directory.CreateDirectory(folder)
            ' The old file gets an earlier write time than the others. The offer is expected to be
            ' 12345678new.sui, while 87654321new.sfi carries another serial prefix.
            For Each name In {"12345678old.sfi", "87654321new.sfi", "12345678new.cfi", "12345678new.sui"}
                File.WriteAllBytes(folder & name, {0})
                File.SetLastWriteTime(folder & name, If(name.Contains("old"), #1/1/2020#, #1/1/2024#))
            Next
            ' Cancelling the offer stops before any write, so one-byte files are enough.
            Using form As New UpdateLibrary.UpdateLibrary(unit, NewSuite(unit)), answers As New DialogAnswers(DialogResult.Cancel) With {.Otherwise = DialogResult.OK}
                form.Show()
                Run(form, "CMDAutoUpdate_Click", form, EventArgs.Empty)
                WaitWorker(form)
                Assert.Contains("12345678new.sui", answers.Shown.Single())
            End Using
        Finally
            ' The whole Library folder is removed so these files do not reach other tests.
            Directory.Delete(folder.TrimEnd("\"c), True)
            unit.Close_Device()
        End Try
    End Sub

    <Fact>
    Public Sub Closing_while_busy_cancels_the_update_when_confirmed()
        NewRootDir()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Try
            Dim file As String = LibraryFile("std.cfo", CommonKey, 0)
            Using form As New UpdateLibrary.UpdateLibrary(unit, NewSuite(unit))
                form.Show()
                ' The timer checks every 200 ms and closes the form only once the worker is busy,
                ' so the close lands in the middle of the update.
                Dim closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick, Sub()
                                            If Not CType(Member(form, "BackgroundWorker1"), ComponentModel.BackgroundWorker).IsBusy Then Return
                                            closer.Stop()
                                            form.Close()
                                        End Sub
                closer.Start()
                ' The answers are the file, OK to confirm, then Yes and Yes for the dialogs that
                ' follow, which the close raises.
                ManualUpdate(form, file, DialogResult.OK, DialogResult.Yes, DialogResult.Yes)

                ' The status reports the cancel and the form stays open. Bank 9 never received
                ' Pattern(9), so writing stopped before the last layout bank.
                Assert.Equal("Ready...Manually Update Library canceled!", CType(Member(form, "StatusAll"), ToolStripItem).Text)
                Assert.True(form.Visible)
                Assert.NotEqual(Pattern(9), ImageBank(9))
            End Using
        Finally
            unit.Close_Device()
        End Try
    End Sub

End Class
