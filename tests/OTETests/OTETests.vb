Imports System.IO
Imports System.Threading
Imports MillCom
Imports OTE

''' <summary>
''' One Time Events as the suite opens it (New OneTimeEvents(unit, suite)) on the device stand-in:
''' adding and editing events, their tags, sorting, the .ote file, order changes, the unit's events
''' and titles.
''' </summary>
Public Class OTETests

    ''' <summary>
    ''' The OTE assembly's My.Settings object, held as Object, so Reset and FilePath below are
    ''' resolved late, at run time.
    ''' </summary>
    Private Shared ReadOnly Settings As Object =
        GetType(OneTimeEvents).Assembly.GetType("OTE.My.MySettings").GetProperty("Default").GetValue(Nothing)

    ''' <summary>The form shown on a unit, with a fresh root folder unless kept.</summary>
    Private Shared Function Open(Optional ByVal unit As MILLENNIUMCOM = Nothing) As OneTimeEvents
        ' With no unit given, the settings, the root folder and the unit all start fresh; a unit
        ' passed in keeps all three, which lets Saved_file_opens_again_and_is_reopened_at_load see
        ' the form reopen the file it saved last.
        If unit Is Nothing Then
            Settings.Reset()
            Settings.FilePath = ""          ' Reset leaves it on Mono
            NewRootDir()
            unit = OpenUnit()
        End If
        ' Show raises the form's Load, so whatever Load does with the settings has happened by the
        ' time Open returns.
        Dim f As New OneTimeEvents(unit, NewSuite(unit))
        f.Show()
        Return f
    End Function

    ''' <summary>Closes the form as saved, so that it asks nothing.</summary>
    Private Shared Sub Quit(ByVal f As OneTimeEvents)
        ' Without this, a form holding unsaved events would stop at its save question when Close
        ' runs.
        Run(f, "File_Saved")
        f.Close()
    End Sub

    ''' <summary>Sets the entry boxes by their texts (year as an offset from this year) and presses Add or Edit.</summary>
    Private Shared Sub Add(ByVal f As OneTimeEvents, ByVal year As Integer, ByVal month As String, ByVal day As String, ByVal time As String, ByVal sel As String, ByVal title As String)
        ' The year box is set by index, not text: index 0 is this year, so Add3's 1, 2 and 3 are
        ' the next three years.
        Member(f, "ComboBox6").SelectedIndex = year
        Member(f, "ComboBox1").Text = month
        Member(f, "ComboBox2").Text = day
        ' Splitting on both ':' and ' ' gives hour, minute and AM/PM: "12:15 AM" becomes {"12",
        ' "15", "AM"}, and "10:00 AM" keeps "00" as its minute text.
        Dim tm() As String = time.Split(":"c, " "c)
        Member(f, "ComboBox3").Text = tm(0)
        Member(f, "ComboBox4").Text = tm(1)
        Member(f, "ComboBox5").Text = tm(2)
        Member(f, "CboxSel1").Text = sel
        Member(f, "TextBox1").Text = title
        ' The one button both adds and edits: its handler reads every box set above, and the
        ' form's selection decides which it does.
        Run(f, "Button1_Click", Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Each row as its columns joined by "|": year|month|day|time|selection|title.
    ''' </summary>
    Private Shared Function Rows(ByVal f As OneTimeEvents) As String()
        Return CType(Member(f, "ListView1"), ListView).Items.Cast(Of ListViewItem).Select(
            Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray
    End Function

    ''' <summary>
    ''' The Tag strings of the first five columns joined together, so the title column is left out;
    ''' CStr of a missing Tag gives "", so an untagged column adds nothing.
    ''' </summary>
    Private Shared Function Tags(ByVal f As OneTimeEvents) As String()
        Return CType(Member(f, "ListView1"), ListView).Items.Cast(Of ListViewItem).Select(
            Function(i) String.Concat(i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(5).Select(Function(s) CStr(s.Tag)))).ToArray
    End Function

    ''' <summary>Three events, the years 1, 2 and 3 after this one.</summary>
    Private Shared Sub Add3(ByVal f As OneTimeEvents)
        ' The selections are added out of order (0123, 2001, 0042) so that sorting visibly moves
        ' rows, and the last title is empty to cover a blank title.
        Add(f, 1, "Feb", "2nd Tue", "12:15 AM", "0123", "Peal")
        Add(f, 2, "Dec", "31", "5:45 PM", "2001", "Hymn")
        Add(f, 3, "Jul", "Last Sun", "10:00 AM", "0042", "")
    End Sub

    ''' <summary>
    ''' The year the unit reads: the last two decimal digits of next year read as hexadecimal, so a
    ''' year ending in 45 gives Chr(&amp;H45), its BCD byte.
    ''' </summary>
    Private Shared ReadOnly Y1 As String = Chr(CInt("&H" & (Now.Year + 1) Mod 100))

    <Fact>
    Public Sub Add_sets_the_tags_the_unit_reads()
        Dim f = Open()
        Add3(f)
        Assert.Equal((Now.Year + 1) & "|Feb|2nd Tue|12:15 AM|0123|Peal", Rows(f)(0))
        ' year and month BCD, day code (nth weekday), hour with AM/PM bits, minutes BCD, selection BCD
        Assert.Equal(Y1 & Chr(&H2) & Chr(&HB3) & Chr(&H92) & Chr(&H15) & Chr(&H1) & Chr(&H23), Tags(f)(0))
        ' Substring(1) drops the year byte. Dec gives &H12, day 31 gives &H31, 5:45 PM gives &HA5
        ' (the PM base &HA0 plus hour 5) and &H45, and selection 2001 gives &H20 &H01.
        Assert.Equal(Chr(&H12) & Chr(&H31) & Chr(&HA5) & Chr(&H45) & Chr(&H20) & Chr(&H1), Tags(f)(1).Substring(1))
        ' Jul gives &H07, and 10:00 AM gives &H90, the AM base &H80 plus &H10 for hour 10; minute
        ' 00 and the leading "00" of 0042 each give Chr(0).
        Assert.Equal(Chr(&H7) & Chr(&HE1) & Chr(&H90) & Chr(0) & Chr(0) & Chr(&H42), Tags(f)(2).Substring(1))
        ' the day list follows the month: its days, then 35 "nth weekday" codes
        Member(f, "ComboBox1").Text = "Feb"
        ' Setting the month text makes the form refill the day box: Feb always lists 29 days, so
        ' 29 + 35 = 64 items.
        Assert.Equal(29 + 35, CType(Member(f, "ComboBox2"), ComboBox).Items.Count)
        Member(f, "ComboBox1").Text = "Apr"
        Assert.Equal(30 + 35, CType(Member(f, "ComboBox2"), ComboBox).Items.Count)
        Quit(f)
    End Sub

    <Fact>
    Public Sub Selecting_events_turns_Add_into_Edit_of_the_checked_parts()
        Dim f = Open()
        Add3(f)
        Dim lv As ListView = Member(f, "ListView1")
        ' Selecting a row turns Add into Edit; CheckBox3 picks the time as the part to change, so
        ' only the time of the Dec 31 event changes and the other values typed in Add are ignored.
        lv.Items(1).Selected = True
        Assert.Equal("Edit", CType(Member(f, "Button1"), Button).Text)
        CType(Member(f, "CheckBox3"), CheckBox).Checked = True
        Add(f, 0, "Jan", "1", "9:30 AM", "9999", "x")
        Assert.Equal(3, lv.Items.Count)
        Assert.Equal((Now.Year + 2) & "|Dec|31|9:30 AM|2001|Hymn", Rows(f)(1))
        ' Characters 3 and 4 of the tags are the time: 9:30 AM gives &H89 (&H80 plus hour 9) and
        ' &H30.
        Assert.Equal(Chr(&H89) & Chr(&H30), Tags(f)(1).Substring(3, 2))
        lv.Items(1).Selected = False
        Assert.Equal("Add", CType(Member(f, "Button1"), Button).Text)
        Quit(f)
    End Sub

    <Fact>
    Public Sub Edit_is_taken_when_the_list_holds_500_events()
        Dim f = Open()
        Add3(f)
        Dim lv As ListView = Member(f, "ListView1")
        ' 497 clones of the third row bring the list to exactly 500 events.
        For i As Integer = 4 To 500
            lv.Items.Add(CType(lv.Items(2).Clone(), ListViewItem))
        Next
        lv.Items(1).Selected = True
        CType(Member(f, "CheckBox3"), CheckBox).Checked = True
        ' Otherwise = OK would answer any dialog; an empty Seen proves that Edit at 500 events
        ' shows none, and the count staying 500 shows the event was replaced, not added.
        Using answers As New DialogAnswers() With {.Otherwise = DialogResult.OK}
            Add(f, 0, "Jan", "1", "9:30 AM", "9999", "x")
            Assert.Empty(answers.Seen)
        End Using
        Assert.Equal(500, lv.Items.Count)
        Assert.Equal((Now.Year + 2) & "|Dec|31|9:30 AM|2001|Hymn", Rows(f)(1))
        Quit(f)
    End Sub

    <Fact>
    Public Sub Column_click_sorts_up_then_down_then_back_keeping_the_tags()
        Dim f = Open()
        Add3(f)
        Dim before = Tags(f)
        ' Column 4 is the selection; each click moves on from ascending to descending, then back
        ' to the order the events were added in.
        Dim click = Sub() Run(f, "ListView1_ColumnClick", Member(f, "ListView1"), New ColumnClickEventArgs(4))
        click()
        Assert.Equal({"0042", "0123", "2001"}, Rows(f).Select(Function(r) r.Split("|"c)(4)))
        click()
        Assert.Equal({"2001", "0123", "0042"}, Rows(f).Select(Function(r) r.Split("|"c)(4)))
        click()
        Assert.Equal({"0123", "2001", "0042"}, Rows(f).Select(Function(r) r.Split("|"c)(4)))
        ' The tags move with their rows through every sort and come back unchanged with the first
        ' order.
        Assert.Equal(before, Tags(f))

        ' A month and day edited while sorted are kept when the order goes back.
        click()
        CType(Member(f, "ListView1"), ListView).Items(0).Selected = True
        CType(Member(f, "CheckBox2"), CheckBox).Checked = True
        Add(f, 0, "Feb", "2", "9:30 AM", "9999", "x")
        Dim edited As String = Tags(f)(0)
        ' Two more clicks give descending and then the first order, where the edited 0042 event is
        ' last again, at row 2.
        click()
        click()
        Dim row() As String = Rows(f)(2).Split("|"c)
        Assert.Equal({"Feb", "2", "0042"}, {row(1), row(2), row(4)})
        Assert.Equal(edited, Tags(f)(2))
        Quit(f)
    End Sub

    <Fact>
    Public Sub Move_up_move_down_and_delete_change_the_order()
        Dim f = Open()
        Add3(f)
        Dim lv As ListView = Member(f, "ListView1")
        Dim sels = Function() Rows(f).Select(Function(r) r.Split("|"c)(4)).ToArray
        ' Row 2 is the 0042 event, and it stays selected as it moves: two Move Ups take it to the
        ' top, Move Down returns it to row 1, and Delete removes it.
        lv.Items(2).Selected = True
        Run(f, "MoveUpToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"0123", "0042", "2001"}, sels())
        Run(f, "MoveUpToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"0042", "0123", "2001"}, sels())
        Run(f, "MoveDnToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"0123", "0042", "2001"}, sels())
        Run(f, "DeleteToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"0123", "2001"}, sels())
        ' A trailing "*" in the caption marks the list as changed since it was last saved.
        Assert.EndsWith("*", f.Text)
        Quit(f)
    End Sub

    <Fact>
    Public Sub Saved_file_opens_again_and_is_reopened_at_load()
        Dim f = Open()
        Add3(f)
        Dim rows0 = Rows(f), tags0 = Tags(f)
        ' The full path that the two fields below make up, as Save As would set them; Save_File
        ' then writes there without a dialog.
        Dim path As String = Globals.MyGlobals.RootFileDir & "\OTE\mine.ote"    ' what Save As gives
        SetField(f, "CurFilePath", Globals.MyGlobals.RootFileDir & "\OTE\")
        SetField(f, "CurFile", "mine.ote")
        Run(f, "Save_File")
        Assert.Equal("Non-recurring - mine.ote", f.Text)
        ' New asks nothing here because the save has just cleared the changed mark.
        Run(f, "NewScheduleToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Empty(Rows(f))
        ' Reading the file back rebuilds the tags as well as the texts, so both match what was
        ' saved.
        Run(f, "File_Open", path)
        Assert.Equal(rows0, Rows(f))
        Assert.Equal(tags0, Tags(f))
        Quit(f)
        ' Passing the old unit skips the settings reset, so Load reopens mine.ote by itself.
        Dim g = Open(CType(Member(f, "MyMillCom"), MILLENNIUMCOM))
        Assert.Equal("Non-recurring - mine.ote", g.Text)
        Assert.Equal(tags0, Tags(g))
        Quit(g)
    End Sub

    <Fact>
    Public Sub Open_leaves_out_an_event_of_a_past_year_and_says_so()
        Dim f = Open()
        Dim file As String = Path.Combine(Globals.MyGlobals.RootFileDir, "OTE", "old.ote")
        Dim entry = Function(y As Integer, sel As String) "<Entry><Year>" & y & "</Year><Month>Jan</Month><Day>1</Day><Time>12:00 PM</Time><Selection>" & sel & "</Selection><Title /></Entry>"
        ' One event two years back and one next year, both in the OTE root element.
        IO.File.WriteAllText(file, "<OTE>" & entry(Now.Year - 2, "0123") & entry(Now.Year + 1, "2001") & "</OTE>")
        ' The answers go in order: the file path to the open dialog, then OK to the message about
        ' the past event.
        Using answers As New DialogAnswers(file, DialogResult.OK)
            Run(f, "OpenToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.Equal(2, answers.Seen.Count)     ' the file dialog, then the word on the event left out
        End Using
        ' Only next year's event is listed; its empty title leaves a trailing "|".
        Assert.Equal({(Now.Year + 1) & "|Jan|1|12:00 PM|2001|"}, Rows(f))
        Quit(f)
    End Sub

    <Fact>
    Public Sub Open_cancelled_or_of_a_file_not_of_events_keeps_the_list()
        ' a fresh form for each: Mono shows the same file dialog form again, which the answerer has had
        For Each answer As Object In {DialogResult.Cancel, "other.ote"}
            Dim f = Open()
            Add3(f)
            Dim rows0 = Rows(f), title0 = f.Text
            IO.File.WriteAllText(Path.Combine(Globals.MyGlobals.RootFileDir, "OTE", "other.ote"), "<CTT><Entry /></CTT>")
            ' keep the changes unsaved (No), then Cancel in the file dialog / pick the other file and OK the error
            Using New DialogAnswers(DialogResult.No, answer, DialogResult.OK)
                Run(f, "OpenToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            End Using
            ' The caption keeps its "*" too, since the changes were neither saved nor replaced.
            Assert.Equal(rows0, Rows(f))
            Assert.Equal(title0, f.Text)
            Quit(f)
        Next
    End Sub

    <Fact>
    Public Sub Selection_box_takes_digits_only()
        Dim f = Open()
        Dim e As New KeyPressEventArgs("x"c)
        Run(f, "CboxSel1_KeyPress", Member(f, "CboxSel1"), e)
        ' A letter comes back as Chr(0), so the box never receives it.
        Assert.Equal(ChrW(0), e.KeyChar)
        Quit(f)
    End Sub

    <Fact>
    Public Sub Put_then_get_gives_the_same_events_in_the_same_order_and_keeps_the_annual_events()
        Dim f = Open()
        Dim unit As MILLENNIUMCOM = Member(f, "MyMillCom")
        ' "ANNUAL" is written at the start of the annual schedule bank before the one-time events
        ' are put, to check afterwards that Put_OTE leaves it alone.
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, True))
        Assert.True(unit.Set_Flash_Bank(unit.DeviceASchBank) AndAlso unit.Set_Flash_Bank_Index(0) AndAlso unit.Write_Block_to_Device("ANNUAL"))
        unit.Put_Device_Normal()
        Add3(f)
        Dim tags0 = Tags(f)
        ' The worker is started before Put_OTE and waited for after it, so the put is complete
        ' before the list is cleared.
        f.Start_BackWorker()
        Run(f, "Put_OTE")
        WaitWorker(f)
        Assert.DoesNotContain("Error", CType(Member(f, "StatusAll"), ToolStripStatusLabel).Text)
        ' The list is emptied so that everything Get_OTE shows must come from the unit.
        Run(f, "File_New")
        f.Start_BackWorker()
        Run(f, "Get_OTE")
        WaitWorker(f)
        Assert.DoesNotContain("Error", CType(Member(f, "StatusAll"), ToolStripStatusLabel).Text)
        Assert.Equal(tags0, Tags(f))
        ' The title column is empty after the read, while the row order and every tag match what
        ' was put.
        Assert.Equal((Now.Year + 2) & "|Dec|31|5:45 PM|2001|", Rows(f)(1))
        ' Reading 6 characters of the annual bank still gives "ANNUAL".
        Assert.Equal("ANNUAL", Run(f, "Read_Events", 6))
        Quit(f)
    End Sub

    <Fact>
    Public Sub Get_titles_fills_the_title_lookup_from_the_unit()
        Dim f = Open()
        Put_Catalog(CType(Member(f, "MyMillCom"), MILLENNIUMCOM))
        f.Start_BackWorker()
        Run(f, "Get_Titles")
        ' The worker is stopped after Get_Titles and then waited for, so the title data is in
        ' place before the lookup is built from it.
        f.Stop_BackWorker()
        WaitWorker(f)
        Assert.DoesNotContain("Error", CType(Member(f, "StatusAll"), ToolStripStatusLabel).Text)
        Run(f, "Set_Title_Lookup")
        Run(f, "cmbTitleTextSet")
        Run(f, "Load_Title_File")
        Dim cmb As ComboBox = Member(f, "cmbTitle_Lookup")
        cmb.SelectedItem = "User Recordings"
        Run(f, "cmbTitle_Lookup_SelectionChangeCommitted", cmb, EventArgs.Empty)
        Dim lv As ListView = Member(f, "ListView2")
        Assert.Equal({"8000", "8001", "8002"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Quit(f)
    End Sub

End Class
