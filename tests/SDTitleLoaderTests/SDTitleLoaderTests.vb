Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Xml
Imports MillCom
Imports SDTitleLoader

''' <summary>
''' SD Titles as the suite opens it (New SDTitles(unit, suite)), on the device stand-in. The six
''' lists are kept in RootFileDir\sdtitles.xml; the unit's active list number is the byte at bank
''' 255, index 32644.
''' </summary>
Public Class SDTitleLoaderTests


    ''' <summary>
    ''' Shows the form and pumps the message loop once, so its load code has run before the test
    ''' reads its controls.
    ''' </summary>
    Private Shared Function Open(ByVal unit As MILLENNIUMCOM) As SDTitles
        Dim f As New SDTitles(unit, NewSuite(unit))
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Fills the selection, top and bottom text boxes, then runs the add handler just as the Add
    ''' button would.
    ''' </summary>
    Private Shared Sub Add(ByVal f As SDTitles, ByVal sel As String, ByVal top As String, ByVal bottom As String)
        Member(f, "TextBox1").Text = sel
        Member(f, "TextBox2").Text = top
        Member(f, "TextBox3").Text = bottom
        Run(f, "CMDAddTitle_Click", Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Each ListView row is reduced to its first three columns joined with "|", matching the format
    ''' of Stored.
    ''' </summary>
    Private Shared Function Rows(ByVal f As SDTitles) As String()
        Return CType(Member(f, "ListView1"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(3).Select(Function(s) s.Text))).ToArray()
    End Function

    ''' <summary>The rows of one card's table in the hidden store.</summary>
    Private Shared Function Stored(ByVal card As Integer) As String()
        ' The file is loaded straight from RootFileDir, bypassing the form, so the asserts check
        ' what was persisted. Each SDCard<n> element under the root is one row, with its child
        ' texts joined by "|".
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(Globals.MyGlobals.RootFileDir, "sdtitles.xml"))
        Return doc.SelectNodes("/*/SDCard" & card).Cast(Of XmlNode)().Select(Function(n) String.Join("|", n.ChildNodes.Cast(Of XmlNode)().Select(Function(c) c.InnerText))).ToArray()
    End Function

    <Fact>
    Public Sub Titles_added_and_edited_in_each_list_are_kept()
        NewRootDir()
        Dim unit = OpenUnit()
        Dim f = Open(unit)
        ' The title is saved as "Evening hymn", showing that its first letter is upper-cased while
        ' the rest is kept.
        Add(f, "6001", "evening hymn", "Choir")
        Assert.Equal({"6001|Evening hymn|Choir"}, Stored(1))
        ' A selection outside 6000-6499 is refused.
        Using New DialogAnswers(DialogResult.OK)
            Add(f, "7001", "Carol", "")
        End Using
        Assert.Equal(1, Rows(f).Length)

        ' Two cells edited in place, each ended with Enter, kept when card 2 is chosen.
        Dim lv = CType(Member(f, "ListView1"), ListViewEx.ListViewEx)
        ' Simulates an in-place edit: the subitem click opens TextBox4 over the cell, the text is
        ' typed, and Enter ends the edit.
        Dim edit = Sub(col As Integer, text As String)
                       lv.Focus()   ' the click on the cell
                       Run(f, "ListView1_SubItemClicked", lv, New ListViewEx.SubItemEventArgs(lv.Items(0), col))
                       Member(f, "TextBox4").Text = text
                       Run(Member(f, "TextBox4"), "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Return)))
                   End Sub
        edit(1, "morning hymn")
        edit(2, "Bells")
        ' Focus is moved to Button3 before its handler runs, as a real click would do, and the
        ' handler moves the form to card 2.
        Member(f, "Button3").Focus()
        Run(f, "Button3_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"6001|Morning hymn|Bells"}, Stored(1))

        ' Card 2 has its own list.
        Assert.Empty(Rows(f))
        Add(f, "6002", "Peal", "")
        Assert.Equal({"6002|Peal|"}, Stored(2))
        f.Close()

        ' Reopening the form reads the stored file back; the rows shown are card 1's list.
        Dim g = Open(unit)
        Assert.Equal({"6001|Morning hymn|Bells"}, Rows(g))
        g.Close()
    End Sub

    <Fact>
    Public Sub A_selection_that_is_not_a_number_is_refused_with_a_message()
        NewRootDir()
        Dim f = Open(OpenUnit())
        Using answers As New DialogAnswers(DialogResult.OK)
            ' "60a1" is not a number. Exactly one message is seen, and nothing is added.
            Add(f, "60a1", "Carol", "")
            Assert.Equal(1, answers.Seen.Count)
        End Using
        Assert.Empty(Rows(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub Delete_and_delete_all_are_kept()
        NewRootDir()
        Dim f = Open(OpenUnit())
        Add(f, "6001", "One", "")
        Add(f, "6002", "Two", "")
        Add(f, "6003", "Three", "")
        Dim lv = CType(Member(f, "ListView1"), ListView)
        ' The stored rows that remain, 6001 and 6002, show that the row at index 1 held 6003, so
        ' the view's order is not the order in which titles were added.
        lv.Items(1).Selected = True
        Run(f, "DeleteToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"6001|One|", "6002|Two|"}, Stored(1))
        Run(f, "DeleteAllToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Empty(Stored(1))
        Assert.Empty(Rows(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub A_list_saved_as_a_file_opens_into_another_card()
        NewRootDir()
        Dim f = Open(OpenUnit())
        Add(f, "6001", "One", "a")
        Add(f, "6002", "Two", "b")
        ' Save As and Open below their file dialogs.
        Dim file = Path.Combine(NewTempDir(), "cards.sdt")
        ' The save and open handlers are called with a path, so no file dialogs appear. Button7
        ' switches to card 6, and the file opened there is stored under SDCard6.
        Run(f, "Save_Titles_to_File", file)
        Run(f, "Button7_Click", Nothing, EventArgs.Empty)
        Run(f, "File_Open", file)
        Assert.Equal({"6001|One|a", "6002|Two|b"}, Rows(f))
        Assert.Equal({"6001|One|a", "6002|Two|b"}, Stored(6))
        f.Close()
    End Sub

    <Fact>
    Public Sub The_active_list_is_read_from_and_written_to_the_unit()
        NewRootDir()
        Dim unit = OpenUnit()
        Dim f = Open(unit)
        ' Make active and Get below their confirmations.
        Run(f, "RadioButton3_Click", Nothing, EventArgs.Empty)
        Run(f, "Set_Active_SDTitles")
        Assert.Equal(3, Active_Byte(unit, Nothing))
        ' Writing 5 on the unit directly, then running the Get handler, must check only
        ' RadioButton5.
        Active_Byte(unit, 5)
        Run(f, "Get_Active_SDTitles")
        Dim checks = Enumerable.Range(1, 6).Select(Function(i) CBool(Member(f, "RadioButton" & i).Checked)).ToArray()
        Assert.Equal({False, False, False, False, True, False}, checks)
        ' Waits for the form's background job to end before closing, so the job does not outlive
        ' the form.
        WaitWorker(f)
        f.Close()
    End Sub

    ''' <summary>Reads the active list byte, or writes it when a value is given.</summary>
    Private Shared Function Active_Byte(ByVal unit As MILLENNIUMCOM, ByVal value As Integer?) As Integer
        ' Enters slave mode and selects bank 255, index 32644, then moves one byte. The
        ' character's code is the list number. Normal mode is restored before returning.
        Assert.True(unit.Put_Unit_in_Slave_Mode(False, True))
        Assert.True(unit.Set_Flash_Bank(255))
        Assert.True(unit.Set_Flash_Bank_Index(32644))
        If value.HasValue Then
            Assert.True(unit.Write_Block_to_Device(Chr(value.Value)))
        Else
            value = Encoding.Default.GetBytes(unit.Read_Block_from_Device(1))(0)
        End If
        unit.Put_Unit_in_Normal_Mode()
        Return value.Value
    End Function

End Class
