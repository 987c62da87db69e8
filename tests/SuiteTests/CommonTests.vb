Imports System.IO
Imports common

Public Class CommonTests

    <Fact>
    Public Sub Good_Firmware_follows_the_MMYY_rule_and_never_throws()
        ' Versions are MMYY strings: the year is compared first, then the month, and equal
        ' versions pass; unreadable or empty input gives False instead of an exception.
        Assert.True(Basic.Good_Firmware("0406", "0406"))
        Assert.True(Basic.Good_Firmware("0107", "0406"))   ' later year, earlier month
        Assert.False(Basic.Good_Firmware("0305", "0406"))
        Assert.False(Basic.Good_Firmware("0306", "0406"))  ' same year, earlier month
        Assert.False(Basic.Good_Firmware("???", "0712"))
        Assert.False(Basic.Good_Firmware("", "0712"))
    End Sub

    <Fact>
    Public Sub Path_pieces_keep_the_separator_and_the_dot()
        ' ExtractPath keeps the trailing separator, accepts either slash style and gives an empty
        ' string when there is no folder; the extension starts at the last dot of the file name,
        ' so a dotted folder does not count.
        Assert.Equal("C:\Data\Backup\", Basic.ExtractPath("C:\Data\Backup\12345678.cbk"))
        Assert.Equal("/home/u/", Basic.ExtractPath("/home/u/a.b.cbk"))
        Assert.Equal("", Basic.ExtractPath("a.cbk"))
        Assert.Equal(".cbk", Basic.ExtractExtension("C:\x.y\12345678.cbk"))
        Assert.Equal("", Basic.ExtractExtension("C:\x.y\noext"))
        Assert.Equal("12345678.cbk", Basic.ExtractFilename("C:\Data\12345678.cbk"))
        Assert.Equal("a.b", Basic.Extract_Filename_Without_Extension("/home/u/a.b.cbk"))
    End Sub

    <Fact>
    Public Sub Increment_Filename_proposes_the_first_free_name()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(dir)
        ' A free name comes back unchanged; each taken one moves on to name(1), name(2) and so on,
        ' placed before the extension.
        Assert.Equal(dir & "1.cbk", Basic.Increment_Filename(dir & "1.cbk"))
        File.WriteAllText(dir & "1.cbk", "")
        Assert.Equal(dir & "1(1).cbk", Basic.Increment_Filename(dir & "1.cbk"))
        File.WriteAllText(dir & "1(1).cbk", "")
        Assert.Equal(dir & "1(2).cbk", Basic.Increment_Filename(dir & "1.cbk"))
    End Sub

    <Fact>
    Public Sub Byte_helpers_round_trip()
        ' HByte and LByte split 0x1234 into 0x12 and 0x34, which Bytes_to_integer joins back in
        ' that order.
        Assert.Equal(&H1234, Basic.Bytes_to_integer(Basic.HByte(&H1234), Basic.LByte(&H1234)))
        Assert.Equal(New Byte() {0, &H80, &HFF}, Basic.StrToByteArray(Chr(0) & Chr(&H80) & Chr(&HFF)))
        Assert.Equal(&H90, Basic.MaskChar(&H93))
    End Sub

End Class
