Imports System.IO
Imports Globals

Public Class MyGlobalsTests

    ''' <summary>
    ''' The shared data folder that Move_Files copies from and that holds schedules.lsch.
    ''' </summary>
    Private Shared ReadOnly CommonData As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "MillSuite")

    Private Shared Function NewSerial() As String
        ' An eight-digit value used to keep folder names and schedule lines apart between runs.
        Return New Random().Next(10000000, 99999999).ToString()
    End Function

    <Fact>
    Public Sub The_root_folder_is_kept_in_the_settings_and_falls_back_when_gone()
        ' The root value and user-folder flag live in settings shared by every test, so both are
        ' put back in Finally.
        Dim saved As String = MyGlobals.Get_Root_Value()
        Dim savedUserFolders As Boolean = MyGlobals.Get_flUserFolders()
        Try
            Dim dir As String = TestUnit.NewTempDir()
            MyGlobals.Set_Root_Dir(dir)
            MyGlobals.Set_flUserFolders(False)
            Assert.Equal(dir, MyGlobals.Get_Root_Value())
            ' With user folders off, Get_Root_Dir is the root value plus "\MillSuite", and that
            ' folder is created.
            Assert.Equal(dir & "\MillSuite", MyGlobals.Get_Root_Dir())
            Assert.True(Directory.Exists(Path.Combine(dir, "MillSuite")))

            MyGlobals.Set_Root_Dir(Path.Combine(dir, "gone"))
            ' Pointing the root at a folder that does not exist leaves the root value empty.
            Assert.Equal("", MyGlobals.Get_Root_Value())
        Finally
            MyGlobals.Set_Root_Dir(saved)
            MyGlobals.Set_flUserFolders(savedUserFolders)
        End Try
    End Sub

    <Fact>
    Public Sub Move_Files_copies_the_shipped_files_once_into_the_root_folder()
        Dim name As String = "Files" & NewSerial()
        Dim source As String = Path.Combine(CommonData, name)
        Directory.CreateDirectory(source)
        File.WriteAllText(Path.Combine(source, "a.sc"), "first")
        Dim root As String = TestUnit.NewRootDir()
        MyGlobals.Move_Files(name)
        Dim copy As String = Path.Combine(root, name, "a.sc")
        Assert.Equal("first", File.ReadAllText(copy))
        ' An "_h" file is created beside each copied file.
        Assert.True(File.Exists(copy & "_h"))

        File.WriteAllText(Path.Combine(source, "a.sc"), "second")
        MyGlobals.Move_Files(name)
        ' The source now says "second" but the copy still says "first", so a file already present
        ' is not copied again.
        Assert.Equal("first", File.ReadAllText(copy))
        Directory.Delete(source, True)
    End Sub

    <Fact>
    Public Sub A_schedule_line_written_is_read_back_even_beside_a_short_line()
        Dim serial As String = NewSerial()
        Directory.CreateDirectory(CommonData)
        ' A line too short to hold a serial and a code must not stop the read.
        File.AppendAllText(Path.Combine(CommonData, "schedules.lsch"), "short" & vbCrLf)
        MyGlobals.Write_Schedule_to_File(serial, "0000", "home.sc")
        MyGlobals.Write_Schedule_to_File(serial, "7932", "x.mac")
        ' A second write for serial + "0000" replaces the earlier line instead of adding one, as
        ' Assert.Single shows. The "7932" entry is read back into ScheduleMacro2 as name, space,
        ' code.
        MyGlobals.Write_Schedule_to_File(serial, "0000", "other.sc")
        ' Cleared, so only the read below can set it.
        MyGlobals.ScheduleFile = ""
        MyGlobals.Read_Schedule_from_File(serial)
        Assert.Equal("other.sc", MyGlobals.ScheduleFile)
        Assert.Equal("x.mac 7932", MyGlobals.ScheduleMacro2)
        Assert.Single(File.ReadAllLines(Path.Combine(CommonData, "schedules.lsch")).Where(Function(l) l.StartsWith(serial & "0000")))
    End Sub

    <Fact>
    Public Sub Integer_to_4bytes_is_big_endian_one_byte_per_char()
        ' &H10280 becomes the four characters 00 01 02 80, most significant first, one byte per
        ' character.
        Assert.Equal(New Byte() {0, 1, 2, &H80}, Text.Encoding.Default.GetBytes(MyGlobals.Integer_to_4bytes(&H10280)))
    End Sub

End Class
