Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports MillCom

''' <summary>
''' The Annual Events tool (PerMemCal) as the suite opens it: MyMillCom and MyMillSuite set, then
''' Show, on the device stand-in and a fresh root folder.
''' </summary>
Public Class PMCTests


    ''' <summary>The tool's last-file setting (My.Settings.FilePath), which Load opens.</summary>
    Private Shared Sub Set_Last_File(ByVal path As String)
        Dim settings As Object = GetType(PMC.PerMemCal).Assembly.GetType("PMC.My.MySettings").GetProperty("Default").GetValue(Nothing)
        settings.FilePath = path
    End Sub

    Private Shared Function Open(ByVal unit As MILLENNIUMCOM) As PMC.PerMemCal
        Dim f As New PMC.PerMemCal
        f.MyMillCom = unit
        f.MyMillSuite = NewSuite(unit)
        f.Show()
        Return f
    End Function

    Private Shared Function Open_New() As PMC.PerMemCal
        NewRootDir()
        Set_Last_File("")
        Return Open(OpenUnit())
    End Function

    ''' <summary>Picks the entries by their texts and presses Add.</summary>
    Private Shared Sub Add(ByVal f As PMC.PerMemCal, ByVal month As String, ByVal day As String, ByVal hour As String, ByVal minute As String, ByVal ampm As String, ByVal sel As String, ByVal title As String)
        For Each pick In {({"ComboBox1", month}), ({"ComboBox2", day}), ({"ComboBox3", hour}), ({"ComboBox4", minute}), ({"ComboBox5", ampm})}
            Dim cb As ComboBox = Member(f, pick(0))
            cb.SelectedIndex = cb.FindStringExact(pick(1))
        Next
        Member(f, "CboxSel1").Text = sel
        Member(f, "TextBox1").Text = title
        Member(f, "Button1").PerformClick()
    End Sub

    Private Shared Function Rows(ByVal lv As ListView) As String()
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text & "=" & If(s.Tag, "").ToString))).ToArray()
    End Function

    Private Shared ReadOnly Sep_20 As String = "Sep=" & Chr(9) & "|20=" & Chr(&H20) & "|11:45 PM=" & Chr(&HB1) & Chr(&H45) & "|2009=" & Chr(&H20) & Chr(9) & "|Hymn="
    Private Shared ReadOnly Feb_3rdFri As String = "Feb=" & Chr(2) & "|3rd Fri=" & Chr(&HC6) & "|7:00 AM=" & Chr(&H87) & Chr(0) & "|0101=" & Chr(1) & Chr(1) & "|Peal="

    <Fact>
    Public Sub Add_puts_the_event_with_its_tags_in_the_list()
        Dim f = Open_New()
        Add(f, "Sep", "20", "11", "45", "PM", "2009", "Hymn")
        Add(f, "Feb", "3rd Fri", "7", "00", "AM", "0101", "Peal")
        Assert.Equal({Sep_20, Feb_3rdFri}, Rows(Member(f, "ListView1")))
        Assert.Equal("Annual Events - Untitled.pmc*", f.Text)
        ' The selection box offers the selections used so far.
        Assert.Equal({"2009", "0101"}, CType(Member(f, "CboxSel1"), ComboBox).Items.Cast(Of String).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Tag_and_day_list_rules()
        Dim f = Open_New()
        Dim days As ComboBox = Member(f, "ComboBox2")
        ' Each month lists its dates (Feb 29), then the 35 weekday choices.
        For Each m In {({"Jan", 31}), ({"Feb", 29}), ({"Apr", 30})}
            Member(f, "ComboBox1").SelectedIndex = Member(f, "ComboBox1").FindStringExact(m(0))
            Assert.Equal(m(1) + 35, days.Items.Count)
            Assert.Equal(0, days.SelectedIndex)
        Next
        ' Hours 10-12 add &H10 to the AM (&H80) or PM (&HA0) byte.
        Add(f, "Dec", "Last Sat", "12", "30", "AM", "9999", "")
        Assert.Equal("Dec=" & Chr(&H12) & "|Last Sat=" & Chr(&HE7) & "|12:30 AM=" & Chr(&H92) & Chr(&H30) & "|9999=" & Chr(&H99) & Chr(&H99) & "|=", Rows(Member(f, "ListView1"))(0))
        ' A selection that is not a number adds nothing and says so.
        Using answers As New DialogAnswers(DialogResult.OK)
            Add(f, "Dec", "1", "1", "00", "AM", "12ab", "")
            Assert.Equal({"Selection not valid!"}, answers.Seen)
        End Using
        Assert.Equal(1, Member(f, "ListView1").Items.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Selection_box_takes_digits_only()
        Dim f = Open_New()
        Dim letter As New KeyPressEventArgs("x"c)
        Run(f, "CboxSel1_KeyPress", Member(f, "CboxSel1"), letter)
        Assert.Equal(Chr(0), letter.KeyChar)
        Dim digit As New KeyPressEventArgs("7"c)
        Run(f, "CboxSel1_KeyPress", Member(f, "CboxSel1"), digit)
        Assert.Equal("7"c, digit.KeyChar)
        f.Close()
    End Sub

    <Fact>
    Public Sub Column_clicks_sort_up_down_then_restore_with_tags()
        Dim f = Open_New()
        Add(f, "Sep", "20", "11", "45", "PM", "2009", "Hymn")
        Add(f, "Feb", "3rd Fri", "7", "00", "AM", "0101", "Peal")
        Dim lv As ListView = Member(f, "ListView1")
        For Each expected In {({Feb_3rdFri, Sep_20}), ({Sep_20, Feb_3rdFri}), ({Sep_20, Feb_3rdFri})}
            Run(f, "ListView1_ColumnClick", lv, New ColumnClickEventArgs(3))
            Assert.Equal(expected, Rows(lv))
        Next
        Assert.Equal("Selection", lv.Columns(3).Text)
        ' The title list sorts the same way, by any column.
        Dim titles As ListView = Member(f, "ListView2")
        titles.Items.Add(New ListViewItem({"0102", "Wedding Peal", "Bell Ringing/Special"}))
        titles.Items.Add(New ListViewItem({"0101", "Evening Hymn", "Bell Ringing/Special"}))
        For Each first In {"0101", "0102", "0102"}
            Run(f, "ListView2_ColumnClick", titles, New ColumnClickEventArgs(1))
            Assert.Equal(first, titles.Items(0).Text)
        Next
        Assert.Equal(2, titles.Items.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Save_then_open_at_load_keeps_events_and_tags()
        Dim f = Open_New()
        Add(f, "Sep", "20", "11", "45", "PM", "2009", "Hymn")
        ' File_SaveAS_Dialog's answer: the folder and name.
        Dim dir As String = NewTempDir() & Path.DirectorySeparatorChar
        SetField(f, "CurFilePath", dir)
        SetField(f, "CurFile", "year.pmc")
        Run(f, "Save_File")
        Assert.Equal("Annual Events - year.pmc", f.Text)
        ' Save on a file that exists writes without asking.
        Add(f, "Feb", "3rd Fri", "7", "00", "AM", "0101", "Peal")
        Member(f, "SaveToolStripMenuItem").PerformClick()
        Assert.Equal("Annual Events - year.pmc", f.Text)
        Dim doc As New XmlDocument
        doc.Load(dir & "year.pmc")
        Assert.Equal({"2009", "0101"}, doc.SelectNodes("/PMC/Entry/Selection").Cast(Of XmlNode).Select(Function(n) n.InnerText).ToArray())
        f.Close()

        Dim g = Open(OpenUnit())
        Assert.Equal("Annual Events - year.pmc", g.Text)
        Assert.Equal({Sep_20, Feb_3rdFri}, Rows(Member(g, "ListView1")))
        ' New (nothing changed, so no question) empties the list.
        Member(g, "NewScheduleToolStripMenuItem").PerformClick()
        Assert.Equal(0, Member(g, "ListView1").Items.Count)
        Assert.Equal("Annual Events - Untitled.pmc", g.Text)
        g.Close()
    End Sub

    <Fact>
    Public Sub New_keeps_the_events_when_their_save_is_cancelled()
        Dim f = Open_New()
        Add(f, "Sep", "20", "11", "45", "PM", "2009", "Hymn")
        ' Yes to saving the changes, then Cancel in the Save As dialog.
        Using New DialogAnswers(DialogResult.Yes, DialogResult.Cancel)
            Member(f, "NewScheduleToolStripMenuItem").PerformClick()
        End Using
        Assert.Equal({Sep_20}, Rows(Member(f, "ListView1")))
        Assert.Equal("Annual Events - Untitled.pmc*", f.Text)
        f.Dispose()
    End Sub

    ''' <summary>A 54-character catalog record: 12 characters of code, 40 of text.</summary>
    Private Shared Function Rec(ByVal code As String, ByVal text As String) As String
        Return code.PadRight(12) & text.PadRight(40) & "  "
    End Function

    <Fact>
    Public Sub Get_titles_writes_the_title_file_and_fills_the_lookup()
        Dim f = Open_New()
        Dim unit As MILLENNIUMCOM = f.MyMillCom
        ' A catalog in library bank 0 after its 108-character header: two titles, then the
        ' library information (a record starting with a space) and three more records.
        Dim catalog As String = Rec("0101EB", "Evening Hymn") & Rec("0102FA", "Wedding Peal") &
            Rec(" ", "Test Library") & Rec(" ", "(c) Test") & Rec(" ", "Bells") & Rec(" ", "example.org")
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, False))
        For i = 0 To catalog.Length - 1 Step 256
            Assert.True(unit.Set_Flash_Bank(0) AndAlso unit.Set_Flash_Bank_Index(108 + i))
            Assert.True(unit.Write_Block_to_Device(catalog.Substring(i, Math.Min(256, catalog.Length - i))))
        Next

        Member(f, "GetTitlesToolStripMenuItem").PerformClick()
        Do While Member(f, "BackgroundWorker1").IsBusy
            Application.DoEvents()
        Loop
        Assert.Equal("Ready...Get Titles completed!", Member(f, "StatusAll").Text)

        Dim doc As New XmlDocument
        doc.Load(Path.Combine(Globals.MyGlobals.RootFileDir, unit.DeviceSerial & ".dtl"))
        Assert.Equal({"0101", "0102"}, doc.SelectNodes("/LibraryTitles/Selection/Name").Cast(Of XmlNode).Select(Function(n) n.InnerText).ToArray())
        Assert.Equal("Test Library", doc.SelectSingleNode("/LibraryTitles/LibraryInfo/Library").InnerText.Trim())
        ' The seeded user bank holds three recordings.
        Assert.Equal(3, doc.SelectNodes("/LibraryTitles/RecSelection").Count)

        ' The lookup offers the unit's series (voice B1) and lists the titles of the chosen one.
        Dim lookup As ComboBox = Member(f, "cmbTitle_Lookup")
        Assert.Equal("Full Carillon Music", lookup.Text)
        Assert.Equal({"3101=|Evening Hymn=|Full Carillon Music=", "0101=|Evening Hymn=|Full Carillon Music="}, Rows(Member(f, "ListView2")))
        lookup.SelectedIndex = lookup.FindStringExact("Bell Ringing/Special")
        Run(f, "cmbTitle_Lookup_SelectionChangeCommitted", lookup, EventArgs.Empty)
        Assert.Equal({"0102=|Wedding Peal=|Bell Ringing/Special="}, Rows(Member(f, "ListView2")))
        f.Close()
    End Sub

    <Fact>
    Public Sub Close_without_changes_closes_the_options_too()
        Dim f = Open_New()
        Dim options As Form = Member(f, "MyOptions")
        Assert.IsType(Of PMC.PMCOptions)(options)
        f.Close()
        Assert.True(f.IsDisposed)
        Assert.True(options.IsDisposed)
    End Sub

    <Fact>
    Public Sub Normal_mode_wait_ends_when_the_unit_stops_answering()
        Dim f = Open_New()
        Assert.True(f.MyMillCom.Put_Unit_in_Slave_Mode(False, False))
        f.MyMillCom.Close_Device()      ' the cable pulled: every status read now fails
        Dim wait As New Threading.Thread(Sub() Run(f, "Normal_Mode")) With {.IsBackground = True}
        wait.Start()
        Assert.True(wait.Join(10000))
        f.Dispose()
    End Sub

End Class
