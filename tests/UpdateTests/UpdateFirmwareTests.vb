' Drives the firmware update form against an opened unit and checks the results in the unit's
' memory image, read back through ImageBank. Each test builds the form with a suite from NewSuite
' and scripts its dialogs through DialogAnswers. It then runs a handler or helper of the form by
' name and, where the work goes through the worker, calls WaitWorker before asserting. The
' assertions cover the status strip text, the recorded dialog texts or the image banks. Every test
' but the wait test closes the unit in a Finally, so a failed assertion does not leave it open.
Imports System.IO
Imports MillCom

''' <summary>
''' UpdateFirmware as the suite opens it (New UpdateFirmware(MyMillCom, Me, False)) on a 2201 unit
''' of the stand-in at revision 0712, code banks 73-76, season bank 64.
''' </summary>
Public Class UpdateFirmwareTests

    ''' <summary>
    ''' The almanac path is shared by every test, so each test that writes it deletes it in its
    ''' Finally.
    ''' </summary>
    Private Shared ReadOnly Almanac As String = Path.Combine(Application.StartupPath, "almanac.flash")

    ''' <summary>A firmware file of the given banks (patterns 73 on), keyed for model 2201.</summary>
    Private Shared Function FirmwareFile(ByVal file As String, ByVal banks As Integer) As String
        ' Creating the folder first lets the FileStream below create the file even when its folder
        ' does not exist yet.
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using fs As New FileStream(file, FileMode.Create)
            ' Bank k of the file holds Pattern(73 + k), so banks = 4 gives patterns 73 to 76, the
            ' code banks the tests read back; each bank goes out as 256 separately encrypted
            ' 256-byte records.
            WriteBanks(fs, Enumerable.Range(73, banks).Select(AddressOf Pattern), PlainBank, "CMSK2201", "cmsv2201")
        End Using
        Return file
    End Function

    ''' <summary>
    ''' The text of the form's StatusAll strip item is where the tests read the outcome of the last
    ''' task.
    ''' </summary>
    Private Shared Function Status(ByVal form As Form) As String
        Return CType(Member(form, "StatusAll"), ToolStripItem).Text
    End Function

    <Fact>
    Public Sub Manual_update_writes_the_code_banks_and_the_almanac_and_rereads_the_unit()
        NewRootDir()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Try
            ' Writing 1000 bytes of Pattern(64) as the almanac before the update lets the bank 64
            ' check show that the manual update also loaded the almanac.
            File.WriteAllBytes(Almanac, Pattern(64).Take(1000).ToArray())
            Dim suite = NewSuite(unit)
            Using form As New UpdateFirmware.UpdateFirmware(unit, suite, False)
                form.Show()
                ' The first answer supplies the picked file, a four-bank firmware named for
                ' revision 0801; OK confirms the update, and any further dialog also gets OK.
                Using New DialogAnswers(FirmwareFile(Path.Combine(NewTempDir(), "22010801.fir"), 4), DialogResult.OK) With {.Otherwise = DialogResult.OK}
                    Run(form, "CMDPMCUpdate_Click", form, EventArgs.Empty)
                    ' The results are checked only after the worker's run has been waited for.
                    WaitWorker(form)
                End Using

                Assert.Equal("Ready...Update Firmware (22010801.fir) completed!", Status(form))
                ' Each code bank 73-76 must equal its own pattern, which shows every record was
                ' decrypted and written in order.
                For bank As Integer = 73 To 76
                    Assert.Equal(Pattern(bank), ImageBank(bank))
                Next
                Assert.Equal(Pattern(64).Take(1000), ImageBank(64).Take(1000))
                ' A byte of the system bank (bank 256) is expected to hold '?' once the update is
                ' done.
                Assert.Equal(AscW("?"c), CInt(ImageBank(256)(16460)))
                ' After the update, the suite's device info must report the unit in normal mode.
                Assert.Contains("Mode: Normal", suite.Controls("DeviceInfo").Text)
            End Using
        Finally
            ' The almanac is deleted even if an assertion failed, so later tests start without it.
            File.Delete(Almanac)
            unit.Close_Device()
        End Try
    End Sub

    <Fact>
    Public Sub An_older_revision_is_warned_about_twice_before_the_confirmation()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Try
            Using form As New UpdateFirmware.UpdateFirmware(unit, NewSuite(unit), False)
                ' The unit is at 0712 and 0611 is older: Yes to the first warning and No to the
                ' second stop the flow, so Confirm_User_Task returns False.
                Using answers As New DialogAnswers(DialogResult.Yes, DialogResult.No) With {.Otherwise = DialogResult.OK}
                    Assert.False(CBool(Run(form, "Confirm_User_Task", "Manually Update Firmware", "/f/22010611.pir")))
                    ' Exactly two dialogs, both warnings, show that the No ended the flow before
                    ' any confirmation box.
                    Assert.Equal(2, answers.Shown.Count)
                    Assert.All(answers.Shown, Sub(s) Assert.Contains("WARNING", s))
                End Using
                Using answers As New DialogAnswers(DialogResult.OK) With {.Otherwise = DialogResult.OK}
                    ' The newer revision 0801 raises no warning, so the single dialog is the
                    ' confirmation; it is answered OK and the call returns True.
                    Assert.True(CBool(Run(form, "Confirm_User_Task", "Manually Update Firmware", "/f/22010801.fir")))
                    Assert.StartsWith("Management Suite: Confirm", answers.Shown.Single())
                End Using
            End Using
        Finally
            unit.Close_Device()
        End Try
    End Sub

    <Fact>
    Public Sub A_firmware_file_that_does_not_fit_the_unit_is_refused_and_nothing_is_written()
        NewRootDir()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Try
            Dim dir As String = NewTempDir()
            ' Three files fail in different ways: 1000 zero bytes, a file of only three banks, and
            ' a four-bank file named for model 2100 rather than 2201.
            File.WriteAllBytes(Path.Combine(dir, "22010801.fir"), New Byte(999) {})
            FirmwareFile(Path.Combine(dir, "22010802.fir"), 3)
            FirmwareFile(Path.Combine(dir, "21000801.fir"), 4)
            Using form As New UpdateFirmware.UpdateFirmware(unit, NewSuite(unit), False), answers As New DialogAnswers() With {.Otherwise = DialogResult.OK}
                form.Show()
                ' Each case pairs a file with the exact ErrorString that PMC_All_Flash must leave.
                ' The flag is cleared after each case, so the next one is judged on its own.
                For Each c In {("22010801.fir", "File is corrupt"), ("22010802.fir", "File Not Valid"), ("21000801.fir", "File not valid")}
                    Run(form, "PMC_All_Flash", Path.Combine(dir, c.Item1))
                    Assert.True(unit.ErrorFlag, c.Item1)
                    Assert.Equal(c.Item2, unit.ErrorString)
                    unit.ErrorFlag = False
                Next
                ' One message box is shown per refused file.
                Assert.Equal(3, answers.Shown.Count)
            End Using
            ' Bank 73, the first code bank, still all 0xFF shows that no refused file was written
            ' to it.
            Assert.True(ImageBank(73).All(Function(b) b = &HFF))
        Finally
            unit.Close_Device()
        End Try
    End Sub

    <Fact>
    Public Sub Auto_update_offers_the_highest_revision_for_the_model()
        NewRootDir()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Dim folder As String = Application.StartupPath & "\Firmware\"
        Try
            Directory.CreateDirectory(folder)
            ' Only the 2201 .fir names are candidates. Among them 22010905 is the highest
            ' revision; 21001299 is another model, 22011099x.pir differs in extension and form,
            ' and 22010611 is older.
            For Each name In {"22010801.fir", "22010905.fir", "21001299.fir", "22011099x.pir", "22010611.fir"}
                File.WriteAllBytes(folder & name, {0})
            Next
            ' Cancelling the offered file ends the run before any flashing, so one-byte files are
            ' enough.
            Using form As New UpdateFirmware.UpdateFirmware(unit, NewSuite(unit), False), answers As New DialogAnswers(DialogResult.Cancel) With {.Otherwise = DialogResult.OK}
                form.Show()
                Run(form, "CMDAutoUpdate_Click", form, EventArgs.Empty)
                WaitWorker(form)
                Assert.Contains("22010905.fir", answers.Shown.Single())
            End Using
        Finally
            ' The whole Firmware folder is removed so these names do not reach other tests.
            Directory.Delete(folder.TrimEnd("\"c), True)
            unit.Close_Device()
        End Try
    End Sub

    <Fact>
    Public Sub Load_almanac_writes_only_into_a_blank_season_bank()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Try
            Using form As New UpdateFirmware.UpdateFirmware(unit, NewSuite(unit), False), answers As New DialogAnswers() With {.Otherwise = DialogResult.OK}
                form.Show()
                ' Two almanacs are loaded in turn. The first fills the blank season bank, and the
                ' second must be refused because the bank is no longer blank.
                For Each seed In {1, 2}
                    File.WriteAllBytes(Almanac, Pattern(seed).Take(300).ToArray())
                    Run(form, "LoadAlmanacToolStripMenuItem_Click", form, EventArgs.Empty)
                    WaitWorker(form)
                Next
                Assert.Equal(2, answers.Shown.Count)
            End Using
            ' Bank 64 must hold the first almanac's 300 bytes followed by 65236 bytes of 0xFF (300
            ' + 65236 = 65536), which shows the second load changed nothing.
            Assert.Equal(Pattern(1).Take(300).Concat(Enumerable.Repeat(CByte(&HFF), 65236)), ImageBank(64))
        Finally
            File.Delete(Almanac)
            unit.Close_Device()
        End Try
    End Sub

    <Fact>
    Public Sub Waiting_for_ready_ends_when_the_unit_is_gone()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Using form As New UpdateFirmware.UpdateFirmware(unit, NewSuite(unit), False)
            ' The unit plays (not Ready), then goes away; a cancel after 5 s ends a wait that goes on.
            Assert.True(unit.Play_Selection("0001"))
            unit.Close_Device()
            ' The timer sets fluserCancel2 after 5 s as a backstop; a wait that only ended through
            ' that cancel would take at least 5 s and fail the assertion below.
            Using cancel As New System.Windows.Forms.Timer With {.Interval = 5000, .Enabled = True}
                AddHandler cancel.Tick, Sub() SetField(form, "fluserCancel2", True)
                Dim sw As Stopwatch = Stopwatch.StartNew()
                Run(form, "Wait_Device_Ready")
                ' Under 5 s means the wait ended on its own once the unit was gone.
                Assert.True(sw.Elapsed.TotalSeconds < 5)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Help_dialog_shows_its_text()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Try
            Using uf As New UpdateFirmware.UpdateFirmware(unit, NewSuite(unit), False), answers As New DialogAnswers() With {.Otherwise = DialogResult.OK}
                ' The help handler must show one message box whose text begins with the help
                ' caption and topic.
                Run(uf, "PMC_Help_Click", uf, EventArgs.Empty)
                Assert.Equal(1, answers.Shown.Count)
                Assert.StartsWith("Help...: Updating the firmware", answers.Shown(0))
            End Using
        Finally
            unit.Close_Device()
        End Try
    End Sub

End Class
