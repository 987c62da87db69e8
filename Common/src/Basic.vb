Imports System.IO

''' <summary>
''' The shared helpers the suite's parts import as common.Basic: revision checks, path pieces,
''' byte helpers and the common error report.
''' </summary>
Public Module Basic

    ''' <summary>
    ''' Revisions are "MMYY". rev passes min when its year is later, or when both its month and
    ''' year are at least those of min. Anything that is not two numbers fails; it never throws.
    ''' </summary>
    Public Function Good_Firmware(ByVal rev As String, ByVal min As String) As Boolean
        If rev Is Nothing OrElse min Is Nothing OrElse rev.Length < 4 OrElse min.Length < 4 Then Return False
        If Not IsNumeric(rev.Substring(0, 4)) OrElse Not IsNumeric(min.Substring(0, 4)) Then Return False
        Dim rMonth As Integer = CInt(Val(rev.Substring(0, 2)))
        Dim rYear As Integer = CInt(Val(rev.Substring(2, 2)))
        Dim mMonth As Integer = CInt(Val(min.Substring(0, 2)))
        Dim mYear As Integer = CInt(Val(min.Substring(2, 2)))
        Return rYear > mYear OrElse (rMonth >= mMonth AndAlso rYear >= mYear)
    End Function

    ''' <summary>One byte per character, the byte that Asc gives (the inverse of Chr).</summary>
    Public Function StrToByteArray(ByVal str As String) As Byte()
        Return str.Select(Function(c) CByte(Asc(c))).ToArray()
    End Function

    Private ReadOnly Separators() As Char = {"\"c, "/"c}

    ''' <summary>The folder of a path, with its trailing separator; "" when there is none.</summary>
    Public Function ExtractPath(ByVal path As String) As String
        Return path.Substring(0, path.LastIndexOfAny(Separators) + 1)
    End Function

    ''' <summary>The file name with its extension.</summary>
    Public Function ExtractFilename(ByVal path As String) As String
        Return path.Substring(path.LastIndexOfAny(Separators) + 1)
    End Function

    ''' <summary>The extension with its dot (".cbk"); "" when the name has none.</summary>
    Public Function ExtractExtension(ByVal path As String) As String
        Dim name As String = ExtractFilename(path)
        Dim dot As Integer = name.LastIndexOf("."c)
        Return If(dot < 0, "", name.Substring(dot))
    End Function

    Public Function Extract_Filename_Without_Extension(ByVal path As String) As String
        Dim name As String = ExtractFilename(path)
        Return name.Substring(0, name.Length - ExtractExtension(name).Length)
    End Function

    ''' <summary>The path itself while no such file exists, else name(1).ext, name(2).ext … the first that is free.</summary>
    Public Function Increment_Filename(ByVal path As String) As String
        Dim stem As String = ExtractPath(path) & Extract_Filename_Without_Extension(path)
        Dim ext As String = ExtractExtension(path)
        Dim candidate As String = path
        Dim n As Integer = 0
        Do While File.Exists(candidate)
            n += 1
            candidate = stem & "(" & n & ")" & ext
        Loop
        Return candidate
    End Function

    Public Function HByte(ByVal value As Integer) As Byte
        Return CByte((value >> 8) And &HFF)
    End Function

    Public Function LByte(ByVal value As Integer) As Byte
        Return CByte(value And &HFF)
    End Function

    Public Function Bytes_to_integer(ByVal hi As Byte, ByVal lo As Byte) As Integer
        Return CInt(hi) * 256 + lo
    End Function

    ''' <summary>The MIDI status of a byte: its high nibble (&amp;H90 for every note-on channel).</summary>
    Public Function MaskChar(ByVal value As Byte) As Integer
        Return value And &HF0
    End Function

    ''' <summary>
    ''' A copy of a ListView row with its sub-item Tags. (Mono's ListViewItem.Clone drops sub-item Tags
    ''' and leaves the copy's sub-items drawn at the original's row.)
    ''' </summary>
    Public Function Copy_Item(ByVal lvi As ListViewItem) As ListViewItem
        Copy_Item = New ListViewItem(lvi.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text).ToArray())
        For n As Integer = 0 To lvi.SubItems.Count - 1
            Copy_Item.SubItems(n).Tag = lvi.SubItems(n).Tag
        Next
    End Function

    Public Sub Exception_Handler(ByVal ex As Exception)
        MessageBox.Show(ex.Message & vbCrLf & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

End Module
