Imports System.IO
Imports System.Xml
Imports Scheduler

''' <summary>
''' The Scheduler's jobs as the suite opens it: New Scheduler(unit, suite) on the device stand-in,
''' its menu handlers called as a click calls them, the modal questions answered as a user would.
''' </summary>
Public Class SchedulerTests

    ''' <summary>
    ''' An empty selections field: four groups of "0000".
    ''' </summary>
    Private Const Blank As String = "0000 0000 0000 0000"

    ''' <summary>Clicks a menu item or button of a form, as the user does; a device job it starts has ended once the Scheduler's worker has stopped.</summary>
    Private Shared Sub Click(ByVal form As Form, ByVal item As String)
        ' The control may be a menu item or a button, and each is clicked through its own
        ' PerformClick.
        Dim c As Object = Member(form, item)
        If TypeOf c Is ToolStripItem Then CType(c, ToolStripItem).PerformClick() Else CType(c, Button).PerformClick()
        ' A job started on the Scheduler runs on its worker, so the helper waits for that worker;
        ' other forms only need one pump of messages.
        If TypeOf form Is Scheduler.Scheduler Then WaitWorker(form) Else Application.DoEvents()
    End Sub

    Private Shared Function OpenScheduler() As Scheduler.Scheduler
        Dim unit = OpenUnit()
        NewRootDir()
        Dim s As New Scheduler.Scheduler(unit, NewSuite(unit))
        s.Show()
        Application.DoEvents()
        Return s
    End Function

    ''' <summary>Exits the Scheduler, answering No to saving its unsaved schedules.</summary>
    Private Shared Sub Quit(ByVal s As Form)
        ' A title ending in "*" marks an unsaved schedule, and closing then asks once, answered
        ' No. Counting the dialogs seen checks that exactly the expected questions were asked.
        Dim expected As Object() = If(s.MdiChildren.Any(Function(f) f.Text.EndsWith("*")), New Object() {DialogResult.No}, New Object() {})
        Using answers As New DialogAnswers(expected)
            s.Close()
            Assert.Equal(expected.Length, answers.Seen.Count)
        End Using
    End Sub

    ''' <summary>
    ''' A new schedule opens as the active MDI child, and that child is returned.
    ''' </summary>
    Private Shared Function NewTab(ByVal s As Scheduler.Scheduler) As SchedList
        Click(s, "NewScheduleToolStripMenuItem")
        Return CType(s.ActiveMdiChild, SchedList)
    End Function

    ''' <summary>
    ''' ListView1 holds every slot; tests pass "ListView2" for the filtered view of the tab.
    ''' </summary>
    Private Shared Function Slots(ByVal tab As Form, Optional ByVal list As String = "ListView1") As ListView
        Return CType(Member(tab, list), ListView)
    End Function

    Private Shared Function Row(ByVal item As ListViewItem) As String
        Return String.Join("|", item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text))
    End Function

    Private Shared Function Rows(ByVal tab As Form) As String()
        Return Slots(tab).Items.Cast(Of ListViewItem)().Select(AddressOf Row).ToArray()
    End Function

    ''' <summary>Sets level, CHM/STK and selections of a slot, as an edit leaves them.</summary>
    Private Shared Sub SetSlot(ByVal tab As Form, ByVal slot As Integer, ByVal level As String, ByVal chmStk As String, ByVal sels As String)
        Dim item As ListViewItem = Slots(tab).Items(slot)
        item.SubItems(2).Text = level
        item.SubItems(3).Text = chmStk
        item.SubItems(4).Text = sels
    End Sub

    Private Shared Function ImageBank(ByVal bank As Integer) As Byte()
        ' Reads one 64 KiB bank from the image file named by MILL_IMAGE. The offset is computed as
        ' a Long, for example bank 256 starts at 16,777,216. FileShare.ReadWrite lets this open
        ' alongside other handles on the image.
        Dim b(65535) As Byte
        Using fs As New FileStream(Environment.GetEnvironmentVariable("MILL_IMAGE"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            fs.Seek(bank * 65536L, SeekOrigin.Begin)
            fs.Read(b, 0, b.Length)
        End Using
        Return b
    End Function

    Private Shared Sub PutImage(ByVal bank As Integer, ByVal index As Integer, ByVal data As String)
        ' Writes the text's bytes at byte index within the bank, for example bank 0, index 108.
        Using fs As New FileStream(Environment.GetEnvironmentVariable("MILL_IMAGE"), FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            fs.Seek(bank * 65536L + index, SeekOrigin.Begin)
            fs.Write(Text.Encoding.Default.GetBytes(data), 0, data.Length)
        End Using
    End Sub

    <Fact>
    Public Sub GetTitles_WritesTheDtl_ThatTitleListShows()
        Dim s = OpenScheduler()
        ' Catalog rows of bank 0 after its 108-byte header: number, type, random, two title halves;
        ' a row starting with a space opens the library information (name, copyright, web address).
        Dim catalog = {"0012CA000000Westminster         Quarters", "0007FB000000Toll", "0030EE000000Amazing Grace", Space(12) & "Standard", Space(12) & "(c) Maker", "", Space(12) & "www.example.com"}
        ' Each catalog row is padded to 54 characters. The empty row becomes 54 spaces, and no
        ' library entry comes from it, as the three LibraryInfo values show.
        PutImage(0, 108, String.Concat(catalog.Select(Function(r) r.PadRight(54))))
        Using answers As New DialogAnswers(DialogResult.OK)
            ' Getting the titles ends with one message, answered OK, and writes the .dtl file read
            ' below.
            Click(s, "TitlesToolStripMenuItem")
            Assert.Equal(1, answers.Seen.Count)
        End Using
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(Globals.MyGlobals.RootFileDir, "12345678.dtl"))
        Dim texts = Function(xpath As String) doc.SelectNodes(xpath).Cast(Of XmlNode)().Select(Function(n) n.InnerText).ToArray()
        Assert.Equal({"0012", "0007", "0030"}, texts("/LibraryTitles/Selection/Name"))
        ' The two title halves are joined with one space, so "Westminster" and "Quarters" become
        ' "Westminster Quarters".
        Assert.Equal({"Westminster Quarters", "Toll", "Amazing Grace"}, texts("/LibraryTitles/Selection/Title"))
        Assert.Equal({"Standard", "(c) Maker", "www.example.com"}, texts("/LibraryTitles/LibraryInfo/*").Select(Function(t) t.Trim()))
        Assert.Equal({"8000", "8001", "8002"}, texts("/LibraryTitles/RecSelection/Name"))

        Dim titles As TitleList = s.MyDevTitles
        Dim lv = Slots(titles)
        Dim series = CType(Member(titles, "cmbTitle_Lookup"), ComboBox)
        Dim shown = Function() lv.Items.Cast(Of ListViewItem)().Select(AddressOf Row).ToArray()
        Assert.Equal({"Full Carillon Music", "Bell Ringing/Special", "User Recordings", "SD User Titles"}, series.Items.Cast(Of String)())
        ' Under "Full Carillon Music" the view lists Toll as 3007, and Amazing Grace as both 0030
        ' and 3030.
        Assert.Equal({"3007|Toll|Full Carillon Music|", "0030|Amazing Grace|Full Carillon Music|", "3030|Amazing Grace|Full Carillon Music|"}, shown())
        ' A column click sorts up, again down, a third time back to the order read.
        For Each order In {"0030 3007 3030", "3030 3007 0030", "3007 0030 3030"}
            Run(titles, "ListView1_ColumnClick", lv, New ColumnClickEventArgs(0))
            Assert.Equal(order, String.Join(" ", lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text)))
        Next
        lv.Items(1).Selected = True
        Run(titles, "ListView1_KeyPress", lv, New KeyPressEventArgs(Chr(3)))
        Assert.Equal("0030", Clipboard.GetText())
        series.SelectedIndex = 1
        Assert.Equal({"0007|Toll|Bell Ringing/Special|"}, shown())
        series.SelectedIndex = 2
        Assert.Equal("8002|Evening Hymn" & Space(8) & "|User Recordings|", shown()(2))
        titles.Close()

        ' The view menu reopens the titles from the saved .dtl file, with the same three rows.
        Click(s, "ViewTitlesMenuItem")
        Assert.Equal("12345678.dtl (Last Known Device Titles)", s.MyDevTitles.Text)
        Assert.Equal(3, Slots(s.MyDevTitles).Items.Count)
        Quit(s)
    End Sub

    <Fact>
    Public Sub NewSchedule_IsAWeekOfEmptyQuarterHours()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        Dim r = Rows(tab)
        Assert.Equal("Untitled.sc", tab.Text)
        Assert.True(s.Controls.OfType(Of MdiClient)().Single().Height > 200)
        ' A week of quarter hours: 7 × 24 × 4 = 672 slots. Slot 49 is 49 quarters into Sunday,
        ' 12:15 PM, and slot 103 is 103 − 96 = 7 quarters into Monday, 1:45 AM.
        Assert.Equal(672, r.Length)
        Assert.Equal("Sun|12:00 AM|6|OFF|" & Blank, r(0))
        Assert.Equal("Sun|12:15 PM|6|OFF|" & Blank, r(49))
        Assert.Equal("Mon|1:45 AM|6|OFF|" & Blank, r(103))
        Assert.Equal("Sat|11:45 PM|6|OFF|" & Blank, r(671))
        ' Subitem 1's Tag holds each slot's index as a string; the views and their tests identify
        ' slots by it.
        Assert.Equal(Enumerable.Range(0, 672).Select(Function(i) i.ToString()), Slots(tab).Items.Cast(Of ListViewItem)().Select(Function(i) CStr(i.SubItems(1).Tag)))
        Quit(s)
    End Sub

    <Fact>
    Public Sub SaveThenOpen_GivesTheSameSchedule()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        ' Slot 5 is 5 quarters after midnight on Sunday, 1:15 AM.
        SetSlot(tab, 5, "3", "CHM", "Grp5 Pau3 1234 0000")
        tab.Text &= "*"
        Dim file As String = Path.Combine(Globals.MyGlobals.RootFileDir, "week.sc")
        ' Setting the path field first lets Save write to it without a Save As dialog.
        SetField(tab, "_FileandPath", file)
        Click(s, "SaveToolStripMenuItem")
        Assert.Equal("week.sc", tab.Text)
        Dim doc As New XmlDocument
        doc.Load(file)
        Assert.Equal(672, doc.SelectNodes("/Schedule/Timeslot").Count)
        ' XPath positions count from 1, so Timeslot[6] is slot 5. InnerText joins the day, time,
        ' level, CHM/STK and selections with no separator.
        Assert.Equal("Sun1:15 AM3CHMGrp5 Pau3 1234 0000", doc.SelectSingleNode("/Schedule/Timeslot[6]").InnerText)

        s.Open_Schedule_Tab(file)
        Dim opened = s.ActiveMdiChild
        Assert.NotSame(tab, opened)
        Assert.Equal("week.sc", opened.Text)
        Assert.Equal(Rows(tab), Rows(opened))
        Quit(s)
    End Sub

    <Fact>
    Public Sub OldSchFile_OpensAsAnUnsavedSc()
        Dim s = OpenScheduler()
        Dim fresh = Rows(NewTab(s))
        ' Slot 200 is Tuesday (slots 192 to 287), 8 quarters in, 2:00 AM.
        fresh(200) = "Tue|2:00 AM|2|STK|Grp3 0000 0000 0000"
        ' day 0-2, time 4-8, meridiem 9-10, level 16, CHM/STK 29-31, selections 44-62
        Dim lines = fresh.Select(Function(r) r.Split("|"c)).Select(Function(f) f(0) & " " & f(1).Split(" "c)(0).PadLeft(5) & f(1).Split(" "c)(1) & "     " & f(2) & Space(12) & f(3) & Space(12) & f(4))
        Dim file As String = Path.Combine(Globals.MyGlobals.RootFileDir, "old week.sch")
        IO.File.WriteAllLines(file, lines)
        s.Open_Schedule_Tab(file)
        Dim tab = CType(s.ActiveMdiChild, SchedList)
        ' An .sch opens as an unsaved .sc with no path, so the next save has to ask for one.
        Assert.Equal("old week.sc*", tab.Text)
        Assert.Equal("", tab.FileandPath)
        Assert.Equal(fresh, Rows(tab))
        Quit(s)
    End Sub

    <Fact>
    Public Sub PutThenGetSchedule_ThroughTheUnit_GivesTheSameSlots()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        SetSlot(tab, 0, "1", "OFF", "Grp1 0000 0000 0000")
        SetSlot(tab, 100, "3", "CHM", "Grp5 Pau3 1234 0000")
        SetSlot(tab, 671, "8", "STK", "9999 0001 00A0 0000")
        Using answers As New DialogAnswers(DialogResult.OK)
            Click(s, "PutScheduleToolStripMenuItem")
            Assert.Equal(1, answers.Seen.Count)
        End Using
        Dim sent = Text.Encoding.Default.GetBytes(tab.Send_Schedule_to_String())
        Dim sys = ImageBank(256)
        ' The schedule string is 6048 bytes (672 slots × 9). It lands at the start of bank 256,
        ' with the byte sum mod 256 at index 8191.
        Assert.Equal(sent, sys.Take(6048))
        Assert.Equal(CByte(sent.Sum(Function(b) CInt(b)) Mod 256), sys(8191))
        Assert.Equal(AscW("F"c), CInt(sys(22258)))
        Assert.Equal("F", s.MyMillCom.DeviceScheduleStatus)

        Using answers As New DialogAnswers(DialogResult.OK)
            Click(s, "ScheduleToolStripMenuItem")
            Assert.Equal(1, answers.Seen.Count)
        End Using
        Dim got = s.ActiveMdiChild
        ' A schedule read from the unit opens as an unsaved tab named after the unit, with the
        ' same rows as the one sent.
        Assert.Equal("12345678.sc*", got.Text)
        Assert.Equal(Rows(tab), Rows(got))
        Quit(s)
    End Sub

    <Fact>
    Public Sub SlotBytes_FollowTheUnitsEncoding()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        SetSlot(tab, 0, "1", "OFF", "Grp5 Pau3 1234 00A0")
        SetSlot(tab, 1, "3", "CHM", Blank)
        SetSlot(tab, 2, "3", "STK", Blank)
        SetSlot(tab, 3, "9", "OFF", Blank)
        Dim b = Text.Encoding.Default.GetBytes(tab.Send_Schedule_to_String())
        Assert.Equal(6048, b.Length)
        ' Each slot takes 9 bytes, one byte first and then two per selection group. Here "Grp5"
        ' gives A0 05, "Pau3" gives A1 03, "1234" gives 12 34 and "00A0" gives 00 A0.
        Assert.Equal(New Byte() {0, &HA0, 5, &HA1, 3, &H12, &H34, 0, &HA0}, b.Take(9))
        ' Slot n starts at byte 9n, so these are the first bytes of slots 1 to 4. Slot 4 is
        ' unchanged from the default, and level 9 OFF gives the same byte, 5.
        Assert.Equal({10, 26, 5, 5}, {b(9), b(18), b(27), b(36)}.Select(Function(x) CInt(x)))
        Quit(s)
    End Sub

    <Fact>
    Public Sub ClosingAChangedTab_YesThenCancelTheSaveDialog_KeepsTheTab()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        SetSlot(tab, 5, "3", "CHM", Blank)
        tab.Text &= "*"
        ' Yes to saving, then Cancel on the save dialog: the close is abandoned and the edit
        ' stays.
        Using answers As New DialogAnswers(DialogResult.Yes, DialogResult.Cancel)
            tab.Close()
            Assert.Equal(2, answers.Seen.Count)
        End Using
        Assert.False(tab.IsDisposed)
        Assert.Equal("Sun|1:15 AM|3|CHM|" & Blank, Rows(tab)(5))
        Quit(s)
    End Sub

    <Fact>
    Public Sub ChangeTimeSlot_SetsTheSelectedSlots_AndTheDailyTimes()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        ' View_All fills ListView2 with every slot, so indexes 10 to 12 there are Sunday 2:30,
        ' 2:45 and 3:00 AM.
        Run(tab, "View_All")
        For Each i In {10, 11, 12}
            Slots(tab, "ListView2").Items(i).Selected = True
        Next
        Click(s, "CreateToolStripMenuItem")
        Dim ed As ChangeTimeSlot = s.MyTChanger
        Dim tabs = CType(Member(ed, "TabControl1"), TabControl)
        Dim page = Function(tag As String) tabs.TabPages.Cast(Of TabPage)().First(Function(p) CStr(p.Tag) = tag)
        Assert.True(tabs.SelectedTab.Visible)
        tabs.SelectedTab = page("Selected")
        CType(Member(ed, "CheckBox3"), CheckBox).Checked = True
        ' Each checkbox enables the field beside it. Level index 2 is 3, and CHM/STK index 1 is
        ' CHM, as the rows asserted below show.
        CType(Member(ed, "CboxLevel"), ComboBox).SelectedIndex = 2
        CType(Member(ed, "CheckBox4"), CheckBox).Checked = True
        CType(Member(ed, "CboxChmStk"), ComboBox).SelectedIndex = 1
        CType(Member(ed, "CboxSel1"), ComboBox).Text = "Pau1"
        Click(ed, "Button2")
        Dim r = Rows(tab)
        ' An edited selections field ends with a trailing space, unlike the untouched Blank.
        Assert.Equal("Sun|2:30 AM|3|CHM|Pau1 0000 0000 0000 ", r(10))
        Assert.Equal(r(10).Replace("2:30", "2:45"), r(11))
        Assert.Equal(r(10).Replace("2:30", "3:00"), r(12))
        ' 669 = 672 − 3: only the three selected slots changed.
        Assert.Equal(669, r.Count(Function(x) x.EndsWith("|6|OFF|" & Blank)))
        Assert.EndsWith("*", tab.Text)

        ' Daily: 8:15 AM on Monday and Wednesday only.
        tabs.SelectedTab = page("Daily")
        Run(ed, "Button4_Click", Nothing, EventArgs.Empty)
        CType(Member(ed, "DMon"), CheckBox).Checked = True
        CType(Member(ed, "DWed"), CheckBox).Checked = True
        ' These picks give 8:15 AM. The slot is day × 96 + 33, since 8 h 15 min is 33 quarters.
        CType(Member(ed, "CboxDSHour"), ComboBox).SelectedIndex = 8
        CType(Member(ed, "CboxDSMin"), ComboBox).SelectedIndex = 1
        CType(Member(ed, "CboxDSMer"), ComboBox).SelectedIndex = 1
        ' Level unchecked leaves 6, and CHM/STK index 2 is STK. 667 = 669 − 2 because Monday and
        ' Wednesday were added.
        CType(Member(ed, "CheckBox3"), CheckBox).Checked = False
        CType(Member(ed, "CboxChmStk"), ComboBox).SelectedIndex = 2
        CType(Member(ed, "CboxSel1"), ComboBox).Text = "1234"
        Click(ed, "Button2")
        r = Rows(tab)
        Assert.Equal("Mon|8:15 AM|6|STK|1234 0000 0000 0000 ", r(96 + 33))
        Assert.Equal("Wed|8:15 AM|6|STK|1234 0000 0000 0000 ", r(3 * 96 + 33))
        Assert.Equal(667, r.Count(Function(x) x.EndsWith("|6|OFF|" & Blank)))
        Quit(s)
    End Sub

    <Fact>
    Public Sub Views_ListTheSlotsTheyName()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        SetSlot(tab, 1, "6", "CHM", Blank)
        SetSlot(tab, 2, "6", "OFF", "Grp1 0000 0000 0000")
        SetSlot(tab, 3, "6", "STK", "Grp2 0000 0000 0000")
        Dim shown = Function() Slots(tab, "ListView2").Items.Cast(Of ListViewItem)().Select(Function(i) CStr(i.SubItems(1).Tag)).ToArray()
        ' Slot 1 has only CHM, slot 2 only selections and slot 3 both. View_Checked lists only 3,
        ' and the two named views list the slots that have their own field set.
        tab.View_Checked()
        Assert.Equal({"3"}, shown())
        Click(tab, "ViewSelections")
        Assert.Equal({"2", "3"}, shown())
        Click(tab, "ViewCHMSTK")
        Assert.Equal({"1", "3"}, shown())
        Click(tab, "ViewAll")
        Assert.Equal(672, shown().Length)
        Quit(s)
    End Sub

    <Fact>
    Public Sub BadScheduleFiles_ShowTheirMessage_AndLeaveTheSchedulerOpen()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        Dim dir As String = Path.Combine(Globals.MyGlobals.RootFileDir, "Schedules")
        Directory.CreateDirectory(dir)
        Dim good As String = Path.Combine(dir, "good.sc")
        SetField(tab, "_FileandPath", good)
        tab.Save_Schedule()
        ' 600 lines is fewer than the 672 slots a schedule has, and broken.sc is cut off mid-XML.
        File.WriteAllLines(Path.Combine(dir, "short.sch"), Enumerable.Repeat(Space(63), 600))
        File.WriteAllText(Path.Combine(dir, "broken.sc"), "<Schedule><Timeslot>")
        ' Each path answers an open dialog and each OK a message. The messages starting with "File
        ' " must be exactly these two, in this order.
        Using answers As New DialogAnswers(Path.Combine(dir, "short.sch"), DialogResult.OK, Path.Combine(dir, "broken.sc"), DialogResult.OK)
            Click(s, "OpenToolStripMenuItem")
            Click(s, "OpenToolStripMenuItem")
            ' What File > Open does with a file chosen and gone since.
            s.Open_Schedule_Tab(Path.Combine(dir, "gone.sc"))
            Application.DoEvents()
            Assert.Equal({"File is corrupt", "File not found"}, answers.Seen.Where(Function(t) t.StartsWith("File ")))
        End Using
        ' No bad file leaves a tab open, and the good file still opens with the same rows.
        Assert.Equal({tab}, s.MdiChildren)
        s.Open_Schedule_Tab(good)
        Assert.Equal(Rows(tab), Rows(s.ActiveMdiChild))
        Quit(s)
    End Sub

    <Fact>
    Public Sub ORView_EditFromSelections_ChangesTheSelectedSlot_AndShowsIt()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        ' Slot 136 is Monday (96) plus 40 quarters, 10:00 AM. It is the only slot the OR view
        ' lists, so it sits at row 0 of ListView2.
        SetSlot(tab, 136, "6", "CHM", Blank)
        Click(tab, "ViewSlotsWithSelectionsORCHMSTK")
        Dim shown = Slots(tab, "ListView2")
        shown.Items(0).Selected = True
        Click(s, "CreateToolStripMenuItem")
        Dim ed As ChangeTimeSlot = s.MyTChanger
        Dim tabs = CType(Member(ed, "TabControl1"), TabControl)
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage)().First(Function(p) CStr(p.Tag) = "Selected")
        CType(Member(ed, "CboxSel1"), ComboBox).Text = "Pau1"
        Click(ed, "Button2")
        ' The edit lands on slot 136, not on slot 0 of the full list, and the filtered row shows
        ' the new values.
        Assert.Equal("Mon|10:00 AM|6|CHM|Pau1 0000 0000 0000 ", Rows(tab)(136))
        Assert.Equal("Sun|12:00 AM|6|OFF|" & Blank, Rows(tab)(0))
        Assert.Equal(Rows(tab)(136), Row(shown.Items(0)))
        Quit(s)
    End Sub

    <Fact>
    Public Sub UnsavedSchedules_AreAskedForOnSaveAll_CloseOthers_AndExit()
        Dim s = OpenScheduler()
        Dim dir As String = Globals.MyGlobals.RootFileDir
        Dim tabs = {"a", "b", "c", "d"}.Select(Function(name)
                                                   Dim t = NewTab(s)
                                                   SetField(t, "_FileandPath", Path.Combine(dir, name & ".sc"))
                                                   Return t
                                               End Function).ToArray()
        ' Only a and b are marked as changed. Save All asks once; Yes writes both files to the
        ' paths set above.
        tabs(0).Text &= "*"
        tabs(1).Text &= "*"
        Using answers As New DialogAnswers(DialogResult.Yes)
            Click(s, "SaveAllToolStripMenuItem")
            Assert.Equal(1, answers.Seen.Count)
        End Using
        Assert.True(File.Exists(Path.Combine(dir, "a.sc")) AndAlso File.Exists(Path.Combine(dir, "b.sc")))
        Assert.Equal({"Untitled.sc", "Untitled.sc"}, s.MdiChildren.Select(Function(f) f.Text))

        ' Close Other Schedules, not saving the other changed one; the active one stays.
        tabs(2).Text &= "*"
        ' d is active; answering No closes the others without writing c.sc.
        tabs(3).Activate()
        Using answers As New DialogAnswers(DialogResult.No)
            Click(s, "CloseOtherTabsToolStripMenuItem")
            Assert.Equal(1, answers.Seen.Count)
        End Using
        Assert.Equal({tabs(3)}, s.MdiChildren)
        Assert.False(File.Exists(Path.Combine(dir, "c.sc")))

        ' Exit asks for the changed schedule; Cancel keeps the Scheduler open.
        tabs(3).Text &= "*"
        ' Cancel on the exit question keeps the Scheduler open; Quit then answers No and closes
        ' it.
        Using answers As New DialogAnswers(DialogResult.Cancel)
            s.Close()
            Assert.Equal(1, answers.Seen.Count)
        End Using
        Assert.False(s.IsDisposed)
        Quit(s)
    End Sub

    <Fact>
    Public Sub WeeklyMacros_StayBehindTheLicence_WhileTheirPathsWriteTheMacroBank()
        Dim s = OpenScheduler()
        ' Without the licence, the remove item is not available; the test drives the macro paths
        ' directly.
        Assert.False(CType(Member(s, "RemoveScheduleFromMacroToolStripMenuItem"), ToolStripItem).Available)
        Dim tab = NewTab(s)
        SetSlot(tab, 7, "2", "CHM", "Grp2 0000 0000 0000")
        ' DevSch holds the encoded schedule that Put_Schedule writes into the chosen macro.
        s.DevSch = tab.Send_Schedule_to_String()
        ' What the licensed Put does once WeeklySched has picked macro 3.
        Dim pick = Sub(remove As Boolean)
                       Dim w As New WeeklySched(s) With {.flRemove = remove}
                       w.Show()
                       CType(Member(w, "Rad3"), RadioButton).Checked = True
                       Click(w, "ButtonOK")
                       Run(s, "Put_Schedule")
                       Run(s, "Get_Weekly_Schedules")
                   End Sub
        pick(False)
        Dim bank = ImageBank(63)
        ' Macro 3 starts at 3 × 6144 = 18432 in bank 63 and holds the 6048 schedule bytes; its
        ' name reads back as Untitled.sc.
        Assert.Equal(Text.Encoding.Default.GetBytes(s.DevSch), bank.Skip(3 * 6144).Take(6048))
        Assert.Equal({"No Schedule", "Untitled.sc"}, {s.MacroFile(2), s.MacroFile(3)})

        pick(True)
        bank = ImageBank(63)
        ' Removing macro 3 fills its 6048 bytes, and the 256 bytes from 61440 + 3 × 256, with 255,
        ' and its name reads "No Schedule" again.
        Assert.All(bank.Skip(3 * 6144).Take(6048).Concat(bank.Skip(61440 + 3 * 256).Take(256)), Sub(b) Assert.Equal(255, b))
        Assert.Equal("No Schedule", s.MacroFile(3))
        Quit(s)
    End Sub

    <Fact>
    Public Sub ChmStrk_DragSelect_ThenChange_SetsTheChosenQuartersOnly()
        Dim s = OpenScheduler()
        Dim tab = NewTab(s)
        SetSlot(tab, 300, "6", "STK", Blank)
        Click(s, "ChangeViewChimesStrikesToolStripMenuItem")
        Dim ed As ChmStrk = s.MyChmStk
        Dim grid = CType(Member(ed, "ShapeContainer1"), PowerPacks.ShapeContainer)
        Dim cell = Function(tag As Integer) grid.Shapes.Cast(Of PowerPacks.RectangleShape)().First(Function(c) CStr(c.Tag) = tag.ToString())
        ' The STK slot 300 is drawn in yellow before any selection.
        Assert.Equal(Color.Yellow, cell(300).BackColor)
        ' Drag on Tuesday from 1:00 AM to 2:15 AM: slots 196 to 201.
        Run(grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 7 * 4 + 1 + 3, 2 * 51 + 25, 0))
        Run(grid, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 7 * 9 + 2 + 3, 2 * 51 + 25, 0))
        Assert.Equal(Color.Red, cell(196).BackColor)
        CType(Member(ed, "CBoxChmStk"), ComboBox).SelectedIndex = 1
        Click(ed, "Button2")
        ' Then level 3, but not on the top of the hour.
        CType(Member(ed, "RadLevel"), RadioButton).Checked = True
        CType(Member(ed, "CboxLevel"), ComboBox).SelectedIndex = 2
        ' With the top of the hour excluded, 1:00 and 2:00 AM (slots 196 and 200) keep level 6,
        ' while all six get CHM.
        CType(Member(ed, "DTop"), CheckBox).Checked = False
        Click(ed, "Button2")
        Dim r = Rows(tab)
        Assert.Equal({"6", "3", "3", "3", "6", "3"}, r.Skip(196).Take(6).Select(Function(x) x.Split("|"c)(2)))
        Assert.All(r.Skip(196).Take(6), Sub(x) Assert.Contains("|CHM|", x))
        ' 665 = 672 − 6 − 1: the six dragged slots plus STK slot 300.
        Assert.Equal(665, r.Count(Function(x) x.EndsWith("|6|OFF|" & Blank)))
        Assert.EndsWith("*", tab.Text)
        ' A click on the form clears the red selection marks; cell 196 is redrawn in aquamarine.
        Run(ed, "ChmStrk_Click", ed, EventArgs.Empty)
        Assert.Equal(Color.Aquamarine, cell(196).BackColor)
        Quit(s)
    End Sub

    <Fact>
    Public Sub Options_ViewToggles_CtrlTab()
        Dim s = OpenScheduler()
        Dim strip = CType(Member(s, "FileStrip"), ToolStrip)
        ' Each radio button sets the file strip's image size to the width after the colon.
        For Each size In {"RadioButton3:64", "RadioButton1:16", "RadioButton2:32"}
            CType(Member(s.MyOptions, size.Split(":"c)(0)), RadioButton).Checked = True
            Assert.Equal(CInt(size.Split(":"c)(1)), strip.ImageScalingSize.Width)
        Next
        Click(s, "ViewFileToolStripMenuItem1")
        Assert.False(strip.Visible)
        Click(s, "ShowAllToolStripMenuItem")
        Assert.True(strip.Visible)

        ' Ctrl+Tab brings the next of the Scheduler's windows to the front.
        NewTab(s)
        Click(s, "CreateToolStripMenuItem")
        Assert.Same(s.MyTChanger, s.ZOrder(0))
        ' &H100 is WM_KEYDOWN. Ctrl+Tab moves the schedule-change window from the front of the
        ' Scheduler's z-order to behind the Scheduler.
        Run(s.MyTChanger, "ProcessCmdKey", New Message With {.Msg = &H100}, Keys.Control Or Keys.Tab)
        Assert.Equal({CType(s, Form), s.MyTChanger}, s.ZOrder)
        Quit(s)
    End Sub

    <Fact>
    Public Sub NoUnit_OffersTheSavedDeviceSchedule()
        NewImage()
        ' The unit is never opened, so getting the schedule reports that no device was found.
        Dim unit As New MillCom.MILLENNIUMCOM
        NewRootDir()
        Dim s As New Scheduler.Scheduler(unit, NewSuite(unit))
        s.Show()
        Dim tab = NewTab(s)
        SetSlot(tab, 9, "4", "STK", "Pau2 0000 0000 0000")
        ' The schedule is saved as <serial>.dsc in RootFileDir, which is the file offered after
        ' the "No device found" message.
        Dim saved = Path.Combine(Globals.MyGlobals.RootFileDir, unit.DeviceSerial & ".dsc")
        SetField(tab, "_FileandPath", saved)
        tab.Save_Schedule()
        ' "No device found", then "Previously saved device schedule found... open it?"
        Using answers As New DialogAnswers(DialogResult.OK, DialogResult.Yes)
            Click(s, "ScheduleToolStripMenuItem")
            Assert.Equal(2, answers.Seen.Count)
        End Using
        Assert.Equal(unit.DeviceSerial & ".dsc (Last Known Device Schedule)", s.MyDevSchedule.Text)
        Assert.Equal(Rows(tab), Rows(s.MyDevSchedule))
        s.MyDevSchedule.Close()
        Assert.True(s.MyDevSchedule.IsDisposed)
        Quit(s)
    End Sub

End Class
