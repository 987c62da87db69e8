Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Xml
Imports MillCom
Imports RecordingLibrarian

''' <summary>
''' The Recording Librarian as the suite opens it (New RecLib(unit, suite)), on the device stand-in.
''' The first user bank holds 5-byte headers (season nibble, bit 2 = kept) and 20-byte titles at
''' 10240; the stand-in seeds 8000 "Welcome Peal", 8001 "Christmas Medley", 8002 "Evening Hymn".
''' </summary>
Public Class RecordingLibrarianTests


    ''' <summary>
    ''' Runs the message loop for ms milliseconds, so the form and its worker keep working while the
    ''' caller waits.
    ''' </summary>
    Private Shared Sub Pump(ByVal ms As Integer)
        Dim sw = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' A fresh unit and root folder; the suite reads the unit's configuration (record option) as
    ''' the tools ask it to, then the form opens and reads the user recordings.
    ''' </summary>
    Private Shared Function Open(ByVal unit As MILLENNIUMCOM) As RecLib
        ' The suite reads the unit's configuration, including its record option, before the form
        ' that depends on it is made.
        Dim suite = NewSuite(unit)
        suite.Get_Unknown_Configurations_Click(Nothing, Nothing)
        Dim f As New RecLib(unit, suite)
        f.Show()
        ' The form reads the recordings in the background; this loop pumps messages until the
        ' first row appears, and it has no time limit, so the unit must hold at least one
        ' recording. WaitWorker then waits for the rest of the read.
        Do While CType(Member(f, "ListView1"), ListView).Items.Count = 0
            Application.DoEvents()
        Loop
        WaitWorker(f)
        Return f
    End Function

    ''' <summary>
    ''' Each step is asserted, so a refused slave mode, bank or index stops the test at that step.
    ''' </summary>
    Private Shared Sub Point_At(ByVal unit As MILLENNIUMCOM, ByVal bank As Integer, ByVal index As Integer)
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, True))
        Assert.True(unit.Set_Flash_Bank(bank))
        Assert.True(unit.Set_Flash_Bank_Index(index))
    End Sub

    ''' <summary>
    ''' Turns the characters read back into bytes with the same Encoding.Default that Write_Block
    ''' uses, and ends with the unit in normal mode so the form can use it again.
    ''' </summary>
    Private Shared Function Read_Block(ByVal unit As MILLENNIUMCOM, ByVal bank As Integer, ByVal index As Integer, ByVal count As Integer) As Byte()
        Point_At(unit, bank, index)
        Dim b = Encoding.Default.GetBytes(unit.Read_Block_from_Device(count))
        unit.Put_Unit_in_Normal_Mode()
        Return b
    End Function

    Private Shared Sub Write_Block(ByVal unit As MILLENNIUMCOM, ByVal bank As Integer, ByVal index As Integer, ByVal data() As Byte)
        Point_At(unit, bank, index)
        Assert.True(unit.Write_Block_to_Device(Encoding.Default.GetString(data)))
        unit.Put_Unit_in_Normal_Mode()
    End Sub

    ''' <summary>
    ''' Only the first four columns (number, title, category, erased), with the trailing spaces of
    ''' the 20-character titles trimmed off.
    ''' </summary>
    Private Shared Function Rows(ByVal f As RecLib) As String()
        Return CType(Member(f, "ListView1"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(4).Select(Function(s) s.Text.TrimEnd()))).ToArray()
    End Function

    <Fact>
    Public Sub Reads_user_recordings_into_the_list_and_the_title_files()
        Dim root = NewRootDir()
        ' The .dtl keeps its other entries; its recordings are replaced by the unit's.
        File.WriteAllText(Path.Combine(root, "12345678.dtl"), "<LibraryTitles><Selection>0001</Selection><RecSelection><Name>8009</Name></RecSelection></LibraryTitles>")
        Dim unit = OpenUnit()
        Dim f = Open(unit)

        ' 8000 shows NA in both of its last two columns; 8001 and 8002 show categories and No,
        ' meaning not erased.
        Assert.Equal({"8000|Welcome Peal|NA|NA", "8001|Christmas Medley|Christmas|No", "8002|Evening Hymn|Non-Seasonal|No"}, Rows(f))
        Dim utl As New XmlDocument
        utl.Load(Path.Combine(root, "12345678.utl"))
        Assert.Equal(3, utl.SelectNodes("/LibraryTitles/RecSelection").Count)
        Dim dtl As New XmlDocument
        dtl.Load(Path.Combine(root, "12345678.dtl"))
        Assert.Equal("0001", dtl.SelectSingleNode("/LibraryTitles/Selection").InnerText)
        Assert.Equal({"8000", "8001", "8002"}, dtl.SelectNodes("/LibraryTitles/RecSelection/Name").Cast(Of XmlNode)().Select(Function(n) n.InnerText).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub Edits_made_in_the_list_are_saved_to_the_unit()
        NewRootDir()
        Dim unit = OpenUnit()
        Dim f = Open(unit)
        ' CheckBox1 is checked, and its worker waited for, before the cells are edited; unchecking
        ' it at the end leaves a list without the erased 8002.
        Dim lv = CType(Member(f, "ListView1"), ListViewEx.ListViewEx)
        Member(f, "CheckBox1").Checked = True
        WaitWorker(f)

        ' Title and random category of 8001 through the cell editors, then 8002 marked erased.
        Edit(f, lv, 1, 1, Sub() Member(f, "TextBox4").Text = "Carol of the Bells")
        Edit(f, lv, 1, 2, Sub() Member(f, "ComboBox1").SelectedItem = "Advent")
        ' Edited again, "(No Change)" gives back the unit's category; the same choice twice stays a change.
        Edit(f, lv, 1, 2, Sub() Member(f, "ComboBox1").SelectedItem = "(No Change)")
        ' "(No Change)" brings back the unit's Christmas, and the status loses its random part,
        ' keeping only the title change.
        Assert.Equal({"Christmas", "Title Changed"}, {lv.Items(1).SubItems(2).Text, lv.Items(1).SubItems(4).Text})
        ' Picking Advent twice in a row must still count as a change, as the status asserted after
        ' the close shows.
        Edit(f, lv, 1, 2, Sub() Member(f, "ComboBox1").SelectedItem = "Advent")
        Edit(f, lv, 1, 2, Sub() Member(f, "ComboBox1").SelectedItem = "Advent")
        ' Column 3 set to Yes marks 8002 for erasing.
        Edit(f, lv, 2, 3, Sub() Member(f, "ComboBox2").SelectedItem = "Yes")
        ' Closing with the changes not put into the unit, answered Cancel, keeps the form and them.
        Using answers As New DialogAnswers(DialogResult.Cancel)
            f.Close()
            Assert.Equal({"Changes not put into device!!!"}, answers.Seen)
        End Using
        Assert.True(f.Visible)
        Assert.Equal("Title Changed, Random Changed", lv.Items(1).SubItems(4).Text)
        Assert.Equal("Erasing Selection", lv.Items(2).SubItems(4).Text)

        ' Button5 below its confirmation.
        Run(f, "Start_BackWorker")
        Run(f, "Save_Librarian_Changes_to_Device")
        Run(f, "Start_Get_Titles")
        WaitWorker(f)

        ' Headers are 5 bytes per slot, so bytes 5 to 9 are slot 1 (8001) and byte 10 starts slot
        ' 2 (8002). The high nibble of byte 5 is the category, &H90 for Advent; bit 2 of byte 10
        ' clear means erased.
        Dim bank = CInt(unit.DeviceUBankBeg)
        Dim cells = Read_Block(unit, bank, 0, 15)
        Assert.Equal(&H90, cells(5) And &HF0)      ' Advent
        Assert.Equal(0, cells(10) And &H4)         ' erased
        ' Titles take 20 bytes per slot from 10240, so slot 1 is at 10260, padded with spaces to
        ' 20.
        Assert.Equal("Carol of the Bells  ", Encoding.Default.GetString(Read_Block(unit, bank, 10260, 20)))
        Assert.Equal("Welcome Peal        ", Encoding.Default.GetString(Read_Block(unit, bank, 10240, 20)))
        Member(f, "CheckBox1").Checked = False
        Assert.Equal({"8000|Welcome Peal|NA|NA", "8001|Carol of the Bells|Advent|No"}, Rows(f))
        f.Close()
    End Sub

    ''' <summary>Clicks the cell, lets the change be made in the editor, then leaves it.</summary>
    Private Shared Sub Edit(ByVal f As RecLib, ByVal lv As ListViewEx.ListViewEx, ByVal row As Integer, ByVal col As Integer, ByVal change As Action)
        ' Raising SubItemClicked for the row and column opens that cell's editor; EndEditing
        ' closes it after the change, and deselecting lets the next Edit start from no selection.
        lv.Items(row).Selected = True
        Run(f, "ListView1_SubItemClicked", lv, New ListViewEx.SubItemEventArgs(lv.Items(row), col))
        change()
        Run(lv, "EndEditing", True)
        lv.Items(row).Selected = False
    End Sub

    <Fact>
    Public Sub Erased_selections_are_shown_only_on_request()
        NewRootDir()
        Dim unit = OpenUnit()
        ' Slot 3: an erased recording (bit 2 clear).
        Write_Block(unit, CInt(unit.DeviceUBankBeg), 15, {&HE0, 0, 0, 0, 0})
        Dim f = Open(unit)
        Dim menu = Member(f, "ShowErasedSelectionsToolStripMenuItem")
        Assert.Equal(3, Rows(f).Length)

        menu.Checked = True
        ' Checking the menu adds 8003 as the fourth row, with its Untitled title and Yes in the
        ' erased column; unchecking it hides the row again.
        Assert.Equal("8003|Untitled|Non-Seasonal|Yes", Rows(f)(3))
        menu.Checked = False
        Assert.Equal(3, Rows(f).Length)
        f.Close()
    End Sub

    <Fact>
    Public Sub Shows_the_display_and_lamps_and_toggles_mutes_and_volume()
        NewRootDir()
        Dim unit = OpenUnit()
        Dim f = Open(unit)
        Run(f, "Get_Display")
        Assert.StartsWith("Ready", Member(f, "Label5").Text)
        Assert.StartsWith("Vol  5", Member(f, "Label3").Text)
        Assert.Equal(Color.Yellow, Member(f, "OutsideLight").FillColor)

        ' Each click is followed by Get_Display, so the lamps are redrawn from the unit's new
        ' state; an unlit lamp is the dim Color.FromArgb(64, 64, 0).
        Run(f, "OutsideLight_Click", Nothing, EventArgs.Empty)
        Run(f, "Get_Display")
        Run(f, "InsideLight_Click", Nothing, EventArgs.Empty)
        Run(f, "Get_Display")
        unit.Get_Device_Display()
        Assert.False(unit.DisplayOutsideLight)
        Assert.False(unit.DisplayInsideLight)
        Assert.Equal(Color.FromArgb(64, 64, 0), Member(f, "InsideLight").FillColor)
        Run(f, "OutsideLight_Click", Nothing, EventArgs.Empty)
        Run(f, "Get_Display")
        unit.Get_Device_Display()
        Assert.True(unit.DisplayOutsideLight)

        ' Two presses of Button7 and one of Button8 leave the unit's inside volume at "6".
        Run(f, "Button7_Click", Nothing, EventArgs.Empty)
        Run(f, "Button7_Click", Nothing, EventArgs.Empty)
        Run(f, "Button8_Click", Nothing, EventArgs.Empty)
        Assert.Equal("6", unit.Get_Inside_Volume())
        f.Close()
    End Sub

    <Fact>
    Public Sub Soft_keys_and_the_list_menu_send_to_the_unit()
        NewRootDir()
        Dim unit = OpenUnit()
        Dim f = Open(unit)
        ' F1 is key "1"; Button2 sends CANCEL where it reads "Cancel".
        Member(f, "Button6").Text = "Yes"
        Run(f, "Button6_Click", Nothing, EventArgs.Empty)
        Run(f, "Send_Key")
        Assert.Equal(CStr(AscW("1"c)), unit.Get_Key_Press())
        Assert.True(Member(f, "flSaveBuffer"))
        ' Button2 reading "Cancel" queues "C", code 67.
        Member(f, "Button2").Text = "Cancel"
        Run(f, "Button2_Click", Nothing, EventArgs.Empty)
        Run(f, "Send_Key")
        Assert.Equal(CStr(AscW("C"c)), unit.Get_Key_Press())

        Dim lv = CType(Member(f, "ListView1"), ListView)
        ' Playing row 1 plays 8001, so the unit reports Playing and its display starts with that
        ' title; the Cancel menu item stops it and the unit is Ready again.
        lv.Items(1).Selected = True
        Run(f, "PlaySelectionToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        unit.Set_Device_Status()
        Assert.Equal("Playing", unit.DeviceStatus)
        unit.Get_Device_Display()
        Assert.StartsWith("Christmas Medley", unit.DisplayString)
        Run(f, "CancelToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        unit.Set_Device_Status()
        Assert.Equal("Ready", unit.DeviceStatus)
        f.Close()
    End Sub

    <Fact>
    Public Sub Closing_restores_the_keypad_lock()
        NewRootDir()
        Dim unit = OpenUnit()
        Dim f = Open(unit)
        ' The read unlocked the keypad (a locked byte, FF, became 0); closing puts FF back.
        Assert.Equal(0, Read_Block(unit, 255, &H7FB1, 1)(0))
        f.Close()
        Assert.Equal(&HFF, Read_Block(unit, 255, &H7FB1, 1)(0))
    End Sub

    ' ---------------------------------------------------------------- midi import

    ''' <summary>A format 0 file: tempo, one note on and off, end of track.</summary>
    Private Shared Function Midi(ByVal division As Integer, ByVal tempo As Integer, ByVal Optional format As Integer = 0, ByVal Optional notes As Boolean = True) As String
        ' The tempo meta event (FF 51 03) holds the microseconds per quarter in three bytes, high
        ' byte first; the note on 90 3C 40 is followed after a delta of &H78 (120 ticks) by its
        ' note off. The track length fits one byte because the track is under 256 bytes.
        Dim trk As New List(Of Byte) From {0, &HFF, &H51, 3, CByte(tempo >> 16), CByte((tempo >> 8) And &HFF), CByte(tempo And &HFF)}
        If notes Then trk.AddRange({0, &H90, &H3C, &H40, &H78, &H80, &H3C, 0})
        trk.AddRange({0, &HFF, &H2F, 0})
        Dim b As New List(Of Byte)(Encoding.ASCII.GetBytes("MThd"))
        ' Header: a length of 6, the format, one track, and the division as two bytes, high byte
        ' first.
        b.AddRange({0, 0, 0, 6, 0, CByte(format), 0, 1, CByte(division >> 8), CByte(division And &HFF)})
        b.AddRange(Encoding.ASCII.GetBytes("MTrk"))
        b.AddRange({0, 0, 0, CByte(trk.Count)})
        b.AddRange(trk)
        Dim file = Path.Combine(NewTempDir(), "song.mid")
        IO.File.WriteAllBytes(file, b.ToArray())
        Return file
    End Function

    <Fact>
    Public Sub Imports_a_midi_file_into_the_record_buffer()
        NewRootDir()
        Dim unit = OpenUnit()
        Dim f = Open(unit)
        ' Import_Midi below its dialogs: the check, then the write.
        Assert.Equal(0, Run(f, "Check_Midi_File", Midi(120, 600000)))
        Assert.True(Run(f, "Put_Midi_in_Device"))
        Run(f, "Stop_BackWorker")
        WaitWorker(f)

        ' Four lead bytes, the events from the first note on through FF 2F, then zeros.
        Dim data() As Byte = {&H90, &H78, 0, 30, &H90, &H3C, &H40, &H78, &H80, &H3C, 0, 0, &HFF, &H2F, 0}
        Assert.Equal(data, Read_Block(unit, 255, &H2000, 15))
        Assert.Equal(New Byte() {0, 0}, Read_Block(unit, 255, &H2000 + 15, 2))
        Assert.Equal(New Byte() {0, 14}, Read_Block(unit, 255, &H4028, 2))
        f.Close()
    End Sub

    <Fact>
    Public Sub Midi_check_accepts_asks_to_normalise_or_refuses()
        NewRootDir()
        Dim unit = OpenUnit()
        Dim f = Open(unit)
        ' A division of 480 or a tempo of 500000 gives 2, the normalise case; format 1 gives 1 and
        ' a track with no notes gives 54, and DialogAnswers answers any dialog these raise.
        Assert.Equal(2, Run(f, "Check_Midi_File", Midi(480, 600000)))
        Assert.Equal(2, Run(f, "Check_Midi_File", Midi(120, 500000)))
        Using New DialogAnswers()
            Assert.Equal(1, Run(f, "Check_Midi_File", Midi(120, 600000, format:=1)))
            Assert.Equal(54, Run(f, "Check_Midi_File", Midi(120, 600000, notes:=False)))
        End Using
        Run(f, "Stop_BackWorker")
        WaitWorker(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub Converts_a_midi_file_through_midicsv_with_the_transpose()
        NewRootDir()
        Dim unit = OpenUnit()
        Dim f = Open(unit)
        Dim file = Midi(480, 500000)
        Assert.Equal(2, Run(f, "Check_Midi_File", file))
        ' Conversion with a transpose of 2 writes tempMidifile.MID under the common application
        ' data folder; that file checks as 0, so it can be taken as it stands.
        Assert.True(Run(f, "Convert_Midi_TO_CMS_Format", file, 2))
        Dim converted = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MillSuite\tempMidifile.MID"
        Assert.Equal(0, Run(f, "Check_Midi_File", converted))
        ' The note is two half steps up, its off now a zero-velocity note on.
        Dim buffer As Byte() = Encoding.Default.GetBytes(CStr(Member(f, "MidiStr")))
        ' Past the four lead bytes, the note on is 90 3E 40: 3C plus the transpose of 2.
        Assert.Equal(New Byte() {&H90, &H3E, &H40}, buffer.Skip(4).Take(3).ToArray())
        Assert.Contains(Encoding.Default.GetString({&H3E, 0}), Encoding.Default.GetString(buffer, 7, 6))
        Run(f, "Stop_BackWorker")
        WaitWorker(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub A_slower_later_tempo_stretches_only_what_follows_it()
        NewRootDir()
        Dim f = Open(OpenUnit())
        ' 120 per quarter at 605000 (times kept), then 1210000 from tick 120: the note off there
        ' stays at 120 and the note on 120 ticks later comes 240 after it.
        Dim trk As New List(Of Byte) From {0, &HFF, &H51, 3, &H9, &H3B, &H48, 0, &H90, &H3C, &H40, &H78, &HFF, &H51, 3, &H12, &H76, &H90,
                                           0, &H80, &H3C, 0, &H78, &H90, &H3E, &H40, 0, &HFF, &H2F, 0}
        Dim b As New List(Of Byte)(Encoding.ASCII.GetBytes("MThd"))
        b.AddRange({0, 0, 0, 6, 0, 0, 0, 1, 0, 120})
        b.AddRange(Encoding.ASCII.GetBytes("MTrk"))
        b.AddRange({0, 0, 0, CByte(trk.Count)})
        b.AddRange(trk)
        Dim file = Path.Combine(NewTempDir(), "song.mid")
        IO.File.WriteAllBytes(file, b.ToArray())
        Assert.True(Run(f, "Convert_Midi_TO_CMS_Format", file, 0))
        Dim csv = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MillSuite\tempModified.csv"
        ' midicsv lines have the time in field 1 and the type, after a space, in field 2. There
        ' are three Note_on_c lines because the note off is written as a zero-velocity note on: 0,
        ' 120, and 120 + 240 = 360 once the doubled tempo stretches the last 120 ticks.
        Assert.Equal({"0", "120", "360"}, IO.File.ReadAllLines(csv).Select(Function(l) l.Split(","c)).Where(Function(a) a(2) = " Note_on_c").Select(Function(a) a(1).Trim()))
        f.Close()
    End Sub

End Class
