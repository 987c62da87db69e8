Imports System.IO
Imports System.Xml
Imports MillCom
Imports TempoTranspose

''' <summary>
''' Change Tempo &amp; Transposition as the suite opens it (New TempoTrans(unit, suite)) on the device
''' stand-in: entries, the tempo dialog, sorting, the .ctt file, the unit's titles.
''' </summary>
Public Class TempoTransposeTests

    ''' <summary>Default settings, a fresh root folder and unit, the form shown.</summary>
    Private Shared Function Open() As TempoTrans
        ' Reached by reflection through My.MySettings.Default; Reset puts back the defaults so
        ' values saved by an earlier test do not carry over.
        GetType(TempoTrans).Assembly.GetType("TempoTranspose.My.MySettings").GetProperty("Default").GetValue(Nothing).Reset()
        NewRootDir()
        Dim unit As MILLENNIUMCOM = OpenUnit()
        Dim tt As New TempoTrans(unit, NewSuite(unit))
        tt.Show()
        Return tt
    End Function

    ''' <summary>Closes the form as saved, so that it asks nothing.</summary>
    Private Shared Sub Quit(ByVal tt As TempoTrans)
        Run(tt, "File_Saved")
        tt.Close()
    End Sub

    ''' <summary>Types an entry and presses Add.</summary>
    Private Shared Sub Add(ByVal tt As TempoTrans, ByVal sel As String, ByVal trans As Integer, ByVal title As String)
        Member(tt, "CboxSel1").Text = sel
        Member(tt, "NumericUpDown1").Value = trans
        Member(tt, "TextBox1").Text = title
        ' Invoked with the arguments a click passes; the tempo is not typed here but taken from
        ' Label1 at the time of the Add.
        Run(tt, "Button1_Click", Nothing, EventArgs.Empty)
    End Sub

    Private Shared Function Column(ByVal lv As ListView, ByVal col As Integer) As String()
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(col).Text).ToArray
    End Function

    <Fact>
    Public Sub Tempo_dialog_sets_the_tempo_shown_for_new_entries()
        Dim tt As TempoTrans = Open()
        Run(tt, "Button2_Click", Nothing, EventArgs.Empty)
        ' The dialog opened by Button2_Click is kept in the MyChngTempo field, so the test can
        ' reach its track bar and button.
        Dim dlg As ChngTempo = Member(tt, "MyChngTempo")
        Assert.True(dlg.Visible)
        CType(Member(dlg, "TrackBar1"), TrackBar).Value = -20
        CType(Member(dlg, "Button1"), Button).PerformClick()
        Assert.Equal("-20%", tt.Label1.Text)
        Assert.True(dlg.IsDisposed)
        Quit(tt)
    End Sub

    <Fact>
    Public Sub Entry_tags_encode_selection_tempo_and_transposition()
        Dim tt As TempoTrans = Open()
        tt.Label1.Text = "10%"
        ' Label1 holds the tempo used by the next Add, so each entry keeps the tempo shown when it
        ' was added.
        Add(tt, "1203", -2, "Hymn")
        tt.Label1.Text = "-4%"
        Add(tt, "0099", 3, "Peal")
        Dim items = CType(Member(tt, "ListView1"), ListView).Items
        Assert.Equal(2, items.Count)
        Assert.Equal({"1203", "10%", "-2", "Hymn"}, items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        ' The four-digit selection is stored as two chars holding two digits each: 1203 becomes
        ' 0x12 and 0x03.
        Assert.Equal(Chr(&H12) & Chr(&H3), items(0).SubItems(0).Tag)
        ' The tempo code is 16 bits, high char first: 61060 is 0xEE84, and for -4% below 60360 is
        ' 0xEBC8.
        Assert.Equal(Chr(&HEE) & Chr(&H84), items(0).SubItems(1).Tag)    ' 60560 + 10 * 50
        Assert.Equal(Chr(&HFE), items(0).SubItems(2).Tag)                ' -2, two's complement
        Assert.Equal(Chr(&H0) & Chr(&H99), items(1).SubItems(0).Tag)
        Assert.Equal(Chr(&HEB) & Chr(&HC8), items(1).SubItems(1).Tag)    ' 60560 - 4 * 50
        Assert.Equal(Chr(3), items(1).SubItems(2).Tag)
        Quit(tt)
    End Sub

    <Fact>
    Public Sub Column_click_sorts_up_then_down_then_back_to_the_order_of_entry()
        Dim tt As TempoTrans = Open()
        Add(tt, "0300", 0, "c")
        Add(tt, "0100", 1, "a")
        Add(tt, "0200", 2, "b")
        Dim lv As ListView = Member(tt, "ListView1")
        ' Each row's texts and codes (sub-item Tags), in list order.
        Dim rows = Function() lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text & "=" & CStr(s.Tag)))).ToArray
        Dim entered = rows()
        Dim click = Sub() Run(tt, "ListView1_ColumnClick", lv, New ColumnClickEventArgs(0))
        ' Clicks on a column cycle through ascending, descending and then the order of entry; the
        ' heading carries a > mark while sorted up and is plain again after the third click.
        click()
        Assert.Equal({"0100", "0200", "0300"}, Column(lv, 0))
        Assert.Equal("> Selection", lv.Columns(0).Text)
        click()
        Assert.Equal({"0300", "0200", "0100"}, Column(lv, 0))
        click()
        Assert.Equal({"0300", "0100", "0200"}, Column(lv, 0))
        Assert.Equal("Selection", lv.Columns(0).Text)
        ' Three clicks on each of the four columns must bring back the rows exactly as entered,
        ' codes included.
        For col As Integer = 0 To 3
            For n As Integer = 1 To 3
                Run(tt, "ListView1_ColumnClick", lv, New ColumnClickEventArgs(col))
            Next
            Assert.Equal(entered, rows())
        Next
        Quit(tt)
    End Sub

    <Fact>
    Public Sub Save_writes_the_entries_to_the_ctt_file()
        Dim tt As TempoTrans = Open()
        Add(tt, "1203", -2, "Hymn")
        Add(tt, "0450", 5, "Peal")
        ' What the Save As dialog gives for RootFileDir\CTT\mine.ctt
        SetField(tt, "CurFilePath", Globals.MyGlobals.RootFileDir & "\CTT\")
        SetField(tt, "CurFile", "mine.ctt")
        Run(tt, "Save_File")
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(Globals.MyGlobals.RootFileDir, "CTT", "mine.ctt"))
        Dim entries = doc.SelectNodes("/CTT/Entry").Cast(Of XmlNode).Select(Function(n) n.InnerXml).ToArray
        ' Each entry is written from its texts, not from the Tag codes, and with Tempo 0% because
        ' Label1 was left unchanged.
        Assert.Equal({"<Selection>1203</Selection><Tempo>0%</Tempo><Transposition>-2</Transposition><Title>Hymn</Title>",
                      "<Selection>0450</Selection><Tempo>0%</Tempo><Transposition>5</Transposition><Title>Peal</Title>"}, entries)
        ' A saved file drops the * that marks unsaved changes in the title; a new schedule then
        ' clears the list and names it Untitled.ctt.
        Assert.False(tt.Text.EndsWith("*"))
        Run(tt, "NewScheduleToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal(0, CType(Member(tt, "ListView1"), ListView).Items.Count)
        Assert.Equal("Change Tempo & Transposition - Untitled.ctt", tt.Text)
        Quit(tt)
    End Sub

    <Fact>
    Public Sub New_keeps_the_entries_when_their_save_is_cancelled()
        Dim tt As TempoTrans = Open()
        Add(tt, "1203", -2, "Hymn")
        ' Yes to saving the changes, then Cancel in the Save As dialog.
        Using New DialogAnswers(DialogResult.Yes, DialogResult.Cancel)
            Run(tt, "NewScheduleToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal({"1203"}, Column(Member(tt, "ListView1"), 0))
        Assert.EndsWith("*", tt.Text)
        Quit(tt)
    End Sub

    <Fact>
    Public Sub Selection_box_takes_digits_only()
        Dim tt As TempoTrans = Open()
        ' Each key goes through the KeyPress handler; a rejected key comes back as char 0, while
        ' digits and backspace (8) pass unchanged.
        Dim key = Function(c As Char)
                      Dim e As New KeyPressEventArgs(c)
                      Run(tt, "CboxSel1_KeyPress", Member(tt, "CboxSel1"), e)
                      Return e.KeyChar
                  End Function
        Assert.Equal("7"c, key("7"c))
        Assert.Equal(ChrW(8), key(ChrW(8)))
        Assert.Equal(ChrW(0), key("x"c))
        Quit(tt)
    End Sub

    <Fact>
    Public Sub Get_titles_writes_the_dtl_file_from_the_units_banks_and_lists_a_series()
        Dim tt As TempoTrans = Open()
        ' Writes two titles and the library info lines into bank 0 of the fresh image, so Get
        ' Titles has a catalog to read.
        Put_Catalog(tt.MyMillCom)
        ' The worker is started, the titles are requested, and the title list is set up and
        ' loaded; WaitWorker then pumps messages until the worker is done, before the dtl file is
        ' read.
        tt.Start_BackWorker()
        tt.Get_Titles()
        Run(tt, "cmbTitleTextSet")
        Run(tt, "Load_Title_File")
        WaitWorker(tt)
        Assert.DoesNotContain("Error", CType(Member(tt, "StatusAll"), ToolStripStatusLabel).Text)
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(Globals.MyGlobals.RootFileDir, tt.MyMillSuite.DeviceSerial & ".dtl"))
        Assert.Equal({"0012|CB|Westminster Chimes", "0034|FF|Change Ringing"},
                     doc.SelectNodes("/LibraryTitles/Selection").Cast(Of XmlNode).Select(Function(n) n("Name").InnerText & "|" & n("Type").InnerText & "|" & n("Title").InnerText))
        Assert.Equal("(c) The Maker All rights reserved", doc.SelectSingleNode("/LibraryTitles/LibraryInfo/Copyright").InnerText)
        Assert.Equal("www.example.org", doc.SelectSingleNode("/LibraryTitles/LibraryInfo/WebAddress").InnerText)
        Assert.Equal(3, doc.SelectNodes("/LibraryTitles/RecSelection").Count)
        ' The lookup offers the unit's series; Bell Ringing/Special lists code FF.
        Dim cmb As ComboBox = Member(tt, "cmbTitle_Lookup")
        ' Only type FF is listed for this series, so of the two titles only 0034 appears, together
        ' with its title and the series name.
        cmb.SelectedItem = "Bell Ringing/Special"
        Run(tt, "cmbTitle_Lookup_SelectionChangeCommitted", cmb, EventArgs.Empty)
        Dim lv As ListView = Member(tt, "ListView2")
        Assert.Equal({"0034", "Change Ringing", "Bell Ringing/Special"}, lv.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        Assert.Equal(1, lv.Items.Count)
        Quit(tt)
    End Sub

End Class
